Partial Public Class frmCkSel

    ''' <summary>
    ''' Bits of the check account's Options that list zero items, as cEnum.CkActOptions.
    ''' </summary>
    Private Class cEnumPayroll
        Public Enum BitCkActOptions
            ShowZeroDD = Support.cEnum.CkActOptions.PrintZeroChecks
            ShowZeroPmt = Support.cEnum.CkActOptions.PrintZeroChecks
        End Enum
    End Class

    ''' <summary>
    ''' Tax deposit or deduction payment (aPmt.TaxDed), as cEnum.TaxDed.
    ''' </summary>
    Private Class cEnumDCEO
        Public Enum TaxDed
            Deposit = Support.cEnum.TaxDed.Tax
            Payment = Support.cEnum.TaxDed.Deduction
        End Enum
    End Class

End Class
