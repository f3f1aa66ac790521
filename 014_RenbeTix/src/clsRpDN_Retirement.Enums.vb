Partial Public Class clsRpDN_Retirement

    ''' <summary>
    ''' IdItem of the contribution items (cEnumB.RpContributionItem) of family EmReportChecksFrDN the retirement report sums.
    ''' </summary>
    Private Class clsCheck
        Public Enum ReportableItems
            EmployeeSubjectWages = cEnumB.RpContributionItem.Income
            EmployeeSubjectPayInterval = cEnumB.RpContributionItem.Hours
            EmployeeMandatoryMatchPaybackAmount = cEnumB.RpContributionItem.Contribution
            EmployeeMatchPreTaxExcludingDN = cEnumB.RpContributionItem.Match
            EmployeeMatchPreTaxDN = cEnumB.RpContributionItem.CombinedContribution
            CompanySubjectWages = cEnumB.RpContributionItem.IncomeYTD
            CompanySubjectPayInterval = cEnumB.RpContributionItem.HoursYTD
            EmployeeMandatoryMatchMatchAmount = cEnumB.RpContributionItem.ContributionYTD
            CompanyMatchPreTaxExcludingDN = cEnumB.RpContributionItem.MatchYTD
            CompanyMatchPreTaxDN = cEnumB.RpContributionItem.CombinedContributionYTD
        End Enum
    End Class

End Class
