' Builds and prints the quarterly UCT-6 state tax report, either as a plain listing or placed onto
' the state's printed form. FL_UCT6_Generate totals the quarter's payroll for one deduction and
' fills the shared summary list mo_RpTaxAL with seven lines in a fixed order.
' FL_UCT6_GenerateFinal depends on that order: it loads the user-entered employee counts, penalty,
' interest and due date from year settings and works out the page count. FL_UCT6_PrintWork and
' FL_UCT6_PrintForm are page handlers that walk the shared wage list mo_RpWageAL from
' go_RpController.PrintIndex. They advance that index row by row, so each call resumes where the
' previous page stopped. The module fields mu_RpEmCount, mu_RpData and both lists are the state
' shared by all four routines.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.Drawing.Printing
Imports RenbeTix.Support

Partial Public Class clsRpTX_State_XX

#Region " Fields ( Module )  "

   ' Lists (array lists) to store the report contents:
   ' One list contains the tax summary lines.
   ' One list contains the detail with pay amounts.

#End Region

#Region " Procedures,  UCT-6 "

   ' // ======================================================================
   ' // UCT-6 Quarterly report
   ' // Refer to the state instructions.
   ' // ======================================================================
   Private Shared Sub FL_UCT6_Generate()
      Dim loCmd As OleDb.OleDbCommand
      Dim lnDedId As Integer
      Dim loPayrollAddup As clsRpTax.PyAddupType
      Dim lu_RpTax As RpTaxType

    ' Display the number of employees in the 3 months and prepare a total:
      mu_RpEmCount = New RpEmCountType
      ' The three month counts start at zero here and are filled only by FL_UCT6_GenerateFinal,
      ' from saved settings.
      mu_RpEmCount.Verbiage = "1. Number of covered workers"
      mu_RpEmCount.Month1 = 0
      mu_RpEmCount.Month2 = 0
      mu_RpEmCount.Month3 = 0

    ' Get gross wages for the report quarter:
      loCmd = New OleDb.OleDbCommand
      loCmd.Connection = go_Company.Connection

   ' // -------------------------------------------------
   ' // Get Total Taxable wages for the report quarter.
      lnDedId = clsCoDed.GetId(cEnum.DedAnchor.UCT, "FL")
      loPayrollAddup = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)

    ' Preserve the state UCT rate.
      mu_RpData.Rate_UI = loPayrollAddup.DedData(lnDedId).Rate

'Gross wages:
      lu_RpTax = New RpTaxType
      ' Lines are appended at indices 0 to 6, and FL_UCT6_GenerateFinal overwrites indices 4 and 5
      ' by position, so this order only works if the list starts empty and nothing is inserted
      ' ahead of these lines.
      lu_RpTax.Verbiage = "2. Gross wages paid this quarter"
      lu_RpTax.Amount = loPayrollAddup.DedData(lnDedId).Subject
      lu_RpTax.Action = ppLineAction.None
      mo_RpTaxAL.Add(lu_RpTax)

'Wages paid in excess of the wage base:
      lu_RpTax = New RpTaxType
      ' The wage base is written into the label text, with a dollar sign and thousands separators;
      ' for example, 7000 shows as $7,000.00.
      lu_RpTax.Verbiage = "3. Wages paid in excess of " &
                           Format(loPayrollAddup.DedData(lnDedId).Wagebase, "$#,##0.00")
      lu_RpTax.Amount = loPayrollAddup.DedData(lnDedId).Subject - loPayrollAddup.DedData(lnDedId).Pot
      lu_RpTax.Action = ppLineAction.None
      mo_RpTaxAL.Add(lu_RpTax)

'Taxable wages:
      lu_RpTax = New RpTaxType
      lu_RpTax.Verbiage = "4. Taxable wages for this quarter"
      lu_RpTax.Amount = loPayrollAddup.DedData(lnDedId).Pot
      lu_RpTax.Action = ppLineAction.None
      mo_RpTaxAL.Add(lu_RpTax)

      lu_RpTax = New RpTaxType
      lu_RpTax.Verbiage = "5. Tax due"
      lu_RpTax.Amount = loPayrollAddup.DedData(lnDedId).Amount
      lu_RpTax.Action = ppLineAction.Add
      mo_RpTaxAL.Add(lu_RpTax)

' This will be entered by the user:
      lu_RpTax = New RpTaxType
      lu_RpTax.Verbiage = "6. Penalty due"
      ' Penalty and interest are placeholders at indices 4 and 5 that FL_UCT6_GenerateFinal
      ' replaces with saved values.
      lu_RpTax.Amount = 0
      lu_RpTax.Action = ppLineAction.Add
      mo_RpTaxAL.Add(lu_RpTax)

' This will be entered by the user:
      lu_RpTax = New RpTaxType
      lu_RpTax.Verbiage = "7. Interest due"
      lu_RpTax.Amount = 0
      lu_RpTax.Action = ppLineAction.Add
      mo_RpTaxAL.Add(lu_RpTax)

' This will be calculated by the program.  It is the total amount
' of the tax, penalty and interest:

      lu_RpTax = New RpTaxType
      lu_RpTax.Verbiage = "8. Total amount due"
      lu_RpTax.Amount = 0
      lu_RpTax.Action = ppLineAction.Total
      mo_RpTaxAL.Add(lu_RpTax)
   End Sub ' FL_UCT6_Generate

   ''' <summary>
   ''' Completes the report after FL_UCT6_Generate. It fills in the counts, penalty, interest and
   ''' due date from year settings, sets TotalPages and rewinds the print position.
   ''' </summary>
   Private Shared Sub FL_UCT6_GenerateFinal()
      Dim lu_RpTax As RpTaxType
      Dim liIndex As Integer
      Dim ldtDueDate As Date
      Dim lsKey As String
      Dim lsSection2 As String

      ' Employee counts are keyed by TX_ plus the state plus _StateUI, while penalty, interest and
      ' due date use the controller's Tag, so the two groups are read from different setting
      ' sections.
      lsKey = "TX_" & go_RpController.State & "_StateUI"
      ' The section prefix is "Qtr " plus cGen.Quarter of the end date, so values are kept per
      ' quarter within each year that GetSettingYear reads.
      lsSection2 = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "
      ' Missing settings default to "0"; CInt throws if a saved value is not numeric.
      mu_RpEmCount.Month1 = CInt(go_Company.GetSettingYear("Report:" & lsKey, lsSection2 & "Month 1 Employee Count", "0"))
      mu_RpEmCount.Month2 = CInt(go_Company.GetSettingYear("Report:" & lsKey, lsSection2 & "Month 2 Employee Count", "0"))
      mu_RpEmCount.Month3 = CInt(go_Company.GetSettingYear("Report:" & lsKey, lsSection2 & "Month 3 Employee Count", "0"))

      ' The element is copied to a local, changed and stored back at the same index, so the change
      ' reaches the list even if RpTaxType is a value type; index 4 is the penalty line, the fifth
      ' appended in FL_UCT6_Generate.
      lu_RpTax = mo_RpTaxAL(4)
      lu_RpTax.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, lsSection2 & "Penalty", "0"))
      mo_RpTaxAL(4) = lu_RpTax

      lu_RpTax = mo_RpTaxAL(5)
      lu_RpTax.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, lsSection2 & "Interest", "0"))
      mo_RpTaxAL(5) = lu_RpTax

      ' The computed due date is only the default; a saved Due Date setting overrides it, and CStr
      ' and CDate carry that default through the current culture's date format.
      ldtDueDate = cGenB.DueDateOfQuarter(CInt(cGen.Quarter(go_RpController.DateEnd)))
      mu_RpData.DateDue = CDate(go_Company.GetSettingYear("Report:" & go_RpController.Tag, lsSection2 & "Due Date", CStr(ldtDueDate)))

      ' Calculate the total number of pages.
      mu_RpData.TotalPages = 1
      ' The wage list's last item is the report total, which FL_UCT6_PrintForm prints separately
      ' and its row loops never reach, so Count - 1 is the number of detail rows.
      liIndex = mo_RpWageAL.Count - 1 ' Number of detail lines.
      ' Page counts mirror FL_UCT6_PrintForm: 2 rows on page 1, 8 on page 2 and 22 on each later
      ' page. For example, 15 list items give 14 rows: 14 - 2 = 12 adds page 2, 12 - 8 = 4 adds
      ' page 3, and 4 - 22 = -18 ends the loop, so TotalPages is 3.
      liIndex = liIndex - 2 ' Lines printed on this page.
      If liIndex > 0 Then
         mu_RpData.TotalPages = mu_RpData.TotalPages + 1
         liIndex = liIndex - 8
         Do While liIndex > 0
            mu_RpData.TotalPages = mu_RpData.TotalPages + 1
            liIndex = liIndex - 22
         Loop
      End If
      go_RpController.TotalPages = mu_RpData.TotalPages

      ' Reset the print index to the first item in the array container:
      go_RpController.PageNumber = 0
      ' PrintIndex is the next wage row that both print routines will draw; resetting it to 0
      ' makes the first page start at the first row.
      go_RpController.PrintIndex = 0
   End Sub ' FL_UCT6_GenerateFinal

   ''' <summary>
   ''' Draws one page of the plain listing from ar_Y downward. Page 1 gets the counts and summary
   ''' lines first; every page then gets a column heading and as many wage rows as fit, resuming at
   ''' PrintIndex.
   ''' </summary>
   Private Shared Sub FL_UCT6_PrintWork(ByVal PArgs As PrintPageEventArgs, ByVal ar_Y As Single)
      Dim lnLn As Integer
      Dim lfWidth As Single
      Dim lf_X() As Single
      Dim loHeadingFont As Font
      Dim lsText As String
      Dim lfPosX As Single
      Dim lfPosY As Single
      Dim loPrintFont As Font
      Dim loPrintBrush As Brush
      Dim lu_RpWage As RpWageType
      Dim lu_RpTax As RpTaxType
      Dim lnFntHt As Integer
      Dim lnWidth_1 As Single, lnWidth_2 As Single

      ReDim lf_X(15)

      loHeadingFont = go_RpController.HeadingFont
      lnFntHt = CInt(loHeadingFont.GetHeight(PArgs.Graphics))
      loPrintFont = go_RpController.BodyFont
      loPrintBrush = Brushes.Black
      lnLn = CInt(loPrintFont.GetHeight(PArgs.Graphics))

      ' Determine the font width that prints 10 characters per inch for
      ' 10 pitch, and 12 characters per inch for 12 pitch:
      lfWidth = go_RpController.PageWidth / 750
      ' The scale factor is page width over 750, capped at 1, so column offsets shrink on narrow
      ' pages but never grow; for example, a width of 600 gives 0.8, which puts the amount edge
      ' 336 rather than 420 right of lf_X(0).
      If lfWidth > 1.0F Then lfWidth = 1.0F

      ' lf_X(0) is the label's left edge; the PageLeft offsets of 140 and 90 are not scaled.
      lf_X(0) = go_RpController.PageLeft + (140 * 1)

      ' Set the tab positions for the woker's earnings info:
      lf_X(1) = lf_X(0) + (420 * lfWidth)
      ' lf_X(1) to lf_X(4) are right edges. Amounts end at lf_X(1), and the three month columns
      ' end at lf_X(4) and at 80 and 160 scaled units to its left, so month 3 lines up with the
      ' amounts.
      lf_X(4) = lf_X(1)
      lf_X(3) = lf_X(4) - (80 * lfWidth)
      lf_X(2) = lf_X(3) - (80 * lfWidth)

      ' lf_X(10), lf_X(11) and lf_X(12) are the detail columns: the SSN's left edge, the name's
      ' left edge and the right edge of the wages.
      lf_X(10) = go_RpController.PageLeft + (90 * 1)

      lf_X(11) = lf_X(10) + (200 * lfWidth)
      lf_X(12) = lf_X(11) + (320 * lfWidth)

      lfPosY = ar_Y

      ' Print the monthly totals ...
      ' Print the first page column heading for the monthly totals:
      If go_RpController.PageNumber = 1 Then
         lsText = "1st Month"
         ' Text is right-aligned by starting it at the column edge minus its measured width; CInt
         ' rounds that width to a whole number.
         lnWidth_1 = CInt(PArgs.Graphics.MeasureString(lsText, loPrintFont).Width)
         PArgs.Graphics.DrawString(lsText, loPrintFont, loPrintBrush, lf_X(2) - lnWidth_1, lfPosY)

         lsText = "2nd Month"
         lnWidth_1 = CInt(PArgs.Graphics.MeasureString(lsText, loPrintFont).Width)
         PArgs.Graphics.DrawString(lsText, loPrintFont, loPrintBrush, lf_X(3) - lnWidth_1, lfPosY)

         lsText = "3rd Month"
         lnWidth_1 = CInt(PArgs.Graphics.MeasureString(lsText, loPrintFont).Width)
         PArgs.Graphics.DrawString(lsText, loPrintFont, loPrintBrush, lf_X(4) - lnWidth_1, lfPosY)

         ' Advance the print position to the measuring line:
         lfPosY = lfPosY + (lnLn * 1)

         PArgs.Graphics.DrawString(mu_RpEmCount.Verbiage, loPrintFont, loPrintBrush, lf_X(0), lfPosY)

         lsText = CStr(mu_RpEmCount.Month1)
         lnWidth_1 = CInt(PArgs.Graphics.MeasureString(lsText, loPrintFont).Width)
         PArgs.Graphics.DrawString(lsText, loPrintFont, loPrintBrush, lf_X(2) - lnWidth_1, lfPosY)

         lsText = CStr(mu_RpEmCount.Month2)
         lnWidth_1 = CInt(PArgs.Graphics.MeasureString(lsText, loPrintFont).Width)
         PArgs.Graphics.DrawString(lsText, loPrintFont, loPrintBrush, lf_X(3) - lnWidth_1, lfPosY)

         lsText = CStr(mu_RpEmCount.Month3)
         lnWidth_1 = CInt(PArgs.Graphics.MeasureString(lsText, loPrintFont).Width)
         PArgs.Graphics.DrawString(lsText, loPrintFont, loPrintBrush, lf_X(4) - lnWidth_1, lfPosY)

         ' Advance the print position to the measuring line:
         lfPosY = lfPosY + (lnLn * 2)

         ' Summary lines are spaced two body lines apart, and their amounts use 0.00 with no
         ' separators, right-aligned on lf_X(1).
         For Each lu_RpTax In mo_RpTaxAL

            PArgs.Graphics.DrawString(lu_RpTax.Verbiage, loPrintFont, loPrintBrush, lf_X(0), lfPosY)

            lsText = Format(lu_RpTax.Amount, "0.00")
            lnWidth_2 = lf_X(1)
            lnWidth_1 = CInt(PArgs.Graphics.MeasureString(lsText, loPrintFont).Width)
            lfPosX = lnWidth_2 - lnWidth_1
            PArgs.Graphics.DrawString(lsText, loPrintFont, loPrintBrush, lfPosX, lfPosY)

            ' Advance the print position to the measuring line:
            lfPosY = lfPosY + (lnLn * 2)
         Next lu_RpTax
      End If

      ' Column headings print on every page, below the page 1 summary block when there is one.
      PArgs.Graphics.DrawString("Social Security", loHeadingFont, loPrintBrush, lf_X(10), lfPosY)
      PArgs.Graphics.DrawString("Employee Name", loHeadingFont, loPrintBrush, lf_X(11), lfPosY)
      lsText = "Wages Paid"
      lnWidth_2 = lf_X(12)
      lnWidth_1 = CInt(PArgs.Graphics.MeasureString(lsText, loHeadingFont).Width)
      lfPosX = lnWidth_2 - lnWidth_1
      PArgs.Graphics.DrawString(lsText, loHeadingFont, loPrintBrush, lfPosX, lfPosY)

      ' Advance the print position to the measuring line:
      lfPosY = lfPosY + (lnFntHt * 1.2)

      ' The loop runs to Count - 1, so the list's last item, which FL_UCT6_PrintForm treats as the
      ' report total, prints here as an ordinary row.
      Do While go_RpController.PrintIndex <= mo_RpWageAL.Count - 1
         lu_RpWage = mo_RpWageAL(go_RpController.PrintIndex)

         PArgs.Graphics.DrawString(lu_RpWage.SSAN, loPrintFont, loPrintBrush, lf_X(10), lfPosY)
         ' Names are laid out last, first and middle initial by cGen.FormatName, with prefix and
         ' suffix passed as well.
         lsText = cGen.FormatName(cEnum.FormatName.Last_First_MI,
                           lu_RpWage.FirstName,
                           lu_RpWage.MiddleName,
                           lu_RpWage.LastName,
                           lu_RpWage.Prefix,
                           lu_RpWage.Suffix)

         PArgs.Graphics.DrawString(lsText, loPrintFont, loPrintBrush, lf_X(11), lfPosY)
         lsText = Format(lu_RpWage.SubjectWages, "0.00")
         lnWidth_2 = lf_X(12)
         lnWidth_1 = CInt(PArgs.Graphics.MeasureString(lsText, loPrintFont).Width)
         lfPosX = lnWidth_2 - lnWidth_1
         PArgs.Graphics.DrawString(lsText, loPrintFont, loPrintBrush, lfPosX, lfPosY)

         lfPosY = lfPosY + (lnLn * 1)

         ' PrintIndex advances before the page-full test, so the next call resumes at the first
         ' row not yet drawn.
         go_RpController.PrintIndex += 1

         ' A page ends once the next row would start within 75 units of PageBottom.
         If lfPosY > go_RpController.PageBottom - 75 Then
            ' While pages are only being measured, ToPage is ignored and every page is walked;
            ' otherwise printing stops at page ToPage. If rows run out before the page fills,
            ' HasMorePages is left unchanged by this routine.
            If go_RpController.MeasurePages = False And go_RpController.PageNumber >= go_RpController.ToPage Then
               PArgs.HasMorePages = False
            Else
               PArgs.HasMorePages = True
            End If
            Exit Do
         End If
      Loop
   End Sub ' FL_UCT6_PrintWork

   ''' <summary>
   ''' Places the report onto the form pages. Page 1 holds the summary plus 2 wage rows, page 2
   ''' holds 8 rows and each later page 22, which matches the page count from FL_UCT6_GenerateFinal.
   ''' </summary>
   Private Shared Sub FL_UCT6_PrintForm(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
      Dim lnLn As Integer
      Dim lfLeft As Single
      Dim loPrintFont As Font
      Dim loPrintBrush As Brush
      Dim lsText As String
      Dim lnRatio As Single ' Line Ratio
      Dim liCharIx As Integer
      Dim lcTotal As Decimal
      Dim lnRowIx As Integer ' Row Counter
      Dim liCnt As Integer ' Operation Counter
      Dim lfPosY As Single
      Dim lu_RpTax As RpTaxType
      Dim lu_RpWage As RpWageType
      Dim lsTemp As String
      Dim lnTempX As Single ' decimal X
      Dim lfTopTo As Single = 0.0F ' Adjust prt start position - Top   to Down( + )
      Dim lfLeftTo As Single = 0.0F ' Adjust prt start position - Left  to Right ( + )

      loPrintFont = go_RpController.BodyFont
      loPrintBrush = Brushes.Black
      lnLn = CInt(loPrintFont.GetHeight(PArgs.Graphics))

      ' Adjust page default PCA margin.
      lfLeft = 0.0F
      ' LeftRight and UpDown are print offsets added to every X and Y below, shifting the whole
      ' layout on the paper.
      lfLeft = lfLeft + go_RpController.LeftRight
      lfTopTo = lfTopTo + go_RpController.UpDown

      ' The flag starts false; only a full page of rows sets it true, and the checks at the end
      ' can clear it again.
      PArgs.HasMorePages = False

      ' With PagePause on, the user confirms each page; answering No cancels the job and sets
      ' PrintIsCanceled.
      If go_RpController.PagePause Then
         If MessageBox.Show("Are you ready to print page number " & go_RpController.PageNumber & "?", "Print " & go_RpController.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            go_RpController.PrintIsCanceled = True
            PArgs.Cancel = True
            Exit Sub
         End If
      End If

      With PArgs.Graphics

         If go_RpController.PageNumber = 1 Then
            ' lnRatio is the form's row pitch, and every Y below is lnRatio times a form row plus
            ' a small offset; for example, detail row 0 on page 1 sits at 29.8 * 19 + 12 = 578.2
            ' plus UpDown.
            lnRatio = 29.8F ' Set by hit&miss.

            ' Accompanying form:

            If go_RpController.FormOption = cEnumB.RpFormOption.Blank Then
               ' Page 1 is printed on the government form.

                ' quarter
               lfPosY = lfTopTo + (lnRatio * 3)

               ' MMddyyyy gives fixed positions: characters 0-1 are the month, 2-3 the day and 4-7
               ' the year, each drawn in its own box.
               lsText = Format(go_RpController.DateEnd, "MMddyyyy")
               .DrawString(lsText.Substring(0, 2), loPrintFont, loPrintBrush, lfLeft + 20, lfPosY)
               .DrawString(lsText.Substring(2, 2), loPrintFont, loPrintBrush, lfLeft + 75, lfPosY)
               .DrawString(lsText.Substring(4, 4), loPrintFont, loPrintBrush, lfLeft + 135, lfPosY)

               ' Period Beginning   Ending   Date Prior Report Due
               .DrawString(Format(mu_RpData.DateDue, go_Company.DateFormat), loPrintFont, loPrintBrush, lfLeft + 220, lfPosY)
               .DrawString(Format(mu_RpData.DateDue, go_Company.DateFormat), loPrintFont, loPrintBrush, lfLeft + 350, lfPosY)

               ' The format 0.00#### keeps at least two and at most six decimals; for example, 2.7
               ' prints as 2.70 and 0.0123456 as 0.012346.
               lsText = Format(mu_RpData.Rate_UI, "0.00####") ' State UI rate
               .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 520, lfPosY)

               ' Page 1st:  2. State account number:
               lsText = clsCoState.GetAccountUI(go_RpController.State).Replace("-", "").Trim
               ' Dashes and spaces are removed, and an 8-character result is split so its last
               ' character lands in a separate box; for example, 1234567-8 becomes 1234567 and 8.
               ' Any other length prints whole.
               lsText = lsText.Replace(" ", "")
               If lsText.Length = 8 Then
                  .DrawString(lsText.Substring(0, 7), loPrintFont, loPrintBrush, lfLeft + 645, lfPosY)
                  .DrawString(lsText.Substring(7, 1), loPrintFont, loPrintBrush, lfLeft + 770, lfPosY)
               Else
                  .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 645, lfPosY)
               End If

            ' FID
               lfPosY = lfTopTo + (lnRatio * 5)
               lsText = go_Company.GetSetting("Federal", "EIN", "").Replace("-", "")
               .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 645, lfPosY)

               ' Page 1:
               ' 3. Name of employer

               lfPosY = lfTopTo + (lnRatio * 9)
               ' The company name goes on form row 9, with each address line one body-font line
               ' below the previous one.
               .DrawString(go_Company.Name, loPrintFont, loPrintBrush, lfLeft + 50, lfPosY)
               lfPosY = lfPosY + lnLn
               For liCnt = 0 To go_Company.Address.Lines.GetUpperBound(0)
                  .DrawString(go_Company.Address.Lines(liCnt), loPrintFont, loPrintBrush, lfLeft + 50, lfPosY)
                  lfPosY = lfPosY + lnLn
               Next
            End If

            ' Month counts print on form rows 13 to 15, right-aligned at X 250, whether or not the
            ' form option is Blank.
            lsText = CStr(mu_RpEmCount.Month1)
            .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 250 - .MeasureString(lsText, loPrintFont).Width, lfTopTo + (lnRatio * 13) + 18)
            lsText = CStr(mu_RpEmCount.Month2)
            .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 250 - .MeasureString(lsText, loPrintFont).Width, lfTopTo + (lnRatio * 14) + 18)
            lsText = CStr(mu_RpEmCount.Month3)
            .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 250 - .MeasureString(lsText, loPrintFont).Width, lfTopTo + (lnRatio * 15) + 18)
            ' Summary amounts run down from form row 9, one row per list entry, so list order
            ' decides which box each amount fills.
            lnRowIx = 0
            For Each lu_RpTax In mo_RpTaxAL
               lsText = Format(lu_RpTax.Amount, "0.00")

               ' Each amount is split at the decimal point: the whole part ends at 731 and the
               ' cents start at 770, filling separate dollar and cent boxes. For example, 1234.50
               ' draws 1234 and 50; every amount below uses the same split.
               liCharIx = lsText.IndexOf(".")
               lsTemp = lsText.Substring(0, liCharIx)
               lnTempX = PArgs.Graphics.MeasureString(lsTemp, loPrintFont).Width
               lsText = lsText.Substring(liCharIx + 1)
               .DrawString(lsTemp, loPrintFont, loPrintBrush, lfLeft + 731 - lnTempX, lfTopTo + (lnRatio * 9) + (lnRatio * lnRowIx) + 10)
               .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 770, lfTopTo + (lnRatio * 9) + (lnRatio * lnRowIx) + 10)
               lnRowIx = lnRowIx + 1
            Next

            ' Detail:
            lcTotal = 0.0#
            lnRowIx = 0
            ' The loop stops at Count - 2 because the last list item is the report total printed
            ' further down, not a detail row.
            Do While go_RpController.PrintIndex <= mo_RpWageAL.Count - 2
               lu_RpWage = mo_RpWageAL(go_RpController.PrintIndex)
               lfPosY = lfTopTo + (lnRatio * 19) + (lnRatio * lnRowIx) + 12

               ' Social Security ( Employees SSAN )
               If lu_RpWage.SSAN.Length = 11 Then
                  .DrawString(lu_RpWage.SSAN.Substring(0, 3), loPrintFont, loPrintBrush, lfLeft + 30, lfPosY)
                  .DrawString(lu_RpWage.SSAN.Substring(4, 2), loPrintFont, loPrintBrush, lfLeft + 100, lfPosY)
                  .DrawString(lu_RpWage.SSAN.Substring(7, 4), loPrintFont, loPrintBrush, lfLeft + 165, lfPosY)
               End If

               ' Name
               lsText = lu_RpWage.LastName
               ' The last name is cut to 11 characters, and first and middle names to one initial
               ' each.
               If lsText.Length > 11 Then lsText = lsText.Substring(0, 11)
               .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 280, lfPosY)

               lsText = lu_RpWage.FirstName
               If lsText.Length > 1 Then lsText = lsText.Substring(0, 1)
               .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 481, lfPosY)

               lsText = lu_RpWage.MiddleName
               If lsText.Length > 1 Then lsText = lsText.Substring(0, 1)
               .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 511, lfPosY)

               ' Amount
               lsText = Format(lu_RpWage.SubjectWages, "0.00")
               liCharIx = lsText.IndexOf(".")
               lsTemp = lsText.Substring(0, liCharIx)
               lnTempX = PArgs.Graphics.MeasureString(lsTemp, loPrintFont).Width
               lsText = lsText.Substring(liCharIx + 1)
               .DrawString(lsTemp, loPrintFont, loPrintBrush, lfLeft + 731 - lnTempX, lfPosY)
               .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 770, lfPosY)
               ' Accumulate this page's total:
               lcTotal = lcTotal + lu_RpWage.SubjectWages

               ' Determine if another row is needed:
               lnRowIx = lnRowIx + 1
               go_RpController.PrintIndex += 1
               ' Page 1 holds two rows; reaching two requests another page, which the final check
               ' cancels if no rows remain.
               If lnRowIx >= 2 Then
                  PArgs.HasMorePages = True
                  Exit Do
               End If
            Loop

            ' Print this pages Total:
            lfPosY = lfTopTo + (lnRatio * 21) + 12
            ' The page total covers only rows drawn on this page, because lcTotal is reset before
            ' each page's loop.
            lsText = Format(lcTotal, "0.00")
            liCharIx = lsText.IndexOf(".")
            lsTemp = lsText.Substring(0, liCharIx)
            lnTempX = PArgs.Graphics.MeasureString(lsTemp, loPrintFont).Width
            lsText = lsText.Substring(liCharIx + 1)
            .DrawString(lsTemp, loPrintFont, loPrintBrush, lfLeft + 731 - lnTempX, lfPosY)
            .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 770, lfPosY)

            ' Print the report Total:
            lfPosY = lfTopTo + (lnRatio * 22) + 25
            ' The report total is read from the list's last item rather than summed here, and it
            ' prints only on page 1.
            lu_RpWage = mo_RpWageAL(mo_RpWageAL.Count - 1)
            lsText = Format(lu_RpWage.SubjectWages, "0.00")
            liCharIx = lsText.IndexOf(".")
            lsTemp = lsText.Substring(0, liCharIx)
            lnTempX = PArgs.Graphics.MeasureString(lsTemp, loPrintFont).Width
            lsText = lsText.Substring(liCharIx + 1)
            .DrawString(lsTemp, loPrintFont, loPrintBrush, lfLeft + 731 - lnTempX, lfPosY)
            .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 770, lfPosY)

            ' Print non-payroll data:
            If go_RpController.FormOption = cEnumB.RpFormOption.Blank Then

                ' Bottom:
               lfPosY = lfTopTo + (lnRatio * 28) + 2
               ' The account number and EIN are repeated at the bottom of page 1, with the same
               ' 8-character split.
               lsText = clsCoState.GetAccountUI(go_RpController.State).Replace("-", "").Trim
               lsText = lsText.Replace(" ", "")
               If lsText.Length = 8 Then
                  .DrawString(lsText.Substring(0, 7), loPrintFont, loPrintBrush, lfLeft + 145, lfPosY)
                  .DrawString(lsText.Substring(7, 1), loPrintFont, loPrintBrush, lfLeft + 270, lfPosY)
               Else
                  .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 145, lfPosY)
               End If

               lfPosY = lfTopTo + (lnRatio * 29) + 2
               lsText = go_Company.GetSetting("Federal", "EIN", "").Replace("-", "")
               .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 145, lfPosY)
            End If

            ' Continuation forms:
         ElseIf go_RpController.PageNumber = 2 Then
            ' Page 2 uses the same pitch as page 1, but its boxes sit 5 units further left: 15, 70
            ' and 130 for the date, 640 and 765 for the account, and 726 and 765 for amounts.
            lnRatio = 29.8F ' Set by hit&miss.

            ' On page 2, the date, company name and account print only for the Blank form option,
            ' all on one line at form row 4.
            If go_RpController.FormOption = cEnumB.RpFormOption.Blank Then
               ' Page 2:  Top
               ' Period Beginning   Ending   Date Prior Report Due
               lfPosY = lfTopTo + (lnRatio * 4) + 13
               lsText = Format(go_RpController.DateEnd, "MMddyyyy")
               .DrawString(lsText.Substring(0, 2), loPrintFont, loPrintBrush, lfLeft + 15, lfPosY)
               .DrawString(lsText.Substring(2, 2), loPrintFont, loPrintBrush, lfLeft + 70, lfPosY)
               .DrawString(lsText.Substring(4, 4), loPrintFont, loPrintBrush, lfLeft + 130, lfPosY)

               .DrawString(go_Company.Name, loPrintFont, loPrintBrush, lfLeft + 245, lfPosY)

               ' 2. State account number:
               lsText = clsCoState.GetAccountUI(go_RpController.State).Replace("-", "").Trim
               lsText = lsText.Replace(" ", "")
               If lsText.Length = 8 Then
                  .DrawString(lsText.Substring(0, 7), loPrintFont, loPrintBrush, lfLeft + 640, lfPosY)
                  .DrawString(lsText.Substring(7, 1), loPrintFont, loPrintBrush, lfLeft + 765, lfPosY)
               Else
                  .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 640, lfPosY)
               End If
            End If


            ' Detail:
            lcTotal = 0.0#
            lnRowIx = 0
            Do While go_RpController.PrintIndex <= mo_RpWageAL.Count - 2
               lu_RpWage = mo_RpWageAL(go_RpController.PrintIndex)
               lfPosY = lfTopTo + (lnRatio * 8) + (lnRatio * lnRowIx) + 10

               ' Social Security ( Employees SSAN )
               If lu_RpWage.SSAN.Length = 11 Then
                  .DrawString(lu_RpWage.SSAN.Substring(0, 3), loPrintFont, loPrintBrush, lfLeft + 25, lfPosY)
                  .DrawString(lu_RpWage.SSAN.Substring(4, 2), loPrintFont, loPrintBrush, lfLeft + 95, lfPosY)
                  .DrawString(lu_RpWage.SSAN.Substring(7, 4), loPrintFont, loPrintBrush, lfLeft + 160, lfPosY)
               End If

               ' Name
               lsText = lu_RpWage.LastName
               If lsText.Length > 11 Then lsText = lsText.Substring(0, 11)
               .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 275, lfPosY)

               lsText = lu_RpWage.FirstName
               If lsText.Length > 1 Then lsText = lsText.Substring(0, 1)
               .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 476, lfPosY)

               lsText = lu_RpWage.MiddleName
               If lsText.Length > 1 Then lsText = lsText.Substring(0, 1)
               .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 506, lfPosY)

               ' Amount
               lsText = Format(lu_RpWage.SubjectWages, "0.00")
               liCharIx = lsText.IndexOf(".")
               lsTemp = lsText.Substring(0, liCharIx)
               lnTempX = PArgs.Graphics.MeasureString(lsTemp, loPrintFont).Width
               lsText = lsText.Substring(liCharIx + 1)
               .DrawString(lsTemp, loPrintFont, loPrintBrush, lfLeft + 726 - lnTempX, lfPosY)
               .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 765, lfPosY)
               ' Accumulate this page's total:
               lcTotal = lcTotal + lu_RpWage.SubjectWages

               ' Determine if another row is needed:
               lnRowIx = lnRowIx + 1
               go_RpController.PrintIndex += 1
               ' Page 2 holds eight rows.
               If lnRowIx >= 8 Then
                  PArgs.HasMorePages = True
                  Exit Do
               End If
            Loop

            ' Print this pages Total:
            lfPosY = lfTopTo + (lnRatio * 16) + 10
            lsText = Format(lcTotal, "0.00")
            liCharIx = lsText.IndexOf(".")
            lsTemp = lsText.Substring(0, liCharIx)
            lnTempX = PArgs.Graphics.MeasureString(lsTemp, loPrintFont).Width
            lsText = lsText.Substring(liCharIx + 1)
            .DrawString(lsTemp, loPrintFont, loPrintBrush, lfLeft + 726 - lnTempX, lfPosY)
            .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 765, lfPosY)

         Else

            ' Pages 3 and later use a pitch of 30.4, so each row sits 0.6 lower than it would at
            ' 29.8; over 22 rows that adds about 13 units.
            lnRatio = 30.4F ' Set by hit&miss.

            ' Unlike pages 1 and 2, the header here depends on FormOptionCont, not on FormOption.
            If go_RpController.FormOptionCont Then
               ' Page 3 or more:
               ' Period Beginning   Ending   Date Prior Report Due
               lfPosY = lfTopTo + (lnRatio * 5) + 3
               lsText = Format(go_RpController.DateEnd, "MMddyyyy")
               .DrawString(lsText.Substring(0, 2), loPrintFont, loPrintBrush, lfLeft + 20, lfPosY)
               .DrawString(lsText.Substring(2, 2), loPrintFont, loPrintBrush, lfLeft + 75, lfPosY)
               .DrawString(lsText.Substring(4, 4), loPrintFont, loPrintBrush, lfLeft + 135, lfPosY)

               ' 2. State account number:
               lsText = clsCoState.GetAccountUI(go_RpController.State).Replace("-", "").Trim
               lsText = lsText.Replace(" ", "")
               If lsText.Length = 8 Then
                  .DrawString(lsText.Substring(0, 7), loPrintFont, loPrintBrush, lfLeft + 645, lfPosY)
                  .DrawString(lsText.Substring(7, 1), loPrintFont, loPrintBrush, lfLeft + 770, lfPosY)
               Else
                  .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 645, lfPosY)
               End If

               ' 3. Name of employer:
               lfPosY = lfTopTo + (lnRatio * 5) + 14
               .DrawString(go_Company.Name, loPrintFont, loPrintBrush, lfLeft + 250, lfPosY)

            End If

            ' Detail:
            lcTotal = 0.0#
            lnRowIx = 0
            Do While go_RpController.PrintIndex <= mo_RpWageAL.Count - 2
               lu_RpWage = mo_RpWageAL(go_RpController.PrintIndex)
               ' Rows start at form row 10 plus 4, so with 22 rows the last starts at row 31, just
               ' above the page total on row 32.
               lfPosY = lfTopTo + (lnRatio * 10) + (lnRatio * lnRowIx) + 4

               ' Social Security ( Employees SSAN )
               If lu_RpWage.SSAN.Length = 11 Then
                  .DrawString(lu_RpWage.SSAN.Substring(0, 3), loPrintFont, loPrintBrush, lfLeft + 30, lfPosY)
                  .DrawString(lu_RpWage.SSAN.Substring(4, 2), loPrintFont, loPrintBrush, lfLeft + 100, lfPosY)
                  .DrawString(lu_RpWage.SSAN.Substring(7, 4), loPrintFont, loPrintBrush, lfLeft + 165, lfPosY)
               End If

               ' Name
               lsText = lu_RpWage.LastName
               If lsText.Length > 11 Then lsText = lsText.Substring(0, 11)
               .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 280, lfPosY)

               lsText = lu_RpWage.FirstName
               If lsText.Length > 1 Then lsText = lsText.Substring(0, 1)
               .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 481, lfPosY)

               lsText = lu_RpWage.MiddleName
               If lsText.Length > 1 Then lsText = lsText.Substring(0, 1)
               .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 511, lfPosY)

               ' Amount
               lsText = Format(lu_RpWage.SubjectWages, "0.00")
               liCharIx = lsText.IndexOf(".")
               lsTemp = lsText.Substring(0, liCharIx)
               lnTempX = PArgs.Graphics.MeasureString(lsTemp, loPrintFont).Width
               lsText = lsText.Substring(liCharIx + 1)
               .DrawString(lsTemp, loPrintFont, loPrintBrush, lfLeft + 731 - lnTempX, lfPosY)
               .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 770, lfPosY)
               ' Accumulate this page's total:
               lcTotal = lcTotal + lu_RpWage.SubjectWages

               ' Determine if another row is needed:
               lnRowIx = lnRowIx + 1
               go_RpController.PrintIndex += 1
               ' Each later page holds 22 rows, the figure FL_UCT6_GenerateFinal subtracts for
               ' each extra page.
               If lnRowIx >= 22 Then
                  PArgs.HasMorePages = True
                  Exit Do
               End If
            Loop

            ' Print this pages Total:
            lfPosY = lfTopTo + (lnRatio * 32) + 8
            lsText = Format(lcTotal, "0.00")
            liCharIx = lsText.IndexOf(".")
            lsTemp = lsText.Substring(0, liCharIx)
            lnTempX = PArgs.Graphics.MeasureString(lsTemp, loPrintFont).Width
            lsText = lsText.Substring(liCharIx + 1)
            .DrawString(lsTemp, loPrintFont, loPrintBrush, lfLeft + 731 - lnTempX, lfPosY)
            .DrawString(lsText, loPrintFont, loPrintBrush, lfLeft + 770, lfPosY)

         End If

      End With

      ' With PagePause on, every call ends the print run after this page, whatever rows remain.
      If go_RpController.PagePause Then
         PArgs.HasMorePages = False
      End If

      ' This clears the more-pages flag once every detail row is drawn, including when the last
      ' row exactly filled the page. For example, with 3 list items page 1 draws both detail rows
      ' and PrintIndex becomes 2, which exceeds 3 - 2 = 1, so printing stops.
      If go_RpController.PrintIndex > mo_RpWageAL.Count - 2 Then
         PArgs.HasMorePages = False
      End If
   End Sub ' FL_UCT6_PrintForm

#End Region

End Class ' clsRpTX_State_XX
