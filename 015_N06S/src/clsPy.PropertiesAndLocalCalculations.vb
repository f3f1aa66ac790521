' Exposes a pay record's stored and loaded values as properties, and holds the arithmetic for one
' pay. That arithmetic covers state withholding from bracket tables, caps checked against
' year-to-date lists, employer deduction amounts read from a per-quarter rate column, a leave
' balance cap, and spreading job hours and amounts onto incomes and deductions. The instance
' calculators read the shared lists mo_IncAL, mo_LvAL, mo_DedAL, mo_DedYTDAL, mo_LvYTDAL and
' mo_JbAL, so those lists must be assigned before the calculators run. CalculateDedLocal and
' CalculateCoDed are Shared and work only on the clsPyDed passed in. The other calculators change
' Pot or Amount on the passed object in place. Database reads use OleDb commands on
' go_Company.Connection, which must be open for ExecuteScalar to succeed.
Imports RenbeTix.Support

Partial Public Class clsPy

  ' Variables have been seperated into Base Variables and Derived Variables.
  ' Base Variables - Stored in Database
  ' Derived Variables - Loaded from the Database or Calculated on the Fly
  ' (Does not include editing Incs, Leaves or Deds)

#Region " BASE Variables "

#End Region

#Region " DERIVED Variables "

#End Region

#Region " Void Variables "

#End Region

#Region " BASE Interface "

  Public Property Id() As Integer
    Get
      Return mi_Id
    End Get
    Set(ByVal ai_Id As Integer)
      mi_Id = ai_Id
    End Set
  End Property

  Public Property IdEm() As Integer
    Get
      Return mi_IdEm
    End Get
    Set(ByVal ai_IdEm As Integer)
      mi_IdEm = ai_IdEm
    End Set
  End Property

  Public Property IdDp() As Integer
    Get
      Return mi_IdDp
    End Get
    Set(ByVal ai_IdDp As Integer)
      mi_IdDp = ai_IdDp
    End Set
  End Property

  Public Property IdCkAct() As Integer
    Get
      Return mi_IdCkAct
    End Get
    Set(ByVal ai_IdCkAct As Integer)
      mi_IdCkAct = ai_IdCkAct
    End Set
  End Property

  Public Property IdUser() As Integer
    Get
      Return mi_IdUser
    End Get
    Set(ByVal ai_IdUser As Integer)
      mi_IdUser = ai_IdUser
    End Set
  End Property

  Public Property PayByJob() As Boolean
    Get
      Return mb_PayByJob
    End Get
    Set(ByVal ab_PayByJob As Boolean)
      mb_PayByJob = ab_PayByJob
    End Set
  End Property

  Public Property PayByTime() As Boolean
    Get
      Return mb_PayByTime
    End Get
    Set(ByVal ab_PayByTime As Boolean)
      mb_PayByTime = ab_PayByTime
    End Set
  End Property

  Public Property Status() As cEnum.Status
    Get
      Return me_Status
    End Get
    Set(ByVal ae_Status As cEnum.Status)
      me_Status = ae_Status
    End Set
  End Property

  Public Property CheckNumber() As Integer
    Get
      Return mi_CheckNumber
    End Get
    Set(ByVal ai_CheckNumber As Integer)
      mi_CheckNumber = ai_CheckNumber
    End Set
  End Property

  Public Property Cleared() As Boolean
    Get
      Return mb_Cleared
    End Get
    Set(ByVal ab_Cleared As Boolean)
      mb_Cleared = ab_Cleared
    End Set
  End Property

  Public Property GrossPay() As Decimal
    Get
      Return mc_GrossPay
    End Get
    Set(ByVal Value As Decimal)
      mc_GrossPay = Value
    End Set
  End Property

  Public Property DDAmount() As Decimal
    Get
      Return mc_DDAmount
    End Get
    Set(ByVal Value As Decimal)
      mc_DDAmount = Value
    End Set
  End Property

  Public Property NetPay() As Decimal
    Get
      Return mc_NetPay
    End Get
    Set(ByVal Value As Decimal)
      mc_NetPay = Value
    End Set
  End Property

  Public ReadOnly Property MinWage() As Decimal
    Get
      Return mc_MinWage
    End Get
  End Property

  Public ReadOnly Property Hours() As Decimal
    Get
      Return mc_Hours
    End Get
  End Property

  Public ReadOnly Property OTHours() As Decimal
    Get
      Return mc_OTHours
    End Get
  End Property

  Public Property PayDate() As Date
    Get
      Return md_PayDate
    End Get
    Set(ByVal adt_PayDate As Date)
      md_PayDate = adt_PayDate
    End Set
  End Property

  Public Property BeginDate() As Date
    Get
      Return md_BeginDate
    End Get
    Set(ByVal Value As Date)
      md_BeginDate = Value
    End Set
  End Property

  Public Property EndDate() As Date
    Get
      Return md_EndDate
    End Get
    Set(ByVal Value As Date)
      md_EndDate = Value
    End Set
  End Property

  Public Property Frequency() As cEnum.Frequency
    Get
      Return me_Frequency
    End Get
    Set(ByVal Value As cEnum.Frequency)
      me_Frequency = Value
    End Set
  End Property

  Public Property Weeks() As Decimal
    Get
      Return mc_Weeks
    End Get
    Set(ByVal Value As Decimal)
      mc_Weeks = Value
    End Set
  End Property

  Public Property Switches() As String
    Get
      Return ms_Switches
    End Get
    Set(ByVal ac_Switches As String)
      ms_Switches = ac_Switches
    End Set
  End Property

  Public ReadOnly Property HoursMap() As String
    Get
      Dim li_Hours As Integer
      ' Builds a bit set from the income calculations present: 1 for hourly, sick or vacation
      ' hours, 2 for salary, 4 for overtime. Repeats of a kind leave the bits unchanged, so an
      ' hourly income plus an overtime income gives 5.
      For Each lo_Inc As clsPyInc In mo_IncAL
        Select Case lo_Inc.Calculation
          Case cEnum.IncCalculation.Hourly, cEnum.IncCalculation.SickHours, cEnum.IncCalculation.VacationHours
            li_Hours = li_Hours Or 1
          Case cEnum.IncCalculation.Salary
            li_Hours = li_Hours Or 2
          Case cEnum.IncCalculation.OvertimeHours
            li_Hours = li_Hours Or 4
        End Select
      Next
      ' An empty or income-free list passes 0 to cGen.HoursAsString.
      Return cGen.HoursAsString(li_Hours)
    End Get
  End Property

  ''' <summary>
  ''' The setter replaces the list reference, so HoursMap, ApplyJobs and the caps all work on
  ''' whatever list was last assigned.
  ''' </summary>
  Public Property IncAL() As ArrayList
    Get
      Return mo_IncAL
    End Get
    Set(ByVal Value As ArrayList)
      mo_IncAL = Value
    End Set
  End Property

  Public ReadOnly Property IncYTDAL() As ArrayList
    Get
      Return mo_IncYTDAL
    End Get
  End Property

  Public Property LvAL() As ArrayList
    Get
      Return mo_LvAL
    End Get
    Set(ByVal Value As ArrayList)
      mo_LvAL = Value
    End Set
  End Property

  Public ReadOnly Property LvYTDAL() As ArrayList
    Get
      Return mo_LvYTDAL
    End Get
  End Property

  Public Property DedAL() As ArrayList
    Get
      Return mo_DedAL
    End Get
    Set(ByVal Value As ArrayList)
      mo_DedAL = Value
    End Set
  End Property

  Public ReadOnly Property DedYTDAL() As ArrayList
    Get
      Return mo_DedYTDAL
    End Get
  End Property

  Public Property DDAL() As ArrayList
    Get
      Return mo_DDAL
    End Get
    Set(ByVal Value As ArrayList)
      mo_DDAL = Value
    End Set
  End Property

  Public Property JbAL() As ArrayList
    Get
      Return mo_JbAL
    End Get
    Set(ByVal Value As ArrayList)
      mo_JbAL = Value
    End Set
  End Property

  Public ReadOnly Property JobsLoaded() As Boolean
    Get
      Return mb_JobsLoaded
    End Get
  End Property

  Public WriteOnly Property VoidCheckNumber() As Integer
    Set(ByVal Value As Integer)
      mi_VoidCheckNumber = Value
    End Set
  End Property

  Public WriteOnly Property VoidSwitches() As String
    Set(ByVal Value As String)
      ms_VoidSwitches = Value
    End Set
  End Property

#End Region

#Region " CalculateDedLocal "

  ''' <summary>
  ''' Turns a deduction's per-period Pot into a per-period withholding Amount. The Calculation value
  ''' picks a method, and each method scales Pot to a yearly figure, applies allowances and rates,
  ''' then divides back by the number of periods. A Calculation matching no Case leaves lc_Pot at
  ''' zero.
  ''' </summary>
  Private Shared Sub CalculateDedLocal(
    ByVal ao_PyDed As clsPyDed,
    ByVal ae_Frequency As cEnum.Frequency
    )

    ' Dim
    Dim lc_Bracket(11) As Decimal
    ' Both arrays have twelve slots, and slots left unset stay zero. CalculateBracket reads one
    ' slot past the top bracket index, so the arrays must be longer than that index plus one.
    Dim lc_TaxRate(11) As Decimal
    Dim lc_Pot As Decimal
    Dim li_Frequency As Integer

    ' Get Rate Table
    Select Case ao_PyDed.Calculation
      Case cEnum.DedCalculation.StateTax2003 ' 102

        Select Case ao_PyDed.MaritalStatus
          Case 0 ' Single
            lc_Bracket(0) = 0 : lc_TaxRate(0) = 0.019D
            lc_Bracket(1) = 8000 : lc_TaxRate(1) = 0.0265D
            lc_Bracket(2) = 8700 : lc_TaxRate(2) = 0.031D
            lc_Bracket(3) = 15000 : lc_TaxRate(3) = 0.037D
            lc_Bracket(4) = 25000 : lc_TaxRate(4) = 0.039D
            lc_Bracket(5) = 60000 : lc_TaxRate(5) = 0.04D
          Case 1 ' Joint
            lc_Bracket(0) = 0 : lc_TaxRate(0) = 0.019D
            lc_Bracket(1) = 8000 : lc_TaxRate(1) = 0.0265D
            lc_Bracket(2) = 8700 : lc_TaxRate(2) = 0.031D
            lc_Bracket(3) = 15000 : lc_TaxRate(3) = 0.037D
            lc_Bracket(4) = 25000 : lc_TaxRate(4) = 0.039D
            lc_Bracket(5) = 60000 : lc_TaxRate(5) = 0.04D
        End Select

        ' The Frequency value is used as the number of periods per year, except DailyM_F, which is
        ' replaced by 260.
        li_Frequency = ae_Frequency
        If ae_Frequency = cEnum.Frequency.DailyM_F Then
          li_Frequency = 260
        End If

        ' Calculate Potential Withholding
        lc_Pot = ao_PyDed.Pot * li_Frequency
        ' MaritalStatus 0 subtracts the smaller allowance, and any other value the larger one. The
        ' bracket tables above are filled only for 0 and 1.
        If ao_PyDed.MaritalStatus = 0 Then
          lc_Pot = lc_Pot - 5000
        Else
          lc_Pot = lc_Pot - 5500
        End If
        lc_Pot = lc_Pot - (ao_PyDed.ExemptionsA * 1000)

        ' 5 is the index of the top bracket. For example, Pot 500 at 52 periods gives 26000, less
        ' 5000 single and 1000 for one exemption, leaving 20000. That yields 152 + 18.55 + 195.3 +
        ' 185 = 550.85 a year, or about 10.59 a period.
        lc_Pot = CalculateBracket(lc_Pot, 5, lc_Bracket, lc_TaxRate)

        ' Pot = AnnualAmount
        lc_Pot = lc_Pot / li_Frequency

      Case cEnum.DedCalculation.StateTax2005_2010_Custom ' 103

        Select Case ao_PyDed.MaritalStatus
          Case 0 ' Single
            lc_Bracket(0) = 0 : lc_TaxRate(0) = 0.04D
            lc_Bracket(1) = 8000 : lc_TaxRate(1) = 0.045D
            lc_Bracket(2) = 11000 : lc_TaxRate(2) = 0.0525D
            lc_Bracket(3) = 13000 : lc_TaxRate(3) = 0.059D
            lc_Bracket(4) = 20000 : lc_TaxRate(4) = 0.0685D
            lc_Bracket(5) = 90000 : lc_TaxRate(5) = 0.0764D
            lc_Bracket(6) = 100000 : lc_TaxRate(6) = 0.0814D
            lc_Bracket(7) = 150000 : lc_TaxRate(7) = 0.0735D
          Case 1 ' Joint
            lc_Bracket(0) = 0 : lc_TaxRate(0) = 0.04D
            lc_Bracket(1) = 8000 : lc_TaxRate(1) = 0.045D
            lc_Bracket(2) = 11000 : lc_TaxRate(2) = 0.0525D
            lc_Bracket(3) = 13000 : lc_TaxRate(3) = 0.059D
            lc_Bracket(4) = 20000 : lc_TaxRate(4) = 0.0685D
            lc_Bracket(5) = 90000 : lc_TaxRate(5) = 0.0764D
            lc_Bracket(6) = 100000 : lc_TaxRate(6) = 0.0814D
            lc_Bracket(7) = 150000 : lc_TaxRate(7) = 0.0735D
        End Select

        li_Frequency = ae_Frequency
        If ae_Frequency = cEnum.Frequency.DailyM_F Then
          li_Frequency = 260
        End If

        ' Calculate Potential Withholding
        lc_Pot = ao_PyDed.Pot * li_Frequency
        If ao_PyDed.MaritalStatus = 0 Then
          lc_Pot = lc_Pot - 6975
        Else
          lc_Pot = lc_Pot - 7475
        End If
        lc_Pot = lc_Pot - (ao_PyDed.ExemptionsA * 1000)

        ' 7 is the top bracket index for this table. The bracket total is then scaled by 0.1
        ' before being spread over the periods.
        lc_Pot = CalculateBracket(lc_Pot, 7, lc_Bracket, lc_TaxRate)
        lc_Pot = lc_Pot * 0.1
        lc_Pot = lc_Pot / li_Frequency

      Case cEnum.DedCalculation.StateTax2011_2012_Revised ' 104

        li_Frequency = ae_Frequency
        If ae_Frequency = cEnum.Frequency.DailyM_F Then
          li_Frequency = 260
        End If

        ' Calculate Potential Withholding
        lc_Pot = ao_PyDed.Pot * li_Frequency
        ' Select Case takes the first matching range, so exactly 3999.99 becomes 0 rather than
        ' falling into the second range. Yearly amounts above 30000, or below 0, pass through with
        ' no reduction.
        Select Case lc_Pot
          Case 0 To 3999.99D
            lc_Pot = 0
          Case 3999.99D To 10000
            lc_Pot = lc_Pot - 3000
          Case 10000 To 20000
            lc_Pot = lc_Pot - 2000
          Case 20000 To 30000
            lc_Pot = lc_Pot - 1000
        End Select

        ' For example, a yearly 15000 falls in the 10000-20000 range, becoming 13000 and then 65 a
        ' year at 0.5 percent.
        lc_Pot = lc_Pot * 0.005D
        lc_Pot = lc_Pot / li_Frequency

      Case cEnum.DedCalculation.StateTax_Flat ' 101

        li_Frequency = ae_Frequency
        If ae_Frequency = cEnum.Frequency.DailyM_F Then
          li_Frequency = 260
        End If

        ' Calculate Annual Amount
        lc_Pot = ao_PyDed.Pot * li_Frequency
        ' Rate is a percent. For example, Pot 1000 at 26 periods with two exemptions gives 26000 -
        ' 1300 = 24700; at Rate 5 that is 1235 a year, or 47.5 a period.
        lc_Pot = lc_Pot - (ao_PyDed.ExemptionsA * 650)

        lc_Pot = lc_Pot * ao_PyDed.Rate / 100
        lc_Pot = lc_Pot / li_Frequency

      Case cEnum.DedCalculation.None ' 105
        lc_Pot = 0

      ' This generic case uses ae_Frequency as given, without the DailyM_F substitution. It also
      ' subtracts ExemptionsB at 1500 each, on top of ExemptionsA at 1000.
      Case 100
        ' Generic Calculation
        ' Calculate Annual Amount
        lc_Pot = ao_PyDed.Pot * ae_Frequency
        lc_Pot = lc_Pot - (ao_PyDed.ExemptionsA * 1000)
        lc_Pot = lc_Pot - (ao_PyDed.ExemptionsB * 1500)
        lc_Pot = lc_Pot * ao_PyDed.Rate / 100

        ' Pot = AnnualAmount
        lc_Pot = lc_Pot / ae_Frequency

    End Select

    ' AMOUNT IS ALWAYS ROUND
    If ao_PyDed.Round Then
      ' The Round flag only chooses between the Cents and Tenth modes of cGen.Round.
      ao_PyDed.Amount = cGen.Round(lc_Pot, cEnum.Round.Cents)
    Else
      ao_PyDed.Amount = cGen.Round(lc_Pot, cEnum.Round.Tenth)
    End If

    ' GA 612 091201 Qtr
    If ao_PyDed.Amount < 0 Then
      ' The clamp runs after rounding, so allowances larger than the yearly pay end as a zero
      ' Amount rather than a negative one.
      ao_PyDed.Amount = 0
    End If

  End Sub

  ''' <summary>
  ''' Returns the tax on ac_Amount under a progressive table. Each bracket below the one holding the
  ''' amount is charged in full at its own rate, and the holding bracket is charged only on the part
  ''' above its floor.
  ''' </summary>
  Private Shared Function CalculateBracket(
    ByVal ac_Amount As Decimal,
    ByVal ai_BracketCount As Integer,
    ByVal ac_Bracket() As Decimal,
    ByVal ar_TaxRate() As Decimal
    ) As Decimal

    ' Dim
    Dim li_Cnt As Integer
    Dim lc_State As Decimal

    ' Negative taxable amounts are taxed as zero.
    If ac_Amount < 0 Then
      ac_Amount = 0
    End If

    ' The loop runs from 0 through ai_BracketCount inclusive, so the top bracket's rate applies to
    ' everything above its floor.
    For li_Cnt = 0 To ai_BracketCount
      ' VB's And does not short-circuit, so ac_Bracket(li_Cnt + 1) is read even when li_Cnt equals
      ' ai_BracketCount. The Or on the index is what stops the loop at the top bracket.
      If (ac_Amount >= ac_Bracket(li_Cnt) _
      And ac_Amount < ac_Bracket(li_Cnt + 1)) _
      Or (li_Cnt = ai_BracketCount) Then
        lc_State = lc_State + (ac_Amount - ac_Bracket(li_Cnt)) * ar_TaxRate(li_Cnt)
        Exit For
      End If
      ' Reached only for brackets wholly below the amount. For example, 10000 against the first
      ' table adds 152 for 0-8000 and 18.55 for 8000-8700, then 40.3 above 8700, for 210.85.
      lc_State = lc_State + (ac_Bracket(li_Cnt + 1) - ac_Bracket(li_Cnt)) * ar_TaxRate(li_Cnt)
    Next

    CalculateBracket = lc_State

  End Function

#End Region

#Region " Calculate Dollar Amount "

  ''' <summary>
  ''' Limits this pay's Pot so that the year-to-date Pot for the same IdCoDed does not pass
  ''' Wagebase. A negative Wagebase means no limit. If the YTD list has entries but none for this
  ''' IdCoDed, Wagebase caps this pay's Pot alone.
  ''' </summary>
  Private Sub CalculateWagebase(ByVal ao_PyDed As clsPyDed)

    ' Dim
    Dim lc_Wagebase As Decimal
    Dim lo_PyDedYTD As clsPyDedYTD
    Dim lb_Found As Boolean

    ' Checking Wagebase before the list means a negative Wagebase leaves Pot untouched, even when
    ' no year-to-date entries exist.
    If ao_PyDed.Wagebase < 0 Then Exit Sub

    ' With no year-to-date entries, Wagebase caps this pay's Pot alone.
    If mo_DedYTDAL.Count = 0 Then
      ' New Ded: Checks > Pot > Wagebase Invalid
      If ao_PyDed.Pot > ao_PyDed.Wagebase Then
        ao_PyDed.Pot = ao_PyDed.Wagebase
      End If

    Else
      ' Only the first entry with a matching IdCoDed is used, because of the Exit For below.
      For Each lo_PyDedYTD In mo_DedYTDAL
        If lo_PyDedYTD.IdCoDed = ao_PyDed.IdCoDed Then
          lb_Found = True

          ' Existing YTD Amounts must be considered
          lc_Wagebase = lo_PyDedYTD.Pot
          ' For example, Wagebase 7000 with 6500 already taken and a Pot of 800 cuts Pot to 500.
          ' If 7100 is already taken, the difference is negative and Pot becomes 0.
          If lc_Wagebase + ao_PyDed.Pot > ao_PyDed.Wagebase Then
            ao_PyDed.Pot = ao_PyDed.Wagebase - lc_Wagebase
            If ao_PyDed.Pot < 0 Then ao_PyDed.Pot = 0
          End If

          Exit For
        End If
      Next
      ' Runs after the loop, and only when no entry matched.
      If Not lb_Found AndAlso ao_PyDed.Pot > ao_PyDed.Wagebase Then ao_PyDed.Pot = ao_PyDed.Wagebase
    End If

  End Sub

  ''' <summary>
  ''' Does for Amount what CalculateWagebase does for Pot, using the year-to-date Amount in place of
  ''' Pot. It is skipped for a negative Wagebase or a Calculation above 1000.
  ''' </summary>
  Private Sub CalculateCutoff(ByVal ao_PyDed As clsPyDed)

    ' Dim
    Dim lc_Wagebase As Decimal
    Dim lo_PyDedYTD As clsPyDedYTD
    Dim lb_Found As Boolean

    ' don't have to check if UseWagebase because wagebase
    If ao_PyDed.Wagebase < 0 Or ao_PyDed.Calculation > 1000 Then Exit Sub

    ' With no year-to-date entries, Amount is capped at Wagebase directly.
    If mo_DedYTDAL.Count = 0 Then
      ' New Ded: Amount > Wagebase Invalid
      If ao_PyDed.Amount > ao_PyDed.Wagebase Then
        ao_PyDed.Amount = ao_PyDed.Wagebase
      End If

    Else

      ' There is no Exit For here, so several entries with the same IdCoDed each reduce the
      ' already reduced Amount in turn.
      For Each lo_PyDedYTD In mo_DedYTDAL
        If lo_PyDedYTD.IdCoDed = ao_PyDed.IdCoDed Then
          lb_Found = True

          ' Existing YTD Amounts must be considered
          lc_Wagebase = lo_PyDedYTD.Amount
          ' For example, a cutoff of 300 with 280 withheld so far and a new Amount of 35 lowers
          ' Amount to 20.
          If lc_Wagebase + ao_PyDed.Amount > ao_PyDed.Wagebase Then
            ao_PyDed.Amount = ao_PyDed.Wagebase - lc_Wagebase
            ' GA 612 091201 Qtr Negative Amount
            If ao_PyDed.Amount < 0 Then ao_PyDed.Amount = 0
          End If

        End If
      Next
      ' Applies only when no year-to-date entry matched this IdCoDed.
      If Not lb_Found AndAlso ao_PyDed.Amount > ao_PyDed.Wagebase Then ao_PyDed.Amount = ao_PyDed.Wagebase

    End If

  End Sub

  ' Withholding, Amount
  Public Shared Function CalculateCoDed(ByVal ao_PyDed As clsPyDed, ByVal ad_PayDate As DateTime) As Decimal

    ' Dim
    Dim lco_Command As New OleDb.OleDbCommand
    Dim lc_Rate As Decimal
    Dim lc_Amount As Decimal
    Dim lc_Chamber As Decimal

    ' GET COMPANY RATE
    lco_Command.Connection = go_Company.Connection
    ' The column name is "Rate" followed by whatever cGen.Quarter returns for the pay date, so
    ' each quarter reads its own rate column. IdCoDed is placed straight into the SQL text.
    lco_Command.CommandText = "SELECT Rate" & cGen.Quarter(ad_PayDate) & " AS Rate FROM aCoDed WHERE Id = " & ao_PyDed.IdCoDed
    ' The rate is a percent of Pot. For example, Rate 2.5 on a Pot of 1000 gives 25.
    lc_Rate = CDec(lco_Command.ExecuteScalar)

    ' Only a TaxState of "MN" with the Org anchor takes this path. Every other deduction uses a
    ' single rounded percentage.
    If ao_PyDed.TaxState = "MN" _
    AndAlso ao_PyDed.Anchor = cEnum.DedAnchor.Org Then

      ' worker memoral fund option B
      Dim lc_Calc1 As Decimal
      Dim lc_Calc2 As Decimal

      ' The base amount is rounded to Tenth, then again to Hundredths.
      lc_Calc1 = cGen.Round((lc_Rate * ao_PyDed.Pot) / 100, cEnum.Round.Tenth)
      lc_Calc2 = cGen.Round(lc_Calc1, cEnum.Round.Hundredths)

      ' Adds 14 percent of the base. For example, Rate 2 and Pot 1000 give a base of 20, plus 2.8,
      ' for 22.8 before the Chamber term.
      lc_Calc1 = cGen.Round(lc_Calc1 * 0.14D, cEnum.Round.Hundredths)
      lc_Calc2 = lc_Calc2 + lc_Calc1

      ' The Chamber term is built from lc_Calc2 times zero.
      lc_Chamber = cGen.Round(lc_Calc2 * 0, cEnum.Round.Hundredths)
      lc_Amount = lc_Calc2 + lc_Chamber

    Else

      ' OrgFUI rounds to Hundredths, while all other anchors round to Tenth.
      If ao_PyDed.Anchor = cEnum.DedAnchor.OrgFUI Then
        lc_Amount = cGen.Round((lc_Rate * ao_PyDed.Pot) / 100, cEnum.Round.Hundredths)
      Else
        lc_Amount = cGen.Round((lc_Rate * ao_PyDed.Pot) / 100, cEnum.Round.Tenth)
      End If

    End If

    ' RETURN FINAL AMOUNT
    CalculateCoDed = lc_Amount

  End Function

#End Region

#Region " Calculate Leave "

  ''' <summary>
  ''' Cuts this pay's leave Amount so that the running balance for the same IdCoLv does not pass
  ''' MaxBalance. A negative MaxBalance skips the check.
  ''' </summary>
  Private Sub CalculateMaxBalance(ByVal ao_PyLv As clsPyLv)

    ' Dim
    Dim lo_PyLv As clsPyLv
    Dim lo_PyLvYTD As clsPyLvYTD
    Dim lc_PyLvNow As Decimal
    Dim lc_Amount As Decimal


    ' if no max or negative max then dont worry
    If ao_PyLv.MaxBalance < 0 Then
      Exit Sub
    End If

    ' LVYTD => LVNOW
    lc_PyLvNow = ao_PyLv.BeginningBalance
    For Each lo_PyLvYTD In mo_LvYTDAL
      If lo_PyLvYTD.IdCoLv = ao_PyLv.IdCoLv Then
        If lo_PyLvYTD.UseEarn = cEnum.LvUseEarn.Earn Then
          lc_PyLvNow = lc_PyLvNow + lo_PyLvYTD.Amount
        Else
          lc_PyLvNow = lc_PyLvNow - lo_PyLvYTD.Amount
        End If
      End If
    Next

    ' LV => LVNOW
    lc_Amount = ao_PyLv.Amount
    ' Only the first Used entry in this pay's leave list for the same IdCoLv is netted against the
    ' earned Amount.
    For Each lo_PyLv In mo_LvAL
      If lo_PyLv.IdCoLv = ao_PyLv.IdCoLv _
      AndAlso lo_PyLv.UseEarn = cEnum.LvUseEarn.Used Then
        lc_Amount = lc_Amount - lo_PyLv.Amount
        Exit For
      End If
    Next

    ' LVNOW
    lc_PyLvNow = lc_PyLvNow + lc_Amount

    ' CORRECT UNDER MAX BALANCE => MAX BALANCE
    If lc_PyLvNow > ao_PyLv.MaxBalance Then
      ' Lowers Amount by the overage. For example, a balance of 60 with 8 earned and 4 used
      ' reaches 64; against a MaxBalance of 62, Amount drops from 8 to 6. There is no floor, so a
      ' large overage can make Amount negative.
      With ao_PyLv
        .Amount = .Amount - (lc_PyLvNow - ao_PyLv.MaxBalance)
      End With
    End If

  End Sub

#End Region

#Region " Apply Job Incs, Deds to all Pays "

  ''' <summary>
  ''' Rebuilds income hours and amounts, income rates and job-applied deduction amounts from this
  ''' pay's job lines. The resets must come first, because the later steps only add with +=.
  ''' </summary>
  Public Sub ApplyJobs()

    ' Dim
    Dim lco_Command As OleDb.OleDbCommand
    Dim lb_Rate As Boolean
    Dim lc_Rate As Decimal
    Dim lc_Hours As Decimal
    Dim lc_Amount As Decimal
    Dim lo_PyDed As clsPyDed
    Dim lo_PyInc As clsPyInc
    Dim lo_PyJb As clsPyJb
    Dim lo_PyJbInc As clsPyJbInc

    ' Every income starts at zero, so an income with no matching job lines ends at zero.
    For Each lo_PyInc In mo_IncAL
      lo_PyInc.Hours = 0
      lo_PyInc.Amount = 0
    Next

    ' reset ded pot OT WW
    For Each lo_PyDed In mo_DedAL
      Select Case lo_PyDed.Calculation
        Case cEnum.DedCalculation.JobAppliedHours1_Pot,
             cEnum.DedCalculation.JobAppliedHours2_Pot,
             cEnum.DedCalculation.JobAppliedHours3_Pot,
             cEnum.DedCalculation.JobAppliedAmount1_Pot,
             cEnum.DedCalculation.JobAppliedAmount2_Pot,
             cEnum.DedCalculation.JobAppliedAmount3_Pot
          ' Rate -9999 is set on each job-applied deduction; the accumulation below only changes
          ' Amount.
          lo_PyDed.Amount = 0
          lo_PyDed.Rate = -9999
      End Select
    Next

    lco_Command = New OleDb.OleDbCommand
    lco_Command.Connection = go_Company.Connection

    ' DETERMINE RATE
    For Each lo_PyInc In mo_IncAL
      ' An income's Rate takes the Rate of the first job line for its IdCoInc whose Hours and
      ' Amount are both nonzero. If another such line carries a different rate, Rate becomes
      ' -9999.
      lb_Rate = False
      For Each lo_PyJb In mo_JbAL
        For Each lo_PyJbInc In lo_PyJb.JbIncAL
          If lo_PyJbInc.Hours <> 0 And lo_PyJbInc.Amount <> 0 Then
            If lo_PyInc.IdCoInc = lo_PyJbInc.IdCoInc Then
              If lb_Rate = False Then
                lc_Rate = lo_PyJbInc.Rate
                lo_PyInc.Rate = lo_PyJbInc.Rate
                lb_Rate = True
              Else
                ' Later lines are compared with the first rate, not with the current Rate. Once
                ' -9999 is set, a later matching rate does not restore it, and an income with no
                ' qualifying line keeps its old Rate.
                If lc_Rate <> lo_PyJbInc.Rate Then
                  lo_PyInc.Rate = -9999
                End If
              End If
            End If
          End If
        Next
      Next
    Next

    ' CALC JB HOURS AMOUNT INCS
    For Each lo_PyJb In mo_JbAL
      ' The per-job totals include only job lines whose IdCoInc matches an income in mo_IncAL. A
      ' line is counted once for each matching income.
      lc_Hours = 0
      lc_Amount = 0
      ' INCs H,A
      For Each lo_PyInc In mo_IncAL
        For Each lo_PyJbInc In lo_PyJb.JbIncAL
          If lo_PyInc.IdCoInc = lo_PyJbInc.IdCoInc Then
            lo_PyInc.Hours += lo_PyJbInc.Hours
            lo_PyInc.Amount += lo_PyJbInc.Amount
            lc_Hours += lo_PyJbInc.Hours
            lc_Amount += lo_PyJbInc.Amount
          End If
        Next
      Next
      ' DEDS JB H,A,$,%
      For Each lo_PyDed In mo_DedAL
        Select Case lo_PyDed.Calculation
          Case cEnum.DedCalculation.JobAppliedHours1_Pot
            lco_Command.CommandText = "SELECT Rate" _
            & " FROM aJ1Rate" _
            & " WHERE IdCoDed = " & lo_PyDed.IdCoDed _
            & " AND IdJ1 = " & lo_PyJb.IdJ1
            ' Hours-based kinds multiply the job's hours by the rate found for this IdCoDed and
            ' job code. For example, 10 hours at 1.25 adds 12.5. Each job's share is rounded
            ' before it is added.
            lo_PyDed.Amount += cGen.Round(lc_Hours * CDec(lco_Command.ExecuteScalar), cEnum.Round.Tenth)
          Case cEnum.DedCalculation.JobAppliedHours2_Pot
            lco_Command.CommandText = "SELECT Rate" _
            & " FROM aJ2Rate" _
            & " WHERE IdCoDed = " & lo_PyDed.IdCoDed _
            & " AND IdJ2 = " & lo_PyJb.IdJ2
            lo_PyDed.Amount += cGen.Round(lc_Hours * CDec(lco_Command.ExecuteScalar), cEnum.Round.Tenth)
          Case cEnum.DedCalculation.JobAppliedHours3_Pot
            lco_Command.CommandText = "SELECT Rate" _
            & " FROM aJ3Rate" _
            & " WHERE IdCoDed = " & lo_PyDed.IdCoDed _
            & " AND IdJ3 = " & lo_PyJb.IdJ3
            lo_PyDed.Amount += cGen.Round(lc_Hours * CDec(lco_Command.ExecuteScalar), cEnum.Round.Tenth)
          Case cEnum.DedCalculation.JobAppliedAmount1_Pot
            lco_Command.CommandText = "SELECT Rate" _
            & " FROM aJ1Rate" _
            & " WHERE IdCoDed = " & lo_PyDed.IdCoDed _
            & " AND IdJ1 = " & lo_PyJb.IdJ1
            ' Amount-based kinds treat the looked-up rate as a percent of the job's income amount.
            ' For example, 2000 at 1.5 adds 30.
            lo_PyDed.Amount += cGen.Round((lc_Amount * CDec(lco_Command.ExecuteScalar)) / 100, cEnum.Round.Tenth)
          Case cEnum.DedCalculation.JobAppliedAmount2_Pot
            lco_Command.CommandText = "SELECT Rate" _
            & " FROM aJ2Rate" _
            & " WHERE IdCoDed = " & lo_PyDed.IdCoDed _
            & " AND IdJ2 = " & lo_PyJb.IdJ2
            lo_PyDed.Amount += cGen.Round((lc_Amount * CDec(lco_Command.ExecuteScalar)) / 100, cEnum.Round.Tenth)
          Case cEnum.DedCalculation.JobAppliedAmount3_Pot
            lco_Command.CommandText = "SELECT Rate" _
            & " FROM aJ3Rate" _
            & " WHERE IdCoDed = " & lo_PyDed.IdCoDed _
            & " AND IdJ3 = " & lo_PyJb.IdJ3
            lo_PyDed.Amount += cGen.Round((lc_Amount * CDec(lco_Command.ExecuteScalar)) / 100, cEnum.Round.Tenth)
        End Select
      Next
    Next

  End Sub

#End Region

End Class
