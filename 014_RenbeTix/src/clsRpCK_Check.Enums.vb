Partial Public Class clsRpCK_Check

    ''' <summary>
    ''' Bits of the check account's Options, as cEnum.CkActOptions.
    ''' </summary>
    Private Enum CkPrintActivity
        PrintZeroChecks = Support.cEnum.CkActOptions.PrintZeroChecks
        PrintNegChecks = Support.cEnum.CkActOptions.PrintNegativeChecks
    End Enum

End Class
