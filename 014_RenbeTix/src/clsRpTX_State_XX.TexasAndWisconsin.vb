' Builds and prints quarterly unemployment-contribution reports from shared class state. A
' generate step fills mu_RpEmCount, mu_RpData and the numbered tax lines in mo_RpTaxAL from a
' payroll add-up. A final step then overwrites fixed positions of that list with per-quarter
' company settings and resets paging. Print handlers are called once per PrintPage event. Each
' draws either a worksheet placed relative to the page margins or text at fixed offsets for a
' preprinted form. Wage rows come from mo_RpWageAL, and go_RpController.PrintIndex carries the
' next row from one call to the next, so each page resumes where the last one stopped and sets
' HasMorePages when another page is needed.
Imports System.Data.OleDb
Imports RenbeTix.Support

Partial Public Class clsRpTX_State_XX

   ''' <summary>
   ''' On page 1 this draws the three monthly employee counts and every tax line. On every page it
   ''' then draws a heading and wage rows from PrintIndex onward. Columns scale with page width:
   ''' lf_Scale is PageWidth/750 capped at 1. With PageWidth 600 the scale is 0.8, so li_X(1) sits
   ''' 336 units right of li_X(0), and the month columns li_X(3) and li_X(2) end 64 and 128 units
   ''' left of it. ar_Y is the first free line for this content.
   ''' </summary>
   Private Shared Sub TX_C3_PrintWork(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, ByVal ar_Y As Single)

      Dim li_X(0 To 15) As Single

      Dim lf_Font_HR As Font = go_RpController.HeadingFont
      Dim lf_Font_Body As Font = go_RpController.BodyFont
      Dim lbr_Black As Brush = New SolidBrush(Color.Black)
      ' GetHeight returns a Single, and storing it in an Integer rounds it, so rows advance by a
      ' whole-unit height.
      Dim li_LineHeight_HR As Integer = lf_Font_HR.GetHeight(PArgs.Graphics)
      Dim li_LineHeight_Body As Integer = lf_Font_Body.GetHeight(PArgs.Graphics)
      Dim lf_Scale As Single = go_RpController.PageWidth / 750 : If lf_Scale > 1 Then lf_Scale = 1
      Dim li_ColumnLeft As Single
      Dim li_ColumnWidth As Single

      li_X(0) = go_RpController.PageLeft + 140
      li_X(1) = li_X(0) + 420 * lf_Scale
      ' The third-month column shares its right edge with the amount column, and the other two
      ' month columns are stepped left from it.
      li_X(4) = li_X(1)
      li_X(3) = li_X(4) - 80 * lf_Scale
      li_X(2) = li_X(3) - 80 * lf_Scale

      li_X(10) = go_RpController.PageLeft + 90
      li_X(11) = li_X(10) + 200 * lf_Scale
      li_X(12) = li_X(11) + 320 * lf_Scale

      Dim ls As String
      Dim lf_Y As Single

      Dim lo_Tax As RpTaxType
      Dim lo_Wage As RpWageType

      Dim loGraphics As System.Drawing.Graphics = PArgs.Graphics

      lf_Y = ar_Y

      With loGraphics
         If go_RpController.PageNumber = 1 Then 'Draw summary totals

            ls = "1st Month"
            li_ColumnLeft = li_X(2)
            li_ColumnWidth = loGraphics.MeasureString(ls, lf_Font_Body).Width
            ' Drawing at the column edge minus the measured width makes the text end exactly on
            ' that edge, so labels and numbers of different lengths line up on their last
            ' character.
            loGraphics.DrawString(ls, lf_Font_Body, lbr_Black, li_ColumnLeft - li_ColumnWidth, lf_Y)

            ls = "2nd Month"
            li_ColumnLeft = li_X(3)
            li_ColumnWidth = loGraphics.MeasureString(ls, lf_Font_Body).Width
            loGraphics.DrawString(ls, lf_Font_Body, lbr_Black, li_ColumnLeft - li_ColumnWidth, lf_Y)

            ls = "3rd Month"
            li_ColumnLeft = li_X(4)
            li_ColumnWidth = loGraphics.MeasureString(ls, lf_Font_Body).Width
            loGraphics.DrawString(ls, lf_Font_Body, lbr_Black, li_ColumnLeft - li_ColumnWidth, lf_Y)

            lf_Y += li_LineHeight_Body
            loGraphics.DrawString(mu_RpEmCount.Verbiage, lf_Font_Body, lbr_Black, li_X(0), lf_Y)

            ls = CStr(mu_RpEmCount.Month1)
            li_ColumnLeft = li_X(2)
            li_ColumnWidth = loGraphics.MeasureString(ls, lf_Font_Body).Width
            loGraphics.DrawString(ls, lf_Font_Body, lbr_Black, li_ColumnLeft - li_ColumnWidth, lf_Y)

            ls = CStr(mu_RpEmCount.Month2)
            li_ColumnLeft = li_X(3)
            li_ColumnWidth = loGraphics.MeasureString(ls, lf_Font_Body).Width
            loGraphics.DrawString(ls, lf_Font_Body, lbr_Black, li_ColumnLeft - li_ColumnWidth, lf_Y)

            ls = CStr(mu_RpEmCount.Month3)
            li_ColumnLeft = li_X(4)
            li_ColumnWidth = loGraphics.MeasureString(ls, lf_Font_Body).Width
            loGraphics.DrawString(ls, lf_Font_Body, lbr_Black, li_ColumnLeft - li_ColumnWidth, lf_Y)

            lf_Y += li_LineHeight_Body * 2

            ' Tax lines are drawn in list order, two body lines apart. Here amounts always use
            ' "0.00", unlike WI_UC101_PrintWorkCommon, which honours Formatter.
            For Each lo_Tax In mo_RpTaxAL

               loGraphics.DrawString(lo_Tax.Verbiage, lf_Font_Body, lbr_Black, li_X(0), lf_Y)

               ls = Format(lo_Tax.Amount, "0.00")
               li_ColumnLeft = li_X(1)
               li_ColumnWidth = loGraphics.MeasureString(ls, lf_Font_Body).Width
               loGraphics.DrawString(ls, lf_Font_Body, lbr_Black, li_ColumnLeft - li_ColumnWidth, lf_Y)

               lf_Y += (li_LineHeight_Body * 2)

            Next

         End If

         ' The heading is drawn on every page: below the summary on page 1, or at ar_Y on later
         ' pages.
         loGraphics.DrawString("Social Security", lf_Font_HR, lbr_Black, li_X(10), lf_Y)
         loGraphics.DrawString("Employee Name", lf_Font_HR, lbr_Black, li_X(11), lf_Y)
         ls = "Wages Paid"
         li_ColumnLeft = li_X(12)
         li_ColumnWidth = loGraphics.MeasureString(ls, lf_Font_HR).Width
         PArgs.Graphics.DrawString(ls, lf_Font_HR, lbr_Black, li_ColumnLeft - li_ColumnWidth, lf_Y)

         lf_Y += li_LineHeight_HR * 1.2

         ' The loop starts at the shared PrintIndex and advances it after each row, so the next
         ' PrintPage event continues with the next record.
         Do While go_RpController.PrintIndex <= mo_RpWageAL.Count - 1

            lo_Wage = mo_RpWageAL(go_RpController.PrintIndex)

            loGraphics.DrawString(lo_Wage.SSAN, lf_Font_Body, lbr_Black, li_X(10), lf_Y)

            ls = cGen.FormatName(cEnum.FormatName.SNL, lo_Wage.FirstName, lo_Wage.MiddleName, lo_Wage.LastName, lo_Wage.Prefix, lo_Wage.Suffix)
            loGraphics.DrawString(ls, lf_Font_Body, lbr_Black, li_X(11), lf_Y)

            ls = Format(lo_Wage.SubjectWages, "0.00")
            li_ColumnLeft = li_X(12)
            li_ColumnWidth = loGraphics.MeasureString(ls, lf_Font_Body).Width
            loGraphics.DrawString(ls, lf_Font_Body, lbr_Black, li_ColumnLeft - li_ColumnWidth, lf_Y)

            lf_Y += li_LineHeight_Body
            go_RpController.PrintIndex += 1

            ' The fullness check runs after the row is drawn and counted, so the row that crosses
            ' PageBottom - 75 stays on this page.
            If lf_Y > go_RpController.PageBottom - 75 Then

               ' When really printing (not measuring), the loop ends the job once PrintIndex
               ' passes the first index of page ToPage, which limits a page-range print. Otherwise
               ' it asks for another page. If the loop ends because the list is exhausted,
               ' HasMorePages keeps the value it had on entry.
               If go_RpController.MeasurePages = False And go_RpController.PrintIndex > go_RpController.FirstIndex(go_RpController.ToPage) Then
                  PArgs.HasMorePages = False
                  Exit Do
               Else
                  PArgs.HasMorePages = True
                  Exit Do
               End If
            End If

         Loop
      End With

      ' Only the brush is disposed here; both fonts come from go_RpController.
      lbr_Black.Dispose()

   End Sub

   ''' <summary>
   ''' Fills a preprinted form at fixed offsets from lf_X/lf_Y. These start at (-30, -17) and are
   ''' shifted by the controller's LeftRight and UpDown, so the whole print moves together. Page 1
   ''' carries the header, counts, tax lines, signature block and five wage rows. Later pages carry
   ''' up to 22 wage rows each. Every page ends with the total of the rows it drew.
   ''' </summary>
   Private Shared Sub TX_C3_PrintForm(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)


      ' Vertical positions are multiples of this row pitch; for example, row 26 lies 26 × 16.6667
      ' ≈ 433.3 units below lf_Y.
      Const CcLineHeight As Single = 16.6667
      ' The wage loop stops when li_RowCount reaches 23. Page 1 starts the count at 18, giving 5
      ' rows; later pages start at 1, giving 22 rows.
      Const ciMaxRows As Integer = 23

      Dim li_LineHeight As Single = CcLineHeight
      Dim lf_X As Single = -30  'Position across
      Dim lf_Y As Single = -17  'Position down
      Dim lf_YTemp As Single  'Used as a temp Y value
      Dim ld_Total As Decimal
      Dim li_RowCount As Integer
      Dim li_Row As Integer
      Dim lbr_Black As Brush = New SolidBrush(Color.Black)
      ' This font is created per call, so it is disposed on both the cancel path and the normal
      ' exit.
      Dim lf_Font As Font = New Font("Courier New", 10, FontStyle.Regular)
      Dim lf_FontHeight As Single = lf_Font.GetHeight(PArgs.Graphics)

      Dim lo_Tax As RpTaxType
      Dim lo_Wage As RpWageType

      Dim ls As String
      Dim ls_Qtr As String
      Dim ls_Amount As String
      Dim li_Pos As Integer
      Dim lf_DecimalWidth As Single
      Dim lf_AmountWidth As Single

      lf_X = lf_X + go_RpController.LeftRight
      lf_Y = lf_Y + go_RpController.UpDown

      ' Produces a prefix such as "Qtr 3 " that begins the per-quarter setting keys read below.
      ls_Qtr = ("Qtr " & cGen.Quarter(go_RpController.DateEnd) & " ")

      ' Defaults to the last page; only the wage loop turns this back on.
      PArgs.HasMorePages = False

      ' With PagePause set, the user confirms each page. Answering No marks the controller's print
      ' as cancelled and cancels the event. The brush and font are disposed here because the
      ' cleanup at the end is skipped.
      If go_RpController.PagePause Then
         If MessageBox.Show("Are you ready to print page number " & go_RpController.PageNumber & "?", "Print " & go_RpController.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            go_RpController.PrintIsCanceled = True
            PArgs.Cancel = True
            lbr_Black.Dispose()
            lf_Font.Dispose()
            Exit Sub
         End If
      End If

      With PArgs.Graphics

         If go_RpController.PageNumber = 1 Then 'Draw summary totals

            ' The header, address, dates and rates are drawn only for the Form option. The counts,
            ' tax lines, signature block and wages below are drawn either way.
            If go_RpController.FormOption = cEnumB.RpFormOption.Form Then 'Draw standard header

               lf_YTemp = lf_Y + li_LineHeight * 7
               .DrawString(clsCoState.GetAccountUI("TX"), lf_Font, lbr_Black, lf_X + 50, lf_YTemp)

               ls = go_Company.GetSetting("State Additional TX", "County Code", "")
               .DrawString(ls, lf_Font, lbr_Black, lf_X + 190, lf_YTemp)

               ' The three rates are summed before formatting: 2.7 + 0.1 + 0.03 prints "2.83". The
               ' format keeps between two and six decimals.
               ls = Format((mu_RpData.Rate_UI + mu_RpData.Rate_Alt + mu_RpData.Rate_Alt2), "0.00####")
               .DrawString(ls, lf_Font, lbr_Black, lf_X + 330, lf_YTemp)

               ls = go_Company.GetSetting("State Additional TX", "NAICS Code", "")
               .DrawString(ls, lf_Font, lbr_Black, lf_X + 402, lf_YTemp)

               ls = go_Company.GetSetting("Federal", "EIN", "")
               .DrawString(ls, lf_Font, lbr_Black, lf_X + 490, lf_YTemp)

               ' The + binds before &, so one is added to the quarter number before the text is
               ' joined. A quarter of 2 prints "3-" followed by the two-digit year of DateEnd.
               ls = cGen.Quarter(go_RpController.DateEnd) + 1 & "-" & Format(go_RpController.DateEnd, "yy")
               .DrawString(ls, lf_Font, lbr_Black, lf_X + 610, lf_YTemp)

               lf_YTemp = lf_Y + li_LineHeight * 13 - 8  'Begin Company

               .DrawString(go_Company.Name.ToUpper, lf_Font, lbr_Black, lf_X + 120, lf_YTemp)
               lf_YTemp = lf_YTemp + lf_FontHeight
               ' Each address line is uppercased and placed one font height below the previous
               ' one, starting on the line after the company name.
               For li_Row = 0 To go_Company.Address.Lines.GetUpperBound(0)
                  .DrawString(go_Company.Address.Lines(li_Row).ToUpper, lf_Font, lbr_Black, lf_X + 120, lf_YTemp)
                  lf_YTemp = lf_YTemp + lf_FontHeight
               Next

               lf_YTemp = lf_Y + li_LineHeight * 16 - 8
               ls = go_Company.GetSetting("Contact", "Telephone", "")
               .DrawString(ls, lf_Font, lbr_Black, lf_X + 605, lf_YTemp)

               lf_YTemp = lf_Y + li_LineHeight * 24 - 10
               .DrawString(Format(go_RpController.DateEnd, "MMM d, yyyy"), lf_Font, lbr_Black, lf_X + 260, lf_YTemp)
               .DrawString(Format(mu_RpData.DateDue, "MMM d, yyyy"), lf_Font, lbr_Black, lf_X + 700, lf_YTemp)

               lf_YTemp = lf_Y + li_LineHeight * 34 + 5
               ' The backslash makes % a literal character, so the rate is not multiplied by 100:
               ' 2.83 prints "2.83%".
               ls = Format((mu_RpData.Rate_UI + mu_RpData.Rate_Alt + mu_RpData.Rate_Alt2), "#0.00####\%")
               .DrawString(ls, lf_Font, lbr_Black, lf_X + 270, lf_YTemp)

               lf_YTemp = lf_Y + 37 * li_LineHeight + 10
               ls = Format(mu_RpData.Rate_Alt2, "#0.00####\%")
               .DrawString(ls, lf_Font, lbr_Black, lf_X + 270, lf_YTemp)

               lf_YTemp = lf_Y + 39 * li_LineHeight + 10
               ls = Format(mu_RpData.Rate_Alt, "#0.00####\%")
               .DrawString(ls, lf_Font, lbr_Black, lf_X + 270, lf_YTemp)

            End If

            ' Month employee total.
            ls = CStr(mu_RpEmCount.Month1)
            ' The three counts sit on row 26, right-aligned so they end at offsets 140, 260 and
            ' 380.
            lf_AmountWidth = PArgs.Graphics.MeasureString(ls, lf_Font).Width
            .DrawString(ls, lf_Font, lbr_Black, lf_X + 140 - lf_AmountWidth, lf_Y + li_LineHeight * 26)

            ls = CStr(mu_RpEmCount.Month2)
            lf_AmountWidth = PArgs.Graphics.MeasureString(ls, lf_Font).Width
            .DrawString(ls, lf_Font, lbr_Black, lf_X + 260 - lf_AmountWidth, lf_Y + li_LineHeight * 26)

            ls = CStr(mu_RpEmCount.Month3)
            lf_AmountWidth = PArgs.Graphics.MeasureString(ls, lf_Font).Width
            .DrawString(ls, lf_Font, lbr_Black, lf_X + 380 - lf_AmountWidth, lf_Y + li_LineHeight * 26)

            ' Outside the county.
            ls = go_Company.GetSetting("Report:" & go_RpController.Tag, "County Code", "")
            ls = go_Company.GetSetting("State Additional TX", "Most Employees", "")
            .DrawString(ls, lf_Font, lbr_Black, lf_X + 540, lf_Y + li_LineHeight * 26)

            ls = go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Qtr & "Outside County", "0")
            ' The outside-county count is printed only when it is numeric and positive,
            ' right-aligned to end at 795. The default "0" leaves the box blank.
            If IsNumeric(ls) AndAlso CInt(ls) > 0 Then
               lf_AmountWidth = PArgs.Graphics.MeasureString(ls, lf_Font).Width
               .DrawString(ls, lf_Font, lbr_Black, lf_X + 795 - lf_AmountWidth, lf_Y + li_LineHeight * 26)
            End If

            ' CBool reads the stored text. The default "0" gives False, a nonzero number or "True"
            ' draws the X, and any other text raises a cast exception.
            If CBool(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_Qtr & "Other State", "0")) Then  ' Other State.
               .DrawString("X", lf_Font, lbr_Black, lf_X + 608, lf_Y + li_LineHeight * 29)
            End If

            li_RowCount = 0
            For Each lo_Tax In mo_RpTaxAL

               ' Each amount is split at its decimal point. The whole part is right-aligned to end
               ' at 533 and the cents start at 543, so the digits fall into separate boxes. For
               ' example, 1234.5 draws "1234" ending at 533 and "50" from 543.
               ls_Amount = Format(lo_Tax.Amount, "0.00")
               li_Pos = ls_Amount.IndexOf(".")
               ls = ls_Amount.Substring(0, li_Pos)
               lf_DecimalWidth = PArgs.Graphics.MeasureString(ls, lf_Font).Width
               ls_Amount = ls_Amount.Substring(li_Pos + 1)

               ' The first three tax lines land on rows 30, 32 and 34. Later ones use 36 plus two
               ' rows per index, so index 3 lands on row 42 and index 4 on row 44.
               If li_RowCount <= 2 Then
                  .DrawString(ls, lf_Font, lbr_Black, lf_X + 533 - lf_DecimalWidth, lf_Y + li_LineHeight * 30 + li_LineHeight * (li_RowCount * 2))
                  .DrawString(ls_Amount, lf_Font, lbr_Black, lf_X + 543, lf_Y + li_LineHeight * 30 + li_LineHeight * (li_RowCount * 2))
               Else

                  .DrawString(ls, lf_Font, lbr_Black, lf_X + 533 - lf_DecimalWidth, lf_Y + li_LineHeight * 36 + li_LineHeight * (li_RowCount * 2))
                  .DrawString(ls_Amount, lf_Font, lbr_Black, lf_X + 543, lf_Y + li_LineHeight * 36 + li_LineHeight * (li_RowCount * 2))

               End If

               li_RowCount = li_RowCount + 1

            Next

            'Signature area.
            lf_YTemp = lf_Y + li_LineHeight * 51
            ls = go_Company.GetSetting("Signatory", "Title", "")
            .DrawString(ls, lf_Font, lbr_Black, lf_X + 600, lf_YTemp)

            lf_YTemp = lf_Y + li_LineHeight * 53
            ' The preparer's name and telephone come from program-wide settings when the company's
            ' "Use Common" flag is set, and from the company's own settings otherwise.
            If CBool(go_Company.GetSetting("Paid Preparer", "Use Common", "0")) Then
               ls = go_Program.GetSetting("Paid Preparer", "Name", "")
            Else
               ls = go_Company.GetSetting("Paid Preparer", "Name", "")
            End If
            .DrawString(ls, lf_Font, lbr_Black, lf_X + 625, lf_YTemp)

            lf_YTemp = lf_Y + li_LineHeight * 55 + 2
            If CBool(go_Company.GetSetting("Paid Preparer", "Use Common", "0")) Then
               ls = go_Program.GetSetting("Paid Preparer", "Telephone", "")
            Else
               ls = go_Company.GetSetting("Paid Preparer", "Telephone", "")
            End If
            .DrawString(ls, lf_Font, lbr_Black, lf_X + 660, lf_YTemp)

            ' Page 1 wage rows start 3 units above row 53. Starting the counter at 18 allows rows
            ' 53, 55, 57, 59 and 61 before the total on row 63.
            lf_YTemp = lf_Y + li_LineHeight * 53 - 3
            li_RowCount = 18

         Else 'page 2+
            ' Attached sheets repeat the account header and place the company name on row 11.
            If go_RpController.FormOptionCont Then  ' Attached sheets

               lf_YTemp = lf_Y + li_LineHeight * 7
               .DrawString(clsCoState.GetAccountUI("TX"), lf_Font, lbr_Black, lf_X + 50, lf_YTemp)

               ls = go_Company.GetSetting("State Additional TX", "County Code", "")
               .DrawString(ls, lf_Font, lbr_Black, lf_X + 190, lf_YTemp)

               ls = Format((mu_RpData.Rate_UI + mu_RpData.Rate_Alt + mu_RpData.Rate_Alt2), "0.00####")
               .DrawString(ls, lf_Font, lbr_Black, lf_X + 330, lf_YTemp)

               ls = go_Company.GetSetting("State Additional TX", "NAICS Code", "")
               .DrawString(ls, lf_Font, lbr_Black, lf_X + 402, lf_YTemp)

               ls = go_Company.GetSetting("Federal", "EIN", "")
               .DrawString(ls, lf_Font, lbr_Black, lf_X + 490, lf_YTemp)

               ls = cGen.Quarter(go_RpController.DateEnd) + 1 & "-" & Format(go_RpController.DateEnd, "yy")
               .DrawString(ls, lf_Font, lbr_Black, lf_X + 610, lf_YTemp)

               lf_YTemp = lf_Y + li_LineHeight * 11

               .DrawString(go_Company.Name.ToUpper, lf_Font, lbr_Black, lf_X + 90, lf_YTemp)
            End If

            ' The page number and total pages are drawn at the current lf_YTemp, which is the
            ' company-name row when the attached-sheet header was drawn.
            .DrawString(go_RpController.PageNumber, lf_Font, lbr_Black, lf_X + 510, lf_YTemp)
            .DrawString(mu_RpData.TotalPages, lf_Font, lbr_Black, lf_X + 570, lf_YTemp)

            ' On later pages, wage rows run from row 17 in steps of two, so 22 rows reach row 59
            ' before the total on row 63.
            lf_YTemp = lf_Y + li_LineHeight * 17

            li_RowCount = 1
         End If

         ' The total is reset on every call, so it sums only the rows drawn on this page.
         ld_Total = 0
         ' The condition stops one short of the end, so the final element of mo_RpWageAL is never
         ' drawn here. With 7 entries, indexes 0 to 5 print.
         Do While go_RpController.PrintIndex <= mo_RpWageAL.Count - 2

            lo_Wage = mo_RpWageAL(go_RpController.PrintIndex)

            ls = lo_Wage.SSAN
            .DrawString(ls, lf_Font, lbr_Black, lf_X + 70, lf_YTemp)

            ' First and middle names are cut to one uppercase initial and the last name to 11
            ' characters; empty names draw nothing.
            ls = lo_Wage.FirstName.ToUpper
            If ls.Length > 1 Then ls = ls.Substring(0, 1)
            .DrawString(ls, lf_Font, lbr_Black, lf_X + 210, lf_YTemp)

            ls = lo_Wage.MiddleName.ToUpper
            If ls.Length > 1 Then ls = ls.Substring(0, 1)
            .DrawString(ls, lf_Font, lbr_Black, lf_X + 240, lf_YTemp)

            ls = lo_Wage.LastName.ToUpper
            If ls.Length > 11 Then ls = ls.Substring(0, 11)
            .DrawString(ls, lf_Font, lbr_Black, lf_X + 270, lf_YTemp)

            ls_Amount = Format(lo_Wage.SubjectWages, "0.00")
            li_Pos = ls_Amount.IndexOf(".")
            ls = ls_Amount.Substring(0, li_Pos)
            lf_DecimalWidth = PArgs.Graphics.MeasureString(ls, lf_Font).Width
            ls_Amount = ls_Amount.Substring(li_Pos + 1)

            .DrawString(ls, lf_Font, lbr_Black, lf_X + 533 - lf_DecimalWidth, lf_YTemp)
            .DrawString(ls_Amount, lf_Font, lbr_Black, lf_X + 543, lf_YTemp)

            ld_Total += lo_Wage.SubjectWages

            lf_YTemp = lf_YTemp + li_LineHeight * 2

            li_RowCount = li_RowCount + 1
            go_RpController.PrintIndex += 1
            ' The limit is tested after PrintIndex advances, so the next page starts with the
            ' following record.
            If li_RowCount >= ciMaxRows Then PArgs.HasMorePages = True : Exit Do

         Loop

         ' Drawn on every page at row 63 with the same dollar/cent split as the tax lines.
         lf_YTemp = lf_Y + li_LineHeight * 63 - 3 'Grand total.

         ls_Amount = Format(ld_Total, "0.00")
         li_Pos = ls_Amount.IndexOf(".")
         ls = ls_Amount.Substring(0, li_Pos)
         lf_DecimalWidth = PArgs.Graphics.MeasureString(ls, lf_Font).Width
         ls_Amount = ls_Amount.Substring(li_Pos + 1)

         .DrawString(ls, lf_Font, lbr_Black, lf_X + 533 - lf_DecimalWidth, lf_YTemp)
         .DrawString(ls_Amount, lf_Font, lbr_Black, lf_X + 543, lf_YTemp)

      End With

      ' This kind of form is to be displayed and signed mostly prior to printing.
      If go_RpController.IsDisplayed = False And go_RpController.PagePause = True Then
         PArgs.HasMorePages = False
      End If

      ' Once every record this form prints has been drawn, no further page is requested, however
      ' the loop ended.
      If go_RpController.PrintIndex > mo_RpWageAL.Count - 2 Then
         PArgs.HasMorePages = False  ' All wages accounted for already.
      End If

      lbr_Black.Dispose()
      lf_Font.Dispose()


   End Sub

   Private Shared Sub WI_UC101_Generate()

      Dim loCmd As OleDbCommand
      Dim li_DedId As Integer
      Dim lo_Return As clsRpTax.PyAddupType
      Dim lo_Tax As RpTaxType
      Dim lo_EmCount As RpEmCountType

      lo_EmCount = New RpEmCountType
      ' The counts start at zero here; WI_UC101_GenerateFinal replaces them with stored values.
      mu_RpEmCount = lo_EmCount

      mu_RpEmCount.Verbiage = "7. Number of workers"
      mu_RpEmCount.Month1 = 0
      mu_RpEmCount.Month2 = 0
      mu_RpEmCount.Month3 = 0

      loCmd = New OleDbCommand
      loCmd.Connection = go_Company.Connection

      ' UC Contributions.
      li_DedId = clsCoDed.GetId(cEnum.DedAnchor.UC_EE, "WI")
      lo_Return = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)

      mu_RpData.Rate_UI = lo_Return.DedData(li_DedId).Rate
      mu_RpData.Wagebase_UI = lo_Return.DedData(li_DedId).Wagebase

      lo_Tax = New RpTaxType
      With lo_Tax
         .Verbiage = "8. Total covered wages."
         .Amount = lo_Return.DedData(li_DedId).Subject
         .Action = ppLineAction.None
         mo_RpTaxAL.Add(lo_Tax)
      End With

      lo_Tax = New RpTaxType
      With lo_Tax
         .Verbiage = "9. Less exclusions for wages over: " & Format(mu_RpData.Wagebase_UI, "$#,##0.00")
         ' Excluded wages are covered wages minus taxable wages: a Subject of 50000 with a Pot of
         ' 42000 gives 8000.
         .Amount = lo_Return.DedData(li_DedId).Subject - lo_Return.DedData(li_DedId).Pot
         .Action = ppLineAction.None
         mo_RpTaxAL.Add(lo_Tax)
      End With

      lo_Tax = New RpTaxType
      With lo_Tax
         .Verbiage = "10. Defined (taxable) wages."
         .Amount = lo_Return.DedData(li_DedId).Pot
         .Action = ppLineAction.None
         mo_RpTaxAL.Add(lo_Tax)
      End With

      lo_Tax = New RpTaxType
      With lo_Tax
         .Verbiage = "11. Multiply Item 10 by:"
         ' The rate is held as a percent. Dividing by 100 and setting Formatter 1 makes the
         ' worksheet print up to six decimals, so 3.05 prints "0.0305".
         .Amount = lo_Return.DedData(li_DedId).Rate / 100
         .Formatter = 1
         .Action = ppLineAction.None
         mo_RpTaxAL.Add(lo_Tax)
      End With

      lo_Tax = New RpTaxType
      With lo_Tax
         .Verbiage = "12. Tax due."
         .Amount = lo_Return.DedData(li_DedId).Amount
         .Action = ppLineAction.Add
         mo_RpTaxAL.Add(lo_Tax)
      End With

      ' This zero is a placeholder that WI_UC101_GenerateFinal replaces with the quarter's stored
      ' late-filing value.
      lo_Tax = New RpTaxType
      With lo_Tax
         .Verbiage = "13. If filed after due date."
         .Amount = 0
         .Action = ppLineAction.Add
         mo_RpTaxAL.Add(lo_Tax)
      End With

      lo_Tax = New RpTaxType
      With lo_Tax
         .Verbiage = "14. If wage report late."
         .Amount = 0
         .Action = ppLineAction.Add
         mo_RpTaxAL.Add(lo_Tax)
      End With

      ' EFT.
      lo_Tax = New RpTaxType
      With lo_Tax
         .Verbiage = "15. Less EFT Payment"
         .Amount = 0
         .Action = ppLineAction.Subtract
         mo_RpTaxAL.Add(lo_Tax)
      End With

      ' Carry Forward.
      lo_Tax = New RpTaxType
      With lo_Tax
         .Verbiage = "16. Less credit available."
         .Amount = 0
         .Action = ppLineAction.Subtract
         mo_RpTaxAL.Add(lo_Tax)
      End With

      lo_Tax = New RpTaxType
      With lo_Tax
         .Verbiage = "17. Total amount enclosed."
         .Amount = 0
         .Action = ppLineAction.Total
         mo_RpTaxAL.Add(lo_Tax)
      End With

   End Sub


   ''' <summary>
   ''' Writes per-quarter saved values into the lines built by WI_UC101_Generate, so it must run
   ''' after it. Worker counts are read under a key built from "TX_" plus the controller's State.
   ''' The adjustments and due date are read under the controller's Tag. All keys start with the
   ''' "Qtr N " prefix and default to "0".
   ''' </summary>
   Private Shared Sub WI_UC101_GenerateFinal()

      Dim lo_Tax As RpTaxType
      Dim ls As String
      Dim ls_Tag As String
      Dim ldt_Due As Date

      ls_Tag = "TX_" & go_RpController.State & "_StateUI"
      ls = ("Qtr " & cGen.Quarter(go_RpController.DateEnd) & " ")

      ' The stored text is converted to a count on assignment; the default "0" gives zero.
      mu_RpEmCount.Month1 = go_Company.GetSettingYear("Report:" & ls_Tag, ls & "Month 1 Employee Count", "0")
      mu_RpEmCount.Month2 = go_Company.GetSettingYear("Report:" & ls_Tag, ls & "Month 2 Employee Count", "0")
      mu_RpEmCount.Month3 = go_Company.GetSettingYear("Report:" & ls_Tag, ls & "Month 3 Employee Count", "0")


      ' Late/Credit adjustments.
      lo_Tax = mo_RpTaxAL(5)
      lo_Tax.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls & "Late Filing", "0"))
      mo_RpTaxAL(5) = lo_Tax

      lo_Tax = mo_RpTaxAL(6)
      lo_Tax.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls & "Late Wage Report", "0"))
      mo_RpTaxAL(6) = lo_Tax

      ' EFT Payment.
      lo_Tax = mo_RpTaxAL(7)
      lo_Tax.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls & "EFT Payment", "0"))
      mo_RpTaxAL(7) = lo_Tax

      ' Carry Forward
      lo_Tax = mo_RpTaxAL(8)
      lo_Tax.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls & "Credit", "0"))
      mo_RpTaxAL(8) = lo_Tax

      ' The quarter's computed due date is passed as text as the lookup default, so a saved "Due
      ' Date" setting overrides it.
      ldt_Due = cGenB.DueDateOfQuarter(cGen.Quarter(go_RpController.DateEnd))

      mu_RpData.DateDue = go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls & "Due Date", CStr(ldt_Due))

      ' The report is treated as a single page. PageNumber and PrintIndex are reset so printing
      ' starts again from wage record 0.
      mu_RpData.TotalPages = 1

      go_RpController.TotalPages = mu_RpData.TotalPages
      go_RpController.PageNumber = 0
      go_RpController.PrintIndex = 0

   End Sub

   Private Shared Sub WI_UC101_PrintWork(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, ByVal ar_Y As Single)

      WI_UC101_PrintWorkCommon(PArgs, ar_Y)

   End Sub

   ''' <summary>
   ''' Draws the shared summary, then hands WI_UC7823_PrintWork the Y position below the last tax
   ''' line so its output continues underneath.
   ''' </summary>
   Private Shared Sub WI_UC101A_PrintWork(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, ByVal ar_Y As Single)

      Dim lf_Y As Single

      lf_Y = WI_UC101_PrintWorkCommon(PArgs, ar_Y)

      WI_UC7823_PrintWork(PArgs, lf_Y)

   End Sub

   ''' <summary>
   ''' Draws the same page-1 summary block as TX_C3_PrintWork but no wage rows. Lines with Formatter
   ''' 1 print up to six decimals. It returns the Y position after the last drawn line, or ar_Y
   ''' unchanged on later pages, so callers can continue below it.
   ''' </summary>
   Private Shared Function WI_UC101_PrintWorkCommon(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, ByVal ar_Y As Single) As Single

      Dim li_X(0 To 15) As Single
      Dim lf_Font_HR As Font = go_RpController.HeadingFont
      Dim lf_Font_Body As Font = go_RpController.BodyFont
      Dim lbr_Black As Brush = New SolidBrush(Color.Black)
      Dim li_LineHeight_HR As Integer = lf_Font_HR.GetHeight(PArgs.Graphics)
      Dim li_LineHeight_Body As Integer = lf_Font_Body.GetHeight(PArgs.Graphics)
      Dim lf_Scale As Single = go_RpController.PageWidth / 750 : If lf_Scale > 1 Then lf_Scale = 1
      Dim li_ColumnLeft As Single
      Dim li_ColumnWidth As Single

      li_X(0) = go_RpController.PageLeft + 140
      li_X(1) = li_X(0) + 420 * lf_Scale
      li_X(4) = li_X(1)
      li_X(3) = li_X(4) - 80 * lf_Scale
      li_X(2) = li_X(3) - 80 * lf_Scale

      li_X(10) = go_RpController.PageLeft + 90
      li_X(11) = li_X(10) + 200 * lf_Scale
      li_X(12) = li_X(11) + 320 * lf_Scale

      Dim ls As String
      Dim lf_Y As Single

      Dim lo_Tax As RpTaxType

      lf_Y = ar_Y

      With PArgs.Graphics
         If go_RpController.PageNumber = 1 Then 'Draw summary totals

            ls = "1st Month"
            li_ColumnLeft = li_X(2)
            li_ColumnWidth = PArgs.Graphics.MeasureString(ls, lf_Font_Body).Width
            PArgs.Graphics.DrawString(ls, lf_Font_Body, lbr_Black, li_ColumnLeft - li_ColumnWidth, lf_Y)

            ls = "2nd Month"
            li_ColumnLeft = li_X(3)
            li_ColumnWidth = PArgs.Graphics.MeasureString(ls, lf_Font_Body).Width
            PArgs.Graphics.DrawString(ls, lf_Font_Body, lbr_Black, li_ColumnLeft - li_ColumnWidth, lf_Y)

            ls = "3rd Month"
            li_ColumnLeft = li_X(4)
            li_ColumnWidth = PArgs.Graphics.MeasureString(ls, lf_Font_Body).Width
            PArgs.Graphics.DrawString(ls, lf_Font_Body, lbr_Black, li_ColumnLeft - li_ColumnWidth, lf_Y)

            lf_Y += li_LineHeight_Body
            PArgs.Graphics.DrawString(mu_RpEmCount.Verbiage, lf_Font_Body, lbr_Black, li_X(0), lf_Y)

            ls = CStr(mu_RpEmCount.Month1)
            li_ColumnLeft = li_X(2)
            li_ColumnWidth = PArgs.Graphics.MeasureString(ls, lf_Font_Body).Width
            PArgs.Graphics.DrawString(ls, lf_Font_Body, lbr_Black, li_ColumnLeft - li_ColumnWidth, lf_Y)

            ls = CStr(mu_RpEmCount.Month2)
            li_ColumnLeft = li_X(3)
            li_ColumnWidth = PArgs.Graphics.MeasureString(ls, lf_Font_Body).Width
            PArgs.Graphics.DrawString(ls, lf_Font_Body, lbr_Black, li_ColumnLeft - li_ColumnWidth, lf_Y)

            ls = CStr(mu_RpEmCount.Month3)
            li_ColumnLeft = li_X(4)
            li_ColumnWidth = PArgs.Graphics.MeasureString(ls, lf_Font_Body).Width
            PArgs.Graphics.DrawString(ls, lf_Font_Body, lbr_Black, li_ColumnLeft - li_ColumnWidth, lf_Y)

            lf_Y += li_LineHeight_Body * 2

            For Each lo_Tax In mo_RpTaxAL

               PArgs.Graphics.DrawString(lo_Tax.Verbiage, lf_Font_Body, lbr_Black, li_X(0), lf_Y)

               ' Formatter 1 keeps the rate's precision: 0.0305 prints "0.0305" instead of "0.03".
               If lo_Tax.Formatter = 1 Then
                  ls = Format(lo_Tax.Amount, "0.00####")
               Else
                  ls = Format(lo_Tax.Amount, "0.00")
               End If

               li_ColumnLeft = li_X(1)
               li_ColumnWidth = PArgs.Graphics.MeasureString(ls, lf_Font_Body).Width
               PArgs.Graphics.DrawString(ls, lf_Font_Body, lbr_Black, li_ColumnLeft - li_ColumnWidth, lf_Y)

               lf_Y += (li_LineHeight_Body * 2)

            Next

         End If
      End With

      ' On pages after the first nothing is drawn, and the caller's ar_Y comes straight back.
      Return lf_Y

   End Function

   Private Shared Sub WI_UC101_PrintForm(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

      WI_UC101_PrintFormCommon(PArgs)

   End Sub

End Class
