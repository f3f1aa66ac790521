' Builds and prints quarterly state reports: a Tennessee wage and tax report (the LB0456 and
' LB0851 routines) and a Texas C3 report. The Generate and GenerateFinal routines fill the shared
' report state: the tax line list mo_RpTaxAL, the employee counts in mu_RpEmCount and the due
' date, rates and page count in mu_RpData. Quarter-specific overrides for that state are read from
' the company's yearly settings. The print routines run once per page. They draw from that shared
' state and from the wage list mo_RpWageAL, and they use go_RpController.PageNumber and PrintIndex
' to resume where the previous page stopped. For this reason each GenerateFinal resets PageNumber
' and PrintIndex to 0 before printing begins.
Imports System.Data.OleDb

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnum

Partial Public Class clsRpTX_State_XX

    ''' <summary>
    ''' Overrides the LB0456 report's due date, monthly employee counts and four tax lines with
    ''' values saved for the current quarter, then sets the report to one page. Tax list entries 4,
    ''' 6, 7 and 8 must already exist, so the list has to be built before this runs.
    ''' </summary>
    Private Shared Sub TN_LB0456_GenerateFinal()
        'Final
        Dim ls_SectionUI As String = "TX_" & go_RpController.State & "_StateUI"
        ' Prefix for every setting key of this quarter; a DateEnd in quarter 2 gives "Qtr 2 ", so
        ' a key reads "Qtr 2 Due Date".
        Dim ls_QrtvMonth As String = _
          "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "
        ' Computed due date for the quarter, passed as text so it becomes the default when no due
        ' date has been saved.
        Dim ll_DefaultDue As Date = _
          cGenB.DueDateOfQuarter( _
            cGen.Quarter(go_RpController.DateEnd))
        Dim lo_RpTax As RpTaxType

        mu_RpData.DateDue = go_Company.GetSettingYear( _
          "Report:" & go_RpController.Tag, ls_QrtvMonth & "Due Date", _
          CStr(ll_DefaultDue))
        ' Employee counts are kept under the state UI section rather than the report tag, and each
        ' one defaults to "0" when no value is saved.
        mu_RpEmCount.Month1 = go_Company.GetSettingYear( _
        "Report:" & ls_SectionUI, ls_QrtvMonth & _
        "Month 1 Employee Count", "0")
        mu_RpEmCount.Month2 = go_Company.GetSettingYear( _
        "Report:" & ls_SectionUI, ls_QrtvMonth & _
        "Month 2 Employee Count", "0")
        mu_RpEmCount.Month3 = go_Company.GetSettingYear( _
        "Report:" & ls_SectionUI, ls_QrtvMonth & _
        "Month 3 Employee Count", "0")

        'Tax
        lo_RpTax = CType(mo_RpTaxAL(4), RpTaxType)
        With lo_RpTax
            .Amount = go_Company.GetSettingYear( _
               "Report:" & go_RpController.Tag, _
               ls_QrtvMonth & "Interest", "0")
        End With
        ' The entry is copied out, changed and stored back at the same index; if RpTaxType is a
        ' structure, changing only the local copy would leave the list as it was.
        mo_RpTaxAL(4) = lo_RpTax

        lo_RpTax = CType(mo_RpTaxAL(6), RpTaxType)
        With lo_RpTax
            .Amount = go_Company.GetSettingYear( _
               "Report:" & go_RpController.Tag, _
               ls_QrtvMonth & "JSF Interest", "0")
        End With
        mo_RpTaxAL(6) = lo_RpTax

        lo_RpTax = CType(mo_RpTaxAL(7), RpTaxType)
        With lo_RpTax
            .Amount = go_Company.GetSettingYear( _
               "Report:" & go_RpController.Tag, _
               ls_QrtvMonth & "Penalty", "0")
        End With
        mo_RpTaxAL(7) = lo_RpTax

        lo_RpTax = CType(mo_RpTaxAL(8), RpTaxType)
        With lo_RpTax
            .Amount = go_Company.GetSettingYear( _
               "Report:" & go_RpController.Tag, _
               ls_QrtvMonth & "Outstanding Debit", "0")
        End With
        mo_RpTaxAL(8) = lo_RpTax

        ' A fixed single page; PageNumber and PrintIndex go back to 0 so that printing starts from
        ' the first page and the first row.
        mu_RpData.TotalPages = 1
        go_RpController.TotalPages = mu_RpData.TotalPages
        go_RpController.PageNumber = 0
        go_RpController.PrintIndex = 0

    End Sub

    ''' <summary>
    ''' Draws the LB0456 worksheet body starting at ar_Y. It draws content only when the controller
    ''' is on page 1: a three-month employee count table, followed by every tax line with its
    ''' amount. Any other page draws nothing.
    ''' </summary>
    Private Shared Sub TN_LB0456_PrintWork(ByVal PArgs As  _
      System.Drawing.Printing.PrintPageEventArgs, _
      ByVal ar_Y As Single)

        Dim lo_TitleFont As Font
        Dim lo_BodyFont As Font
        Dim lo_Brush As Brush
        Dim ll_TitleHeight As Integer
        Dim ll_BodyHeight As Integer

        Dim lf_X As Single
        Dim lf_Y As Single
        Dim larrf_X(15) As Single
        Dim lf_Scale As Single

        Dim lo_TaxType As RpTaxType
        Dim ls_Prn As String
        Dim lf_TextW As Single

        'Establish fonts for this project.
        lo_TitleFont = go_RpController.HeadingFont
        lo_BodyFont = go_RpController.BodyFont

        'Establish a brush (color) for this project.
        lo_Brush = New SolidBrush(Color.Black)

        'Determine the font height
        ll_TitleHeight = CInt(lo_TitleFont.GetHeight(PArgs.Graphics))
        ll_BodyHeight = CInt(lo_BodyFont.GetHeight(PArgs.Graphics))

        'Determine the ratio for variable space fonts.
        lf_Scale = go_RpController.PageWidth / 750

        'If this ratio is greater than 1 we are in trouble.
        If lf_Scale > 1 Then lf_Scale = 1

        'Establish horizontal tabs for data columns.
        larrf_X(0) = go_RpController.PageLeft + 140
        ' Amount column positions are scaled by page width against 750 units. With PageLeft 50 and
        ' PageWidth 750, X(0)=190 and X(1)=X(4)=610, X(3)=530 and X(2)=450. A 600-wide page gives
        ' a scale of 0.8, which puts X(1) at 526.
        larrf_X(1) = larrf_X(0) + 420 * lf_Scale
        larrf_X(4) = larrf_X(1)
        larrf_X(3) = larrf_X(4) - 80 * lf_Scale
        larrf_X(2) = larrf_X(3) - 80 * lf_Scale

        larrf_X(10) = go_RpController.PageLeft + 90
        larrf_X(11) = larrf_X(10) + 200 * lf_Scale
        larrf_X(12) = larrf_X(11) + 320 * lf_Scale

        'Establish vertical start.
        lf_Y = ar_Y

        With PArgs.Graphics

            ' All worksheet content lives on page 1, so printing on any other page leaves the page
            ' blank.
            If go_RpController.PageNumber = 1 Then

                'Employee census
                ls_Prn = "1st Month"
                ' Each heading and count is right-aligned by subtracting its measured width from
                ' the column position, so numbers line up on their right edge.
                lf_TextW = .MeasureString(ls_Prn, lo_BodyFont).Width
                .DrawString(ls_Prn, lo_BodyFont, lo_Brush, _
                  larrf_X(2) - lf_TextW, lf_Y)

                ls_Prn = "2nd Month"
                lf_TextW = .MeasureString(ls_Prn, lo_BodyFont).Width
                .DrawString(ls_Prn, lo_BodyFont, lo_Brush, _
                  larrf_X(3) - lf_TextW, lf_Y)

                ls_Prn = "3rd Month"
                lf_TextW = .MeasureString(ls_Prn, lo_BodyFont).Width
                .DrawString(ls_Prn, lo_BodyFont, lo_Brush, _
                  larrf_X(4) - lf_TextW, lf_Y)
                lf_Y = lf_Y + ll_BodyHeight

                .DrawString(mu_RpEmCount.Verbiage, lo_BodyFont, lo_Brush, _
                  larrf_X(0), lf_Y)

                ls_Prn = CStr(mu_RpEmCount.Month1)
                lf_TextW = .MeasureString(ls_Prn, lo_BodyFont).Width
                .DrawString(ls_Prn, lo_BodyFont, lo_Brush, _
                  larrf_X(2) - lf_TextW, lf_Y)

                ls_Prn = CStr(mu_RpEmCount.Month2)
                lf_TextW = .MeasureString(ls_Prn, lo_BodyFont).Width
                .DrawString(ls_Prn, lo_BodyFont, lo_Brush, _
                  larrf_X(3) - lf_TextW, lf_Y)

                ls_Prn = CStr(mu_RpEmCount.Month3)
                lf_TextW = .MeasureString(ls_Prn, lo_BodyFont).Width
                .DrawString(ls_Prn, lo_BodyFont, lo_Brush, _
                  larrf_X(4) - lf_TextW, lf_Y)
                ' Skips one extra blank line between the employee table and the tax lines.
                lf_Y = lf_Y + ll_BodyHeight * 2

                'Tax
                For Each lo_TaxType In mo_RpTaxAL

                    .DrawString(lo_TaxType.Verbiage, lo_BodyFont, _
                      lo_Brush, larrf_X(0), lf_Y)

                    ' Amounts always show two decimals; 12.5 prints as "12.50" and is
                    ' right-aligned to X(1).
                    ls_Prn = Format(lo_TaxType.Amount, "0.00")
                    lf_TextW = .MeasureString(ls_Prn, lo_BodyFont).Width
                    lf_X = larrf_X(1) - lf_TextW
                    .DrawString(ls_Prn, lo_BodyFont, lo_Brush, lf_X, lf_Y)
                    lf_Y = lf_Y + ll_BodyHeight * 2

                Next

            End If

        End With
    End Sub

    ''' <summary>
    ''' Prints LB0456 values onto a form in a 12-point monospaced font, placing text by fixed row
    ''' and column offsets. On the blank form option it first adds the company block and a header
    ''' row; the employee counts and tax amounts are printed in every case. HasMorePages is set to
    ''' False, so this form is always a single page.
    ''' </summary>
    Private Shared Sub TN_LB0456_PrintForm(ByVal PArgs As  _
      System.Drawing.Printing.PrintPageEventArgs)

        ' Height of one form row; six rows span 100 units.
        Dim lf_FormLine As Single = 16.6667!
        Dim lo_Font As Font
        Dim lo_Brush As Brush
        Dim ll_FontHeight As Integer

        Dim lf_X As Single
        Dim lf_Y As Single
        Dim lf_OffsetX As Single = 0
        Dim lf_OffsetY As Single = 8

        Dim lo_RpTax As clsRpTX_State_XX.RpTaxType
        Dim ls_Prn As String
        Dim ll_Row As Integer
        Dim ll_Line As Integer

        'Establish fonts for this project.
        lo_Font = New Font("Courier New", _
          12, FontStyle.Regular)
        lo_Brush = New SolidBrush(Color.Black)

        ' The controller's LeftRight and UpDown values shift every position so the printed text
        ' can be aligned to the paper form.
        lf_OffsetX = lf_OffsetX + go_RpController.LeftRight
        lf_OffsetY = lf_OffsetY + go_RpController.UpDown

        PArgs.HasMorePages = False
        ll_FontHeight = CInt(lo_Font.GetHeight(PArgs.Graphics))

        With PArgs.Graphics

            ' Company and header details are drawn only on a blank form; on other form options the
            ' code goes straight to the counts and amounts.
            If go_RpController.FormOption = RpFormOption.BlankForm Then

                lf_Y = lf_OffsetY + lf_FormLine * 9
                .DrawString(go_Company.Name, lo_Font, lo_Brush, _
                  lf_OffsetX + 220, lf_Y)
                ' One row per address line, starting one font height below the company name.
                For ll_Row = 0 To go_Company.Address.Lines.GetUpperBound(0)
                    lf_Y = lf_Y + ll_FontHeight
                    .DrawString(go_Company.Address.Lines(ll_Row), lo_Font, _
                      lo_Brush, lf_OffsetX + 220, lf_Y)
                Next

                'Header
                lf_Y = lf_OffsetY + lf_FormLine * 24

                ls_Prn = clsCoState.GetAccountUI(go_RpController.State)
                .DrawString(ls_Prn, lo_Font, lo_Brush, _
                  lf_OffsetX + 80, lf_Y)

                ' The quarter number plus one is joined to a fixed year suffix; quarter 2 gives
                ' "3/2006".
                ls_Prn = cGen.Quarter(go_RpController.DateEnd) + 1 & "/2006"
                .DrawString(ls_Prn, lo_Font, lo_Brush, lf_OffsetX + 230, lf_Y)

                ls_Prn = Format(go_RpController.DateEnd, "MM/dd/yy")
                .DrawString(ls_Prn, lo_Font, lo_Brush, _
                  lf_OffsetX + 320, lf_Y)

                ls_Prn = Format(mu_RpData.DateDue, "MM/dd/yy")
                .DrawString(ls_Prn, lo_Font, lo_Brush, _
                  lf_OffsetX + 420, lf_Y)

                ls_Prn = go_Company.GetSetting("Federal", "EIN", "")
                .DrawString(ls_Prn, lo_Font, lo_Brush, _
                  lf_OffsetX + 525, lf_Y)

                ' The UI rate keeps at least two and at most six decimals; 2.7 prints as "2.70"
                ' and 0.0125 as "0.0125".
                ls_Prn = Format(mu_RpData.Rate_UI, "0.00####")
                .DrawString(ls_Prn, lo_Font, lo_Brush, _
                  lf_OffsetX + 675, lf_Y)

            End If

            'Other information that can be found in col/spaces.

            lf_Y = lf_OffsetY + lf_FormLine * 30

            ' Employee counts sit on form row 30, in three columns 150 units apart.
            ls_Prn = CStr(mu_RpEmCount.Month1)
            .DrawString(ls_Prn, lo_Font, lo_Brush, _
              lf_OffsetX + 80, lf_Y)

            ls_Prn = CStr(mu_RpEmCount.Month2)
            .DrawString(ls_Prn, lo_Font, lo_Brush, _
              lf_OffsetX + 230, lf_Y)

            ls_Prn = CStr(mu_RpEmCount.Month3)
            .DrawString(ls_Prn, lo_Font, lo_Brush, _
              lf_OffsetX + 380, lf_Y)

            ll_Line = 0
            For Each lo_RpTax In mo_RpTaxAL
                ' Tax amounts start at row 41 and use every second row. With the base offset of 8
                ' and no UpDown, the line with ll_Line = 3 lands on row 47, at about 791 units.
                lf_Y = lf_OffsetY + lf_FormLine * 41 + _
                  lf_FormLine * (ll_Line * 2)

                ' Formatter decides the column for each amount: 1 to 3 print at 150, 4, 6 and 10
                ' at 175, and any other value at 200.
                Select Case lo_RpTax.Formatter
                    Case 1, 2, 3
                        lf_X = lf_OffsetX + 150
                    Case 4, 6, 10
                        lf_X = lf_OffsetX + 175
                    Case Else
                        lf_X = lf_OffsetX + 200
                End Select

                ls_Prn = Format(lo_RpTax.Amount, "0.00")
                .DrawString(ls_Prn, lo_Font, lo_Brush, lf_X, lf_Y)

                ll_Line += 1
            Next

        End With
    End Sub

    ''' <summary>
    ''' Prints the LB0851 worksheet as a table of SSN, name and wages. It resumes at the
    ''' controller's PrintIndex and continues until the list ends or the page fills. It runs through
    ''' the last list entry as well, which the form routines treat as a total rather than as an
    ''' employee.
    ''' </summary>
    Private Shared Sub TN_LB0851_PrintWork(ByVal PArgs As _
      System.Drawing.Printing.PrintPageEventArgs, _
      ByVal ar_Y As Single)

        Dim lo_TitleFont As Font
        Dim lo_BodyFont As Font
        Dim lo_Brush As Brush
        Dim ll_TitleHeight As Integer
        Dim ll_BodyHeight As Integer

        Dim lf_X As Single
        Dim lf_Y As Single
        Dim larrf_X(5) As Single
        Dim lf_Scale As Single

        Dim lo_Wage As RpWageType
        Dim ls_Prn As String

        ' Limiting the scale to 1 keeps wide pages from spreading the columns beyond the 750-unit
        ' layout.
        lf_Scale = go_RpController.PageWidth / 750
        If lf_Scale > 1 Then lf_Scale = 1

        larrf_X(0) = go_RpController.PageLeft + 90
        larrf_X(1) = larrf_X(0) + 200 * lf_Scale
        larrf_X(2) = larrf_X(1) + 320 * lf_Scale

        'Establish vertical start.
        lf_Y = ar_Y

        'Find fonts.
        lo_TitleFont = go_RpController.HeadingFont
        lo_BodyFont = go_RpController.BodyFont

        'Establish a brush (color) for this project.
        lo_Brush = New SolidBrush(Color.Black)

        'Determine the font height
        ll_TitleHeight = CInt(lo_TitleFont.GetHeight(PArgs.Graphics))
        ll_BodyHeight = CInt(lo_BodyFont.GetHeight(PArgs.Graphics))

        With PArgs.Graphics

            'Establish headings.
            .DrawString("Social Security", lo_TitleFont, lo_Brush, _
              larrf_X(0), lf_Y)
            .DrawString("Employee Name", lo_TitleFont, lo_Brush, _
              larrf_X(1), lf_Y)

            ls_Prn = "Wages Paid"
            lf_X = larrf_X(2) - .MeasureString(ls_Prn, _
              lo_TitleFont).Width
            .DrawString(ls_Prn, lo_TitleFont, lo_Brush, lf_X, lf_Y)
            ' Adds an extra fifth of a line of space below the heading row.
            lf_Y = lf_Y + ll_TitleHeight * 1.2

            '*** Loop on Emps ***
            Do While go_RpController.PrintIndex <= _
              mo_RpWageAL.Count - 1

                ' PrintIndex is shared across pages, so each page continues with the first
                ' employee the previous page did not print.
                lo_Wage = mo_RpWageAL(go_RpController.PrintIndex)
                .DrawString(lo_Wage.SSAN, lo_BodyFont, lo_Brush, _
                  larrf_X(0), lf_Y)

                ls_Prn = cGen.FormatName(cEnum.FormatName.FMLL, lo_Wage.FirstName, _
                    lo_Wage.MiddleName, lo_Wage.LastName, lo_Wage.Prefix, lo_Wage.Suffix)
                .DrawString(ls_Prn, lo_BodyFont, lo_Brush, _
                  larrf_X(1), lf_Y)

                ls_Prn = Format(lo_Wage.SubjectWages, "0.00")
                lf_X = larrf_X(2) - .MeasureString(ls_Prn, _
                  lo_BodyFont).Width
                .DrawString(ls_Prn, lo_BodyFont, lo_Brush, lf_X, lf_Y)
                lf_Y = lf_Y + ll_BodyHeight

                ' The index moves forward before the page-full test, so the row just drawn is
                ' never printed again on the next page.
                go_RpController.PrintIndex += 1

                ' Stops 75 units above the page bottom. While pages are only being measured,
                ' printing always continues; otherwise it stops once the requested last page,
                ' ToPage, has been reached.
                If lf_Y > go_RpController.PageBottom - 75 Then
                    If go_RpController.MeasurePages = False Then
                        If go_RpController.PageNumber >= go_RpController.ToPage Then
                            PArgs.HasMorePages = False
                        Else
                            PArgs.HasMorePages = True
                        End If
                    Else
                        PArgs.HasMorePages = True
                    End If

                    Exit Do
                End If
            Loop
        End With

    End Sub

    ''' <summary>
    ''' Prints the LB0851 form: header fields, the page-1 totals, employee rows and a page wage
    ''' total. Page 1 holds 9 employee rows and later pages hold 24. The last wage entry acts as the
    ''' grand total and is never printed as an employee row.
    ''' </summary>
    Private Shared Sub TN_LB0851_PrintForm(ByVal PArgs As  _
      System.Drawing.Printing.PrintPageEventArgs)

        Dim lf_FormLine As Single = 16.6667!
        Dim lo_Font As Font
        Dim lo_Brush As Brush
        Dim ll_FontHeight As Integer

        Dim lf_X As Single
        Dim lf_Y As Single
        Dim lf_OffsetX As Single = 0
        Dim lf_OffsetY As Single = 0

        Dim lo_Wage As RpWageType
        Dim ls_Prn As String
        Dim ld_PageTotal As Decimal
        Dim ll_Col As Integer

        'Establish fonts for this project.
        lo_Font = New Font("Courier New", _
          12, FontStyle.Regular)
        lo_Brush = New SolidBrush(Color.Black)
        ll_FontHeight = CInt(lo_Font.GetHeight(PArgs.Graphics))

        lf_OffsetX = lf_OffsetX + go_RpController.LeftRight
        lf_OffsetY = lf_OffsetY + go_RpController.UpDown

        PArgs.HasMorePages = False

        ' With page pause on, asks before every page; answering No cancels the print job and flags
        ' the cancellation on the controller.
        If go_RpController.PagePause = True Then
            If MessageBox.Show("Are you ready to print page number " & _
            go_RpController.PageNumber & "?", "Print " & go_RpController.Title, _
            MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question) = DialogResult.No Then
                go_RpController.PrintIsCanceled = True
                PArgs.Cancel = True
                Exit Sub
            End If
        End If

        With PArgs.Graphics

            ' Header text is drawn on a blank form, or on continuation pages when the continuation
            ' option is set. Page 1 and later pages put the header fields in different places.
            If go_RpController.FormOption = RpFormOption.BlankForm Or _
            (go_RpController.FormOptionCont And go_RpController.PageNumber <> 1) Then

                If go_RpController.PageNumber = 1 Then

                    'State tax information is printed on every page.

                    lf_Y = lf_OffsetY + lf_FormLine * 4
                    'account number
                    ls_Prn = clsCoState.GetAccountUI("TN")
                    .DrawString(ls_Prn, lo_Font, lo_Brush, lf_OffsetX + 65, _
                      lf_Y)
                    'due date
                    ls_Prn = cGen.Quarter(go_RpController.DateEnd) + 1 & "/2006"
                    .DrawString(ls_Prn, lo_Font, lo_Brush, lf_OffsetX + 250, _
                      lf_Y)
                    ls_Prn = Format(mu_RpData.DateDue, "MM/dd/yy")
                    .DrawString(ls_Prn, lo_Font, lo_Brush, lf_OffsetX + 340, _
                      lf_Y)
                    ls_Prn = go_Company.GetSetting("Federal", "EIN", "")
                    .DrawString(ls_Prn, lo_Font, lo_Brush, lf_OffsetX + 510, _
                      lf_Y)
                    'Entity information is printed on every page.

                    lf_Y = lf_OffsetY + lf_FormLine * 12 + 8
                    .DrawString(go_Company.Name, lo_Font, lo_Brush, lf_OffsetX + 60, _
                      lf_Y)
                Else
                    lf_Y = lf_OffsetY + lf_FormLine * 4 - 8
                    ls_Prn = cGen.Quarter(go_RpController.DateEnd) + 1 & "/2006"
                    .DrawString(ls_Prn, lo_Font, lo_Brush, lf_OffsetX + 425, _
                      lf_Y)
                    ls_Prn = clsCoState.GetAccountUI("TN")
                    .DrawString(ls_Prn, lo_Font, lo_Brush, lf_OffsetX + 555, _
                      lf_Y)
                End If

            End If

            'Total information is printed on the first page.

            If go_RpController.PageNumber = 1 Then
                ' The final list entry holds the overall subject wages, and Count - 1 is used as
                ' the number of employees, which excludes that entry.
                lo_Wage = mo_RpWageAL(mo_RpWageAL.Count - 1)
                ls_Prn = Format(lo_Wage.SubjectWages, "0.00")
                .DrawString(ls_Prn, lo_Font, lo_Brush, _
                  lf_OffsetX + 470, lf_OffsetY + (lf_FormLine * 32) + 4)

                ls_Prn = CStr(mo_RpWageAL.Count - 1)
                .DrawString(ls_Prn, lo_Font, lo_Brush, lf_OffsetX + 90, _
                  lf_OffsetY + (lf_FormLine * 60) + 3)

            End If


            '*** Loop on Emps ***
            ld_PageTotal = 0
            ll_Col = 0
            ' Starting the row counter at 15 on page 1 leaves room for the totals, so only rows 15
            ' to 23 take employees there.
            If go_RpController.PageNumber = 1 Then
                ll_Col = 15
            End If

            Do While go_RpController.PrintIndex <= mo_RpWageAL.Count - 2

                ' Each row uses two form rows from row 9. The first row on page 1 (ll_Col 15)
                ' lands at row 39, which is 650 units, less 5, giving 645 before offsets.
                lf_Y = lf_OffsetY + (lf_FormLine * 9) + (lf_FormLine * (ll_Col * 2)) - 5

                lo_Wage = mo_RpWageAL(go_RpController.PrintIndex)

                'ssan

                ls_Prn = lo_Wage.SSAN.Replace("-", "")
                .DrawString(ls_Prn, lo_Font, lo_Brush, lf_OffsetX + 10, lf_Y)

                'first name

                ls_Prn = ""
                ' Only the upper-cased first letter of each given name is printed, and an empty
                ' name prints nothing.
                If lo_Wage.FirstName.Length > 0 Then
                    ls_Prn = lo_Wage.FirstName.Substring(0, 1).ToUpper
                End If
                .DrawString(ls_Prn, lo_Font, lo_Brush, lf_OffsetX + 239, lf_Y)

                'middle name

                ls_Prn = ""
                If lo_Wage.MiddleName.Length > 0 Then
                    ls_Prn = lo_Wage.MiddleName.Substring(0, 1).ToUpper
                End If
                .DrawString(ls_Prn, lo_Font, lo_Brush, lf_OffsetX + 289, lf_Y)

                'last name

                ls_Prn = lo_Wage.LastName.ToUpper
                ' Last names are upper-cased and cut to six characters; "Johnson" prints as
                ' "JOHNSO".
                If ls_Prn.Length > 6 Then
                    ls_Prn = ls_Prn.Substring(0, 6)
                End If
                .DrawString(ls_Prn, lo_Font, lo_Brush, lf_OffsetX + 340, lf_Y)

                'subject wages

                ls_Prn = Format(lo_Wage.SubjectWages, "0.00")
                .DrawString(ls_Prn, lo_Font, lo_Brush, lf_OffsetX + 510, lf_Y)
                ' Adds up only the wages printed on this page, for the total printed under the
                ' rows.
                ld_PageTotal = ld_PageTotal + lo_Wage.SubjectWages

                ll_Col = ll_Col + 1

                go_RpController.PrintIndex += 1

                ' Row 24 is the limit on every page, which gives 9 rows on page 1 and 24 on later
                ' pages.
                If ll_Col >= 24 Then
                    PArgs.HasMorePages = True
                    Exit Do
                End If
            Loop

            ' The page total sits on row 60, with a slightly larger offset on continuation pages.
            If go_RpController.PageNumber = 1 Then
                lf_Y = lf_OffsetY + lf_FormLine * 60 + 5
            Else
                lf_Y = lf_OffsetY + lf_FormLine * 60 + 12
            End If
            ls_Prn = Format(ld_PageTotal, "0.00")
            .DrawString(ls_Prn, lo_Font, lo_Brush, lf_OffsetX + 490, lf_Y)

        End With

        ' When printing rather than previewing with page pause on, this call ends the print job
        ' after a single page.
        If go_RpController.IsDisplayed = False And go_RpController.PagePause = True Then
            PArgs.HasMorePages = False
        End If

        ' Once every employee row (everything except the final total entry) has been printed, no
        ' further page is requested, even if the last page was exactly full.
        If go_RpController.PrintIndex > mo_RpWageAL.Count - 2 Then
            PArgs.HasMorePages = False
        End If

    End Sub

    ''' <summary>
    ''' Prints a plain-paper LB0851 facsimile. Each page repeats the company name, account number
    ''' and period, then prints up to 24 employee rows from row 6, followed by a PAGE TOTAL line
    ''' directly under the last row. Pages continue from the shared PrintIndex.
    ''' </summary>
    Private Shared Sub TN_LB0851_PrintFacsimile(ByVal PArgs As  _
      System.Drawing.Printing.PrintPageEventArgs)

        Dim lf_FormLine As Single
        Dim lo_Font As Font
        Dim lo_Brush As Brush

        Dim lf_X As Single
        Dim lf_Y As Single
        ' Starts 10 units left of the other layouts, before the controller's alignment shift is
        ' added.
        Dim lf_OffsetX As Single = -10
        Dim lf_OffsetY As Single = 0

        Dim lo_Wage As RpWageType
        Dim ls_Prn As String
        Dim ld_PageTotal As Decimal
        Dim ll_Col As Integer

        'Establish fonts for this project.
        lf_FormLine = 16.6667!
        lo_Font = New Font("Courier New", _
          12, FontStyle.Regular)
        lo_Brush = New SolidBrush(Color.Black)

        lf_OffsetX = lf_OffsetX + go_RpController.LeftRight
        lf_OffsetY = lf_OffsetY + go_RpController.UpDown

        PArgs.HasMorePages = False

        With PArgs.Graphics

            'Entity information is printed on every page.

            lf_Y = lf_OffsetY + lf_FormLine * 2
            .DrawString(go_Company.Name, lo_Font, lo_Brush, lf_OffsetX + 100, _
              lf_Y)

            'State tax information is printed on every page.

            'account number
            ls_Prn = clsCoState.GetAccountUI("TN")
            .DrawString(ls_Prn, lo_Font, lo_Brush, lf_OffsetX + 360, _
              lf_Y)
            'period
            ls_Prn = cGen.Quarter(go_RpController.DateEnd) + 1 & "/2006"
            .DrawString(ls_Prn, lo_Font, lo_Brush, lf_OffsetX + 600, _
              lf_Y)

            ld_PageTotal = 0
            ll_Col = 0

            '*** Loop on Emps ***

            Do While go_RpController.PrintIndex <= _
              mo_RpWageAL.Count - 2

                ' Row spacing is two form rows; the 24th row (ll_Col 23) lands on row 52.
                lf_Y = lf_OffsetY + (lf_FormLine * 6) + (lf_FormLine * (ll_Col * 2))

                lo_Wage = mo_RpWageAL(go_RpController.PrintIndex)

                'ssan

                ls_Prn = lo_Wage.SSAN.Replace("-", "")
                .DrawString(ls_Prn, lo_Font, lo_Brush, lf_OffsetX + 100, lf_Y)

                'first name

                ls_Prn = ""
                If lo_Wage.FirstName.Length > 0 Then
                    ls_Prn = lo_Wage.FirstName.Substring(0, 1).ToUpper
                End If
                .DrawString(ls_Prn, lo_Font, lo_Brush, lf_OffsetX + 300, lf_Y)

                'middle name

                ls_Prn = ""
                If lo_Wage.MiddleName.Length > 0 Then
                    ls_Prn = lo_Wage.MiddleName.Substring(0, 1).ToUpper
                End If
                .DrawString(ls_Prn, lo_Font, lo_Brush, lf_OffsetX + 365, lf_Y)

                'last name

                ls_Prn = lo_Wage.LastName.ToUpper
                If ls_Prn.Length > 6 Then
                    ls_Prn = ls_Prn.Substring(0, 6)
                End If
                .DrawString(ls_Prn, lo_Font, lo_Brush, lf_OffsetX + 430, lf_Y)

                'subject wages

                ls_Prn = Format(lo_Wage.SubjectWages, "0.00")
                ' Wages are right-aligned to x = 720 by subtracting the measured text width.
                .DrawString(ls_Prn, _
                  lo_Font, lo_Brush, lf_OffsetX + 720 - _
                  .MeasureString(ls_Prn, lo_Font).Width, lf_Y)
                ld_PageTotal = ld_PageTotal + lo_Wage.SubjectWages

                ll_Col = ll_Col + 1

                go_RpController.PrintIndex += 1

                If ll_Col >= 24 Then
                    PArgs.HasMorePages = True
                    Exit Do
                End If
            Loop

            ' ll_Col now holds the number of rows printed, so the total goes on the next free row;
            ' after 24 rows that is row 54.
            lf_Y = lf_OffsetY + lf_FormLine * 6 + _
              (lf_FormLine * (ll_Col * 2))
            ls_Prn = "PAGE TOTAL"
            .DrawString(ls_Prn, lo_Font, lo_Brush, lf_OffsetX + 430, lf_Y)
            ls_Prn = Format(ld_PageTotal, "0.00")
            .DrawString(ls_Prn, _
              lo_Font, lo_Brush, lf_OffsetX + 720 - _
              .MeasureString(ls_Prn, lo_Font).Width, lf_Y)

        End With

        'If the page is the last make sure we do not print it.

        If go_RpController.PrintIndex > mo_RpWageAL.Count - 2 Then
            ' Overrides the full-page request when the last employee before the total entry has
            ' already been printed.
            PArgs.HasMorePages = False
        End If

    End Sub

    ''' <summary>
    ''' Builds the Texas C3 data. It reads monthly employee counts for three months, gets the UI,
    ''' alternate and admin rates, and adds seven tax lines in form order from the payroll totals
    ''' for the report period. TX_C3_GenerateFinal depends on this order, because it rewrites
    ''' entries 3, 4 and 5.
    ''' </summary>
    Private Shared Sub TX_C3_Generate()

        Dim larr_Ee(3) As Integer
        Dim lo_TaxType As RpTaxType
        Dim ll_UI As Integer
        Dim ll_Alt As Integer
        Dim ll_Alt2 As Integer
        Dim lo_Cmd As OleDbCommand

        'Employee count
        ll_UI = clsCoDed.GetId(DedAnchor.TX_UI, "TX")
        ll_Alt = clsCoDed.GetId(DedAnchor.TX_AltSUTA, "TX")
        ll_Alt2 = clsCoDed.GetId(DedAnchor.TX_AdminSUTA, "TX")

        ' The returned array is used from index 1 to 3, one count per month of the quarter; index
        ' 0 is not read.
        larr_Ee = clsRpTax.MonthlyEmployment(go_RpController.DateStart, _
          go_RpController.DateEnd, ll_UI)

        mu_RpEmCount = New RpEmCountType
        With mu_RpEmCount
            .Verbiage = "10. Number of employees"
            .Month1 = larr_Ee(1)
            .Month2 = larr_Ee(2)
            .Month3 = larr_Ee(3)
        End With

        'Open the command object.  
        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = go_Company.Connection

        Dim lo_PyAddup As clsRpTax.PyAddupType
        ' Payroll totals for the report dates, indexed by deduction id for the three deductions
        ' looked up above.
        lo_PyAddup = clsRpTax.PyAddup(go_RpController.DateStart, _
          go_RpController.DateEnd, False, True)

        With lo_PyAddup

            ' The rates are kept in mu_RpData so that the tax line label and the printed forms can
            ' use them.
            mu_RpData.Rate_UI = .DedData(ll_UI).Rate
            mu_RpData.Rate_Alt = .DedData(ll_Alt).Rate
            mu_RpData.Rate_Alt2 = .DedData(ll_Alt2).Rate

            With lo_TaxType
                lo_TaxType = New RpTaxType
                .Verbiage = "13. Total gross wages"
                .Amount = lo_PyAddup.DedData(ll_UI).Subject
                .Action = ppLineAction.None
                mo_RpTaxAL.Add(lo_TaxType)
            End With

            With lo_TaxType
                lo_TaxType = New RpTaxType
                .Verbiage = "14. Taxable wages"
                .Amount = lo_PyAddup.DedData(ll_UI).Pot
                .Action = ppLineAction.None
                mo_RpTaxAL.Add(lo_TaxType)
            End With

            With lo_TaxType
                lo_TaxType = New RpTaxType
                ' The label shows the combined rate as a literal percent sign, without multiplying
                ' by 100. Rates of 2.7, 0.1 and 0 give "15. Tax due at 2.80%".
                .Verbiage = "15. Tax due at " & _
                  Format(mu_RpData.Rate_UI + _
                  mu_RpData.Rate_Alt + mu_RpData.Rate_Alt2, "#0.00####\%")
                ' Tax due is the sum of the amounts for all three deductions, not only the UI
                ' amount.
                .Amount = lo_PyAddup.DedData(ll_UI).Amount + _
                  lo_PyAddup.DedData(ll_Alt).Amount + _
                  lo_PyAddup.DedData(ll_Alt2).Amount
                .Action = ppLineAction.Add
                mo_RpTaxAL.Add(lo_TaxType)
            End With

            With lo_TaxType
                lo_TaxType = New RpTaxType
                .Verbiage = "16. Interest"
                .Amount = 0
                .Action = ppLineAction.Add
                mo_RpTaxAL.Add(lo_TaxType)
            End With

            With lo_TaxType
                lo_TaxType = New RpTaxType
                .Verbiage = "17. Penalty"
                .Amount = 0
                .Action = ppLineAction.Add
                mo_RpTaxAL.Add(lo_TaxType)
            End With

            With lo_TaxType
                lo_TaxType = New RpTaxType
                .Verbiage = "18. Balance due"
                .Amount = 0
                .Action = ppLineAction.Add
                mo_RpTaxAL.Add(lo_TaxType)
            End With

            With lo_TaxType
                lo_TaxType = New RpTaxType
                .Verbiage = "19. Total due"
                .Amount = 0
                .Action = ppLineAction.Total
                mo_RpTaxAL.Add(lo_TaxType)
            End With

        End With 'Py Addup

    End Sub

    ''' <summary>
    ''' Applies this quarter's saved interest, penalty, balance and due date to the C3 data built by
    ''' TX_C3_Generate, and counts the pages from the wage list. It then resets the controller so
    ''' that printing starts at the first page and the first row.
    ''' </summary>
    Private Shared Sub TX_C3_GenerateFinal()

        Dim ls_SectionUI As String = "TX_" & go_RpController.State & "_StateUI"
        Dim ls_QrtvMonth As String = _
          "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "
        Dim ll_TaxIndex As Integer
        Dim lo_RpTax As RpTaxType

        'Tax / Interest / Penalty / Balance
        lo_RpTax = CType(mo_RpTaxAL(3), RpTaxType)
        With lo_RpTax
            .Amount = go_Company.GetSettingYear( _
               "Report:" & go_RpController.Tag, _
               ls_QrtvMonth & "Interest", "0")
        End With
        ' The copy is written back at the same index, so the changed amount is kept in the list.
        mo_RpTaxAL(3) = lo_RpTax
        lo_RpTax = CType(mo_RpTaxAL(4), RpTaxType)
        With lo_RpTax
            .Amount = go_Company.GetSettingYear( _
               "Report:" & go_RpController.Tag, _
               ls_QrtvMonth & "Penalty", "0")
        End With
        mo_RpTaxAL(4) = lo_RpTax
        lo_RpTax = CType(mo_RpTaxAL(5), RpTaxType)
        With lo_RpTax
            .Amount = go_Company.GetSettingYear( _
               "Report:" & go_RpController.Tag, _
               ls_QrtvMonth & "Balance", "0")
        End With
        mo_RpTaxAL(5) = lo_RpTax

        ' Computed due date for the quarter, used only when no due date is saved for it.
        Dim ll_DefaultDue As Date = _
          cGenB.DueDateOfQuarter( _
            cGen.Quarter(go_RpController.DateEnd))

        mu_RpData.DateDue = go_Company.GetSettingYear( _
          "Report:" & go_RpController.Tag, ls_QrtvMonth & "Due Date", _
          CStr(ll_DefaultDue))
        mu_RpData.TotalPages = 1
        'Generate report still consider only 10 a page
        ll_TaxIndex = mo_RpWageAL.Count - 1
        '*** 10 per page
        ll_TaxIndex = ll_TaxIndex - 10

        ' Allows 10 rows on the first page and 23 on each page after it. With 40 wage entries, 39
        ' - 10 = 29 adds page 2, and 29 - 23 = 6 adds page 3, giving 3 pages. With 11 entries, 10
        ' - 10 = 0, which stays at 1 page.
        Do While ll_TaxIndex > 0
            mu_RpData.TotalPages = mu_RpData.TotalPages + 1
            ll_TaxIndex = ll_TaxIndex - 23
        Loop

        ' The controller takes the page count, and its PageNumber and PrintIndex are cleared
        ' before printing.
        go_RpController.TotalPages = mu_RpData.TotalPages
        go_RpController.PageNumber = 0
        go_RpController.PrintIndex = 0

    End Sub

End Class
