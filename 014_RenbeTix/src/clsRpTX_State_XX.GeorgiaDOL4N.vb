' Builds and prints Georgia's quarterly unemployment filing in two parts, a tax summary and a
' per-employee wage listing, and builds the Hawaii quarterly contribution lines. Generate methods
' fill shared state: mu_RpEmCount, mu_RpData, the tax-line list mo_RpTaxAL and the wage list
' mo_RpWageAL that GenerateWage fills. Their inputs are payroll totals from clsRpTax.PyAddup,
' company-deduction rates and per-year company settings. Print methods read that state inside
' PrintPage callbacks, either as plain text scaled to the page width or at fixed positions on a
' preprinted form shifted by user offsets. For the GA tax part, GA_DOL4NII_Generate must run
' before GA_DOL4NII_GenerateFinal, which overwrites lines by position and resets paging through
' go_RpController.PrintIndex.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports cEnum = RenbeTix.Support.cEnum
Imports cGen = RenbeTix.Support.cGen
Imports cGenB = RenbeTix.Support.cGenB
Imports System.Data.OleDb

Partial Class clsRpTX_State_XX

  ''' <summary>
  ''' Builds the GA tax summary by appending nine lines in order to mo_RpTaxAL. Amounts come from
  ''' one PyAddup call over the report period, indexed by deduction Id. Interest, penalty, balance
  ''' and total start at zero.
  ''' </summary>
  Private Shared Sub GA_DOL4NII_Generate()
    ' +++ GA employers quarterly report generate
    Dim lo_Cmd As New OleDbCommand
    Dim lo_Ded_UI, lo_Ded_UIT As clsRpTax.PyAddupType
    Dim lu_RpTax As RpTaxType
    Dim li_DedId_UI, li_DedId_UIT As Integer

    ' Monthly worker counts start at zero here and are filled later from company settings by
    ' GA_DOL4NII_GenerateFinal.
    mu_RpEmCount = New RpEmCountType
    mu_RpEmCount.Verbiage = "1. Number of covered workers"
    mu_RpEmCount.Month1 = 0
    mu_RpEmCount.Month2 = 0
    mu_RpEmCount.Month3 = 0

    lo_Cmd.Connection = go_Company.Connection

    ' Two deduction Ids, the state UI contribution (Fui anchor) and the administrative assessment
    ' (UITGA anchor), both index into the same PyAddup result.
    li_DedId_UI = clsCoDed.GetId(DedAnchor.Fui, "GA")
    li_DedId_UIT = clsCoDed.GetId(DedAnchor.UITGA, "GA")

    lo_Ded_UI = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)
    ' The form shows one combined rate, so the two rates are added: 2.64 and 0.06 give 2.70.
    mu_RpData.Rate_UI = lo_Ded_UI.DedData(li_DedId_UI).Rate + lo_Ded_UI.DedData(li_DedId_UIT).Rate

    lu_RpTax = New RpTaxType
    lu_RpTax.Verbiage = "2. Total gross wages paid this quarter"
    lu_RpTax.Amount = lo_Ded_UI.DedData(li_DedId_UI).Subject
    lu_RpTax.Action = ppLineAction.None
    mo_RpTaxAL.Add(lu_RpTax)

    lu_RpTax = New RpTaxType
    lu_RpTax.Verbiage = "3. Minus non-taxable wages paid this quarter"
    lu_RpTax.Amount = lo_Ded_UI.DedData(li_DedId_UI).Subject - lo_Ded_UI.DedData(li_DedId_UI).Pot
    lu_RpTax.Action = ppLineAction.None
    mo_RpTaxAL.Add(lu_RpTax)

    lu_RpTax = New RpTaxType
    lu_RpTax.Verbiage = "4. Taxable wages paid this quarter"
    lu_RpTax.Amount = lo_Ded_UI.DedData(li_DedId_UI).Pot
    lu_RpTax.Action = ppLineAction.None
    mo_RpTaxAL.Add(lu_RpTax)

    lu_RpTax = New RpTaxType
    ' The backslash makes % a literal character, so the rate shows as stored rather than
    ' multiplied by 100: 2.7 prints as "2.70%" and 0.0625 as "0.0625%".
    lu_RpTax.Verbiage = "5. Contribution tax due at: " & Format(lo_Ded_UI.DedData(li_DedId_UI).Rate, "#0.00####\%")
    lu_RpTax.Amount = lo_Ded_UI.DedData(li_DedId_UI).Amount
    lu_RpTax.Action = ppLineAction.Add
    mo_RpTaxAL.Add(lu_RpTax)

    lu_RpTax = New RpTaxType
    lu_RpTax.Verbiage = "6. Administrative assessment due at: " & Format(lo_Ded_UI.DedData(li_DedId_UIT).Rate, "#0.00####\%")
    lu_RpTax.Amount = lo_Ded_UI.DedData(li_DedId_UIT).Amount
    lu_RpTax.Action = ppLineAction.Add
    mo_RpTaxAL.Add(lu_RpTax)

    lu_RpTax = New RpTaxType
    ' Interest, penalty and balance are placeholders at list positions 5, 6 and 7.
    ' GA_DOL4NII_GenerateFinal replaces their amounts from settings.
    lu_RpTax.Verbiage = "7. Interest on lines 5 and 6"
    lu_RpTax.Amount = 0D
    lu_RpTax.Action = ppLineAction.Add
    mo_RpTaxAL.Add(lu_RpTax)

    lu_RpTax = New RpTaxType
    lu_RpTax.Verbiage = "8. Penalty for filing late"
    lu_RpTax.Amount = 0D
    lu_RpTax.Action = ppLineAction.Add
    mo_RpTaxAL.Add(lu_RpTax)

    lu_RpTax = New RpTaxType
    lu_RpTax.Verbiage = "9. Balance"
    lu_RpTax.Amount = 0D
    lu_RpTax.Action = ppLineAction.Add
    mo_RpTaxAL.Add(lu_RpTax)

    lu_RpTax = New RpTaxType
    ' The total line is stored with zero and marked Total; nothing in this method computes its
    ' amount.
    lu_RpTax.Verbiage = "10. Total amount due"
    lu_RpTax.Amount = 0D
    lu_RpTax.Action = ppLineAction.Total
    mo_RpTaxAL.Add(lu_RpTax)
  End Sub

  ''' <summary>
  ''' Completes the GA tax part after GA_DOL4NII_Generate. It loads worker counts and the manually
  ''' entered interest, penalty and balance from per-year settings keyed by quarter, picks the due
  ''' date and resets paging to a single page.
  ''' </summary>
  Private Shared Sub GA_DOL4NII_GenerateFinal()
    ' +++ Georgia employers quarterly report generate interest, penalty, balance

    Dim lo_DueDate As Date
    Dim ls_Tag As String
    Dim ls_SubTag As String
    Dim lu_RpTax As RpTaxType

    ' Worker counts are read from a section built from the state code, such as
    ' "Report:TX_GA_StateUI". Interest, penalty and balance use the controller's Tag instead, so
    ' the two sections are the same only when Tag has that exact form.
    ls_Tag = "TX_" & go_RpController.State & "_StateUI"
    ' Sub-key prefix such as "Qtr 2 " for quarter value 2; every setting for the quarter shares
    ' it.
    ls_SubTag = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "

    ' The default is "0" when nothing is stored, and the result is converted implicitly to the
    ' count field under Option Strict Off.
    mu_RpEmCount.Month1 = go_Company.GetSettingYear("Report:" & ls_Tag, ls_SubTag & "Month 1 Employee Count", "0")
    mu_RpEmCount.Month2 = go_Company.GetSettingYear("Report:" & ls_Tag, ls_SubTag & "Month 2 Employee Count", "0")
    mu_RpEmCount.Month3 = go_Company.GetSettingYear("Report:" & ls_Tag, ls_SubTag & "Month 3 Employee Count", "0")

    ' Positions 5, 6 and 7 are the interest, penalty and balance lines only if mo_RpTaxAL was
    ' empty before GA_DOL4NII_Generate appended its nine lines. The line is read out, changed and
    ' stored back, so the list holds the new amount whether RpTaxType is a structure or a class.
    lu_RpTax = mo_RpTaxAL(5)
    lu_RpTax.Amount = go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_SubTag & "Interest", "0")
    mo_RpTaxAL(5) = lu_RpTax

    lu_RpTax = mo_RpTaxAL(6)
    lu_RpTax.Amount = go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_SubTag & "Penalty", "0")
    mo_RpTaxAL(6) = lu_RpTax

    lu_RpTax = mo_RpTaxAL(7)
    lu_RpTax.Amount = go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_SubTag & "Balance", "0")
    mo_RpTaxAL(7) = lu_RpTax

    ' The computed due date for the quarter is only the fallback; a saved "Due Date" setting for
    ' the quarter takes precedence.
    lo_DueDate = cGenB.DueDateOfQuarter(cGen.Quarter(go_RpController.DateEnd))
    mu_RpData.DateDue = go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_SubTag & "Due Date", lo_DueDate)

    ' The tax part always fits on one page. PageNumber and PrintIndex return to zero so the print
    ' callbacks start from the first line.
    mu_RpData.TotalPages = 1
    go_RpController.TotalPages = mu_RpData.TotalPages

    go_RpController.PageNumber = 0
    go_RpController.PrintIndex = 0

  End Sub

  ''' <summary>
  ''' Builds the GA wage listing. GenerateWage fills mo_RpWageAL, and the page count assumes 15
  ''' employee rows per form page with the last list entry excluded. The due date and combined rate
  ''' are then read for the form header.
  ''' </summary>
  Private Shared Sub GA_DOL4NI_Generate()
    ' +++ Georgia employer wage report generate

    GenerateWage(False)
    ' Counts iterations of a loop that steps down by 15 from the last index, which splits indices
    ' 0 to Count-2 into pages of 15. Count 31 visits 30 and 15, giving 2 pages; Count 16 visits
    ' 15, giving 1; Count 1 or 0 gives 0 pages.
    mu_RpData.TotalPages = 0

    For li_Idx As Integer = mo_RpWageAL.Count - 1 To 1 Step -15
      mu_RpData.TotalPages += 1
    Next

    ' Need to get tax rate here from co deduction due date logic, plus due date

    Dim ls_SubTag As String
    Dim lo_DueDate As Date
    Dim li_DedId As Integer
    Dim lo_Cmd As OleDbCommand

    ls_SubTag = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "
    lo_DueDate = cGenB.DueDateOfQuarter(cGen.Quarter(go_RpController.DateEnd))
    ' The due date is read from the fixed section "Report:TX_GA_StateUI", the same one
    ' GA_DOL4NII_GenerateFinal builds for state GA, so both parts share one saved due date.
    mu_RpData.DateDue = go_Company.GetSettingYear("Report:TX_GA_StateUI", ls_SubTag & "Due Date", lo_DueDate)

    li_DedId = clsCoDed.GetId(DedAnchor.Fui, go_RpController.State)
    lo_Cmd = New OleDbCommand
    lo_Cmd.Connection = go_Company.Connection
    ' The rate column is chosen by quarter, so quarter value 2 reads column Rate2 of aCoDed for
    ' the deduction Id. This is the stored per-quarter rate, not the PyAddup rate used in
    ' GA_DOL4NII_Generate.
    lo_Cmd.CommandText = "SELECT Rate" & cGen.Quarter(go_RpController.DateEnd) & " FROM aCoDed WHERE Id = " & li_DedId
    ' Implicit conversion under Option Strict Off. The second query adds the assessment rate with
    ' CDec, so Rate_UI ends as the sum of both quarter rates.
    mu_RpData.Rate_UI = lo_Cmd.ExecuteScalar()

    li_DedId = clsCoDed.GetId(DedAnchor.UITGA, go_RpController.State)
    lo_Cmd = New OleDbCommand
    lo_Cmd.Connection = go_Company.Connection
    lo_Cmd.CommandText = "SELECT Rate" & cGen.Quarter(go_RpController.DateEnd) & " FROM aCoDed WHERE Id = " & li_DedId
    mu_RpData.Rate_UI += CDec(lo_Cmd.ExecuteScalar())

    go_RpController.TotalPages = mu_RpData.TotalPages

    go_RpController.PageNumber = 0
    go_RpController.PrintIndex = 0

  End Sub

  ''' <summary>
  ''' Draws the wage listing as plain text starting from the row at PrintIndex, one row per
  ''' body-font height, until the page bottom; ar_Y is the vertical start. Despite their names, ls_X
  ''' holds the vertical position and ls_Y the left edge of right-aligned text.
  ''' </summary>
  Private Shared Sub GA_DOL4NI_PrintWork(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, ByVal ar_Y As Single)
    Dim lu_RpWage As RpWageType
    Dim li_FontBodyHeight, li_FontHeadingHeight As Integer
    Dim ls_FontBody, ls_FontHeading As Font
    Dim lo_Brush As Brush
    Dim ls_Temp As String
    Dim ls_Address(5) As Single
    Dim ls_Y, ls_X, ls_ScaleTx As Single

    ' Column offsets are laid out for a 750-unit width and shrink on narrower pages but never
    ' grow. PageWidth 600 gives scale 0.8 and columns at PageLeft+90, +250 and +506.
    ls_ScaleTx = go_RpController.PageWidth / 750
    If ls_ScaleTx > 1 Then
      ls_ScaleTx = 1
    End If

    ls_Address(0) = go_RpController.PageLeft + 90
    ls_Address(1) = ls_Address(0) + (200 * ls_ScaleTx)
    ls_Address(2) = ls_Address(1) + (320 * ls_ScaleTx)

    '*******************************************************************
    '*******************************************************************
    '*******************************************************************

    ls_X = ar_Y

    ls_FontHeading = go_RpController.HeadingFont
    ls_FontBody = go_RpController.BodyFont
    lo_Brush = New SolidBrush(Color.Black)

    ' Font heights are rounded to whole units by the implicit Single-to-Integer conversion.
    li_FontHeadingHeight = ls_FontHeading.GetHeight(PArgs.Graphics)
    li_FontBodyHeight = ls_FontBody.GetHeight(PArgs.Graphics)

    With PArgs.Graphics

      .DrawString("Social Security", ls_FontHeading, lo_Brush, ls_Address(0), ls_X)
      .DrawString("Employee Name", ls_FontHeading, lo_Brush, ls_Address(1), ls_X)
      ls_Temp = "Wages Paid"
      ' Right-aligns the text on ls_Address(2) by subtracting its measured width.
      ls_Y = ls_Address(2) - .MeasureString(ls_Temp, ls_FontHeading).Width
      .DrawString(ls_Temp, ls_FontHeading, lo_Brush, ls_Y, ls_X)
      ls_X += li_FontHeadingHeight * 1.2

      ' Unlike the form layout, this loop runs through Count-1, so the last list entry prints as
      ' an ordinary row. If the rows run out before the page bottom, HasMorePages keeps the value
      ' it had on entry.
      Do While go_RpController.PrintIndex <= mo_RpWageAL.Count - 1
        lu_RpWage = mo_RpWageAL(go_RpController.PrintIndex)

        .DrawString(lu_RpWage.SSAN, ls_FontBody, lo_Brush, ls_Address(0), ls_X)

        ls_Temp = cGen.FormatName(cEnum.FormatName.Last_First_MI_Suffix_Comma, _
                                  lu_RpWage.FirstName, lu_RpWage.MiddleName, _
                                  lu_RpWage.LastName, lu_RpWage.Prefix, lu_RpWage.Suffix)
        .DrawString(ls_Temp, ls_FontBody, lo_Brush, ls_Address(1), ls_X)

        ls_Temp = Format(lu_RpWage.SubjectWages, "0.00")
        ls_Y = ls_Address(2) - .MeasureString(ls_Temp, ls_FontBody).Width
        .DrawString(ls_Temp, ls_FontBody, lo_Brush, ls_Y, ls_X)
        ls_X += li_FontBodyHeight

        ' *** at this point in the code, PrintIndex is pointing
        '     to the next employee we want to print out

        go_RpController.PrintIndex += 1

        ' The page is full. When really printing rather than measuring, a PrintIndex past the
        ' first index of ToPage means the requested range is done, so printing stops. Otherwise
        ' another page is requested, and it resumes at PrintIndex, which already points at the
        ' next row.
        If ls_X > go_RpController.PageBottom - (PAGE_Margin_Bottom + LINE_Height) Then
          If go_RpController.MeasurePages = False Then
            If go_RpController.PrintIndex > go_RpController.FirstIndex(go_RpController.ToPage) Then
              PArgs.HasMorePages = False
              Exit Do
            End If
          End If
          ' *** more worker/wages on next page
          PArgs.HasMorePages = True
          Exit Do
        End If
      Loop

    End With

    lo_Brush.Dispose()

  End Sub

  ''' <summary>
  ''' Prints one page of the preprinted GA wage form. It draws an optional header, up to 15 employee
  ''' rows from PrintIndex, this page's wage total, the last list entry's wages, the page number and
  ''' the page count. LeftRight and UpDown shift every position.
  ''' </summary>
  Private Shared Sub GA_DOL4NI_PrintForm(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

    ' Form rows are multiples of this height, so row n sits n × 16.6667 below the top margin.
    Const LINE_Height As Single = 16.6667

    Dim i As Integer
    Dim ldec_Total As Decimal
    Dim li_FontHeight, li_BodyCount As Integer
    Dim ls_Y As Single
    Dim ls_X As Single
    Dim ls_String As String

    Dim ls_Form_Margin_Left As Single
    Dim ls_Form_Margin_Top As Single

    Dim ls_FontBody As Font
    Dim ls_Brush As Brush
    Dim lu_RpWage As RpWageType

    ls_FontBody = go_RpController.BodyFont
    ls_Brush = New SolidBrush(Color.Black)
    li_FontHeight = ls_FontBody.GetHeight(PArgs.Graphics)

    ls_Form_Margin_Left = 0
    ls_Form_Margin_Top = 0

    ls_Form_Margin_Left += go_RpController.LeftRight
    ls_Form_Margin_Top += go_RpController.UpDown

    '**********************************************************************
    '***** Initial Setup for Printing *************************************
    '**********************************************************************

    PArgs.HasMorePages = False

    ' With PagePause, each page needs a Yes. No cancels the whole job and marks it canceled on the
    ' controller, and the brush is disposed before the early return.
    If go_RpController.PagePause Then
      If MessageBox.Show("Are you ready to print page number " & CStr(go_RpController.PageNumber) & "?", _
                          "Print " & go_RpController.Title, _
                          MessageBoxButtons.YesNo, _
                          MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
        go_RpController.PrintIsCanceled = True
        PArgs.Cancel = True
        ls_Brush.Dispose()
        Exit Sub
      End If
    End If

    '**********************************************************************
    '***** Start Printing *************************************************
    '**********************************************************************

    With PArgs.Graphics

      ' The header is drawn on blank paper, or on every page except page 1 when FormOptionCont is
      ' set.
      If (go_RpController.FormOption = RpFormOption.Blank) Or _
         ((go_RpController.FormOptionCont = True) And (go_RpController.PageNumber <> 1)) Then

        '**********************************************************************
        ' Start New Page
        '**********************************************************************
        ' *** Agency UI Account #
        ls_String = clsCoState.GetAccountUI(go_RpController.State)
        .DrawString(ls_String, ls_FontBody, ls_Brush, _
                    ls_Form_Margin_Left + 270, ls_Form_Margin_Top + (LINE_Height * 4) + 10)

        ' *** Quarter / Year
        ls_String = cGen.Quarter(go_RpController.DateEnd) + 1 & "/" & Year(go_RpController.DateEnd)
        .DrawString(ls_String, ls_FontBody, ls_Brush, _
                    ls_Form_Margin_Left + 425, ls_Form_Margin_Top + (LINE_Height * 4) + 10)

        ' *** Rate of quarterly contributions
        ls_String = Format(mu_RpData.Rate_UI, "0.00####")
        .DrawString(ls_String, ls_FontBody, ls_Brush, _
                    ls_Form_Margin_Left + 500, ls_Form_Margin_Top + (LINE_Height * 4) + 10)

        ' *** Due Date
        ls_String = Format(mu_RpData.DateDue, go_Company.DateFormat)
        .DrawString(ls_String, ls_FontBody, ls_Brush, _
                    ls_Form_Margin_Left + 580, ls_Form_Margin_Top + (LINE_Height * 4) + 10)

        ' *** Section 1 - Employer Title/Name
        ls_Y = ls_Form_Margin_Top + (LINE_Height * 11)
        .DrawString(go_Company.Name, ls_FontBody, ls_Brush, _
                    ls_Form_Margin_Left + 420, ls_Y)
        ' *** Section 1 - Employer Address
        ls_Y += li_FontHeight
        ' Each address line gets its own row under the company name, spaced by the body-font
        ' height.
        For i = 0 To go_Company.Address.Lines.GetUpperBound(0)
          .DrawString(go_Company.Address.Lines(i), ls_FontBody, ls_Brush, _
                      ls_Form_Margin_Left + 420, ls_Y)         ' City/State/Zip
          ls_Y += li_FontHeight
        Next

      End If

      ' *** Loop and Print Employee Wage Data

      ls_Y = ls_Form_Margin_Top + (LINE_Height * 22)
      ' The total covers only the rows printed on this page.
      ldec_Total = 0

      li_BodyCount = 0

      ' Stops at Count-2 because the last entry of mo_RpWageAL is printed separately near the
      ' bottom.
      Do While go_RpController.PrintIndex <= mo_RpWageAL.Count - 2
        lu_RpWage = mo_RpWageAL(go_RpController.PrintIndex)

        .DrawString(lu_RpWage.SSAN, ls_FontBody, ls_Brush, _
                    ls_Form_Margin_Left + 30, ls_Y)

        ls_String = UCase(cGen.FormatName(cEnum.FormatName.Last_Comma_First_MI, _
                         lu_RpWage.FirstName, lu_RpWage.MiddleName, _
                         lu_RpWage.LastName, lu_RpWage.Prefix, lu_RpWage.Suffix))
        .DrawString(ls_String, ls_FontBody, ls_Brush, _
                    ls_Form_Margin_Left + 220, ls_Y)

        ' The decimal point is dropped and the cents kept, so 1234.5 becomes "123450". It is
        ' handed to PrintOddSpacing_Right with position 735 and spacing 20.
        ls_String = Format(lu_RpWage.SubjectWages, "0.00").Replace(".", "")
        clsRpSupport.PrintOddSpacing_Right(PArgs, ls_FontBody, ls_Brush, ls_String, _
                                           ls_Form_Margin_Left + 735, ls_Y, 20)
        ldec_Total += lu_RpWage.SubjectWages

        ' *** at this point in the code, PrintIndex is pointing
        '     to the next employee we want to print out

        ls_Y += (LINE_Height * 2)
        li_BodyCount += 1
        go_RpController.PrintIndex += 1

        ' After 15 rows the page is full, and HasMorePages lets the next call continue from
        ' PrintIndex.
        If li_BodyCount >= 15 Then
          '********************************************************************
          ' Start New Page or get out
          '********************************************************************
          PArgs.HasMorePages = True
          Exit Do
        End If

      Loop

      ls_Y = ls_Form_Margin_Top + (LINE_Height * 53)
      ls_String = Format(ldec_Total, "0.00").Replace(".", "")
      clsRpSupport.PrintOddSpacing_Right(PArgs, ls_FontBody, ls_Brush, ls_String, _
                                         ls_Form_Margin_Left + 735, ls_Y, 20)

      ls_Y = ls_Form_Margin_Top + (LINE_Height * 55)
      ' This line is printed on every page and reads the last entry unconditionally, so
      ' mo_RpWageAL must hold at least one entry.
      lu_RpWage = mo_RpWageAL(mo_RpWageAL.Count - 1)
      ls_String = Format(lu_RpWage.SubjectWages, "0.00").Replace(".", "")
      clsRpSupport.PrintOddSpacing_Right(PArgs, ls_FontBody, ls_Brush, ls_String, _
                                         ls_Form_Margin_Left + 735, ls_Y, 20)

      '**********************************************************************
      ' Page Number
      '**********************************************************************
      ls_String = CStr(go_RpController.PageNumber)
      .DrawString(CStr(ls_String), ls_FontBody, ls_Brush, _
                  ls_Form_Margin_Left + 30, ls_Form_Margin_Top + (LINE_Height * 53) - 5)
      ls_String = CStr(mu_RpData.TotalPages)
      .DrawString(ls_String, ls_FontBody, ls_Brush, _
                  ls_Form_Margin_Left + 85, ls_Form_Margin_Top + (LINE_Height * 53) - 5)

    End With

    ' When printing rather than displaying with PagePause on, each call ends the job after its own
    ' page.
    If go_RpController.IsDisplayed = False And go_RpController.PagePause = True Then
      PArgs.HasMorePages = False
    End If
    ' All body rows are done. With exactly 15 rows left, for example, the flag set at row 15 is
    ' cleared here because PrintIndex then equals Count-1.
    If go_RpController.PrintIndex > mo_RpWageAL.Count - 2 Then
      PArgs.HasMorePages = False ' finished
    End If

    ls_Brush.Dispose()

  End Sub

  ''' <summary>
  ''' Draws the GA tax part as plain text, only on page 1. It prints a header of three month
  ''' columns, the covered-worker counts, then every line of mo_RpTaxAL with its amount.
  ''' </summary>
  Private Shared Sub GA_DOL4NII_PrintWork(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, ByVal ar_Y As Single)
    Dim lu_RpTax As RpTaxType
    Dim li_FontBodyHeight, li_FontHeadingHeight As Integer
    Dim ls_FontBody, ls_FontHeading As Font
    Dim lo_Brush As Brush
    Dim ls_Temp As String
    Dim ls_Address(15) As Single
    Dim ls_Y, ls_X, ls_ScaleTx As Single

    ls_FontHeading = go_RpController.HeadingFont
    ls_FontBody = go_RpController.BodyFont
    lo_Brush = New SolidBrush(Color.Black)

    li_FontHeadingHeight = ls_FontHeading.GetHeight(PArgs.Graphics)
    li_FontBodyHeight = ls_FontBody.GetHeight(PArgs.Graphics)

    ls_ScaleTx = go_RpController.PageWidth / 750
    If ls_ScaleTx > 1 Then
      ls_ScaleTx = 1
    End If

    ' Labels start at PageLeft+140, and amounts right-align on ls_Address(1). Month columns
    ' right-align 160, 80 and 0 scaled units to its left, so at scale 1 they sit at +400, +480 and
    ' +560.
    ls_Address(0) = go_RpController.PageLeft + 140
    ls_Address(1) = ls_Address(0) + (420 * ls_ScaleTx)

    ls_Address(4) = ls_Address(1)
    ls_Address(3) = ls_Address(4) - (80 * ls_ScaleTx)
    ls_Address(2) = ls_Address(3) - (80 * ls_ScaleTx)

    ls_Address(10) = go_RpController.PageLeft + 90
    ls_Address(11) = ls_Address(10) + (200 * ls_ScaleTx)
    ls_Address(12) = ls_Address(11) + (320 * ls_ScaleTx)

    ls_Y = ar_Y

    With PArgs.Graphics

      '*******************************************************************
      '*******************************************************************
      '*******************************************************************

      If go_RpController.PageNumber = 1 Then

        ls_Temp = "1st Month"
        ' Here ls_X is a measured width, subtracted from the column edge to right-align the text.
        ls_X = .MeasureString(ls_Temp, ls_FontBody).Width
        .DrawString(ls_Temp, ls_FontBody, lo_Brush, ls_Address(2) - ls_X, ls_Y)

        ls_Temp = "2nd Month"
        ls_X = .MeasureString(ls_Temp, ls_FontBody).Width
        .DrawString(ls_Temp, ls_FontBody, lo_Brush, ls_Address(3) - ls_X, ls_Y)

        ls_Temp = "3rd Month"
        ls_X = .MeasureString(ls_Temp, ls_FontBody).Width
        .DrawString(ls_Temp, ls_FontBody, lo_Brush, ls_Address(4) - ls_X, ls_Y)

        ls_Y += li_FontBodyHeight


        .DrawString(mu_RpEmCount.Verbiage, ls_FontBody, lo_Brush, ls_Address(0), ls_Y)

        ls_Temp = CStr(mu_RpEmCount.Month1)
        ls_X = .MeasureString(ls_Temp, ls_FontBody).Width
        .DrawString(ls_Temp, ls_FontBody, lo_Brush, ls_Address(2) - ls_X, ls_Y)

        ls_Temp = CStr(mu_RpEmCount.Month2)
        ls_X = .MeasureString(ls_Temp, ls_FontBody).Width
        .DrawString(ls_Temp, ls_FontBody, lo_Brush, ls_Address(3) - ls_X, ls_Y)

        ls_Temp = CStr(mu_RpEmCount.Month3)
        ls_X = .MeasureString(ls_Temp, ls_FontBody).Width
        .DrawString(ls_Temp, ls_FontBody, lo_Brush, ls_Address(4) - ls_X, ls_Y)

        ls_Y += (li_FontBodyHeight * 2)


        ' Lines print in list order, two body-font heights apart, whatever their Action.
        For Each lu_RpTax In mo_RpTaxAL
          .DrawString(lu_RpTax.Verbiage, ls_FontBody, lo_Brush, ls_Address(0), ls_Y)
          ls_Temp = Format(lu_RpTax.Amount, "0.00")
          ls_X = ls_Address(1) - .MeasureString(ls_Temp, ls_FontBody).Width
          .DrawString(ls_Temp, ls_FontBody, lo_Brush, ls_X, ls_Y)
          ls_Y += (li_FontBodyHeight * 2)
        Next

      End If
    End With

    lo_Brush.Dispose()

  End Sub

  ''' <summary>
  ''' Prints the GA tax part on the preprinted form: an optional header, the three monthly worker
  ''' counts and each mo_RpTaxAL amount on alternate form rows.
  ''' </summary>
  Private Shared Sub GA_DOL4NII_PrintForm(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

    Const LINE_Height As Single = 16.6667

    Dim li_FontHeight, i As Integer
    Dim ls_Y As Single
    Dim ls_X As Single
    Dim ls_String As String
    Dim ls_Form_Margin_Left As Single
    Dim ls_Form_Margin_Top As Single
    Dim ls_FontBody As Font
    Dim ls_Brush As Brush
    Dim lu_RpTax As RpTaxType

    ls_FontBody = go_RpController.BodyFont
    ls_Brush = New SolidBrush(Color.Black)
    li_FontHeight = ls_FontBody.GetHeight(PArgs.Graphics)

    ls_Form_Margin_Left = 0
    ' The 5-unit top base plus the header's +5 puts the header at the same height as
    ' GA_DOL4NI_PrintForm, which uses 0 and +10.
    ls_Form_Margin_Top = 5

    ls_Form_Margin_Left += go_RpController.LeftRight
    ls_Form_Margin_Top += go_RpController.UpDown

    PArgs.HasMorePages = False

    With PArgs.Graphics

      ' *******************************************************************
      ' First part of the form
      ' *******************************************************************

      ' *** Agency UI Account #
      If go_RpController.FormOption = RpFormOption.Blank Then

        ls_String = clsCoState.GetAccountUI(go_RpController.State)
        .DrawString(ls_String, ls_FontBody, ls_Brush, _
                    ls_Form_Margin_Left + 270, ls_Form_Margin_Top + (LINE_Height * 4) + 5)

        ' *** Quarter / Year
        ls_String = cGen.Quarter(go_RpController.DateEnd) + 1 & "/" & Year(go_RpController.DateEnd)
        .DrawString(ls_String, ls_FontBody, ls_Brush, _
                    ls_Form_Margin_Left + 425, ls_Form_Margin_Top + (LINE_Height * 4) + 5)

        ' *** Rate of quarterly contributions
        ls_String = Format(mu_RpData.Rate_UI, "0.00####")
        .DrawString(ls_String, ls_FontBody, ls_Brush, _
                    ls_Form_Margin_Left + 500, ls_Form_Margin_Top + (LINE_Height * 4) + 5)

        ' *** Due Date
        ls_String = Format(mu_RpData.DateDue, go_Company.DateFormat)
        .DrawString(ls_String, ls_FontBody, ls_Brush, _
                    ls_Form_Margin_Left + 580, ls_Form_Margin_Top + (LINE_Height * 4) + 5)

      End If

      ' *** Total number of covered workers (5)

      ls_String = CStr(mu_RpEmCount.Month1)
      ' Counts print on form row 10 at positions 362, 526 and 690, with spacing 25.
      clsRpSupport.PrintOddSpacing_Right(PArgs, ls_FontBody, ls_Brush, ls_String, _
                                         ls_Form_Margin_Left + 362, ls_Form_Margin_Top + (LINE_Height * 10), 25)
      ls_String = CStr(mu_RpEmCount.Month2)
      clsRpSupport.PrintOddSpacing_Right(PArgs, ls_FontBody, ls_Brush, ls_String, _
                                         ls_Form_Margin_Left + 526, ls_Form_Margin_Top + (LINE_Height * 10), 25)
      ls_String = CStr(mu_RpEmCount.Month3)
      clsRpSupport.PrintOddSpacing_Right(PArgs, ls_FontBody, ls_Brush, ls_String, _
                                         ls_Form_Margin_Left + 690, ls_Form_Margin_Top + (LINE_Height * 10), 25)

      Dim idx As Integer
      idx = 0
      For Each lu_RpTax In mo_RpTaxAL

        ' Each line sits two form rows below the previous one, starting at row 12 and nudged down
        ' 3. For example, idx 8 lands at row 28, about 469.7 units below the top margin.
        ls_Y = ls_Form_Margin_Top + (LINE_Height * 12) + (LINE_Height * (idx * 2)) + 3

        ' The decimal point is dropped as on the wage form, so 512.3 becomes "51230".
        ls_String = Format(lu_RpTax.Amount, "0.00").Replace(".", "")
        clsRpSupport.PrintOddSpacing_Right(PArgs, ls_FontBody, ls_Brush, ls_String, _
                                           ls_Form_Margin_Left + 704, ls_Y, 39)
        idx += 1
      Next

    End With

    ls_Brush.Dispose()

  End Sub

  ''' <summary>
  ''' Builds the Hawaii contribution lines in mo_RpTaxAL, ten lines numbered 6 to 15. It uses one
  ''' PyAddup call plus a query for overpayments applied to this quarter, and worker counts start at
  ''' zero.
  ''' </summary>
  Private Shared Sub HI_UCB6_Generate()
    ' +++ Hawaii employer quarterly report generate

    Dim lo_Cmd As New OleDbCommand
    Dim lo_Ded_UI, lo_Ded_Trusts As clsRpTax.PyAddupType
    Dim lu_RpTax As RpTaxType
    Dim li_DedId_UI, li_DedId_Trusts As Integer

    mu_RpEmCount = New RpEmCountType
    mu_RpEmCount.Verbiage = "17. Number of covered workers"
    mu_RpEmCount.Month1 = 0
    mu_RpEmCount.Month2 = 0
    mu_RpEmCount.Month3 = 0

    lo_Cmd.Connection = go_Company.Connection

    ' Ids for the state UI contribution (Fui anchor) and the E & T assessment (UIFHI anchor), both
    ' looked up in the same PyAddup result.
    li_DedId_UI = clsCoDed.GetId(DedAnchor.Fui, "HI")
    li_DedId_Trusts = clsCoDed.GetId(DedAnchor.UIFHI, "HI")

    lo_Ded_UI = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)

    lu_RpTax = New RpTaxType
    lu_RpTax.Verbiage = "6. Total wages paid this quarter"
    lu_RpTax.Amount = lo_Ded_UI.DedData(li_DedId_UI).Subject
    lu_RpTax.Action = ppLineAction.None
    mo_RpTaxAL.Add(lu_RpTax)

    lu_RpTax = New RpTaxType
    ' The label shows the wage base from the UI deduction data as currency, so 56700 appears as
    ' "$56,700.00".
    lu_RpTax.Verbiage = "7. Less wages paid in excess of " & Format(lo_Ded_UI.DedData(li_DedId_UI).Wagebase, "$#,##0.00")
    lu_RpTax.Amount = lo_Ded_UI.DedData(li_DedId_UI).Subject - lo_Ded_UI.DedData(li_DedId_UI).Pot
    lu_RpTax.Action = ppLineAction.None
    mo_RpTaxAL.Add(lu_RpTax)

    lu_RpTax = New RpTaxType
    lu_RpTax.Verbiage = "8. Net taxable wages"
    lu_RpTax.Amount = lo_Ded_UI.DedData(li_DedId_UI).Pot
    lu_RpTax.Action = ppLineAction.None
    mo_RpTaxAL.Add(lu_RpTax)

    lu_RpTax = New RpTaxType
    lu_RpTax.Verbiage = "9. Contributions due at " & Format(lo_Ded_UI.DedData(li_DedId_UI).Rate, "#0.00####\%")
    lu_RpTax.Amount = lo_Ded_UI.DedData(li_DedId_UI).Amount
    lu_RpTax.Action = ppLineAction.Add
    mo_RpTaxAL.Add(lu_RpTax)

    lu_RpTax = New RpTaxType
    lu_RpTax.Verbiage = "10. E & T assessment due at: " & Format(lo_Ded_UI.DedData(li_DedId_Trusts).Rate, "#0.00####\%")
    lu_RpTax.Amount = lo_Ded_UI.DedData(li_DedId_Trusts).Amount
    lu_RpTax.Action = ppLineAction.Add
    mo_RpTaxAL.Add(lu_RpTax)

    lu_RpTax = New RpTaxType
    lu_RpTax.Verbiage = "11. Amount due"
    lu_RpTax.Amount = 0D
    lu_RpTax.Action = ppLineAction.Total
    mo_RpTaxAL.Add(lu_RpTax)

    lu_RpTax = New RpTaxType
    lu_RpTax.Verbiage = "12. Overpayment"
    ' Overpayment is the only line marked Subtract.
    lu_RpTax.Action = ppLineAction.Subtract
    ' Sums the payment-line amounts of valid tax payments for Hawaii state UI whose QuarterApply
    ' equals the report quarter.
    lo_Cmd.CommandText = "SELECT Sum([Amount]) AS Total " & _
                         "FROM aCoDpoLine INNER JOIN (aCoDpo INNER JOIN (aPmt INNER JOIN aPmtLine ON aPmt.Id = " & _
                         "aPmtLine.IdPmt) ON aCoDpo.Id = aPmt.IdCoDpo) ON aCoDpoLine.Id = aPmtLine.IdCoDpoLine " & _
                         "WHERE aPmt.Status = " & Data.PmtStatus.Valid & _
                         " AND aCoDpo.Anchor = " & Data.PayType.Tax & _
                         " AND aCoDpo.TaxState = 'HI'" & _
                         " AND aCoDpoLine.Anchor = " & TaxAnchor.tx_HI_StateUI & _
                         " AND aPmt.QuarterApply = " & cGen.Quarter(go_RpController.DateEnd)
    ' A SQL Sum over no matching rows returns NULL, read as DBNull, so the amount falls back to
    ' zero. Otherwise the query runs a second time to read the sum.
    If IsDBNull(lo_Cmd.ExecuteScalar) Then
      lu_RpTax.Amount = 0D
    Else
      lu_RpTax.Amount = lo_Cmd.ExecuteScalar
    End If
    mo_RpTaxAL.Add(lu_RpTax)

    lu_RpTax = New RpTaxType
    lu_RpTax.Verbiage = "13. Adjusted contributions due"
    lu_RpTax.Amount = 0D
    lu_RpTax.Action = ppLineAction.Total
    mo_RpTaxAL.Add(lu_RpTax)

    lu_RpTax = New RpTaxType
    lu_RpTax.Verbiage = "14. Penalty and Interest"
    lu_RpTax.Amount = 0D
    lu_RpTax.Action = ppLineAction.Add
    mo_RpTaxAL.Add(lu_RpTax)

    lu_RpTax = New RpTaxType
    lu_RpTax.Verbiage = "15. Total payment due"
    lu_RpTax.Amount = 0D
    lu_RpTax.Action = ppLineAction.Total
    mo_RpTaxAL.Add(lu_RpTax)


  End Sub

End Class
