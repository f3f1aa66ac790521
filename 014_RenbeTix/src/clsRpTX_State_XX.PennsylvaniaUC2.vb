' Prints one "OR" quarterly wage report and the "PA" UC-2 and UC-2A reports, as part of the shared
' clsRpTX_State_XX report class. The Generate routines fill shared class state before printing:
' mu_RpEmCount holds the monthly employee counts, mo_RpTaxAL holds the contribution rows, and
' mu_RpData holds the rate and page totals. They also reset go_RpController.PageNumber and
' PrintIndex to zero. The print routines are page-event handlers that draw one page per call.
' go_RpController.PrintIndex is the cursor that carries the wage list from one page event to the
' next. For UC-2, PA_UC2_Generate must run before PA_UC2_GenerateFinal, because the final step
' overwrites rows by fixed position in mo_RpTaxAL.
Imports System.Data.OleDb
Imports RenbeTix.Support

Partial Public Class clsRpTX_State_XX




#Region "OR"

   ''' <summary>
   ''' Draws one page of Form 132 per print event. It resumes from go_RpController.PrintIndex,
   ''' prints up to 20 wage rows from mo_RpWageAL, then asks for another page only if rows remain.
   ''' The last entry of mo_RpWageAL is never printed as a detail row; page 1 uses it as the source
   ''' of the total wage figure.
   ''' </summary>
   Private Shared Sub OR_Form132_PrintForm(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
      'Description:
      '   SUI quarterly contributions and wage report - Form 132.
      '
      'Called by:
      '   Report

      ''''''''''''''''''''''''''''''''''''''''
      ' Declarations
      ''''''''''''''''''''''''''''''''''''''''
      Const lc_Yoffset As Single = 16.6667!  'distance between lines

      ' Rows are spaced two lc_Yoffset steps apart, starting at step 10. The 20th row therefore
      ' lands at step 48, just above the page subtotal drawn at step 50.
      Const lai_LinesOnPage As Integer = 20 'number of wage lines on a form

      Dim lo_Font As System.Drawing.Font
      Dim lo_Brush As System.Drawing.Brush
      Dim li_YLineHeight As Integer

      Dim lr_YStart As Single
      Dim lr_XStart As Single
      Dim lr_TotalTaxDue As Decimal
      Dim lo_RpWageType As clsRpTX_State_XX.RpWageType
      Dim lr_Y As Single
      Dim las_Temp As String = Nothing
      Dim lr_XShift As Single

      Dim li_LineNbr As Integer
      ''''''''''''''''''''''''''''''''''''''''
      ' Initialize
      ''''''''''''''''''''''''''''''''''''''''
      lo_Font = go_RpController.BodyFont
      ' A brush is created on each call, and it is disposed both on the cancel path and at the end
      ' of the method.
      lo_Brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
      li_YLineHeight = lo_Font.GetHeight(PArgs.Graphics)

      ''''''''''''''''''''''''''''''''''''''''
      ' Validate parmeters
      ''''''''''''''''''''''''''''''''''''''''

      ''''''''''''''''''''''''''''''''''''''''
      ' Prep work
      ''''''''''''''''''''''''''''''''''''''''
      lr_YStart = 0
      lr_XStart = 0
      ' A fixed 8-unit top margin is applied first. Then the controller's LeftRight and UpDown
      ' offsets shift every drawn position, so the whole form output can be moved on the page as
      ' one unit.
      lr_YStart += 8.0!
      lr_XStart += go_RpController.LeftRight
      lr_YStart += go_RpController.UpDown

      ' The default is no further page; the wage loop is the only place that can set it back to
      ' True.
      PArgs.HasMorePages = False
      ' In pause mode the user confirms each page. Answering No sets the controller's cancel flag
      ' as well as PArgs.Cancel, so the whole print job stops rather than just this page.
      If go_RpController.PagePause Then
         If MessageBox.Show("Are you ready to print page number " & go_RpController.PageNumber & "?", "Print " & go_RpController.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            go_RpController.PrintIsCanceled = True
            PArgs.Cancel = True
            lo_Brush.Dispose()
            Exit Sub
         End If
      End If
      ''''''''''''''''''''''''''''''''''''''''
      ' Print the report form
      ''''''''''''''''''''''''''''''''''''''''
      With PArgs.Graphics
         ' Heading
         If go_RpController.FormOption = cEnumB.RpFormOption.Other Or
            go_RpController.FormOptionCont And go_RpController.PageNumber <> 1 Then
            'company name
            Call .DrawString(go_Company.Name,
                             lo_Font,
                             lo_Brush,
                             lr_XStart + 10, lr_YStart + lc_Yoffset * 3)
            'account number
            Call .DrawString(clsCoState.GetAccountUI("OR"), lo_Font, lo_Brush,
                             lr_XStart + 580, lr_YStart + lc_Yoffset * 4)
            'quarter
            las_Temp = cGen.Quarter(go_RpController.DateEnd) + 1 & "/" & Format(go_RpController.DateEnd, "yy")
            ' The heading fields, including this quarter, are drawn when FormOption is Other, or
            ' when FormOptionCont is set on pages after the first. In that condition, And binds
            ' tighter than Or. The quarter text is cGen.Quarter's result plus one, then a slash
            ' and the two-digit year; a result of 2 in a year ending in 07 prints "3/07".
            Call .DrawString(las_Temp, lo_Font, lo_Brush,
                             lr_XStart + 740, lr_YStart + lc_Yoffset * 4)

         End If

         'total wage
         If go_RpController.PageNumber = 1 Then
            ' Only page 1 prints the total wage, read from the final entry of mo_RpWageAL. This
            ' requires that list to hold at least one entry.
            lo_RpWageType = mo_RpWageAL(mo_RpWageAL.Count - 1)
            las_Temp = Format(lo_RpWageType.SubjectWages, "0.00")
            Call .DrawString(las_Temp, lo_Font, lo_Brush,
                             lr_XStart + 250, lr_YStart + lc_Yoffset * 6 - 4)
         End If

         ''''''''''''''''''''''''''''''''''''''''
         ' Wages (Line 14)
         ''''''''''''''''''''''''''''''''''''''''
         li_LineNbr = 0
         ' The Y position and the page subtotal restart on every call, so the figure drawn at step
         ' 50 covers only this page's rows.
         lr_Y = lr_YStart + lc_Yoffset * 10
         lr_TotalTaxDue = 0
         ' The bound Count - 2 keeps the final entry out of the detail rows. PrintIndex is not
         ' reset here, so the next page event continues where this one stopped.
         Do While go_RpController.PrintIndex <= mo_RpWageAL.Count - 2
            lo_RpWageType = mo_RpWageAL(go_RpController.PrintIndex)
            'Social Security Number
            las_Temp = lo_RpWageType.SSAN
            Call .DrawString(las_Temp, lo_Font, lo_Brush,
                              lr_XStart + 190, lr_Y)
            'First Initial
            If lo_RpWageType.FirstName.Length > 0 Then
               ' Only the first character of the first name is printed; an empty first name leaves
               ' the initial blank.
               las_Temp = lo_RpWageType.FirstName.Substring(0, 1)
            Else
               las_Temp = ""
            End If
            Call .DrawString(las_Temp, lo_Font, lo_Brush,
                              lr_XStart + 350, lr_Y)
            'Last Name
            las_Temp = lo_RpWageType.LastName
            Call .DrawString(las_Temp, lo_Font, lo_Brush,
                              lr_XStart + 390, lr_Y)
            'Hours
            las_Temp = cGen.Round(lo_RpWageType.Hours, cEnum.Round.Cent)
            ' Hours and wages are right-aligned by subtracting the measured text width from the
            ' column's right edge. For example, text 40 units wide at edge 630 starts at x 590.
            lr_XShift = PArgs.Graphics.MeasureString(las_Temp, lo_Font).Width
            Call .DrawString(las_Temp, lo_Font, lo_Brush,
                              lr_XStart + 630 - lr_XShift, lr_Y)
            'Subject Wages
            las_Temp = Format(lo_RpWageType.SubjectWages, "0.00")
            lr_XShift = PArgs.Graphics.MeasureString(las_Temp, lo_Font).Width
            Call .DrawString(las_Temp, lo_Font, lo_Brush,
                              lr_XStart + 765 - lr_XShift, lr_Y)
            ' Accumulates the subject wages of the rows on this page. For example, rows of 100.00
            ' and 250.50 give 350.50 at the foot of the page.
            lr_TotalTaxDue += lo_RpWageType.SubjectWages

            'Adjust the y positioning
            lr_Y += lc_Yoffset * 2
            li_LineNbr += 1
            go_RpController.PrintIndex += 1


            'need to end the page?
            If li_LineNbr >= lai_LinesOnPage Then
               ' Another page is requested only after all 20 rows are filled and undrawn detail
               ' rows remain. With Count = 21, the 20 detail rows fill page 1, PrintIndex ends at
               ' 20, and 20 <= 19 is False, so no second page follows.
               PArgs.HasMorePages = go_RpController.PrintIndex <= mo_RpWageAL.Count - 2
               Exit Do
            End If
         Loop
         las_Temp = Format(lr_TotalTaxDue, "0.00")
         lr_XShift = PArgs.Graphics.MeasureString(las_Temp, lo_Font).Width
         ' The page subtotal is right-aligned on the same 765 edge as the wage column.
         Call .DrawString(las_Temp, lo_Font, lo_Brush,
                           lr_XStart + 765 - lr_XShift, lr_YStart + lc_Yoffset * 50)

         'page number
         las_Temp = go_RpController.PageNumber
         ' The page number is implicitly converted to a string; it is drawn beside the total page
         ' count stored in mu_RpData.
         Call .DrawString(las_Temp, lo_Font, lo_Brush,
                          lr_XStart + 385, lr_YStart + lc_Yoffset * 58 - 8)

         'total number of pages
         las_Temp = mu_RpData.TotalPages
         Call .DrawString(las_Temp, lo_Font, lo_Brush,
                          lr_XStart + 450, lr_YStart + lc_Yoffset * 58 - 8)
      End With

      ''''''''''''''''''''''''''''''''''''''''
      ' Clean up and get out
      ''''''''''''''''''''''''''''''''''''''''
      If go_RpController.IsDisplayed = False And go_RpController.PagePause Then PArgs.HasMorePages = False
      ' When pausing without a display, the line above clears HasMorePages whatever the loop set,
      ' so this handler asks for no further page in that mode.
      lo_Brush.Dispose()
   End Sub

#End Region

#Region "Private Sub PA_UC..."

   ''' <summary>
   ''' Builds the UC-2 data: monthly covered-employee counts in mu_RpEmCount and eight rows appended
   ''' to mo_RpTaxAL in a fixed order. PA_UC2_GenerateFinal and PA_UC2_PrintOnForm read those rows
   ''' by position 0 to 7, so those positions match only if mo_RpTaxAL is empty when this runs.
   ''' </summary>
   Private Shared Sub PA_UC2_Generate()
      'Description:
      '   UC-2
      '
      '   Assign the RpData object to the report controller for printing.  I did
      '   this outside the class so I could save some parameters.
      '
      'Assumes:
      '   1) All parameters have been set
      '   2) Form options are valid
      '
      'Modification history:
      '
      ' Date        Reason
      ' 03/22/2006  NEW Quarterly report

      ''''''''''''''''''''''''''''''''''''''''
      'Declarations
      ''''''''''''''''''''''''''''''''''''''''
      Dim lai_DedId As Integer
      Dim lai_EmId As Integer
      ' Only elements 1 to 3 are read later, one per month of the quarter; element 0 is not used.
      Dim lai_MonthlyEmCount(3) As Integer    'the total employees by month
      Dim lo_TaxAddup As clsRpTax.PyAddupType
      Dim lo_InitRow As clsRpTX_State_XX.RpEmCountType
      Dim lo_TaxRow As clsRpTX_State_XX.RpTaxType
      Dim lo_InitTaxRow As clsRpTX_State_XX.RpTaxType

      ''''''''''''''''''''''''''''''''''''''''
      'Initialize
      ''''''''''''''''''''''''''''''''''''''''
      lai_DedId = clsCoDed.GetId(cEnum.DedAnchor.SUI, "PA")
      ' A second deduction id, looked up through the OASDI anchor for "PA", supplies the
      ' employee-side figures.
      lai_EmId = clsCoDed.GetId(cEnum.DedAnchor.OASDI, "PA")   'Employee UI

      ' Counts are gathered per month for the SUI deduction over the controller's start and end
      ' dates; the declared array is replaced by the returned one.
      lai_MonthlyEmCount = clsRpTax.MonthlyEmployment(go_RpController.DateStart,
                                                      go_RpController.DateEnd,
                                                      lai_DedId)

      ''''''''''''''''''''''''''''''''''''''''
      'Number of Employees Covered Under the 3 Separate Funds
      ''''''''''''''''''''''''''''''''''''''''
      lo_InitRow = New clsRpTX_State_XX.RpEmCountType
      ' Assigning a freshly constructed row resets every count field before the three months are
      ' filled.
      mu_RpEmCount = lo_InitRow
      mu_RpEmCount.Verbiage = "1. Total covered employees"
      mu_RpEmCount.Month1 = lai_MonthlyEmCount(1)
      mu_RpEmCount.Month2 = lai_MonthlyEmCount(2)
      mu_RpEmCount.Month3 = lai_MonthlyEmCount(3)

      Dim lo_Cmd As New OleDbCommand
      lo_Cmd.Connection = go_Company.Connection
      ' One add-up over the same date range supplies every amount below, indexed by deduction id.
      lo_TaxAddup = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)

      ' The rate comes from the SUI deduction; PA_UC2_PrintOnForm prints it with a literal percent
      ' sign.
      mu_RpData.Rate_UI = lo_TaxAddup.DedData(lai_DedId).Rate

      lo_InitTaxRow = New clsRpTX_State_XX.RpTaxType
      ' Each row starts from a newly constructed RpTaxType, so no field from the previous row
      ' carries over. Action is not read by any print routine in this file.
      lo_TaxRow = lo_InitTaxRow
      lo_TaxRow.Verbiage = "2. Gross wages"
      ' Gross wages and the employee contribution come from the employee UI deduction's figures,
      ' not from the SUI deduction.
      lo_TaxRow.Amount = lo_TaxAddup.DedData(lai_EmId).Subject
      lo_TaxRow.Action = clsRpTX_State_XX.ppLineAction.None
      ' Row positions are fixed: 0 gross wages, 1 employee contribution, 2 taxable wages, 3
      ' employer contributions, 4 total contributions, 5 interest, 6 penalty, 7 total remittance.
      mo_RpTaxAL.Add(lo_TaxRow)

      lo_InitTaxRow = New clsRpTX_State_XX.RpTaxType
      lo_TaxRow = lo_InitTaxRow
      lo_TaxRow.Verbiage = "3. Employee contribution"
      lo_TaxRow.Amount = lo_TaxAddup.DedData(lai_EmId).Amount
      lo_TaxRow.Action = clsRpTX_State_XX.ppLineAction.Add
      mo_RpTaxAL.Add(lo_TaxRow)

      lo_InitTaxRow = New clsRpTX_State_XX.RpTaxType
      lo_TaxRow = lo_InitTaxRow
      lo_TaxRow.Verbiage = "4. Taxable wages for employer"
      ' Taxable wages for the employer come from the SUI deduction's Pot figure, while gross wages
      ' come from the employee deduction's Subject.
      lo_TaxRow.Amount = lo_TaxAddup.DedData(lai_DedId).Pot
      lo_TaxRow.Action = clsRpTX_State_XX.ppLineAction.None
      mo_RpTaxAL.Add(lo_TaxRow)

      lo_InitTaxRow = New clsRpTX_State_XX.RpTaxType
      lo_TaxRow = lo_InitTaxRow
      lo_TaxRow.Verbiage = "5. Employer contributions due"
      lo_TaxRow.Amount = lo_TaxAddup.DedData(lai_DedId).Amount
      lo_TaxRow.Action = clsRpTX_State_XX.ppLineAction.Add
      mo_RpTaxAL.Add(lo_TaxRow)

      lo_InitTaxRow = New clsRpTX_State_XX.RpTaxType
      lo_TaxRow = lo_InitTaxRow
      lo_TaxRow.Verbiage = "6. Total contributions due"
      ' Adds the employer and employee amounts; for example, 1200.50 plus 85.25 gives 1285.75.
      lo_TaxRow.Amount = lo_TaxAddup.DedData(lai_DedId).Amount + lo_TaxAddup.DedData(lai_EmId).Amount
      lo_TaxRow.Action = clsRpTX_State_XX.ppLineAction.Total
      mo_RpTaxAL.Add(lo_TaxRow)

      lo_InitTaxRow = New clsRpTX_State_XX.RpTaxType
      lo_TaxRow = lo_InitTaxRow
      lo_TaxRow.Verbiage = "7. Interest due"
      ' Interest and penalty start at zero; PA_UC2_GenerateFinal replaces rows 5 and 6 with stored
      ' settings.
      lo_TaxRow.Amount = 0
      lo_TaxRow.Action = clsRpTX_State_XX.ppLineAction.Add
      mo_RpTaxAL.Add(lo_TaxRow)

      lo_InitTaxRow = New clsRpTX_State_XX.RpTaxType
      lo_TaxRow = lo_InitTaxRow
      lo_TaxRow.Verbiage = "8. Penalty due"
      lo_TaxRow.Amount = 0
      lo_TaxRow.Action = clsRpTX_State_XX.ppLineAction.Add
      mo_RpTaxAL.Add(lo_TaxRow)

      lo_InitTaxRow = New clsRpTX_State_XX.RpTaxType
      lo_TaxRow = lo_InitTaxRow
      lo_TaxRow.Verbiage = "9. Total remittance"
      lo_TaxRow.Amount = 0
      lo_TaxRow.Action = clsRpTX_State_XX.ppLineAction.Total
      mo_RpTaxAL.Add(lo_TaxRow)
   End Sub
   ''' <summary>
   ''' Completes UC-2 after PA_UC2_Generate by loading interest and penalty into rows 5 and 6,
   ''' fixing the report at one page, and resetting the print cursor.
   ''' </summary>
   Private Shared Sub PA_UC2_GenerateFinal()
      'Setting:
      ' Company.Report - Ui
      '
      'Settings prior used to store the interest and penalty due on the form.
      'These 2 items are calculated in the state UI module.

      Dim ls_SettingKey As String
      Dim ls_SettingSubKey As String
      Dim lo_TaxRow As RpTaxType

      'Get setting values updated externally based upon interest and penalty along with check it is based upon
      ls_SettingKey = "TX_" & go_RpController.State & "_StateUI"
      'Get any setting values entered by the user

      ls_SettingSubKey = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "

      'Interest
      lo_TaxRow = mo_RpTaxAL(5)
      ' The setting is read from the "Report:" plus Tag section under a subkey such as "Qtr 2
      ' Interest". Here the quarter is cGen.Quarter's raw result, without the +1 used on the
      ' printed form. "0" is passed as the fallback value.
      lo_TaxRow.Amount = go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_SettingSubKey & "Interest", CStr(0))
      ' The row is stored back into the list after its Amount changes, so the update holds whether
      ' or not reading the row gave a copy.
      mo_RpTaxAL(5) = lo_TaxRow

      'Penalty
      lo_TaxRow = mo_RpTaxAL(6)
      lo_TaxRow.Amount = go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_SettingSubKey & "Penalty", CStr(0))
      mo_RpTaxAL(6) = lo_TaxRow

      'only 1 page
      mu_RpData.TotalPages = 1
      ' UC-2 always prints on one page, and the controller is given the same count.
      go_RpController.TotalPages = mu_RpData.TotalPages

      'Cleanup and get out
      go_RpController.PageNumber = 0
      ' Resetting both counters lets the first page event start at page 0 and row 0.
      go_RpController.PrintIndex = 0
   End Sub
   ''' <summary>
   ''' Draws the UC-2 work copy starting at the Y passed in. It prints the three month headings, the
   ''' employee count row, and every row of mo_RpTaxAL. Nothing is drawn on any page after the
   ''' first.
   ''' </summary>
   Private Shared Sub PA_UC2_PrintWork(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, ByVal ar_Y As Single)
      'Description:
      '   US-2
      '
      ' what requires scaling on each line
      '.Line titles
      '.Line amounts
      '.Explanations
      '
      'Called by:
      '   Report
      '
      'Modification History:
      '
      'Date       Reason
      '02/02/2002 Amount, Dates, TIN can have variable length
      '           amounts can be dynamic, so we have to "glue" them to the
      '           item (verbiage) it describes.
      '03/23/2005 NEW for V5, replacing UC-2


      ' what doesn't require scaling
      '.EIN
      'Quarter monitored
      ''''''''''''''''''''''''''''''''''''''''
      ' Declarations
      ''''''''''''''''''''''''''''''''''''''''
      Dim li_TitleHeight As Integer
      Dim lr_Y As Single
      Dim lo_HeadingFont As Font
      Dim lo_BodyFont As Font
      Dim lo_RpTaxType As clsRpTX_State_XX.RpTaxType
      Dim lo_Brush As SolidBrush
      Dim li_LineHeight As Integer
      Dim lai_XLineLookUp(15) As Single
      Dim lr_XShift As Single
      Dim ls_Temp As String
      Dim lr_Scale As Single
      ''''''''''''''''''''''''''''''''''''''''
      ' Initialize
      ''''''''''''''''''''''''''''''''''''''''
      lo_HeadingFont = go_RpController.HeadingFont
      lo_BodyFont = go_RpController.BodyFont
      lo_Brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
      li_TitleHeight = lo_HeadingFont.GetHeight(PArgs.Graphics)
      li_LineHeight = lo_BodyFont.GetHeight(PArgs.Graphics)
      ' Column offsets shrink on pages narrower than 750 units but never stretch on wider ones. A
      ' PageWidth of 600 gives a scale of 0.8, so the amount column sits 336 units right of the
      ' text column.
      lr_Scale = (go_RpController.PageWidth) / 750
      If lr_Scale > 1 Then lr_Scale = 1

      ' Column 1 is the right edge for amounts. Columns 2, 3 and 4 are the right edges of months
      ' one to three, placed 160 and 80 scaled units left of it and at it.
      lai_XLineLookUp(0) = go_RpController.PageLeft + 140
      lai_XLineLookUp(1) = lai_XLineLookUp(0) + 420 * lr_Scale
      lai_XLineLookUp(4) = lai_XLineLookUp(1)
      lai_XLineLookUp(3) = lai_XLineLookUp(4) - 80 * lr_Scale
      lai_XLineLookUp(2) = lai_XLineLookUp(3) - 80 * lr_Scale

      lai_XLineLookUp(10) = go_RpController.PageLeft + 90
      lai_XLineLookUp(11) = lai_XLineLookUp(10) + 200 * lr_Scale
      lai_XLineLookUp(12) = lai_XLineLookUp(11) + 320 * lr_Scale


      ''''''''''''''''''''''''''''''''''''''''
      ' First write the data section
      ''''''''''''''''''''''''''''''''''''''''
      With PArgs.Graphics
         lr_Y = ar_Y
         'month
         If go_RpController.PageNumber = 1 Then
            ls_Temp = "1st Month"
            ' Month headings and counts are right-aligned by subtracting their measured width from
            ' the month column edge.
            lr_XShift = PArgs.Graphics.MeasureString(ls_Temp, lo_BodyFont).Width
            Call .DrawString(ls_Temp, lo_BodyFont, lo_Brush,
                             lai_XLineLookUp(2) - lr_XShift, lr_Y)
            ls_Temp = "2nd Month"
            lr_XShift = PArgs.Graphics.MeasureString(ls_Temp, lo_BodyFont).Width
            Call .DrawString(ls_Temp, lo_BodyFont, lo_Brush,
                             lai_XLineLookUp(3) - lr_XShift, lr_Y)
            ls_Temp = "3rd Month"
            lr_XShift = PArgs.Graphics.MeasureString(ls_Temp, lo_BodyFont).Width
            Call .DrawString(ls_Temp, lo_BodyFont, lo_Brush,
                             lai_XLineLookUp(4) - lr_XShift, lr_Y)

            lr_Y += li_LineHeight
            .DrawString(mu_RpEmCount.Verbiage, lo_BodyFont, lo_Brush,
                              lai_XLineLookUp(0), lr_Y)
            'month 1
            ls_Temp = mu_RpEmCount.Month1
            lr_XShift = PArgs.Graphics.MeasureString(ls_Temp, lo_BodyFont).Width
            Call .DrawString(ls_Temp, lo_BodyFont, lo_Brush,
                             lai_XLineLookUp(2) - lr_XShift, lr_Y)
            'month 2
            ls_Temp = mu_RpEmCount.Month2
            lr_XShift = PArgs.Graphics.MeasureString(ls_Temp, lo_BodyFont).Width
            Call .DrawString(ls_Temp, lo_BodyFont, lo_Brush,
                             lai_XLineLookUp(3) - lr_XShift, lr_Y)
            'month 3
            ls_Temp = mu_RpEmCount.Month3
            lr_XShift = PArgs.Graphics.MeasureString(ls_Temp, lo_BodyFont).Width
            Call .DrawString(ls_Temp, lo_BodyFont, lo_Brush,
                             lai_XLineLookUp(4) - lr_XShift, lr_Y)
            'increment y start
            lr_Y += li_LineHeight * 2

            ' Each tax row gets its verbiage at column 0 and its amount right-aligned at column 1,
            ' with a blank line between rows.
            For Each lo_RpTaxType In mo_RpTaxAL
               Call .DrawString(lo_RpTaxType.Verbiage, lo_BodyFont, lo_Brush,
                                lai_XLineLookUp(0), lr_Y)
               ' Amounts use two decimals with no thousands separator, so 1285.75 prints as
               ' "1285.75".
               ls_Temp = Format(lo_RpTaxType.Amount, "0.00")
               lr_XShift = PArgs.Graphics.MeasureString(ls_Temp, lo_BodyFont).Width
               Call .DrawString(ls_Temp, lo_BodyFont, lo_Brush,
                                lai_XLineLookUp(1) - lr_XShift, lr_Y)
               lr_Y += li_LineHeight * 2
            Next lo_RpTaxType
         End If
      End With

   End Sub
   ''' <summary>
   ''' Overlays the UC-2 figures onto the state form at fixed coordinates, shifted by the
   ''' controller's LeftRight and UpDown offsets. Employer details are drawn only for the Other form
   ''' option; the employee counts and the eight tax rows are drawn every time.
   ''' </summary>
   Private Shared Sub PA_UC2_PrintOnForm(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
      'Description:
      ' State form
      '
      ' Date        Reason
      ' 03/22/2006  Quarter correction report

      ''''''''''''''''''''''''''''''''''''''''
      ' Declarations
      ''''''''''''''''''''''''''''''''''''''''

      Dim lr_XStart As Single
      Dim lr_YStart As Single

      Dim lo_Font As Font
      Dim lo_Brush As Brush

      'Arithmetic
      Dim li_x As Integer
      ''''''''''''''''''''''''''''''''''''''''
      ' Initialize
      ''''''''''''''''''''''''''''''''''''''''
      lo_Brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)

      ''''''''''''''''''''''''''''''''''''''''
      ' Validate parameters
      ''''''''''''''''''''''''''''''''''''''''


      ''''''''''''''''''''''''''''''''''''''''
      ' Prepare
      ''''''''''''''''''''''''''''''''''''''''
      lr_XStart = 0
      lr_YStart = 0
      ' The user offsets move every field together, so the form can be aligned without editing any
      ' coordinate.
      lr_XStart += go_RpController.LeftRight
      lr_YStart += go_RpController.UpDown

      PArgs.HasMorePages = False
      ' The same page confirmation as the "OR" form: answering No cancels the whole job.
      If go_RpController.PagePause Then
         If MessageBox.Show("Are you ready to print page number " & go_RpController.PageNumber & "?", "Print " & go_RpController.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            go_RpController.PrintIsCanceled = True
            PArgs.Cancel = True
            Exit Sub
         End If
      End If

      ''''''''''''''''''''''''''''''''''''''''
      ' Print data on form
      ''''''''''''''''''''''''''''''''''''''''

      With PArgs.Graphics
         'Heading
         lo_Font = New Font("Arial", 6, FontStyle.Regular)
         ' The signatory title and telephone print in 6-point text on one line at Y 840; each
         ' falls back to an empty string.
         Dim ls_Temp As String = go_Company.GetSetting("Signatory", "Title", "")
         Dim lr_X As Single = lr_XStart + 60
         Dim lr_Y As Single = lr_YStart + 840
         .DrawString(ls_Temp, lo_Font, lo_Brush, lr_X, lr_Y)
         'telephone
         ls_Temp = go_Company.GetSetting("Signatory", "Telephone", "")
         lr_X = lr_XStart + 300
         lr_Y = lr_YStart + 840
         .DrawString(ls_Temp, lo_Font, lo_Brush, lr_X, lr_Y)

         ' The small font is disposed before the 10-point font replaces it; the second font is
         ' disposed after the last field.
         lo_Font.Dispose()
         lo_Font = New Font("Arial", 10, FontStyle.Regular)
         ' data
         If go_RpController.FormOption = cEnumB.RpFormOption.Other Then
            'Rate
            ls_Temp = Format(mu_RpData.Rate_UI, "#0.00####\%")
            ' The backslash makes the percent sign literal, so the rate is not multiplied by 100.
            ' A rate of 3.5 prints as "3.50%", and up to six decimals are kept when present.
            lr_X = lr_XStart + 160
            lr_Y = lr_YStart + 910
            .DrawString(ls_Temp, lo_Font, lo_Brush, lr_X, lr_Y)
            'Account number
            ls_Temp = clsCoState.GetAccountUI("PA")
            ' The check digit is computed from the already formatted number, which
            ' PA_GetCheckDigit strips of its dash.
            ls_Temp = PA_FormatNumber(ls_Temp)
            lr_X = lr_XStart + 270
            lr_Y = lr_YStart + 915
            .DrawString(ls_Temp, lo_Font, lo_Brush, lr_X, lr_Y)
            'Account check digit
            ls_Temp = PA_GetCheckDigit(ls_Temp)
            ' The check digit is drawn 88 units right of the account number, on the same line.
            lr_X = lr_XStart + 270 + 88
            lr_Y = lr_YStart + 915
            .DrawString(ls_Temp, lo_Font, lo_Brush, lr_X, lr_Y)
            'Company name and address
            lr_X = lr_XStart + 40
            lr_Y = lr_YStart + 950
            .DrawString(go_Company.Name, lo_Font, lo_Brush, lr_X, lr_Y)
            Dim lr_LineHeight As Single = lo_Font.GetHeight(PArgs.Graphics)


            ' Each address line goes one font height below the previous line, starting under the
            ' company name.
            For li_x = 0 To go_Company.Address.Lines.GetUpperBound(0)
               lr_Y += lr_LineHeight
               .DrawString(go_Company.Address.Lines(li_x), lo_Font, lo_Brush, lr_X, lr_Y)
            Next
            'quarter
            ls_Temp = cGen.Quarter(go_RpController.DateEnd) + 1 & "/" & Format(go_RpController.DateEnd, "yyyy")
            ' The quarter is built like the "OR" heading, but with a four-digit year.
            lr_X = lr_XStart + 700
            lr_Y = lr_YStart + 703 + 0
            .DrawString(ls_Temp, lo_Font, lo_Brush, lr_X, lr_Y)

            'end date
            ls_Temp = Format(cGenB.LastDateOfMonth(go_RpController.DateEnd.AddMonths(1)), "MM/dd/yyyy")
            ' Adding one month before taking the last day means that a DateEnd in March prints the
            ' last day of April.
            lr_X = lr_XStart + 565
            lr_Y = lr_YStart + 703 + 8
            .DrawString(ls_Temp, lo_Font, lo_Brush, lr_X, lr_Y)
         End If
         'Line 1 total employee month1
         lr_X = lr_XStart + 447
         ' From here on, fields print for every form option: the three monthly counts at X 447,
         ' 547 and 647.
         lr_Y = lr_YStart + 745 + 0
         .DrawString(mu_RpEmCount.Month1.ToString, lo_Font, lo_Brush, lr_X, lr_Y)

         'Line 1 total employee month2
         lr_X = lr_XStart + 547
         lr_Y = lr_YStart + 745 + 0
         .DrawString(mu_RpEmCount.Month2.ToString, lo_Font, lo_Brush, lr_X, lr_Y)

         'Line 1 total employee month3
         lr_X = lr_XStart + 647
         lr_Y = lr_YStart + 745 + 0
         .DrawString(mu_RpEmCount.Month3.ToString, lo_Font, lo_Brush, lr_X, lr_Y)

         lr_X = lr_XStart + 470
         lr_Y = lr_YStart + 784
         ' Rows 0 to 7 of mo_RpTaxAL go down the form in 30-unit steps from Y 784, so the
         ' positions set by PA_UC2_Generate must not change.
         ls_Temp = Format(CType(mo_RpTaxAL(0), clsRpTX_State_XX.RpTaxType).Amount, "0.00")
         .DrawString(ls_Temp, lo_Font, lo_Brush, lr_X, lr_Y)

         lr_X = lr_XStart + 490
         lr_Y = lr_YStart + 814
         ls_Temp = Format(CType(mo_RpTaxAL(1), clsRpTX_State_XX.RpTaxType).Amount, "0.00")
         .DrawString(ls_Temp, lo_Font, lo_Brush, lr_X, lr_Y)

         lr_X = lr_XStart + 470
         lr_Y = lr_YStart + 844
         ls_Temp = Format(CType(mo_RpTaxAL(2), clsRpTX_State_XX.RpTaxType).Amount, "0.00")
         .DrawString(ls_Temp, lo_Font, lo_Brush, lr_X, lr_Y)

         lr_X = lr_XStart + 490
         lr_Y = lr_YStart + 874
         ls_Temp = Format(CType(mo_RpTaxAL(3), clsRpTX_State_XX.RpTaxType).Amount, "0.00")
         .DrawString(ls_Temp, lo_Font, lo_Brush, lr_X, lr_Y)

         lr_X = lr_XStart + 490
         lr_Y = lr_YStart + 904
         ls_Temp = Format(CType(mo_RpTaxAL(4), clsRpTX_State_XX.RpTaxType).Amount, "0.00")
         .DrawString(ls_Temp, lo_Font, lo_Brush, lr_X, lr_Y)

         lr_X = lr_XStart + 529
         lr_Y = lr_YStart + 934
         ' Rows 5 and 6 hold the interest and penalty loaded by PA_UC2_GenerateFinal.
         ls_Temp = Format(CType(mo_RpTaxAL(5), clsRpTX_State_XX.RpTaxType).Amount, "0.00")
         .DrawString(ls_Temp, lo_Font, lo_Brush, lr_X, lr_Y)

         lr_X = lr_XStart + 582
         lr_Y = lr_YStart + 964
         ls_Temp = Format(CType(mo_RpTaxAL(6), clsRpTX_State_XX.RpTaxType).Amount, "0.00")
         .DrawString(ls_Temp, lo_Font, lo_Brush, lr_X, lr_Y)

         lr_X = lr_XStart + 490
         lr_Y = lr_YStart + 994
         ' Row 7, the total remittance, is printed with whatever amount the generate steps left in
         ' it.
         ls_Temp = Format(CType(mo_RpTaxAL(7), clsRpTX_State_XX.RpTaxType).Amount, "0.00")
         .DrawString(ls_Temp, lo_Font, lo_Brush, lr_X, lr_Y)
         lo_Font.Dispose()


      End With
   End Sub
   ''' <summary>
   ''' Prepares UC-2A by loading the wage lines through GenerateWage, then computes page counts at
   ''' 20 and at 30 lines per page. It resets the print counters so that printing starts at page 0
   ''' and row 0.
   ''' </summary>
   Private Shared Sub PA_UC2A_Generate()
      'Description:
      '   UC2A Wage lines
      'Called By:
      '   Report
      '
      '   Assign the RpData object to the report controller for printing.  I did
      '   this outside the class so I could save some parameters.
      'Assumes:
      '   1) All parameters have been set
      '   2) Form options are valid
      'Modification history:
      '
      'Date       Reason
      '04/07/2006 NEW V8
      GenerateWage(False)

      'updates the pages required based on lines required
      mu_RpData.TotalPages = 0
      ' Counts pages of 20 over Count - 1 lines, leaving out the final entry; this rounds up. With
      ' Count = 46 the loop visits 45, 25 and 5, giving 3 pages; with Count = 1 it gives 0.
      For li_Temp As Integer = mo_RpWageAL.Count - 1 To 1 Step -20
         mu_RpData.TotalPages += 1
      Next
      mu_RpData.TotalPages_Alt = 0
      ' The same count at 30 lines per page is stored separately; only the 20-line count is handed
      ' to the controller here.
      For li_Temp As Integer = mo_RpWageAL.Count - 1 To 1 Step -30
         mu_RpData.TotalPages_Alt += 1
      Next

      ' The controller's page total, page number and row cursor are set last, after the wage list
      ' and page counts are ready.
      go_RpController.TotalPages = mu_RpData.TotalPages
      go_RpController.PageNumber = 0
      go_RpController.PrintIndex = 0
   End Sub
   ''' <summary>
   ''' Normalizes an account number at its first dash: the left part is zero-padded to 2 characters
   ''' and the right part to 5. For example, "1-234" becomes "01-00234"; longer parts are kept
   ''' whole, a number without a dash is returned unchanged, and empty input gives "".
   ''' </summary>
   Private Shared Function PA_FormatNumber(ByVal as_Number As String) As String
      'Returns:
      '   Method returns the correct account number format with md
      '   Check digit (if any)
      'Modification history:
      '
      'Reason                                       Date
      ' added M, D or MD if account does not exist  03/10/2006
      Dim li_DashPos As Integer
      Dim ls_Temp As String
      Dim ls_Temp1 As String

      If as_Number.Length = 0 Then Return ""

      ' IndexOf finds the first dash only; any later dash stays inside the right-hand part.
      li_DashPos = as_Number.IndexOf("-")
      If li_DashPos = -1 Then
         Return as_Number
      Else
         ls_Temp = as_Number.Substring(0, li_DashPos).PadLeft(2, "0")
         ls_Temp1 = as_Number.Substring(li_DashPos + 1).PadLeft(5, "0")
         Return ls_Temp & "-" & ls_Temp1
      End If
   End Function
   ''' <summary>
   ''' Returns a check character for a 7-digit account number, ignoring dashes; any other length
   ''' gives "". A character that is not a digit makes CInt raise an exception.
   ''' </summary>
   Private Shared Function PA_GetCheckDigit(ByVal as_Number As String) As String
      'Returns:
      '   Check digit (if any)

      Dim li_x As Integer
      Dim ls_Temp As String
      Dim li_Temp As Integer

      ls_Temp = as_Number.Replace("-", "")
      li_Temp = 0
      If ls_Temp.Length = 7 Then
         For li_x = 0 To 6
            ' Each digit is multiplied by the weight at the same position in "2765432". For
            ' "01-00234" the products sum to 7 + 8 + 9 + 8 = 32.
            li_Temp += CInt(ls_Temp.Substring(li_x, 1)) * CInt("2765432".Substring(li_x, 1))
         Next
         ' Continuing the example, 32 Mod 11 is 10, and 11 - 10 gives the check digit "1".
         li_Temp = li_Temp Mod 11
         If li_Temp = 0 Then
            Return "0"
         ElseIf li_Temp = 1 Then
            ' A remainder of 1 would give 10, which is not a single digit, so "+" is returned
            ' instead.
            Return "+"
         Else
            Return CStr(11 - li_Temp)
         End If
      Else
         Return ""
      End If

   End Function
   ''' <summary>
   ''' Prints UC-2A wage lines from the Y passed in, with a column heading on every page. It draws
   ''' rows from go_RpController.PrintIndex onward and breaks the page once Y passes 75 units above
   ''' the page bottom.
   ''' </summary>
   Private Shared Sub PA_UC2A_PrintWork(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, ByVal ar_Y As Single)
      'Description:
      '   UC2A Wage lines
      'Called By:
      '   Report
      '
      'Assumes:
      '   1. Printing will start on 1st page and continue as necessary.
      '
      'Notes:
      '   SUI
      '
      'Modification history:
      '   1. User doesn't want text wrapped.  There is enough room if we shrink
      '      the print size.
      '
      'Reason                                                 Date
      '10.xx.xx header not constant, should print each page  03/17/2003
      '
      'NEW for V5                                             02/21/2007

      ''''''''''''''''''''''''''''''''''''''''
      'Declarations
      ''''''''''''''''''''''''''''''''''''''''
      Dim li_TitleHeight As Integer
      Dim lr_Y As Single
      Dim li_MoveRight As Integer
      Dim lo_PgSettings As System.Drawing.Printing.PageSettings
      Dim li_Temp As Integer

      Dim lo_HeadingFont As Font
      Dim lo_BodyFont As Font
      Dim lo_Brush As SolidBrush
      Dim li_LineHeight As Integer

      Dim lai_XLineLookUp(5) As Single
      Dim li_MaxChars(1) As Integer

      Dim li_PosUsed(12) As Integer
      Dim ls_Temp As String
      Dim lo_Font As Font
      Dim lr_XShift As Single
      Dim ls_EE_Name As String = Nothing
      Dim lr_Scale As Single

      ''''''''''''''''''''''''''''''''''''''''
      'Initialize
      ''''''''''''''''''''''''''''''''''''''''
      lo_HeadingFont = go_RpController.HeadingFont
      lo_BodyFont = go_RpController.BodyFont
      lo_Brush = New System.Drawing.SolidBrush(System.Drawing.Color.Black)
      li_TitleHeight = lo_HeadingFont.GetHeight(PArgs.Graphics)
      li_LineHeight = lo_BodyFont.GetHeight(PArgs.Graphics)

      ''''''''''''''''''''''''''''''''''''''''
      'Setup
      ''''''''''''''''''''''''''''''''''''''''
      'wage columns
      lr_Scale = (go_RpController.PageWidth) / 750
      ' The same width scaling as the UC-2 work copy: columns shrink on narrow pages, and the
      ' scale is capped at 1.
      If lr_Scale > 1 Then lr_Scale = 1

      ' Column 0 is the left edge for the SSN and column 1 for the name; columns 2 and 3 are the
      ' right edges for wages and weeks.
      lai_XLineLookUp(0) = go_RpController.PageLeft + 50
      lai_XLineLookUp(1) = lai_XLineLookUp(0) + 200 * lr_Scale
      lai_XLineLookUp(2) = lai_XLineLookUp(1) + 320 * lr_Scale
      lai_XLineLookUp(3) = lai_XLineLookUp(2) + 70 * lr_Scale

      ''''''''''''''''''''''''''''''''''''''''
      'First write the data section
      ''''''''''''''''''''''''''''''''''''''''
      With PArgs.Graphics
         ' The heading is drawn on every call, so each page starts with its own column titles.
         lr_Y = ar_Y
         'Heading
         .DrawString("Social Security", lo_HeadingFont, lo_Brush,
                          lai_XLineLookUp(0), lr_Y)
         .DrawString("Employee Name", lo_HeadingFont, lo_Brush,
                          lai_XLineLookUp(1), lr_Y)
         ls_Temp = "Wages Paid"
         lr_XShift = PArgs.Graphics.MeasureString(ls_Temp, lo_HeadingFont).Width
         Call .DrawString(ls_Temp, lo_HeadingFont, lo_Brush,
                          lai_XLineLookUp(2) - lr_XShift, lr_Y)
         ls_Temp = "Weeks"
         lr_XShift = PArgs.Graphics.MeasureString(ls_Temp, lo_HeadingFont).Width
         Call .DrawString(ls_Temp, lo_HeadingFont, lo_Brush,
                          lai_XLineLookUp(3) - lr_XShift, lr_Y)

         'increment y start
         lr_Y += li_LineHeight * 1.2

         Dim lo_TypeWage As New clsRpTX_State_XX.RpWageType
         ' Unlike the "OR" form, the loop runs through the final entry of mo_RpWageAL.
         Do While go_RpController.PrintIndex <= mo_RpWageAL.Count - 1
            lo_TypeWage = CType(mo_RpWageAL(go_RpController.PrintIndex), clsRpTX_State_XX.RpWageType)
            'Social Security Number
            Call .DrawString(lo_TypeWage.SSAN, lo_BodyFont, lo_Brush,
                             lai_XLineLookUp(0), lr_Y)
            ' The name is assembled by cGen.FormatName from the first, middle and last name,
            ' prefix and suffix, in the FmtFiMiLaSu layout.
            ls_Temp = cGen.FormatName(cEnum.FormatName.FmtFiMiLaSu,
                                     lo_TypeWage.FirstName,
                                     lo_TypeWage.MiddleName,
                                     lo_TypeWage.LastName,
                                     lo_TypeWage.Prefix,
                                     lo_TypeWage.Suffix)
            Call .DrawString(ls_Temp, lo_BodyFont, lo_Brush,
                             lai_XLineLookUp(1), lr_Y)
            'Subject Wages
            ls_Temp = Format(lo_TypeWage.SubjectWages, "0.00")
            lr_XShift = PArgs.Graphics.MeasureString(ls_Temp, lo_BodyFont).Width
            Call .DrawString(ls_Temp, lo_BodyFont, lo_Brush,
                             lai_XLineLookUp(2) - lr_XShift, lr_Y)
            'weeks
            If go_RpController.PrintIndex <> mo_RpWageAL.Count - 1 Then
               ' Weeks are left blank for the final entry, which is printed with its wages only.
               ls_Temp = cGen.Round(lo_TypeWage.Weeks, cEnum.Round.Cent)
               lr_XShift = PArgs.Graphics.MeasureString(ls_Temp, lo_BodyFont).Width
               Call .DrawString(ls_Temp, lo_BodyFont, lo_Brush,
                                lai_XLineLookUp(3) - lr_XShift, lr_Y)
            End If
            'Adjust the y positioning
            lr_Y += li_LineHeight
            ' Advancing the shared cursor before the page check lets the next page event resume at
            ' the following row.
            go_RpController.PrintIndex += 1
            'need to end the page?
            If lr_Y > go_RpController.PageBottom - 75 Then
               ' This style is used if you want to print more pages ONLY after the
               'MeasurePages option is set. Normally we set a start and end page,
               'meaning we will end this method after we print the last page we
               'have requested.
               If Not go_RpController.MeasurePages AndAlso go_RpController.PrintIndex > go_RpController.FirstIndex(go_RpController.ToPage) Then
                  ' Once Y passes PageBottom - 75, printing stops if MeasurePages is off and
                  ' PrintIndex has passed the value FirstIndex returns for ToPage; otherwise
                  ' another page is requested.
                  PArgs.HasMorePages = False
                  Exit Do
               Else
                  ' In every other case at the page break, another page is requested, and the next
                  ' call redraws the heading and continues from PrintIndex.
                  PArgs.HasMorePages = True
                  Exit Do
               End If
            End If
         Loop
      End With

   End Sub




#End Region

End Class
