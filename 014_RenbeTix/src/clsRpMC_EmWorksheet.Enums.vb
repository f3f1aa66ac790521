Partial Public Class clsRpMC_EmWorksheet

    ''' <summary>
    ''' Employee fields a worksheet column can show, as frmEmWorksheetSet lists them: IdItem of an
    ''' item of family Employee (its filled-in management items), or of Employee_Custom (the custom
    ''' field's number 0-7).
    ''' </summary>
    Private Enum RpItemEmployee
        SSN = Support.cEnumB.RpManagementItem.SSAN
        EMCode = Support.cEnumB.RpManagementItem.EmNumber
        Badge = Support.cEnumB.RpManagementItem.Badge
        PayFrequency = Support.cEnumB.RpManagementItem.Frequency
        DateHired = Support.cEnumB.RpManagementItem.DateHired
        JobDepartment = Support.cEnumB.RpManagementItem.DefaultDepartment
        Job1 = Support.cEnumB.RpManagementItem.DefaultJobCode
        Job2 = Support.cEnumB.RpManagementItem.DefaultJobClass
        Job3 = Support.cEnumB.RpManagementItem.DefaultJobCategory
        Custom0 = 0
        Custom1 = 1
        Custom2 = 2
        Custom3 = 3
        Custom4 = 4
        Custom5 = 5
        Custom6 = 6
        Custom7 = 7
    End Enum

End Class
