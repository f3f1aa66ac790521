Partial Public Class frmEmMod

    ''' <summary>
    ''' First of the eight consecutive group permissions (groups A to H) each check reads: viewing,
    ''' modifying and reporting on the employees of a group (cEnumB.UserPermission's blocks of 8).
    ''' </summary>
    Private Enum modEnum
        PyViewEmployeeGroupA = Support.cEnumB.UserPermission.PyViewEmployee
        PyModifyEmployeeGroupA = Support.cEnumB.UserPermission.PyModifyEmployee
        PyEmployeeReportsGroupA = Support.cEnumB.UserPermission.PyEmployeeReports
    End Enum

End Class
