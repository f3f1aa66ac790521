Partial Public Class frmEmMonthlyEmployment

    ''' <summary>
    ''' Bits of an employee's MonthlyEmployment string: Auto (months follow the hire and
    ''' termination dates) and one bit per calendar month, the month's number, as
    ''' cGenB.MonthlyEmploymentStatus and the tax reports read them.
    ''' </summary>
    Private Enum dzMonthlyEmploymentStatus
        Auto = 0
        January = 1
        February = 2
        March = 3
        April = 4
        May = 5
        June = 6
        July = 7
        August = 8
        September = 9
        October = 10
        November = 11
        December = 12
    End Enum

End Class
