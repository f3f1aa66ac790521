''' <summary>
''' The enums are Public, nested in a Public class, and used from every part as
''' cEnum_Solvino.ppIncAnchor and so on.
''' </summary>
Public Class cEnum_Solvino

    ''' <summary>
    ''' Income anchor codes. The common kinds take 1 to 7, and the ppIA_US_ kinds take 100 to 107.
    ''' ppIA_None is 0, so a field of this type that was never assigned already reads as ppIA_None,
    ''' and no separate "unset" check is needed.
    ''' </summary>
    Public Enum ppIncAnchor
        ppIA_None = 0
        ppIA_Regular = 1
        ppIA_Overtime = 2
        ppIA_Doubletime = 3
        ppIA_Piecework = 4
        ppIA_Salary = 5
        ppIA_Reimbursements = 7
        ''' <summary>
        ''' The US block starts at 100 and runs without gaps to 107. Any new US kind can take 108
        ''' without touching the values of 1 to 7.
        ''' </summary>
        ppIA_US_Tips = 100
        ppIA_US_Bonus = 101
        ppIA_US_FringeBenefits = 102
        ppIA_US_Meals = 103
        ppIA_US_ThirdPartySick = 104
        ppIA_US_ThirdPartySickNoTax = 105
        ppIA_US_LifeIns50000 = 106
        ppIA_US_Commission = 107
        ' Names the company database setup writes into SAnchor, with the value of the anchor they stand for
        None = ppIA_None
        RegularHourlyWages = ppIA_Regular
        OvertimeHourlyWages = ppIA_Overtime
        DoubleTimeHourlyWages = ppIA_Doubletime
        PieceWork = ppIA_Piecework
        Salary = ppIA_Salary
        Reimbursements = ppIA_Reimbursements
        Tips = ppIA_US_Tips
        Bonus = ppIA_US_Bonus
        FringeBenefits = ppIA_US_FringeBenefits
        MealsFurnished = ppIA_US_Meals
        ThirdPartySickPay = ppIA_US_ThirdPartySick
        ThirdPartySickPayNoTax = ppIA_US_ThirdPartySickNoTax
        LifeInsOver50000 = ppIA_US_LifeIns50000
        Commission = ppIA_US_Commission
    End Enum

    ''' <summary>
    ''' Compensation anchor codes, in three runs. Compensation kinds take 1 to 14, the dividend
    ''' kinds 20 to 28, and the two interest kinds 40 and 41. The alias names below map onto these
    ''' numbers, and several originals, such as ppCA_CapitalGains (21) and ppCA_Qualified5YearGain
    ''' (28), have no alias.
    ''' </summary>
    Public Enum ppCmpAnchor
        ppCA_None = 0
        ppCA_Regular = 1
        ppCA_Overtime = 2
        ppCA_Doubletime = 3
        ppCA_PieceWork = 4
        ppCA_Rent = 5
        ppCA_Royalty = 6
        ppCA_OtherIncome = 7
        ppCA_Medical = 8
        ppCA_InLieuOfInterest = 9
        ppCA_CropInsurance = 10
        ppCA_Fishing = 11
        ppCA_NonEmployee = 12
        ppCA_Parachute = 13
        ppCA_Attorney = 14
        ppCA_OrdinaryDividend = 20
        ppCA_CapitalGains = 21
        ppCA_28PercentGain = 22
        ppCA_Section1202Gain = 23
        ppCA_CashLiquidation = 24
        ppCA_Section1250Gain = 25
        ppCA_NonTaxedDistributions = 26
        ppCA_NonCashDistributions = 27
        ppCA_Qualified5YearGain = 28
        ppCA_InterestIncome = 40
        ppCA_USSavingsBonds = 41
        ' Names the company database setup writes into SAnchor, with the value of the anchor they stand for
        RegularComp = ppCA_Regular
        OvertimeComp = ppCA_Overtime
        DoubletimeComp = ppCA_Doubletime
        PieceWork = ppCA_PieceWork
        Rent = ppCA_Rent
        RoyaltyIncome = ppCA_Royalty
        OtherIncome = ppCA_OtherIncome
        MedicalPayments = ppCA_Medical
        InLieuOfInterest = ppCA_InLieuOfInterest
        CropInsurance = ppCA_CropInsurance
        FishingBoatProceeds = ppCA_Fishing
        NonemployeeComp = ppCA_NonEmployee
        ParachutePayments = ppCA_Parachute
        AttorneyPayments = ppCA_Attorney
        IncomeDiv_Ordinary = ppCA_OrdinaryDividend
        ''' <summary>
        ''' The alias name does not follow the original's name: IncomeDiv_Section28Gain points at
        ''' ppCA_28PercentGain, value 22, not at any member named for section 28.
        ''' </summary>
        IncomeDiv_Section28Gain = ppCA_28PercentGain
        IncomeDiv_Section1202 = ppCA_Section1202Gain
        IncomeDiv_CashLiquidity = ppCA_CashLiquidation
        IncomeDiv_NondivDistrib = ppCA_NonTaxedDistributions
        IncomeDiv_NonCashLiquidity = ppCA_NonCashDistributions
        Interest_Interest = ppCA_InterestIncome
        Interest_USGovernment = ppCA_USSavingsBonds
        ' Names the conversions of 015 use (after the existing values, or the member of the same name they stand for)
        None = ppCA_None
    End Enum

    ''' <summary>
    ''' Income method codes. The originals take 1 to 7, and there is no member for 0. An unassigned
    ''' variable of this type therefore matches no name and prints as "0".
    ''' </summary>
    Public Enum ppIncMethod
        ppIM_Hourly = 1
        ppIM_Piece = 2
        ppIM_Salary = 3
        ppIM_Variable = 4
        ppIM_Fixed = 5
        ppIM_PercentOfSales = 6
        ppIM_HourlyNoCount = 7
        ' Names the conversions of 015 use (after the existing values, or the member of the same name they stand for)
        AmountByClass = 8
        ByHours = 9
        cAmount = 10
        cCountPercent = 11
        cCountPercentCut = 12
        cPercent = 13
        ''' <summary>
        ''' Three names resolve to ppIM_Piece, value 2: this one, Hrs_Piece_X_Rate and the original.
        ''' Likewise Hourly and Hrs_TUAW_X_Rate both give 1, Flat_Amount and Yearly both give 5, and
        ''' Percent_Current and PerPay both give 6. Once such a value is stored, the code cannot
        ''' tell these names apart.
        ''' </summary>
        Daily = ppIM_Piece
        Flat = 15
        Flat_Amount = ppIM_Fixed
        GrossMultiple = 17
        Hourly = ppIM_Hourly
        Hrs_Piece_X_Rate = ppIM_Piece
        Hrs_TUAW_X_Rate = ppIM_Hourly
        Monthly = ppIM_Salary
        Percent_Current = ppIM_PercentOfSales
        Percent_YTD = ppIM_Variable
        PercentBasePay = 23
        PercentbyClass = 24
        PercentOfOvertime = 25
        PerPay = ppIM_PercentOfSales
        Yearly = ppIM_Fixed
    End Enum

    ''' <summary>
    ''' Deduction anchor codes, grouped by hundreds. ppDA_InGross and the US federal members take 1
    ''' to 12, the state members 100 to 148, the local members 200 to 205, the plan and withholding
    ''' items 300 to 318, and the advances 400 and 401. No member is 0.
    ''' </summary>
    Public Enum ppDedAnchor
        ppDA_InGross = 1
        ppDA_US_Fed = 2
        ppDA_US_FedAdd = 3
        ppDA_US_FedFixed = 4
        ppDA_US_FICA_C = 5
        ppDA_US_FICA_E = 6
        ppDA_US_Med_C = 7
        ppDA_US_Med_E = 8
        ppDA_US_FUTA = 9
        ppDA_US_EIC_Single = 10
        ppDA_US_EIC_Dual = 11
        ppDA_US_EIC_Married = 12

        ppDA_US_State = 100
        ppDA_US_StateAdd = 101
        ppDA_US_StateFixed = 102
        ppDA_US_StateUI_C = 103
        ppDA_US_StateUI_E = 104
        ppDA_US_StateSDI_C = 105
        ppDA_US_StateSDI_E = 106
        ppDA_US_AL_ESA = 107
        ''' <summary>
        ''' Inside the state block the values are not in line order; AZ_JTT is 142 but sits between
        ''' 107 and 108. Taking the last line's value plus one fails: ppDA_US_WA_EAF is 136, and 137
        ''' already belongs to ppDA_US_NV_CEP. Search the whole 100 to 148 range for a free number
        ''' before adding a member.
        ''' </summary>
        ppDA_US_AZ_JTT = 142
        ppDA_US_CA_ETT = 108
        ppDA_US_GA_AA = 141
        ppDA_US_HI_ETF = 109
        ppDA_US_HI_HLTH = 110
        ppDA_US_HI_SDI = 111
        ppDA_US_IL_UI = 112
        ppDA_US_KY_SCUF = 113
        ppDA_US_MA_HLTH = 114
        ppDA_US_MA_WTF = 115
        ppDA_US_MN_DWA = 139
        ppDA_US_MT_AF = 144
        ppDA_US_NH_AC = 145
        ppDA_US_NJ_WFD_C = 117
        ppDA_US_NJ_WFD_E = 118
        ppDA_US_NJ_HCS_C = 119
        ppDA_US_NJ_HCS_e = 120
        ppDA_US_NJ_SHCC = 121
        ppDA_US_NV_CEP = 137
        ppDA_US_NV_MBT = 147
        ppDA_US_NY_SDI_M = 122
        ppDA_US_NY_SDI_F = 123
        ppDA_US_NY_SDI_E = 124
        ppDA_US_NY_RSF = 125
        ppDA_US_OR_WorkComp_C = 126
        ppDA_US_OR_WorkComp_E = 127
        ppDA_US_OR_TriMet = 128
        ppDA_US_OR_Lane = 129
        ppDA_US_OR_Offset = 146
        ppDA_US_RI_JDF = 130
        ppDA_US_RI_REA = 140
        ppDA_US_SC_Cont = 131
        ppDA_US_SD_Invest = 138
        ppDA_US_TN_JSF = 143
        ppDA_US_TX_SJA = 132
        ppDA_US_TX_UIO = 148
        ppDA_US_WA_IIF_C = 133
        ppDA_US_WA_IIF_E = 134
        ppDA_US_WA_WTF = 135
        ppDA_US_WA_EAF = 136

        ppDA_US_Local = 200
        ppDA_US_IN_County = 201
        ppDA_US_NY_NYC_Res = 202
        ppDA_US_NY_NYC_NonRes = 203
        ppDA_US_NY_Yonk_Res = 204
        ppDA_US_NY_Yonk_NonRes = 205

        ppDA_US_401K_C = 300
        ppDA_US_401K_E = 301
        ppDA_US_Cafe = 302
        ppDA_US_CafeAlt = 303
        ppDA_US_SavingsBond = 304
        ppDA_US_403B = 305
        ppDA_US_401A = 306
        ppDA_US_457B = 307
        ppDA_US_SIMPLE_C = 308
        ppDA_US_SIMPLE_E = 309
        ppDA_US_MedicalSavings = 310
        ppDA_US_SARSEP_E = 311
        ''' <summary>
        ''' ppDA_US_SARSEP_C is 317 although it is listed before 312, so the 300 block is also not
        ''' in line order.
        ''' </summary>
        ppDA_US_SARSEP_C = 317
        ppDA_US_UnionDues = 312
        ppDA_US_Garnishment = 313
        ppDA_US_Charity = 314
        ppDA_US_DentalInsurance = 315
        ppDA_US_MedicalInsurance = 316
        ppDA_US_DependentCare = 318

        ppDA_AdvancedWages = 400
        ppDA_AdvancedTips = 401
        ' Names the company database setup writes into SAnchor, with the value of the anchor they stand for
        FederalIncTax = ppDA_US_Fed
        FederalAddInc = ppDA_US_FedAdd
        FederalFixedRate = ppDA_US_FedFixed
        FicaEmployer = ppDA_US_FICA_C
        FicaEmployee = ppDA_US_FICA_E
        MedicareEmployer = ppDA_US_Med_C
        MedicareEmployee = ppDA_US_Med_E
        Futa = ppDA_US_FUTA
        EicSingle = ppDA_US_EIC_Single
        EicDual = ppDA_US_EIC_Dual
        EicMarried = ppDA_US_EIC_Married
        ''' <summary>
        ''' STax_ carries a trailing underscore while STaxA and STaxF do not. The value is still
        ''' exactly ppDA_US_State, 100.
        ''' </summary>
        STax_ = ppDA_US_State
        STaxA = ppDA_US_StateAdd
        STaxF = ppDA_US_StateFixed
        SUiem = ppDA_US_StateUI_C
        StateUIEmployee = ppDA_US_StateUI_E
        StateSDICompany = ppDA_US_StateSDI_C
        StateSDIEmployee = ppDA_US_StateSDI_E
        AlabamaESA = ppDA_US_AL_ESA
        ArizonaJobTraining = ppDA_US_AZ_JTT
        CaliforniaETT = ppDA_US_CA_ETT
        GeorgiaAdmin = ppDA_US_GA_AA
        HawaiiETA = ppDA_US_HI_ETF
        HawaiiHealth = ppDA_US_HI_HLTH
        HawaiiSDI = ppDA_US_HI_SDI
        MassachusettsHealth = ppDA_US_MA_HLTH
        MassachusettsWorkforce = ppDA_US_MA_WTF
        MinnesotaWEF = ppDA_US_MN_DWA
        MontanaAdmin = ppDA_US_MT_AF
        NewHampshireAdmin = ppDA_US_NH_AC
        NewJerseyWorkforceDevelopCompany = ppDA_US_NJ_WFD_C
        NewJerseyWorkforceDevelopEmployee = ppDA_US_NJ_WFD_E
        NewJerseyHealthcareSubsidyComp = ppDA_US_NJ_HCS_C
        NewJerseyHealthcareSubsidyEmpl = ppDA_US_NJ_HCS_e
        NevadaCareer = ppDA_US_NV_CEP
        NewYorkMale = ppDA_US_NY_SDI_M
        NewYorkFemale = ppDA_US_NY_SDI_F
        NewYorkSDIE = ppDA_US_NY_SDI_E
        NewYorkRSF = ppDA_US_NY_RSF
        OregonWorkerBenefitComp = ppDA_US_OR_WorkComp_C
        OregonWorkerBenefitEmployee = ppDA_US_OR_WorkComp_E
        OregonTriMet = ppDA_US_OR_TriMet
        LaneTransit = ppDA_US_OR_Lane
        OregonSpecialTaxOffset = ppDA_US_OR_Offset
        RhodeIslandJobDevFund = ppDA_US_RI_JDF
        SouthCarolinaCA = ppDA_US_SC_Cont
        SouthDakotaInvestmentFee = ppDA_US_SD_Invest
        TennesseeJobSkillsFee = ppDA_US_TN_JSF
        TexasETA = ppDA_US_TX_SJA
        TexasUIO = ppDA_US_TX_UIO
        WashingtonEmployerIIF = ppDA_US_WA_IIF_C
        WashingtonEmployeeIIF = ppDA_US_WA_IIF_E
        WashingtonEmployeeAdminFund = ppDA_US_WA_EAF
        IndianaCounty = ppDA_US_IN_County
        NewYorkCityRes = ppDA_US_NY_NYC_Res
        YonkersResident = ppDA_US_NY_Yonk_Res
        YonkersNonResident = ppDA_US_NY_Yonk_NonRes
        ''' <summary>
        ''' The dban_ names alias the retirement plan anchors in the 300 block. dban_SarsepC is 317,
        ''' the out-of-order value of ppDA_US_SARSEP_C.
        ''' </summary>
        dban_401KC = ppDA_US_401K_C
        dban_401KE = ppDA_US_401K_E
        dban_403b = ppDA_US_403B
        dban_401a = ppDA_US_401A
        dban_457b = ppDA_US_457B
        dban_SimpleC = ppDA_US_SIMPLE_C
        dban_SimpleE = ppDA_US_SIMPLE_E
        dban_SarsepE = ppDA_US_SARSEP_E
        dban_SarsepC = ppDA_US_SARSEP_C
        ' Names the conversions of 015 use (after the existing values, or the member of the same name they stand for)
        _103 = 103
        _126 = 126
        _127 = 127
        _133 = 133
        _134 = 134
        _199 = 199
        ''' <summary>
        ''' The remaining conversion names run consecutively from 407 to 421, above the advances
        ''' block. They therefore share no value with any anchor.
        ''' </summary>
        CkFIT = 407
        CkLIT = 408
        NHW1 = 409
        NHW2 = 410
        Overtime = 411
        PAFUI = 412
        SUI = 413
        SUIDC = 414
        SUIIL = 415
        SUTA = 416
        SUTADC = 417
        SUTAIL = 418
        WH1 = 419
        WH2 = 420
        WH3 = 421
    End Enum

    ''' <summary>
    ''' Deduction method codes. The originals run without gaps from 1 to 23, and there is no 0
    ''' member, so an unassigned variable holds a value that has no name.
    ''' </summary>
    Public Enum ppDedMethod
        ppDM_US_Fed = 1
        ppDM_US_State = 2
        ppDM_US_Local = 3
        ppDM_Percent = 4
        ppDM_Variable = 5
        ppDM_Fixed = 6
        ppDM_MatchTips = 7
        ppDM_Hourly = 8
        ppDM_US_EIC_Single = 9
        ppDM_US_EIC_Dual = 10
        ppDM_CN_Fed = 11
        ppDM_CN_QC = 12
        ppDM_Annual = 13
        ppDM_CN_CPP = 14
        ppDM_CN_QPP = 15
        ppDM_Piece = 16
        ppDM_AgPercent = 17
        ppDM_NoCalc = 18
        ppDM_ByJob = 19
        ppDM_US_INCounty = 20
        ppDM_MatchEmployee = 21
        ppDM_US_OHSchool = 22
        ppDM_US_EIC_Married = 23
        ' Names the conversions of 015 use (after the existing values, or the member of the same name they stand for)
        AllReportingAgents = 24
        AmountByEmployee = 25
        AvgWeight = 26
        BasisWage = 27
        c100Percent = 28
        c2Base = 29
        c2Percent_PayCmp_Tax = 30
        c2Percent_Wage_Tax = 31
        c2Percent_Wage_TaxSupp = 32
        c2Rate = 33
        CARES = 34
        CARESHours = 35
        cBase = 36
        cClientWorkersCompUI = 37
        cFica = 38
        cLess = 39
        cNon_Tax = 40
        cNonTax = 41
        cPercent_cYTD_Max = 42
        cPercent_TaxSupp = 43
        cRate = 44
        cTax = 45
        ctd_cAmount = 46
        Cumulative = 47
        cWage = 48
        cYTD_UI_Tax = 49
        EIC = 50
        EmployerMatch = 51
        Fixed = ppDM_Fixed
        Flat = 52
        Flat_Dollars_Per_Period = 53
        Flex = 54
        Fraction = 55
        GarnishRule = 56
        OverFixed = 57
        OverPercent = 58
        ''' <summary>
        ''' The run jumps from Percent_of_Net, 59, to PercentNet, 62. No member in this enum holds
        ''' 60 or 61.
        ''' </summary>
        Percent = ppDM_Percent
        Percent_of_Net = 59
        Percentage_of_Wages = ppDM_Percent
        PercentGross = ppDM_Percent
        PercentNet = 62
        PercentnetByEmployee = 63
        ScheduleD = 64
        Units_Times_Rate = 65
        Vacation = 66
        William = 67
    End Enum

    ''' <summary>
    ''' Kinds of totals or deductions, numbered 1 to 5 with no member for 0.
    ''' </summary>
    Public Enum ppTDOption
        ppTD_Gross = 1
        ppTD_Tax = 2
        ppTD_Deduction = 3
        ppTD_Other = 4
        ppTD_Vacation = 5
    End Enum

    ''' <summary>
    ''' Tax anchor codes. The originals take 1 to 4, then 10 and 11, and no member holds 5 to 9.
    ''' ppTA_Foreign, value 4, receives no setup alias below.
    ''' </summary>
    Public Enum ppTaxAnchor
        ppTA_Federal = 1
        ppTA_FederalBackup = 2
        ppTA_State = 3
        ppTA_Foreign = 4
        ppTA_EarlyWithdrawal = 10
        ppTA_InvestmentExpenses = 11
        ' Names the company database setup writes into SAnchor, with the value of the anchor they stand for
        FIT_FederalIncomeTax = ppTA_Federal
        BFT_BackupFederalIncomeTax = ppTA_FederalBackup
        TIB_TaxIncomeBeforeProfitSahring = ppTA_State
        PEA_PayrollEarlyWythdrawalPenalty = ppTA_EarlyWithdrawal
        IEX_InvestmentExpanse = ppTA_InvestmentExpenses
    End Enum

    ''' <summary>
    ''' Three options numbered 1 to 3. An unassigned variable holds 0 and is none of them.
    ''' </summary>
    Public Enum ppECOption
        ppEC_NotPaid = 1
        ppEC_Employee = 2
        ppEC_Company = 3
    End Enum

    ''' <summary>
    ''' Employee status starts at 0, so a new or unassigned status field reads as ppEmActive until
    ''' the code sets it otherwise.
    ''' </summary>
    Public Enum ppEmStatus
        ppEmActive = 0
        ppEmInactive = 1
        ppEmArchive = 2
    End Enum

    ''' <summary>
    ''' Tax type anchor codes. ppTT_None is 1, not 0, so an unassigned variable (0) does not equal
    ''' ppTT_None. A test meant to catch "no anchor" must treat 0 separately. The US names take 1 to
    ''' 15, the CN names 100 to 102, and ppTT_MX is 200.
    ''' </summary>
    Public Enum ppTTAnchor
        ppTT_None = 1
        ppTT_US_Form941 = 2
        ppTT_US_Form940 = 3
        ppTT_US_State = 4
        ppTT_US_StateWH = 5
        ppTT_US_StateUI = 6
        ppTT_US_Form945 = 7
        ppTT_US_StateTax = 8
        ppTT_US_ForeignTax = 9
        ppTT_US_Local = 10
        ppTT_US_OR_WorkComp = 11
        ppTT_US_OR_TriMet = 12
        ppTT_US_OR_Lane = 13
        ppTT_US_MA_HLTH = 14
        ppTT_US_IN_County = 15

        ppTT_CN_Fed = 100
        ppTT_CN_QC = 101
        ppTT_CN_WCB = 102
        ppTT_MX = 200
        ' Names the company database setup writes into SAnchor, with the value of the anchor they stand for
        NoAnchor = ppTT_None
        Form941 = ppTT_US_Form941
        FUTA = ppTT_US_Form940
        StDbt = ppTT_US_State
        StTax = ppTT_US_StateWH
        StEmp = ppTT_US_StateUI
        F945 = ppTT_US_Form945
        StRep = ppTT_US_StateTax
        ForeStRep = ppTT_US_ForeignTax
        StCo = ppTT_US_IN_County
        Sth = ppTT_US_MA_HLTH
        ' Names the conversions of 015 use (after the existing values, or the member of the same name they stand for)
        A0001 = 201
    End Enum

    ''' <summary>
    ''' Each code is a different power of two from 1 to 1024, so codes combine with Or and are
    ''' tested with And. For example, ppRC_SickPay Or ppRC_Vacation = 8 + 64 = 72, and (72 And
    ''' ppRC_Vacation) &lt;&gt; 0 is True. The enum has no Flags attribute, so ToString on 72 gives
    ''' "72" and not the member names. Zero means no code is set, and the next free bit is 2048.
    ''' </summary>
    Public Enum ppReportCode
        ppRC_MinWage = 1
        ppRC_W2Box12 = 2
        ppRC_941Tips = 4
        ppRC_SickPay = 8
        ppRC_Advance = 16
        ppRC_Reimbursements = 32
        ppRC_Vacation = 64
        ppRC_Overtime = 128
        ppRC_RetirePlan = 256
        ppRC_Removed = 512
        ppRC_DependentCare = 1024
    End Enum

    ''' <summary>
    ''' Two modes, 1 and 2. An unassigned variable is 0 and matches neither.
    ''' </summary>
    Public Enum ppMode
        ppModePayroll = 1
        ppModeForm1099 = 2
    End Enum

    ''' <summary>
    ''' pp1099M only aliases pp1099MISC (1). pp1099A and pp1099B are new values, 4 and 5, and
    ''' continue after pp1099INT.
    ''' </summary>
    Public Enum ppForm1099Type
        pp1099MISC = 1
        pp1099DIV = 2
        pp1099INT = 3
        ' Names the conversions of 015 use (after the existing values, or the member of the same name they stand for)
        pp1099M = pp1099MISC
        pp1099A = 4
        pp1099B = 5
    End Enum

    ''' <summary>
    ''' Box codes, grouped in blocks of ten: MISC boxes at 1 to 10, DIV at 20 to 29, INT at 40 and
    ''' 41, TAX at 60 to 64, and pbCB_NONE at 70. The number in a member's name is not its value;
    ''' ppCB_MISC_5 holds 4 and ppCB_MISC_13A holds 10. Never derive a value from a name.
    ''' </summary>
    Public Enum ppForm1099Box
        ppCB_MISC_1 = 1 'Misc
        ppCB_MISC_2 = 2
        ppCB_MISC_3 = 3
        ppCB_MISC_5 = 4
        ppCB_MISC_6 = 5
        ppCB_MISC_7 = 6
        ppCB_MISC_8 = 7
        ppCB_MISC_10 = 8
        ppCB_MISC_13P = 9
        ppCB_MISC_13A = 10

        ppCB_DIV_1 = 20 'DIV
        ppCB_DIV_2a = 21
        ppCB_DIV_2b = 22
        ppCB_DIV_2c = 23
        ppCB_DIV_2d = 24
        ppCB_DIV_3 = 25
        ''' <summary>
        ''' The DIV block skips 26, and ppCB_DIV_2cx, listed last, takes 29.
        ''' </summary>
        ppCB_DIV_8 = 27
        ppCB_DIV_9 = 28
        ppCB_DIV_2cx = 29

        ppCB_INT_1 = 40 'INT
        ppCB_INT_3 = 41

        ppTB_TAX_2 = 60 'TAX
        ppTB_TAX_4 = 61
        ppTB_TAX_5 = 62
        ppTB_TAX_6 = 63
        ppTB_TAX_11 = 64

        pbCB_NONE = 70
        ' Names the conversions of 015 use (after the existing values, or the member of the same name they stand for)
        No_Affiliation = pbCB_NONE
        B1099_MISC_Rents = ppCB_MISC_1
        B1099_MISC_Royalties = ppCB_MISC_2
        B1099_MISC_Other_Income = ppCB_MISC_3
        ''' <summary>
        ''' The MISC withholding names point into the TAX block, not the MISC block.
        ''' B1099_MISC_Fed_Tax_Withheld is ppTB_TAX_4, 61, and B1099_MISC_State_Tax_Withheld further
        ''' down is ppTB_TAX_11, 64.
        ''' </summary>
        B1099_MISC_Fed_Tax_Withheld = ppTB_TAX_4
        B1099_MISC_Fishing_Boat = ppCB_MISC_5
        B1099_MISC_Medical = ppCB_MISC_6
        B1099_MISC_NonEmployee_Comp = ppCB_MISC_7
        B1099_MISC_Substitute_Payments = ppCB_MISC_8
        B1099_MISC_Crop_Insurance = ppCB_MISC_10
        B1099_INT_Interest = ppCB_INT_1
        ''' <summary>
        ''' Names with no matching original box get new numbers from 71 upward, above pbCB_NONE. No
        ''' member holds 80, because the TAX alias that sits in line between 79 and 81 reuses 64
        ''' instead.
        ''' </summary>
        B1099_R_Gross_Distribution = 71
        B1099_R_Taxable_Amount = 72
        B1099_R_Capital_Gain = 73
        B1099_R_Fed_Tax_Withheld = 74
        B1099_R_Net_Unrealized = 75
        B1099_R_Employee_Contributions = 76
        B1099_R_Other = 77
        B1099_R_State_Tax_Withheld = 78
        B1099_INT_Fed_Tax_Withheld = 79
        B1099_MISC_State_Tax_Withheld = ppTB_TAX_11
        W2G_Winnings = 81
        W2G_Fed_Tax_Withheld = 82
        W2G_Other_Winnings = 83
        W2G_State_Tax_Withheld = 84
        W2G_Local_Tax_Withheld = 85
    End Enum

    ''' <summary>
    ''' Report group codes. Each 1099 group equals its payroll counterpart plus 7: ppRp_Income 1
    ''' pairs with ppRp_Compensation_1099 8, and ppRp_Tax 3 pairs with ppRp_Tax_1099 10.
    ''' ppRp_Box_1099, 14, has no counterpart. ppRp_None is 0, and that is also the value of an
    ''' unassigned variable.
    ''' </summary>
    Public Enum ppRpGroup
        ppRp_None = 0
        ppRp_Income = 1
        ppRP_IncomeRate = 2
        ppRp_Tax = 3
        ppRP_TaxRate = 4
        ppRp_Deduction = 5
        ppRp_DeductionRate = 6
        ppRp_Other = 7

        ppRp_Compensation_1099 = 8
        ppRp_CompensationRate_1099 = 9
        ppRp_Tax_1099 = 10
        ppRp_TaxRate_1099 = 11
        ppRp_Deduction_1099 = 12
        ppRp_DeductionRate_1099 = 13
        ppRp_Box_1099 = 14
        ' Names the conversions of 015 use (after the existing values, or the member of the same name they stand for)
        _1099 = 22
        Deduction = ppRp_Deduction
        Employee = 15
        Income = ppRp_Income
        Other = ppRp_Other
        Sale = 16
        SaleLimit = 17
        Tax = ppRp_Tax
        TaxWage = 18
        Vacation = 19
        VacationPay = 20
        Wage = 21
    End Enum

    ''' <summary>
    ''' Other report items. All the originals are negative, in bands: -1 to -12 for pay totals, -100
    ''' and -101 for compensation, -200 to -217 for fill and grouping fields, -300 to -338 for
    ''' employee fields, and -350 to -354 for further fields. Inside the -300 band, ppRpOI_Address2
    ''' holds -235, and no member holds -325 or -337. Check the whole enum for an unused value
    ''' before adding an item.
    ''' </summary>
    Public Enum ppRpOtherItem
        ppRpOI_GrossPay = -1
        pprpOI_TotalIncome = -2 'New for CA
        ppRpOI_NetPay = -3
        ppRpOI_TotalHours = -4
        ppRpOI_TotalPieces = -5
        ppRpOI_TotalSales = -6
        ppRpOI_TotalTaxes = -7
        ppRpOI_TotalDeductions = -8
        ppRpOI_TotalTaxAndDed = -9
        ppRpOI_CheckNumber = -10
        ppRpOI_TotalEmployeeTaxes = -11
        ppRpOI_TotalCompanyTaxes = -12

        ppRpOI_TotalCompensation = -100
        ppRpOI_GrossCompensation = -101

        ppRpOI_SSAN_Fill = -200
        ppRpOI_Number_Fill = -201
        ppRpOI_Badge_Fill = -202
        ppRpOI_FedEIN_Fill = -203
        ppRpOI_Lv1 = -204
        ppRpOI_Lv2 = -205
        ppRpOI_Lv3 = -206
        ppRpOI_Frequency = -207
        ppRpOI_Frequency_Fill = -208
        ppRpOI_Department = -209
        ppRpOI_Department_Fill = -210
        ppRpOI_JobCode = -211
        ppRpOI_JobCode_Fill = -212
        ppRpOI_JobClass = -213
        ppRpOI_JobClass_Fill = -214
        ppRpOI_JobCategory = -215
        ppRpOI_JobCategory_Fill = -216
        ppRpOI_NoPay = -217

        ppRpOI_Age = -300
        ppRpOI_Badge = -301
        ppRpOI_BirthDay = -302
        ppRpOI_BirthDayReminders = -303
        ppRpOI_City = -304
        ppRpOI_Contact = -305
        ppRpOI_DateHired = -306
        ppRpOI_DateOfBirth = -307
        ppRpOI_DateEval = -308
        ppRpOI_DateRaise = -309
        ppRpOI_DateTerm = -310
        ppRpOI_Education = -311
        ppRpOI_Emergency = -312
        ppRpOI_Name = -313
        ppRpOI_Number = -314
        ppRpOI_Telephone = -315
        ppRpOI_JobTitle = -316
        ppRpOI_PeriodSinceRaise = -317
        ppRpOI_ReasonForTerm = -318
        ppRpOI_Seniority = -319
        ppRpOI_Sex = -320
        ppRpOI_SSAN = -321
        ppRpOI_Spouse = -322
        ppRpOI_State = -323
        ppRpOI_Address1 = -324
        ppRpOI_Address2 = -235
        ppRpOI_ZipCode = -326
        ppRpOI_TaxState = -327
        ppRpOI_Registration = -328
        ppRpOI_HealthIns = -329

        ppRpOI_DefaultDept = -330
        ppRpOI_DefaultCode = -331
        ppRpOI_DefaultClass = -332
        ppRpOI_DefaultCategory = -333
        ppRpOI_Id = -334
        ppRpOI_Race = -335
        ppRpOI_Email = -336
        ppRpOI_PeriodSinceEval = -338

        ppRpOI_Account = -350
        ppRpOI_Contract = -351
        ppRpOI_FedEIN = -352
        ppRpOI_DateStart = -353
        ppRpOI_FormType = -354
        ' Names the conversions of 015 use (after the existing values, or the member of the same name they stand for)
        Accumulated = 0
        AccumulatedLineBefore = 1
        CoDedLimit_Available = 2
        CoDedLimit_Withheld = 3
        CoTax_Taxable = 4
        CoTax_Withheld = 5
        DaysRemaining = 6
        DaysSince = 7
        EmpDedLimit_Available = 8
        EmpDedLimit_Exceeded = 9
        EmpDedLimit_Reached = 10
        EmpDedLimit_Withheld = 11
        EmpTax_Taxable = 12
        EmpTax_Withheld = 13
        HasChanged = 14
        LastDayOfMonth = 15
        LvPersonalLeave = 16
        LvSickLeave = 17
        LvVacation = 18
        Month = 19
        Payroll1 = 20
        Payroll2 = 21
        Quarter = 22
        Voided = 23
        Week = 24
    End Enum

    ''' <summary>
    ''' Report identifiers, banded by range. ppRpPD_ reports take 1 to 16, federal and CN tax forms
    ''' 100 to 137, state forms 200 to 461, and local and auxiliary reports the 900s. From 1000 the
    ''' report families follow, then checks at 2000 and user-defined and conversion reports from
    ''' 10110. In the ppRpPD_ band each 1099 report is its payroll report plus 1; for example,
    ''' ppRpPD_Ledger 5 pairs with ppRpPD_Ledger_1099 6.
    ''' </summary>
    Public Enum ppRpIdentifier
        ppRpPD_Totals = 1
        ppRpPD_Totals_1099 = 2
        ppRpPD_Deposit = 3
        ppRpPD_Deposit_1099 = 4
        ppRpPD_Ledger = 5
        ppRpPD_Ledger_1099 = 6
        ppRpPD_Summary = 7 'NEW
        ppRpPD_Summary_1099 = 8 'NEW
        ppRpPD_Details = 9 'NEW
        ppRpPD_Details_1099 = 10 'NEW
        ppRpPD_Records = 11
        ppRpPD_Records_1099 = 12
        ppRpPD_Register = 13
        ppRpPD_Register_1099 = 14
        ppRpPD_DP_Ledger = 15
        ppRpPD_JB_Ledger = 16

        ppRpTX_Status = 100
        ppRpTX_Status_1099 = 101
        ppRpTX_LiabilityByDeposit = 102
        ppRpTX_LiabilityByDeposit_1099 = 103
        ppRpTX_LiabilityByTax = 104
        ppRpTX_LiabilityByTax_1099 = 105

        ppRpTX_US_Form940 = 110
        ppRpTX_US_Form940EZ = 111
        ppRpTX_US_Form940ExemptList = 112
        ppRpTX_US_Form941 = 113
        pprpTX_US_Form941B = 114 'New
        ppRpTX_US_Form943 = 115 'New
        ppRpTX_US_Form943A = 116
        ppRpTX_US_FormW2 = 117
        ppRpTX_US_FormW3 = 118
        ppRpTX_US_ScheduleH = 119
        ppRpTX_US_Form1099MISC = 120
        ppRpTX_US_Form1099INT = 121
        ppRpTX_US_Form1099DIV = 122
        ppRpTX_US_Form1096 = 123
        ppRpTX_US_Form945 = 124
        ppRpTX_US_Form945A = 125
        ppRpTX_US_FICA_Recap = 126
        ppRpTX_US_Form940WageList = 127
        ppRpTX_US_ExcessTips = 128

        ppRpTX_CN_T4Slip = 130
        ppRpTX_CN_T4Summary = 131
        ppRpTX_CN_RL1Slip = 132
        ppRpTX_CN_RL1Summary = 133
        ppRpTX_CN_ROE = 134
        ppRpTX_CN_PIER = 135

        ppRpTX_US_StateReports = 200
        ppRpTX_US_StateUI = 201
        ppRpTX_US_StateWageList = 202
        ppRpTX_US_StateWH = 203

        ''' <summary>
        ''' Each state's forms start on a multiple of five and take consecutive values after it.
        ''' ppRpTX_US_CA_DE6 is 230, DE7 is 231 and DE88 is 232, and the next state begins at 235.
        ''' The state letter codes in the names run in alphabetical order through the band.
        ''' </summary>
        ppRpTX_US_AZ_UC018 = 225
        ppRpTX_US_CA_DE6 = 230
        ppRpTX_US_CA_DE7 = 231
        ppRpTX_US_CA_DE88 = 232
        ppRpTX_US_CO_UITR1 = 235
        ppRpTX_US_CO_UITR1a = 236
        ppRpTX_US_CT_941 = 240
        ppRpTX_US_FL_UCT6 = 255
        ppRpTX_US_FL_UCT6A = 256
        ppRpTX_US_GA_DOL4N_I = 260
        ppRpTX_US_GA_DOL4N_II = 261
        ppRpTX_US_HI_UCB6 = 265

        ppRpTX_US_IL_UI340 = 280
        ppRpTX_US_KY_UI3 = 295
        ppRpTX_US_MA_0001 = 305
        ppRpTX_US_MA_1700HI = 306
        ppRpTX_US_MA_HLTH = 307
        ppRpTX_US_MI_UA1017 = 320
        ppRpTX_US_MN_MDES1 = 325
        ppRpTX_US_MN_MDES1D = 326
        ppRpTX_US_MT_MW5 = 340
        ppRpTX_US_MT_MW10 = 341
        ppRpTX_US_MT_P12 = 342
        ppRpTX_US_MT_UI107 = 343
        ppRpTX_US_NC_UI101 = 345
        ppRpTX_US_NC_UI101B = 346
        ppRpTX_US_NH_DES200 = 360
        ppRpTX_US_NJ_WR30 = 365
        ppRpTX_US_NJ_927 = 366
        ppRpTX_US_NY_45 = 375
        ppRpTX_US_NY_45ATT = 376
        ppRpTX_US_NV_NUCS4072 = 380
        ppRpTX_US_NV_NUCS4072List = 381
        ppRpTX_US_OH_JFS66113 = 385
        ppRpTX_US_OH_JFS66111 = 386
        ppRpTX_US_OR_OQ = 395
        ppRPTX_US_OR_132 = 396
        ppRpTX_US_OR_ScheduleB = 397
        ppRpTX_US_PA_UC2 = 400
        ppRpTX_US_PA_UC2A = 401
        ppRpTX_US_RI_Tax = 410
        ppRpTX_US_SC_UCE101 = 415
        ppRpTX_US_SC_UCE120 = 416
        ppRpTX_US_SD_Form21 = 420
        ppRpTX_US_SD_Form21A = 421
        ppRpTX_US_TN_LB0851 = 425
        ppRpTX_US_TN_LB0456 = 426
        ppRpTX_US_TX_C3 = 430
        ppRpTX_US_TX_C4 = 431
        ppRpTX_US_VA_FC20 = 440
        ppRpTX_US_VA_FC21 = 441
        ppRpTX_US_WA_5208A = 455
        ppRpTX_US_WA_5208B = 456
        ppRpTX_US_WA_IIF = 457
        ppRpTX_US_WI_UC101A = 460
        ppRpTX_US_WI_UC7823 = 461

        ppRpTX_US_LocalReports = 900
        ppRpTX_US_LocalCombined = 901
        ppRpTX_US_LocalWH = 902
        ppRpTX_US_LocalByEmployee = 903

        ppRpTX_AuxReports = 950
        ppRpTX_AuxSubjectWages = 951
        ppRpTX_AuxSubjectByEmployee = 952

        'Statistical Reports
        ppRpSM_Overview = 1000
        ppRpSM_Incomes = 1001
        ppRpSM_TaxDed = 1002
        ppRpSM_ByEmployee = 1003
        ppRpSM_UserOne = 1004
        ppRpSM_UserTwo = 1005
        ppRpSM_UserThree = 1006
        ppRpSM_UserFour = 1007
        ppRpSM_UserFive = 1008
        ppRpSM_Overview_1099 = 1010
        ppRpSM_ByRecipient_1099 = 1011
        ppRpSM_UserOne_1099 = 1012
        ppRpSM_UserTwo_1099 = 1013
        ppRpSM_UserThree_1099 = 1014

        'Compensation Reports
        ppRpCM_Overview = 1050
        ppRpCM_Incomes = 1051
        ppRpCM_TaxDed = 1052
        ppRpCM_UserOne = 1053
        ppRpCM_UserTwo = 1054
        ppRpCM_UserThree = 1055
        ppRpCM_UserFour = 1056
        ppRpCM_UserFive = 1057

        'Mailing Labels Reports
        ppRpMN_AddressList = 1100
        ppRpMN_BirthdayList = 1101
        ppRpMN_LastRaise = 1102
        ppRpMN_NewHire = 1103
        ppRpMN_Former = 1104
        ppRpMN_UserOne = 1105
        ppRpMN_UserTwo = 1106
        ppRpMN_UserThree = 1107
        ppRpMN_UserFour = 1108
        ppRpMN_UserFive = 1109
        ppRpMN_AddressList_1099 = 1110
        ppRpMN_BirthdayList_1099 = 1111
        ppRpMN_Former_1099 = 1112
        ppRpMN_UserOne_1099 = 1113
        ppRpMN_UserTwo_1099 = 1114
        ppRpMN_UserThree_1099 = 1115

        'Vacation/Sick/Personal Time Reports
        ppRpLV_Vacation = 1200
        ppRpLV_Sick = 1201
        ppRpLV_Personal = 1202
        ppRpLV_ByEmployee = 1203
        ppRpLV_CN_VacPay = 1204
        ppRpLV_CN_VacDetail = 1205

        'Department Reports
        ppRpDP_Overview = 1300
        ppRpDP_UserOne = 1301
        ppRpDP_UserTwo = 1302
        ppRpDP_UserThree = 1303
        ppRpDP_UserFour = 1304
        ppRpDP_UserFive = 1305
        ppRpDP_ByDepartment = 1306
        ppRpDP_ByEmployee = 1307
        ppRpDP_Overview_1099 = 1310
        ppRpDP_UserOne_1099 = 1311
        ppRpDP_UserTwo_1099 = 1312
        ppRpDP_UserThree_1099 = 1313
        ppRpDP_ByDepartment_1099 = 1314
        ppRpDP_ByRecipient_1099 = 1317

        'Job Costing Reports
        ppRpJB_Overview = 1400
        ppRpJB_UserOne = 1401
        ppRpJB_UserTwo = 1402
        ppRpJB_UserThree = 1403
        ppRpJB_UserFour = 1404
        ppRpJB_UserFive = 1405
        ppRpJB_ByJob = 1406
        ppRpJB_ByEmployee = 1407
        ppRpJB_Overview_1099 = 1410
        ppRpJB_UserOne_1099 = 1411
        ppRpJB_UserTwo_1099 = 1412
        ppRpJB_UserThree_1099 = 1413
        ppRpJB_ByJob_1099 = 1414
        ppRpJB_ByRecipient_1099 = 1415

        'Stacked Reports
        ppRpSB_Stack = 1500

        'Other Reports
        ppRpOT_PayDateList = 1600
        ppRpOT_PayDateList_1099 = 1601
        ppRpOT_CompanyList = 1602
        ppRpOT_CompanyList_1099 = 1603
        ppRpOT_EmSetup = 1604
        ppRpOT_ReSetup_1099 = 1605
        ppRpOT_Retirement = 1606
        ppRpOT_Abbreviations = 1607
        ppRpOT_Abbreviations_1099 = 1608

        'Misc Reports
        ppRpMC_Labels = 1700
        ppRpMC_EmWorksheet = 1701
        ppRpMC_ReWorksheet = 1702
        ppRpMC_PyBatchSetup = 1703
        ppRpMC_PaBatchSetup = 1704
        ppRpMC_US_MMCoError = 1705
        ppRpMC_US_MMExError = 1706
        ppRpMC_US_MM1099CoError = 1708
        ppRpMC_US_MM1099ExError = 1709
        ppRpMC_US_EFileCoError = 1710
        ppRpMC_US_EFileExError = 1711

        'Checks
        ppRpCK_Payroll = 2000
        ppRpCK_Form1099 = 2001

        'User Defined
        ppRpCON_US_Form940 = 10110
        ppRpCON_US_Form940EZ = 10111
        ppRpCON_US_Form941 = 10113
        ppRpCON_US_Form941B = 10114
        ppRpCON_US_StateUI = 10201
        ppRpCON_US_StateWageList = 10202
        ppRpCON_US_StateWH = 10203
        ' Names the conversions of 015 use (after the existing values, or the member of the same name they stand for)
        Check = 10204
        Ck_DirectDepCheck = 10205
        Ck_RegularCheck = 10206
        Co_DedNonPreTaxSum = 10207
        Co_DedPreTaxSum = 10208
        Co_DedReport = 10209
        Co_Deductions12 = 10210
        Co_Deductions13 = 10211
        Co_EarningsSummary = 10212
        Co_LvAccrued = 10213
        Co_LvAccruedByDep = 10214
        Co_LvBalance = 10215
        Co_LvByDepartment = 10216
        Co_LvClosing = 10217
        Co_LvHistoric = 10218
        Co_LvLiableHistoric = 10219
        Co_LvLiableHistoricByDep = 10220
        Co_LvReport = 10221
        Co_LvSummary = 10222
        Co_LvTaken = 10223
        Co_MasterControlTotals = 10224
        Co_SaleLiabByEmployeeByMonth = 10225
        Co_SaleLiabByEmployeeCumulat = 10226
        Co_TaxesLiability = 10227
        Co_TaxesQuarterly = 10228
        Co_TaxesSummary = 10229
        Co_TaxLiabByDepartment = 10230
        Co_TaxLiabByDepartmentDet = 10231
        Co_TaxReportCombined = 10232
        Co_VacationPayByDepartment = 10233
        Co_VacationPayHistory = 10234
        Co_VacationPaySummary = 10235
        EEO1Job = 10236
        EEO1Prevailing = 10237
        EEO2Prevailing = 10238
        EEO3Prevailing = 10239
        EEO4Prevailing = 10240
        Part2Act1Demographics = 10241
        Part2Act1EEO = 10242
        Part2Act1Hire = 10243
        PayrollBarCodes = 10244
        PayrollNSFCheck = 10245
        PayrollPPBaseContracts = 10246
        PayrollPPCreditTOD = 10247
        PayrollPPDirectDeposit = 10248
        PayrollPPWkrsComp = 10249
        RpStackBO = 10250
        RpStackMsp = 10251
        RpVarAcl = 10252
        RpVarAlm = 10253
        RpVarFac = 10254
        RpVarInv = 10255
        RpVarPrc = 10256
        RpVarRta = 10257
        RstAclEmp = 10258
        RstAclPeriod = 10259
        RstAclPrd = 10260
        RstAclSto = 10261
        RstAclYear = 10262
        RstAlmImp = 10263
        RstAlmInt = 10264
        RstAlmNac = 10265
        RstAlmPrd = 10266
        RstBo = 10267
        RstClientDiv = 10268
        RstFacTot = 10269
        RstFamDiv = 10270
        RstFamSto = 10271
        RstInvAlm = 10272
        RstInvEmp = 10273
        RstInvImp = 10274
        RstInvInt = 10275
        RstInvNac = 10276
        RstInvPdv = 10277
        RstInvPrd = 10278
        RstInvSto = 10279
        RstInvTra = 10280
        RstLATot = 10281
        RstLoan = 10282
        RstMmp = 10283
        RstMppTot = 10284
        RstMspPln = 10285
        RstMspPva = 10286
        RstPct = 10287
        RstPrcMlc = 10288
        RstPrcMlp = 10289
        RstPrcPro = 10290
        RstPrcRpv = 10291
        RstPrcTsp = 10292
        RstPrd = 10293
        RstPurchInv = 10294
        RstPVCTot = 10295
        RstQty = 10296
        RstRATot = 10297
        RstRot = 10298
        RstRtaEmp = 10299
        RstRtaImp = 10300
        RstRtaInt = 10301
        RstRtaNac = 10302
        RstRtaPdv = 10303
        RstRtaPrd = 10304
        RstRtaTra = 10305
        RstTot = 10306
        Stack = 10307
        Time = 10308
        TplHdf = 10309
        TplHdfRange = 10310
        VarCboAlm = 10311
        VarCboFam = 10312
        VarCboPrd = 10313
        VarCboTpc = 10314
        VarCboUsr = 10315
        VarPpoIm = 10316
        VarPpoIng = 10317
        VarPpoNc = 10318

    End Enum
    ''' <summary>
    ''' Federal marital status of an employee tax deduction as the conversions store it.
    ''' </summary>
    Public Enum ppFedMarital
        ''' <summary>
        ''' Single is a VB keyword, so the brackets let it serve as a member name. Because it is 0,
        ''' an unassigned marital status reads as Single.
        ''' </summary>
        [Single] = 0
        Married = 1
    End Enum

End Class
