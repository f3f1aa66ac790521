''' <summary>
''' The names frmPyMod (and its clsPyLvYTD) gives the results of Fill and frmPyModDelete, the
''' earning and deduction calculations its grids edit, leave earned and used, and the reports and
''' check family it opens, each the Support value it stands for.
''' </summary>
Friend Module modPyMod

    ' Fill's results (frmPyModPermission: Next and Back skip the employee)
    Friend Const PyFillOK As Support.cEnumB.PayrollSequence = Support.cEnumB.PayrollSequence.Close
    Friend Const PySkip As Support.cEnumB.PayrollSequence = Support.cEnumB.PayrollSequence.Back
    Friend Const PySkipAhead As Support.cEnumB.PayrollSequence = Support.cEnumB.PayrollSequence.Next

    ' frmPyModDelete's results
    Friend Const PyDelete As Support.cEnumB.PayrollSequence = Support.cEnumB.PayrollSequence.DeleteAll
    Friend Const PyVoid As Support.cEnumB.PayrollSequence = Support.cEnumB.PayrollSequence.Voided

    ' Earning calculations, by the cells of grdInc they read
    Friend Const IncCalcHoursRate As Support.cEnum.IncCalculation = Support.cEnum.IncCalculation.Hourly
    Friend Const IncCalcHoursRateAmount As Support.cEnum.IncCalculation = Support.cEnum.IncCalculation.HourlyNoCount
    Friend Const IncCalcRateHours As Support.cEnum.IncCalculation = Support.cEnum.IncCalculation.Piece
    Friend Const IncCalcSalaryPeriod As Support.cEnum.IncCalculation = Support.cEnum.IncCalculation.Salary
    Friend Const IncCalcAmount As Support.cEnum.IncCalculation = Support.cEnum.IncCalculation.Variable
    Friend Const IncCalcPercentAmount As Support.cEnum.IncCalculation = Support.cEnum.IncCalculation.Variable
    Friend Const IncCalcPercentNet As Support.cEnum.IncCalculation = Support.cEnum.IncCalculation.Variable
    Friend Const IncCalcHoursAmount As Support.cEnum.IncCalculation = Support.cEnum.IncCalculation.HoursAmount
    Friend Const IncCalcHoursAmountLv As Support.cEnum.IncCalculation = Support.cEnum.IncCalculation.Lv

    ' The deduction calculation typed in the pay (the grid's editable Reported rows): not marked as changed
    Friend Const DedCalculationTP As Integer = Support.cEnum.DedCalculation.Reported

    ' Leave earned and used
    Friend Const LvEarn As Support.cEnum.LvUseEarn = Support.cEnum.LvUseEarn.Earn
    Friend Const LvUsed As Support.cEnum.LvUseEarn = Support.cEnum.LvUseEarn.Use

    ' The pay record's check, report and leave report
    Friend Const CkPyMod As Support.cEnumB.CkFamily = Support.cEnumB.CkFamily.Payroll
    Friend Const RpIdPy_Record As Support.cEnumR.RpIdentifier = Support.cEnumR.RpIdentifier.TimesheetPyRecord
    Friend Const RpIdLv_Display1 As Support.cEnumR.RpIdentifier = Support.cEnumR.RpIdentifier.LvPendingRequest

End Module
