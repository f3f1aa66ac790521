Partial Public Class clsRpTX_LocalWH

    ''' <summary>
    ''' Status of a counted pay record (aPy.Status), as cEnum.Status.
    ''' </summary>
    Private Enum PaystubStatus
        Published = Support.cEnum.Status.Active
    End Enum

    ''' <summary>
    ''' Status of a counted payment (aPmt.Status): clsPmt saves Active or Void.
    ''' </summary>
    Private Enum ApplyPmtStatus
        Published = Support.cEnum.Status.Active
    End Enum

End Class
