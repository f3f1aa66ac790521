Partial Public Class clsEx_Expand

    ''' <summary>
    ''' The deduction calculation whose amount comes from the company's percentage on the pay date
    ''' (aPyDed.Calculation), as cEnum.DedCalculation: Calculation 15, as the other exports test it.
    ''' </summary>
    Private Enum CalculateFrom
        CompanyMatch = Support.cEnum.DedCalculation.AgPercent
    End Enum

End Class
