Partial Public Class frmSpLabels

    ''' <summary>
    ''' Status of a listed employee or recipient, as cEnum.Status.
    ''' </summary>
    Private Enum cEnumActive
        Active = Support.cEnum.Status.Active
        Inactive = Support.cEnum.Status.Inactive
        Archive = Support.cEnum.Status.Archive
    End Enum

End Class
