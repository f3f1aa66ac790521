Partial Public Class frmEmWorksheetSet

    ''' <summary>
    ''' Earning calculations (aCoInc.Calculation), as cEnum.IncCalculation: hours, pieces and
    ''' sales headings.
    ''' </summary>
    Private Enum PayrollCalc
        HourlyRate = Support.cEnum.IncCalculation.Hourly
        ByPiecesNumber = Support.cEnum.IncCalculation.Piece
        Salary = Support.cEnum.IncCalculation.Salary
        CommissionAmount = Support.cEnum.IncCalculation.PercentOfSales
        Auto = Support.cEnum.IncCalculation.HoursAndAmount
    End Enum

    ''' <summary>
    ''' Deductions, not taxes (aCoDed.TaxDed), as cEnum.TaxDed.
    ''' </summary>
    Private Enum TaxableDeduction
        Deduction = Support.cEnum.TaxDed.Deduction
    End Enum

    ''' <summary>
    ''' The program's hidden leave type (aCoLv.RecordType), as cEnum.RecordType.
    ''' </summary>
    Private Enum LeaveRecordType
        Taken = Support.cEnum.RecordType.PermanentHidden
    End Enum

End Class
