Partial Public Class frmDDProcess

    ''' <summary>
    ''' The company identification of the direct deposit file: setting "Direct Deposit", "Company
    ''' Id Option", which frmCoMod saves as a cEnumB.DDCompanyIdOption.
    ''' </summary>
    Private Enum DDCompanyID As Byte
        IRS_Assigned_EIN = cEnumB.DDCompanyIdOption.UseEIN_TIN
        DUNS_Number = cEnumB.DDCompanyIdOption.UseDUNS
        Company_Assigned_ID = cEnumB.DDCompanyIdOption.UseAssigned
    End Enum

    ''' <summary>
    ''' Status of a pay record with deposits (aPy.Status), as cEnum.Status.
    ''' </summary>
    Private Enum DDStatus
        Active = Support.cEnum.Status.Active
    End Enum
End Class
