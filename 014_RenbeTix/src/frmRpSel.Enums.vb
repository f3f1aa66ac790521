Partial Public Class frmRpSel

    ''' <summary>
    ''' The company's federal return: setting "Federal", "Company Type", which frmCoMod saves as a
    ''' cEnumB.CoType.
    ''' </summary>
    Private Enum FederalFormType
        Form943 = cEnumB.CoType.Type943
        Form944 = cEnumB.CoType.Type944
        ScheduleH = cEnumB.CoType.ScheduleH
    End Enum

End Class
