' Saves a pay record to table aPy with its income, leave, deduction, direct-deposit and job child
' lists, handles the void, void-and-modify and delete status changes, and computes the pay's
' totals. VoidAndModify, VoidOnly and Delete set me_Status, and for VoidOnly the void snapshot
' fields, then call Save, which branches on that status. On a void it marks the stored row Voided,
' clears mi_Id and the child Ids so the pay is inserted again as a new row, reads back the new
' identity, saves every child with that Id and repoints aTm time records. Calculate fills the
' total fields that Save writes: incomes feed gross pay, hours, leave amounts and deduction pots,
' then deductions run in several passes gated by CalcFlag, then net pay is split across direct
' deposits.
Imports RenbeTix.Support
Partial Public Class clsPy

    'Variables To Calculate


    Public Sub Save()
        ' Set only on the void paths, so the aTm rows tied to the old pay can be moved to the
        ' newly inserted Id at the end.
        Dim lb_VoidAndModify As Boolean = False
        Dim li_OldId As Integer
        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        ' The filled table supplies the schema, so a new row can be built from it when mi_Id is 0.
        lo_Cmd.CommandText = "SELECT TOP 1 * FROM aPy WHERE Id =" & CStr(mi_Id)
        Dim lo_Da As New OleDb.OleDbDataAdapter
        lo_Da.SelectCommand = lo_Cmd
        ' The command builder derives INSERT and UPDATE commands from this SELECT, which
        ' lo_Da.Update uses to write added or changed rows back.
        Dim lo_Builder As New OleDb.OleDbCommandBuilder(lo_Da)
        Dim lo_Dt As New DataTable
        lo_Da.Fill(lo_Dt)
        Dim lo_Dr As DataRow
        ' Both void paths first rewrite the stored row as Voided, then turn this object into an
        ' unsaved pay so the rest of Save inserts it as a new row.
        If me_Status = cEnum.Status.Voided Or me_Status = cEnum.Status.VoidAndModify Then
            ' Rows(0) expects the pay to exist already in aPy, so these paths only work for a
            ' saved record.
            lo_Dr = lo_Dt.Rows(0)
            ' Void-and-modify takes the check number and switches from the void snapshot fields,
            ' which VoidAndModify itself does not fill.
            If me_Status = cEnum.Status.VoidAndModify Then                               'Void and Modify
                me_Status = cEnum.Status.Active
                mi_CheckNumber = mi_VoidCheckNumber
                ' The IsDeleted switch is flipped according to position 2 of the switch string:
                ' reset if that position is set, otherwise set.
                If cGen.BitCheck(ms_VoidSwitches, 2) Then
                    lo_Dr("Switches") = cGen.BitReset(ms_VoidSwitches, cEnum.PySwitches.IsDeleted)  'Turns *Record Deleted* switch off
                Else
                    lo_Dr("Switches") = cGen.BitSet(ms_VoidSwitches, cEnum.PySwitches.IsDeleted)  'Turns *Record Deleted* switch on
                End If
            Else                                                                         'Void Only
                me_Status = cEnum.Status.Voided
                If cGen.BitCheck(ms_Switches, 2) Then
                    lo_Dr("Switches") = cGen.BitReset(ms_Switches, cEnum.PySwitches.IsDeleted)   'Turns *Record Deleted* switch off
                Else
                    lo_Dr("Switches") = cGen.BitSet(ms_Switches, cEnum.PySwitches.IsDeleted)   'Turns *Record Deleted* switch on
                End If
            End If
            ' The old row is stored as Voided whichever branch ran, even though me_Status may now
            ' be Active.
            lo_Dr("Status") = cEnum.Status.Voided
            lo_Da.Update(lo_Dt)
            lb_VoidAndModify = True
            ' Keeps the old Id so aTm rows that point at it can be repointed after the insert.
            li_OldId = mi_Id

            'Ready to add new pyck.
            mi_Id = 0
            ' With mi_Id at 0, the write below takes the insert path.
            ms_Switches = cGen.BitReset(ms_Switches, cEnum.PySwitches.IsDeleted)
            ' Only the void-and-modify path arrives here as Active; it gets check number -1 and
            ' switches "00", while the void-only path keeps its check number and switches with
            ' IsDeleted cleared.
            If me_Status = cEnum.Status.Active Then
                mi_CheckNumber = -1
                ms_Switches = "00"
            End If
            me_Status = cEnum.Status.Active
            ' Child Ids and parent links are cleared so no child stays tied to the voided pay;
            ' IdPy is set to the new pay Id in the save loops below.
            For Each lo_Inc As clsPyInc In mo_IncAL
                lo_Inc.Id = 0
                lo_Inc.IdPy = 0
            Next
            For Each lo_Lv As clsPyLv In mo_LvAL
                lo_Lv.Id = 0
                lo_Lv.IdPy = 0
            Next
            For Each lo_Ded As clsPyDed In mo_DedAL
                lo_Ded.Id = 0
                lo_Ded.IdPy = 0
            Next
            For Each lo_DD As clsPyDD In mo_DDAL
                lo_DD.Id = 0
                lo_DD.IdPy = 0
            Next
            For Each lo_Jb As clsPyJb In mo_JbAL
                lo_Jb.Id = 0
                lo_Jb.IdPy = 0
            Next
        ElseIf me_Status = cEnum.Status.VoidAndReEdit Then
            me_Status = cEnum.Status.Voided
            mi_CheckNumber = mi_VoidCheckNumber
            ms_Switches = ms_VoidSwitches
        End If

        ' lo_Dr is reassigned here on every path, replacing the row the void branch used.
        If mi_Id = 0 Then lo_Dr = lo_Dt.NewRow Else lo_Dr = lo_Dt.Rows(0)
        lo_Dr("IdEm") = mi_IdEm
        lo_Dr("IdDp") = mi_IdDp
        lo_Dr("IdCkAct") = mi_IdCkAct
        ' IdUser records the global current user at save time, not a field of this pay.
        lo_Dr("IdUser") = go_User.Id
        lo_Dr("PayByJob") = mb_PayByJob
        lo_Dr("PayByTime") = mb_PayByTime
        lo_Dr("Status") = me_Status
        lo_Dr("CheckNumber") = mi_CheckNumber
        lo_Dr("Cleared") = mb_Cleared
        lo_Dr("GrossPay") = mc_GrossPay
        lo_Dr("DDAmount") = mc_DDAmount
        lo_Dr("NetPay") = mc_NetPay
        lo_Dr("PayDate") = md_PayDate
        lo_Dr("BeginDate") = md_BeginDate
        lo_Dr("EndDate") = md_EndDate
        lo_Dr("Frequency") = me_Frequency
        lo_Dr("Weeks") = mc_Weeks
        lo_Dr("Switches") = ms_Switches
        ' A new row must be added to the table before Update so the adapter sends it as an insert.
        If mi_Id = 0 Then lo_Dt.Rows.Add(lo_Dr)
        lo_Da.Update(lo_Dt)

        If mi_Id = 0 Then
            ' @@IDENTITY reads the identity made by the insert just sent on this connection;
            ' ExecuteScalar takes the first row's value.
            lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPy"
            mi_Id = CType(lo_Cmd.ExecuteScalar, Integer)
        End If

        'Save Arrays
        For Each lo_Inc As clsPyInc In mo_IncAL
            ' Children are saved after the parent so each gets the parent's Id, including a
            ' freshly inserted one.
            lo_Inc.IdPy = mi_Id
            lo_Inc.Save()
        Next
        For Each lo_Lv As clsPyLv In mo_LvAL
            lo_Lv.IdPy = mi_Id
            lo_Lv.Save()
        Next
        For Each lo_Ded As clsPyDed In mo_DedAL
            lo_Ded.IdPy = mi_Id
            lo_Ded.Save()
        Next
        For Each lo_DD As clsPyDD In mo_DDAL
            lo_DD.IdPy = mi_Id
            lo_DD.Save()
        Next
        For Each lo_Jb As clsPyJb In mo_JbAL
            lo_Jb.IdPy = mi_Id
            lo_Jb.Save()
        Next

        ' After a void with reinsert, time records linked to the old pay Id move to the new pay.
        If mb_PayByTime And lb_VoidAndModify Then
            lo_Cmd.CommandText = "UPDATE aTm SET IdPy  = " & CStr(mi_Id) & " WHERE IdPy = " & CStr(li_OldId)
            lo_Cmd.ExecuteNonQuery()
        End If

        'If not paybytime the record will have a status of reg which has a value of 1, yet
        'time records will have a status of reg which has a value of 11 (Processed).  Using a status of 1 thru the code causes
        'all time records to be seen as eligible no matter what the time status is
        If mb_PayByTime AndAlso me_Status <> cEnum.Status.Pending Then
            ' Runs for every pay-by-time save that is not Pending, including a row just stored as
            ' Voided by the VoidOnly path.
            lo_Cmd.CommandText = "UPDATE aTm SET Status = " & cEnum.TmStatus.Reg & " WHERE IdPy = " & CStr(mi_Id)
            lo_Cmd.ExecuteNonQuery()
        End If
    End Sub

    ''' <summary>
    ''' Writes only the check number of the stored row; no other columns or children are touched.
    ''' </summary>
    Public Sub SaveCheckNumber()
        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "UPDATE aPy SET CheckNumber = " & CStr(mi_CheckNumber) & " WHERE Id = " & CStr(mi_Id)
        lo_Cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Reads Switches from the database rather than ms_Switches, changes one switch and writes it
    ''' back; ms_Switches in memory is not updated. OleDb binds the ? placeholder by position, so
    ''' the parameter name does not matter.
    ''' </summary>
    Public Sub ThrowSwitch(ByVal ae_Switch As cEnum.PySwitches, ByVal ab_State As Boolean)
        Dim lo_Cmd As New OleDb.OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT Switches FROM aPy WHERE Id = " & CStr(mi_Id)
        Dim ls_Switches As String = CType(lo_Cmd.ExecuteScalar, String)
        ls_Switches = cGen.BitSetAs(ls_Switches, ae_Switch, ab_State)
        lo_Cmd.CommandText = "UPDATE aPy SET Switches = ? WHERE ID = " & CStr(mi_Id)
        lo_Cmd.Parameters.AddWithValue("@Switches", ls_Switches)
        lo_Cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Save takes the void-and-modify branch using mi_VoidCheckNumber and ms_VoidSwitches as they
    ''' already stand.
    ''' </summary>
    Public Sub VoidAndModify()
        me_Status = cEnum.Status.VoidAndModify
        Me.Save()
    End Sub

    ''' <summary>
    ''' Snapshots the current check number and switches, with IsDeleted flipped, so Save's
    ''' VoidAndReEdit branch writes them onto the existing row.
    ''' </summary>
    Public Sub VoidOnly()
        me_Status = cEnum.Status.VoidAndReEdit
        ms_VoidSwitches = ms_Switches
        mi_VoidCheckNumber = mi_CheckNumber
        If cGen.BitCheck(ms_VoidSwitches, 2) Then
            ms_VoidSwitches = cGen.BitReset(ms_VoidSwitches, cEnum.PySwitches.IsDeleted)   'Turn off IsDeleted
        Else
            ms_VoidSwitches = cGen.BitSet(ms_VoidSwitches, cEnum.PySwitches.IsDeleted)   'Turn on IsDeleted
        End If
        Me.Save()
    End Sub

    ''' <summary>
    ''' Deleted matches no void branch, so Save updates the row in place with the flipped switch and
    ''' also saves every child.
    ''' </summary>
    Public Sub Delete()
        me_Status = cEnum.Status.Deleted
        If cGen.BitCheck(ms_Switches, 2) Then
            ms_Switches = cGen.BitReset(ms_Switches, cEnum.PySwitches.IsDeleted)   'Turn off IsDeleted
        Else
            ms_Switches = cGen.BitSet(ms_Switches, cEnum.PySwitches.IsDeleted)   'Turn on IsDeleted
        End If
        Me.Save()
    End Sub

    ''' <summary>
    ''' Loads once per object; mb_JobsLoaded stops a second call from adding duplicates to mo_JbAL.
    ''' Index is 1-based in the order the rows are returned, so three rows get 1, 2 and 3.
    ''' </summary>
    Public Sub LoadJobs(ByVal ab_GetAbbreviations As Boolean)
        If mb_JobsLoaded = False Then
            Dim lo_Cmd As New OleDb.OleDbCommand
            lo_Cmd.Connection = go_Company.Connection
            lo_Cmd.CommandText = "SELECT Id FROM aPyJb WHERE IdPy = " & CStr(mi_Id)
            Dim lo_Da As New OleDb.OleDbDataAdapter
            lo_Da.SelectCommand = lo_Cmd
            Dim lo_Dt As New DataTable
            lo_Da.Fill(lo_Dt)
            Dim lo_PyJb As clsPyJb
            Dim li_Index As Integer = 0
            For Each lo_Dr As DataRow In lo_Dt.Rows
                li_Index += 1
                lo_PyJb = New clsPyJb(CType(lo_Dr.Item("Id"), Integer), ab_GetAbbreviations)
                lo_PyJb.Index = li_Index
                mo_JbAL.Add(lo_PyJb)
            Next
            mb_JobsLoaded = True
        End If
    End Sub

    ''' <summary>
    ''' With ab_IncOption true, income amounts are recomputed from Hours times Rate; with false the
    ''' entered amounts are kept but still rounded.
    ''' </summary>
    Public Sub Calculate(ByVal ab_IncOption As Boolean)
        Dim li_StepCount As Integer
        ' One slot per IdHook from 0 to 280; each first-step deduction copies its Amount into
        ' every slot, and paired deductions then draw that amount down through their hook's slot.
        Dim lc_Row(280) As Decimal
        Dim lc_Basepay As Decimal
        Dim lc_OTHoursBeforeThisPay As Decimal
        Dim lc_PrevHours As Decimal

        'Reset Ded.Pot, Ded.CalcFlag
        'Reset Lv.Amount
        For Each lo_Ded As clsPyDed In mo_DedAL
            ' Pots are rebuilt from the incomes below, and clearing CalcFlag makes every deduction
            ' eligible for the passes again.
            lo_Ded.Pot = 0
            lo_Ded.CalcFlag = False
        Next
        For Each lo_Lv As clsPyLv In mo_LvAL
            ' Only earned leave is reset here; accrued leave is assigned afresh after the income
            ' loop.
            If lo_Lv.UseEarn = cEnum.LvUseEarn.Earn Then
                If lo_Lv.Calculation < 1000 Then  'Will contain 1000-3999 in the calculated Lv not to be considered.
                    lo_Lv.Amount = 0
                End If
            End If
        Next

        'Zero total fields
        mc_GrossPay = 0
        mc_NetPay = 0
        mc_MinWage = 0
        mc_Hours = 0
        mc_OTHours = 0
        mc_FedTotal = 0
        mc_FICATotal = 0
        mc_MedTotal = 0

        ' lc_OTHoursBeforeThisPay collects non-OT hours and lc_PrevHours collects OT hours; both
        ' feed the Hours60 accrual below.
        lc_OTHoursBeforeThisPay = 0
        lc_PrevHours = 0

        Dim ldc_Temp As Decimal
        For Each lo_Inc As clsPyInc In mo_IncAL
            ' Base pay is per income: it is set only when this income carries the Base code, so
            ' FixedByPay pots get 0 from other incomes.
            lc_Basepay = 0
            ldc_Temp = 0

            ' Hours and CustomByHour incomes add to the hour totals and minimum-wage hours; None,
            ' Custom and Lv only recompute the amount. For Lv the rate is a percent: 8 hours at
            ' rate 1500 gives 8 * 1500 / 100 = 120.
            Select Case lo_Inc.Calculation
                Case cEnum.IncCalculation.Hours
                    If ab_IncOption Then lo_Inc.Amount = lo_Inc.Hours * lo_Inc.Rate    'Rate
                    ldc_Temp = lo_Inc.Hours     'MinWage Calc Hours
                    mc_Hours += lo_Inc.Hours
                    If (lo_Inc.ReportCode And cEnum.PyIncCodes.OT) = cEnum.PyIncCodes.OT Then
                        mc_OTHours += lo_Inc.Hours
                        lc_PrevHours += lo_Inc.Hours
                    Else
                        lc_OTHoursBeforeThisPay += lo_Inc.Hours
                    End If
                Case cEnum.IncCalculation.None, cEnum.IncCalculation.Custom
                    If ab_IncOption Then lo_Inc.Amount = lo_Inc.Hours * lo_Inc.Rate        'Rate
                Case cEnum.IncCalculation.CustomByHour
                    ldc_Temp = lo_Inc.Hours     'MinWage Calc Hours
                    mc_Hours += lo_Inc.Hours
                    If (lo_Inc.ReportCode And cEnum.PyIncCodes.OT) = cEnum.PyIncCodes.OT Then
                        mc_OTHours += lo_Inc.Hours
                        lc_PrevHours += lo_Inc.Hours
                    Else
                        lc_OTHoursBeforeThisPay += lo_Inc.Hours
                    End If
                Case cEnum.IncCalculation.Lv
                    If ab_IncOption Then lo_Inc.Amount = lo_Inc.Hours * lo_Inc.Rate / 100 'Rate and Lv.Amount
            End Select
            ' Rounding applies to every income, including those whose amount was not recomputed.
            lo_Inc.Amount = cGen.Round(lo_Inc.Amount, cEnum.Round.Dollar)            'Round Income Amount

            If (lo_Inc.ReportCode And cEnum.PyIncCodes.Base) = cEnum.PyIncCodes.Base Then
                lc_Basepay = lo_Inc.Amount
            End If
            ' The Min code adds to minimum-wage pay independently of the NonGross test, so an
            ' income can count toward either, both or neither.
            If (lo_Inc.ReportCode And cEnum.PyIncCodes.Min) = cEnum.PyIncCodes.Min Then
                mc_MinWage += lo_Inc.Amount
            End If            'MinWage Calc
            If (lo_Inc.ReportCode And cEnum.PyIncCodes.NonGross) <> cEnum.PyIncCodes.NonGross Then
                mc_GrossPay += lo_Inc.Amount
            End If   'Gross

            ' Adds to the first earned leave with the same IdCoLv, in hours or dollars by that
            ' leave's calculation, then stops searching.
            If lo_Inc.IdCoLv > 0 Then
                For Each lo_Lv As clsPyLv In mo_LvAL
                    If lo_Lv.IdCoLv = lo_Inc.IdCoLv And lo_Lv.UseEarn = cEnum.LvUseEarn.Earn Then
                        Select Case lo_Lv.Calculation
                            Case cEnum.LvCalculation.Hours
                                lo_Lv.Amount += lo_Inc.Hours
                            Case cEnum.LvCalculation.Dollar
                                lo_Lv.Amount += lo_Inc.Amount
                        End Select
                        Exit For
                    End If
                Next
            End If

            ' The bit at each deduction's IdCoDed in this income's Flags decides whether the
            ' income feeds that deduction's Pot. Hour-based calculations get hours (0 for non-hour
            ' incomes), FixedByPay gets base pay, all others get the amount. Example: a 40-hour,
            ' 500 income adds 40 to a PerStepBase pot and 500 to a percent-type pot.
            For Each lo_Ded As clsPyDed In mo_DedAL
                If cGen.BitCheck(lo_Inc.Flags, lo_Ded.IdCoDed) Then 'Affects this Ded
                    Select Case lo_Ded.Calculation
                        Case cEnum.DedCalculation.PerStepBase, cEnum.DedCalculation.PerStepOT, cEnum.DedCalculation.Custom
                            lo_Ded.Pot += ldc_Temp   'CustomByHour, Clean Hours 
                        Case cEnum.DedCalculation.FixedByPay
                            lo_Ded.Pot += lc_Basepay
                        Case Else
                            lo_Ded.Pot += lo_Inc.Amount
                    End Select
                End If
            Next
        Next

        ' Accrued leave: Hours takes Rate flat; Hours60 is Rate times non-OT hours, plus OT hours
        ' when OvertimeFlag is set; CustomByPay is Rate times gross. Example: Rate 0.05, 40
        ' regular and 5 OT hours with OvertimeFlag gives 0.05 * 45 = 2.25.
        For Each lo_Lv As clsPyLv In mo_LvAL
            If lo_Lv.UseEarn = cEnum.LvUseEarn.Accrue Then
                Select Case lo_Lv.Calculation
                    Case cEnum.LvCalculation.Hours
                        lo_Lv.Amount = lo_Lv.Rate
                    Case cEnum.LvCalculation.Hours60
                        If lo_Lv.OvertimeFlag Then
                            lo_Lv.Amount = lo_Lv.Rate * (lc_OTHoursBeforeThisPay + lc_PrevHours) 'Rate * (All Other Hours Run This Pay)
                        Else
                            lo_Lv.Amount = lo_Lv.Rate * lc_OTHoursBeforeThisPay 'Rate * (All Other Hours Run This Pay)
                        End If
                    Case cEnum.LvCalculation.CustomByPay
                        lo_Lv.Amount = lo_Lv.Rate * mc_GrossPay
                    Case cEnum.LvCalculation.CustomAnnually
                        ' Grants Rate once when the pay date is on or after BeginDate and
                        ' BeginDate's year equals the literal here; with YTD rows present it is
                        ' granted only when a matching accrue row has AnnualUpdate 0. Otherwise
                        ' Amount keeps its earlier value, since only earned leave was reset.
                        If md_PayDate >= lo_Lv.BeginDate And lo_Lv.BeginDate.Year = CInt("2006") Then
                            If mo_LvYTDAL.Count = 0 Then
                                lo_Lv.Amount = lo_Lv.Rate
                                lo_Lv.AnnualUpdate = 1
                            Else
                                For Each lo_LvYTD As clsPyLvYTD In mo_LvYTDAL
                                    If lo_LvYTD.IdCoLv = lo_Lv.IdCoLv And lo_LvYTD.UseEarn = cEnum.LvUseEarn.Accrue And lo_LvYTD.AnnualUpdate = 0 Then
                                        lo_Lv.Amount = lo_Lv.Rate
                                        lo_Lv.AnnualUpdate = 1
                                    End If
                                Next
                            End If
                        End If
                End Select
                lo_Lv.Amount = cGen.Round(lo_Lv.Amount, cEnum.Round.Dollar)
                ' The maximum-balance check runs only for accrued leave, after rounding.
                CalculateMaxBalance(lo_Lv)
            Else
                lo_Lv.Amount = cGen.Round(lo_Lv.Amount, cEnum.Round.Dollar)
            End If
        Next

        For Each lo_Ded As clsPyDed In mo_DedAL
            ' First step: employee-paid deductions whose Flags are not all zeros are computed
            ' first, and their amount is taken out of the pots of the deductions they flag, so
            ' those are later computed on a reduced base.
            If lo_Ded.Flags <> New String("0"c, 70) Then                                            '1st Step
                If Not lo_Ded.CalcFlag And lo_Ded.Payer = cEnum.DedPayer.Employee Then
                    If lo_Ded.TaxDed = cEnum.TaxDed.WageTax Then
                        CalculateWagebase(lo_Ded)
                    End If
                    CalculateDed(lo_Ded)
                    If lo_Ded.TaxDed = cEnum.TaxDed.CutoffTax Then
                        CalculateCutoff(lo_Ded)
                    End If
                    lo_Ded.CalcFlag = True
                    For li_StepCount = 0 To 280
                        lc_Row(li_StepCount) = lo_Ded.Amount
                    Next
                    For Each lo_DedY As clsPyDed In mo_DedAL            'DedY has the increased amount
                        If cGen.BitCheck(lo_Ded.Flags, lo_DedY.IdCoDed) Then 'Affects DedY
                            ' Paired deductions draw down through their hook's slot. Example: Pot
                            ' 100, slot 150 gives Pot 0 and leaves 50 in the slot for the next
                            ' pair on that hook; Pot 200, slot 150 gives Pot 50 and slot 0.
                            If lo_DedY.IsPaired Then
                                lo_DedY.Pot -= lc_Row(lo_DedY.IdHook)
                                If lo_DedY.Pot < 0 Then
                                    lc_Row(lo_DedY.IdHook) = Math.Abs(lo_DedY.Pot)
                                    lo_DedY.Pot = 0
                                Else
                                    lc_Row(lo_DedY.IdHook) = 0
                                End If
                            Else
                                ' The listed calculations keep their pot unchanged; every other
                                ' one loses the full amount, floored at 0.
                                Select Case lo_DedY.Calculation
                                    Case cEnum.DedCalculation.PerStepBase
                                    Case cEnum.DedCalculation.Custom
                                    Case cEnum.DedCalculation.PercentTotal2_95
                                    Case cEnum.DedCalculation.PercentTotal3_95
                                    Case cEnum.DedCalculation.PercentTotal260
                                    Case cEnum.DedCalculation.PerStepOT
                                    Case Else
                                        lo_DedY.Pot -= lo_Ded.Amount
                                        If lo_DedY.Pot < 0 Then lo_DedY.Pot = 0
                                End Select
                            End If
                        End If
                    Next
                End If
            End If
        Next
        ' Second pass: federal, FICA and Medicare anchored deductions not yet done, adding to
        ' their running totals; FICA always gets its wage base first.
        For Each lo_Ded As clsPyDed In mo_DedAL
            If Not lo_Ded.CalcFlag Then
                Select Case lo_Ded.Anchor
                    Case cEnum.DedAnchor.FedBase, cEnum.DedAnchor.FedSup, cEnum.DedAnchor.FedAdd
                        CalculateDed(lo_Ded)
                        mc_FedTotal += lo_Ded.Amount
                        lo_Ded.CalcFlag = True
                    Case cEnum.DedAnchor.FICA
                        CalculateWagebase(lo_Ded)
                        CalculateDed(lo_Ded)
                        mc_FICATotal += lo_Ded.Amount
                        lo_Ded.CalcFlag = True
                    Case cEnum.DedAnchor.Med
                        CalculateDed(lo_Ded)
                        mc_MedTotal += lo_Ded.Amount
                        lo_Ded.CalcFlag = True
                End Select
            End If
        Next
        ' The remaining passes give a fixed order: everything except PercentTotal and
        ' PercentTotal2_1 first, then PercentTotal2_1, then PercentTotal last, so each later group
        ' sees the amounts of the earlier ones.
        For Each lo_Ded As clsPyDed In mo_DedAL
            If Not lo_Ded.CalcFlag Then
                If Not lo_Ded.Calculation = cEnum.DedCalculation.PercentTotal Then
                    If Not lo_Ded.Calculation = cEnum.DedCalculation.PercentTotal2_1 Then
                        If lo_Ded.TaxDed = cEnum.TaxDed.WageTax Then
                            CalculateWagebase(lo_Ded)
                        End If
                        CalculateDed(lo_Ded)
                        If lo_Ded.TaxDed = cEnum.TaxDed.CutoffTax Then
                            CalculateCutoff(lo_Ded)
                        End If
                        lo_Ded.CalcFlag = True
                    End If
                End If
            End If
        Next
        For Each lo_Ded As clsPyDed In mo_DedAL
            If Not lo_Ded.CalcFlag Then
                If Not lo_Ded.Calculation = cEnum.DedCalculation.PercentTotal Then
                    If lo_Ded.TaxDed = cEnum.TaxDed.WageTax Then
                        CalculateWagebase(lo_Ded)
                    End If
                    CalculateDed(lo_Ded)
                    If lo_Ded.TaxDed = cEnum.TaxDed.CutoffTax Then
                        CalculateCutoff(lo_Ded)
                    End If
                    lo_Ded.CalcFlag = True
                End If
            End If
        Next
        For Each lo_Ded As clsPyDed In mo_DedAL
            If Not lo_Ded.CalcFlag Then
                If lo_Ded.TaxDed = cEnum.TaxDed.WageTax Then
                    CalculateWagebase(lo_Ded)
                End If
                CalculateDed(lo_Ded)
                If lo_Ded.TaxDed = cEnum.TaxDed.CutoffTax Then
                    CalculateCutoff(lo_Ded)
                End If
                lo_Ded.CalcFlag = True
            End If
        Next

        'Calculate NetPay
        mc_NetPay = mc_GrossPay
        ' Net is gross less every employee-paid deduction, whichever pass computed it.
        For Each lo_Ded As clsPyDed In mo_DedAL
            If lo_Ded.Payer = cEnum.DedPayer.Employee Then mc_NetPay -= lo_Ded.Amount
        Next

        'Prepare DD for Calculation
        Dim lc_NetPayBeforeDD As Decimal = mc_NetPay
        mc_DDAmount = 0
        ' Deposits are applied in list order against the remaining net; Rate -1 takes all that
        ' remains. Dollar takes the smaller of Rate and the remainder; Percent takes Rate percent
        ' of full net, capped at the remainder. Example: net 1000, 30% gives 300 leaving 700, then
        ' Dollar 800 gives 700 leaving 0.
        For Each lo_DD As clsPyDD In mo_DDAL
            Select Case lo_DD.TransactionCode
                Case cEnum.DDTransactionCode.Checking, cEnum.DDTransactionCode.Savings, cEnum.DDTransactionCode.Bonds
                    Select Case lo_DD.Calculation
                        Case cEnum.DDCalculation.Dollar
                            If lo_DD.Rate = -1 Then
                                lo_DD.Amount = lc_NetPayBeforeDD
                                lc_NetPayBeforeDD = 0
                            Else
                                If lo_DD.Rate <= lc_NetPayBeforeDD Then
                                    lo_DD.Amount = lo_DD.Rate
                                Else
                                    lo_DD.Amount = lc_NetPayBeforeDD
                                End If
                                lc_NetPayBeforeDD = lc_NetPayBeforeDD - lo_DD.Amount
                            End If
                        Case cEnum.DDCalculation.Percent
                            If lo_DD.Rate = -1 Then
                                lo_DD.Amount = lc_NetPayBeforeDD
                                lc_NetPayBeforeDD = 0
                            Else
                                lo_DD.Amount = cGen.Round(((lo_DD.Rate / 100) * mc_NetPay), cEnum.Round.Dollar)
                                If lo_DD.Amount > lc_NetPayBeforeDD Then
                                    lo_DD.Amount = lc_NetPayBeforeDD
                                End If
                                lc_NetPayBeforeDD = lc_NetPayBeforeDD - lo_DD.Amount
                            End If
                    End Select
                ' Codes other than checking, savings and bonds deposit nothing.
                Case Else
                    'Transfer
                    lo_DD.Amount = 0
            End Select
            ' Floors at zero, for example when net pay is negative and a Rate -1 line takes the
            ' remainder.
            If lo_DD.Amount < 0 Then lo_DD.Amount = 0
            mc_DDAmount += lo_DD.Amount
        Next

    End Sub

End Class
