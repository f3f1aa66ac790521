Partial Public Class frmEmFind

    ''' <summary>
    ''' Employee status (aEm.Status), as cEnum.Status.
    ''' </summary>
    Private Class clsCEnum
        Public Enum Status
            Active = Support.cEnum.Status.Active
            Inactive = Support.cEnum.Status.Inactive
            Archive = Support.cEnum.Status.Archive
        End Enum
    End Class

End Class
