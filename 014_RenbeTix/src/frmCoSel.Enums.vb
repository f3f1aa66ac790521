Partial Public Class frmCoSel

    ''' <summary>
    ''' Status of a listed company (aCompany.Status), as cEnum.Status.
    ''' </summary>
    Private Enum CompanyFileStatus
        Active = Support.cEnum.Status.Active
    End Enum

End Class
