Partial Public Class clsRpTX_Form940

    ''' <summary>
    ''' Status of an active company deduction (aCoDed.Status), as cEnum.Status.
    ''' </summary>
    Private Enum CoDedState
        ACTIVE = Support.cEnum.Status.Active
    End Enum

End Class
