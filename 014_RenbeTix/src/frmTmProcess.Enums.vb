Partial Public Class frmTmProcess

    ''' <summary>
    ''' The timesheet entry modes (aTm.EntryMode, TGeneral.ppTmMode) by the entry type they make:
    ''' hours only (modes A, B, C, E, F), income (D and G) and job (H, I and J).
    ''' </summary>
    Private Enum Mode
        Time = TGeneral.ppTmMode.A_Mode
        TimeScheduled = TGeneral.ppTmMode.B_Mode
        Overtime = TGeneral.ppTmMode.C_Mode
        Holiday = TGeneral.ppTmMode.E_Mode
        Vacation = TGeneral.ppTmMode.F_Mode
        Money = TGeneral.ppTmMode.DHourly_Mode
        MoneyToScheduled = TGeneral.ppTmMode.DPiece_Mode
        MoneyOvertime = TGeneral.ppTmMode.DSales_Mode
        MoneyHoliday = TGeneral.ppTmMode.DOther_Mode
        MoneyPayroll = TGeneral.ppTmMode.GHourly_Mode
        MoneyPayrollOvertime = TGeneral.ppTmMode.GPiece_Mode
        MoneyPayrollHoliday = TGeneral.ppTmMode.GSales_Mode
        MoneyPayrollVacation = TGeneral.ppTmMode.GOther_Mode
        Job = TGeneral.ppTmMode.H_Mode
        JobChangePayroll = TGeneral.ppTmMode.I_Mode
        JobChangeOvertime = TGeneral.ppTmMode.JHourly_Mode
        JobChangeHoliday = TGeneral.ppTmMode.JPiece_Mode
        JobChangeVacation = TGeneral.ppTmMode.JSales_Mode
        JobMakeWholePayroll = TGeneral.ppTmMode.JOther_Mode
    End Enum

End Class
