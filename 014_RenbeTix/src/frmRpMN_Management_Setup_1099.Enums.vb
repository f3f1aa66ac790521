Partial Public Class frmRpMN_Management_Setup_1099

    ''' <summary>
    ''' Active company items (aCoCmp.Status, aCoTax.Status), as cEnum.Status.
    ''' </summary>
    Private Enum EmYnCoCmp
        Active = Support.cEnum.Status.Active
    End Enum
    Private Enum EmYnCoTax
        Active = Support.cEnum.Status.Active
    End Enum

    ''' <summary>
    ''' Taxes or employee deductions (aCoTax.TaxDed), as cEnum.TaxDed.
    ''' </summary>
    Private Enum EmTaxDed
        Tax = Support.cEnum.TaxDed.Tax
        ee_Ded = Support.cEnum.TaxDed.Deduction
    End Enum

End Class
