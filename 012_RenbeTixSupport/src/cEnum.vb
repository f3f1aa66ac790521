Public Class cEnum
    ''' <summary>
    ''' Both members are negative, so neither can clash with a positive check number.
    ''' </summary>
    Public Enum CheckNum As Short
        None = -1
        EFTPS = -2
    End Enum

    ''' <summary>
    ''' Values run 1 to 8 and are not powers of two, so options cannot be combined with Or.
    ''' </summary>
    Public Enum CkActOptions As Short
        PrintCheckNumber = 1
        IncrementInReverse
        PrintCompanyNameAndAddress
        PrintZeroChecks
        PrintNegativeChecks
        PrintSignature
        PrintBankNameAndAddress
        PrintCompanyAddressOnStub
    End Enum

	''' <summary>
	''' Members without a value count on from the one before, so inserting one shifts every later
	''' number.
	''' </summary>
	Public Enum CmpAnchor
		' CmpAnchor
		RegularWages = 1
		OvertimeWages
		DoubletimeWages
		PieceWork
		Rent
		Royalty
		OtherIncome
		Medical
        InLieuOfInterest
        CropInsurance
        Fishing
        NonEmployee
        Parachute
        Attorney
        ''' <summary>
        ''' The 20, 40 and 50 runs start where the DIV, INT and R runs of Form1099Box start, but
        ''' later members differ: Qualified5YearGain is 21 while DIV_Gain5Year is 23.
        ''' </summary>
        OrdinaryDividend = 20
        Qualified5YearGain
        Section1202Gain
        Section1250Gain
        Percent28Gain
        CashLiquidation
        NonDividendDistribution
        NonCashDistributions
        InterestIncome = 40
        USSavingsBonds
		Distribution = 50
		CapitalGain
        ''' <summary>
        ''' Set explicitly to 52, the same value it would get after CapitalGain at 51.
        ''' </summary>
        UnrealizedAppreciation = 52
        UserDefined = 1000
	End Enum

	Public Enum CmpCalculation
		' CmpCalculation
        Hourly = 1
        Piece
        Variable
        Fixed
        PercentOfSales
	End Enum

	Public Enum DDCalculation
		' DDCalculation
		Amount
		Percent
	End Enum

	Public Enum DDTransactionCode
		' DDTransactionCode
		CheckingDeposit = 22	' checking account deposit (credit)
		''' <summary>
		''' Each prenote code is its live code plus one, and every code here is set explicitly, so
		''' list order does not matter.
		''' </summary>
		CheckingDepositPrenote = 23	' prenote for checking account deposit
		SavingsDeposit = 32	' savings account deposit (credit)
		SavingsDepositPrenote = 33	' prenote for savings account deposit
		GeneralLedgerDeposit = 42	' general ledger deposit (credit)
		GeneralLedgerDepositPrenote = 43	' prenote for general ledger deposit (credit)
		CheckingPayment = 27	' checking account withdrawal (debit)
		CheckingPaymentPrenote = 28	' prenote for checking account withdrawal
		SavingsPayment = 37	' savings account withdrawal
		SavingsPaymentPrenote = 38	' prenote for savings account withdrawal
		GeneralLedgerPayment = 47	' general ledger withdrawal
		GeneralLedgerPaymentPrenote = 48	' prenote for general ledger withdrawal
	End Enum

	Public Enum DedAnchor
		' DedAnchor
		Fed = 1
		FedAdd
		FedFixed
		FICA_C
		FICA_E
		Medicare_C
		Medicare_E
		FUTA
		EIC_Single
		EIC_Married
		EIC_Dual
		State = 90
		StateAdd
		StateFixed
		StateUI
		'------ Above are Non-Program Dedanchors
		' -- Program Dedanchors
		AK_UI_E = 100
		AL_ESA = 110
		AZ_JTT = 130
		CA_SDI = 140
		CA_ETT = 141
		DC_AA = 170
		GA_AA = 200
		HI_ETA = 210
		HI_HLTH = 211
		HI_SDI = 212
		IA_Reserve = 220
		IA_Surcharge = 221
		IN_County = 250
        KY_SCUF = 270
        MA_HLTH = 290
        MA_WTF = 291
        MN_WEF = 330
        MT_AF = 360
        NV_CEP = 400
        NH_AC = 410
        NJ_UI_E = 420
        NJ_SDI_C = 421
        NJ_SDI_E = 422
        NJ_WFD_C = 423
        NJ_WFD_E = 424
        NJ_HCS_C = 425
        NJ_HCS_E = 426
        NY_RSF = 440
        NY_SDI = 441
        NY_SDI_M = 442
        NY_SDI_F = 443
        NY_NYC_Res = 445
        NY_YNK_Res = 446
        NY_YNK_Non = 447

        OR_WBF_C = 470
        OR_WBF_E = 471
        OR_TriMet = 472
        OR_Lane = 473
        OR_Offset = 474
        OR_Multnomah = 475

        PA_UI_E = 480
        PR_SDI_C = 490
        PR_SDI_E = 491
        PR_SA = 492
        RI_JDF = 500
        RI_REA = 501
        RI_TDI = 502
        SC_CA = 510
        SD_IF = 520
        TN_JSF = 530
        TX_ETA = 540
        TX_UIO = 541
        WA_IIF_C = 590
        WA_IIF_E = 591
        WA_EAF = 593

        ' ------ END Program Dedanchors

        Plan401A = 900
        Plan401k_E
        Plan401k_C
        Plan403B
        Plan457B
        SIMPLE_E
        SIMPLE_C
        SARSEP_E
        SARSEP_C
        ''' <summary>
        ''' This run reaches 927 at HealthSavings_C, so up to twelve more members fit before
        ''' SavingsBond at 940.
        ''' </summary>
        Cafe = 920
        CafeAlt
        FlexSpendingAcct
        Garnishment
        AdvancedWages
        AdvancedTips
        HealthSavings_E
        HealthSavings_C
        SavingsBond = 940
        UnionDues
        Charity

        'New Deduction BEGIN
        'New Deduction END

        UserDefined = 1000

    End Enum

	Public Enum DedCalculation
		' DedCalculation
		Federal = 1
        State = 2
        Percent = 3
        CoPercent = 4
        Variable = 5
        Fixed = 6
        MatchTips = 7
        Hourly = 8
        CoHourly = 9
        EIC_Single = 10
        EIC_Married = 11
        EIC_Dual = 12
        Annual = 13
        Piece = 14
        AgPercent = 15
        PercentDeduction = 16
        PercentAfterTax = 17
        NoCalc = 18

        'New Deduction BEGIN
        'New Deduction END

        ' Program-specific DedCalculation
        IN_County = 100
        OH_School = 101
        NY_NewYorkResident = 102
        NY_YonkersResident = 103
        NY_YonkersNonResident = 104
        OR_Multnomah = 105

        ' hard-coded rates
        Hourly_Dp = 200
        Hourly_J1 = 201
        Hourly_J2 = 202
        Hourly_J3 = 203

        ''' <summary>
        ''' Each Percent_ member is its Hourly_ counterpart plus 10, e.g. Percent_J2 is 212 and
        ''' Hourly_J2 is 202.
        ''' </summary>
        Percent_Dp = 210
        Percent_J1 = 211
        Percent_J2 = 212
        Percent_J3 = 213

    End Enum

    Public Enum DedPayer
        None
        Employee
        Company
    End Enum

	Public Enum DedPriority
		' DedPriority
		Always = 1
        ByState
        Never
	End Enum

	Public Enum DedSwitches
		' DedSwitches
		Round = 1
		Withhold
    End Enum

    Public Enum DpoAnchor
        ' DpoAnchor
        None                        ' 0
        Form941                     ' 1
        FUTA
        State
        StateWH
        StateUI

        ' Forms
        Form1099_Form945 = 10       ' 10
        Form1099_State              ' 11
        Form1099_Foreign            ' 12

        'Program DpoAnchors
        IN_County = 100             '100
        MA_HLTH                     '101
        PR_SDI                      '102
        WA_IIF                      '103
        OR_Multnomah                '104

        UserDefined = 1000
	End Enum

    Public Enum DpoLineAnchor
        ' DpoLineAnchor
        None                                        ' 0
        ' DpoLines
        Form941_FedIncomeTax                        ' 1
        Form941_SocialSecurity                      ' 2
        Form941_Medicare                            ' 3
        Form941_CreditOverpayment                   ' 4
        ' 1099/W2
        Form1099_Form945 = 10                       ' 10
        Form1099_State                              ' 11
        Form1099_Foreign                            ' 12
        ' Federal UnEmployment
        FUTA = 20                                   ' 20
        FUTA_CreditOverpayment                      ' 21
        StateWH = 50                                ' 50
        StateWH_Credit                              ' 51
        StateWH_Interest                            ' 52
        StateWH_Penalty                             ' 53
        StateWH_AmountDue                           ' 54
        ' State UnEmployment Tax
        StateUI = 60                                ' 60
        StateUI_Credit                              ' 61
        StateUI_Interest                            ' 62
        StateUI_Penalty                             ' 63
        StateUI_AmountDue                           ' 64
        ' Programs
        AL_ESA = 110        '110
        AZ_JTT = 130
        CA_SDI = 140        '140
        CA_ETT = 141        '141
        DC_AA = 170         '170
        GA_AA = 200         '200
        HI_ETA = 210        '210
        HI_HLTH = 211       '211
        HI_SDI = 212        '212
        IA_Reserve = 220    '220
        IA_Surcharge = 221  '221
        IN_County = 250     '250
        KY_SCUF = 270       '270
        MA_HLTH = 290       '290
        MA_WTF = 291        '291
        MN_WEF = 330        '330
        MT_AF = 360         '360
        ''' <summary>
        ''' Program values here do not always match DedAnchor for the same name: NH_AC is 400 here
        ''' but 410 there, and NV_CEP is 440 against 400, so map between them by name, not number.
        ''' </summary>
        NH_AC = 400         '400
        NJ_DI_WF_HC = 410   '410
        NY_RSF = 430        '430
        NY_SDI = 431        '431
        NV_CEP = 440        '440
        NV_MBT = 441        '441
        OR_WBF = 470        '470
        OR_TriMet = 471     '471
        OR_Lane = 472       '472
        OR_Multnomah = 473  '473
        PR_SDI = 490        '490
        PR_SA = 491         '491
        RI_TDI = 500        '500
        RI_JDF = 501        '501
        RI_REA = 502        '502
        SC_CA = 510         '510
        SD_IF = 520         '520
        TN_JSF = 530        '530
        TX_ETA = 540        '540
        TX_UIO = 541        '541
        WA_IIF = 590        '590
        WA_EAF = 591        '591
        UserDefined = 1000  '1000
    End Enum

    Public Enum EmSwitches
        ' EmSwitches
        WithholdFederal
        WithholdState
        WithholdLocal
        IsOfficer
        IsStatutory
        IsFamily
        IsSeasonal
        SuffixOnSSCard
    End Enum

    Public Enum ExFamily
        Blank = 0           ' never occurs
        Income
        CoDeduction
        NetPay
        Deduction
        NonMonetary

        ' skeleton models
        NetPayOnly          ' accrue net pay only
        NetPayByDp          ' accrue from net pay reduced by certain deductions

        ' pay run normal accruals
        Compensation = 100  ' accrue compensation
        Tax                 '       ... accrue taxes
        ' pay run historical accruals

        ' DP and DPO accruals
        DpoLine = 200      ' based on selected pay period
        DpoLineRefund      ' based on selected pay period
        DpoAmount          ' based on system date
        DpoAmountOnly      ' non-statutory accrual

        Header = 300        ' header equation
        Totals              ' totals equation

        Department = 400
        JobCode
        JobClass
        JobCategory

        ' obsolete
        RoundingDebit = 500 ' debit to a rounding account
        RoundingCredit      ' credit to a rounding account 
    End Enum

    Public Enum Form1099Box
        ' Form1099Box
        MISC_Rents = 1
        MISC_Royalties
        MISC_OtherIncome
        MISC_FishingBoat
        MISC_MedicalPayments
        MISC_NonEmployeeCompensation
        MISC_InLieuOfDividend
        ''' <summary>
        ''' Value 8 is skipped, so CropInsurance is 9 and the MISC members after it run to 13.
        ''' </summary>
        MISC_CropInsurance = 9
        MISC_GoldenParachute
        MISC_Attorney
        MISC_409ADeferral
        MISC_409AIncome
        DIV_OrdinaryDividends = 20
        DIV_GainTotal
        DIV_Gain28
        DIV_Gain5Year
        DIV_Gain1250
        DIV_Gain1202
        DIV_NonDividend
        DIV_Cash
        DIV_NonCash
        INT_Interest = 40
        INT_SavingsBonds
        R_GrossDistribution = 50
        TAX_Federal = 60
        TAX_Foreign
        TAX_State
        TAX_Local
        DED_EarlyWithdrawal = 70
        DED_InvestmentExpenses
        NONE = 100
    End Enum

	''' <summary>
	''' Values are single bits, so several form types fit one integer: MISC Or INT is 5.
	''' </summary>
	Public Enum Form1099Type
        ' Form1099Type
        MISC = 1
        DIV = 2
        INT = 4
        R = 8
	End Enum

	Public Enum FormatName
		' FormatName
		FLast = 1
		FMLast
		FirstLast
		FirstMLast
        PrefixFirstMLast
        FirstMLastSuffix
        PrefixFirstMLastSuffix
        FirstMiddleLast
        PrefixFirstMiddleLast
        FirstMiddleLastSuffix
        PrefixFirstMiddleLastSuffix
		LastF = 20
		LastFM
		LastFirst
        LastFirstM
        LastFirstMiddle
		LastSuffixFirstM
		LastSuffixFirstMiddle
		''' <summary>
		''' Declared last in its group but valued 17, below LastF at 20, so value order does not
		''' follow declaration order.
		''' </summary>
		LastFirstNoComma = 17
        ' Formatting params for Check Printing and ACH Export
        FMLast_NoPunc = 100
        LastFirstM_NoPunc = 101
        LastFM_NoPunc = 102
        LastFirst_NoPunc = 103
    End Enum

    ''' <summary>
    ''' Each value is the number of pay periods in a year; e.g. 52,000 a year paid Weekly is 1,000
    ''' per period.
    ''' </summary>
    Public Enum Frequency
        ' Frequency
        Daily = 365
        Weekly = 52
        Biweekly = 26
        Semimonthly = 24
        Monthly = 12
        Quarterly = 4
        Semiannually = 2
        Annually = 1
    End Enum

    ''' <summary>Flags for including items when displaying or printing Item Detail Activity Report and
    ''' sorting this output. (Should match a database field type.)</summary>
    ''' <remarks>This should not be changed to Flags since it is used as a database field type.
    ''' </remarks>
    Public Enum HoursMap As Byte
        ''' <summary>
        ''' Hours, Pieces and Sales are bits 1, 2 and 4, and every combination has a named member:
        ''' HoursSales is 1 + 4 = 5.
        ''' </summary>
        None = &H0
        Hours = &H1
        Pieces = &H2
        HoursPieces = &H3
        Sales = &H4
        HoursSales = &H5
        PiecesSales = &H6
        HoursPiecesSales = &H7
    End Enum

    ''' <summary>
    ''' RegularWages through PieceWork share names and values 1 to 4 with CmpAnchor; Vacation, Sick
    ''' and Personal are 15 to 17 here but 1 to 3 in LvAnchor.
    ''' </summary>
    Public Enum IncAnchor
        ' IncAnchor
        RegularWages = 1
        OvertimeWages
        DoubletimeWages
        PieceWork
        Salary
        Tips
        Bonus
        Commission
        Reimbursement
        FringeBenefits
        Meals
        ThirdPartySick
        ThirdPartySickNoTax
        LifeInsurance50000
        Vacation
        Sick
        Personal
        'New Deduction BEGIN
        'New Deduction END
        UserDefined = 1000
    End Enum

    ''' <summary>
    ''' Hourly and Piece match CmpCalculation at 1 and 2, but Salary takes 3 here where
    ''' CmpCalculation has Variable.
    ''' </summary>
    Public Enum IncCalculation
        ' IncCalculation
        Hourly = 1
        Piece
        Salary
        Variable
        Fixed
        PercentOfSales
        HourlyNoCount
        HoursAndAmount
    End Enum

    Public Enum JobType As Byte
        ' JobType
        None
        Department
        JobCode
        JobClass
        JobCategory
    End Enum

    Public Enum LvAnchor As Short
        ' LvAnchor
        None
        Vacation
        Sick
        Personal
        UserDefined = 1000
    End Enum

    Public Enum LvEarnCalculation As Short
        ' LvEarnCalculation
        None
        ByPeriod
        ByHour
        ByPercentageOfIncome
        OnAnniversary
    End Enum

    Public Enum LvUseCalculation As Short
        ' LvUseCalculation
        None
        ByHour
        ByAmount
        Added
    End Enum

    ''' <summary>
    ''' No member is 0, so a variable of this type left unset holds a value naming neither Earn nor
    ''' Use.
    ''' </summary>
    Public Enum LvUseEarn As Byte
        ' LvUseEarn
        Earn = 1
        Use
    End Enum

    Public Enum ProgramEdition
        ''' <summary>Indicates that Program Edition has not yet been ascertained.</summary>
        Undetermined = 0
        ' ProgramEdition
        Standard = 1
        Professional
        Enterprise
        Platinum
        Accounting
        ''' <summary>
        ''' Set to 9, so 6 to 8 name no edition.
        ''' </summary>
        Lite = 9
    End Enum

    Public Enum ProgramMode
        None = 0
        ' ProgramMode
        Payroll = 1
        Form1099
        ''' <summary>
        ''' All is 10, not Payroll Or Form1099 (3); 10 And Payroll is 0, so a bit test cannot find
        ''' Payroll in All.
        ''' </summary>
        All = 10
    End Enum

    Public Enum PySwitches
        CheckPrinted
        DDProcessed
        Exported
    End Enum

    Public Enum RecordType
        ' RecordType
        PermanentHidden = 1
        Permanent
        Normal
    End Enum

    ''' <summary>Flags to report miscellaneous code types on W-2s and 1099s.</summary>
    ''' <remarks>This should not be changed to a Flags enum since it is used as a
    ''' database field type.</remarks>
    Public Enum ReportCode As Integer
        ''' <summary>
        ''' Single bits, so codes combine: Tips Or SickPay is &amp;HC, 12. W-2 codes start at
        ''' &amp;H10 and 1099 codes at &amp;H1000.
        ''' </summary>
        None = 0
        MinWage = &H1
        FringeBenefit = &H2
        Tips = &H4
        SickPay = &H8

        '--- Form W-2 ---
        Advance = &H10
        Reimbursement = &H20
        Overtime = &H40
        RetirementPlanE = &H80
        RetirementPlanC = &H100
        DependentCare = &H200
        NonMonetary = &H400
        W2OtherBox = &H800

        '--- Form 1099 ---
        F1099QualifiedDividend = &H1000
        F1099PostMay5 = &H2000
        F1099IRASEPSIMPLE = &H4000
    End Enum

    Public Enum Round As Byte
        ' Round
        OneCent = 1
        Dollar
        TruncateToCents
        TruncateToDollars
        Tenth
    End Enum

    Public Enum ShiftMethod
        Multiply = 1
        Add
    End Enum

    Public Enum Status
        ' Status
        None = 0
        Active = 1
        Inactive
        Archive
        Modified
        Deleted
        IsNew
        ' date-level status
        Voided
        VoidAndModify
        VoidOnly
        Open
        Processed
        Cleared
        Bad
        ' state in memory not in db
        IsInEdit
        ' upcoming
        Unconverted_Active = 15
        Unconverted_Archive = 16
    End Enum

    ''' <summary>
    ''' State starts at 100 here, but at 90 in DedAnchor.
    ''' </summary>
    Public Enum TaxAnchor
        ' TaxAnchor
        Fed = 1
        FedAdd
        FedFixed
        FedBackup
        State = 100
        StateAdd
        StateFixed
        EarlyWithdrawal = 300
        InvestmentExpenses
        UserDefined = 1000
    End Enum

    ''' <summary>
    ''' Federal, State and Percent match DedCalculation at 1 to 3; from Variable on the numbers
    ''' differ, e.g. Fixed is 5 here and 6 there.
    ''' </summary>
    Public Enum TaxCalculation
        ' TaxCalculation
        Federal = 1
        State
        Percent
        Variable
        Fixed
        Hourly
    End Enum

    Public Enum TaxDed
        None
        [Tax]
        [Deduction]
        Other
    End Enum

	Public Enum ValidateDataType
		PostalCode = 1
		[State]
		ACH
		SSAN
		EIN
		Telephone
        NumericOnly
        AccountNumber
        MICRAccountNumber
	End Enum
End Class
