' Turns a payroll record (clsPy) or a payee record (clsPa) into lists of pre-formatted text rows
' for a summary report, one Shared function per section: jobs, income, deductions, compensation,
' taxes, payment methods and leave. Each function walks the record's current-period collection and
' its year-to-date collection, pairs items by their shared Id, and formats every number into a
' string. Each function returns a new ArrayList of one of the nested structures, and several add a
' "  Totals:" row. The job functions call LoadJobs(True) themselves, while the other functions
' read collections already on the record. Two go_Company settings decide whether company-paid
' deductions and direct-deposit account numbers appear, and the functions share no state between
' calls.
Imports RenbeTix.Support

Public Class clsRpCK_SummaryData

#Region " Private Instance Methods "

#Region " Reporting "

   ''' <summary>
   ''' Builds one JobLine for each job income entry whose hours or amount is nonzero, in JbAL order
   ''' and then JbIncAL order. The format "0.00####" always shows two decimals and at most six, so
   ''' 7.5 gives "7.50" and 7.123456 gives "7.123456". A calculation type missing from the Select
   ''' leaves Hours and Rate as Nothing, not "".
   ''' </summary>
   Friend Shared Function GetPyJobLines(ByVal ao_py As clsPy) As ArrayList

      Dim lal_JobLine As New ArrayList

      ' Fills JbAL before the loop below reads it.
      ao_Py.LoadJobs(True)

      Dim lo_Jb As clsPyJb
      Dim lo_JbInc As clsPyJbInc
      Dim lo_JobLine As JobLine
      For Each lo_Jb In ao_py.JbAL
         For Each lo_JbInc In lo_Jb.JbIncAL
            ' Entries with zero hours and zero amount produce no row.
            If lo_JbInc.Hours <> 0 Or lo_JbInc.Amount <> 0 Then
               lo_JobLine = New JobLine
               With lo_JobLine
                  .J1Abbreviation = lo_Jb.J1Title
                  .J2Abbreviation = lo_Jb.J2Title
                  .J3Abbreviation = lo_Jb.J3Title
                  .IncomeAbbreviation = lo_JbInc.Abbreviation
                  ' Annual types show neither hours nor rate, and PartialSLProgAmt shows hours
                  ' without a rate.
                  Select Case lo_JbInc.Calculation
                     Case cEnum.IncCalculation.Salary, _
                          cEnum.IncCalculation.Piecework, _
                          cEnum.IncCalculation.UserDefinedProgramming, _
                          cEnum.IncCalculation.PartialMonth
                        .Hours = Format(lo_JbInc.Hours, "0.00####")
                        .Rate = Format(lo_JbInc.Rate, "0.00####")
                     Case cEnum.IncCalculation.AnnualSalary, _
                          cEnum.IncCalculation.AnnualSalary365, _
                          cEnum.IncCalculation.Annual_ProgrammedAmount
                        .Hours = ""
                        .Rate = ""
                     Case cEnum.IncCalculation.PartialSLProgAmt
                        .Hours = Format(lo_JbInc.Hours, "0.00####")
                        .Rate = ""
                  End Select
                  ' Job amounts use "0.00" without thousands separators, so 1234.5 gives
                  ' "1234.50", unlike the "#,##0.00" used in the income rows.
                  .Amount = Format(lo_JbInc.Amount, "0.00")
               End With
               lal_JobLine.Add(lo_JobLine)
            End If
         Next
      Next

      Return lal_JobLine

   End Function

   ''' <summary>
   ''' Builds JobLine rows for a payee's job compensation in the same way as GetPyJobLines.
   ''' IncomeAbbreviation takes the component's Title here. Calculation types other than the two
   ''' listed groups leave Hours and Rate as Nothing.
   ''' </summary>
   Friend Shared Function GetPaJobLines(ByVal ao_Pa As clsPa) As ArrayList

      Dim lal_JobLine As New ArrayList

      ao_Pa.LoadJobs(True)

      Dim lo_Jb As clsPaJb
      Dim lo_JbCmp As clsPaJbCmp
      Dim lo_JobLine As JobLine
      For Each lo_Jb In ao_Pa.JbAL
         For Each lo_JbCmp In lo_Jb.JbCmpAL
            If lo_JbCmp.Hours <> 0 Or lo_JbCmp.Amount <> 0 Then
               lo_JobLine = New JobLine
               With lo_JobLine
                  .J1Abbreviation = lo_Jb.J1Title
                  .J2Abbreviation = lo_Jb.J2Title
                  .J3Abbreviation = lo_Jb.J3Title
                  .IncomeAbbreviation = lo_JbCmp.Title
                  Select Case lo_JbCmp.Calculation
                     Case cEnum.CmpCalculation.Hourly, _
                          cEnum.CmpCalculation.PieceWork, _
                          cEnum.CmpCalculation.Mileage
                        .Hours = Format(lo_JbCmp.Hours, "0.00####")
                        .Rate = Format(lo_JbCmp.Rate, "0.00####")
                     Case cEnum.CmpCalculation.FixedAmount, _
                          cEnum.CmpCalculation.GC
                        .Hours = ""
                        .Rate = ""
                  End Select
                  .Amount = Format(lo_JbCmp.Amount, "0.00")
               End With
               lal_JobLine.Add(lo_JobLine)
            End If
         Next
      Next

      Return lal_JobLine

   End Function

   ''' <summary>
   ''' Builds the income section in two passes over IncYTDAL: monetary items, then a totals row,
   ''' then non-monetary items. For each YTD item it takes the first IncAL entry with the same
   ''' IdCoInc for which any current or YTD amount or hours value is nonzero. When no such entry
   ''' exists and the YTD amount or hours is nonzero, it adds a YTD-only row instead. Rows follow
   ''' IncYTDAL order, and items with nothing nonzero are dropped.
   ''' </summary>
   Friend Shared Function GetIncLines(ByVal ao_Py As clsPy) As ArrayList

      Dim lal_IncLine As New ArrayList

      ' The three Boolean flags record which hour kinds appeared, and the totals row uses them to
      ' decide which hour totals to show.
      Dim llb_FoundInc As Boolean
      Dim llb_HoursSalary As Boolean
      Dim llb_HoursPW As Boolean
      Dim llb_HoursUDP As Boolean
      Dim ll_HoursSalTot As Decimal
      Dim ll_HoursPWTot As Decimal
      Dim ll_HoursUDPTot As Decimal
      Dim ll_AmountTot As Decimal
      Dim ll_AmountYTDTot As Decimal

      Dim lo_Inc As clsPyInc
      Dim lo_IncYTD As clsPyIncYTD
      Dim lo_IncLine As IncLine
      Dim ls_Rate As String
      For Each lo_IncYTD In ao_py.IncYTDAL
         llb_FoundInc = False
         If lo_IncYTD.NonMonetary = False Then
            For Each lo_Inc In ao_Py.IncAL
               ' A matching entry whose values are all zero, with a zero YTD, does not stop the
               ' search, so a later entry with the same Id can still supply the row.
               If lo_Inc.IdCoInc = lo_IncYTD.IdCoInc Then
                  If lo_IncYTD.Amount <> 0 Or lo_Inc.Amount <> 0 Or lo_IncYTD.Hours <> 0 Or lo_Inc.Hours <> 0 Then
                     lo_IncLine = New IncLine
                     With lo_IncLine
                        .Title = lo_IncYTD.Title

                        Select Case lo_Inc.Calculation
                           Case cEnum.IncCalculation.Salary, _
                                cEnum.IncCalculation.PartialMonth

                              ' Hours or rates within 0.000001 of zero are written back into
                              ' lo_Inc as exactly 0 before they are formatted and totalled. This
                              ' changes the record object itself.
                              If System.Math.Abs(lo_Inc.Hours) < 0.000001D Then
                                 lo_Inc.Hours = 0
                              End If
                              .Hours = Format(lo_Inc.Hours, "0.00####")

                              If System.Math.Abs(lo_Inc.Rate) < 0.000001D Then
                                 lo_Inc.Rate = 0
                              End If
                              ' A rate of exactly -9999 is shown as the text "Job Rates" instead
                              ' of a number.
                              If lo_Inc.Rate = -9999 Then
                                 ls_Rate = "Job Rates"
                              Else
                                 ls_Rate = Format(lo_Inc.Rate, "0.00####")
                              End If
                              .Rate = ls_Rate

                              ll_HoursSalTot += lo_Inc.Hours
                              llb_HoursSalary = True

                           ' Piecework hours add to their own total, separate from the salary
                           ' total.
                           Case cEnum.IncCalculation.Piecework
                              If System.Math.Abs(lo_Inc.Hours) < 0.000001D Then
                                 lo_Inc.Hours = 0
                              End If
                              .Hours = Format(lo_Inc.Hours, "0.00####")

                              If System.Math.Abs(lo_Inc.Rate) < 0.000001D Then
                                 lo_Inc.Rate = 0
                              End If
                              If lo_Inc.Rate = -9999 Then
                                 ls_Rate = "Job Rates"
                              Else
                                 ls_Rate = Format(lo_Inc.Rate, "0.00####")
                              End If
                              .Rate = ls_Rate

                              ll_HoursPWTot += lo_Inc.Hours
                              llb_HoursPW = True
                           ' User-defined programming hours add to the third hour total.
                           Case cEnum.IncCalculation.UserDefinedProgramming
                              If System.Math.Abs(lo_Inc.Hours) < 0.000001D Then
                                 lo_Inc.Hours = 0
                              End If
                              .Hours = Format(lo_Inc.Hours, "0.00####")

                              If System.Math.Abs(lo_Inc.Rate) < 0.000001D Then
                                 lo_Inc.Rate = 0
                              End If
                              If lo_Inc.Rate = -9999 Then
                                 ls_Rate = "Job Rates"
                              Else
                                 ls_Rate = Format(lo_Inc.Rate, "0.00####")
                              End If
                              .Rate = ls_Rate

                              ll_HoursUDPTot += lo_Inc.Hours
                              llb_HoursUDP = True
                           ' PartialSLProgAmt hours count toward the salary hour total but show no
                           ' rate.
                           Case cEnum.IncCalculation.PartialSLProgAmt
                              If System.Math.Abs(lo_Inc.Hours) < 0.000001D Then
                                 lo_Inc.Hours = 0
                              End If
                              .Hours = Format(lo_Inc.Hours, "0.00####")
                              .Rate = ""

                              ll_HoursSalTot += lo_Inc.Hours
                              llb_HoursSalary = True
                           Case Else
                              .Hours = ""
                              .Rate = ""
                        End Select
                        ' "#,##0.00" adds thousands separators, so 1234.5 gives "1,234.50". Only
                        ' matched rows add to the current amount total.
                        .Amount = Format(lo_Inc.Amount, "#,##0.00")
                        ll_AmountTot += lo_Inc.Amount
                        .AmountYTD = Format(lo_IncYTD.Amount, "#,##0.00")
                        ll_AmountYTDTot += lo_IncYTD.Amount
                     End With
                     lal_IncLine.Add(lo_IncLine)
                     llb_FoundInc = True
                     Exit For
                  End If
               End If
            Next

            ' A YTD-only row sets only Title and AmountYTD. Its YTD amount adds to the YTD total,
            ' and the current amount total is unchanged.
            If llb_FoundInc = False Then
               If (lo_IncYTD.Amount <> 0) Or (lo_IncYTD.Hours <> 0) Then
                  lo_IncLine = New IncLine
                  With lo_IncLine
                     .Title = lo_IncYTD.Title

                     .AmountYTD = Format(lo_IncYTD.Amount, "#,##0.00")
                     ll_AmountYTDTot += lo_IncYTD.Amount
                  End With
                  lal_IncLine.Add(lo_IncLine)
               End If
            End If
         End If
      Next

      ' The totals row's Hours first takes the total of a single hour kind, and the later checks
      ' replace it with slash-joined totals when several kinds appeared.
      lo_IncLine = New IncLine
      With lo_IncLine
         .Title = "  Totals:"
         Dim ls_Temp As String = ""

         ' When no flag is set, Hours stays "". User-defined programming totals use only two
         ' decimals.
         If llb_HoursSalary = True Then ls_Temp = Format(ll_HoursSalTot, "0.00####")
         If llb_HoursPW = True Then ls_Temp = Format(ll_HoursPWTot, "0.00####")
         If llb_HoursUDP = True Then ls_Temp = Format(ll_HoursUDPTot, "0.00")

         ' The order of these checks matters: the three-way check runs last so it overrides the
         ' pairs. For example, salary 80 and piecework 12.5 give "80.00/12.50".
         If llb_HoursSalary = True And llb_HoursPW = True Then
            ls_Temp = Format(ll_HoursSalTot, "0.00####") & "/" & Format(ll_HoursPWTot, "0.00####")
         End If
         If llb_HoursSalary = True And llb_HoursUDP = True Then
            ls_Temp = Format(ll_HoursSalTot, "0.00####") & "/" & Format(ll_HoursUDPTot, "0.00")
         End If
         If llb_HoursPW = True And llb_HoursUDP = True Then
            ls_Temp = Format(ll_HoursPWTot, "0.00####") & "/" & Format(ll_HoursUDPTot, "0.00")
         End If
         If llb_HoursSalary = True And llb_HoursPW = True And llb_HoursUDP = True Then
            ls_Temp = Format(ll_HoursSalTot, "0.00####") _
                    & "/" & Format(ll_HoursPWTot, "0.00####") _
                    & "/" & Format(ll_HoursUDPTot, "0.00")
         End If
         .Hours = ls_Temp

         .Amount = Format(ll_AmountTot, "#,##0.00")
         .AmountYTD = Format(ll_AmountYTDTot, "#,##0.00")
      End With
      lal_IncLine.Add(lo_IncLine)

      ' Non-monetary items come after the totals row, so their amounts are not in the totals
      ' shown. Unlike the first pass, this pass does not round near-zero hours or rates to zero.
      For Each lo_IncYTD In ao_py.IncYTDAL
         llb_FoundInc = False
         If lo_IncYTD.NonMonetary = True Then
            For Each lo_Inc In ao_Py.IncAL
               If lo_Inc.IdCoInc = lo_IncYTD.IdCoInc Then
                  If lo_IncYTD.Amount <> 0 Or lo_Inc.Amount <> 0 Or lo_IncYTD.Hours <> 0 Or lo_Inc.Hours <> 0 Then
                     lo_IncLine = New IncLine
                     With lo_IncLine
                        .Title = lo_IncYTD.Title

                        ' All four hourly calculation types share one branch here and add to the
                        ' salary hour total.
                        Select Case lo_Inc.Calculation
                           Case cEnum.IncCalculation.Salary, _
                                cEnum.IncCalculation.Piecework, _
                                cEnum.IncCalculation.UserDefinedProgramming, _
                                cEnum.IncCalculation.PartialMonth
                              .Hours = Format(lo_Inc.Hours, "0.00####")
                              If lo_Inc.Rate = -9999 Then
                                 ls_Rate = "Job Rates"
                              Else
                                 ls_Rate = Format(lo_Inc.Rate, "0.00####")
                              End If
                              .Rate = ls_Rate
                              ll_HoursSalTot += lo_Inc.Hours
                              llb_HoursSalary = True
                           Case cEnum.IncCalculation.PartialSLProgAmt
                              .Hours = Format(lo_Inc.Hours, "0.00####")
                              .Rate = ""
                              ll_HoursSalTot += lo_Inc.Hours
                              llb_HoursSalary = True
                           Case Else
                              .Hours = ""
                              .Rate = ""
                        End Select
                        .Amount = Format(lo_Inc.Amount, "#,##0.00")
                        .AmountYTD = Format(lo_IncYTD.Amount, "#,##0.00")
                     End With
                     lal_IncLine.Add(lo_IncLine)
                     llb_FoundInc = True
                     Exit For
                  End If
               End If
            Next

            ' As in the first pass, a YTD-only row carries only Title and AmountYTD.
            If llb_FoundInc = False Then
               If (lo_IncYTD.Amount <> 0) Or (lo_IncYTD.Hours <> 0) Then
                  lo_IncLine = New IncLine
                  With lo_IncLine
                     .Title = lo_IncYTD.Title

                     .AmountYTD = Format(lo_IncYTD.Amount, "#,##0.00")
                     ll_AmountYTDTot += lo_IncYTD.Amount
                  End With
                  lal_IncLine.Add(lo_IncLine)
               End If
            End If
         End If
      Next

      Return lal_IncLine

   End Function

   ''' <summary>
   ''' Lists employee-paid deductions with their current and YTD amounts, then a totals row. When
   ''' the "Payroll Include CoDed" setting is on, it then adds company-paid deductions of kind
   ''' TaxDed.Ded after the totals row, and these are not counted in it.
   ''' </summary>
   Friend Shared Function GetDedLines(ByVal ao_Py As clsPy) As ArrayList

      Dim lal_DedLine As New ArrayList

      Dim ll_AmountTot As Decimal
      Dim ll_AmountYTDTot As Decimal

      Dim lo_Ded As clsPyDed
      Dim lo_DedYTD As clsPyDedYTD
      Dim lo_DedLine As DedLine
      Dim ls_Rate As String
      For Each lo_DedYTD In ao_py.DedYTDAL
         ' The first section takes only deductions paid by the employee.
         If lo_DedYTD.Payer = cEnum.DedPayer.Employee Then
            lo_DedLine = New DedLine
            With lo_DedLine
               .Title = lo_DedYTD.Title
               .AmountYTD = Format(lo_DedYTD.Amount, "#,##0.00")
               ' The YTD amount is added to the YTD total before the code decides whether to keep
               ' the row.
               ll_AmountYTDTot += lo_DedYTD.Amount

               ' The first DedAL entry with the same IdCoDed supplies the current amount. Without
               ' a match, Amount stays Nothing.
               For Each lo_Ded In ao_Py.DedAL
                  If lo_Ded.IdCoDed = lo_DedYTD.IdCoDed Then
                     .Amount = Format(lo_Ded.Amount, "#,##0.00")
                     ll_AmountTot += lo_Ded.Amount
                     Exit For
                  End If
               Next

               ' After a For Each loop finishes without Exit For, lo_Ded keeps the last element
               ' visited, or Nothing if DedAL is empty. The Id is therefore checked again to
               ' confirm a real match before its amount is trusted.
               If (lo_DedYTD.Amount <> 0) _
               OrElse (lo_Ded IsNot Nothing AndAlso lo_Ded.IdCoDed = lo_DedYTD.IdCoDed AndAlso lo_Ded.Amount <> 0) Then
                  lal_DedLine.Add(lo_DedLine)
               End If
            End With
         End If
      Next

      'Total Line
      lo_DedLine = New DedLine
      With lo_DedLine
         .Title = "  Totals:"
         Dim ls_Temp As String = ""

         .Amount = Format(ll_AmountTot, "#,##0.00")

         .AmountYTD = Format(ll_AmountYTDTot, "#,##0.00")
      End With
      ' The totals row sums only the employee-paid rows above it.
      lal_DedLine.Add(lo_DedLine)


      'Include COD
      If CBool(go_Company.GetSetting("Summary Options", "Payroll Include CoDed", "1")) Then
         ' The setting defaults to "1", which CBool turns into True, so company deductions appear
         ' unless the setting says otherwise.
         For Each lo_DedYTD In ao_Py.DedYTDAL
            ' A company deduction needs a matching DedAL entry to appear, so a deduction that has
            ' only YTD data gets no row in this section.
            If lo_DedYTD.Payer = cEnum.DedPayer.Company _
            And lo_DedYTD.TaxDed = cEnum.TaxDed.Ded Then
               For Each lo_Ded In ao_Py.DedAL
                  If lo_Ded.IdCoDed = lo_DedYTD.IdCoDed _
                    And (lo_DedYTD.Amount <> 0 Or lo_Ded.Amount <> 0) Then
                     lo_DedLine = New DedLine
                     With lo_DedLine
                        .Title = lo_DedYTD.Title
                        .Amount = Format(lo_Ded.Amount, "#,##0.00")
                        .AmountYTD = Format(lo_DedYTD.Amount, "#,##0.00")
                     End With
                     lal_DedLine.Add(lo_DedLine)
                     Exit For
                  End If
               Next
            End If
         Next
      End If

      Return lal_DedLine

   End Function

   ''' <summary>
   ''' Builds the payee compensation section. Unlike income, every monetary YTD item gets a row even
   ''' when all its values are zero. A totals row follows the monetary rows, and non-monetary rows
   ''' come after the totals row and are not counted in it.
   ''' </summary>
   Friend Shared Function GetCmpLines(ByVal ao_Pa As clsPa) As ArrayList

      Dim lal_CmpLine As New ArrayList

      Dim llb_HoursHourly As Boolean
      Dim llb_HoursPieceWork As Boolean
      Dim llb_HoursMileage As Boolean
      Dim ll_HoursHourlyTot As Decimal
      Dim ll_HoursPieceWorkTot As Decimal
      Dim ll_HoursMileageTot As Decimal
      Dim ll_AmountTot As Decimal
      Dim ll_AmountYTDTot As Decimal

      Dim lo_Cmp As clsPaCmp
      Dim lo_CmpYTD As clsPaCmpYTD
      Dim lo_CmpLine As CmpLine
      Dim ls_Rate As String
      For Each lo_CmpYTD In ao_Pa.CmpYTDAL
         If lo_CmpYTD.NonMonetary = False Then
            lo_CmpLine = New CmpLine
            With lo_CmpLine
               .Title = lo_CmpYTD.Title

               ' The first CmpAL entry with the same IdCoCmp supplies hours, rate and amount.
               ' Without a match, those fields stay Nothing and only the YTD amount is filled.
               For Each lo_Cmp In ao_Pa.CmpAL
                  If lo_Cmp.IdCoCmp = lo_CmpYTD.IdCoCmp Then
                     Select Case lo_Cmp.Calculation
                        ' Hourly, piecework and mileage each keep their own hour total, which the
                        ' totals row combines.
                        Case cEnum.CmpCalculation.Hourly
                           .Hours = Format(lo_Cmp.Hours, "0.00####")
                           ' A rate of exactly -9999 is shown as "Job Rates".
                           If lo_Cmp.Rate = -9999 Then
                              ls_Rate = "Job Rates"
                           Else
                              ls_Rate = Format(lo_Cmp.Rate, "0.00####")
                           End If
                           .Rate = ls_Rate

                           ll_HoursHourlyTot += lo_Cmp.Hours
                           llb_HoursHourly = True
                        Case cEnum.CmpCalculation.PieceWork
                           .Hours = Format(lo_Cmp.Hours, "0.00####")
                           If lo_Cmp.Rate = -9999 Then
                              ls_Rate = "Job Rates"
                           Else
                              ls_Rate = Format(lo_Cmp.Rate, "0.00####")
                           End If
                           .Rate = ls_Rate

                           ll_HoursPieceWorkTot += lo_Cmp.Hours
                           llb_HoursPieceWork = True
                        Case cEnum.CmpCalculation.Mileage
                           .Hours = Format(lo_Cmp.Hours, "0.00####")
                           If lo_Cmp.Rate = -9999 Then
                              ls_Rate = "Job Rates"
                           Else
                              ls_Rate = Format(lo_Cmp.Rate, "0.00####")
                           End If
                           .Rate = ls_Rate

                           ll_HoursMileageTot += lo_Cmp.Hours
                           llb_HoursMileage = True
                        Case Else
                           .Hours = ""
                           .Rate = ""
                     End Select
                     .Amount = Format(lo_Cmp.Amount, "#,##0.00")
                     ll_AmountTot += lo_Cmp.Amount
                     Exit For
                  End If
               Next
               ' The YTD amount is always filled and always counted in the YTD total, whether or
               ' not a current entry matched.
               .AmountYTD = Format(lo_CmpYTD.Amount, "#,##0.00")
               ll_AmountYTDTot += lo_CmpYTD.Amount
               lal_CmpLine.Add(lo_CmpLine)
            End With
         End If
      Next

      ' The totals row combines hour totals the same way as in GetIncLines. Mileage totals show
      ' two decimals, so hourly 40 and mileage 120.5 give "40.00/120.50".
      lo_CmpLine = New CmpLine
      With lo_CmpLine
         .Title = "  Totals:"
         Dim ls_Temp As String = ""

         If llb_HoursHourly = True Then ls_Temp = Format(ll_HoursHourlyTot, "0.00####")
         If llb_HoursPieceWork = True Then ls_Temp = Format(ll_HoursPieceWorkTot, "0.00####")
         If llb_HoursMileage = True Then ls_Temp = Format(ll_HoursMileageTot, "0.00")

         If llb_HoursHourly = True And llb_HoursPieceWork = True Then
            ls_Temp = Format(ll_HoursHourlyTot, "0.00####") & "/" & Format(ll_HoursPieceWorkTot, "0.00####")
         End If
         If llb_HoursHourly = True And llb_HoursMileage = True Then
            ls_Temp = Format(ll_HoursHourlyTot, "0.00####") & "/" & Format(ll_HoursMileageTot, "0.00")
         End If
         If llb_HoursPieceWork = True And llb_HoursMileage = True Then
            ls_Temp = Format(ll_HoursPieceWorkTot, "0.00####") & "/" & Format(ll_HoursMileageTot, "0.00")
         End If
         ' The three-way case is checked last so it replaces any pair string.
         If llb_HoursHourly = True _
         And llb_HoursPieceWork = True _
         And llb_HoursMileage = True Then
            ls_Temp = Format(ll_HoursHourlyTot, "0.00####") _
                    & "/" & Format(ll_HoursPieceWorkTot, "0.00####") _
                    & "/" & Format(ll_HoursMileageTot, "0.00")
         End If
         .Hours = ls_Temp

         .Amount = Format(ll_AmountTot, "#,##0.00")

         .AmountYTD = Format(ll_AmountYTDTot, "#,##0.00")
      End With
      lal_CmpLine.Add(lo_CmpLine)

      ' Non-monetary compensation gets a row for every such YTD item. Its amounts are not added to
      ' either amount total.
      For Each lo_CmpYTD In ao_Pa.CmpYTDAL
         If lo_CmpYTD.NonMonetary = True Then
            lo_CmpLine = New CmpLine
            With lo_CmpLine
               .Title = lo_CmpYTD.Title

               For Each lo_Cmp In ao_Pa.CmpAL
                  If lo_Cmp.IdCoCmp = lo_CmpYTD.IdCoCmp Then
                     Select Case lo_Cmp.Calculation
                        Case cEnum.CmpCalculation.Hourly, _
                             cEnum.CmpCalculation.PieceWork, _
                             cEnum.CmpCalculation.Mileage
                           .Hours = Format(lo_Cmp.Hours, "0.00####")
                           If lo_Cmp.Rate = -9999 Then
                              ls_Rate = "Job Rates"
                           Else
                              ls_Rate = Format(lo_Cmp.Rate, "0.00####")
                           End If
                           .Rate = ls_Rate

                           ll_HoursHourlyTot += lo_Cmp.Hours
                           llb_HoursHourly = True
                        Case Else
                           .Hours = ""
                           .Rate = ""
                     End Select
                     .Amount = Format(lo_Cmp.Amount, "#,##0.00")
                     Exit For
                  End If
               Next
               .AmountYTD = Format(lo_CmpYTD.Amount, "#,##0.00")
               lal_CmpLine.Add(lo_CmpLine)
            End With
         End If
      Next

      Return lal_CmpLine

   End Function

   ''' <summary>
   ''' Adds one TaxLine for each TaxYTDAL entry, with no zero filter, then a totals row. The current
   ''' amount comes from the first TaxAL entry with the same IdCoTax and stays Nothing if none
   ''' matches.
   ''' </summary>
   Friend Shared Function GetTaxLines(ByVal ao_Pa As clsPa) As ArrayList

      Dim lal_TaxLine As New ArrayList

      Dim ll_AmountTot As Decimal
      Dim ll_AmountYTDTot As Decimal

      Dim lo_Tax As clsPaTax
      Dim lo_TaxYTD As clsPaTaxYTD
      Dim lo_TaxLine As TaxLine
      Dim ls_Rate As String
      For Each lo_TaxYTD In ao_Pa.TaxYTDAL
         lo_TaxLine = New TaxLine
         With lo_TaxLine
            .Title = lo_TaxYTD.Title

            For Each lo_Tax In ao_Pa.TaxAL
               If lo_Tax.IdCoTax = lo_TaxYTD.IdCoTax Then
                  .Amount = Format(lo_Tax.Amount, "#,##0.00")
                  ll_AmountTot += lo_Tax.Amount
                  Exit For
               End If
            Next
            .AmountYTD = Format(lo_TaxYTD.Amount, "#,##0.00")
            ' The YTD total includes every tax, while the current total includes only taxes that
            ' had a matching current entry.
            ll_AmountYTDTot += lo_TaxYTD.Amount

            lal_TaxLine.Add(lo_TaxLine)

         End With
      Next

      lo_TaxLine = New TaxLine
      With lo_TaxLine
         .Title = "  Totals:"
         Dim ls_Temp As String = ""

         .Amount = Format(ll_AmountTot, "#,##0.00")

         .AmountYTD = Format(ll_AmountYTDTot, "#,##0.00")
      End With
      lal_TaxLine.Add(lo_TaxLine)

      Return lal_TaxLine

   End Function

   ''' <summary>
   ''' Lists how net pay was paid out: one row per direct deposit, then a check row for any
   ''' remainder. A total row is added when there are at least two rows. For example, NetPay 1000
   ''' and DDAmount 600 with one deposit give a deposit row for 600, a check row for 400 and a total
   ''' of 1000. If deposits cover all the net pay, no check row appears.
   ''' </summary>
   Friend Shared Function GetPyPayLines(ByVal ao_Py As clsPy) As ArrayList

      Dim lal_Pay As New ArrayList

      ' The setting defaults to "1", so account numbers are shown unless the setting says
      ' otherwise.
      Dim llb_IncludeDDAccount As Boolean = CBool(go_Company.GetSetting("Summary Options", "Payroll Include DD Account", "1"))
      Dim ll_PayCount As Integer = 0

      Dim lo_DD As clsPyDD
      Dim lo_PayLine As PayLine
      For Each lo_DD In ao_py.DDAL
         lo_PayLine = New PayLine
         With lo_PayLine
            .Title = "Direct Deposit:"
            If llb_IncludeDDAccount = True Then
               .Number = lo_DD.Account
            Else
               .Number = ""
            End If
            .Amount = Format(lo_DD.Amount, "#,##0.00")
            lal_Pay.Add(lo_PayLine)
            ll_PayCount += 1
         End With
      Next

      ' The check amount is NetPay minus DDAmount from the record, not a sum of the deposit rows.
      If (ao_Py.NetPay - ao_py.DDAmount <> 0) Then
         lo_PayLine = New PayLine
         With lo_PayLine
            .Title = "Check"
            ' A check number of -1 is shown as "None".
            If ao_Py.CheckNumber = -1 Then
               .Number = "None"
            Else
               .Number = CStr(ao_Py.CheckNumber)
            End If
            .Amount = Format(ao_Py.NetPay - ao_py.DDAmount, "#,##0.00")
            lal_Pay.Add(lo_PayLine)
            ll_PayCount += 1
         End With
      End If

      ' A single payment row needs no total. The total row shows NetPay and has no Number.
      If ll_PayCount > 1 Then
         lo_PayLine = New PayLine
         With lo_PayLine
            .Title = "  Total:"
            .Amount = Format(ao_Py.NetPay, "#,##0.00")
            lal_Pay.Add(lo_PayLine)
         End With
      End If

      Return lal_Pay

   End Function

   ''' <summary>
   ''' Same logic as GetPyPayLines for a payee, controlled by the separate "Form 1099 Include DD
   ''' Account" setting.
   ''' </summary>
   Friend Shared Function GetPaPayLines(ByVal ao_Pa As clsPa) As ArrayList

      Dim lal_Pay As New ArrayList

      Dim llb_IncludeDDAccount As Boolean = CBool(go_Company.GetSetting("Summary Options", "Form 1099 Include DD Account", "1"))
      Dim ll_PayCount As Integer = 0

      Dim lo_DD As clsPaDD
      Dim lo_PayLine As PayLine
      For Each lo_DD In ao_Pa.DDAL
         lo_PayLine = New PayLine
         With lo_PayLine
            .Title = "Direct Deposit:"
            If llb_IncludeDDAccount = True Then
               .Number = lo_DD.Account
            Else
               .Number = ""
            End If
            .Amount = Format(lo_DD.Amount, "#,##0.00")
            lal_Pay.Add(lo_PayLine)
            ll_PayCount += 1
         End With
      Next

      If (ao_Pa.NetPay - ao_Pa.DDAmount <> 0) Then
         lo_PayLine = New PayLine
         With lo_PayLine
            .Title = "Check"
            If ao_Pa.CheckNumber = -1 Then
               .Number = "None"
            Else
               .Number = CStr(ao_Pa.CheckNumber)
            End If
            .Amount = Format(ao_Pa.NetPay - ao_Pa.DDAmount, "#,##0.00")
            lal_Pay.Add(lo_PayLine)
            ll_PayCount += 1
         End With
      End If

      If ll_PayCount > 1 Then
         lo_PayLine = New PayLine
         With lo_PayLine
            .Title = "  Total:"
            .Amount = Format(ao_Pa.NetPay, "#,##0.00")
            lal_Pay.Add(lo_PayLine)
         End With
      End If

      Return lal_Pay

   End Function

   ''' <summary>
   ''' Adds one LvLine for each leave type whose YTD entry is marked Earn. Beginning balance, YTD
   ''' earned, YTD used, balance and use-or-lose values come from a clsRpLV_Calculate built for that
   ''' leave, employee and pay date. Current-period Earned comes from the first matching Earn entry
   ''' in LvAL, while Used is the sum of every matching Used entry. For example, Used entries of 4
   ''' and 3.5 give "7.50".
   ''' </summary>
   Friend Shared Function GetLvLines(ByVal ao_Py As clsPy) As ArrayList

      Dim lal_Lv As New ArrayList

      Dim ll_Used As Decimal

      Dim lo_Lv As clsPyLv
      Dim lo_LvYTD As clsPyLvYTD
      Dim lo_LvLine As LvLine
      Dim lo_Calc As clsRpLV_Calculate
      For Each lo_LvYTD In ao_Py.LvYTDAL
         If lo_LvYTD.UseEarn = cEnum.LvUseEarn.Earn Then
            lo_LvLine = New LvLine
            With lo_LvLine
               ' A new calculator is built for each leave type, keyed on the leave Id, the
               ' employee and the pay date.
               lo_Calc = New clsRpLV_Calculate(lo_LvYTD.IdCoLv, ao_Py.IdEm, ao_Py.PayDate)

               .Title = lo_LvYTD.Title
               .ShortTitle = lo_LvYTD.ShortTitle
               .Abbreviation = lo_LvYTD.Abbreviation
               .Beginning = Format(lo_Calc.BeginningBalance, "0.00")
               ' If no Earn entry matches, Earned stays Nothing.
               For Each lo_Lv In ao_Py.LvAL
                  If lo_Lv.IdCoLv = lo_LvYTD.IdCoLv _
                  And lo_Lv.UseEarn = cEnum.LvUseEarn.Earn Then
                     .Earned = Format(lo_Lv.Amount, "0.00")
                     Exit For
                  End If
               Next
               .EarnedYTD = Format(lo_Calc.TotalEarned, "0.00")

               ' ll_Used is reset for each leave type so sums do not carry over from the previous
               ' type.
               ll_Used = 0
               For Each lo_Lv In ao_Py.LvAL
                  If lo_Lv.IdCoLv = lo_LvYTD.IdCoLv _
                  And lo_Lv.UseEarn = cEnum.LvUseEarn.Used Then
                     ll_Used = ll_Used + lo_Lv.Amount
                  End If
               Next
               .Used = .Used + Format(ll_Used, "0.00")
               .UsedYTD = Format(lo_Calc.TotalUsed, "0.00")

               .Balance = Format(lo_Calc.Balance, "0.00")
               ' A use-or-lose value of -1 is shown as "N/A".
               If lo_Calc.UseOrLose = -1 Then
                  .UseOrLose = "N/A"
               Else
                  .UseOrLose = Format(lo_Calc.UseOrLose, "0.00")
               End If

               lal_Lv.Add(lo_LvLine)
            End With
         End If
      Next

      Return lal_Lv

   End Function

#End Region

#End Region

#Region " Public Structures "

   ''' <summary>
   ''' Every report structure holds only strings, already formatted by the functions above. Number
   ''' holds a deposit account, a check number, "None" or "".
   ''' </summary>
   Public Structure PayLine
      Dim Title As String
      Dim Number As String
      Dim Amount As String
   End Structure

   ''' <summary>
   ''' JobLine holds one job income or compensation entry together with its job titles.
   ''' </summary>
   Public Structure JobLine
      Dim J1Abbreviation As String
      Dim J2Abbreviation As String
      Dim J3Abbreviation As String
      Dim IncomeAbbreviation As String
      Dim Hours As String
      Dim Rate As String
      Dim Amount As String
   End Structure

   ''' <summary>
   ''' IncLine is used both for item rows and for the totals row. In the totals row, Hours may hold
   ''' several totals joined by "/".
   ''' </summary>
   Public Structure IncLine
      Dim Title As String
      Dim Hours As String
      Dim Rate As String
      Dim Amount As String
      Dim AmountYTD As String
   End Structure

   ''' <summary>
   ''' DedLine carries only amounts. A row's Amount stays Nothing when the deduction has no current
   ''' entry.
   ''' </summary>
   Public Structure DedLine
      Dim Title As String
      Dim Amount As String
      Dim AmountYTD As String
   End Structure

   ''' <summary>
   ''' CmpLine mirrors IncLine for payee compensation, and in its totals row Hours may hold
   ''' slash-joined totals.
   ''' </summary>
   Public Structure CmpLine
      Dim Title As String
      Dim Hours As String
      Dim Rate As String
      Dim Amount As String
      Dim AmountYTD As String
   End Structure

   ''' <summary>
   ''' TaxLine holds current and YTD tax amounts, with Amount left Nothing when no current tax
   ''' matched.
   ''' </summary>
   Public Structure TaxLine
      Dim Title As String
      Dim Amount As String
      Dim AmountYTD As String
   End Structure

   ''' <summary>
   ''' LvLine holds one earned leave type. UseOrLose is either a two-decimal number or "N/A".
   ''' </summary>
   Public Structure LvLine
      Dim Title As String
      Dim ShortTitle As String
      Dim Abbreviation As String
      Dim Beginning As String
      Dim Earned As String
      Dim EarnedYTD As String
      Dim Used As String
      Dim UsedYTD As String
      Dim Balance As String
      Dim UseOrLose As String
   End Structure

#End Region

End Class
