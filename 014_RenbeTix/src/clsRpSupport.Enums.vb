Partial Public Class clsRpSupport

    ''' <summary>
    ''' Status values of the pay records, employees and payments the report lists read, as
    ''' cEnum.Status.
    ''' </summary>
    Private Class cEnumPr
        Public Enum PaycheckStatus
            Closed = Support.cEnum.Status.Active
        End Enum
        Public Enum EmployeeStatus
            Active = Support.cEnum.Status.Active
        End Enum
        Public Enum ReceiptStatus
            Active = Support.cEnum.Status.Active
        End Enum
    End Class

End Class
