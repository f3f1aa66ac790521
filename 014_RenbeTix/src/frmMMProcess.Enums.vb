Partial Public Class frmMMProcess

    ''' <summary>
    ''' Status of a company included in magnetic media (aCompany.Status), as cEnum.Status.
    ''' </summary>
    Private Enum cEnumCoS
        Active = Support.cEnum.Status.Active
    End Enum

    ''' <summary>
    ''' Setting "Mag Media Submitter", "Notification" as frmMMSubmitter saves it
    ''' (cEnumB.MMNotification): Email 1, Fax 2.
    ''' </summary>
    Private Class clsMagMedia
        Public Enum NotificationType
            Email = Support.cEnumB.MMNotification.Email
            Fax = Support.cEnumB.MMNotification.Postal
        End Enum
    End Class

End Class
