Partial Public Class clsCkReconcile

    ''' <summary>
    ''' Status of a check account open for reconciling (aCkAct.Status), as cEnum.Status.
    ''' </summary>
    Private Enum DocStatus
        InProcess = Support.cEnum.Status.Active
    End Enum

End Class
