Partial Public Class frmTmModeC

    ''' <summary>
    ''' State of a punch pair on the grid. Active and Inactive are the stored entry's status
    ''' (cEnum.Status); Null marks an empty pair, Error one that cannot be saved and Ignore one
    ''' left out of the save.
    ''' </summary>
    Private Enum ppStatus
        Null = Support.cEnum.Status.None
        Active = Support.cEnum.Status.Active
        Inactive = Support.cEnum.Status.Inactive
        [Error] = 3
        Ignore = 4
    End Enum

End Class
