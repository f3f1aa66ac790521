Partial Public Class frmRpMN_Management_Setup

    ''' <summary>
    ''' Deductions, not taxes (aCoDed.TaxDed), as cEnum.TaxDed.
    ''' </summary>
    Private Enum ded2TaxDed
        Deduction = Support.cEnum.TaxDed.Deduction
    End Enum

End Class
