Imports RenbeTix.Support

Partial Public Class clsPy

#Region " Public Functions "

#Region " Deductions "

  Private Sub CalculateDed(ByVal ao_PyDed As clsPyDed)
    '-------------------------------------------------------------------------------
    'Calculates a deduction amount passed via argument
    'ao_PyDed.Calculation - (See cEnum.DedCalc)
    '  1 = Tax Table (Federal) - ao_PyDed.MaritalStatus
    '  2 = Tax Table (State)
    '  3 = %-Gross
    '  4 = % of Cap amt[Pot]
    '  5 = Flat dollar amount (ignores Pot)
    '  6 = Amount Returned By User
    '  7 = Addition
    '  8 = %-Subject Wages
    ' 13 = Special Basis
    ' 15 = Daily Gross
    ' 16 = %-Other deductions or benefits
    ' 17 = After-Tax Net
    ' 2000 = Special Calc Hours
    ' 2001 = Special Calc Hours-Non-Exempt
    'ao_PyDed.Basis: (used for calc 16)-indicates the deduction to be matched
    'ao_PyDed.Rate: percentage to be used by calculation n
    'ao_PyDed.Amount: returned amount of calculated parameter
    '-------------------------------------------------------------------------------

    Dim lo_OleDbCommand As OleDb.OleDbCommand

    Dim lr_Amount As Decimal
    Dim lo_PyDed As clsPyDed

    Dim lc_AmountUnits(11) As Decimal
    Dim lr_SpecialBasis(11) As Single

    Dim lrEnu_DedAnchor As cEnum.DedAnchor

    If ao_PyDed.Withhold Then

      Select Case ao_PyDed.Calculation
        Case 1, 10, 11, 12
          CalculateDedFederal(ao_PyDed, Me.me_Frequency)

        Case 2
          ' The federal, FICA and Medicare totals must be set before a state deduction is
          ' calculated.
          CalculateDedState(ao_PyDed, Me.me_Frequency, Me.mc_FedTotal, Me.mc_FICATotal, Me.mc_MedTotal, Me.mc_FICAMedYTD, Me.PayDate)

        Case 102, 103, 104, 100, 101, 105
          CalculateDedLocal(ao_PyDed, Me.me_Frequency)

        ' Here Amount must already be set; it is only rounded.
        Case 13
          ao_PyDed.Amount = cGen.Round(ao_PyDed.Amount, cEnum.Round.Penny)

        Case 15, 3, 4
          ' Rate is a percent, so a Pot of 2000 at Rate 6.2 gives 124.
          lr_Amount = (ao_PyDed.Pot * ao_PyDed.Rate) / 100
          lrEnu_DedAnchor = ao_PyDed.Anchor

          Select Case lrEnu_DedAnchor
            Case cEnum.DedAnchor.SOCSEC_EE
              ' The wage-base and per-period caps apply only to these three calculations, and only
              ' for the Social Security and Medicare anchors. At a frequency value of 52, the
              ' Social Security cap is 3.96.
              If ao_PyDed.Pot > (ao_PyDed.Wagebase / Me.me_Frequency) Then
                lr_Amount = ((41168.4D / Me.me_Frequency) * ao_PyDed.Rate) / 100
              End If
              If lr_Amount > 3.96 * (52 / Me.me_Frequency) Then
                lr_Amount = 3.96 * (52 / Me.me_Frequency)
              End If

            Case cEnum.DedAnchor.MED_EE
              If lr_Amount > 0.6 * (52 / Me.me_Frequency) Then
                lr_Amount = 0.6 * (52 / Me.me_Frequency)
              End If

          End Select

          ao_PyDed.Amount = cGen.Round(lr_Amount, cEnum.Round.Penny)

        ' Is > 1000 catches every code above 1000, including 2000 and 2001. A new code above 1000
        ' needs its own Case placed before this one.
        Case 5, 6, Is > 1000
          ao_PyDed.Amount = cGen.Round(ao_PyDed.Amount, cEnum.Round.Penny)

        Case 7
          ao_PyDed.Amount = cGen.Round(ao_PyDed.Pot, cEnum.Round.Penny)

        Case 8, 9
          ' Unlike cases 3, 4 and 15, Rate is used here as a fraction and is not divided by 100.
          lr_Amount = ao_PyDed.Rate * ao_PyDed.Pot
          ao_PyDed.Amount = cGen.Round(lr_Amount, cEnum.Round.Penny)

        Case 17 'After-Tax Net
          ' Pot is reduced in place, so it reads as the net after this call. Deductions in
          ' mo_DedAL must already hold their amounts.
          For Each lo_PyDed In Me.mo_DedAL
            If lo_PyDed.TaxDed = cEnum.TaxDed.Ded And lo_PyDed.Payer = cEnum.DedPayer.Ee Then
              'Only counts deds that Ee pays and that are not Tax deds
              ao_PyDed.Pot -= lo_PyDed.Amount
            End If
          Next

          ' A negative net gives a zero amount rather than a negative one.
          If ao_PyDed.Pot < 0 Then
            ao_PyDed.Pot = 0
          End If
          lr_Amount = ao_PyDed.Pot * (ao_PyDed.Rate / 100)
          ao_PyDed.Amount = cGen.Round(lr_Amount, cEnum.Round.Penny)

        Case 16 'Percent of total of various deductions
          For Each lo_PyDed In Me.mo_DedAL

            ' The first deduction whose IdCoDed matches wins. If none matches, Amount is left
            ' unchanged.
            If lo_PyDed.IdCoDed = ao_PyDed.Basis Then
              'Deduction required for matching is found
              lr_Amount = lo_PyDed.Amount * (ao_PyDed.Rate / 100)
              ao_PyDed.Amount = cGen.Round(lr_Amount, cEnum.Round.Penny)
              Exit For
            End If

          Next

        Case 200 '%-Gross and YTD Limit
          lo_OleDbCommand = New OleDb.OleDbCommand
          lo_OleDbCommand.Connection = go_Company.Connection
          lo_OleDbCommand.CommandText = "SELECT Rate FROM aDpRate " & _
           "WHERE IdCoDed = ? AND IdDp = ?"
          ' OLE DB binds the ? placeholders by position, so the parameters must be added in this
          ' order.
          lo_OleDbCommand.Parameters.AddWithValue("IdCoDed", ao_PyDed.IdCoDed)
          lo_OleDbCommand.Parameters.AddWithValue("IdDp", Me.mi_IdDp)
          ' No row gives Nothing, which converts to zero. A DBNull Rate throws on the conversion.
          ' This rate is used as a fraction, while case 210 divides by 100.
          lr_Amount = ao_PyDed.Pot * CType(lo_OleDbCommand.ExecuteScalar, Decimal)
          ao_PyDed.Amount = cGen.Round(lr_Amount, cEnum.Round.Penny)
          ao_PyDed.Rate = -9999

        Case 210 '%-GROSS AND VERIFY PREMIUM
          lo_OleDbCommand = New OleDb.OleDbCommand
          lo_OleDbCommand.Connection = go_Company.Connection
          lo_OleDbCommand.CommandText = "SELECT Rate FROM aDpRate " & _
           "WHERE IdCoDed = ? AND IdDp = ?"
          lo_OleDbCommand.Parameters.AddWithValue("IdCoDed", ao_PyDed.IdCoDed)
          lo_OleDbCommand.Parameters.AddWithValue("IdDp", Me.mi_IdDp)
          lr_Amount = (ao_PyDed.Pot * CType(lo_OleDbCommand.ExecuteScalar, Decimal)) / 100
          ao_PyDed.Amount = cGen.Round(lr_Amount, cEnum.Round.Penny)
          ao_PyDed.Rate = -9999

      End Select 'ao_PyDed.Calculation

    Else
      ao_PyDed.Amount = 0
    End If

  End Sub

  Public Shared Sub CalculateDedFederal(ByVal ao_PyDed As clsPyDed, _
   ByVal ae_Frequency As cEnum.Frequency)
    '-------------------------------------------------------------------------------
    'Calculates a deduction amount passed via argument.
    'ao_PyDed.Calculation - (See cEnum.DedCalc)
    '  1 = Tax Table (Federal) - ao_PyDed.MaritalStatus
    '  10 = Tax Table (Federal) - Ca Table Standard IV-C
    '  11 = Tax Table (Federal) - Ca Table Std MAR-S
    '  12 = Tax Table (Federal) - Ca Table Standard MAR-H
    'ao_PyDed.Pot = Gross to be used by calculation
    'ao_PyDed.Amount = returned value of tax with-held
    '-------------------------------------------------------------------------------

    Dim lr_BracketAC(11) As Decimal
    Dim lr_RateAC(11) As Decimal
    Dim lr_Annualizer As Decimal
    Dim li_Frequency As Integer

    li_Frequency = ae_Frequency
    ' A daily frequency is annualized as 260 periods, not 365, both when scaling Pot up and when
    ' dividing the result back down.
    If ae_Frequency = 365 Then
      li_Frequency = 260
    End If
    ' The frequency value is used directly as periods per year, so a Pot of 1000 at a frequency
    ' value of 52 annualizes to 52000.
    lr_Annualizer = ao_PyDed.Pot * li_Frequency

    Select Case ao_PyDed.Calculation
      Case 1 '- Tax Table (Federal) - ao_PyDed.MaritalStatus

        If ao_PyDed.MaritalStatus = 1 Then
          lr_BracketAC(0) = 0
          lr_RateAC(0) = 0
          lr_BracketAC(1) = 8000
          lr_RateAC(1) = 0.1D
          lr_BracketAC(2) = 22900
          lr_RateAC(2) = 0.15D
          lr_BracketAC(3) = 68040
          lr_RateAC(3) = 0.25D
          lr_BracketAC(4) = 126900
          lr_RateAC(4) = 0.28D
          lr_BracketAC(5) = 195450
          lr_RateAC(5) = 0.33D
          lr_BracketAC(6) = 343550
          lr_RateAC(6) = 0.35D
        Else 'Single
          lr_BracketAC(0) = 0
          lr_RateAC(0) = 0
          lr_BracketAC(1) = 2650
          lr_RateAC(1) = 0.1D
          lr_BracketAC(2) = 10000
          lr_RateAC(2) = 0.15D
          lr_BracketAC(3) = 32240
          lr_RateAC(3) = 0.25D
          lr_BracketAC(4) = 73250
          lr_RateAC(4) = 0.28D
          lr_BracketAC(5) = 156650
          lr_RateAC(5) = 0.33D
          lr_BracketAC(6) = 338400
          lr_RateAC(6) = 0.35D
        End If 'MaritalStatus
        'Subtract for withholding exemptions
        lr_Annualizer -= ao_PyDed.ExemptionsA * 3300
        ' Only indexes 0 to 6 of the twelve-slot arrays are filled, and 6 is passed as the top
        ' bracket.
        lr_Annualizer = CalculateBracket(lr_Annualizer, 6, lr_BracketAC, lr_RateAC)
        'Return to pay period
        lr_Annualizer = lr_Annualizer / li_Frequency

      Case 10 'State of California
        If lr_Annualizer <= 8080 Then
          lr_Annualizer = lr_Annualizer * 0.204D
        ElseIf lr_Annualizer <= 14810 Then
          lr_Annualizer = 1648
        Else
          lr_Annualizer = 1648 - ((lr_Annualizer - 14810) * 0.09588D)
        End If

        If lr_Annualizer < 0 Then
          lr_Annualizer = 0
        End If

        'Return to pay period
        lr_Annualizer = -(lr_Annualizer / li_Frequency)

      Case 11 'State of California
        If lr_Annualizer <= 8080 Then
          lr_Annualizer = lr_Annualizer * 0.204D
        ElseIf lr_Annualizer <= 16810 Then
          lr_Annualizer = 1648
        Else
          lr_Annualizer = 1648 - ((lr_Annualizer - 16810) * 0.09588D)
        End If

        If lr_Annualizer < 0 Then
          lr_Annualizer = 0
        End If

        'Return to pay period
        lr_Annualizer = -(lr_Annualizer / li_Frequency)

      Case 12 'State of California
        'MARRIED FILING JOINTLY

        If lr_Annualizer <= 4040 Then
          lr_Annualizer = lr_Annualizer * 0.204D
        Else
          If lr_Annualizer <= 8405 Then
            lr_Annualizer = 824
          Else
            lr_Annualizer = 824 - ((lr_Annualizer - 8405) * 0.09588D)
          End If
        End If

        If lr_Annualizer < 0 Then
          lr_Annualizer = 0
        End If


        'Return to pay period
        lr_Annualizer = -(lr_Annualizer / li_Frequency)

    End Select

    ' When Round is set, the amount goes to the nickel instead of the penny.
    If ao_PyDed.Round Then
      ao_PyDed.Amount = cGen.Round(lr_Annualizer, cEnum.Round.Nickel)
    Else
      ao_PyDed.Amount = cGen.Round(lr_Annualizer, cEnum.Round.Penny)
    End If

  End Sub

#End Region

#End Region

End Class
