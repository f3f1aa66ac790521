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

    ''' <summary>
    ''' The same setting read as the company type: regular (941), farm (943), household
    ''' (Schedule H) or annual (944).
    ''' </summary>
    Private Enum CompanyDefType
        Regular = cEnumB.CoType.Regular
        AgencyFarm = cEnumB.CoType.Type943
        AgencyHouseholdCrew = cEnumB.CoType.ScheduleH
        Annual = cEnumB.CoType.Type944
    End Enum
End Class
