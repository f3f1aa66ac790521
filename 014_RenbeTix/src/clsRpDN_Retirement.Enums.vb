Partial Public Class clsRpDN_Retirement

    ''' <summary>
    ''' IdItem of the check items of family EmReportChecksFrDN the retirement report sums.
    ''' </summary>
    Private Class clsCheck
        Public Enum ReportableItems
            EmployeeSubjectWages = 1
            EmployeeSubjectPayInterval = 2
            EmployeeMandatoryMatchPaybackAmount = 3
            EmployeeMatchPreTaxExcludingDN = 4
            EmployeeMatchPreTaxDN = 5
            CompanySubjectWages = 6
            CompanySubjectPayInterval = 7
            EmployeeMandatoryMatchMatchAmount = 8
            CompanyMatchPreTaxExcludingDN = 9
            CompanyMatchPreTaxDN = 10
        End Enum
    End Class

End Class
