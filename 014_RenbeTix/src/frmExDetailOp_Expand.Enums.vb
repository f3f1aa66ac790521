Partial Public Class frmExDetailOp_Expand

    ''' <summary>
    ''' How the export's items are sorted (settings "Sort ItemsPy" and "Sort ItemsPa"): by
    ''' employee family, or by item or data item.
    ''' </summary>
    Private Enum SortItems
        EmployeeFamily = 0
        Item_Or_DataItem = 1
    End Enum

    ''' <summary>
    ''' Status of an exported employee (aEm.Status), as cEnum.Status.
    ''' </summary>
    Private Enum cEmployeeStatus
        Active = Support.cEnum.Status.Active
    End Enum

    ''' <summary>
    ''' Employee-paid deductions (aCoDed.Payer), as cEnum.DedPayer.
    ''' </summary>
    Private Enum cCompanyAsPayerOption
        EmployeePay = Support.cEnum.DedPayer.Employee
    End Enum

End Class
