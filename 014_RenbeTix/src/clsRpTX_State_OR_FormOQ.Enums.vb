Partial Public Class clsRpTX_State_OR_FormOQ

    ''' <summary>
    ''' Status of a counted pay record (aPy.Status), as cEnum.Status.
    ''' </summary>
    Private Enum ePyStatus
        Closed = Support.cEnum.Status.Active
    End Enum

    ''' <summary>
    ''' The earning calculations whose hours are hours worked (aPyInc.Calculation), as
    ''' cEnum.IncCalculation; the summary report counts the same two.
    ''' </summary>
    Private Enum ePyIncCalculation
        Hour = Support.cEnum.IncCalculation.Hourly
        Amount = Support.cEnum.IncCalculation.HoursAndAmount
    End Enum

End Class
