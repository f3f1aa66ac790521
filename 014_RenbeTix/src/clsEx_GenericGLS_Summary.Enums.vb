Partial Public Class clsEx_GenericGLS_Summary

    ''' <summary>
    ''' Status of the pay records and payments the export takes (aPy.Status, aPmt.Status), as
    ''' cEnum.Status.
    ''' </summary>
    Private Class ModCkResults
        Public Enum PayStatus
            kPending = Support.cEnum.Status.Active
        End Enum
        Public Enum PaymentStatus
            kPending = Support.cEnum.Status.Active
        End Enum
    End Class

End Class
