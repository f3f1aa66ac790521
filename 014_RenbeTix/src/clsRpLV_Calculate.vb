' Computes one employee's figures for one leave type as of a pay date, all inside the constructor,
' and exposes them through read-only properties. The constructor reads the employee's leave setup
' row and sums earned and used amounts from closed pay records up to that date. It then derives
' the balance and projects how much leave would exceed the carryover cap by year end. Every query
' runs in sequence on the shared company connection through one command object, so each reader is
' closed before the command is reused. A cap of -1 marks no limit and yields a use-or-lose value
' of -1.
Imports RenbeTix.Support

Public Class clsRpLV_Calculate

   ''' <summary>
   ''' Fields are filled once by the constructor and are not changed afterward.
   ''' </summary>
   Private mc_BeginningBalance As Decimal
   Private mc_TotalEarned As Decimal
   Private mc_TotalUsed As Decimal
   Private mc_Balance As Decimal
   ''' <summary>
   ''' A MaxCarryOver of -1 means the leave type has no carryover limit; UseOrLose is then also -1,
   ''' which the details report prints as N/A.
   ''' </summary>
   Private mc_MaxCarryOver As Decimal
   Private mc_UseOrLose As Decimal
   ''' <summary>
   ''' Holds 1753-01-01 when the employee has no setup row for this leave type; the details report
   ''' prints that value as blank.
   ''' </summary>
   Private md_AccrueDate As Date

   '************************************************************************************************
   '*
   '************************************************************************************************
   Public Sub New(ByVal ai_IdCoLv As Integer, ByVal ai_IdEm As Integer, ByVal ad_PayDate As Date)
      Dim lo_Cmd As OleDb.OleDbCommand
      Dim lo_Rd As OleDb.OleDbDataReader
      Dim ld_Rate As Decimal
      Dim ld_Temp1 As Date
      Dim ld_Temp2 As Date
      Dim eEarnC As RenbeTix.Support.cEnum.LvEarnCalculation
      Dim eFrequency As RenbeTix.Support.cEnum.Frequency

      '****************************************************************************************************
      '* Get the beginning balance and the date of completion from aEmLv.
      '****************************************************************************************************
      lo_Cmd = New OleDb.OleDbCommand
      lo_Cmd.Connection = go_Company.Connection
      lo_Cmd.CommandText = "SELECT BeginningBalance, MaxCarryOver, UseOrLoseAdjustment, " & _
         "AccrueDate FROM aEmLv WHERE IdCoLv = " & ai_IdCoLv & " AND IdEm = " & ai_IdEm
      lo_Rd = lo_Cmd.ExecuteReader
      ' Extra accrual periods that are added to the counted periods in the use-or-lose projection.
      Dim li_Adj As Integer
      ' Without a setup row the type gets a zero opening balance and the -1 no-cap marker, which
      ' later cuts the use-or-lose projection short.
      If lo_Rd.HasRows Then
         lo_Rd.Read()
         mc_BeginningBalance = lo_Rd("BeginningBalance")
         mc_MaxCarryOver = lo_Rd("MaxCarryOver")
         md_AccrueDate = lo_Rd("AccrueDate")
         li_Adj = lo_Rd("UseOrLoseAdjustment")
      Else
         mc_BeginningBalance = 0
         mc_MaxCarryOver = -1
         md_AccrueDate = New Date(CInt("1753"), 1, 1)
         li_Adj = 0
      End If
      lo_Rd.Close()
      '****************************************************************************************************
      '* Get the total earned.
      '****************************************************************************************************
      lo_Cmd.CommandText = "SELECT SUM(Amount) AS TotalEarned FROM aPy INNER JOIN aPyLv ON aPy.Id = aPyLv.IdPy " & _
         "WHERE IdCoLv = " & ai_IdCoLv & " AND UseEarn = " & RenbeTix.Support.cEnum.UseOrEarn.Earned & _
         " AND IdEm = " & ai_IdEm & " AND Status = " & RenbeTix.Support.cEnum.PayStatus.Closed & _
         " AND PayDate <= " & DTCHAR & ad_PayDate & DTCHAR
      ' SUM returns NULL when no closed earned record matches, so that case is mapped to zero.
      ' Only closed pay records dated on or before ad_PayDate count, and the date is wrapped in
      ' DTCHAR delimiters.
      If IsDBNull(lo_Cmd.ExecuteScalar) Then
         mc_TotalEarned = 0
      Else
         mc_TotalEarned = lo_Cmd.ExecuteScalar
      End If
      '****************************************************************************************************
      '* Get total used.
      '****************************************************************************************************
      lo_Cmd.CommandText = "SELECT SUM(Amount) AS TotalUsed FROM aPy INNER JOIN aPyLv ON aPy.Id = aPyLv.IdPy " & _
         "WHERE IdCoLv = " & ai_IdCoLv & " AND UseEarn = " & RenbeTix.Support.cEnum.UseOrEarn.Used & _
         " AND IdEm = " & ai_IdEm & " AND Status = " & RenbeTix.Support.cEnum.PayStatus.Closed & _
         " AND PayDate <= " & DTCHAR & ad_PayDate & DTCHAR
      ' Used leave follows the same rule: no matching rows gives zero. The balance is then
      ' beginning plus earned minus used, so for example 10 + 25 - 8 = 27.
      If IsDBNull(lo_Cmd.ExecuteScalar) Then
         mc_TotalUsed = 0
      Else
         mc_TotalUsed = lo_Cmd.ExecuteScalar
      End If
      '****************************************************************************************************
      '* Calculate balance.
      '****************************************************************************************************
      mc_Balance = mc_BeginningBalance + mc_TotalEarned - mc_TotalUsed
      '****************************************************************************************************
      '* Calculate Use or Lose information.
      '****************************************************************************************************
      'First get the rate for leave that accrues.
      lo_Cmd.CommandText = "SELECT Frequency FROM aEm WHERE Id = " & ai_IdEm
      ' The employee's pay frequency sets the step between projected accrual dates.
      eFrequency = lo_Cmd.ExecuteScalar()
      lo_Cmd.CommandText = "SELECT EarnCalculation, Rate FROM aCoLv INNER JOIN aEmLv " & _
         "ON aCoLv.Id = aEmLv.IdCoLv WHERE aCoLv.Id = " & ai_IdCoLv & " AND " & _
         "aEmLv.IdEm = " & ai_IdEm
      lo_Rd = lo_Cmd.ExecuteReader
      ' If several rows match, the last one read supplies Rate and EarnCalculation; with no rows
      ' both keep their default values.
      Do While lo_Rd.Read
         ld_Rate = lo_Rd("Rate")
         eEarnC = lo_Rd("EarnCalculation")
      Loop
      lo_Rd.Close()
      'If there is no max carryover this loop is not needed.
      If mc_MaxCarryOver = -1 Then
         ' Exiting here skips the clamp below, so -1 survives as the no-cap marker.
         mc_UseOrLose = -1
         Exit Sub
      End If
      'Determine the next date leave will be earned.
      ld_Temp2 = CDate("12/31/" & go_Program.Year)
      Select Case eEarnC
         Case cEnum.LvEarnCalculation.Accrued
            'In each cycle leave will be accrued.
            Dim li_Track As Integer
            'Find next accrual date.
            li_Track = 0
            ' Finds the first accrual after the pay date. SemiMonthly steps one month forward and
            ' then 15 days back, a net advance of about half a month.
            Select Case eFrequency
               Case cEnum.Frequency.Daily
                  ld_Temp1 = ad_PayDate.AddDays(1)
               Case cEnum.Frequency.Weekly
                  ld_Temp1 = ad_PayDate.AddDays(7)
               Case cEnum.Frequency.Biweekly
                  ld_Temp1 = ad_PayDate.AddDays(14)
               Case cEnum.Frequency.SemiMonthly
                  ld_Temp1 = ad_PayDate.AddMonths(1)
                  ld_Temp1 = ld_Temp1.AddDays(-15)
               Case cEnum.Frequency.Monthly
                  ld_Temp1 = ad_PayDate.AddMonths(1)
               Case cEnum.Frequency.Quarterly
                  ld_Temp1 = ad_PayDate.AddMonths(3)
               Case cEnum.Frequency.Biannually
                  ld_Temp1 = ad_PayDate.AddMonths(6)
               Case cEnum.Frequency.Annually
                  ld_Temp1 = ad_PayDate.AddMonths(12)
            End Select
            ' Counts the accrual dates that fall strictly before year end. Example: pay date 15
            ' Oct with Monthly frequency counts 15 Nov and 15 Dec, then 15 Jan ends the loop, so
            ' li_Track is 2.
            Do While ld_Temp1 < ld_Temp2
               li_Track += 1
               Select Case eFrequency
                  Case cEnum.Frequency.Daily
                     ld_Temp1 = ld_Temp1.AddDays(1)
                  Case cEnum.Frequency.Weekly
                     ld_Temp1 = ld_Temp1.AddDays(7)
                  Case cEnum.Frequency.Biweekly
                     ld_Temp1 = ld_Temp1.AddDays(14)
                  Case cEnum.Frequency.SemiMonthly
                     ld_Temp1 = ld_Temp1.AddMonths(1)
                     ld_Temp1 = ld_Temp1.AddDays(-15)
                  Case cEnum.Frequency.Monthly
                     ld_Temp1 = ld_Temp1.AddMonths(1)
                  Case cEnum.Frequency.Quarterly
                     ld_Temp1 = ld_Temp1.AddMonths(3)
                  Case cEnum.Frequency.Biannually
                     ld_Temp1 = ld_Temp1.AddMonths(6)
                  Case cEnum.Frequency.Annually
                     ld_Temp1 = ld_Temp1.AddMonths(12)
               End Select
            Loop
            'Include adjustment.
            li_Track = li_Track + li_Adj
            ' Leave expected by year end minus the cap. Example: 2 periods at rate 4, balance 27
            ' and cap 30 give 8 + 27 - 30 = 5 that would be lost.
            mc_UseOrLose = (li_Track * ld_Rate) + mc_Balance - mc_MaxCarryOver
         ' Leave that is not accrued gets no projection, so only the current balance above the cap
         ' is at risk; for example, balance 27 with cap 20 gives 7.
         Case Else
            'In each cycle, a fixed rate of leave will be earned.
            mc_UseOrLose = mc_Balance - mc_MaxCarryOver
      End Select
      ' A total below the cap loses nothing, so negatives become zero; the -1 marker cannot reach
      ' this point because that path exited earlier.
      If mc_UseOrLose < 0 Then
         mc_UseOrLose = 0
      End If
   End Sub

   '************************************************************************************************
   '*
   '************************************************************************************************
   Public ReadOnly Property BeginningBalance() As Decimal
      Get
         ' Each property only returns a value fixed by the constructor.
         Return mc_BeginningBalance
      End Get
   End Property
   Public ReadOnly Property TotalEarned() As Decimal
      Get
         Return mc_TotalEarned
      End Get
   End Property
   Public ReadOnly Property TotalUsed() As Decimal
      Get
         Return mc_TotalUsed
      End Get
   End Property
   Public ReadOnly Property Balance() As Decimal
      Get
         Return mc_Balance
      End Get
   End Property
   Public ReadOnly Property UseOrLose() As Decimal
      Get
         Return mc_UseOrLose
      End Get
   End Property
   Public ReadOnly Property AccrueDate() As Date
      Get
         Return md_AccrueDate
      End Get
   End Property
End Class
