Partial Public Class frmExDetailOp_Expand

    ''' <summary>
    ''' How the export's items are sorted (settings "Sort ItemsPy" and "Sort ItemsPa"): by
    ''' employee family, or by item or data item.
    ''' </summary>
    Private Enum SortItems
        EmployeeFamily = 0
        Item_Or_DataItem = 1
    End Enum

End Class
