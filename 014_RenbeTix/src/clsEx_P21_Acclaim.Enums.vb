Partial Public Class clsEx_P21_Acclaim

    ''' <summary>
    ''' Status of an exported pay record (aPy.Status), as cEnum.Status.
    ''' </summary>
    Private Enum ePyStatus
        Posted = Support.cEnum.Status.Active
    End Enum

    ''' <summary>
    ''' Tax deposit or deduction payment (aCoDpo.TaxDed), as cEnum.TaxDed.
    ''' </summary>
    Private Enum coDpoLine
        TaxDeposit = Support.cEnum.TaxDed.Tax
        DedPayment = Support.cEnum.TaxDed.Deduction
    End Enum

End Class
