' Builds and prints the Minnesota quarterly unemployment insurance reports: the MDES-1 tax summary
' and an employee wage detail. Each report follows three steps. A Generate method fills shared
' state (mu_RpEmCount, mu_RpData, mo_RpTaxAL or mo_RpWageAL). A GenerateFinal method overlays
' values kept in company settings. A print method then draws from that state. The summary's tax
' lines are positional, so its GenerateFinal and printer depend on the order in which Generate
' adds them. The detail printers resume from go_RpController.PrintIndex on every page call.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnum

Partial Public Class clsRpTX_State_XX

#Region " State Unemployment"

#Region " MN - State Unemployment Insurance (MDES-1)"


#Region " Generate Final"

    Private Shared Sub MN_MDES1_Generate()
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim ld_Occur As Decimal '--Progressive occurrence amount
        Dim ld_Assess As Decimal '--Progressive assessment
        Dim li_UC As Integer, li_Workforce As Integer
        Dim ml_MonthEm(3) As Integer
        Dim ltt_AddupT As clsRpTax.PyAddupType
        Dim ltt_Tax As RpTaxType
        Dim ltt_EmCount As RpEmCountType

        '--Find needed anchors
        li_UC = clsCoDed.GetId(DedAnchor.UnemploymentInsurance, "MN")
        li_Workforce = clsCoDed.GetId(DedAnchor.MnWorkforceEnhancementFee, "MN")
        '--GET NUMBER OF EMPLOYEES, TOTAL GROSS WAGES AND TAX CREDIT AMOUNT
        ml_MonthEm = clsRpTax.MonthlyEmployment( _
                     go_RpController.DateStart, go_RpController.DateEnd, li_UC)

        '--Save count of employees
        ltt_EmCount = Nothing
        ' Assigning the cleared local resets every field of the shared count before it is filled,
        ' so nothing from an earlier run remains.
        mu_RpEmCount = ltt_EmCount
        With mu_RpEmCount
            .Verbiage = "1. Number of employees"
            ' Only elements 1 to 3 of the returned array are read; element 0 is ignored.
            .Month1 = ml_MonthEm(1)
            .Month2 = ml_MonthEm(2)
            .Month3 = ml_MonthEm(3)
        End With

        '--Get command objects
        lo_Cmd = New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        ltt_AddupT = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, _
                     False, True)
        '--Determine tax due
        ltt_Tax = Nothing
        With ltt_AddupT
            '--Save unemployment rate used
            mu_RpData.Rate_UI = .DedData(li_UC).Rate
            '--Save wages
            ltt_Tax.Verbiage = "2. Total gross wages paid during quarter"
            ' The code treats Subject as gross wages and Pot as taxable wages, so non-taxable
            ' wages are their difference, e.g. 62000.00 - 50000.00 = 12000.00.
            ltt_Tax.Amount = .DedData(li_UC).Subject
            ltt_Tax.Action = ppLineAction.None
            mo_RpTaxAL.Add(ltt_Tax)
            ' Clearing the line before each reuse keeps Verbiage, Amount or Action of the previous
            ' line from carrying into the next one.
            ltt_Tax = Nothing
            ltt_Tax.Verbiage = "3. Non-taxable wages"
            ltt_Tax.Amount = .DedData(li_UC).Subject - .DedData(li_UC).Pot
            ltt_Tax.Action = ppLineAction.None
            mo_RpTaxAL.Add(ltt_Tax)
            ltt_Tax = Nothing
            ltt_Tax.Verbiage = "4. Taxable wages"
            ltt_Tax.Amount = .DedData(li_UC).Pot
            ltt_Tax.Action = ppLineAction.None
            mo_RpTaxAL.Add(ltt_Tax)

            '--Determine assessment
            ld_Assess = cGen.Round(.DedData(li_UC).Pot * _
                        (.DedData(li_UC).Rate / 100), Round.Current)
            ' Rate is a percent and is divided by 100: taxable wages of 50000.00 at 1.5 give
            ' 750.00, rounded with Round.Current and then Round.Occur. From here ld_Occur carries
            ' the running total of assessments.
            ld_Occur = cGen.Round(ld_Assess, Round.Occur)
            '--Save U.C. tax due
            ltt_Tax = Nothing
            ' The \% prints a literal percent sign without scaling the value, so a rate of 1.5
            ' shows as 1.50%, and further decimals (up to six) appear only when present.
            ltt_Tax.Verbiage = "5. U.C. Tax due (Rate = " & _
                               Format(.DedData(li_UC).Rate, "#0.00####\%") & ")"
            ltt_Tax.Amount = ld_Occur
            ltt_Tax.Action = ppLineAction.Add
            mo_RpTaxAL.Add(ltt_Tax)

            '--Save Additional Assessment 
            ld_Assess = cGen.Round(ld_Assess * 0.14D, Round.Occur)
            ' The additional assessment is 14% of the U.C. tax before its Round.Occur rounding,
            ' e.g. 750.00 gives 105.00, and it is added to the running total, here 855.00.
            ld_Occur += ld_Assess
            ltt_Tax = Nothing
            ltt_Tax.Verbiage = "6. Additional Assessment (Rate = " & _
                               Format(14D, "#0.00####\%") & ")"
            ltt_Tax.Amount = ld_Assess
            ltt_Tax.Action = ppLineAction.Add
            mo_RpTaxAL.Add(ltt_Tax)

            '--Special Assessment
            ld_Assess = cGen.Round(ld_Occur * 0D, Round.Occur)
            ld_Occur += ld_Assess
            ltt_Tax = Nothing
            ltt_Tax.Verbiage = "7. Special Assessment (Rate = " & _
                               Format(0D, "#0.00####\%") & ")"
            ltt_Tax.Amount = ld_Assess
            ltt_Tax.Action = ppLineAction.Add
            mo_RpTaxAL.Add(ltt_Tax)

            '--Workforce enhancement fee
            ltt_Tax = Nothing
            ltt_Tax.Verbiage = "8. Workforce enhancement fee (Rate = " & _
                               Format(.DedData(li_Workforce).Rate, "#0.00####\%") & ")"
            ' The workforce fee uses the Amount already totaled by payroll rather than deriving it
            ' from taxable wages here; its rate is shown for display only.
            ltt_Tax.Amount = .DedData(li_Workforce).Amount
            ltt_Tax.Action = ppLineAction.Add
            mo_RpTaxAL.Add(ltt_Tax)

            '--Save total due
            ltt_Tax = Nothing
            ltt_Tax.Verbiage = "9. Total tax due"
            ' Total due is the running assessment total plus the workforce fee, e.g. 855.00 plus
            ' the fee amount.
            ltt_Tax.Amount = ld_Occur + .DedData(li_Workforce).Amount
            ltt_Tax.Action = ppLineAction.Total
            mo_RpTaxAL.Add(ltt_Tax)

            '--Save interest penalty amounts
            ltt_Tax = Nothing
            ltt_Tax.Verbiage = "10. Interest"
            ltt_Tax.Amount = 0D
            ltt_Tax.Action = ppLineAction.Add
            mo_RpTaxAL.Add(ltt_Tax)

            ltt_Tax = Nothing
            ltt_Tax.Verbiage = "11. Penalty"
            ltt_Tax.Amount = 0D
            ltt_Tax.Action = ppLineAction.Add
            mo_RpTaxAL.Add(ltt_Tax)

            ltt_Tax = Nothing
            ltt_Tax.Verbiage = "12. Amount due on prior quarters"
            ltt_Tax.Amount = 0D
            ltt_Tax.Action = ppLineAction.Add
            mo_RpTaxAL.Add(ltt_Tax)

            ltt_Tax = Nothing
            ltt_Tax.Verbiage = "13. Available credit on account"
            ltt_Tax.Action = ppLineAction.Subtract
            ' Sums Amount over posted payment lines joined to an MN state deposit and its
            ' state-tax deposit lines, limited to payments whose QuarterApply equals cGen.Quarter
            ' of the report's end date.
            lo_Cmd.CommandText = _
                  "SELECT Sum([Amount]) AS Total " & _
                  "FROM aCoDpoLine INNER JOIN (aCoDpo INNER JOIN (aPmt INNER JOIN aPmtLine ON aPmt.Id = aPmtLine.IdPmt) ON aCoDpo.Id = aPmt.IdCoDpo) ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine " & _
                  "WHERE aPmt.Status = " & CInt(PyPmt.PmtStatus.Posted) & " " & _
                      "AND aCoDpo.Anchor = " & CInt(PyPmt.OffsetType.PyDpoState) & _
                      " AND aCoDpo.TaxState = 'MN' " & _
                      "AND aCoDpoLine.Anchor = " & CInt(PyPmt.OffsetAnchor.PpTxState) & " " & _
                      "AND aPmt.QuarterApply = " & cGen.Quarter(go_RpController.DateEnd)
            ' A SUM over no matching rows returns NULL, which becomes a zero credit; otherwise the
            ' scalar query runs a second time to read the total.
            If IsDBNull(lo_Cmd.ExecuteScalar) Then
                ltt_Tax.Amount = 0
            Else
                ltt_Tax.Amount = CDec(lo_Cmd.ExecuteScalar)
            End If
            mo_RpTaxAL.Add(ltt_Tax)

            ltt_Tax = Nothing
            ltt_Tax.Verbiage = "14. Total amount due"
            ltt_Tax.Amount = 0D
            ltt_Tax.Action = ppLineAction.Total
            mo_RpTaxAL.Add(ltt_Tax)

        End With

    End Sub

    Private Shared Sub MN_MDES1_GenerateFinal()
        Dim ls_Tag As String = "TX_" & go_RpController.State & "_StateUI"
        Dim ls_QuarterTag As String = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "
        Dim ltt_Tax As RpTaxType

        '--Get Co information
        ltt_Tax = CType(mo_RpTaxAL.Item(8), RpTaxType)
        ' The stored setting text is converted with CDec, so a non-numeric value raises a
        ' conversion error.
        ltt_Tax.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_QuarterTag & "Interest", "0"))
        mo_RpTaxAL.Item(8) = ltt_Tax

        ltt_Tax = CType(mo_RpTaxAL.Item(9), RpTaxType)
        ltt_Tax.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_QuarterTag & "Penalty", "0"))
        mo_RpTaxAL.Item(9) = ltt_Tax

        ltt_Tax = CType(mo_RpTaxAL.Item(10), RpTaxType)
        ltt_Tax.Amount = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_QuarterTag & "Prior Quarters", "0"))
        mo_RpTaxAL.Item(10) = ltt_Tax

        '--Set page info
        mu_RpData.TotalPages = 1
        go_RpController.TotalPages = mu_RpData.TotalPages
        go_RpController.PageNumber = 0
        go_RpController.PrintIndex = 0

    End Sub

    ''' <summary>
    ''' Draws the whole MDES-1 summary in one pass, and only when the page number is 1. It prints
    ''' the month headings and employee counts, then each tax line with its amount right-aligned at
    ''' la_X(1), two body-font lines apart.
    ''' </summary>
    Private Shared Sub MN_MDES1_PrintWork(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, _
    ByVal ar_Y As Single)
        Dim li_Height As Integer, li_HeightB As Integer
        Dim lf_Font As Font
        Dim lb_Brush As Brush
        Dim lf_FontB As Font
        Dim la_X(15) As Single
        Dim y As Single
        Dim ls_Temp As String
        Dim ltt_Tax As RpTaxType
        Dim lf_ScaleX As Single

        '--Set font
        lf_FontB = go_RpController.HeadingFont
        lf_Font = go_RpController.BodyFont
        lb_Brush = New SolidBrush(Color.Black)
        li_HeightB = CInt(lf_FontB.GetHeight(PArgs.Graphics))
        li_Height = CInt(lf_Font.GetHeight(PArgs.Graphics))

        '--Set printing X axis
        lf_ScaleX = go_RpController.PageWidth / 750
        If lf_ScaleX > 1 Then lf_ScaleX = 1
        la_X(0) = go_RpController.PageLeft + 140
        la_X(1) = la_X(0) + (420 * lf_ScaleX)
        ' The third-month column shares the amount column's right edge, and the other two months
        ' sit 80 scaled units apart to its left. Each value is right-aligned by subtracting its
        ' measured width.
        la_X(4) = la_X(1)
        la_X(3) = la_X(4) - (80 * lf_ScaleX)
        la_X(2) = la_X(3) - (80 * lf_ScaleX)
        la_X(10) = go_RpController.PageLeft + 90
        la_X(11) = la_X(10) + (200 * lf_ScaleX)
        la_X(12) = la_X(11) + (320 * lf_ScaleX)

        '--Start at the top
        y = ar_Y
        With PArgs.Graphics

            '--Print month headings for column 1-3
            If go_RpController.PageNumber = 1 Then
                ls_Temp = "1st Month"
                .DrawString(ls_Temp, lf_Font, lb_Brush, _
                            la_X(2) - .MeasureString(ls_Temp, lf_Font).Width, y)
                ls_Temp = "2nd Month"
                .DrawString(ls_Temp, lf_Font, lb_Brush, _
                            la_X(3) - .MeasureString(ls_Temp, lf_Font).Width, y)
                ls_Temp = "3rd Month"
                .DrawString(ls_Temp, lf_Font, lb_Brush, _
                            la_X(4) - .MeasureString(ls_Temp, lf_Font).Width, y)
                y += li_Height

                '--Print employee count
                .DrawString(mu_RpEmCount.Verbiage, lf_Font, lb_Brush, la_X(0), y)
                ls_Temp = mu_RpEmCount.Month1
                .DrawString(ls_Temp, lf_Font, lb_Brush, _
                            la_X(2) - .MeasureString(ls_Temp, lf_Font).Width, y)
                ls_Temp = mu_RpEmCount.Month2
                .DrawString(ls_Temp, lf_Font, lb_Brush, _
                            la_X(3) - .MeasureString(ls_Temp, lf_Font).Width, y)
                ls_Temp = mu_RpEmCount.Month3
                .DrawString(ls_Temp, lf_Font, lb_Brush, _
                            la_X(4) - .MeasureString(ls_Temp, lf_Font).Width, y)
                y += (li_Height * 2)

                '--Print all tax amounts
                For Each ltt_Tax In mo_RpTaxAL
                    .DrawString(ltt_Tax.Verbiage, lf_Font, lb_Brush, la_X(0), y)
                    ' Amounts print with two decimals and no thousands separator, e.g. 50000 as
                    ' 50000.00.
                    ls_Temp = Format(ltt_Tax.Amount, "0.00")
                    .DrawString(ls_Temp, lf_Font, lb_Brush, _
                                la_X(1) - .MeasureString(ls_Temp, lf_Font).Width, y)
                    y += (li_Height * 2)
                Next
            End If

        End With
    End Sub

#End Region

#End Region

#Region " MN - State Unemployment - Detail for Employees "

    ''' <summary>
    ''' Loads the wage list and counts pages at 17 entries each over the first Count - 1 entries.
    ''' With Count 35, i takes 34 and 17, giving 2 pages; Count 36 gives 3; a list of zero or one
    ''' entries gives 0 pages.
    ''' </summary>
    Private Shared Sub MN_MDES1D_Generate()
        '--Load wages
        GenerateWage(False)

        '--Total number of pages
        mu_RpData.TotalPages = 0
        For i As Integer = mo_RpWageAL.Count - 1 To 1 Step -17
            mu_RpData.TotalPages += 1
        Next i
        go_RpController.TotalPages = mu_RpData.TotalPages
    End Sub

    ''' <summary>
    ''' Reads the due date from the company's yearly report settings for this quarter, with
    ''' cGenB.DueDateOfQuarter as the default. The default goes through CStr and back through CDate,
    ''' so stored text must parse as a date.
    ''' </summary>
    Private Shared Sub MN_MDES1D_GenerateFinal()
        Dim ls_QuarterTag As String = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "
        Dim ld_Due As Date = cGenB.DueDateOfQuarter(CInt(cGen.Quarter(go_RpController.DateEnd)))

        '--Get Co information
        mu_RpData.DateDue = CDate(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_QuarterTag & "Due Date", CStr(ld_Due)))
    End Sub

    ''' <summary>
    ''' Draws a plain wage listing: a heading, then one row per wage entry starting at
    ''' go_RpController.PrintIndex. The index advances with each row so the next page call resumes
    ''' where this one stopped.
    ''' </summary>
    Private Shared Sub MN_MDES1D_PrintWork(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, _
        ByVal ar_Y As Single)
        '--Print wage detail
        Dim li_Height As Integer, li_HeightB As Integer
        Dim lf_Font As Font
        Dim lb_Brush As Brush
        Dim lf_FontB As Font
        Dim la_X(5) As Single
        Dim y As Single
        Dim ls_Temp As String
        Dim lt_Wage As RpWageType
        Dim lf_ScaleX As Single

        '====For each employee print:============================================
        '-------------------------------------------------------------------------
        '--SOCIAL SECURITY NO    EMPLOYEE NAME   WAGES PAID      HOURS WORKED/WKS
        lf_ScaleX = go_RpController.PageWidth / 750
        If lf_ScaleX > 1 Then lf_ScaleX = 1
        la_X(0) = go_RpController.PageLeft + 50
        la_X(1) = la_X(0) + (200 * lf_ScaleX)
        la_X(2) = la_X(1) + (320 * lf_ScaleX)
        la_X(3) = la_X(2) + (70 * lf_ScaleX)
        y = ar_Y '--Top of page

        '--Set font
        lf_FontB = go_RpController.HeadingFont
        lf_Font = go_RpController.BodyFont
        lb_Brush = New SolidBrush(Color.Black)
        li_HeightB = CInt(lf_FontB.GetHeight(PArgs.Graphics))
        li_Height = CInt(lf_Font.GetHeight(PArgs.Graphics))

        '--Start at the top
        With PArgs.Graphics
            '--Print heading
            .DrawString("Social Security", lf_FontB, lb_Brush, la_X(0), y)
            .DrawString("Employee Name", lf_FontB, lb_Brush, la_X(1), y)
            ls_Temp = "Wages Paid"
            .DrawString(ls_Temp, lf_FontB, lb_Brush, _
                        la_X(2) - .MeasureString(ls_Temp, lf_FontB).Width, y)
            ls_Temp = "Hours"
            .DrawString(ls_Temp, lf_FontB, lb_Brush, _
                        la_X(3) - .MeasureString(ls_Temp, lf_FontB).Width, y)
            ' Rows start 1.2 heading-font heights below the heading.
            y += (li_HeightB * 1.2)

            '--Print wage data
            Do While go_RpController.PrintIndex <= mo_RpWageAL.Count - 1

                lt_Wage = CType(mo_RpWageAL.Item(go_RpController.PrintIndex()), RpWageType)
                .DrawString(lt_Wage.SSAN, lf_Font, lb_Brush, la_X(0), y)

                ls_Temp = cGen.FormatName( _
                          RenbeTix.Support.cEnum.FormatName.ReverseWithPrefix, _
                          lt_Wage.FirstName, lt_Wage.MiddleName, lt_Wage.LastName, _
                          lt_Wage.Prefix, lt_Wage.Suffix)
                .DrawString(ls_Temp, lf_Font, lb_Brush, la_X(1), y)

                ls_Temp = Format(CDec(lt_Wage.SubjectWages), "0.00")
                .DrawString(ls_Temp, lf_Font, lb_Brush, _
                            la_X(2) - .MeasureString(ls_Temp, lf_Font).Width, y)

                ' Hours are rounded with Round.Hour and shown as the resulting text, right-aligned
                ' at la_X(3).
                ls_Temp = cGen.Round(lt_Wage.Hours, Round.Hour)
                .DrawString(ls_Temp, lf_Font, lb_Brush, _
                            la_X(3) - .MeasureString(ls_Temp, lf_Font).Width, y)
                y += li_Height

                '--Increment counter
                go_RpController.PrintIndex += 1

                '--Check if were at the bottom of the page
                If y > go_RpController.PageBottom - 75 Then
                    '--Check if end of page
                    If Not (go_RpController.MeasurePages) AndAlso _
                        go_RpController.PageNumber >= go_RpController.ToPage Then
                        ' A page stops once a row ends within 75 units of the page bottom. Another
                        ' page is requested unless pages are not being measured and ToPage has
                        ' been reached. If the list runs out first, HasMorePages keeps whatever
                        ' value it had on entry.
                        PArgs.HasMorePages = False
                        Exit Do
                    Else '--Default
                        PArgs.HasMorePages = True
                        Exit Do
                    End If
                End If

            Loop
        End With

    End Sub

    ''' <summary>
    ''' Fills a preprinted MDES-1 detail form with page numbers, the employer block depending on the
    ''' form options, then up to 17 employees and a wage total for this page. Positions are fixed
    ''' offsets shifted by the controller's LeftRight and UpDown adjustments, with ld_Line as the
    ''' form's row height.
    ''' </summary>
    Private Shared Sub MN_MDES1D_PrintForm(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        Dim li_Height As Integer
        Dim ld_Total As Decimal
        Dim ltt_Wage As RpWageType
        Dim li_LeftRight As Single = 0
        Dim li_UpDown As Single = 4
        Dim li_Counter As Integer
        Dim ld_Line As Single = 16.6667
        Dim ls_Print As String
        Dim li_Line As Single

        '--Set font
        Dim lf_Font As Font = go_RpController.BodyFont
        Dim lb_Brush As Brush = New SolidBrush(Color.Black)
        li_Height = CInt(lf_Font.GetHeight(PArgs.Graphics))
        li_LeftRight += go_RpController.LeftRight
        li_UpDown += go_RpController.UpDown
        ' No further page is the default; it becomes True only when a seventeenth row fills the
        ' page.
        PArgs.HasMorePages = False

        '--Confirm before printing the page
        If go_RpController.PagePause Then
            ' Answering No cancels the whole print job and marks it canceled on the controller;
            ' the brush is disposed before leaving.
            If MessageBox.Show("Are you ready to print page number " & _
            go_RpController.PageNumber & "?", "Print " & _
            go_RpController.Title, MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question) = DialogResult.No Then

                go_RpController.PrintIsCanceled = True
                PArgs.Cancel = True
                lb_Brush.Dispose()
                Exit Sub
            End If
        End If

        Dim lf_Graphics As Graphics = PArgs.Graphics

        '--Print page number
        ls_Print = go_RpController.PageNumber
        lf_Graphics.DrawString(ls_Print, _
            lf_Font, lb_Brush, li_LeftRight + 83, _
            li_UpDown + ld_Line - 2)

        '--Print number of pages
        ls_Print = mu_RpData.TotalPages
        lf_Graphics.DrawString(ls_Print, _
            lf_Font, lb_Brush, li_LeftRight + 140, _
            li_UpDown + ld_Line - 2)


        '--Print business info
        Dim ls_Line As String
        ' VB's And binds tighter than Or, so the block prints when FormOption is 3 on any page, or
        ' when FormOptionCont is set on pages other than 1. Both operands are always evaluated.
        If go_RpController.FormOption = 3 Or go_RpController.FormOptionCont And _
        Not (go_RpController.PageNumber = 1) Then
            '--State account number
            ls_Line = clsCoState.GetAccountUI(go_RpController.State).Replace("-", " ")
            lf_Graphics.DrawString(ls_Line, lf_Font, lb_Brush, li_LeftRight + 30, _
                                   li_UpDown + ld_Line * 5)
            li_Line = li_UpDown + (ld_Line * 10)

            '--Name / Address
            lf_Graphics.DrawString(go_Company.Name, lf_Font, lb_Brush, li_LeftRight + 30, li_Line)
            li_Line += li_Height
            For li_Counter = 0 To go_Company.Address.Lines.GetUpperBound(0)
                lf_Graphics.DrawString(go_Company.Address.Lines(li_Counter), lf_Font, lb_Brush, li_LeftRight + 30, li_Line)
                li_Line += li_Height
            Next li_Counter

            '--Quarter
            ls_Line = CStr(cGen.Quarter(go_RpController.DateEnd) + 1)
            ' The form receives one more than the value cGen.Quarter returns; that same unadjusted
            ' value is used in the settings tags and the credit query.
            lf_Graphics.DrawString(ls_Line, lf_Font, lb_Brush, li_LeftRight + 335, _
                                   li_UpDown + (ld_Line * 10))

            '--Year
            lf_Graphics.DrawString(Format(go_RpController.DateEnd, "yyyy"), lf_Font, lb_Brush, li_LeftRight + 373, _
                                   li_UpDown + (ld_Line * 10))

            '--Due date
            ls_Line = Format(mu_RpData.DateDue, go_Company.DateFormat)
            lf_Graphics.DrawString(ls_Line, lf_Font, lb_Brush, li_LeftRight + 465, _
                                   li_UpDown + (ld_Line * 10))

            '--Phone number
            ls_Line = go_Company.GetSetting("Contact", "Telephone", "")
            ' Parentheses are removed and dashes become spaces, so (612) 555-0100 prints as 612
            ' 555 0100.
            ls_Line = ls_Line.Replace("(", "")
            ls_Line = ls_Line.Replace(")", "")
            ls_Line = ls_Line.Replace("-", " ")
            lf_Graphics.DrawString(ls_Line, lf_Font, lb_Brush, li_LeftRight + 335, _
                                   li_UpDown + (ld_Line * 14))

        End If

        '--Reset line counter to employees
        li_Line = li_UpDown + (ld_Line * 22)

        '--Print each employee
        ld_Total = 0
        ' The loop stops before the list's last entry, matching the page count in
        ' MN_MDES1D_Generate. ld_Total restarts on every page, so the printed total covers only
        ' this page's rows.
        li_Counter = 0
        Do While go_RpController.PrintIndex <= mo_RpWageAL.Count - 2
            ltt_Wage = CType(mo_RpWageAL.Item(go_RpController.PrintIndex), RpWageType)

            'SSAN
            ls_Print = ltt_Wage.SSAN.Replace("-", "")
            lf_Graphics.DrawString(ls_Print, lf_Font, lb_Brush, _
                                   li_LeftRight + 30, li_Line)

            'Last Name
            ls_Print = ltt_Wage.LastName.ToUpper
            ' Names are upper-cased and cut to the form's field widths: 12 letters for last, 8 for
            ' first and 1 for middle.
            If ls_Print.Length > 12 Then
                ls_Print = ls_Print.Substring(0, 12)
            End If
            lf_Graphics.DrawString(ls_Print, lf_Font, lb_Brush, _
                                   li_LeftRight + 190, li_Line)

            'First Name
            ls_Print = ltt_Wage.FirstName.ToUpper
            If ls_Print.Length > 8 Then
                ls_Print = ls_Print.Substring(0, 8)
            End If
            lf_Graphics.DrawString(ls_Print, lf_Font, lb_Brush, _
                                   li_LeftRight + 390, li_Line)

            'Middle
            ls_Print = ltt_Wage.MiddleName.ToUpper
            If ls_Print.Length > 1 Then
                ls_Print = ls_Print.Substring(0, 1)
            End If
            lf_Graphics.DrawString(ls_Print, lf_Font, lb_Brush, _
                                   li_LeftRight + 530, li_Line)

            'Wages
            ls_Print = Format(ltt_Wage.SubjectWages, "0.00")
            ' Wages are right-aligned so their last digit ends 690 units from the adjusted left
            ' edge.
            lf_Graphics.DrawString(ls_Print, lf_Font, lb_Brush, _
                                   li_LeftRight + 690 - lf_Graphics.MeasureString( _
                                   ls_Print, lf_Font).Width, li_Line)

            'Hours
            ls_Print = cGen.Round(ltt_Wage.Hours, Round.Hour)
            lf_Graphics.DrawString(ls_Print, lf_Font, lb_Brush, _
                                   li_LeftRight + 770 - lf_Graphics.MeasureString( _
                                   ls_Print, lf_Font).Width, li_Line)

            '--Increment variables
            ld_Total += ltt_Wage.SubjectWages
            ' Each employee takes two form rows starting at row 22, so the seventeenth sits at row
            ' 54, above the total at row 57.
            li_Line += ld_Line * 2
            li_Counter += 1
            go_RpController.PrintIndex += 1

            '--We have printed 17 employees so break
            If li_Counter >= 17 Then
                ' After 17 employees the page is full and another page is requested, though the
                ' checks after the loop may still clear the request.
                PArgs.HasMorePages = True
                Exit Do
            End If
        Loop

        '--TOTAL
        'Ingore hours for MN
        ls_Print = Format(ld_Total, "0.00")
        lf_Graphics.DrawString(ls_Print, lf_Font, lb_Brush, _
                               li_LeftRight + 690 - lf_Graphics.MeasureString(ls_Print, lf_Font).Width, _
                               li_UpDown + (ld_Line * 57) - 5)

        '--Set the next page and indicator (CONT!CONT!)
        If Not (go_RpController.IsDisplayed) And go_RpController.PagePause Then
            ' When the job is not displayed and PagePause is set, HasMorePages is always cleared,
            ' so each print call produces a single page.
            PArgs.HasMorePages = False
        End If

        '--Check that another page should be generated
        If go_RpController.PrintIndex > mo_RpWageAL.Count - 2 Then
            ' Once every entry before the last has printed, no further page is requested.
            PArgs.HasMorePages = False
        End If

        ' The brush is created on each call and is disposed here as well as on the cancel path.
        lb_Brush.Dispose()

    End Sub

#End Region

#End Region

End Class
