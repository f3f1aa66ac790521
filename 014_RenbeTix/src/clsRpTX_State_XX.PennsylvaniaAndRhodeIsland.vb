' Prints the Pennsylvania quarterly wage report in two layouts, and builds and prints the Rhode
' Island quarterly tax summary, all through shared class state. Both Pennsylvania page handlers
' walk mo_RpWageAL from go_RpController.PrintIndex. They treat the last entry as the report totals
' and each earlier entry as one employee, and keep setting HasMorePages until the index passes the
' second-to-last entry. The Rhode Island path runs in order: RI_TX17_Generate fills mo_RpTaxAL and
' resets mu_RpEmCount, RI_TX17_GenerateFinal loads the monthly employee counts and resets the
' controller's page and index, and RI_TX17_PrintWork draws both on page 1. Form positions are
' offset by the controller's LeftRight and UpDown settings.
Option Strict On

#Region " Imports "

Imports Microsoft.VisualBasic

#End Region

Partial Public Class clsRpTX_State_XX

#Region " Pennsylvania "

  ''' <summary>
  ''' Fills one page of the preprinted form: header fields, up to 20 employee rows starting at
  ''' PrintIndex, the page total and page numbering. PrintIndex lives on the controller, so each
  ''' call resumes where the previous page stopped; on entry it must point at the first unprinted
  ''' employee, and the last entry of mo_RpWageAL must be the totals record.
  ''' </summary>
  Private Shared Sub PA_UC2A_PrintForm(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

    '-- Get settings from company
    Dim lo_Font As Font = go_RpController.BodyFont
    Dim lo_Brush As New SolidBrush(Color.Black)
    Dim lb_LineDisplayed As Boolean

    Const sc_LineHeight As Single = 27
    Dim lc_LineWidth As Decimal
    Dim li_Height As Integer = CInt(lo_Font.GetHeight(PArgs.Graphics))

    Dim ls_Text As String
    Dim lx_Left As Single = 0
    Dim lx_Right As Single
    Dim ly_Top As Single = 0
    Dim ly_Line As Single
    Dim ls2_Text As String
    Dim li_Pos As Integer
    Dim li_Counter As Integer
    Dim ls_LeftText As String
    Dim ls_RightText As String

    ' Every drawn position adds these controller offsets, so one adjustment moves the whole page.
    lx_Left += go_RpController.LeftRight

    ly_Top += go_RpController.UpDown

    ' Defaults to this being the last page; only the 20-row break below turns it on.
    PArgs.HasMorePages = False

    '-- Handle a page pause before printing
    If go_RpController.PagePause Then
      ' With PagePause the user confirms each page; answering No flags the controller as canceled
      ' and cancels the print job before anything is drawn.
      If MessageBox.Show("Are you ready to print page number " & go_RpController.PageNumber & _
          "?", "Print " & go_RpController.Title, MessageBoxButtons.YesNo, _
          MessageBoxIcon.Question) = DialogResult.No Then
        go_RpController.PrintIsCanceled = True
        PArgs.Cancel = True
        Exit Sub
      End If
    End If

    With PArgs.Graphics
      ' The employer header is filled when FormOV is chosen, or under FormOptionCont on every page
      ' after the first; otherwise those fields are left blank.
      If go_RpController.FormOption = Support.cEnumB.RpFormOption.FormOV _
          Or (go_RpController.FormOptionCont And go_RpController.PageNumber <> 1) Then
        '-- OV Employer
        '-- Employer name
        ly_Line = ly_Top + (sc_LineHeight * 7)
        .DrawString(go_Company.Name, lo_Font, lo_Brush, 40 + lx_Left, ly_Line)
        ' The account from clsCoState is formatted with PA_FormatNumber, and the formatted string,
        ' not the raw one, is what PA_GetCheckDigit receives.
        ls_Text = clsCoState.GetAccountUI("PA")
        ls_Text = PA_FormatNumber(ls_Text)
        .DrawString(ls_Text, lo_Font, lo_Brush, 280 + lx_Left, ly_Line)
        ls_Text = PA_GetCheckDigit(ls_Text)
        .DrawString(ls_Text, lo_Font, lo_Brush, 445 + lx_Left, ly_Line)
        ' Quarter/year field: Support.cGen.Quarter of DateEnd plus one, a slash, then the
        ' four-digit year of DateEnd.
        ls_Text = CStr(Support.cGen.Quarter(go_RpController.DateEnd) + 1) & "/" & Format(go_RpController.DateEnd, "yyyy")
        .DrawString(ls_Text, lo_Font, lo_Brush, 475 + lx_Left, ly_Line)
        ls_Text = Format(go_RpController.DateEnd, "MM/dd/yyyy")
        .DrawString(ls_Text, lo_Font, lo_Brush, 620 + lx_Left, ly_Line)
      End If

      ly_Line = ly_Top + (sc_LineHeight * 9)
      ls_Text = go_Company.GetSetting("Report:" & go_RpController.Tag, "Name", "")
      .DrawString(ls_Text, lo_Font, lo_Brush, 40 + lx_Left, ly_Line - 5)

      ly_Line = ly_Top + (sc_LineHeight * 10)

      ls_Text = go_Company.GetSetting("Report:" & go_RpController.Tag, "Telephone", "")
      .DrawString(ls_Text, lo_Font, lo_Brush, 40 + lx_Left, ly_Line - 5)

      '-- Total Pages
      ls_Text = CStr(mu_RpData.TotalPages)
      .DrawString(ls_Text, lo_Font, lo_Brush, 410 + lx_Left, ly_Line)

      '-- Total Employees
      ls_Text = CStr(mo_RpWageAL.Count - 1)
      .DrawString(ls_Text, lo_Font, lo_Brush, 560 + lx_Left, ly_Line)

      '-- Total subject wages
      Dim lr_Wages As RpWageType
      ' The trailing entry supplies the report-wide subject wages, right-aligned so the text ends
      ' at x 220 + lx_Left: the width from MeasureString is subtracted from that edge.
      lr_Wages = CType(mo_RpWageAL(mo_RpWageAL.Count - 1), RpWageType)
      ls_Text = Format$(lr_Wages.SubjectWages, "0.00")

      Dim lo_TEXTSIZE As SizeF
      Dim ls3_Text As String
      Dim lx_Width As Single
      lo_TEXTSIZE = PArgs.Graphics.MeasureString(ls_Text, lo_Font)
      lx_Width = lo_TEXTSIZE.Width
      .DrawString(ls_Text, lo_Font, lo_Brush, 220 + lx_Left - lx_Width, _
          ly_Top + (sc_LineHeight * 13) - 8)

      '-- Employee Data
      '-- Subject wages
      ly_Line = ly_Top + (sc_LineHeight * 16)
      Dim lc_Total As Decimal = 0

      ' Prints employees from PrintIndex up to index Count - 2, never reaching the totals entry;
      ' with no employees (Count 1) the loop is skipped and the page shows only headers and a zero
      ' total.
      While go_RpController.PrintIndex <= mo_RpWageAL.Count - 2
        lr_Wages = CType(mo_RpWageAL(go_RpController.PrintIndex), RpWageType)
        '-- SSAN
        ls_Text = lr_Wages.SSAN.Replace("-", "")
        .DrawString(ls_Text, lo_Font, lo_Brush, 50 + lx_Left, ly_Line)

        '-- First name
        ls_Text = ""
        ' Only the upper-cased initial of the first and middle names is printed; an empty name
        ' prints nothing.
        If lr_Wages.FirstName.Length > 0 Then
          ls_Text = lr_Wages.FirstName.Substring(0, 1).ToUpper
        End If
        .DrawString(ls_Text, lo_Font, lo_Brush, 210 + lx_Left, ly_Line)

        '-- Middle name
        ls_Text = ""
        If lr_Wages.MiddleName.Length > 0 Then
          ls_Text = lr_Wages.MiddleName.Substring(0, 1).ToUpper
        End If
        .DrawString(ls_Text, lo_Font, lo_Brush, 235 + lx_Left, ly_Line)

        '-- Last name
        ls_Text = lr_Wages.LastName.ToUpper
        .DrawString(ls_Text, lo_Font, lo_Brush, 265 + lx_Left, ly_Line)

        '-- Subject wages decimal
        ls_Text = Format(lr_Wages.SubjectWages, "0.00")
        li_Pos = ls_Text.IndexOf(".")
        ls_LeftText = ls_Text.Substring(0, li_Pos)
        lo_TEXTSIZE = PArgs.Graphics.MeasureString(ls_LeftText, lo_Font)
        lx_Width = lo_TEXTSIZE.Width

        ls_RightText = ls_Text.Substring(li_Pos + 1)
        .DrawString(ls_LeftText, lo_Font, lo_Brush, 680 + lx_Left - lx_Width, ly_Line)
        .DrawString(ls_RightText, lo_Font, lo_Brush, 710 + lx_Left, ly_Line)

        '-- Weeks
        ls_Text = CStr(Support.cGen.Round(lr_Wages.Weeks, Support.cEnum.Round.zHalfEven))
        lo_TEXTSIZE = PArgs.Graphics.MeasureString(ls_Text, lo_Font)
        lx_Width = lo_TEXTSIZE.Width
        .DrawString(ls_Text, lo_Font, lo_Brush, 775 + lx_Left - lx_Width, ly_Line)

        lc_Total += lr_Wages.SubjectWages

        ly_Line += sc_LineHeight
        li_Counter += 1
        go_RpController.PrintIndex += 1

        If li_Counter >= 20 Then
          PArgs.HasMorePages = True
          Exit While
        End If

      End While


      '-- Totals
      ls_Text = Format(lc_Total, "0.00")
      li_Pos = ls_Text.IndexOf(".")
      ls_LeftText = ls_Text.Substring(0, li_Pos)
      lo_TEXTSIZE = PArgs.Graphics.MeasureString(ls_LeftText, lo_Font)
      lx_Width = lo_TEXTSIZE.Width

      ls_RightText = ls_Text.Substring(li_Pos + 1)
      .DrawString(ls_LeftText, lo_Font, lo_Brush, 680 + lx_Left - lx_Width, ly_Top + (sc_LineHeight * 37) - 10)
      .DrawString(ls_RightText, lo_Font, lo_Brush, 710 + lx_Left, ly_Top + (sc_LineHeight * 37) - 10)

      '-- Page number
      ls_Text = CStr(go_RpController.PageNumber)
      .DrawString(ls_Text, lo_Font, lo_Brush, 315 + lx_Left, ly_Top + (sc_LineHeight * 38) - 15)

      '-- Total pages
      ls_Text = CStr(mu_RpData.TotalPages)
      .DrawString(ls_Text, lo_Font, lo_Brush, 365 + lx_Left, ly_Top + (sc_LineHeight * 38) - 15)

    End With

    '-- Handle a page pause after printing
    If Not go_RpController.IsDisplayed And go_RpController.PagePause Then
      PArgs.HasMorePages = False
    End If

    '-- Exit conditions
    If go_RpController.PrintIndex > mo_RpWageAL.Count - 2 Then
      PArgs.HasMorePages = False
    End If

  End Sub

  ''' <summary>
  ''' Draws a plain-paper version of the form in a fixed-pitch font, printing every label as well as
  ''' every value on a grid of character columns and text rows. It takes up to 30 employees per page
  ''' from PrintIndex, as PA_UC2A_PrintForm does, and reads the page count from
  ''' mu_RpData.TotalPages_Alt.
  ''' </summary>
  Private Shared Sub PA_UC2A_PrintFacsimile(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

    ' Column n sits at lx_Left + 10n, so column 33 is lx_Left + 330; row n sits at ly_Line +
    ' 16.6667n.
    Const sc_CharWidth As Single = 10
    Const sc_LineHeight As Single = 16.6667!

    Dim li_Pos As Integer
    Dim ls_LeftText As String
    Dim ls_RightText As String

    ' Created here rather than taken from the controller, and disposed together with the brush at
    ' the end.
    Dim lo_Font As New Font("Courier New", 10, FontStyle.Regular)

    Dim lo_Brush As New SolidBrush(Color.Black)
    Dim lb_LineDisplayed As Boolean

    ' Base shift of the whole grid, added to the controller's LeftRight and UpDown adjustments.
    Const sc_OffsetHor As Single = -10 ' Additional left shift
    Const sc_OffsetVert As Single = 0 ' Additional Up shift

    Dim lc_LineWidth As Decimal

    Dim ls_Text As String
    Dim lx_Left As Single = sc_OffsetHor
    Dim lx_Right As Single
    Dim ly_Line As Single = sc_OffsetVert
    Dim ls2_Text As String
    Dim lr_Wages As RpWageType

    lx_Left += go_RpController.LeftRight
    ly_Line += go_RpController.UpDown

    PArgs.HasMorePages = False

    With PArgs.Graphics
      '-- Test marks
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "XXX", lx_Left + sc_CharWidth * 4, ly_Line + sc_LineHeight * 1, sc_CharWidth)

      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "XXX", lx_Left + sc_CharWidth * 75, ly_Line + sc_LineHeight * 1, sc_CharWidth)

      '-- Form title
      ls_Text = "PA FORM UC-2A EMPLOYER'S QUARTERLY REPORT OF WAGES PAID TO EACH EMPLOYEE"
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, ls_Text, lx_Left + sc_CharWidth * 5, ly_Line + sc_LineHeight * 3, sc_CharWidth)

      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "EMPLOYER", lx_Left + sc_CharWidth * 1, ly_Line + sc_LineHeight * 6, sc_CharWidth)
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "NAME", lx_Left + sc_CharWidth * 1, ly_Line + sc_LineHeight * 7, sc_CharWidth)

      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "XXX", lx_Left + sc_CharWidth * 19, ly_Line + sc_LineHeight * 6, sc_CharWidth)


      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "EMPLOYER", lx_Left + sc_CharWidth * 33, ly_Line + sc_LineHeight * 6, sc_CharWidth)
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "PA UC ACCOUNT", lx_Left + sc_CharWidth * 33, ly_Line + sc_LineHeight * 7, sc_CharWidth)

      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "CHK", lx_Left + sc_CharWidth * 49, ly_Line + sc_LineHeight * 6, sc_CharWidth)
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "DGT", lx_Left + sc_CharWidth * 49, ly_Line + sc_LineHeight * 7, sc_CharWidth)

      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "QUARTER/YEAR", lx_Left + sc_CharWidth * 55, ly_Line + sc_LineHeight * 6, sc_CharWidth)
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "Q/YYYY", lx_Left + sc_CharWidth * 59, ly_Line + sc_LineHeight * 7, sc_CharWidth)

      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "QUARTER END", lx_Left + sc_CharWidth * 70, ly_Line + sc_LineHeight * 6, sc_CharWidth)
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "MM/DD/YYYY", lx_Left + sc_CharWidth * 71, ly_Line + sc_LineHeight * 7, sc_CharWidth)

      ' Names are upper-cased and cut to the field width: 30 characters for the company and
      ' preparer names, 15 for the telephone.
      ls_Text = go_Company.Name.ToUpper
      If ls_Text.Length > 30 Then
        ls_Text = ls_Text.Substring(0, 30)
      End If
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, ls_Text, lx_Left + sc_CharWidth * 1, ly_Line + sc_LineHeight * 10, sc_CharWidth)

      ' Same sequence as the form layout: the check digit is computed from the formatted account
      ' string.
      ls_Text = clsCoState.GetAccountUI("PA")
      ls_Text = PA_FormatNumber(ls_Text)
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, ls_Text, lx_Left + sc_CharWidth * 33, ly_Line + sc_LineHeight * 10, sc_CharWidth)

      ls_Text = PA_GetCheckDigit(ls_Text)
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, ls_Text, lx_Left + sc_CharWidth * 50, ly_Line + sc_LineHeight * 10, sc_CharWidth)

      ls_Text = CStr(Support.cGen.Quarter(go_RpController.DateEnd) + 1) & "/" & Format(go_RpController.DateEnd, "yyyy")
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, ls_Text, lx_Left + sc_CharWidth * 59, ly_Line + sc_LineHeight * 10, sc_CharWidth)

      ls_Text = Format(go_RpController.DateEnd, "MM/dd/yyyy")
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, ls_Text, lx_Left + sc_CharWidth * 71, ly_Line + sc_LineHeight * 10, sc_CharWidth)

      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "PREPARER NAME", lx_Left + sc_CharWidth * 1, ly_Line + sc_LineHeight * 14, sc_CharWidth)
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "PREPARER TELEPHONE", lx_Left + sc_CharWidth * 1, ly_Line + sc_LineHeight * 15, sc_CharWidth)

      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "TOTAL", lx_Left + sc_CharWidth * 34, ly_Line + sc_LineHeight * 14, sc_CharWidth)
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "PAGES", lx_Left + sc_CharWidth * 34, ly_Line + sc_LineHeight * 15, sc_CharWidth)

      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "TOTAL", lx_Left + sc_CharWidth * 42, ly_Line + sc_LineHeight * 14, sc_CharWidth)
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "EMPLOYEES", lx_Left + sc_CharWidth * 42, ly_Line + sc_LineHeight * 15, sc_CharWidth)

      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "PLANT", lx_Left + sc_CharWidth * 53, ly_Line + sc_LineHeight * 14, sc_CharWidth)
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "NUMBER", lx_Left + sc_CharWidth * 53, ly_Line + sc_LineHeight * 15, sc_CharWidth)

      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "GROSS WAGES", lx_Left + sc_CharWidth * 65, ly_Line + sc_LineHeight * 14, sc_CharWidth)
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "SUM OF ALL PAGES", lx_Left + sc_CharWidth * 65, ly_Line + sc_LineHeight * 15, sc_CharWidth)


      ls_Text = go_Company.GetSetting("Report:" & go_RpController.Tag, "Name", "").ToUpper
      If ls_Text.Length > 30 Then
        ls_Text = ls_Text.Substring(0, 30)
      End If
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, ls_Text, lx_Left + sc_CharWidth * 1, ly_Line + sc_LineHeight * 18, sc_CharWidth)

      ls_Text = go_Company.GetSetting("Report:" & go_RpController.Tag, "Telephone", "").ToUpper
      If ls_Text.Length > 15 Then
        ls_Text = ls_Text.Substring(0, 15)
      End If
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, ls_Text, lx_Left + sc_CharWidth * 1, ly_Line + sc_LineHeight * 19, sc_CharWidth)

      ' The page count comes from TotalPages_Alt instead of the TotalPages the form layout uses;
      ' the two layouts hold 30 and 20 rows per page.
      ls_Text = CStr(mu_RpData.TotalPages_Alt)
      clsRpSupport.PrintOddSpacing_Right(PArgs, lo_Font, lo_Brush, ls_Text, lx_Left + sc_CharWidth * 38, ly_Line + sc_LineHeight * 18, sc_CharWidth)

      ' Count - 1 excludes the trailing totals entry, whose SubjectWages is the report gross drawn
      ' next.
      ls_Text = CStr(mo_RpWageAL.Count - 1)
      clsRpSupport.PrintOddSpacing_Right(PArgs, lo_Font, lo_Brush, ls_Text, lx_Left + sc_CharWidth * 46, ly_Line + sc_LineHeight * 18, sc_CharWidth)


      lr_Wages = CType(mo_RpWageAL(mo_RpWageAL.Count - 1), RpWageType)
      ls_Text = Format$(lr_Wages.SubjectWages, "0.00")
      clsRpSupport.PrintOddSpacing_Right(PArgs, lo_Font, lo_Brush, ls_Text, lx_Left + sc_CharWidth * 81, ly_Line + sc_LineHeight * 18, sc_CharWidth)

      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "EMPLOYEE", lx_Left + sc_CharWidth * 1, ly_Line + sc_LineHeight * 22, sc_CharWidth)
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "SSN", lx_Left + sc_CharWidth * 1, ly_Line + sc_LineHeight * 23, sc_CharWidth)
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "EMPLOYEE NAME", lx_Left + sc_CharWidth * 13, ly_Line + sc_LineHeight * 22, sc_CharWidth)
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "FIRST", lx_Left + sc_CharWidth * 13, ly_Line + sc_LineHeight * 23, sc_CharWidth)
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "M", lx_Left + sc_CharWidth * 28, ly_Line + sc_LineHeight * 23, sc_CharWidth)
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "LAST", lx_Left + sc_CharWidth * 32, ly_Line + sc_LineHeight * 23, sc_CharWidth)

      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "XXX", lx_Left + sc_CharWidth * 50, ly_Line + sc_LineHeight * 22, sc_CharWidth)

      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "EMPLOYEE", lx_Left + sc_CharWidth * 65, ly_Line + sc_LineHeight * 22, sc_CharWidth)
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "WAGES", lx_Left + sc_CharWidth * 68, ly_Line + sc_LineHeight * 23, sc_CharWidth)

      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "CREDIT", lx_Left + sc_CharWidth * 75, ly_Line + sc_LineHeight * 22, sc_CharWidth)
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "WEEKS", lx_Left + sc_CharWidth * 76, ly_Line + sc_LineHeight * 23, sc_CharWidth)

      Dim li_Count As Integer
      Dim li_Counter As Integer
      Dim lc_Total As Decimal = 0
      ' li_Count places each row (row 26 + li_Count) and triggers the page break, while
      ' li_Counter, advanced in step, is printed as the page's employee count; both start at 0 on
      ' every call.
      li_Counter = 0
      While go_RpController.PrintIndex <= mo_RpWageAL.Count - 2
        lr_Wages = CType(mo_RpWageAL(go_RpController.PrintIndex), RpWageType)

        ls_Text = lr_Wages.SSAN.Replace("-", "")
        ' Row y is ly_Line + 16.6667 × (26 + li_Count): the first row at about 433.3, the 30th
        ' (li_Count 29) at about 916.7.
        clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, ls_Text, lx_Left + sc_CharWidth * 1, ly_Line + sc_LineHeight * 26 + sc_LineHeight * li_Count, sc_CharWidth)

        ls_Text = lr_Wages.FirstName.ToUpper
        If ls_Text.Length > 12 Then
          ls_Text = ls_Text.Substring(0, 12)
        End If
        clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, ls_Text, lx_Left + sc_CharWidth * 13, ly_Line + sc_LineHeight * 26 + sc_LineHeight * li_Count, sc_CharWidth)

        ' The middle name is cut to its first letter; an empty one stays empty.
        ls_Text = lr_Wages.MiddleName.ToUpper
        If ls_Text.Length > 1 Then
          ls_Text = ls_Text.Substring(0, 1)
        End If
        clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, ls_Text, lx_Left + sc_CharWidth * 28, ly_Line + sc_LineHeight * 26 + sc_LineHeight * li_Count, sc_CharWidth)

        ' Last name and suffix are joined with a space, hyphens, commas and periods become spaces,
        ' and the result is cut to 20 characters: SMITH-JONES with suffix JR. becomes "SMITH JONES
        ' JR " (15 characters). An empty suffix leaves a trailing space.
        ls_Text = lr_Wages.LastName.ToUpper & " " & lr_Wages.Suffix.ToUpper
        ls_Text = ls_Text.Replace("-", " ")
        ls_Text = ls_Text.Replace(",", " ")
        ls_Text = ls_Text.Replace(".", " ")
        If ls_Text.Length > 20 Then
          ls_Text = ls_Text.Substring(0, 20)
        End If
        clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, ls_Text, lx_Left + sc_CharWidth * 32, ly_Line + sc_LineHeight * 26 + sc_LineHeight * li_Count, sc_CharWidth)

        ls_Text = Format$(lr_Wages.SubjectWages, "0.00")
        clsRpSupport.PrintOddSpacing_Right(PArgs, lo_Font, lo_Brush, ls_Text, lx_Left + sc_CharWidth * 73, ly_Line + sc_LineHeight * 26 + sc_LineHeight * li_Count, sc_CharWidth)

        ls_Text = CStr(Support.cGen.Round(lr_Wages.Weeks, Support.cEnum.Round.zHalfEven))
        clsRpSupport.PrintOddSpacing_Right(PArgs, lo_Font, lo_Brush, ls_Text, lx_Left + sc_CharWidth * 79, ly_Line + sc_LineHeight * 26 + sc_LineHeight * li_Count, sc_CharWidth)

        lc_Total += lr_Wages.SubjectWages
        li_Counter += 1
        li_Count += 1
        go_RpController.PrintIndex += 1

        ' Thirty rows fill rows 26 through 55, just above row 56; reaching 30 sets HasMorePages
        ' and leaves PrintIndex on the next employee.
        If li_Count >= 30 Then
          PArgs.HasMorePages = True
          Exit While
        End If
      End While

      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "XX", lx_Left + sc_CharWidth * 55, ly_Line + sc_LineHeight * 56, sc_CharWidth)

      ' The footer covers this page only: its employee count and wage total, then "PAGE n OF m" on
      ' row 60.
      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "EMPLOYEES THIS PAGE:", lx_Left + sc_CharWidth * 1, ly_Line + sc_LineHeight * 58, sc_CharWidth)
      ls_Text = CStr(li_Counter)
      clsRpSupport.PrintOddSpacing_Right(PArgs, lo_Font, lo_Brush, ls_Text, lx_Left + sc_CharWidth * 29, ly_Line + sc_LineHeight * 58, sc_CharWidth)

      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "TOTAL WAGES THIS PAGE:", lx_Left + sc_CharWidth * 35, ly_Line + sc_LineHeight * 58, sc_CharWidth)
      ls_Text = Format$(lc_Total, "0.00")
      li_Pos = ls_Text.IndexOf(".")
      clsRpSupport.PrintOddSpacing_Right(PArgs, lo_Font, lo_Brush, ls_Text, lx_Left + sc_CharWidth * 73, ly_Line + sc_LineHeight * 58, sc_CharWidth)

      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "XXX", lx_Left + sc_CharWidth * 76, ly_Line + sc_LineHeight * 59, sc_CharWidth)

      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "XXX", lx_Left + sc_CharWidth * 4, ly_Line + sc_LineHeight * 60, sc_CharWidth)

      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "PAGE", lx_Left + sc_CharWidth * 35, ly_Line + sc_LineHeight * 60, sc_CharWidth)
      ls_Text = CStr(go_RpController.PageNumber)
      clsRpSupport.PrintOddSpacing_Right(PArgs, lo_Font, lo_Brush, ls_Text, lx_Left + sc_CharWidth * 43, ly_Line + sc_LineHeight * 60, sc_CharWidth)

      clsRpSupport.PrintOddSpacing(PArgs, lo_Font, lo_Brush, "OF", lx_Left + sc_CharWidth * 44, ly_Line + sc_LineHeight * 60, sc_CharWidth)
      ls_Text = CStr(mu_RpData.TotalPages_Alt)
      clsRpSupport.PrintOddSpacing_Right(PArgs, lo_Font, lo_Brush, ls_Text, lx_Left + sc_CharWidth * 50, ly_Line + sc_LineHeight * 60, sc_CharWidth)


    End With

    '-- Exit conditions
    If go_RpController.PrintIndex > mo_RpWageAL.Count - 2 Then
      PArgs.HasMorePages = False
    End If

    lo_Font.Dispose()
    lo_Brush.Dispose()

  End Sub

  ''' <summary>
  ''' Builds the Rhode Island tax lines. It looks up the ES, JDF, RE and TDI deduction ids for RI,
  ''' accumulates payroll over the controller's date range with clsRpTax.PyAddup, and appends ten
  ''' RpTaxType lines to mo_RpTaxAL in print order. It also starts a fresh mu_RpEmCount with zero
  ''' monthly counts, which RI_TX17_GenerateFinal fills later.
  ''' </summary>
  Private Shared Sub RI_TX17_Generate()

    Dim lo_OleDbCommand As OleDb.OleDbCommand
    Dim li_ESId As Integer
    Dim li_JDFId As Integer
    Dim li_REId As Integer
    Dim li_TDIId As Integer
    Dim lr_AddUp As clsRpTax.PyAddupType
    Dim lr_Tax As RpTaxType
    Dim lr_Tax1 As RpTaxType
    Dim lr_EmCount As RpEmCountType

    lr_EmCount = New RpEmCountType
    mu_RpEmCount = lr_EmCount
    mu_RpEmCount.Verbiage = "A. Number of employees"
    mu_RpEmCount.Month1 = 0
    mu_RpEmCount.Month2 = 0
    mu_RpEmCount.Month3 = 0

    '-- Create the output recordset
    lo_OleDbCommand = New OleDb.OleDbCommand
    lo_OleDbCommand.Connection = go_Company.Connection

    '-- Get Ids
    li_ESId = clsCoDed.GetId(Support.cEnum.DedAnchor.TaxES, "RI")
    li_JDFId = clsCoDed.GetId(Support.cEnum.DedAnchor.TaxJDF, "RI")
    li_REId = clsCoDed.GetId(Support.cEnum.DedAnchor.TaxRE, "RI")
    li_TDIId = clsCoDed.GetId(Support.cEnum.DedAnchor.TaxTDI, "RI")

    '-- Run the accumulation
    lr_AddUp = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)

    '-- Build the work area
    lr_Tax = New RpTaxType
    lr_Tax1 = lr_Tax
    lr_Tax1.Verbiage = "2. Total wages paid during the quarter"
    ' Total wages come from the ES entry's Subject; each taxable-wage line uses that tax's Pot,
    ' with its wage base in the text, e.g. "(First 12000.00)".
    lr_Tax1.Amount = lr_AddUp.DedData(li_ESId).Subject
    lr_Tax1.Action = ppLineAction.None
    mo_RpTaxAL.Add(lr_Tax1)

    lr_Tax = New RpTaxType
    lr_Tax1 = lr_Tax
    lr_Tax1.Verbiage = "3. ES Taxable wages (First " & Format$(lr_AddUp.DedData(li_ESId).Wagebase, "0.00") & ")"
    lr_Tax1.Amount = lr_AddUp.DedData(li_ESId).Pot
    lr_Tax1.Action = ppLineAction.None
    mo_RpTaxAL.Add(lr_Tax1)

    lr_Tax = New RpTaxType
    lr_Tax1 = lr_Tax
    ' The rate is shown with two to six decimals and a literal percent sign; the backslash keeps %
    ' from scaling the value, so 1.2 prints as 1.20% and 0.98765 as 0.98765%.
    lr_Tax1.Verbiage = "    ES Tax due at " & Format$(lr_AddUp.DedData(li_ESId).Rate, "#0.00####\%")
    lr_Tax1.Amount = lr_AddUp.DedData(li_ESId).Amount
    ' Tax-due lines carry Action Add; the total-wages and taxable-wage lines carry None.
    lr_Tax1.Action = ppLineAction.Add
    mo_RpTaxAL.Add(lr_Tax1)

    lr_Tax = New RpTaxType
    lr_Tax1 = lr_Tax
    lr_Tax1.Verbiage = "6. JDF Taxable wages (First " & Format$(lr_AddUp.DedData(li_JDFId).Wagebase, "0.00") & ")"
    lr_Tax1.Amount = lr_AddUp.DedData(li_JDFId).Pot
    lr_Tax1.Action = ppLineAction.None
    mo_RpTaxAL.Add(lr_Tax1)

    lr_Tax = New RpTaxType
    lr_Tax1 = lr_Tax
    lr_Tax1.Verbiage = "    JDF Tax due at " & Format$(lr_AddUp.DedData(li_JDFId).Rate, "#0.00####\%")
    lr_Tax1.Amount = lr_AddUp.DedData(li_JDFId).Amount
    lr_Tax1.Action = ppLineAction.Add
    mo_RpTaxAL.Add(lr_Tax1)


    lr_Tax = New RpTaxType
    lr_Tax1 = lr_Tax
    lr_Tax1.Verbiage = "9. Reemp Taxable wages (First " & Format$(lr_AddUp.DedData(li_REId).Wagebase, "0.00") & ")"
    lr_Tax1.Amount = lr_AddUp.DedData(li_REId).Pot
    lr_Tax1.Action = ppLineAction.None
    mo_RpTaxAL.Add(lr_Tax1)

    lr_Tax = New RpTaxType
    lr_Tax1 = lr_Tax
    lr_Tax1.Verbiage = "    Reemp Tax due at " & Format$(lr_AddUp.DedData(li_REId).Rate, "#0.00####\%")
    lr_Tax1.Amount = lr_AddUp.DedData(li_REId).Amount
    lr_Tax1.Action = ppLineAction.Add
    mo_RpTaxAL.Add(lr_Tax1)

    lr_Tax = New RpTaxType
    lr_Tax1 = lr_Tax
    lr_Tax1.Verbiage = "12. TDI Taxable wages (First " & Format$(lr_AddUp.DedData(li_TDIId).Wagebase, "0.00") & ")"
    lr_Tax1.Amount = lr_AddUp.DedData(li_TDIId).Pot
    lr_Tax1.Action = ppLineAction.None
    mo_RpTaxAL.Add(lr_Tax1)

    lr_Tax = New RpTaxType
    lr_Tax1 = lr_Tax
    lr_Tax1.Verbiage = "    TDI Tax due at " & Format$(lr_AddUp.DedData(li_TDIId).Rate, "#0.00####\%")
    lr_Tax1.Amount = lr_AddUp.DedData(li_TDIId).Amount
    lr_Tax1.Action = ppLineAction.Add
    mo_RpTaxAL.Add(lr_Tax1)

    lr_Tax = New RpTaxType
    lr_Tax1 = lr_Tax
    ' The summary line carries Action Total with Amount left at 0; the four Add lines above hold
    ' the tax amounts.
    lr_Tax1.Verbiage = "15. Total ES, JDF, RE, TDI tax due"
    lr_Tax1.Amount = 0
    lr_Tax1.Action = ppLineAction.Total
    mo_RpTaxAL.Add(lr_Tax1)

  End Sub

  ''' <summary>
  ''' Loads the three monthly employee counts for the ending quarter from per-year company settings,
  ''' fixes the report at one page, and resets the controller's page number and print index for
  ''' printing. It must run after RI_TX17_Generate, which creates mu_RpEmCount.
  ''' </summary>
  Private Shared Sub RI_TX17_GenerateFinal()

    '-- Get settings from company
    Dim ls_Section As String = "TX_" & go_RpController.State & "_StateUI"
    Dim ls_Prefix As String
    ls_Prefix = "Qtr " & CStr(Support.cGen.Quarter(go_RpController.DateEnd)) & " "

    mu_RpEmCount.Month1 = CInt(go_Company.GetSettingYear("Report:" & ls_Section, ls_Prefix & "Month 1 Employee Count", "0"))
    mu_RpEmCount.Month2 = CInt(go_Company.GetSettingYear("Report:" & ls_Section, ls_Prefix & "Month 2 Employee Count", "0"))
    mu_RpEmCount.Month3 = CInt(go_Company.GetSettingYear("Report:" & ls_Section, ls_Prefix & "Month 3 Employee Count", "0"))

    ' The summary is laid out on one page, so the report data and the controller both get
    ' TotalPages 1.
    mu_RpData.TotalPages = 1
    go_RpController.TotalPages = mu_RpData.TotalPages
    '-- Setup the controller
    go_RpController.PageNumber = 0
    go_RpController.PrintIndex = 0

  End Sub

  ''' <summary>
  ''' Draws the Rhode Island summary starting at ar_Y: a month-heading row, the three employee
  ''' counts, then each mo_RpTaxAL line with its amount right-aligned. Nothing is drawn unless the
  ''' controller is on page 1.
  ''' </summary>
  Private Shared Sub RI_TX17_PrintWork(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs, ByVal ar_Y As Single)
    Dim li_Height, li_Height2 As Integer

    Dim lo_HeadingFont, lo_BodyFont As Font
    Dim lo_Brush As Brush
    Dim lx_Points(15) As Single 'Points for Right Justified
    lo_HeadingFont = go_RpController.HeadingFont
    lo_BodyFont = go_RpController.BodyFont
    lo_Brush = New SolidBrush(Color.Black)

    '-- Get the list fonts
    li_Height = CInt(lo_HeadingFont.GetHeight(PArgs.Graphics))
    li_Height2 = CInt(lo_BodyFont.GetHeight(PArgs.Graphics))

    '-- Setup the pixel positions
    Dim lx_OneLine As Single
    ' Horizontal spans scale with page width up to a factor of 1. A PageWidth of 600 gives 0.8, so
    ' the amount column ends at PageLeft + 140 + 336; widths of 750 or more keep the full 420-unit
    ' span.
    lx_OneLine = go_RpController.PageWidth / 750
    If lx_OneLine > 1 Then
      lx_OneLine = 1
    End If
    lx_Points(0) = go_RpController.PageLeft + (140)

    lx_Points(1) = lx_Points(0) + (420 * lx_OneLine)

    ' These points are right edges: month 3 and the tax amounts share lx_Points(1), month 2 ends
    ' 80 scaled units to its left, and month 1 another 80 further left.
    lx_Points(4) = lx_Points(1)

    lx_Points(3) = lx_Points(4) - (80 * lx_OneLine)

    lx_Points(2) = lx_Points(3) - (80 * lx_OneLine)

    lx_Points(10) = go_RpController.PageLeft + (90)
    lx_Points(11) = lx_Points(10) + (200 * lx_OneLine)
    lx_Points(12) = lx_Points(11) + (320 * lx_OneLine)

    Dim lx_Right, ly_Line As Single
    Dim ls_Text As String
    Dim lo_Tax As RpTaxType
    Dim lo_TEXTSIZE As SizeF

    ly_Line = ar_Y

    With PArgs.Graphics

      If go_RpController.PageNumber = 1 Then
        '-- Slot may be changed
        ls_Text = "1st Month"
        lo_TEXTSIZE = .MeasureString(ls_Text, lo_BodyFont)
        lx_Right = lo_TEXTSIZE.Width
        ' Each value is right-aligned by subtracting its measured width from its column's right
        ' edge.
        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lx_Points(2) - lx_Right, ly_Line)

        '-- Slot may be changed
        ls_Text = "2nd Month"
        lo_TEXTSIZE = .MeasureString(ls_Text, lo_BodyFont)
        lx_Right = lo_TEXTSIZE.Width
        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lx_Points(3) - lx_Right, ly_Line)

        '-- Slot may be changed
        ls_Text = "3rd Month"
        lo_TEXTSIZE = .MeasureString(ls_Text, lo_BodyFont)
        lx_Right = lo_TEXTSIZE.Width
        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lx_Points(4) - lx_Right, ly_Line)

        ' Counts go one body line below the headings; the tax list starts two lines further down
        ' and is double-spaced.
        ly_Line += li_Height2

        .DrawString(mu_RpEmCount.Verbiage, lo_BodyFont, lo_Brush, lx_Points(0), ly_Line)

        '-- Slot may be changed
        ls_Text = CStr(mu_RpEmCount.Month1)
        lo_TEXTSIZE = .MeasureString(ls_Text, lo_BodyFont)
        lx_Right = lo_TEXTSIZE.Width
        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lx_Points(2) - lx_Right, ly_Line)

        '-- Slot may be changed
        ls_Text = CStr(mu_RpEmCount.Month2)
        lo_TEXTSIZE = .MeasureString(ls_Text, lo_BodyFont)
        lx_Right = lo_TEXTSIZE.Width
        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lx_Points(3) - lx_Right, ly_Line)

        '-- Slot may be changed
        ls_Text = CStr(mu_RpEmCount.Month3)
        lo_TEXTSIZE = .MeasureString(ls_Text, lo_BodyFont)
        lx_Right = lo_TEXTSIZE.Width
        .DrawString(ls_Text, lo_BodyFont, lo_Brush, lx_Points(4) - lx_Right, ly_Line)

        ly_Line += (li_Height2 * 2)
        ' Every line gets its verbiage at lx_Points(0) and its Amount formatted as 0.00; the
        ' Action field is not consulted here.
        For Each lo_Tax In mo_RpTaxAL
          .DrawString(lo_Tax.Verbiage, _
              lo_BodyFont, lo_Brush, lx_Points(0), ly_Line)

          ls_Text = Format$(lo_Tax.Amount, "0.00")
          lx_Right = lx_Points(1)
          lo_TEXTSIZE = .MeasureString(ls_Text, lo_BodyFont)
          lx_Right -= lo_TEXTSIZE.Width
          .DrawString(ls_Text, lo_BodyFont, lo_Brush, lx_Right, ly_Line)
          ly_Line += (li_Height2 * 2)
        Next
      End If
    End With
  End Sub

#End Region

End Class
