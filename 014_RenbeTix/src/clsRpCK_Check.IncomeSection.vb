' Draws the income, year-to-date and leave block of a check onto a print page, inside a rectangle
' the caller supplies. PrintIncSection first lays out the leave table at the bottom of the
' rectangle when the company setting allows it and the payroll has leave rows. It then prints the
' income table from the top, down to the leave table or the rectangle's bottom: one row per income
' code in aCoInc list order, with codes past the available space merged into a single "[Other]"
' row, then a totals row, then non-monetary codes if the row count allows. PrintIncTest draws
' placeholder labels in the same two places. Option Strict Off is needed for the implicit
' conversions below, such as reader fields and ArrayList items assigned to typed variables.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Drawing
Imports System.Drawing.Printing

Partial Public Class clsRpCK_Check

#Region "Print All Sections"
  ''' <summary>
  ''' Prints leave first because its top edge (ln_Y) is the lower limit for the income rows. Income
  ''' rows are then drawn one font height apart starting under the headings at ar_Y. Numbers are
  ''' right-aligned to column edges. The text font comes from the shared print setup. Company
  ''' settings and the aCoInc table are read through go_Company and its open connection. The same
  ''' OleDb command runs twice, once for monetary and once for non-monetary codes.
  ''' </summary>
  Private Shared Sub PrintIncSection(ByVal ao_Py As clsPy, _
                                     ByVal ar_X As Single, _
                                     ByVal ar_Y As Single, _
                                     ByVal ar_Width As Single, _
                                     ByVal ar_Height As Single, _
                                     ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

    Dim l_i As Integer
    Dim lo_Cmd As System.Data.OleDb.OleDbCommand
    Dim lo_DR As System.Data.OleDb.OleDbDataReader
    Dim llng_LineMax As Integer
    Dim lo_RsLv As ArrayList
    Dim lb_LvInclude As Boolean
    Dim lb_LvUseOrLose As Boolean
    Dim ynd_Rate As Decimal

    ' Indexes 0-4 hold the income columns and 5-10 the leave columns. Index 0 and index 5 are left
    ' edges for titles; all other entries are right edges that text is aligned against. Index 10
    ' is only set in use-or-lose mode.
    Dim lint_ColX(10) As Integer
    Dim lint_LineCount As Integer
    Dim lint_LineCountMax As Integer    ' Max lines in printing area
    Dim lint_LineCountFilled As Integer ' Actually filled lines in printing area
    Dim lb_IsOtherUsed As Boolean
    Dim lb_IsRoomLeft As Boolean

    Dim lb_IncludeCode As Boolean
    Dim lb_HrsCode As Boolean
    Dim ynd_CodeHrs As Decimal
    Dim ynd_RateHrsTot As Decimal
    Dim ynd_OtherHrs As Decimal
    Dim ynd_AmtTot As Decimal
    Dim ynd_YTDTot As Decimal

    Dim lb_ExistsCode As Boolean
    Dim lb_ExistsRate As Boolean
    Dim lb_ExistsCodeTot As Boolean
    Dim lb_ExistsRateTot As Boolean
    Dim lb_ExistsOtherTot As Boolean
    Dim ynd_CodeHrsTot As Decimal
    Dim ynd_RateHrsTemp As Decimal
    Dim ynd_OtherHrsTot As Decimal
    Dim ynd_AmtTemp As Decimal
    Dim ynd_YTDTemp As Decimal

    ' Setup
    Dim lint_LineCountMin As Integer    ' Min lines in printing area
    Dim lint_LineCountSec As Integer
    Dim li_ListPosition As Integer
    Dim lstr_IncAbbrev As String

    Dim lint_YTDCountSec As Integer     ' Non-monetary source code lines (total)
    Dim lint_YTDCountMon As Integer     ' Monetary lines (total)

    ' Income
    Dim lfo_Mon As clsPyInc
    Dim lfo_Lv As clsRpCK_SummaryData.LvLine
    Dim lfo_YTD As clsPyIncYTD
    Dim lfnt_Text As Font
    Dim lbrh_Text As Brush
    Dim lclr_Text As Color
    Dim lprn_Line As Pen
    Dim lclr_Line As Color

    Dim ln_Y As Single
    Dim ln_YLine As Single
    Dim ln_YNext As Single
    Dim ls_Text As String
    Dim ln_X As Single

    ' The brush and pen are created here and disposed at the end. The font comes from the shared
    ' print setup and is read again by PrintIncTest, so it is not disposed here.
    lfnt_Text = go_RpController.CkAct.PrintSetup.Font
    lclr_Text = Color.Black
    lbrh_Text = New SolidBrush(lclr_Text)
    lclr_Line = Color.Black
    lprn_Line = New Pen(lclr_Line)

    ' Calculate tabs
    lint_ColX(0) = CInt(ar_X)
    ' Income columns end at 40%, 60%, 80% and 100% of the width. For example, ar_X=100 and
    ' ar_Width=500 give right edges 300, 400, 500 and 600.
    lint_ColX(1) = CInt(ar_X) + CInt(ar_Width * 0.4)
    lint_ColX(2) = CInt(ar_X) + CInt(ar_Width * 0.6)
    lint_ColX(3) = CInt(ar_X) + CInt(ar_Width * 0.8)
    lint_ColX(4) = CInt(ar_X) + CInt(ar_Width)

    ' Lower limit for the income rows. It stays at the rectangle's bottom unless the leave block
    ' moves it up to the leave table's top.
    ln_Y = ar_Y + ar_Height

#Region "Leave"
    ' =========================================================================================================================================
    ' PRINT leave data

    If go_Company.GetSetting("Check Options", _
                  "Payroll Include Leave", "1") And _
       ao_Py.LvYTDAL.Count > 0 Then

      ' Use-or-lose adds a sixth column, so the five numeric leave columns are spaced 17.5% apart
      ' instead of 20%. The title column also narrows from 40% to 30%.
      If go_Company.GetSetting("Check Options", _
                    "Payroll Include Use-or-Lose", "0") Then
        lb_LvUseOrLose = True

        lint_ColX(5) = CInt(ar_X)
        lint_ColX(6) = CInt(ar_X) + CInt(ar_Width * 0.3)
        lint_ColX(7) = CInt(ar_X) + CInt(ar_Width * 0.475)
        lint_ColX(8) = CInt(ar_X) + CInt(ar_Width * 0.65)
        lint_ColX(9) = CInt(ar_X) + CInt(ar_Width * 0.825)
        lint_ColX(10) = CInt(ar_X) + CInt(ar_Width)
      Else
        lb_LvUseOrLose = False

        lint_ColX(5) = CInt(ar_X)
        lint_ColX(6) = CInt(ar_X) + CInt(ar_Width * 0.4)
        lint_ColX(7) = CInt(ar_X) + CInt(ar_Width * 0.6)
        lint_ColX(8) = CInt(ar_X) + CInt(ar_Width * 0.8)
        lint_ColX(9) = CInt(ar_X) + CInt(ar_Width)
      End If

      ' The leave table is anchored to the bottom. It reserves (CInt(count/2)+1) line heights, and
      ' CInt rounds halves to even. For example, 5 leave rows give CInt(2.5)=2, so 3 lines
      ' including the heading; 4 rows also give 3 lines.
      ln_YLine = ar_Y + ar_Height - lfnt_Text.GetHeight(PArgs.Graphics) * (CInt(ao_Py.LvYTDAL.Count / 2) + 1)
      ln_Y = ln_YLine
      ' Underlines sit one font height below the heading's top, at the start of the first data
      ' line.
      ln_YNext = ln_YLine + (lfnt_Text.GetHeight(PArgs.Graphics))

      ' PRINT leave titles
      ls_Text = "Leave"
      PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, lint_ColX(5), ln_YLine)
      ' The left-aligned title gets a 60-unit underline from its left edge. Each numeric heading
      ' below gets a 60-unit underline ending at its right edge.
      PArgs.Graphics.DrawLine(lprn_Line, lint_ColX(0), ln_YNext, lint_ColX(0) + 60, ln_YNext)

      ls_Text = "Earn"
      ' Right alignment: subtract the measured text width from the column's right edge.
      ln_X = (lint_ColX(6) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
      PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)
      PArgs.Graphics.DrawLine(lprn_Line, lint_ColX(6) - 60, ln_YNext, lint_ColX(6), ln_YNext)

      ls_Text = "Used"
      ln_X = (lint_ColX(7) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
      PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)
      PArgs.Graphics.DrawLine(lprn_Line, lint_ColX(7) - 60, ln_YNext, lint_ColX(7), ln_YNext)

      ls_Text = "Use-YTD"
      ln_X = (lint_ColX(8) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
      PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)
      PArgs.Graphics.DrawLine(lprn_Line, lint_ColX(8) - 60, ln_YNext, lint_ColX(8), ln_YNext)

      ls_Text = "Balance"
      ln_X = (lint_ColX(9) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
      PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)
      PArgs.Graphics.DrawLine(lprn_Line, lint_ColX(9) - 60, ln_YNext, lint_ColX(9), ln_YNext)

      If lb_LvUseOrLose Then
        ls_Text = "U/L"
        ln_X = (lint_ColX(10) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
        PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)
        PArgs.Graphics.DrawLine(lprn_Line, lint_ColX(10) - 60, ln_YNext, lint_ColX(10), ln_YNext)
      End If

      ' PRINT leave lines
      lo_RsLv = clsRpCK_SummaryData.GetLvLines(ao_Py)
      ' Each LvLine is one row, one font height below the previous one. The narrower use-or-lose
      ' title column shows Abbreviation instead of ShortTitle. The field values are drawn as they
      ' come from LvLine, without formatting here.
      For l_i = 0 To lo_RsLv.Count - 1
        lfo_Lv = lo_RsLv(l_i)
        ln_YLine = ln_YLine + (lfnt_Text.GetHeight(PArgs.Graphics))
        If lb_LvUseOrLose Then
          PArgs.Graphics.DrawString(lfo_Lv.Abbreviation, lfnt_Text, lbrh_Text, lint_ColX(5), ln_YLine)
        Else
          PArgs.Graphics.DrawString(lfo_Lv.ShortTitle, lfnt_Text, lbrh_Text, lint_ColX(5), ln_YLine)
        End If

        ' Earn
        ln_X = (lint_ColX(6) - PArgs.Graphics.MeasureString(lfo_Lv.Earned, lfnt_Text).Width)
        PArgs.Graphics.DrawString(lfo_Lv.Earned, lfnt_Text, lbrh_Text, ln_X, ln_YLine)

        ' Used
        ln_X = (lint_ColX(7) - PArgs.Graphics.MeasureString(lfo_Lv.Used, lfnt_Text).Width)
        PArgs.Graphics.DrawString(lfo_Lv.Used, lfnt_Text, lbrh_Text, ln_X, ln_YLine)

        ' Used YTD
        ln_X = (lint_ColX(8) - PArgs.Graphics.MeasureString(lfo_Lv.UsedYTD, lfnt_Text).Width)
        PArgs.Graphics.DrawString(lfo_Lv.UsedYTD, lfnt_Text, lbrh_Text, ln_X, ln_YLine)

        ' Balance
        ln_X = (lint_ColX(9) - PArgs.Graphics.MeasureString(lfo_Lv.Balance, lfnt_Text).Width)
        PArgs.Graphics.DrawString(lfo_Lv.Balance, lfnt_Text, lbrh_Text, ln_X, ln_YLine)

        ' UseOrLose
        If lb_LvUseOrLose Then
          ln_X = (lint_ColX(10) - PArgs.Graphics.MeasureString(lfo_Lv.UseOrLose, lfnt_Text).Width)
          PArgs.Graphics.DrawString(lfo_Lv.UseOrLose, lfnt_Text, lbrh_Text, ln_X, ln_YLine)
        End If
      Next l_i
    End If
#End Region

#Region "Income & YTD"
    ' =========================================================================================================================================
    ' PRINT Headings

    ln_YLine = ar_Y
    ' The income headings always start at the top of the rectangle, whether or not leave was
    ' printed.
    ln_YNext = ln_YLine + (lfnt_Text.GetHeight(PArgs.Graphics))

    ls_Text = "Income"
    PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, lint_ColX(0), ln_YLine)
    PArgs.Graphics.DrawLine(lprn_Line, lint_ColX(0), ln_YNext, lint_ColX(0) + 100, ln_YNext)

    ' Hours
    ls_Text = ao_Py.HoursMap
    ln_X = (lint_ColX(1) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
    PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)
    PArgs.Graphics.DrawLine(lprn_Line, lint_ColX(1) - 70, ln_YNext, lint_ColX(1), ln_YNext)

    ' Rate
    ls_Text = "Rate"
    ln_X = (lint_ColX(2) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
    PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)
    PArgs.Graphics.DrawLine(lprn_Line, lint_ColX(2) - 70, ln_YNext, lint_ColX(2), ln_YNext)

    ' Amount
    ls_Text = "Amount"
    ln_X = (lint_ColX(3) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
    PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)
    PArgs.Graphics.DrawLine(lprn_Line, lint_ColX(3) - 70, ln_YNext, lint_ColX(3), ln_YNext)

    ' Year
    ls_Text = "Year"
    ln_X = (lint_ColX(4) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
    PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)
    PArgs.Graphics.DrawLine(lprn_Line, lint_ColX(4) - 70, ln_YNext, lint_ColX(4), ln_YNext)

    ' =========================================================================================================================================
    ' PRINT Income lines

    lint_LineCountMax = CInt((ln_Y - ln_YLine) / lfnt_Text.GetHeight(PArgs.Graphics))

    ' Count YTD's to print
    lint_YTDCountMon = 2
    lint_YTDCountSec = 0
    For Each lfo_YTD In ao_Py.IncYTDAL
      If (lfo_YTD.Amount <> 0) Or (lfo_YTD.Hours <> 0) Then
        If lfo_YTD.NonMonetary Then
          lint_YTDCountSec += 1
        Else
          lint_YTDCountMon += 1
        End If
      End If
    Next

    ' Decided up front from counts alone, before any row is drawn. For example, max 16 with 9
    ' monetary and 3 non-monetary rows gives 16-1=15 >= 11+3=14, so the non-monetary rows will
    ' print after the totals.
    If (lint_LineCountMax - 1) >= (lint_YTDCountMon + lint_YTDCountSec) Then
      lb_IsRoomLeft = True
    Else
      lb_IsRoomLeft = False
    End If

    ' The *Tot accumulators and flags feed the Totals row across all printed and merged codes.
    lb_ExistsCodeTot = False
    lb_ExistsRateTot = False
    lb_ExistsOtherTot = False

    ynd_CodeHrsTot = 0
    ynd_RateHrsTot = 0
    ynd_OtherHrsTot = 0
    ynd_AmtTot = 0
    ynd_YTDTot = 0

    ' These accumulators and flags feed only the "[Other]" row.
    lb_ExistsCode = False
    lb_ExistsRate = False
    lb_HrsCode = False

    ynd_CodeHrs = 0
    ynd_RateHrsTemp = 0
    ynd_OtherHrs = 0
    ynd_AmtTemp = 0
    ynd_YTDTemp = 0

    ' Rows used so far, counting the heading plus the row about to be drawn. Compared with
    ' lint_LineCountMax to decide when to start merging codes into "[Other]".
    lint_LineCountFilled = 2 ' heading plus at least 1 line
    lb_IsOtherUsed = False

    ' List order in aCoInc sets the print order. The command object is kept so the same query can
    ' run again for the non-monetary pass.
    lstr_IncAbbrev = "SELECT Id, Abbreviation FROM aCoInc ORDER BY ListPosition"
    lo_Cmd = New OleDb.OleDbCommand(lstr_IncAbbrev, go_Company.Connection)
    lo_DR = lo_Cmd.ExecuteReader
    ' For each income code, every YTD row is scanned, so several YTD rows with the same IdCoInc
    ' are each handled in turn.
    Do While lo_DR.Read

      For Each lfo_YTD In ao_Py.IncYTDAL
        lb_IncludeCode = False

        ' Only monetary YTD rows are handled in this pass; non-monetary ones wait for the pass
        ' after the totals. Because And does not short-circuit, both tests always run.
        If lfo_YTD.IdCoInc = CInt(lo_DR("Id")) And
           lfo_YTD.NonMonetary = False Then

          ' Have the "Other" section and print all "Other" (including monetary) together
          If (lint_LineCountFilled + 1 >= lint_LineCountMax) And
             (lint_YTDCountMon <> lint_LineCountMax) Then   ' need to squash everything into Other?

            ' Example: with max 16, once the filled count reaches 15 (15+1 >= 16), every later
            ' code is merged here. This branch never raises the filled count, so the switch is
            ' permanent for the rest of the loop. It is skipped only when the monetary count
            ' equals the maximum. Zero-valued rows are merged too, adding nothing.
            lb_IsOtherUsed = True
            For Each lfo_Mon In ao_Py.IncAL
              If lfo_Mon.IdCoInc = lfo_YTD.IdCoInc Then
                ' Accumulate hours and amounts of the matching lines
                Select Case lfo_Mon.Calculation
                  ' Hours and fixed codes add to the code hours, rate codes to the rate hours, and
                  ' stock codes to the other hours. Each goes into both the "[Other]" and the
                  ' totals accumulators. No-earnings-in-hours and other calculations add only
                  ' their amount.
                  Case RenbeTix.Support.cEnum.IncCalculation.PYINC_HOURS,
                       RenbeTix.Support.cEnum.IncCalculation.PYINC_FIXEDNOE
                    ynd_CodeHrs = ynd_CodeHrs + lfo_Mon.Hours
                    lb_ExistsCode = True
                    ynd_CodeHrsTot = ynd_CodeHrsTot + lfo_Mon.Hours
                    lb_ExistsCodeTot = True
                  Case RenbeTix.Support.cEnum.IncCalculation.PYINC_RATE
                    ynd_RateHrsTemp = ynd_RateHrsTemp + lfo_Mon.Hours
                    lb_ExistsRate = True
                    ynd_RateHrsTot = ynd_RateHrsTot + lfo_Mon.Hours
                    lb_ExistsRateTot = True
                  Case RenbeTix.Support.cEnum.IncCalculation.PYINC_STOCK
                    ynd_OtherHrs = ynd_OtherHrs + lfo_Mon.Hours
                    lb_HrsCode = True
                    ynd_OtherHrsTot = ynd_OtherHrsTot + lfo_Mon.Hours
                    lb_ExistsOtherTot = True
                End Select

                ' Every matching IncAL line adds its amount, whatever its calculation.
                ynd_AmtTemp = ynd_AmtTemp + lfo_Mon.Amount
                ynd_AmtTot = ynd_AmtTot + lfo_Mon.Amount
              End If
            Next

            ' YTD is added once per YTD row, not once per matching IncAL line.
            ynd_YTDTemp = ynd_YTDTemp + lfo_YTD.Amount
            ynd_YTDTot = ynd_YTDTot + lfo_YTD.Amount

            lb_IncludeCode = True

          Else ' fill individually

            ' go through all monetary lines
            For Each lfo_Mon In ao_Py.IncAL

              ' The first IncAL line for this code that has any non-zero current or YTD value
              ' produces the row. Exit For stops the scan there, so later IncAL lines with the
              ' same code are neither printed nor totaled.
              If (lfo_Mon.IdCoInc = lfo_YTD.IdCoInc) AndAlso _
                 ((lfo_YTD.Amount <> 0) Or (lfo_Mon.Amount <> 0) Or (lfo_YTD.Hours <> 0) Or (lfo_Mon.Hours <> 0)) Then

                lint_LineCountFilled = lint_LineCountFilled + 1
                lb_IncludeCode = True

                ln_YLine = ln_YLine + (lfnt_Text.GetHeight(PArgs.Graphics))
                ' The row title is the code's Abbreviation from the aCoInc reader, not a field of
                ' the payroll line.
                ls_Text = lo_DR("Abbreviation")
                PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, lint_ColX(0), ln_YLine)

                ' Each case clears hours and rate below 0.000001 in magnitude to zero before
                ' formatting, so such residues print as plain 0.00.
                Select Case lfo_Mon.Calculation
                  Case RenbeTix.Support.cEnum.IncCalculation.PYINC_HOURS, _
                       RenbeTix.Support.cEnum.IncCalculation.PYINC_FIXEDNOE

                    ' Hours
                    If Math.Abs(lfo_Mon.Hours) < 0.000001D Then
                      lfo_Mon.Hours = 0
                    End If

                    ' "0.00####" shows two to six decimals: 7.5 prints "7.50", 7.125 prints
                    ' "7.125", and 7.1234567 prints "7.123457".
                    ls_Text = VB.Format(lfo_Mon.Hours, "0.00####")
                    ln_X = (lint_ColX(1) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
                    PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)

                    ' Rate
                    If Math.Abs(lfo_Mon.Rate) < 0.000001D Then
                      lfo_Mon.Rate = 0
                    End If
                    ' A rate of -9999 is printed as the text "Job Rates" instead of a number. The
                    ' other cases below do the same.
                    If lfo_Mon.Rate = -9999 Then
                      ls_Text = "Job Rates"
                    Else
                      ls_Text = VB.Format(lfo_Mon.Rate, "0.00####")
                    End If

                    ln_X = (lint_ColX(2) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
                    PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)

                    ' Accumulate total
                    ynd_CodeHrsTot = ynd_CodeHrsTot + lfo_Mon.Hours
                    ' Hours and fixed codes add to the code hours total. The flag makes that total
                    ' appear in the Totals row even when it is zero.
                    lb_ExistsCodeTot = True

                  ' These codes print hours and rate but add to no hours total, only to the amount
                  ' total below.
                  Case RenbeTix.Support.cEnum.IncCalculation.PYINC_NOEINHOURS
                    If Math.Abs(lfo_Mon.Hours) < 0.000001D Then
                      lfo_Mon.Hours = 0
                    End If

                    ls_Text = VB.Format(lfo_Mon.Hours, "0.00####")
                    ln_X = (lint_ColX(1) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
                    PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)

                    If Math.Abs(lfo_Mon.Rate) < 0.000001D Then
                      lfo_Mon.Rate = 0
                    End If
                    If lfo_Mon.Rate = -9999 Then
                      ls_Text = "Job Rates"
                    Else
                      ls_Text = VB.Format(lfo_Mon.Rate, "0.00####")
                    End If
                    ln_X = (lint_ColX(2) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
                    PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)

                  ' Rate-calculated hours are totaled separately, so the Totals row can show them
                  ' as a second figure.
                  Case RenbeTix.Support.cEnum.IncCalculation.PYINC_RATE
                    If Math.Abs(lfo_Mon.Hours) < 0.000001D Then
                      lfo_Mon.Hours = 0
                    End If

                    ls_Text = VB.Format(lfo_Mon.Hours, "0.00####")
                    ln_X = (lint_ColX(1) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
                    PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)

                    If Math.Abs(lfo_Mon.Rate) < 0.000001D Then
                      lfo_Mon.Rate = 0
                    End If
                    If lfo_Mon.Rate = -9999 Then
                      ls_Text = "Job Rates"
                    Else
                      ls_Text = VB.Format(lfo_Mon.Rate, "0.00####")
                    End If
                    ln_X = (lint_ColX(2) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
                    PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)

                    ' Accumulate total
                    ynd_RateHrsTot = ynd_RateHrsTot + lfo_Mon.Hours
                    lb_ExistsRateTot = True

                  ' Stock hours go into the third, "other" hours total, which the Totals row
                  ' prints with two decimals.
                  Case RenbeTix.Support.cEnum.IncCalculation.PYINC_STOCK
                    If Math.Abs(lfo_Mon.Hours) < 0.000001D Then
                      lfo_Mon.Hours = 0
                    End If

                    ls_Text = VB.Format(lfo_Mon.Hours, "0.00####")
                    ln_X = (lint_ColX(1) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
                    PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)

                    If Math.Abs(lfo_Mon.Rate) < 0.000001D Then
                      lfo_Mon.Rate = 0
                    End If
                    If lfo_Mon.Rate = -9999 Then
                      ls_Text = "Job Rates"
                    Else
                      ls_Text = VB.Format(lfo_Mon.Rate, "0.00####")
                    End If
                    ln_X = (lint_ColX(2) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
                    PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)

                    ' Accumulate total
                    ynd_OtherHrsTot = ynd_OtherHrsTot + lfo_Mon.Hours
                    lb_ExistsOtherTot = True
                End Select

                ' Amount and YTD print for every row. A calculation matching none of the cases
                ' above still gets a row, but its hours and rate columns are blank.
                ls_Text = VB.Format(lfo_Mon.Amount, "0.00")
                ln_X = (lint_ColX(3) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
                PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)
                ynd_AmtTot = ynd_AmtTot + lfo_Mon.Amount

                ' The Year column shows this YTD row's amount on the same line as the
                ' current-period figures.
                ls_Text = VB.Format(lfo_YTD.Amount, "0.00")
                ln_X = (lint_ColX(4) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
                PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)
                ynd_YTDTot = ynd_YTDTot + lfo_YTD.Amount

                ' Only one row per YTD row comes from this scan.
                Exit For
              End If
            Next lfo_Mon

            ' Find YTD rows with amount/no inc code
            If lb_IncludeCode = False AndAlso
               ((lfo_YTD.Amount <> 0) Or (lfo_YTD.Hours <> 0)) Then

              ' Covers a YTD row with a non-zero YTD amount or hours but no qualifying IncAL line
              ' this period. It prints the title and the Year column only, so the YTD total
              ' includes it but the amount total does not.
              lint_LineCountFilled = lint_LineCountFilled + 1
              lb_IncludeCode = True

              ln_YLine = ln_YLine + (lfnt_Text.GetHeight(PArgs.Graphics))
              ls_Text = lo_DR("Abbreviation")
              PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, lint_ColX(0), ln_YLine)

              ls_Text = VB.Format(lfo_YTD.Amount, "0.00")
              ln_X = (lint_ColX(4) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
              PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)
              ynd_YTDTot = ynd_YTDTot + lfo_YTD.Amount
            End If
          End If

        End If 'Id match
      Next
    Loop
    ' The reader must be closed before the same command runs again for the non-monetary pass.
    lo_DR.Close()

    ' PRINT other
    If lb_IsOtherUsed Then
      ' The merged row goes after the last individual row, with no code abbreviation.
      ln_YLine = ln_YLine + (lfnt_Text.GetHeight(PArgs.Graphics))
      ls_Text = "[Other]"
      PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, lint_ColX(0), ln_YLine)
      ls_Text = ""

      ' Each later test overwrites the earlier text, so the fullest combination wins. For example,
      ' code hours 12.5 plus stock hours 3 with no rate hours gives "12.50/3.00". Stock hours
      ' always use two fixed decimals; the others use up to six.
      If lb_ExistsCode Then
        ls_Text = VB.Format(ynd_CodeHrs, "0.00####")
      End If

      If lb_ExistsRate Then
        ls_Text = VB.Format(ynd_RateHrsTemp, "0.00####")
      End If

      If lb_HrsCode Then
        ls_Text = VB.Format(ynd_OtherHrs, "0.00")
      End If

      If lb_ExistsCode And lb_ExistsRate Then
        ls_Text = VB.Format(ynd_CodeHrs, "0.00####") + "/" + VB.Format(ynd_RateHrsTemp, "0.00####")
      End If

      If lb_ExistsCode And lb_HrsCode Then
        ls_Text = VB.Format(ynd_CodeHrs, "0.00####") + "/" + VB.Format(ynd_OtherHrs, "0.00")
      End If

      If lb_ExistsRate And lb_HrsCode Then
        ls_Text = VB.Format(ynd_RateHrsTemp, "0.00####") + "/" + VB.Format(ynd_OtherHrs, "0.00")
      End If

      If lb_ExistsCode And lb_ExistsRate And lb_HrsCode Then
        ls_Text = VB.Format(ynd_CodeHrs, "0.00####") + "/" + VB.Format(ynd_RateHrsTemp, "0.00####") + "/" + VB.Format(ynd_OtherHrs, "0.00")
      End If

      ' Hours / Rate / Hrs 
      ln_X = (lint_ColX(1) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
      ' The combined hours text is right-aligned to the Hours column. The Rate column stays empty
      ' for the merged row.
      PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)

      ' Amount
      ls_Text = VB.Format(ynd_AmtTemp, "0.00")
      ' Sum of the current amounts of every merged IncAL line.
      ln_X = (lint_ColX(3) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
      PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)

      ' YTD
      ls_Text = VB.Format(ynd_YTDTemp, "0.00")
      ln_X = (lint_ColX(4) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
      PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)

    End If

    ' PRINT Totals
    ln_YLine = ln_YLine + (lfnt_Text.GetHeight(PArgs.Graphics))
    ' The totals label is indented 10 units so it stands apart from the code titles above it.
    ls_Text = "Totals:"
    PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, lint_ColX(0) + 10, ln_YLine)
    ls_Text = ""

    ' Same overwrite pattern as the "[Other]" row, but driven by the totals flags. Those flags
    ' come from both individual rows and merged codes.
    If lb_ExistsCodeTot Then
      ls_Text = VB.Format(ynd_CodeHrsTot, "0.00####")
    End If

    If lb_ExistsRateTot Then
      ls_Text = VB.Format(ynd_RateHrsTot, "0.00####")
    End If

    If lb_ExistsOtherTot Then
      ls_Text = VB.Format(ynd_OtherHrsTot, "0.00")
    End If

    If lb_ExistsCodeTot And lb_ExistsRateTot Then
      ls_Text = VB.Format(ynd_CodeHrsTot, "0.00####") + "/" + VB.Format(ynd_RateHrsTot, "0.00####")
    End If

    If lb_ExistsCodeTot And lb_ExistsOtherTot Then
      ls_Text = VB.Format(ynd_CodeHrsTot, "0.00####") + "/" + VB.Format(ynd_OtherHrsTot, "0.00")
    End If

    If lb_ExistsRateTot And lb_ExistsOtherTot Then
      ls_Text = VB.Format(ynd_RateHrsTot, "0.00####") + "/" + VB.Format(ynd_OtherHrsTot, "0.00")
    End If

    If lb_ExistsCodeTot And lb_ExistsRateTot And lb_ExistsOtherTot Then
      ls_Text = VB.Format(ynd_CodeHrsTot, "0.00####") + "/" + VB.Format(ynd_RateHrsTot, "0.00####") + "/" + VB.Format(ynd_OtherHrsTot, "0.00")
    End If

    ' Hours/Hrs
    ln_X = (lint_ColX(1) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
    ' Only the hours figure prints in the first column of the totals row; the Rate column has no
    ' total.
    PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)

    ' PRINT Amt total
    ls_Text = VB.Format(ynd_AmtTot, "0.00")
    ' Sum of the current amounts of every row printed individually or merged, excluding YTD-only
    ' rows.
    ln_X = (lint_ColX(3) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
    PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)

    ' PRINT YTD total
    ls_Text = VB.Format(ynd_YTDTot, "0.00")
    ' YTD total of the monetary codes, including YTD-only rows.
    ln_X = (lint_ColX(4) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
    PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)

    ' PRINT Other YTD
    If lb_IsRoomLeft Then
      ' The second run of the same query walks the codes again in list order, printing
      ' non-monetary codes below the totals. It runs only when the earlier count showed enough
      ' rows.
      lo_DR = lo_Cmd.ExecuteReader

      Do While lo_DR.Read

        ' Only non-monetary YTD rows qualify. A row needs a matching IncAL line with some non-zero
        ' value, since there is no YTD-only case here.
        For Each lfo_YTD In ao_Py.IncYTDAL
          If lfo_YTD.IdCoInc = CInt(lo_DR("Id")) And _
             lfo_YTD.NonMonetary Then

            For Each lfo_Mon In ao_Py.IncAL
              If (lfo_Mon.IdCoInc = lfo_YTD.IdCoInc) AndAlso _
                 ((lfo_YTD.Amount <> 0) Or (lfo_Mon.Amount <> 0) Or (lfo_YTD.Hours <> 0) Or (lfo_Mon.Hours <> 0)) Then

                ln_YLine = ln_YLine + (lfnt_Text.GetHeight(PArgs.Graphics))
                ls_Text = lo_DR("Abbreviation")
                PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, lint_ColX(0), ln_YLine)
                ' Unlike the monetary pass, hours and rate are printed unrounded, and -9999 is not
                ' replaced. Calculations outside these five cases print only amount and YTD.
                Select Case lfo_Mon.Calculation
                  Case RenbeTix.Support.cEnum.IncCalculation.PYINC_HOURS, _
                       RenbeTix.Support.cEnum.IncCalculation.PYINC_RATE, _
                       RenbeTix.Support.cEnum.IncCalculation.PYINC_STOCK, _
                       RenbeTix.Support.cEnum.IncCalculation.PYINC_NOEINHOURS, _
                       RenbeTix.Support.cEnum.IncCalculation.PYINC_FIXEDNOE

                    ' Hours
                    ls_Text = VB.Format(lfo_Mon.Hours, "0.00####")
                    ln_X = (lint_ColX(1) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
                    PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)
                    ' Rate
                    ls_Text = VB.Format(lfo_Mon.Rate, "0.00####")
                    ln_X = (lint_ColX(2) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
                    PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)
                End Select
                ls_Text = VB.Format(lfo_Mon.Amount, "0.00")
                ln_X = (lint_ColX(3) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
                PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)

                ls_Text = VB.Format(lfo_YTD.Amount, "0.00")
                ln_X = (lint_ColX(4) - PArgs.Graphics.MeasureString(ls_Text, lfnt_Text).Width)
                PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ln_X, ln_YLine)
                ynd_YTDTot = ynd_YTDTot + lfo_YTD.Amount
                ' Only the first qualifying IncAL line per YTD row is printed.
                Exit For
              End If
            Next
          End If
        Next
      Loop
      ' Closed so the connection has no open reader when the method returns.
      lo_DR.Close()
    End If

    ' The font is not disposed because it is taken from the shared print setup.
    lbrh_Text.Dispose()
    lprn_Line.Dispose()

#End Region

  End Sub
  ''' <summary>
  ''' Draws fixed labels where PrintIncSection would put income and leave data, without needing a
  ''' payroll object. Income starts at ar_Y. The leave label sits on the rectangle's last line
  ''' whenever the leave setting is on, since no leave count is available to size the block.
  ''' </summary>
  Private Shared Sub PrintIncTest(ByVal ar_X As Single, _
                                  ByVal ar_Y As Single, _
                                  ByVal ar_Height As Single, _
                                  ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

    Dim lfnt_Text As Font
    Dim lbrh_Text As Brush
    Dim lclr_Text As Color
    Dim ls_Text As String

    lfnt_Text = go_RpController.CkAct.PrintSetup.Font
    lclr_Text = Color.Black
    lbrh_Text = New SolidBrush(lclr_Text)

    ls_Text = "Income Data Will Be Printed Here"
    PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ar_X, ar_Y)

    ' Same setting and same "1" default as the real section, so the leave label appears exactly
    ' when leave printing is enabled.
    If go_Company.GetSetting("Check Options", _
                  "Payroll Include Leave", "1") Then

      ' IF Leave is printed
      ar_Y = ar_Y + ar_Height - lfnt_Text.GetHeight(PArgs.Graphics)
      ls_Text = "Leave Data Will Be Printed Here"
      PArgs.Graphics.DrawString(ls_Text, lfnt_Text, lbrh_Text, ar_X, ar_Y)
    End If
    ' Only the brush is created here, so it is the only object disposed.
    lbrh_Text.Dispose()

  End Sub
#End Region

End Class
