Partial Public Class frmRpSM_Summary_Setup

    ' IdItem of the "other" items, as clsRpSM_Summary reads them: 1-12 the totals, 100-103 the
    ' check number and the pay and period dates.
    Private Const cv_OtherIdIncomeTotal As Integer = 1
    Private Const cv_OtherIdIncLessReimbursements As Integer = 3
    Private Const cv_OtherIdIncLessBenefits As Integer = 2
    Private Const cv_OtherIdNetPay As Integer = 4
    Private Const cv_OtherIdHoursTotal As Integer = 5
    Private Const cv_OtherIdPiecesTotal As Integer = 6
    Private Const cv_OtherIdSalesTotal As Integer = 7
    Private Const cv_OtherIdDeductionsTotal As Integer = 9
    Private Const cv_OtherIdTaxesTotal As Integer = 8
    Private Const cv_OtherIdTaxesDeductionsTotal As Integer = 10
    Private Const cv_OtherIdLeaveEarnedTotal As Integer = 11
    Private Const cv_OtherIdLeaveUsedTotal As Integer = 12
    Private Const cv_OtherIdCheckNum As Integer = 100
    Private Const cv_OtherIdPayDate As Integer = 101
    Private Const cv_OtherIdBeginDate As Integer = 102
    Private Const cv_OtherIdEndDate As Integer = 103

    ''' <summary>
    ''' Who pays a company deduction (aCoDed.Payer), as cEnum.DedPayer.
    ''' </summary>
    Private Class cEnumH
        Public Enum PayerType
            Employee = Support.cEnum.DedPayer.Employee
            Company = Support.cEnum.DedPayer.Company
        End Enum
    End Class

End Class
