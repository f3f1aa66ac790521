Partial Public Class clsEx_Expand

    ''' <summary>
    ''' The deduction calculation whose amount comes from the company's percentage on the pay date
    ''' (aPyDed.Calculation), as cEnum.DedCalculation.
    ''' </summary>
    Private Enum CalculateFrom
        CompanyMatch = Support.cEnum.DedCalculation.CoPercent
    End Enum

End Class
