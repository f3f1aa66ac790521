Partial Public Class frmEmMod

    ''' <summary>
    ''' First of the eight consecutive group permissions (groups A to H) each check reads: the
    ''' group choice (as frmRcMod reads All_Groups), modifying and reporting on an employee.
    ''' </summary>
    Private Enum modEnum
        UPMCepPay_EmGroupAModify = Support.cEnumB.UserPermission.All_Groups
        UPMCepPay_AccountDirtyGroupA = Support.cEnumB.UserPermission.PyModifyEmployeeGroupA
        UPMCepPay_ReportAccountsGroupA = Support.cEnumB.UserPermission.PyEmployeeReportsGroupA
    End Enum

End Class
