Partial Public Class frmCoDpoSel

    ''' <summary>
    ''' Results of clsCoDpo.Delete: 0 deleted, 1 used by an active payment, 2 a line item used by
    ''' an active deduction.
    ''' </summary>
    Private Class cModule
        Public Enum DeleteError
            None = 0
            ItemInUse = 1
            UsedAsLineItem = 2
        End Enum
    End Class

End Class
