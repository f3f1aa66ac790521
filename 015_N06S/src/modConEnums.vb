Imports RenbeTix.Support

''' <summary>
''' Codes of the older product's files that the conversions read (pe_*, ppEmpTtlItems), the new
''' report item slots the conversions write (ItemX), and the small code sets the business classes
''' compare with (Calc, cUtilB.TriState, cCompany.CompanyType). Each old code is its position in the
''' old file, starting at 0 unless the conversion code reads it otherwise.
''' </summary>

''' <summary>Old pay status (Py/Pa Status column); any other value is Authorize.</summary>
Friend Enum pe_PyPaStat_03
    Edit = 1
    [Error] = 2
    Purge = 3
End Enum

''' <summary>Old time sheet status; any other value is Open.</summary>
Friend Enum pe_PyTmStat_03
    Approved = 1
    Authorized = 2
End Enum

''' <summary>Old time sheet entry mode, A to K.</summary>
Friend Enum pe_Mode
    A = 1
    B
    C
    D_Mode
    E
    F
    G_Mode
    H
    I
    J_Mode
    K_Mode
End Enum

''' <summary>Old project ConSub: 0 contractor, any other value subcontractor.</summary>
Friend Enum pe_conSub
    contractor = 0
    subcontractor = 1
End Enum

''' <summary>Old project Records code (as clsConSolvino_Company.CertifiedProjects reads it).</summary>
Friend Enum pe_Records
    cDepartment = 1
    cJbCode = 2
    cJbClass = 3
    cJbCategory = 4
End Enum

''' <summary>Old project Work code (as clsConSolvino_Company.CertifiedProjects reads it).</summary>
Friend Enum pe_Work
    cDepartment = 2
    cJobCode = 3
    cJobClass = 4
    cJobCategory = 5
End Enum

''' <summary>Old employee total item codes.</summary>
Friend Enum ppEmpTtlItems
    NetToPay = 1
End Enum

''' <summary>
''' Item numbers of the new report items: leave slots 1 to 3 index the new company leave Ids
''' (vacation, sick, personal); the Boolean and Total items are the new item numbers.
''' </summary>
Friend Enum ItemX
    lv_Vacation = 1
    lv_SickLeave = 2
    lv_PersonalLeave = 3

    bl_HasChanged = 1
    bl_Voided = 2
    bl_CoDedWithheld = 3
    bl_CoDedAvailable = 4
    bl_CoTaxWithheldDiffer = 5
    bl_CoTaxTaxableDiffer = 6
    bl_EmpDedWithheld = 7
    bl_EmpDedAvailable = 8
    bl_EmpTaxWithheldDiffer = 9
    bl_EmpTaxTaxableDiffer = 10

    ttl_NetAmount = 1
End Enum

''' <summary>
''' Income calculations as the year-to-date totals group them: Hourly and Salary count hours,
''' Pieces and Quantity count pieces.
''' </summary>
Friend Enum Calc
    Hourly = cEnum.IncCalculation.Hourly
    Pieces = cEnum.IncCalculation.Piece
    Salary = cEnum.IncCalculation.Salary
    Quantity = cEnum.IncCalculation.PercentOfSales
End Enum

Friend Class cUtilB
    ''' <summary>
    ''' On as the Status column stores an active row; on and off as aCoDpo.TaxDed tells a tax
    ''' deposit (cEnum.TaxDed.Tax) from a deduction payment (cEnum.TaxDed.Ded).
    ''' </summary>
    Public Enum TriState
        Off = cEnum.TaxDed.Ded
        On_Renamed = 1
    End Enum
End Class

Friend Class cCompany
    ''' <summary>Federal "Company Type" setting: not a subsidiary, subsidiary filing, subsidiary not filing.</summary>
    Public Enum CompanyType
        dbeNotSub = 0
        dbeSubYes = 1
        dbeSubNo = 2
    End Enum
End Class
