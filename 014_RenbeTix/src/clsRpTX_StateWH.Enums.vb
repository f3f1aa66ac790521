Partial Public Class clsRpTX_StateWH

    ''' <summary>
    ''' Index of the year's total in mu_RpQuarter; 0-3 hold the quarters (cGen.Quarter).
    ''' </summary>
    Private Enum enumQuarter
        Total0 = 4
    End Enum

    ''' <summary>
    ''' Status of a pay record counted in the report (aPy.Status), as cEnum.Status.
    ''' </summary>
    Private Enum enumPayStatus
        Actual = Support.cEnum.Status.Active
    End Enum

    ''' <summary>
    ''' Status of a payment counted in the report (aPmt.Status): clsPmt saves Active or Void.
    ''' </summary>
    Private Enum enumPmtStatus
        Finalized = Support.cEnum.Status.Active
    End Enum

    ''' <summary>
    ''' Anchors of the state withholding deduction and of its additional withholding, whose pot
    ''' repeats the state row's wages (aCoDed.Anchor).
    ''' </summary>
    Private Enum enumPyDedAnchor
        StateWithholding = Support.cEnum.DedAnchor.State
        StatePotOverride = Support.cEnum.DedAnchor.StateAdd
    End Enum

    Private Class clsEnum
        ''' <summary>
        ''' Setting "Data Option" of frmRpTX_StateWH_Setup: 0 pay dates, 1 months, 2 quarters.
        ''' </summary>
        Public Enum enumIndexB
            DetailTotalMonth = 0
            TotalMonth = 1
            TotalQuarter = 2
        End Enum
    End Class

End Class
