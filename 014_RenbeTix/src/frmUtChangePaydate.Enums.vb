Partial Public Class frmUtChangePaydate

    ''' <summary>
    ''' Status of a pay record (aPy.Status), as cEnum.Status.
    ''' </summary>
    Private Enum ePyStatus
        Active = Support.cEnum.Status.Active
    End Enum

End Class
