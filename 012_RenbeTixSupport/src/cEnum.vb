''' <summary>
''' Groups the program's numeric codes as nested enums, which are the class's only members. Most
''' enums open with a core run of members, each numbered explicitly or counting on by one from the
''' member before, and then list alias names. An alias takes either a core member's value by name or
''' a literal number of its own. Several enums build values from other enums (TaxAnchor from
''' DpoLineAnchor, CoCmpAnchor from CmpAnchor, ProgramAuthorization from cEnumB.PasswordOption), so
''' renumbering one enum moves the others, while literal aliases keep their numbers and drift away
''' from the member they once matched. Because many names share one value, turning a value back into
''' a name, as ToString does, may give any of the names that hold it.
''' </summary>
Public Class cEnum
    ''' <summary>
    ''' Both members are negative, so neither can clash with a positive check number.
    ''' </summary>
    Public Enum CheckNum As Short
        ''' <summary>
        ''' Declared As Short, so every value here must fit in -32768 to 32767. A further marker
        ''' would need -3 or below to stay clear of None and EFTPS.
        ''' </summary>
        None = -1
        EFTPS = -2
    End Enum

    ''' <summary>
    ''' Values run 1 to 8 and are not powers of two, so options cannot be combined with Or.
    ''' </summary>
    Public Enum CkActOptions As Short
        ''' <summary>
        ''' PrintCheckNumber is fixed at 1 and the next seven count on, so IncrementInReverse is 2,
        ''' PrintSignature 6 and PrintCompanyAddressOnStub 8. No member is 0, so a variable left at
        ''' its default names no option.
        ''' </summary>
        PrintCheckNumber = 1
        IncrementInReverse
        PrintCompanyNameAndAddress
        PrintZeroChecks
        PrintNegativeChecks
        PrintSignature
        PrintBankNameAndAddress
        PrintCompanyAddressOnStub
        ''' <summary>
        ''' PrtOnUsNumber and PrtTransitNumber add no new values. They read as 8 and 7, the values
        ''' of PrintCompanyAddressOnStub and PrintBankNameAndAddress, so a stored 7 or 8 stands for
        ''' both names of its pair.
        ''' </summary>
        PrtOnUsNumber = PrintCompanyAddressOnStub
        PrtTransitNumber = PrintBankNameAndAddress
    End Enum

	''' <summary>
	''' Members without a value count on from the one before, so inserting one shifts every later
	''' number.
	''' </summary>
	Public Enum CmpAnchor
		' CmpAnchor
		RegularWages = 1
		''' <summary>
		''' From RegularWages at 1 the run counts to Attorney at 14: Rent 5, Medical 8,
		''' CropInsurance 10, Fishing 11, NonEmployee 12. Literal aliases below, such as
		''' MedicalPayments = 8, NonemployeeComp = 12 and AttorneyPayments = 14, repeat these
		''' numbers. They would stop matching their members if a member were inserted above them.
		''' </summary>
		OvertimeWages
		DoubletimeWages
		PieceWork
		''' <summary>
		''' Rent is 5 here, but MISC_Rents is 1 in Form1099Box, and Medical is 8 here against
		''' MISC_MedicalPayments at 5. The two enums number their first runs differently, so a value
		''' from one cannot be used as the other.
		''' </summary>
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
        ''' <summary>
        ''' InterestIncome at 40 and USSavingsBonds at 41 match INT_Interest and INT_SavingsBonds in
        ''' Form1099Box by number. The gap from 28 to 39 after NonCashDistributions (27) leaves room
        ''' for the 20 run to grow.
        ''' </summary>
        InterestIncome = 40
        USSavingsBonds
		''' <summary>
		''' Distribution is 50, the same number as Form1099Box's R_GrossDistribution. CapitalGain
		''' counts on to 51.
		''' </summary>
		Distribution = 50
		CapitalGain
        ''' <summary>
        ''' Set explicitly to 52, the same value it would get after CapitalGain at 51.
        ''' </summary>
        UnrealizedAppreciation = 52
        ''' <summary>
        ''' UserDefined = 1000 is the last core member, and the aliases begin after it. Company
        ''' (1001), NoncashLiquidation (1008), Tax (1016) and Taxable (1017) are literals above
        ''' UserDefined, not values taken from the runs.
        ''' </summary>
        UserDefined = 1000
        AttorneyPayments = 14
        Company = 1001
        Dividends = OrdinaryDividend
        DoubletimeComp = 3
        ''' <summary>
        ''' FederalTaxWithheld takes Percent28Gain's 24, which IncomeDiv_Section28Gain also holds as
        ''' a literal. A stored 24 can therefore read back as any of these three names.
        ''' </summary>
        FederalTaxWithheld = Percent28Gain
        FishingBoatProceeds = 11
        GrossRetirement = Distribution
        ''' <summary>
        ''' HouseMortgageInterest takes USSavingsBonds' 41, which Interest_USGovernment also holds
        ''' as a literal.
        ''' </summary>
        HouseMortgageInterest = USSavingsBonds
        ''' <summary>
        ''' IncomeDiv_CashLiquidity (25), IncomeDiv_NondivDistrib (26) and
        ''' IncomeDiv_NonCashLiquidity (27) repeat CashLiquidation, NonDividendDistribution and
        ''' NonCashDistributions by number. They are listed out of value order, 25, 27 then 26,
        ''' which has no effect because every value is explicit.
        ''' </summary>
        IncomeDiv_CashLiquidity = 25
        IncomeDiv_NonCashLiquidity = 27
        IncomeDiv_NondivDistrib = 26
        IncomeDiv_Ordinary = 20
        ''' <summary>
        ''' IncomeDiv_Section1202 (22) and IncomeDiv_Section1250 (23) match Section1202Gain and
        ''' Section1250Gain here, which differ from Form1099Box's DIV_Gain1202 (25) and DIV_Gain1250
        ''' (24).
        ''' </summary>
        IncomeDiv_Section1202 = 22
        IncomeDiv_Section1250 = 23
        IncomeDiv_Section28Gain = 24
        Interest_Interest = 40
        Interest_USGovernment = 41
        ''' <summary>
        ''' InvestmentExpense resolves to 27 through NonCashDistributions, the same value as
        ''' IncomeDiv_NonCashLiquidity.
        ''' </summary>
        InvestmentExpense = NonCashDistributions
        LiquidationDistribution = CashLiquidation
        MedicalPayments = 8
        NoncashLiquidation = 1008
        NondividendCap = NonDividendDistribution
        NonemployeeComp = 12
        NoPay = NonEmployee
        ''' <summary>
        ''' Overtime names OvertimeComp, which is declared on the next line. Visual Basic resolves
        ''' constant initializers in any order as long as they are not circular, so both are 2, the
        ''' value of OvertimeWages.
        ''' </summary>
        Overtime = OvertimeComp
        OvertimeComp = 2
        ParachutePayments = 13
        Pay = RegularWages
        QualifiedInvestment = Section1202Gain
        ''' <summary>
        ''' Regular names RegularComp, declared just below as 1, so Regular, RegularComp, Pay and
        ''' RegularWages all hold 1.
        ''' </summary>
        Regular = RegularComp
        RegularComp = 1
        Royalty_Distribution = Distribution
        RoyaltyIncome = 6
        Tax = 1016
        Taxable = 1017
        ''' <summary>
        ''' TotalForeignTax resolves to 23 through Section1250Gain, the same value as
        ''' IncomeDiv_Section1250.
        ''' </summary>
        TotalForeignTax = Section1250Gain
	End Enum

	Public Enum CmpCalculation
		' CmpCalculation
        Hourly = 1
        ''' <summary>
        ''' Hourly 1 through PercentOfSales 5 count on, so Piece is 2, Variable 3 and Fixed 4.
        ''' </summary>
        Piece
        Variable
        Fixed
        PercentOfSales
        ''' <summary>
        ''' The three ALE members are fixed at 6, 7 and 8. A member inserted into the 1-5 run above
        ''' would push PercentOfSales to 6, where it would share a value with ALEPer1000Hours.
        ''' </summary>
        ALEPer1000Hours = 6
        ALEPer1000Units = 7
        ALEPercent = 8
        ' Hour, Amount and RatexHours: the kinds whose batch cell is a quantity (hours, sales
        ' amount, pieces) times the rate; the check stub prints Amount's sales with two decimals.
        Amount = PercentOfSales
        AmountPerPeriod = Fixed
        ''' <summary>
        ''' AsEntered names Simple, which is declared further down as Variable, so AsEntered
        ''' resolves to 3 in two steps. An initializer may name an alias as well as a core member.
        ''' </summary>
        AsEntered = Simple
        ''' <summary>
        ''' The numbered aliases from here climb from 12 to 74 but are not contiguous. For example,
        ''' Contractor is 17 and ctLastPay is 19, and the name-based alias ctFixed sits between
        ''' them.
        ''' </summary>
        ByAllHrsByAllRate = 12
        ByAllHrsOneRate = 13
        ByAllRateOneHrs = 14
        ByAmount = 15
        Commissions = PercentOfSales
        Contractor = 17
        ctFixed = Piece
        ctLastPay = 19
        ctPerHour = Hourly
        Daily = Piece
        Duration = 22
        eAMT = 23
        eIncomDiv = Variable
        FixedAmount = 4
        FixedRate = Hourly
        ''' <summary>
        ''' Flat is 26, while Flat_Amount resolves to 4 through Fixed, FlatAmount to 5 through
        ''' PercentOfSales, and FixedAmount restates 4. Names that differ by one character carry
        ''' different values here, so choose a member by its value, not by how its name looks.
        ''' </summary>
        Flat = 26
        Flat_Amount = Fixed
        FlatAmount = PercentOfSales
        FlatRate = 29
        FutaTax1 = 30
        FutaTax2 = 31
        GC = 32
        GP = 33
        Hour = Hourly
        HourlyPlusSalary = 35
        ''' <summary>
        ''' HourlyRate, FixedAmount, PercentageOfSales and PieceRate restate 1, 4, 5 and 2 as
        ''' literals rather than by name. If the first run were renumbered, they would keep those
        ''' numbers.
        ''' </summary>
        HourlyRate = 1
        Hours = Hourly
        Hours_Times_Rate = Hourly
        IncreaseByPercent = Hourly
        MarginalYield = Fixed
        MedCompSelfEmp = 40
        Mileage = PercentOfSales
        Miles = 42
        MinimumAdditional = Variable
        ''' <summary>
        ''' Monthly is 3 through Variable. So are eIncomDiv, MinimumAdditional,
        ''' Percent_Year_To_Date, Salaried, Simple, WhatsEntered, and AsEntered through Simple,
        ''' which makes 3 one of the most shared values in this enum.
        ''' </summary>
        Monthly = Variable
        NonemployeeComp = 45
        NonHourlySalary = 46
        Once = Fixed
        OptionalSecondFreeAmount1 = PercentOfSales
        OptionalSecondFreeAmount2 = 49
        OT = 50
        Percent_Current_Amount = PercentOfSales
        Percent_Year_To_Date = Variable
        PercentageOfSales = 5
        PerPay = PercentOfSales
        PerUnit = Piece
        PieceRate = 2
        Pieces = Piece
        PieceWork = Piece
        Quantity = 57
        ''' <summary>
        ''' Rate resolves to Hourly (1), like FixedRate, Hour, Hours, Hours_Times_Rate,
        ''' IncreaseByPercent and ctPerHour.
        ''' </summary>
        Rate = Hourly
        RatexHours = Piece
        ReductionMultiplication = Piece
        Salaried = Variable
        Sales = PercentOfSales
        Simple = Variable
        Time = 64
        TimeCard = 65
        Tips = PercentOfSales
        Units = Piece
        Units_Times_Rate = Piece
        UseOfCarAllWorkingMiles = PercentOfSales
        vb_N06_AmtRate = 70
        vb_N06_HrsRate = 71
        vb_N06_HrsRatePctBasis = 72
        vb_N06_HrsRatePctBasisCut = 73
        vb_N06_PctBasis = 74
        WhatsEntered = Variable
	End Enum

	Public Enum DDCalculation
		' DDCalculation
		Amount
		''' <summary>
		''' Amount is the first member and has no initializer, so it is 0 and Percent counts on to
		''' 1. A variable of this type left at its default therefore reads as Amount, and as Dollar,
		''' while None is 6.
		''' </summary>
		Percent
		Balance = 2
		Constant = 3
		Dollar = Amount
		''' <summary>
		''' Fixed jumps to 5 after Constant at 3, so no member is named 4.
		''' </summary>
		Fixed = 5
		None = 6
		vb_N06_AmountRate = 7
		vb_N06_PercentBasis = 8
	End Enum

    Public Enum DDFileBalanceOption As Byte
        ''' <summary>
        ''' Declared As Byte, so values must lie in 0 to 255. The three options are 1 to 3 and no
        ''' member is 0, so a field left unset names none of them.
        ''' </summary>
        Balanced = 1
        CompanyZero = 2
        OmitCompany = 3
        ' The frmDDProcess parts name the three options of Setup's direct deposit tab each their own way: the
        ' one with service class 200 and offset debits of the amounts, the one with zero offsets, and none.
        ACH = Balanced
        AssignedGL = CompanyZero
        Balance = Balanced
        BalancedByCheckAct = Balanced
        BalancedByCheckActOffset = CompanyZero
        BalanceFile = Balanced
        CreditColumnOnly = CompanyZero
        CrOnly = CompanyZero
        DrAndCr = Balanced
        FileBalances = Balanced
        Manual = CompanyZero
        Net_of_Items_Include_Pre_Notes_As_Zero_Dollar_Credit = Balanced
        TriControlColumns = Balanced
        Unbalanced_Items_Include_Zero_Dollar_Credit_Settlement = CompanyZero
        ''' <summary>
        ''' The last three members take 18, 19 and 20, outside the 1 to 3 that every other alias in
        ''' this enum resolves to.
        ''' </summary>
        BankOfAmerica = 18
        ChaseManhattanBankNYC = 19
        NationsBank = 20
    End Enum

	Public Enum DDTransactionCode
		' DDTransactionCode
		CheckingDeposit = 22	' checking account deposit (credit)
		''' <summary>
		''' Each prenote code is its live code plus one, and every code here is set explicitly, so
		''' list order does not matter.
		''' </summary>
		CheckingDepositPrenote = 23	' prenote for checking account deposit
		''' <summary>
		''' The live credits sit ten apart: 22, 32 and 42 for checking, savings and general ledger.
		''' Each debit is its credit plus five: 27, 37 and 47.
		''' </summary>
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
		''' <summary>
		''' From here each alias either names a core member or takes a literal. Name-based aliases
		''' follow any change to a core code, while the literals 73, 89, 127, 128 and 142 stand
		''' alone and fall outside the 22-48 codes above.
		''' </summary>
		ACHCheckingCredit = CheckingDeposit
		ACHCheckingZeroCredit = CheckingDepositPrenote
		ACHGLCredit = GeneralLedgerDeposit
		ACHGLZeroCredit = GeneralLedgerDepositPrenote
		ACHSavingCredit = SavingsDeposit
		ACHSavingZeroCredit = SavingsDepositPrenote
		Bonds = GeneralLedgerDeposit	' clsPy pays net pay into Checking, Savings and Bonds, the three live credits frmEmDDMod offers
		Check = CheckingDeposit
		CheckDebit = CheckingPayment
		CheckDebitPrenotification = CheckingPaymentPrenote
		Checking = CheckingDeposit
		Checking_Account_Credit = CheckingDeposit
		Checking_Account_Credit_Prenote = CheckingDepositPrenote
		Checking_Account_Debit = CheckingPayment
		Checking_Account_Debit_Prenote = CheckingPaymentPrenote
		Checking_Credit = CheckingDeposit
		Checking_CreditPreNote = SavingsDepositPrenote	' frmDDProcess.DeductionPayments writes 32/33/37/38 for Checking_*, 22/23/27/28 for Savings_*
		Checking_CreditRegular = SavingsDeposit
		Checking_Debit = SavingsDeposit	' frmCoDpoMod lists Checking_Credit/Debit/Test as 22/32/42, Savings_Credit/Debit/Test as 23/33/43
		Checking_DebitPreNote = SavingsPaymentPrenote
		Checking_DebitRegular = SavingsPayment
		Checking_Deposit = CheckingDeposit
		Checking_NoPrenoteCreditCheck = CheckingPayment
		Checking_Pre_Notification = CheckingDepositPrenote
		''' <summary>
		''' Checking_Prenote_Credit is the literal 73, not the checking prenote credit 23 that
		''' Checking_Pre_Notification and CheckPrenotification resolve to.
		''' </summary>
		Checking_Prenote_Credit = 73
		Checking_Test = GeneralLedgerDeposit
		CheckingCredit = CheckingDeposit
		CheckingDebit = CheckingPayment
		CheckPrenotification = CheckingDepositPrenote
		ChkAcctCredit = CheckingDeposit
		ChkAcctCreditPreNote = CheckingDepositPrenote
		ChkAcctDebit = CheckingPayment
		ChkAcctDebitPreNote = CheckingPaymentPrenote
		ChkACH = CheckingDeposit
		ChkDebit = CheckingPayment
		ChkDebitPrenote = CheckingPaymentPrenote
		ChkPrenote = CheckingDepositPrenote
		CKSaving_PC22 = CheckingDeposit
		CKSaving_PC23 = CheckingDepositPrenote
		''' <summary>
		''' CorporateCheckingDebit names another alias, Checking_Debit, which names SavingsDeposit,
		''' so it resolves to 32.
		''' </summary>
		CorporateCheckingDebit = Checking_Debit
		''' <summary>
		''' Create is the literal 89, outside every code run here.
		''' </summary>
		Create = 89
		Demand_Credit = CheckingDeposit
		DemandCredit = CheckingDeposit
		DemandCreditPrenoteActVerify = CheckingDepositPrenote
		DemandDebit = CheckingPayment
		DemandDebitPrenoteAccVerify = CheckingPaymentPrenote
		Earned = CheckingDeposit	' clsPa pays into Earned, Expense and IRA, the three live credits frmRcDDMod offers
		Expense = SavingsDeposit
		General_Ledger_Credit = GeneralLedgerDeposit
		General_Ledger_Credit_Prenote = GeneralLedgerDepositPrenote
		General_Ledger_Debit = GeneralLedgerPayment
		General_Ledger_Debit_Prenote = GeneralLedgerPaymentPrenote
		General_Ledger_Deposit = GeneralLedgerDeposit
		General_Ledger_Pre_Notification = GeneralLedgerDepositPrenote
		GL = GeneralLedgerDeposit
		GL_CreditPreNote = GeneralLedgerDepositPrenote
		GL_CreditRegular = GeneralLedgerDeposit
		GL_DebitPreNote = GeneralLedgerPaymentPrenote
		GL_DebitRegular = GeneralLedgerPayment
		GLDebit = GeneralLedgerPayment
		GLDebitPrenotification = GeneralLedgerPaymentPrenote
		GLPrenotification = GeneralLedgerDepositPrenote
		IRA = GeneralLedgerDeposit
		LoanAcctCredit = GeneralLedgerDeposit
		LoanAcctCreditPreNote = GeneralLedgerDepositPrenote
		LoanAcctDebit = GeneralLedgerPayment
		LoanAcctDebitPreNote = GeneralLedgerPaymentPrenote
		LoanCredit = GeneralLedgerDeposit
		LoanCreditPrenoteAccVerify = GeneralLedgerDepositPrenote
		LoanDebit = GeneralLedgerPayment
		LoanDebitPrenoteAccVerify = GeneralLedgerPaymentPrenote
		MMktACH = GeneralLedgerDeposit
		MMktDebit = GeneralLedgerPayment
		MMktDebitPrenote = GeneralLedgerPaymentPrenote
		MMktPrenote = GeneralLedgerDepositPrenote
		SavACH = SavingsDeposit
		SavDebit = SavingsPayment
		SavDebitPrenote = SavingsPaymentPrenote
		''' <summary>
		''' Saving_Credit and Saving_Debit are the literals 127 and 128, while Savings_Credit and
		''' Savings_Debit, spelled with an s, resolve to 23 and 33.
		''' </summary>
		Saving_Credit = 127
		Saving_Debit = 128
		Savings = SavingsDeposit
		Savings_Account_Credit = SavingsDeposit
		Savings_Account_Credit_Prenote = SavingsDepositPrenote
		Savings_Account_Debit = SavingsPayment
		Savings_Account_Debit_Prenote = SavingsPaymentPrenote
		Savings_Credit = CheckingDepositPrenote
		Savings_CreditPreNote = CheckingDepositPrenote
		Savings_CreditRegular = CheckingDeposit
		Savings_Debit = SavingsDepositPrenote
		Savings_DebitPreNote = CheckingPaymentPrenote
		Savings_DebitRegular = CheckingPayment
		Savings_Deposit = SavingsDeposit
		Savings_Pre_Notification = SavingsDepositPrenote
		''' <summary>
		''' Savings_Prenote_Credit is the literal 142, while Savings_Pre_Notification and SavPrenote
		''' resolve to 33.
		''' </summary>
		Savings_Prenote_Credit = 142
		Savings_Test = GeneralLedgerDepositPrenote
		SavingsAcctCredit = SavingsDeposit
		SavingsAcctCreditPreNote = SavingsDepositPrenote
		SavingsAcctDebit = SavingsPayment
		SavingsAcctDebitPreNote = SavingsPaymentPrenote
		SavingsCredit = SavingsDeposit
		SavingsCreditPrenoteAccVerify = SavingsDepositPrenote
		SavingsDebit = SavingsPayment
		SavingsDebitPrenoteAccVerify = SavingsPaymentPrenote
		SavingsDebitPrenotification = SavingsPaymentPrenote
		SavingsDeposit_PC32 = SavingsDeposit
		SavingsDeposit_PC33 = SavingsDepositPrenote
		SavingsPrenotification = SavingsDepositPrenote
		SavPrenote = SavingsDepositPrenote
	End Enum

	Public Enum DedAnchor
		' DedAnchor
		Fed = 1
		''' <summary>
		''' Fed at 1 counts on to EIC_Dual at 11: FedAdd 2, FedFixed 3, FICA_C 4, FICA_E 5,
		''' Medicare_C 6, Medicare_E 7, FUTA 8, EIC_Single 9, EIC_Married 10.
		''' </summary>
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
		''' <summary>
		''' State restarts the count at 90, so StateAdd, StateFixed and StateUI are 91, 92 and 93.
		''' That leaves 94 to 99 free before the program anchors begin at 100.
		''' </summary>
		StateAdd
		StateFixed
		StateUI
		'------ Above are Non-Program Dedanchors
		' -- Program Dedanchors
		AK_UI_E = 100
		''' <summary>
		''' Every program anchor is fixed explicitly, so inserting one renumbers no other. Within a
		''' jurisdiction the numbers mostly run on from a base ending in 0, such as NJ 420 to 426
		''' and OR 470 to 475. There are gaps, though: 444 is skipped between NY_SDI_F and
		''' NY_NYC_Res.
		''' </summary>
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
        ''' <summary>
        ''' 592 is unused before WA_EAF. The aliases WA_171 and WA_172 below take 594 and 595.
        ''' </summary>
        WA_EAF = 593

        ' ------ END Program Dedanchors

        Plan401A = 900
        ''' <summary>
        ''' Plan401A at 900 counts on to SARSEP_C at 908: Plan401k_E 901, Plan401k_C 902, Plan403B
        ''' 903, Plan457B 904, SIMPLE_E 905, SIMPLE_C 906, SARSEP_E 907. The literal aliases
        ''' K401_EmplyDfrd 901, Plan_403b 903, Simple_CoMatch 906 and Sarsep_EmplyDfrd 907 rely on
        ''' this order staying put.
        ''' </summary>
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
        ''' <summary>
        ''' SavingsBond at 940 counts on to UnionDues 941 and Charity 942, the last counted members
        ''' before UserDefined at 1000.
        ''' </summary>
        UnionDues
        Charity

        'New Deduction BEGIN
        'New Deduction END

        UserDefined = 1000
        ''' <summary>
        ''' The aliases below are listed mostly in alphabetical order and mix three kinds: names of
        ''' core members, names of other aliases, and literals from 1004 up that lie above
        ''' UserDefined.
        ''' </summary>
        Aa = DC_AA
        AccidentalDeathBenefit = FICA_E
        Add_Med_Ee = EIC_Married
        ADDITIONAL_FED_SWT_N = 1004
        ADDITIONAL_MEDICARE_EE_N = 1005
        ADDITIONAL_MEDICARE_ER_N = 1006
        ADDITIONAL_PENSION_EE_N = 1007
        AdditionalTax = FedAdd
        ADV_TIPS = 925
        ADV_WAGES = 924
        ''' <summary>
        ''' AK and CO resolve to StateUI (93) rather than to a program number such as AK_UI_E at
        ''' 100.
        ''' </summary>
        AK = StateUI
        AKLaborJob = 1010
        AlEsa = AL_ESA
        Anchor90_WithholdingTax = State
        Anchor91_WithholdingTaxAdd = StateAdd
        Anchor92_WithholdingTaxFix = StateFixed
        Anchor93_UnempInsemp = StateUI
        Annual_Fed_Unemp_Max = EIC_Dual
        BonusToApply = 1018
        Cafe125 = State
        Cafe401 = StateAdd
        Cafe457 = 1021
        CAFE_PLAN = 920
        CAFE_PLAN_ALT = 921
        Child_Care_Resource_Plan = FlexSpendingAcct
        CHILD_SUP_N = 1023
        CO = StateUI
        ColoradoW4 = 1025
        ContributionToCreditScheme = FUTA
        CoStateAlt2Expense = TN_JSF
        CoStateAltExpense = SD_IF
        CoStateSuiExpense = StateUI
        Credit_Union_Payments = SavingsBond
        CumulativeIncomeTaxSick = FedAdd
        DA_ASSET_ADVANCE_LEASING_DEDUCTION = 1032
        DA_ASSET_ADVANCE_LEASING_PAYMENT = 1033
        DA_ATVAIM_LEAVE_ADVANCES = 1034
        DA_ATVAIM_LEAVE_ASSETS = 1035
        DA_ATVAIM_LEAVE_EXPENSES = 1036
        DA_COMPANY_RETIREMENT_ASSETS_LIABILITIES_EXPENSES = 1037
        DA_COMPANY_RETIREMENT_FOUNDS_ASSET_LIABILITY_EXPENSES = 1038
        DA_COMPANY_RETIREMENT_RECOVERY_ASSET_LIABILITY_EXPENSES = 1039
        DA_COMPANY_SOCIAL_SECURITY_ASSETS_BANK = 1040
        DA_COMPANY_SOCIAL_SECURITY_ASSETS_CASH = 1041
        DA_COMPANY_SOCIAL_SECURITY_EXPENSES = 1042
        DA_COMPANY_SOCIAL_SECURITY_LIABILITIES = 1043
        DA_EMPLOYEE_LOANS_ASSETS = 1044
        DA_EMPLOYEE_LOANS_EXPENSES = 1045
        DA_EMPLOYEE_LOANS_LIABILITIES = 1046
        DA_INCOME_TAX = 1047
        DA_MEDICAL_INSURANCE_DEDUCTION = 1048
        DA_MEDICAL_SECURITY_DEDUCTION = 1049
        DA_MEDICAL_SECURITY_PAYMENT = 1050
        DA_PENSION_DEDUCTION = 1051
        DA_PENSION_PAYMENT = 1052
        DA_WORK_INCENTIVE_ADVANCES_DEDUCTION = 1053
        DA_WORK_INCENTIVE_ADVANCES_PAYMENT = 1054
        DA_WORK_INCENTIVE_SOTAF_DEDUCTION = 1055
        ''' <summary>
        ''' The DED__STATEWH__ names point at State_ members declared further down, which hold the
        ''' program anchors' numbers as literals. This one resolves to 100, the value of AK_UI_E.
        ''' </summary>
        DED__STATEWH__AK_OTHER = State_AlaskaUIEmployee
        DED__STATEWH__AL_UI_OTHER = State_AlabamaESA
        DED__STATEWH__AZ_OTHER = State_ArizonaTraining
        DED__STATEWH__CA_ETT_VOL = State_CaliforniaETT
        DED__STATEWH__CA_SDI_VOL = State_CaliforniaSDI
        DED__STATEWH__DC_OTHER = State_DistOfColumbiaAdmin
        DED__STATEWH__GA_OTHER = State_GeorgiaAdmin
        DED__STATEWH__HI_HHF = State_HawaiiHealth
        DED__STATEWH__HI_SUI = State_HawaiiETA
        DED__STATEWH__HI_TDI = State_HawaiiSDI
        DED__STATEWH__IA_ADMIN = State_IowaSurcharge
        DED__STATEWH__IA_RESERVE = State_IowaReserve
        DED__STATEWH__IN_LOCAL = State_IndianaCounty
        DED__STATEWH__MA_PFL_OTHER = State_MassHealth
        DED__STATEWH__MA_UI_OTHER = State_MassWorkforce
        DED__STATEWH__MN_OTHER = State_MinnesotaWEF
        DED__STATEWH__MT_UI_EXTRA_AMT = State_MontanaAdmin
        DED__STATEWH__NH_OTHER = State_NewHampshireAdmin
        DED__STATEWH__NJ_SDI_FLI = State_NewJerseyHealthcareSubsidyCompany
        DED__STATEWH__NJ_SDI_FLI_TDI = State_NewJerseySDICompany
        DED__STATEWH__NJ_SDI_TDI = State_NewJerseySDIEmployee
        DED__STATEWH__NJ_SDI_WF = State_NewJerseyWorkforceDevelopCompany
        DED__STATEWH__NJ_UI_SWF = State_NewJerseyHealthcareSubsidyEmployee
        DED__STATEWH__NJ_UI_TCF = State_NewJerseyUIEmployee
        DED__STATEWH__NJ_UI_WF = State_NewJerseyWorkforceDevelopEmployee
        DED__STATEWH__NV_OTHER = State_NevadaCareer
        DED__STATEWH__NY_MTA = State_NewYorkCityResident
        DED__STATEWH__NY_OTHER = State_NewYorkYonkersNonResident
        DED__STATEWH__NY_PFL = State_NewYorkYonkersResident
        DED__STATEWH__NY_PFL_ER = State_NewYorkSDIFemale
        DED__STATEWH__NY_RSF = State_NewYorkReemploy
        DED__STATEWH__NY_SDI = State_NewYorkSDIEmployee
        DED__STATEWH__NY_SDI_ER = State_NewYorkSDIMale
        DED__STATEWH__OR_PFMLI = State_OregonTriMet
        DED__STATEWH__OR_PFMLI_PAM = State_OregonLaneTransit
        DED__STATEWH__OR_PFMLI_WBF = State_OregonSpecialTaxOffset
        DED__STATEWH__OR_STSUI = State_OregonMultnomahCounty
        DED__STATEWH__OR_WBF = State_OregonWorkerBenefitEmployee
        DED__STATEWH__OR_WBF_ER = State_OregonWorkerBenefitCompany
        DED__STATEWH__PA_UI_EE = State_PennUIEmployee
        DED__STATEWH__PR_DISABILITY = State_PuertoRicoSDIEmployee
        DED__STATEWH__PR_DISABILITY_ER = State_PuertoRicoSDICompany
        DED__STATEWH__PR_UI_OTHER = State_PuertoRicoSpecialAssessment
        DED__STATEWH__RI_DI = State_RhodeIslandSDI
        DED__STATEWH__RI_JDF = State_RhodeIslandJobDevelFund
        DED__STATEWH__SC_OTHER = State_SouthCarolinaCA
        DED__STATEWH__SD_OTHER = State_SouthDakotaInvestFee
        ''' <summary>
        ''' DED__STATEWH__STATE, STATE_EXTRA and STATE_LOCAL resolve to 90, 91 and 92 through the
        ''' core State run, and DED__STATEWH__UI resolves to 93.
        ''' </summary>
        DED__STATEWH__STATE = State
        DED__STATEWH__STATE_EXTRA = StateAdd
        DED__STATEWH__STATE_LOCAL = StateFixed
        DED__STATEWH__TN_OTHER = State_TennesseeJSF
        DED__STATEWH__TX_OTHER = State_TexasETA
        DED__STATEWH__TX_WV_WF = State_TexasUIObligation
        DED__STATEWH__UI = StateUI
        DED__STATEWH__WA_EB = State_WashingtonIIFCompany
        DED__STATEWH__WA_EB_WF = State_WashingtonIIFEmployee
        DED__STATEWH__WA_WBF = State_WashingtonEAF
        DelinquentTax = 1113
        DISABILITY_EE_N = 1114
        DISABILITY_ER_N = 1115
        DisabilityEE = CA_SDI
        Disqualified_401K = SIMPLE_E
        Disqualified_SIMPLE_IRA = CafeAlt
        Early_UI = MT_AF
        EDU_ASSISTANCE_EE_N = 1123
        EDU_ASSISTANCE_ER_N = 1124
        Education_Savings_Account = HealthSavings_E
        EE_MED = Medicare_E
        EE_SST = FICA_E
        EESpouse = 1128
        EIC = EIC_Single
        EICAdvance = EIC_Married
        EICExtra = EIC_Dual
        EicTx = FedAdd
        EITC = EIC_Single
        Employee_Medicare = Medicare_E
        Employee_Social_Security = FICA_E
        EmployeeAdditionalW4 = Medicare_E
        EmployeeExpenseDeduction = EIC_Dual
        Employer_Medicare = Medicare_C
        Employer_Social_Security = FICA_C
        Employer_Sponsored_Educational_Asst = HealthSavings_C
        EmployerExpenseDeduction = EIC_Married
        EmployerMatch401K = 1142
        EmployerMatch401KRoth = 1143
        EmplTax = AL_ESA
        ER_SUI = 1145
        ETTEmployeePeru = 1146
        ETTEmployeePhilippines = 1147
        ETTEmployerPeru = 1148
        ETTEmployerPhilippines = 1149
        Fed_Income_Tax = Fed
        Fed_IncTax = Fed
        Fed_Med_EE = Medicare_E
        Fed_Med_ER = Medicare_C
        Fed_SS_EE = FICA_E
        Fed_SS_ER = FICA_C
        Fed_Unemp_Tax = FUTA
        Fed_WH = FICA_C
        FedBase = Fed
        FedEIC = EIC_Single
        Federal = Fed
        Federal_And_State_Filing_Status = Fed
        FEDERAL_TAX_LEVY_N = 1162
        FEDERALUnitedStatesFederal = Fed
        FederalWH = Fed
        FederalWH2 = FedAdd
        FederalWH3 = FedFixed
        FedERTC = 1167
        FedI = Fed
        FedSup = FedFixed
        FedTax = 1170
        ''' <summary>
        ''' FedWh names Tax_Withholding, which is declared later as Fed, so it is 1.
        ''' IncomeTaxWithheld reaches 1 the same way.
        ''' </summary>
        FedWh = Tax_Withholding
        FedWhSupp = FedFixed
        FICA = FICA_E
        ''' <summary>
        ''' Fica_Company, Fica_Employee, Medicare_Company and Medicare_Employee are the literals 4,
        ''' 5, 6 and 7, the values of FICA_C, FICA_E, Medicare_C and Medicare_E. Other aliases, such
        ''' as SocialSecurityEmployer, SSWk and MedWk, name these in turn.
        ''' </summary>
        Fica_Company = 4
        FICA_EE = 1174
        Fica_Employee = 5
        FICACompany = FICA_C
        FirmIntegration = 1176
        Fit = AZ_JTT
        FIT_Advance_Earned_Income_Credit_Passed_To_Employee = EIC_Single
        FIT_Credit_Adjustment = EIC_Married
        FIT_withHolding_backup = EIC_Dual
        FitState = State
        FLI_EE_N = 1182
        FSA_DCAP = FlexSpendingAcct
        Fui = StateUI
        FUTA_ER = 1185
        FUTA_M = 1186
        FUTA_N = 1187
        FUTA_Wages = FedFixed
        GARN = Garnishment
        Gross = Fed
        HEALTH_EE_ADDITIONAL = 1191
        High_Yield_SIMPLE_401K = Plan403B
        High_Yield_SIMPLE_IRA = Plan457B
        High_Yld_Sim_IRA_Regular_1 = Garnishment
        High_Yld_Sim_IRA_Regular_2 = AdvancedWages
        High_Yld_Sim_IRA_Regular_3 = AdvancedTips
        HSA_COMP = HealthSavings_C
        HSA_EMP = HealthSavings_E
        HSARetirementRoth = 1199
        HSARetirementTrad = 1200
        IaReserve = IA_Reserve
        IARetirement = 1202
        IARetirementEmployer = 1203
        IaSurcharge = IA_Surcharge
        IncomeDeduction = Medicare_C
        IncomeTax = State
        IncomeTaxOwed = StateFixed
        IncomeTaxRefundableCredit = EIC_Single
        IncomeTaxRefundableCreditOther = EIC_Married
        IncomeTaxRefundableCreditOver65 = EIC_Dual
        IncomeTaxWithheld = Tax_Withholding
        IncomeTaxWithheldExempt = FedFixed
        IncomeTaxWk = StateAdd
        Insurance = 1214
        InsuranceCompany = 1215
        InsurancePBTEmployer = 1216
        InsurancePBTStructure = 1217
        INT_INC_EE_N = 1218
        INT_INC_EE_WV = 1219
        InvestmentFee = SD_IF
        JsRf = TN_JSF
        ''' <summary>
        ''' PlanMatch and TSPMatch reach 902 through K401_CoMatch, and PlanRetire and TSP reach 901
        ''' through K401_EmplyDfrd. These are chains of two or three names.
        ''' </summary>
        K401_CoMatch = 902
        K401_EmplyDfrd = 901
        LcTx = StateAdd
        LocalTax = 1223
        LOTAX = 1224
        Med = Medicare_E
        MED_EE = 1227
        Med_Tax = Medicare_C
        Med_Wages = FedAdd
        Med_WT = Medicare_E
        Medi_tax_e = Medicare_E
        Medicare = Medicare_E
        Medicare_Company = 6
        MEDICARE_EE = 1233
        MEDICARE_EE_ADDITIONAL = 1234
        Medicare_Employee = 7
        MedicareEmployee = Medicare_Employee
        MedicareEmployer = Medicare_Company
        MediCompany = Medicare_C
        MedWk = Medicare_Employee
        MnWorkforceEnhancementFee = MN_WEF
        Mswtf = MA_WTF
        NHCostEmployee = 1241
        NHCostEmployer = 1242
        NJ = NJ_UI_E
        NjDi = 1244
        NjEmployeeTr = 1245
        NjEmployerTr = 1246
        NjFli = 1247
        NjOtherReserve = 1248
        NjRecessionReserve = 1249
        NJUCSplit = 1250
        NjWf = 1251
        NJWorkforce = 1252
        Non_SIMPLE_401K = SIMPLE_C
        ''' <summary>
        ''' None is the only name for 0 here. The core run starts at Fed = 1, so a variable of this
        ''' type left at its default reads as None.
        ''' </summary>
        None = 0
        NV = NV_CEP
        NY_CT = StateAdd
        NY_SWF = State
        NY_UI = StateUI
        NY_WH = NY_NYC_Res
        NY_YO = StateFixed
        NY_YonkersNR = NY_YNK_Non
        NY_YonkersWH = NY_YNK_Res
        NYC_Tax = EIC_Married
        NYCityBusEmployees = 1260
        NYCityResidentW4 = 1261
        NYCityTx = 1262
        NYS_CFL = EIC_Dual
        NYStateEIFSplitEMP = 1264
        NYStateEIFSplitER = 1265
        NYUDTax = 1266
        NYYonkersTx = 1267
        OASDI = PA_UI_E
        OASDI_EE = 1269
        OddSetupDeds_30 = HealthSavings_E
        OddSetupDeds_31 = HealthSavings_C
        Org = 1272
        OrgFUI = 1273
        OTH7 = Charity
        OTH8 = UnionDues
        Other = 1276
        Other1 = OR_WBF_C
        Other2 = OR_WBF_E
        Other3 = OR_TriMet
        Other4 = OR_Lane
        Other5 = OR_Offset
        OtherCharges = 1282
        OtherContributions = 1283
        OtherDirectDed = 1284
        PA_OTHER_DEDUCTION_2 = UnionDues
        PAID_FAMILY_LEAVE_ER_VT = 1285
        ParentalLeaveDed = 1286
        PenComp = 1287
        PENSION_EE_ADDITIONAL = 1288
        Plan_401a = 900
        Plan_403b = 903
        Plan_457b = 904
        PlanMatch = K401_CoMatch
        PlanRetire = K401_EmplyDfrd
        PR_SUTA_Taxable = EIC_Married
        Quarterly_SS = FedAdd
        Sarsep_CoMatch = 908
        Sarsep_EmplyDfrd = 907
        SCDependents = 1292
        ScEr = SC_CA
        SDI = StateUI
        SDI_EE_N = 1296
        SDI_EE_NV = 1297
        SDI_EE_PR = 1298
        SDI_ER_N = 1299
        SDIPostTaxEmployeeRate = 1300
        SDIPostTaxEmployerRate = 1301
        SDIPreTaxEmployeeRate = 1302
        SDIPreTaxEmployerRate = 1303
        SEP = Plan401A
        SIMPLE_401K = Plan401k_E
        Simple_CoMatch = 906
        Simple_EmplyDfrd = 905
        SIMPLE_IRA = Plan401k_C
        SocialS_tax_e = FICA_E
        SocialSecAdj = 1308
        SocialSecurity = FICA_E
        SocialSecurityEmployee = Fica_Employee
        SocialSecurityEmployer = Fica_Company
        SOCSEC_EE = 1312
        SS_Wages = Fed
        SSWk = Fica_Employee
        SSWW_Tax = FICA_E
        ''' <summary>
        ''' The State_ block gives the program numbers as literals rather than naming the program
        ''' members. A change to AL_ESA, for example, must be repeated here to keep State_AlabamaESA
        ''' equal to it.
        ''' </summary>
        State_AlabamaESA = 110
        State_AlaskaUIEmployee = 100
        State_ArizonaTraining = 130
        State_CaliforniaETT = 141
        State_CaliforniaSDI = 140
        STATE_DISABILITY_EE_NJ = 1316
        STATE_DISABILITY_ER = 1317
        State_DistOfColumbiaAdmin = 170
        STATE_GARN_EXTRA_N = 1318
        STATE_GARN_N = 1319
        State_GeorgiaAdmin = 200
        State_HawaiiETA = 210
        State_HawaiiHealth = 211
        State_HawaiiSDI = 212
        State_IncTax = FedFixed
        State_IndianaCounty = 250
        State_IowaReserve = 220
        State_IowaSurcharge = 221
        State_MassHealth = 290
        State_MassWorkforce = 291
        State_MinnesotaWEF = 330
        State_MontanaAdmin = 360
        State_NevadaCareer = 400
        State_NewHampshireAdmin = 410
        State_NewJerseyHealthcareSubsidyCompany = 425
        State_NewJerseyHealthcareSubsidyEmployee = 426
        State_NewJerseySDICompany = 421
        State_NewJerseySDIEmployee = 422
        State_NewJerseyUIEmployee = 420
        State_NewJerseyWorkforceDevelopCompany = 423
        State_NewJerseyWorkforceDevelopEmployee = 424
        State_NewYorkCityResident = 445
        State_NewYorkReemploy = 440
        State_NewYorkSDIEmployee = 441
        State_NewYorkSDIFemale = 443
        ''' <summary>
        ''' State_NewYorkSDIMale is 442 and State_NewYorkSDIFemale 443, matching NY_SDI_M and
        ''' NY_SDI_F.
        ''' </summary>
        State_NewYorkSDIMale = 442
        State_NewYorkYonkersNonResident = 447
        State_NewYorkYonkersResident = 446
        State_OregonLaneTransit = 473
        State_OregonMultnomahCounty = 475
        State_OregonSpecialTaxOffset = 474
        State_OregonTriMet = 472
        State_OregonWorkerBenefitCompany = 470
        State_OregonWorkerBenefitEmployee = 471
        State_PennUIEmployee = 480
        State_PuertoRicoSDICompany = 490
        State_PuertoRicoSDIEmployee = 491
        State_PuertoRicoSpecialAssessment = 492
        State_RhodeIslandJobDevelFund = 500
        State_RhodeIslandSDI = 502
        State_SouthCarolinaCA = 510
        State_SouthDakotaInvestFee = 520
        State_SUI = EIC_Single
        State_TennesseeJSF = 530
        State_TexasETA = 540
        State_TexasUIObligation = 541
        State_UnempIns_Er = StateUI
        STATE_UNEMPLOYMENT_EE_VT = 1323
        STATE_UNEMPLOYMENT_ER_VT = 1324
        State_WashingtonEAF = 593
        State_WashingtonIIFCompany = 590
        State_WashingtonIIFEmployee = 591
        StateDisability = 1325
        StateIT = State
        StateIT_OA = StateAdd
        StateIT_OB = 1328
        StateNH = 1329
        STATEState = State
        StateSuiEmlrTx = 1331
        StateSuiEmlrTxOther = 1332
        StateSuiEmlrTxOther2 = 1333
        StateTax = 1334
        StateTax_DC_Accrued = 1335
        StateTaxWhBS = StateFixed
        StateTaxWhEE = State
        StateTaxWhER = StateAdd
        StateTN = 1339
        StateUIEE = StateUI
        StateUIER = CA_ETT
        StateWH = State
        StateWH2 = StateAdd
        StateWH3 = StateFixed
        StdDedIN = 1345
        STTAX = 1346
        SUI = StateUI
        Sui2 = 1348
        SUI_ER = 1349
        SUI_ER_M = 1350
        SUI_ER_N = 1351
        SupplementaryFund = 1353
        SUTA_EE = 1354
        SUTA_ER_NJ = 1355
        SUTA_ER_VI = 1356
        SUTA_ER_VT = 1357
        SutaEe = 1358
        SutaEr = State
        SutaOffset = OR_Offset
        SWT = 1361
        SWT_VA = 1362
        SWT_VI = 1363
        Tax_Additional = FedAdd
        Tax_FixedRate = FedFixed
        Tax_Withholding = Fed
        Taxable_wks_fed_wh = Fed
        Taxable_wks_local_wh = FedFixed
        Taxable_wks_medi_e = Medicare_C
        Taxable_wks_SS_e = FICA_C
        Taxable_wks_state_wh = FedAdd
        TaxES = StateUI
        TaxFed = Fed
        TaxJDF = RI_JDF
        TaxRE = RI_REA
        TaxState = State
        TaxStateBase = State
        TaxTDI = RI_TDI
        TaxWithholding1_2 = State
        TaxWithholding1_3 = StateAdd
        TaxWithholdingConstruc = StateFixed
        TNXT = 1382
        TSP = PlanRetire
        TSPMatch = PlanMatch
        TX_AdminSUTA = TX_UIO
        TX_AltSUTA = TX_ETA
        ''' <summary>
        ''' TX_Hawaii is the literal 544, above TX_UIO at 541 in the Texas run.
        ''' </summary>
        TX_Hawaii = 544
        TX_SUTA = EIC_Dual
        TX_SUTA_Taxable = EIC_Single
        TX_UI = StateUI
        TxSt = State
        TxStSupp = StateFixed
        TXTGC = 1387
        TXXT = 1388
        UC_EE = StateUI
        UCT = StateUI
        UI_AdminTax = NH_AC
        UIFHI = HI_ETA
        UITax = State_NewJerseyUIEmployee
        UITGA = GA_AA
        UnemployInsurance = StateUI
        UNEMPLOYMENT_EE_MA = 1396
        UNEMPLOYMENT_EE_N = 1397
        UNEMPLOYMENT_EE_NJ = 1398
        Unemployment_Employee = 1399
        Unemployment_Employer = 1400
        UnemploymentIns = StateUI                   ' CA DE-6's lookups: the state's unemployment and withholding deductions
        UnemploymentInsurance = StateUI
        UnemploymentTax = 1403
        W2 = 1404
        W4 = 1405
        W4Total = 1406
        WA_171 = 594
        WA_172 = 595
        WaEaf = WA_EAF
        WageFund = NV_CEP
        WAStIIF = 1409
        WAWRF = 1410
        WHold_CA = State
        WI = 1412
        Withheld = 1413
        WORKFORCE_NJ_N = 1415
        WorkInjuryInsurance = 1416
        Workmen_Compensation = EIC_Single
        WorkStoppageContrAmount = 1418
        WVT_N = 1419
        WVT_NH = 1420
        WVT_NJ = 1421
        WVT_NY_NJ = 1422
        WVT_VA = 1423
        WVT_VT = 1424
        WVT_WI = 1425
        WVT_WV = 1426
        WVT_WY = 1427
        NonQual457 = Plan457B
        ''' <summary>
        ''' UIER_CA2006, UIHC_PA2006 and VA resolve to 426, 422 and 424 through the State_NewJersey
        ''' members, so they fall inside the 420-426 run.
        ''' </summary>
        UIER_CA2006 = State_NewJerseyHealthcareSubsidyEmployee
        UIHC_PA2006 = State_NewJerseySDIEmployee
        VA = State_NewJerseyWorkforceDevelopEmployee

    End Enum

	Public Enum DedCalculation
		' DedCalculation
		Federal = 1
        ''' <summary>
        ''' Federal 1 through NoCalc 18 are each fixed, so moving a line leaves its value unchanged.
        ''' Literal aliases such as FederalFormula = 1, EICSingleFormula = 10 and PieceRate = 14
        ''' restate them.
        ''' </summary>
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
        ''' <summary>
        ''' The program calculations take 100 to 105. The aliases IndianaCounty, OhioSchool,
        ''' NewYorkCity, Yonkers, YonkersNonResident and ODCounty restate them as literals 100 to
        ''' 105.
        ''' </summary>
        OH_School = 101
        NY_NewYorkResident = 102
        NY_YonkersResident = 103
        NY_YonkersNonResident = 104
        OR_Multnomah = 105

        ' hard-coded rates
        Hourly_Dp = 200
        ''' <summary>
        ''' HourlyDept, HourlyJobCode, HourlyJobClass and HourlyJobCategory are the literals 200 to
        ''' 203, the values of Hourly_Dp to Hourly_J3, in the order of JobType's Department,
        ''' JobCode, JobClass and JobCategory (1 to 4).
        ''' </summary>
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
        ''' <summary>
        ''' From 214 on, each new value is a literal. The numbers rise but are not contiguous:
        ''' AdjustGross 217 is followed by AmountByEmployee 222, with alias lines between them.
        ''' </summary>
        _SelectPeriod = 214
        AdditionalTax = 215
        AdjustBase = 216
        AdjustGross = 217
        AfterTax = PercentAfterTax
        AggregatePercentage = 15
        AllowPercent = Percent
        Amount = Fixed
        Amount_Manual = Fixed
        AmountByEmployee = 222
        AmountPerHour = 223
        AmountPerHourWorked = 224
        AnnualAmount = 13
        AvgWeight = 225
        BasisRate = 226
        BasisWage = Percent
        CARES = 228
        CompanyRate = 4
        Cumulative = 229
        Custom = Hourly
        ''' <summary>
        ''' The brackets let the keyword Decimal serve as a member name.
        ''' </summary>
        [Decimal] = 231
        DeptProjRate = 232
        DeptRate = 233
        EIC = 234
        EICDualFormula = 12
        EICMarriedFormula = 11
        EICSingleFormula = 10
        EmployerMatch = CoHourly
        Factor = 236
        FederalFormula = 1
        FITW = Federal
        FixedAmount = 6
        FixedByPay = 238
        FixedRate = 239
        Flat = 240
        Flex = 241
        Fraction = 242
        FromLinkedAmount = CoPercent
        GarnishRule = 244
        ' The Oregon and Washington hourly assessments take the company's quarterly rates (008 writes them there).
        HourlyAssessment = CoHourly
        HourlyDept = 200
        HourlyJobCategory = 203
        HourlyJobClass = 202
        HourlyJobCode = 201
        HourlyRate = 8
        HourlyWithCompanyRate = 9
        HrsRateUnit = 246
        Imported = 247
        IndianaCounty = 100
        JobAppliedAmount1_Pot = 248
        JobAppliedAmount2_Pot = 249
        JobAppliedAmount3_Pot = 250
        JobAppliedHours1_Pot = 251
        JobAppliedHours2_Pot = 252
        JobAppliedHours3_Pot = 253
        JobDeptProjRate = 254
        JobDeptRate = 255
        JobOtherProjRate = 256
        JobOtherRate = 257
        JobProjRate = 258
        JobRate = 259
        LegacyCredit = 260
        LocalCivilTaxes = IN_County
        LocalResearch = Variable
        Match = MatchTips
        ''' <summary>
        ''' The MU_ members, 264 to 293, repeat under a prefix the names of core or alias members,
        ''' such as AggregatePercentage (15) and FederalFormula (1). Each carries a number of its
        ''' own above 213, so an MU_ value never equals its unprefixed one.
        ''' </summary>
        MU_AggregatePercentage = 264
        MU_AnnualAmount = 265
        MU_CompanyHourlyRate = 266
        MU_CompanyRate = 267
        MU_EICDualFormula = 268
        MU_EICMarriedFormula = 269
        MU_EICSingleFormula = 270
        MU_FederalFormula = 271
        MU_FixedAmount = 272
        MU_HourlyDept = 273
        MU_HourlyJobCategory = 274
        MU_HourlyJobClass = 275
        MU_HourlyJobCode = 276
        MU_HourlyRate = 277
        MU_IndianaCounty = 278
        MU_MatchTips = 279
        MU_NewYorkCity = 280
        MU_OhioSchool = 281
        MU_PercentDept = 282
        MU_PercentJobCategory = 283
        MU_PercentJobClass = 284
        MU_PercentJobCode = 285
        MU_PercentOfIncome = 286
        MU_PercentOfNet = 287
        MU_PercentOfOtherDeduction = 288
        MU_PieceRate = 289
        MU_StateFormula = 290
        MU_VariableAmount = 291
        MU_Yonkers = 292
        MU_YonkersNonResident = 293
        NewYorkCity = 102
        NHD = 294
        NHW = 295
        ''' <summary>
        ''' None is the only name for 0, and the core run starts at Federal = 1.
        ''' </summary>
        None = 0
        NY_LocalCityResident = 102
        NY_LocalYonkersNonResident = 104
        NY_LocalYonkersResident = 103
        ODCounty = 105
        OhioSchool = 101
        OR_LocalMultnomahCounty = 105
        PctOfOther = PercentDeduction
        PctOfQTD = 297
        PctOfTax = 298
        ''' <summary>
        ''' PctOfYTD resolves to 8 through Hourly, the same value as Custom and HourlyRate.
        ''' </summary>
        PctOfYTD = Hourly
        Percentage = Percent
        PercentageGross = 301
        PercentageTax = 302
        PercentDept = 210
        PercentJobCategory = 213
        PercentJobClass = 212
        PercentJobCode = 211
        PercentNet = 303
        PercentNetByEmployee = 304
        PercentOfEF = 305
        PercentofEmployerPays = 306
        PercentOfEPIF = 307
        PercentOfGross = Percent
        PercentOfIncome = 3
        ''' <summary>
        ''' PercentOfNet (17) and PercentOfOtherDeduction (16) are the values of PercentAfterTax and
        ''' PercentDeduction as literals, which AfterTax and PctOfOther also reach by name.
        ''' </summary>
        PercentOfNet = 17
        PercentOfOtherDeduction = 16
        PercentTotal = 309
        PercentTotal260 = 310
        PercentTotal2_1 = 311
        PercentTotal2_95 = 312
        PercentTotal3_95 = 313
        ' The hours-based kinds the pay's pot counts hours for: Hourly (Custom) and Hourly, Company Setup Rate.
        PerStepBase = CoHourly
        PerStepOT = 315
        PieceRate = 14
        PositiveGross = 316
        ' The employee deduction window's purchase-rate kinds take their rate from the setup window it
        ' names (Department, Job Code, Job Class, Job Category), which lists the deductions at 200/210,
        ' 201/211, 202/212, 203/213: the first four the hourly, the other four the percent kinds.
        PurchaseRate = Hourly_Dp
        PurchaseRateAdd = Hourly_J3
        PurchaseRateAddDivide = Percent_J2
        PurchaseRateDivide = Hourly_J2
        PurchaseRateMultiply = Hourly_J1
        PurchaseRateSubtract = Percent_Dp
        PurchaseRateSubtractDivide = Percent_J1
        RateOfGross = Percent
        RateTimesGrossSubtractPurchaseRate = Percent_J3
        Reported = Variable
        ScheduleD = 327
        SickHours = 328
        SimpleTax = 329
        StandardTax = Percent
        StateDefined = CoPercent
        StateFormula = 2
        ''' <summary>
        ''' StateTax2003, StateTax2005_2010_Custom and StateTax2011_2012_Revised resolve to 102, 103
        ''' and 104, and StateTax_Flat to 101. They share these values with the New York and Ohio
        ''' program calculations.
        ''' </summary>
        StateTax2003 = NY_NewYorkResident
        StateTax2005_2010_Custom = NY_YonkersResident
        StateTax2011_2012_Revised = NY_YonkersNonResident
        StateTax_Flat = OH_School
        SUTA = 336
        SUTADC = 337
        SUTAIL = 338
        Tax_AdvEicDual = EIC_Dual
        Tax_AdvEicMarried = EIC_Married
        Tax_AdvEicSingle = EIC_Single
        Tax_FromTable = Federal
        TaxScheduleList = State
        TaxTable = 344
        TaxWage = Percent
        Vacation = 346
        VacationHours = 347
        VariableAmount = 5
        WaDaStateIndiana = 348
        WaDaStateNewYork = 349
        WaDaStateNewYorkRelief = 350
        WaDaStateNewYorkSupplemental = 351
        WaDaStateOhio = 352
        WaDaStateOregon = 353
        William = 354
        XRate = 355
        Yonkers = 103
        YonkersNonResident = 104
        YtdAmounts = CoPercent

    End Enum

    Public Enum DedPayer
        ''' <summary>
        ''' None, Employee and Company count on from 0 to 2. Combination is fixed at 4, so no member
        ''' is named 3.
        ''' </summary>
        None
        Employee
        Company
        cCompany = Company
        Combination = 4
        ctIsEmployee = Employee
        eCompanyEmployee = Employee
        ''' <summary>
        ''' eCompanyOnly is the literal 2, Company's value, while ThisCompany and eCompanyEmployee
        ''' resolve to Employee, 1.
        ''' </summary>
        eCompanyOnly = 2
        Ee = Employee
        EMPLOYER = Company
        EmployerExpense = Company
        EmployerPaid = Company
        ''' <summary>
        ''' Individual is the literal 11, outside the 0 to 4 of the other members.
        ''' </summary>
        Individual = 11
        kTaxDeptDED2 = Company
        ThisCompany = Employee
    End Enum

	Public Enum DedPriority
		' DedPriority
		Always = 1
        ''' <summary>
        ''' Always 1, ByState 2 and Never 3 count on. Normal, p3 and TaxAdd are fixed at 7, 9 and
        ''' 11, so no member is named 6, 8 or 10.
        ''' </summary>
        ByState
        Never
        AdditionalTax = 4
        Deduction = 5
        General = ByState
        Normal = 7
        ''' <summary>
        ''' p2 and General both resolve to ByState, 2, and Preferred_Withhold to Always, 1.
        ''' </summary>
        p2 = ByState
        p3 = 9
        Preferred_Withhold = Always
        TaxAdd = 11
	End Enum

	Public Enum DedSwitches
		' DedSwitches
		Round = 1
		''' <summary>
		''' Round is 1 and Withhold counts on to 2. No member is 0.
		''' </summary>
		Withhold
    End Enum

    Public Enum DpoAnchor
        ' DpoAnchor
        None                        ' 0
        ''' <summary>
        ''' None is 0 without an initializer and the next five count on, so Form941 is 1, FUTA 2,
        ''' State 3, StateWH 4 and StateUI 5.
        ''' </summary>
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
        ''' <summary>
        ''' The program anchors here run from 100 to 104 in one counted block. DedAnchor puts
        ''' IN_County at 250 and MA_HLTH at 290, so the two enums' program numbers do not line up.
        ''' </summary>
        MA_HLTH                     '101
        PR_SDI                      '102
        WA_IIF                      '103
        OR_Multnomah                '104

        ''' <summary>
        ''' Aliases below name members either by core or by alias name. StateTaxes (1026),
        ''' StateTaxPayable (1027) and SuiTx (1035) are the only literals, and they lie above
        ''' UserDefined.
        ''' </summary>
        UserDefined = 1000
        Amt = Form941
        CountyTax = IN_County
        Disability = PR_SDI
        DPO__STANDARD__IN_CITYTAX = IN_County
        DPO__STANDARD__INCOMETAX = Form1099_State
        DPO__STANDARD__MA_PFL = MA_HLTH
        DPO__STANDARD__OR_STSUI = OR_Multnomah
        DPO__STANDARD__PR_DISABILITY = PR_SDI
        DPO__STANDARD__UI = StateUI
        DPO__STANDARD__WA_WTHSTATE_WA_EB = WA_IIF
        DPO__STANDARD__WTHSTATE = StateWH
        ''' <summary>
        ''' DPO__STANDARD__WTHSTATE_UI resolves to 3 (State), while DPO__STANDARD__UI resolves to 5
        ''' (StateUI) and DPO__STANDARD__WTHSTATE to 4 (StateWH).
        ''' </summary>
        DPO__STANDARD__WTHSTATE_UI = State
        F945 = Form1099_Form945
        Federal = Form941
        ForeignTax = Form1099_Foreign
        ForeStRep = Form1099_Foreign
        LocalTax = OR_Multnomah
        MultCoLIT = OR_Multnomah
        NoAnchor = None
        OtherFederal = Form1099_Form945
        OtherState = Form1099_State
        PAYROLL = Form941
        SDIO = PR_SDI
        States = StateUI
        StateTax = StateWH
        StateTaxes = 1026
        StateTaxPayable = 1027
        StCo = IN_County
        StDbt = State
        StEmp = StateUI
        Sth = MA_HLTH
        StRep = Form1099_State
        StTax = StateWH
        SuiTx = 1035
        TaxDeposits2 = MA_HLTH
        Taxes = Form941
        ''' <summary>
        ''' TotalDeposits and NoAnchor resolve to None, 0.
        ''' </summary>
        TotalDeposits = None
        UiTax = State
        UnemploymentInsurance = StateUI
        WA_WorkBenefit = WA_IIF
	End Enum

    Public Enum DpoLineAnchor
        ' DpoLineAnchor
        None                                        ' 0
        ' DpoLines
        Form941_FedIncomeTax                        ' 1
        ''' <summary>
        ''' The first four lines count on from None at 0 to CreditOverpayment at 4. The F941L
        ''' aliases name them, and FedFederalIncomeTax, FedSocialSecurityTax, FedMedicareTax and
        ''' FedCreditForOverpayment restate 1 to 4 as literals.
        ''' </summary>
        Form941_SocialSecurity                      ' 2
        Form941_Medicare                            ' 3
        Form941_CreditOverpayment                   ' 4
        ' 1099/W2
        Form1099_Form945 = 10                       ' 10
        Form1099_State                              ' 11
        Form1099_Foreign                            ' 12
        ' Federal UnEmployment
        FUTA = 20                                   ' 20
        ''' <summary>
        ''' FUTA_CreditOverpayment counts on to 21. FutaFUTA and FutaCreditForOverpayment restate 20
        ''' and 21 as literals, and F940L7 and F940L9 name them.
        ''' </summary>
        FUTA_CreditOverpayment                      ' 21
        StateWH = 50                                ' 50
        ''' <summary>
        ''' The StateWH and StateUI runs have the same five steps (base, Credit, Interest, Penalty,
        ''' AmountDue) at offsets 0 to 4. A StateUI line is therefore its StateWH counterpart plus
        ''' 10: StateUI_Penalty is 63 against StateWH_Penalty at 53.
        ''' </summary>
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
        ''' <summary>
        ''' Rhode Island is ordered differently too. Here RI_TDI is 500, RI_JDF 501 and RI_REA 502,
        ''' while DedAnchor has RI_JDF 500, RI_REA 501 and RI_TDI 502.
        ''' </summary>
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
        Anchor50_StateTxAdd = StateWH
        Anchor60_StateUi = StateUI
        aSTtV_StateTax = Form1099_State
        AuG_FederalTax = Form1099_Form945
        Company_UI = StateUI
        DEDUCTION_OR_LIABILITY = None
        Deductions = Form941_FedIncomeTax
        DPO__AL_UI_ER_OTHER = AL_ESA
        DPO__AZ_UI_ER_OTHER = AZ_JTT
        DPO__CA_ETT_ER_PCT = CA_ETT
        DPO__CA_SDI_EE_PCT = CA_SDI
        DPO__DC_UI_ER_OTHER = DC_AA
        DPO__GA_UI_ER_OTHER = GA_AA
        ''' <summary>
        ''' The DPO__ aliases name short forms such as HI_ET, IA_SS and NY_RS, which are declared
        ''' further down as literals. HI_ET is 210, so this alias has HI_ETA's value.
        ''' </summary>
        DPO__HI_UI_ER_OTHER = HI_ET
        ''' <summary>
        ''' DPO__IA_UI_ER_ADMIN reaches 221 (IA_Surcharge's number) through IA_SS, and
        ''' DPO__IA_UI_ER_RESERVE reaches 220 (IA_Reserve's) through IA_RS.
        ''' </summary>
        DPO__IA_UI_ER_ADMIN = IA_SS
        DPO__IA_UI_ER_RESERVE = IA_RS
        DPO__IN_CITYTAX_YOUR_PCT = IN_CT
        DPO__INCOMETAX_YOUR_PCT = OtherStateIncomeTax
        DPO__MA_PFL_EE_PCT = MA_MH
        DPO__MA_UI_ER_OTHER = MA_WT
        DPO__MN_UI_ER_OTHER = MN_WA
        DPO__MT_STATEWH_EXTRA_AMOUNT = MT_AF
        DPO__NH_UI_ER_OTHER = NH_AC
        DPO__NJ_SDI_EE_PCT = NJ_SD
        DPO__NV_UI_ER_OTHER = NV_CE
        DPO__NY_SDI_EE_PCT = NY_RS
        DPO__OR_STATEWH_PFMLI_AMOUNT = OR_LC
        DPO__OR_STATEWH_PFMLI_PCT = OR_TM
        DPO__OR_STATEWH_PFMLI_WBF = OR_BF
        DPO__OR_STSUI_EE_PCT = MR_RT
        DPO__PR_DISABILITY_EE_PCT = PR_DT
        DPO__PR_UI_ER_OTHER = PR_SA
        DPO__RI_JDF_ER_PCT = RI_JD
        DPO__RI_TDI_EE_PCT = RI_DT
        DPO__SC_UI_ER_OTHER = SC_CA
        DPO__SD_UI_ER_OTHER = SD_IF
        ''' <summary>
        ''' The DPO__STATEWH_ and DPO__UI_ groups map onto 50-54 and 60-64 through the literals
        ''' below. EE_PCT maps to the base, ER_ADD_PCT to Penalty (53/63), ER_PCT to Interest
        ''' (52/62), LB_AMOUNT to AmountDue (54/64) and LB_PCT to Credit (51/61).
        ''' </summary>
        DPO__STATEWH_EE_PCT = StateTaxIncomeTax
        DPO__STATEWH_ER_ADD_PCT = StateTaxPenalty
        DPO__STATEWH_ER_PCT = StateTaxInterest
        DPO__STATEWH_LB_AMOUNT = StateTaxDueFromPreviousPeriod
        DPO__STATEWH_LB_PCT = StateTaxCredits
        DPO__TN_UI_ER_OTHER = TN_JS
        DPO__TX_STATEWH_ER_WV_PCT = TX_UO
        DPO__TX_UI_ER_OTHER = TX_ET
        DPO__UI_EE_PCT = UITax
        DPO__UI_ER_ADD_PCT = UIPenalty
        DPO__UI_ER_PCT = UIInterest
        DPO__UI_LB_AMOUNT = UIDueFromPreviousPeriod
        DPO__UI_LB_PCT = UICredits
        DPO__WA_STATEWH_LB_WBF_PCT = WA_FT
        DPO__WA_WTHSTATE_WA_EB_LB_PCT = WA_IF
        ''' <summary>
        ''' None, DEDUCTION_OR_LIABILITY, eNone, FullyBlank and NoAnchor all hold 0.
        ''' TaxAnchor.NoAnchor is defined from the last of these.
        ''' </summary>
        eNone = 0
        F940L7 = FUTA
        F940L9 = FUTA_CreditOverpayment
        F941L12 = Form941_Medicare
        F941L14 = Form941_FedIncomeTax
        F941L20 = Form941_CreditOverpayment
        F941L8 = Form941_SocialSecurity
        F945 = Form1099_Form945
        FedCreditForOverpayment = 4
        FEDERAL_LIABILITY = 1059
        FedFederalIncomeTax = 1
        FedMedicareTax = 3
        FedSocialSecurityTax = 2
        FFore1099Misc = Form1099_Foreign
        Fica_Employee = Form941_SocialSecurity
        FilingCabinet = 1062
        ForeignTax = Form1099_Foreign
        FullyBlank = None
        FutaCreditForOverpayment = 21
        FutaFUTA = 20
        HI_ET = 210
        IA_RS = 220
        IA_SS = 221
        IN_CT = 250
        INCOMEWAGE_TAX = 1065
        LocalTax = StateTaxIncomeTax
        MA_MH = 290
        MA_WT = 291
        Medicare_Employee = Form941_Medicare
        MEDICARE_MATCH = 1068
        MN_WA = MN_WEF
        ''' <summary>
        ''' MR_RT resolves to OR_Multnomah, 473, and DPO__OR_STSUI_EE_PCT reaches 473 through it.
        ''' </summary>
        MR_RT = OR_Multnomah
        NJ_SD = NJ_DI_WF_HC
        NoAnchor = 0
        NV_CE = 440
        NY_RS = 430
        OR_BF = 470
        OR_LC = 472
        OR_TM = 471
        Other3 = OR_TriMet
        Other4 = OR_Lane
        OtherFederalIncomeTax = Form1099_Form945
        OtherStateIncomeTax = Form1099_State
        PR_DT = PR_SDI
        RI_DT = 500
        RI_JD = 501
        Sdi = StateUI
        Self = StateWH
        State_AlabamaESA = 110
        State_ArizonaTraining = 130
        State_CaliforniaETT = 141
        State_CaliforniaSDI = 140
        State_DistOfColumbiaAdmin = 170
        State_GeorgiaAdmin = 200
        State_HawaiiETA = 210
        State_IndianaCounty = 250
        State_IowaReserve = 220
        State_IowaSurcharge = 221
        State_MassHealth = 290
        State_MassWorkforce = 291
        State_MinnesotaWEF = 330
        State_MontanaAdmin = 360
        ''' <summary>
        ''' The State_ literals here follow this enum's own numbering, not DedAnchor's.
        ''' State_NevadaCareer is 440 here but 400 there, and State_RhodeIslandSDI is 500 here
        ''' against 502.
        ''' </summary>
        State_NevadaCareer = 440
        State_NewHampshireAdmin = 400
        State_NewJerseySDI = 410
        State_NewYorkReemploy = 430
        State_OregonLaneTransit = 472
        State_OregonMultnomahCounty = 473
        State_OregonTriMet = 471
        State_OregonWorkerBenefit = 470
        State_PuertoRicoSDI = 490
        State_RhodeIslandJobDevelFund = 501
        State_RhodeIslandSDI = 500
        State_SouthCarolinaCA = 510
        State_SouthDakotaInvestFee = 520
        State_TennesseeJSF = 530
        State_TexasETA = 540
        State_TexasUIObligation = 541
        State_WashingtonEAF = 591
        State_WashingtonIIF = 590
        StateTax_DC_Accrued = 1076
        StateTaxCredits = 51
        StateTaxDueFromPreviousPeriod = 54
        StateTaxIncomeTax = 50
        StateTaxInterest = 52
        StateTaxPenalty = 53
        SuiTxEmployerLiability = 1077
        SuiTxOther2EmployerLiability = 1078
        SuiTxOtherEmployerLiability = 1079
        Sutaxfer = OR_WBF
        TN_JS = 530
        TX_ET = 540
        TX_UO = 541
        UICredits = 61
        UIDueFromPreviousPeriod = 64
        UIInterest = 62
        UIPenalty = 63
        UITax = 60
        WA_FT = WA_EAF
        WA_IF = 590
    End Enum

    Public Enum EmSwitches
        ' EmSwitches
        WithholdFederal
        ''' <summary>
        ''' These members have no initializers, so WithholdFederal is 0, IsOfficer 3 and
        ''' SuffixOnSSCard 7. Reordering or inserting a member shifts the number each later name
        ''' stands for.
        ''' </summary>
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
        ''' <summary>
        ''' Blank at 0 counts on, so Income is 1, CoDeduction 2, NetPay 3, Deduction 4, NonMonetary
        ''' 5, NetPayOnly 6 and NetPayByDp 7.
        ''' </summary>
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
        ''' <summary>
        ''' Compensation at 100 counts on to Tax at 101.
        ''' </summary>
        Tax                 '       ... accrue taxes
        ' pay run historical accruals

        ' DP and DPO accruals
        DpoLine = 200      ' based on selected pay period
        ''' <summary>
        ''' DpoLine at 200 counts on to DpoAmountOnly at 203. Header and Totals are 300 and 301,
        ''' Department to JobCategory 400 to 403, and RoundingDebit and RoundingCredit 500 and 501.
        ''' </summary>
        DpoLineRefund      ' based on selected pay period
        DpoAmount          ' based on system date
        DpoAmountOnly      ' non-statutory accrual

        Header = 300        ' header equation
        Totals              ' totals equation

        Department = 400
        ''' <summary>
        ''' Department, JobCode, JobClass and JobCategory keep JobType's order, at 400 to 403 where
        ''' JobType has 1 to 4.
        ''' </summary>
        JobCode
        JobClass
        JobCategory

        ' obsolete
        RoundingDebit = 500 ' debit to a rounding account
        RoundingCredit      ' credit to a rounding account 
        Accounts_Payable = NetPay
        ''' <summary>
        ''' Every literal alias from here on is 503 or more, so none falls inside the counted
        ''' families 0-7, 100-101, 200-203, 300-301, 400-403 or 500-501.
        ''' </summary>
        Accounts_Payable_Adjustment = 503
        AccountTip = DpoLine
        AccountTipRefund = DpoLineRefund
        AdjustmentCredit = RoundingCredit
        AdjustmentDebit = RoundingDebit
        Adjustments = RoundingDebit
        Advance = NonMonetary
        AGENCY_LIABILITY = DpoAmount
        Amount = DpoAmount
        Amounts_Paid_Non_Employees = 512
        APPROP = NonMonetary
        Auto = 514
        Balance = 515
        Bank = 516
        BankAccount = NetPay
        Bonus = 518
        Cash = 519
        CategoryTip = DpoAmount
        CBA = DpoAmount
        cExFamCoCmpBasic = Tax
        cExFamCoDpo = DpoLine
        cExFamCoDpoBasic = DpoAmount
        cExFamCoDpoNonMon = DpoLineRefund
        cExFamEmAlloc = Deduction
        cExFamEmBasic = NetPay
        cExFamEmDed = CoDeduction
        cExFamEmInc = Income
        cExFamEmNonMon = NonMonetary
        cExFamRcCmp = Compensation
        ''' <summary>
        ''' CharterNoDepartment and the three CharterNoJob names resolve through INSIDE, JOB1, JOB2
        ''' and JOB3, declared later as 627, 629, 630 and 631. They are not the
        ''' Department-to-JobCategory family at 400 to 403.
        ''' </summary>
        CharterNoDepartment = INSIDE
        CharterNoJobCategory = JOB3
        CharterNoJobClass = JOB2
        CharterNoJobCode = JOB1
        ChecksCoDed = CoDeduction
        ChecksEeDed = Deduction
        ChecksIncome = Income
        ChecksNet = NetPay
        ChecksNonMon = NonMonetary
        Cmp = Compensation
        CoDed = CoDeduction
        CoDposCheckingDefault = DpoAmount
        Company = 544
        CompanyDeduction = Deduction
        CompanyIncomeAmount = NonMonetary
        CompanyTax = 547
        CoTaxEr = CoDed
        Credit = 549
        Ded = Deduction
        DedPayment = 551
        Deduction_EE = 552
        Deduction_ER = 553
        Deposit_Account = 554
        DEPOSIT_PAYMENT_ITEM = DpoLine
        DepositAmount = 556
        DepositLine = 557
        DepositRefund = 558
        DepositsTaxDeposit = DpoAmount
        DepositsTaxRefund = DpoLineRefund
        DepositsTaxTax = DpoLine
        DirectSimple = 562
        Dp_Tp_Deposit = DpoAmount
        Dp_Tp_Line = DpoLine
        Dp_Tp_Refunds = DpoLineRefund
        DpoCredit = 566
        DpoDebit = 567
        DpoTaxDed = 568
        DtBa = 569
        Due = 570
        EARN = Compensation
        Earnings = 572
        EeLiability = 573
        EMCObligations = 574
        Employee_Paid_Incomes = 575
        Employee_Payroll_Additions = Income
        Employee_Payroll_Deductions = Tax
        EmployeeDeduction = Tax
        EmployeeDefault = 579
        EMPLOYER_DED = CoDeduction
        EMPLOYER_DEDUCTION = CoDeduction
        Employer_Payroll_Deductions = Deduction
        EmployerTaxDeduction = Tax
        ''' <summary>
        ''' The enu names reach their values through other aliases. enuCheckBox goes through Refunds
        ''' to DpoLineRefund (201), enuFlatTax through Taxes to DpoLine (200), enuTaxesSupplemental
        ''' through Amount to DpoAmount (202), and enuChecks through Earnings to 572.
        ''' </summary>
        enuCheckBox = Refunds
        enuChecks = Earnings
        enuChecksManual = Net
        enuDeductions = NonMonetary
        enuDirDepBanks = Deduction
        enuDirectDeposits = EmployerTaxDeduction
        enuEarnings = Income
        enuFcticaTips = Adjustments
        enuFlatTax = Taxes
        enuSickLeave = Balance
        enuTaxesRegular = Withholding
        enuTaxesSupplemental = Amount
        EX_DEDU_CODE = 596
        EX_INCIDENCE = 597
        Expense = Income
        Expense_Rounding = 599
        ''' <summary>
        ''' The number in each Family_ name equals its value, from Family_01 = 1 through Family_202
        ''' = 202, so a mismatch would show if the families were renumbered.
        ''' </summary>
        Family_01 = Income
        Family_02 = CoDeduction
        Family_03 = NetPay
        Family_04 = Deduction
        Family_05 = NonMonetary
        Family_100 = Compensation
        Family_101 = Tax
        Family_200 = DpoLine
        Family_201 = DpoLineRefund
        Family_202 = DpoAmount
        Form1099 = Compensation
        Form1099_Legacy_Components_NonQualified = Compensation
        Form1099_Legacy_Taxes_ProviderRemitted = Tax
        FormBoxCmp = Compensation
        FormBoxTax = Tax
        GarnDed = 615
        GarnYear = 616
        Gross = Income
        Heading = 618
        Hours = Compensation
        Human = 620
        Inc = Income
        Income_EE = 622
        Income_ER = 623
        Income_RE = 624
        Income_Rounding = 625
        IncomeBucket = 626
        INSIDE = 627
        InvoiceIncome = Earnings
        JOB1 = 629
        JOB2 = 630
        JOB3 = 631
        Liabilities = 632
        LIABILITY = NonMonetary
        Liability_Refund = 634
        LINE = DpoLine
        MONETARY = Compensation
        Net = NetPay
        NET_PAY = NetPay
        NetOnly = 639
        NetPay_EE = 640
        NetPayAdjust = 641
        NetPayAdjustOffset = 642
        NoFamily = 643
        NoGross = 644
        OrMatch = 645
        OtherLiabilities = 646
        OverrideTax = 647
        Pa_Ctp_Taxes = Tax
        Pa_Pay_Comp = Compensation
        PaCmp = Compensation
        PaTax = Tax
        Payroll = Income
        Payroll_Deductions_EmployerWithheld = CoDeduction
        Payroll_Deductions_ProviderRemitted = Deduction
        Payroll_Expenses_EmployerPaid = NonMonetary
        Payroll_Income_Money = Income
        Payroll_OtherLiabilities = NetPay
        PayrollData = 658
        PayrollDed = Deduction
        PayrollExpense = 660
        PayrollIncome = Income
        ''' <summary>
        ''' PayrollOffset and PayrollOffsetCredit reach 500 and 501 through AdjustmentDebit and
        ''' AdjustmentCredit, which name RoundingDebit and RoundingCredit.
        ''' </summary>
        PayrollOffset = AdjustmentDebit
        PayrollOffsetCredit = AdjustmentCredit
        Pi_Py_Incomes = Income
        PmtDeposit = DpoAmount
        PmtExp = DpoLine
        PmtExpR = DpoLineRefund
        Py_Ctp_CoExpenses = Deduction
        Py_CTP_NonMonetary = NonMonetary
        Py_Ex_Expense_Employer = CoDeduction
        PyDed = Ded
        PyDedEe = Deduction
        PyDedEr = CoDeduction
        PyDedNonMon = NonMonetary
        PyInc = Inc
        PyIncome = Income
        PyNetFamily = NetPay
        R1099 = 678
        R1099Tax = 679
        ReceiptsIncome = Compensation
        ReceiptsTaxes = Tax
        REFUND = DpoLineRefund
        Refunds = DpoLineRefund
        ReportableCompensations = Compensation
        ReportableTaxes = Tax
        ReverseAdjustments = RoundingCredit
        Rounding = 687
        RoundingOffset = 688
        Spacer = 689
        StateUnemp = 690
        Tax1099 = 691
        Tax_RE = 692
        Tax_Withheld = 693
        TaxDeposit = 694
        Taxes = DpoLine
        Taxes_Payments = DpoAmount
        Taxes_PeriodLines = DpoLine
        Taxes_PeriodLinesRefunds = DpoLineRefund
        TaxLineDefault = DpoLine
        TaxLineRefund = DpoLineRefund
        Total = 701
        TotalCompTax = 702
        WagesDedEmployee = Ded
        WagesDedEmployer = CoDed
        WagesNonMonetary = NonMonetary
        WagesPayrollClear = Net
        WagesWages = Inc
        Withholding = Tax
        Resource = 709
        Self_balancing = 710
        EmployerDeduction = CoDeduction
        PaymentExpense = DpoLine
        PaymentRefund = DpoLineRefund
        PaymentLiability = DpoTaxDed
        CompensationExpense = Compensation
    End Enum

    Public Enum Form1099Box
        ' Form1099Box
        MISC_Rents = 1
        ''' <summary>
        ''' MISC_Rents at 1 counts on to MISC_InLieuOfDividend at 7.
        ''' </summary>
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
        ''' <summary>
        ''' DIV_OrdinaryDividends at 20 counts on to DIV_NonCash at 28: DIV_GainTotal 21, DIV_Gain28
        ''' 22, DIV_Gain1250 24, DIV_Gain1202 25. A DIV member added after DIV_NonCash would get 29,
        ''' still below INT_Interest at 40.
        ''' </summary>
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
        ''' <summary>
        ''' TAX_Federal at 60 counts on to TAX_Local at 63. The DED pair that follows is 70 and 71.
        ''' </summary>
        TAX_Foreign
        TAX_State
        TAX_Local
        DED_EarlyWithdrawal = 70
        DED_InvestmentExpenses
        ''' <summary>
        ''' NONE is 100, not 0, and no member takes 0, so a variable of this type left at its
        ''' default names no box. NoBox, NoValue, Other and MISC_Other all resolve to 100.
        ''' </summary>
        NONE = 100
        AttorneyPayments = MISC_Attorney
        B1099_INT_Fed_Tax_Withheld = TAX_Federal
        B1099_INT_Interest = INT_Interest
        B1099_MISC_Crop_Insurance = MISC_CropInsurance
        B1099_MISC_Fed_Tax_Withheld = TAX_Federal
        B1099_MISC_Fishing_Boat = MISC_FishingBoat
        B1099_MISC_Medical = MISC_MedicalPayments
        B1099_MISC_NonEmployee_Comp = MISC_NonEmployeeCompensation
        B1099_MISC_Other_Income = MISC_OtherIncome
        B1099_MISC_Rents = MISC_Rents
        B1099_MISC_Royalties = MISC_Royalties
        B1099_MISC_State_Tax_Withheld = TAX_State
        B1099_MISC_Substitute_Payments = MISC_InLieuOfDividend
        ''' <summary>
        ''' The literals in the alias list start at 114 and all lie above NONE, so none of them
        ''' falls in a box run.
        ''' </summary>
        B1099_R_Capital_Gain = 114
        B1099_R_Employee_Contributions = 115
        B1099_R_Fed_Tax_Withheld = TAX_Federal
        B1099_R_Gross_Distribution = R_GrossDistribution
        B1099_R_Net_Unrealized = 118
        B1099_R_Other = 119
        B1099_R_State_Tax_Withheld = TAX_State
        B1099_R_Taxable_Amount = 121
        ''' <summary>
        ''' Each BoxN alias whose name ends in a plain number equals that number, e.g. Box23 is
        ''' DIV_Gain5Year at 23 and Box71 is 71. The Cnn and Cintnn aliases follow the same rule.
        ''' </summary>
        Box1 = MISC_Rents
        Box10 = MISC_GoldenParachute
        Box11 = MISC_Attorney
        Box16MISCState = TAX_State
        Box1GrossProceeds = R_GrossDistribution
        Box2 = MISC_Royalties
        Box20 = DIV_OrdinaryDividends
        Box21 = DIV_GainTotal
        Box22 = DIV_Gain28
        Box23 = DIV_Gain5Year
        Box24 = DIV_Gain1250
        Box25 = DIV_Gain1202
        Box26 = DIV_NonDividend
        Box27 = DIV_Cash
        Box28 = DIV_NonCash
        Box3 = MISC_OtherIncome
        Box4 = MISC_FishingBoat
        Box40 = INT_Interest
        Box41 = INT_SavingsBonds
        Box4Withholding = TAX_Federal
        Box5 = MISC_MedicalPayments
        Box50 = R_GrossDistribution
        Box6 = MISC_NonEmployeeCompensation
        Box60 = TAX_Federal
        Box61 = TAX_Foreign
        Box62 = TAX_State
        Box63 = TAX_Local
        Box7 = MISC_InLieuOfDividend
        Box70 = DED_EarlyWithdrawal
        Box71 = DED_InvestmentExpenses
        Box9 = MISC_CropInsurance
        BoxA4Withholding = TAX_Federal
        BoxB7ForeignTax = TAX_Foreign
        BoxE9InvestmentExpenses = DED_InvestmentExpenses
        BoxG2EarlyWithdrawal = DED_EarlyWithdrawal
        ''' <summary>
        ''' The BxDIV names do not step with the DIV values. BxDIV2 is DIV_Gain28 (22) and BxDIV3
        ''' skips to DIV_Gain1250 (24), so DIV_Gain5Year (23) has no BxDIV name.
        ''' </summary>
        BxDIV1a = DIV_OrdinaryDividends
        BxDIV1b = DIV_GainTotal
        BxDIV2 = DIV_Gain28
        BxDIV3 = DIV_Gain1250
        BxDIV4 = DIV_Gain1202
        BxDIV5 = DIV_NonDividend
        BxDIV6 = DIV_Cash
        BxDIV7 = DIV_NonCash
        BxFedTax = TAX_Federal
        BxINT1 = INT_Interest
        BxINT3 = INT_SavingsBonds
        BxMISC1 = MISC_Rents
        BxMISC10 = MISC_GoldenParachute
        BxMISC11 = MISC_Attorney
        BxMISC13 = MISC_409AIncome
        BxMISC2 = MISC_Royalties
        BxMISC3 = MISC_OtherIncome
        BxMISC4 = MISC_FishingBoat
        BxMISC5 = MISC_MedicalPayments
        BxMISC6 = MISC_NonEmployeeCompensation
        BxMISC7 = MISC_InLieuOfDividend
        BxMISC9 = MISC_CropInsurance
        BxR1 = R_GrossDistribution
        C60 = TAX_Federal
        C61 = TAX_Foreign
        C62 = TAX_State
        C63 = TAX_Local
        C70 = DED_EarlyWithdrawal
        C71 = DED_InvestmentExpenses
        CapitalGainDistrib = DIV_GainTotal
        Cint40 = INT_Interest
        Cint41 = INT_SavingsBonds
        CollectedTaxes = 189
        CollectiblesGains = DIV_Gain28
        Crop = MISC_CropInsurance
        CropDisasters_Insurance = MISC_CropInsurance
        ''' <summary>
        ''' D01 to D09 name the DIV values 20 to 28 in order, so Dn is 19 + n.
        ''' </summary>
        D01 = DIV_OrdinaryDividends
        D02 = DIV_GainTotal
        D03 = DIV_Gain28
        D04 = DIV_Gain5Year
        D05 = DIV_Gain1250
        D06 = DIV_Gain1202
        D07 = DIV_NonDividend
        D08 = DIV_Cash
        D09 = DIV_NonCash
        DIV1250GainRes = DIV_Gain1250
        DIV28RateGain = DIV_Gain28
        ''' <summary>
        ''' DIV_OrdinaryTotal resolves to 20 through DiviOrdinary, which is declared a few lines
        ''' down.
        ''' </summary>
        DIV_OrdinaryTotal = DiviOrdinary
        DIVAmtNotReqFATCA = DIV_Cash
        DIVFederalTaxWithheld = TAX_Federal
        DIVForeignTaxPaid = TAX_Foreign
        DIVInvestmentExpense = DED_InvestmentExpenses
        DiviOrdinary = DIV_OrdinaryDividends
        DiviQualified = DIV_OrdinaryDividends
        DiviTotlCapital = DIV_GainTotal
        DIVNonPermissible = DIV_Gain1202
        DIVOrdinary = DIV_OrdinaryDividends
        DIVPriorYrAmtNotReq = DIV_NonCash
        DIVSec897OrdDiv = DIV_NonDividend
        efp_Tax = TAX_Federal
        EICPayments = 217
        Fed1099_Withheld = TAX_Federal
        Federal1099_Reportable = 219
        FedIncomeTaxWithheld = TAX_Federal
        FedIncomeWH = TAX_Federal
        FicaMedTaxWithheld = 222
        FicaMedWagesTips = 223
        FicaSSTaxesWithheld = 224
        FicaWagesTips = 225
        FishingBoatProceeds = MISC_FishingBoat
        FishPurchases = 227
        FIT = TAX_Federal
        General1099_Reportable = 229
        General1099_Withheld = 230
        GoldenParachute = MISC_GoldenParachute
        GrpCrop = 232
        GrpProductServicesBnfPlan = 233
        GrpTermInsurance = 234
        Income10CropInsurance = MISC_CropInsurance
        Income11ExcessGoldenParachute = MISC_GoldenParachute
        Income14Attorney = MISC_Attorney
        Income15Section409ADeferrals = MISC_409ADeferral
        Income16Section409AIncome = MISC_409AIncome
        Income1aTotalOrdinary = DIV_OrdinaryDividends
        Income1Interest = INT_Interest
        Income1Rents = MISC_Rents
        Income2aTotalCapitalGain = DIV_GainTotal
        Income2bSection1250Gain = DIV_Gain1250
        Income2cSection1202Gain = DIV_Gain1202
        Income2dCollectiblesGain28 = DIV_Gain28
        Income2Royalties = MISC_Royalties
        Income3Nontaxable = DIV_NonDividend
        Income3OtherIncome = MISC_OtherIncome
        Income3US = INT_SavingsBonds
        Income5FishingBoat = MISC_FishingBoat
        Income5Withholding = TAX_Federal
        Income6Cash = DIV_Cash
        Income6Local = TAX_Local
        Income6MedicalPayments = MISC_MedicalPayments
        Income6NonCash = DIV_NonCash
        Income7NonEmployeeCompensation = MISC_NonEmployeeCompensation
        Income8Substitute = MISC_InLieuOfDividend
        INTEarlyWithdrawal = DED_EarlyWithdrawal
        InterestIncome = INT_Interest
        INTFederalTaxWithheld = TAX_Federal
        INTForeignTaxPaid = TAX_Foreign
        INTInterest = INT_Interest
        INTInvestmentExpense = DED_InvestmentExpenses
        IntOnNotes = INT_Interest
        IntPunitive = 266
        INTSavingBonds = INT_SavingsBonds
        IRA_Plans = 268
        Local1099_Withheld = TAX_Local
        MedHealthcarePayments = MISC_MedicalPayments
        MedicalHealth = MISC_MedicalPayments
        MedicalPayments = MISC_MedicalPayments
        MedSavings = 273
        MISC_Other = Other
        MISCAttorney = MISC_Attorney
        MISCCrop = MISC_CropInsurance
        MISCFederalTaxWithheld = TAX_Federal
        MISCFishingBoat = MISC_FishingBoat
        MISCGoldenParachute = MISC_GoldenParachute
        MISCMedicalPayments = MISC_MedicalPayments
        MISCNonEmployeeComp = MISC_NonEmployeeCompensation
        MISCOtherIncome = MISC_OtherIncome
        MISCRents = MISC_Rents
        MISCRoyalties = MISC_Royalties
        MISCSubPayments = MISC_InLieuOfDividend
        Nec_NonemployeeComp = MISC_NonEmployeeCompensation
        No_Affiliation = 287
        NoBox = NONE
        NonDividendDistributions = DIV_NonDividend
        NonEmployeeComp = MISC_NonEmployeeCompensation
        NonQualifiedDeferred = 291
        NonTaxableDistributions = DIV_NonDividend
        NoValue = NoBox
        NSF = 294
        OrdinaryDividends = DIV_OrdinaryDividends
        Other = NONE
        OtherIncome = MISC_OtherIncome
        P50 = R_GrossDistribution
        ''' <summary>
        ''' R_Distributions reaches 50 through TotalDistribution, which names R_GrossDistribution.
        ''' </summary>
        R_Distributions = TotalDistribution
        Rents = MISC_Rents
        RGrossDist = R_GrossDistribution
        Royalties = MISC_Royalties
        RTaxableAmt = TAX_Federal
        ''' <summary>
        ''' S01 to S11 match the MISC values 1 to 11 by number. There is no S08 because no MISC
        ''' member is 8.
        ''' </summary>
        S01 = MISC_Rents
        S02 = MISC_Royalties
        S03 = MISC_OtherIncome
        S04 = MISC_FishingBoat
        S05 = MISC_MedicalPayments
        S06 = MISC_NonEmployeeCompensation
        S07 = MISC_InLieuOfDividend
        S09 = MISC_CropInsurance
        S10 = MISC_GoldenParachute
        S11 = MISC_Attorney
        Sect1202 = DIV_Gain1202
        Sect121Unrecaptured = 315
        Sect1250Gain = DIV_Gain1250
        Section1202GainAmount = DIV_Gain1202
        Section897CapitalGainAmount = 318
        Section897OrdinaryDividends = 319
        SitWH = TAX_State
        State1099_Withheld = TAX_State
        StIncomeTax = TAX_State
        Stt_State = TAX_State
        SubstitutePayments = MISC_InLieuOfDividend
        TotalDistribution = R_GrossDistribution
        UnrecapturedSec1250Gain = DIV_Gain1250
        W2G_Fed_Tax_Withheld = 327
        W2G_Local_Tax_Withheld = 328
        W2G_Other_Winnings = 329
        W2G_State_Tax_Withheld = 330
        W2G_Winnings = 331
    End Enum

	''' <summary>
	''' Values are single bits, so several form types fit one integer: MISC Or INT is 5.
	''' </summary>
	Public Enum Form1099Type
        ' Form1099Type
        MISC = 1
        ''' <summary>
        ''' DIV is 2, the second bit, so it does not overlap MISC (1), INT (4) or R (8).
        ''' </summary>
        DIV = 2
        INT = 4
        R = 8
        _DIV = DIV
        _Form1099_Div = DIV
        _Form1099_Int = INT
        _Form1099_Misc = MISC
        _Form1099_R = R
        _INT = INT
        _MISC = MISC
        _R = R
        C = DIV
        DEFERRED = INT
        DIVIDENDS = DIV
        ''' <summary>
        ''' eCO, eSTT and NoValue combine all four bits: 1 Or 2 Or 4 Or 8 is 15. eM is DIV Or INT,
        ''' which is 6.
        ''' </summary>
        eCO = MISC Or DIV Or INT Or R
        eINT = INT
        eM = DIV Or INT
        eROY = R
        eSTT = MISC Or DIV Or INT Or R
        F1099 = R
        F1099INT = INT
        F1099MISC = MISC
        ''' <summary>
        ''' F1099NEC and the later literals (39, 41, 43, 53, 58 to 61) are not single bits. 28 is 16
        ''' + 8 + 4, so testing it with And R or And INT gives a non-zero result.
        ''' </summary>
        F1099NEC = 28
        F1099R = R
        F_1099_DIV = DIV
        F_1099_INT = INT
        F_1099_MISC = MISC
        F_1099_R = R
        Form1099_DIV = DIV
        Form1099_INT = INT
        Form1099_MISC = MISC
        Form1099_R = R
        Form1099DIV = DIV
        Form1099DivINT = 39
        Form1099INT = INT
        Form1099M = 41
        Form1099MISC = MISC
        Form1099NEC = 43
        Form1099R = R
        INTEREST = INT
        K71 = INT
        K72 = R
        Miscellaneous = MISC
        NEC = MISC
        NORMAL = MISC
        NoValue = MISC Or DIV Or INT Or R
        Pension = R
        RB_BasicRent = 53
        RETIREMENT = R
        Type1099Misc = MISC
        TypeMISC = MISC
        TypeR = R
        v1099A = 58
        v1099B = 59
        v1099MISC = 60
        vR = 61
        WITHHOLDING = DIV
        ''' <summary>
        ''' A_Federal, B_State_Local and C_City are 1, 2 and 4, the MISC, DIV and INT bits.
        ''' </summary>
        A_Federal = MISC
        B_State_Local = DIV
        C_City = INT
	End Enum

	Public Enum FormatName
		' FormatName
		FLast = 1
		''' <summary>
		''' FLast at 1 counts on to PrefixFirstMiddleLastSuffix at 11, with FirstMLast at 4 and
		''' FirstMiddleLast at 8. LastF restarts at 20, so no member in the main list is named 12 to
		''' 16 or 18 to 19.
		''' </summary>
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
		''' <summary>
		''' LastF at 20 counts on to LastSuffixFirstMiddle at 26: LastFirst 22, LastFirstM 23,
		''' LastFirstMiddle 24, LastSuffixFirstM 25.
		''' </summary>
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
        ''' <summary>
        ''' The four NoPunc formats are the literals 100 to 103, set apart from the punctuated forms
        ''' at 1 to 26.
        ''' </summary>
        LastFirstM_NoPunc = 101
        LastFM_NoPunc = 102
        LastFirst_NoPunc = 103
        ''' <summary>
        ''' _Default resolves to FirstMLast, 4.
        ''' </summary>
        _Default = FirstMLast
        _Standard = 105
        Abbreviation = 106
        All_First_Space_All_Last = PrefixFirstMiddleLastSuffix
        Business = FLast
        BusinessDBA = FMLast
        ByFirstItialMiddleInitialLast = 110
        C1 = 111
        C2 = 112
        C3 = 113
        C4 = 114
        cListAs = 115
        Current_Setting = LastSuffixFirstM
        CustomerContractor = LastF
        CustomerContractorForm1099 = LastFM
        Display = 119
        eFirstLastM = 120
        EmployeeOfficial = 121
        eName = 122
        F = 123
        f1LN1FI1MI_DOT_NO_INIT = 124
        f1LN1FI1MI_DOT_W_INIT = 125
        f1LN1FI1MI_NO_INIT = 126
        f1LN1FI1MI_W_INIT = 127
        f1LN1FI_DOT_NO_INIT = 128
        f1LN1FI_DOT_W_INIT = 129
        f1LN_NO_INIT = 130
        f2L_NO_INIT = 131
        f2L_W_INIT = 132
        f3L_NO_INIT = 133
        f3L_W_INIT = 134
        F_L = FLast
        First = FirstMiddleLast
        First10LastFirstMiddleInit = FirstMLast
        First4Chars4Last8Chars = FLast
        First8Chars4Last8Chars = LastFirstNoComma
        First_L = FMLast
        First_Last = FirstLast
        First_Last_Jr_Sr = LastFirstM
        First_M_Last = FirstMLast
        First_M_LastJrSr = PrefixFirstMLastSuffix
        First_MI_L = FLast
        First_MI_Last = FMLast
        First_MI_Last_Jr_Sr = LastSuffixFirstM
        First_Middle_Last = FirstMiddleLast
        First_Middle_Last_Jr_Sr = PrefixFirstMiddleLastSuffix
        First_ML_JrSr = LastFM
        First_Space_L = PrefixFirstMLastSuffix
        First_Space_Last = FirstLast
        First_Space_Middle_Initial_Space_Last = FirstMLast
        First_Space_Middle_Space_Last = FirstMiddleLast
        FirstInitial = 155
        FirstInitialLast = FLast
        FirstMi = PrefixFirstMLastSuffix
        FirstMiLast = FirstMLast
        FirstNameMiddleNameLastName = FirstMiddleLast
        FirstSuffix = 160
        FL_M_LS = 161
        FlastName = FLast
        fLN1FI_NO_INIT = 163
        fLN1FI_W_INIT = 164
        fLNDMI = 165
        fLNMI = 166
        Fmi_Lastname = FMLast
        FML = 168
        FMLL = 169
        FMLSNS = 170
        FmtFiMiLaSu = 171
        fn_FLMI = 172
        Full = 173
        HourHrs = 174
        IdEmployee = 175
        L_Comma_Frst = LastF
        L_First = LastFM
        lAddress = 178
        ''' <summary>
        ''' Last, Last_Space_First, Last_First_Minimal_Comma and First8Chars4Last8Chars all resolve
        ''' to LastFirstNoComma, 17.
        ''' </summary>
        Last = LastFirstNoComma
        Last1aCharFirst10FirstMiddle = FirstLast
        Last4Chars_First3amiddle = FMLast
        Last4CharsFirstAMibbleFirstName = PrefixFirstMiddleLastSuffix
        Last_Comma_First = LastFirst
        Last_Comma_First_MI = 184
        Last_Comma_First_Space_Middle = LastFirstMiddle
        Last_Comma_First_Space_Middle_Initial = LastFirstM
        Last_First = LastFirst
        Last_First_MI = 188
        Last_First_MI_Suffix_Comma = 189
        Last_First_Middle = LastFirstMiddle
        Last_First_Middle_Jr_Sr = LastSuffixFirstMiddle
        Last_First_Minimal_Comma = LastFirstNoComma
        Last_Space_First = LastFirstNoComma
        LastCFirst = FirstMiddleLast
        LastCommaAndFML = 195
        LastCommaFirstMiddle = 196
        LastCommaFirstMiddleMix = 197
        LastFirstInitial = LastF
        LastFirstMI = LastFirstM
        LastFirstMid = LastFirstM
        LastFirstMiddle2 = 201
        LastFirstMiddleInit = LastSuffixFirstM
        LastFirstMiddleName = LastSuffixFirstMiddle
        LastFirstMName_COMMA = 204
        LastFirstNoCommaComplete = LastFirstMiddle
        LastFirstNoCommaCompleteWithTitle = LastSuffixFirstMiddle
        LastFmlnName = 207
        LastName = LastF
        LastNameCommaFirstNameMiddleInitial = LastFM
        LastNameFirstName = LastFirst
        LastNameFirstNameMiddleInitial = LastFirstM
        LastNameFirstNameMiddleName = LastFirstMiddle
        LastSpaceFirstMI = 213
        LastSuffix = PrefixFirstMiddleLastSuffix
        LastSuffixFirst = LastSuffixFirstMiddle
        LastSuffixFirstComma = LastFirstMiddle
        LastSuffixFirstMi = LastSuffixFirstM
        LastSuffixFirstMiComma = LastFM
        LF20 = 219
        LFM = 220
        LFMP = 221
        LongName = 222
        MICL = 223
        MN = 224
        Name = FirstLast
        NameExtra = FirstMiddleLast
        NameMidLast = FirstMLast
        NameOtherCompanyExtra = PrefixFirstMiddleLastSuffix
        NameOtherExtra = PrefixFirstMLastSuffix
        OwnerEmployee = LastSuffixFirstM
        OwnerEmployeeAlpha = LastSuffixFirstMiddle
        ProperCase = FirstMiddleLast
        ReverseWithPrefix = 233
        SickHrs = 234
        Simple01 = 235
        SNL = 236
        SSN = 237
        Status = 238
        SubContractorForm1099 = LastFirstMiddle
        Title = 240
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
        _12Mnths = 12
        _1Annuals = 1
        _24SemiMnths = 24
        _26BiWks = 26
        _2Annuals = 2
        _365Day = 365
        _4Qtrs = 4
        _52Wks = 52
        Annual = 1
        ''' <summary>
        ''' Bi_SemiMonthly resolves to Semimonthly (24), and Biannual to Semiannually (2).
        ''' </summary>
        Bi_SemiMonthly = Semimonthly
        Biannual = Semiannually
        Biannually = 2
        ''' <summary>
        ''' DailyM_F is 260, which is 52 × 5, below Daily's 365. A salary of 52,000 a year over 260
        ''' periods is 200 per period.
        ''' </summary>
        DailyM_F = 260
        FiftyTwoWeeks = 52
        FourQuarterly = 4
        OneAnnually = 1
        TwelveMonthly = 12
        TwentyFourBiMonthly = 24
        TwentySixBiWeeks = 26
        TwoSemiAnnually = 2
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
        ''' <summary>
        ''' HoursPiecesSales, 7, is the largest value. A fourth quantity would need bit 8, and As
        ''' Byte allows bits up to 128.
        ''' </summary>
        HoursPiecesSales = &H7
    End Enum

    ''' <summary>
    ''' RegularWages through PieceWork share names and values 1 to 4 with CmpAnchor; Vacation, Sick
    ''' and Personal are 15 to 17 here but 1 to 3 in LvAnchor.
    ''' </summary>
    Public Enum IncAnchor
        ' IncAnchor
        RegularWages = 1
        ''' <summary>
        ''' RegularWages at 1 counts on to Personal at 17: Salary 5, Tips 6, Bonus 7, Commission 8,
        ''' Reimbursement 9, FringeBenefits 10, Meals 11, ThirdPartySick 12, ThirdPartySickNoTax 13,
        ''' LifeInsurance50000 14, Vacation 15, Sick 16.
        ''' </summary>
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
        ' The income window's 17 pre-defined incomes: each name is one of the anchors 1-17, so a user's
        ' income (anchor 1000 up) is never taken for one.
        AdHoc = Personal
        ComboMod = Meals
        ComboModTips = ThirdPartySick
        Data_Entry_Hours = PieceWork
        DoubleTime = DoubletimeWages
        ''' <summary>
        ''' Literal aliases such as DoubleTimeHourlyWages 3, MealsFurnished 11, VacationPay 15 and
        ''' SickPay 16 restate the counted values. They would part from their members if the run
        ''' were renumbered.
        ''' </summary>
        DoubleTimeHourlyWages = 3
        Ee_Bonus = Bonus
        Ee_LifeInsurance = LifeInsurance50000
        Er_Bonus = Commission
        Er_LifeInsurance = ThirdPartySickNoTax
        Fringe = FringeBenefits
        ''' <summary>
        ''' GuaranteeFund, Holidays, NoPay and SickCNC are 1011, 1013, 1027 and 1035, all above
        ''' UserDefined at 1000.
        ''' </summary>
        GuaranteeFund = 1011
        ''' <summary>
        ''' Holiday resolves to Personal, 17, while Holidays, one letter longer, is the literal
        ''' 1013.
        ''' </summary>
        Holiday = Personal
        Holidays = 1013
        Hourly = RegularWages
        Hours = RegularWages
        Intern = Vacation
        LifeInsOver50000 = 14
        MealsFurnished = 11
        MealsSubjectTo50 = Meals
        NonTaxDentalInsurance = PieceWork
        NonTaxGroupLifeInsurance = LifeInsurance50000
        NonTaxHealthAccount40 = ThirdPartySickNoTax
        NonTaxMedicare = DoubletimeWages
        NonTaxTravLodgingMeals = Reimbursement
        NonTaxTravLodgingOnly = FringeBenefits
        NonTaxTravMealsOnly = ThirdPartySick
        NoPay = 1027
        OverTime = OvertimeWages
        OvertimeHourlyWages = 2
        OwnerPenBonus = Commission
        OwnerRegularIncome = Salary
        Pay = RegularWages
        PenBonus = Bonus
        PersonalPay = 17
        Regular = RegularWages
        RegularHourlyWages = 1
        Reimbursements = 9
        Sick_Leave = Sick
        SickCNC = 1035
        SickLeave = Sick
        SickPay = 16
        STMod = DoubletimeWages
        ThirdPartySickPay = 12
        ThirdPartySickPayNoTax = 13
        VacationPay = 15
    End Enum

    ''' <summary>
    ''' Hourly and Piece match CmpCalculation at 1 and 2, but Salary takes 3 here where
    ''' CmpCalculation has Variable.
    ''' </summary>
    Public Enum IncCalculation
        ' IncCalculation
        Hourly = 1
        ''' <summary>
        ''' Hourly at 1 counts on to HoursAndAmount at 8: Piece 2, Salary 3, Variable 4, Fixed 5,
        ''' PercentOfSales 6, HourlyNoCount 7.
        ''' </summary>
        Piece
        Salary
        Variable
        Fixed
        PercentOfSales
        HourlyNoCount
        HoursAndAmount
        _F3HoursPieces = Piece
        ''' <summary>
        ''' No member is named 9. The literals resume at 10 and rise, with gaps, to Weeks at 123.
        ''' </summary>
        _FAGI = 10
        _FedTaxabledOT = 11
        _Hours = PercentOfSales
        _NonHourly = 13
        _SelectPeriod = 14
        _StdHourlyF1 = Hourly
        _StdHourlyF2 = HourlyNoCount
        ActualHours = 17
        ALEPer1000Hours = 18
        AllNoRateNoHrs = 19
        AlwaysManual = Variable
        Amount = Fixed
        AmountByAcct = 22
        Annual = HourlyNoCount
        Annual_ProgrammedAmount = 24
        Annual_Salary = 3
        AnnualSalary = 3
        AnnualSalary365 = 25
        BW = 26
        BWAR = 27
        ByAllHrsByRate = 28
        ByAmount = 29
        ByHours = Hourly
        ByMultiRateMultiHrs = 31
        ByOneRateAllHrs = 32
        ByPercent = 33
        ByPieces = Piece
        BySales = PercentOfSales
        Calculation_Hourly = 1
        Calculation_Piece = 2
        Calculation_PieceDay = 36
        Calculation_PieceWeek = 37
        Commission = PercentOfSales
        CommissionHours = HourlyNoCount
        Cost = HoursAndAmount
        ctFixed = Piece
        ctFromGrossPerHour = HoursAndAmount
        ctLastPay = PercentOfSales
        ctPerHour = Hourly
        Custom = HourlyNoCount
        CustomByHour = HoursAndAmount
        Days = 47
        [Decimal] = Hourly
        DeptProjects = Piece
        Difference = Variable
        Duration = 51
        eAmount = 52
        Earning = Hourly
        FaceAmount = 54
        FederalWages = 55
        Fixed_Amount = 5
        FixedHr = 56
        Flat = Fixed
        FlatRate = 58
        FutaWages1 = 59
        FutaWages2 = 60
        GP = 61
        GrossMultiple = 62
        GrossUp = 63
        Hour = Hourly
        Hourly_NoHours = 7
        Hourly_Rate = Hourly
        HourlyAmount = 66
        Hours = Hourly
        Hours_Amount = 8
        HoursAmount = 8
        HoursRate1 = 68
        HoursRate2 = 69
        ' HoursXAmount..HoursXUserDefined: the kinds whose payroll batch cell is a quantity
        ' (hours, pieces, sales) with a rate, as frmPyBatchSet heads them (1, 2, 6, 7, 8).
        HoursXAmount = HoursAndAmount
        HoursXCoIncRate = Piece
        HoursXPyIncRate = PercentOfSales
        HoursXRate = Hourly
        HoursXUserDefined = HourlyNoCount
        JobProjects = HourlyNoCount
        Jobs = PercentOfSales
        kAmountPerPayPeriod = 77
        kAsSetupToPayFrequency = 78
        kPercentageOfAmount = 79
        kPercentageOfPayBasis = 80
        Lv = PercentOfSales
        Lv_Earn_PayAtCurrentLvRate = HourlyNoCount
        LvMgmt = HourlyNoCount
        MilesProrated = 84
        ''' <summary>
        ''' None here resolves to Piece, 2, not 0, and no member is 0. A variable of this type left
        ''' at its default names no calculation, while one set to None reads as Piece.
        ''' </summary>
        None = Piece
        OneRateByMultiHrs = 85
        OvertimeHours = 86
        PartialMonth = Hourly
        PartialSLProgAmt = HoursAndAmount
        Pennies = 89
        PEO = 90
        ''' <summary>
        ''' Percent resolves to Salary, 3, the same value as Annual_Salary and AnnualSalary.
        ''' </summary>
        Percent = Salary
        Percent_Sales = 6
        PercentBasis = 92
        PercentByAcct = 93
        PercentFedOVT = 94
        PercProrated = 95
        Piece_Rate = 2
        PieceRate = Piece
        PiecesAmount = 96
        PiecesHours = Piece
        Piecework = Piece
        PYINC_FIXEDNOE = 99
        PYINC_HOURS = Hourly
        PYINC_NOEINHOURS = HourlyNoCount
        PYINC_RATE = 102
        PYINC_STOCK = 103
        Rate = Hourly
        Rate_FHr = 105
        Reported = Variable
        Responsibility = 107
        SalaryHours = Salary
        SalaryPerLastRateInPayrollPeriod = Salary
        SDIWages = 110
        SickHours = 111
        StandardHours = 112
        TotalWagesCapped = 113
        TotalWagesNotCapped = 114
        TTDWages = 115
        Unit = PercentOfSales
        Units = 117
        UnpdLv = 118
        UserDefinedProgramming = PercentOfSales
        VacationHours = 120
        Variable_Amount = 4
        WageHourRate = Hourly
        WageHourSalary = Salary
        Weeks = 123
        ''' <summary>
        ''' HourlyRate, Hourly_NotCounted and SalesCommission restate 1, 7 and 6 as literals.
        ''' </summary>
        HourlyRate = 1
        Hourly_NotCounted = 7
        SalesCommission = 6
    End Enum

    Public Enum JobType As Byte
        ' JobType
        None
        ''' <summary>
        ''' None is 0, and Department through JobCategory count on to 4. J1 to J3 and Job1 to Job3
        ''' name JobCode 2, JobClass 3 and JobCategory 4, so each Jn is n + 1.
        ''' </summary>
        Department
        JobCode
        JobClass
        JobCategory
        ''' <summary>
        ''' _Level1 to _Level4 are 5 to 8.
        ''' </summary>
        _Level1 = 5
        _Level2 = 6
        _Level3 = 7
        _Level4 = 8
        ''' <summary>
        ''' Category, [Class] and the later literals run from 9 to 39, within Byte's 255. Category
        ''' (9) and JobCtg (28) are separate values from JobCategory (4).
        ''' </summary>
        Category = 9
        ''' <summary>
        ''' The brackets let the keyword Class serve as a member name.
        ''' </summary>
        [Class] = 10
        custom1 = 11
        custom2 = 12
        custom3 = 13
        Deposit = 14
        Division = 15
        Dp = 16
        eDepartment = Department
        J1 = JobCode
        J2 = JobClass
        J3 = JobCategory
        Job = 21
        Job1 = JobCode
        Job2 = JobClass
        Job3 = JobCategory
        JobCHJ1 = JobCode
        JobCHJ2 = JobClass
        JobCHJ3 = JobCategory
        JobCtg = 28
        JODepartment = 29
        JOJobCategory = 30
        JOJobClass = 31
        JOJobCode = 32
        JtCategory = 33
        JtClass = 34
        JtCode = 35
        JtDepartment = 36
        Position = 37
        Union1 = 38
        Union2 = 39
    End Enum

    Public Enum LvAnchor As Short
        ' LvAnchor
        None
        ''' <summary>
        ''' None at 0 counts on to Personal at 3. As Short, UserDefined at 1000 fits, and any later
        ''' value must stay at or below 32767.
        ''' </summary>
        Vacation
        Sick
        Personal
        UserDefined = 1000
        ''' <summary>
        ''' Date_2 and Date_3 resolve to 2 and 3, the numbers in their names, and Holidays resolves
        ''' to Vacation, 1.
        ''' </summary>
        Date_2 = Sick
        Date_3 = Personal
        Holidays = Vacation
    End Enum

    Public Enum LvEarnCalculation As Short
        ' LvEarnCalculation
        None
        ''' <summary>
        ''' None at 0 counts on to OnAnniversary at 4. AnniversaryDate restates 4, Accrued and
        ''' eAnnual are 5 and 6, and no member is named 7.
        ''' </summary>
        ByPeriod
        ByHour
        ByPercentageOfIncome
        OnAnniversary
        Accrued = 5
        AnniversaryDate = 4
        eAnnual = 6
        Elapsed = OnAnniversary
        Flat_Rate_Per_Period = 8
        Hour_for_Hour = 9
        Hours = ByHour
        Hours_to_Dollars = ByHour
        ''' <summary>
        ''' HoursAtRate and Shifts resolve to None, 0.
        ''' </summary>
        HoursAtRate = None
        HoursWorked = ByHour
        ''' <summary>
        ''' HoursWorkedPerPayPeriod names Hours, which names ByHour, so it is 2, as are
        ''' Hours_to_Dollars and HoursWorked.
        ''' </summary>
        HoursWorkedPerPayPeriod = Hours
        OnDate = OnAnniversary
        PayPeriod = 1
        Percentage = ByPercentageOfIncome
        PerHour = 2
        PerPeriod = 1
        Shifts = None
        Tasks = ByPercentageOfIncome
    End Enum

    Public Enum LvUseCalculation As Short
        ' LvUseCalculation
        None
        ''' <summary>
        ''' None 0, ByHour 1, ByAmount 2 and Added 3 count on. MU_ByHour jumps to 9.
        ''' </summary>
        ByHour
        ByAmount
        Added
        Classic = ByHour
        Hours = ByHour
        Hours_to_Dollars = ByHour
        HoursAvailable = Classic
        ''' <summary>
        ''' The brackets let the type keywords Long and Short serve as member names. They resolve to
        ''' None (0) and ByAmount (2).
        ''' </summary>
        [Long] = None
        MU_ByHour = 9
        [Short] = ByAmount
    End Enum

    ''' <summary>
    ''' No member is 0, so a variable of this type left unset holds a value naming neither Earn nor
    ''' Use.
    ''' </summary>
    Public Enum LvUseEarn As Byte
        ' LvUseEarn
        Earn = 1
        Use
        _Earned = Earn
        _Used = Use
        ' Leave used: the payroll batch's used-leave column and the remote payroll's UseEarn 2.
        Accrual = Use
        Accrue = Earn
        ''' <summary>
        ''' Accum, Advance and YearAmount are 7, 8 and 19, outside Earn and Use (1 and 2).
        ''' </summary>
        Accum = 7
        Advance = 8
        ' Leave earned: the remote payroll's UseEarn 1, as posted (EarnedAccrued) and as processed (Amount).
        Amount = Earn
        Earned = Earn
        EarnedAccrued = Earn
        EarnHours = Use
        Earnings = Earn
        eEarn = Earn
        Paid = Earn
        Taken = Use
        Used = Use
        UseLeave = Use
        YearAmount = 19
    End Enum

    Public Enum ProgramEdition
        ''' <summary>Indicates that Program Edition has not yet been ascertained.</summary>
        Undetermined = 0
        ' ProgramEdition
        Standard = 1
        ''' <summary>
        ''' Standard at 1 counts on to Accounting at 5.
        ''' </summary>
        Professional
        Enterprise
        Platinum
        Accounting
        ''' <summary>
        ''' Set to 9, so 6 to 8 name no edition.
        ''' </summary>
        Lite = 9
        Body = 10
        Demo_SinglePayroll = 11
        Enterprise_SQL = 12
        ''' <summary>An activation code the program does not know (ValidateActivation sets None).</summary>
        Invalid = None
        ''' <summary>
        ''' Undetermined, Invalid and None all hold 0, so a stored 0 cannot show which of them was
        ''' meant. Invalid names None even though None is declared after it.
        ''' </summary>
        None = 0
        ''' <summary>
        ''' No member is named 13, which lies between Enterprise_SQL at 12 and Personal at 14.
        ''' </summary>
        Personal = 14
        Personal_Plus = 15
        Service = 16
        SinglePayroll_MultipleCompany = 17
        SinglePayroll_SingleCompany = 18
        SingleUser = 19
    End Enum

    Public Enum ProgramMode
        None = 0
        ' ProgramMode
        Payroll = 1
        ''' <summary>
        ''' Form1099 counts on to 2. ePayRoll and prPayroll restate 1 as literals, and F1099,
        ''' prForm1099 and Ten99 restate 2.
        ''' </summary>
        Form1099
        ''' <summary>
        ''' All is 10, not Payroll Or Form1099 (3); 10 And Payroll is 0, so a bit test cannot find
        ''' Payroll in All.
        ''' </summary>
        All = 10
        ''' <summary>
        ''' AccountsPayable at 11 follows All at 10, and no member is named 3 to 9.
        ''' </summary>
        AccountsPayable = 11
        AddNew = Payroll
        ''' <summary>
        ''' Any resolves to None, 0.
        ''' </summary>
        Any = None
        Bookkeeper = 14
        CalendarYear = 15
        CH = 16
        Checking = Payroll
        CkAdd = 18
        CkSel = 19
        Common = Payroll
        Company = 21
        Computer = 22
        Contacts = 23
        CoTax = Form1099
        COW1099 = Form1099
        cProgramModeEm = 26
        current = 27
        Development = 28
        EM = Payroll
        Employee = Payroll
        Employees = 31
        EmployeeW2 = Payroll
        Employer = 33
        ePayRoll = 1
        eRecruit = 34
        F1099 = 2
        Gems = 35
        Gems_N06 = 36
        Manual = 37
        Merge = 38
        Modify = 39
        NoCompany = Payroll
        Normal = 41
        Payables = 42
        Payroll1099 = 43
        Penpoint = 44
        PR = Payroll
        prForm1099 = 2
        prPayroll = 1
        Rc = Form1099
        Recipient = Form1099
        RecipientMISC = Form1099
        Remote = 49
        RpSelect = 50
        Selection = 51
        Standard = 52
        Start = 53
        Ten99 = 2
        TimeSheets = 54
        View = 55
        Accounting = 56
        Convert = 57
        Service = 58
    End Enum

    Public Enum PySwitches
        ''' <summary>
        ''' CheckPrinted 0, DDProcessed 1 and Exported 2 count on and equal PySw's literals 0, 1 and
        ''' 2. CkPrt is 4, so neither enum names 3.
        ''' </summary>
        CheckPrinted
        DDProcessed
        Exported
        cExported = Exported
        CkPrt = 4
        ExportedSwitch = Exported
        ExportOK = Exported
        HasExported = Exported
        ''' <summary>
        ''' IsDeleted, IsVoid, NoExport and the other aliases except CkPrt all hold 2, Exported's
        ''' value.
        ''' </summary>
        IsDeleted = Exported
        IsVoid = Exported
        NoExport = Exported
    End Enum

    Public Enum RecordType
        ' RecordType
        PermanentHidden = 1
        ''' <summary>
        ''' PermanentHidden is 1, Permanent 2 and Normal 3. User, Add, Modify, Invoice and Constant
        ''' reach 3 through Normal, and Actual, Locked, System and Block reach 1.
        ''' </summary>
        Permanent
        Normal
        Actual = PermanentHidden
        Add = User
        ''' <summary>
        ''' No member is named 4 or 5. Payroll reaches 6 through BuiltIn.
        ''' </summary>
        BuiltIn = 6
        cLIst = 7
        Constant = User
        Construct = 9
        Control = 10
        [Default] = 11
        Detail = 12
        eUserGroup = 13
        ' A user's own income: clsCoInc.New writes Other, the income window reads Free_Form.
        Free_Form = Other
        Income = 15
        Information = 16
        Intermediate = 17
        Invoice = User
        Leave = 19
        Locked = PermanentHidden
        Lv_Earned_Sick_or_Vac = 21
        Modify = User
        NoValue = 23
        OddSetup = 24
        Other = 25
        Payroll = BuiltIn
        Payroll_Check_Acct = Normal
        PreDefined = 28
        [ReadOnly] = 29
        RecordParent = 30
        Setup = 31
        Standard = 32
        ''' <summary>
        ''' User is declared after the aliases that name it (Add, Constant, Invoice, Modify). The
        ''' forward reference still resolves them all to 3.
        ''' </summary>
        User = Normal
        UserGenerated = 34
        System = PermanentHidden
        Block = PermanentHidden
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
        ''' <summary>
        ''' The W-2 bits run from &amp;H10 to &amp;H800, eight bits with no gap, so the W-2 run is
        ''' full up to where the 1099 run starts.
        ''' </summary>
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
        ''' <summary>
        ''' AllocatedTips (16385, which is &amp;H4001) and the later literals 16395 to 16413 are not
        ''' single bits. 16385 And MinWage gives 1, and 16385 And F1099IRASEPSIMPLE gives
        ''' &amp;H4000, so a bit test finds both flags in it.
        ''' </summary>
        AllocatedTips = 16385
        AskOverOvertime = RetirementPlanE
        c401k = DependentCare
        Code_04 = W2OtherBox
        Contributions_LaserWageCheckRegister = RetirementPlanC
        DedPurch = SickPay
        Deduction_LaserWageCheckRegister = RetirementPlanE
        eNA = None
        FringeBenefitsIncludedInBox1 = FringeBenefit
        ''' <summary>
        ''' Gross, Normal, NotInOvertime, NotOnW2 and eNA all hold 0, the value a combination has
        ''' when no flag is set.
        ''' </summary>
        Gross = None
        IncludeUnpaid = 16395
        Min_Wage = MinWage
        NewHireReporting = FringeBenefit
        NoHistory = 16398
        Non_Monetary = NonMonetary
        NonqualifiedPlans_SectionD = NonMonetary
        NonqualifiedPlans_SectionH = Reimbursement
        Normal = None
        NotDeductedFromNet = 16403
        NotInOvertime = None
        NotOnW2 = None
        Other_W2D_Setup = W2OtherBox
        OtherEarningsNontaxable = Overtime
        OVouts = Overtime
        PensionByEmp = Tips
        PensionLiability = Advance
        RpBase = RetirementPlanE
        RpMatch = RetirementPlanC
        SpouseWages = 16413
        Statutory_ThirdPartySickPay = SickPay
        SUIBase = Reimbursement
        TipsReportedOnPaystub = Tips
        Vacation = NonMonetary
        W2 = MinWage
        W2D = FringeBenefit
        GL_Liability = NonMonetary
        RgEarning = Overtime
    End Enum

    Public Enum Round As Byte
        ' Round
        OneCent = 1
        Dollar
        TruncateToCents
        TruncateToDollars
        Tenth
        Cent = 1
        Cents = 1
        Currency = 6
        Current = 7
        Display = 8
        DollarCents = 1
        eDollar = 2
        HalfUp = 9
        Hour = 10
        Hundredths = 1
        Legal = 11
        Math = 12
        Nearest = 1
        Nearest_Cent = 1
        Nickel = 13
        Normal = 14
        Occur = 15
        ''' <summary>
        ''' OnePlace is the literal 5, Tenth's value.
        ''' </summary>
        OnePlace = 5
        Pennies = 1
        Penny = 1
        points = 16
        RUp2 = 17
        ToDollar = 2
        ToFull = 18
        ''' <summary>
        ''' Truncate resolves to TruncateToCents, 3.
        ''' </summary>
        Truncate = TruncateToCents
        TwoPlaces = 1
        ''' <summary>
        ''' No member is named 19, which lies between ToFull at 18 and Up at 20.
        ''' </summary>
        Up = 20
        Whole = 2
        zHalfEven = 21
    End Enum

    Public Enum ShiftMethod
        Multiply = 1
        ''' <summary>
        ''' Multiply is 1 and Add counts on to 2, with Unknown fixed at 3. No member is 0.
        ''' </summary>
        Add
        Unknown = 3
    End Enum

    Public Enum Status
        ' Status
        None = 0
        ''' <summary>
        ''' None 0 and Active 1 are fixed, and Inactive counts on to IsInEdit at 14: Archive 3,
        ''' Modified 4, Deleted 5, IsNew 6, Voided 7, VoidAndModify 8, VoidOnly 9, Open 10,
        ''' Processed 11, Cleared 12, Bad 13.
        ''' </summary>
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
        ''' <summary>
        ''' Some aliases below are literals that match counted members only while the run keeps its
        ''' order: Actv 1, Arch 3, eDeleted 5, Void 7 and Clear 12 equal Active, Archive, Deleted,
        ''' Voided and Cleared.
        ''' </summary>
        Actv = 1
        Add = 17
        Arch = 3
        Archived = 3
        Blank = 18
        cActive = 1
        Changed = Active
        Clear = 12
        Closed = 20
        cnsOK = 21
        cnsSystemError = 22
        Companion = Inactive
        Complete = Active
        Delete = Deleted
        DELETE_A_MODE = 26
        DelLock = 27
        Display = Active
        DV_BAD_HOURS = 29
        Dv_NONE = 30
        e_001_Active = 1
        eActive = 1
        eDeleted = 5
        Edit = Active
        eIsBlue = 32
        eMarkedForDeletion = 33
        eMov = 34
        Enabled = Active
        ePrime = Active
        [Error] = 37
        Error_1 = 38
        Existing = 39
        Extension = Voided
        ExtensionVoid = 41
        Final = Active
        HasChanged = 43
        Hidden = 44
        Historical = VoidAndModify
        Holidays = 46
        Inac = 2
        InActiveDeleted = Blank
        InactiveLocked = 48
        Incomplete = 49
        InProcess = Active
        Invalid = 51
        IsActive = 1
        lActiveStatus = 1
        lDeletedStatus = 5
        Maintained = Active
        Mod_Lock = 54
        Modify = Active
        Never = 56
        ' The 1099 Management setup's placed items, which Save keeps.
        New_ = Active
        NEW_BLANK = 58
        New_or_Edit = Active
        NEW_RECORD = Active
        NewRec = Active
        NO_CHANGE = Active
        NoData = 61
        NonDeleted = Active
        NonSelCheck = 63
        Normal = Active
        NotEntered = 65
        [Nothing] = 66
        NoValue = Active
        Null = 68
        Pending = 69
        Punching = 70
        Removed = 71
        Reviewed = 72
        Saved = 1
        SetActvAcctNo = 74
        STATUS_NORMAL = 75
        StillEqual = 76
        System = 77
        ''' <summary>
        ''' Terminated resolves to Archived, 3, while EmStatus.Terminated is 2, the value of
        ''' Inactive there.
        ''' </summary>
        Terminated = Archived
        TimeDistributed = 79
        ToDelete = 80
        Toggled = 81
        ToInsert = 82
        Unchanged = 83
        Update = Active
        Used = Active
        VALID = Active
        vb_N06_APPROVED = 87
        vb_N06_Authorize = Active
        vb_N06_Authorized = 89
        vb_N06_Backups = 90
        vb_N06_Checks = 91
        vb_N06_OPEN = 92
        vb_N06_Printing = 93
        Void = 7
        VoidAndEdit = VoidAndModify
        VoidAndReEdit = 95
        VoidAndUpdate = Deleted
        Working = 97
        Zero = 98
        _Historical = Active
        Completed = Active
        Current = 1
        PayrollFinalized = 1
    End Enum

    ''' <summary>
    ''' State starts at 100 here, but at 90 in DedAnchor.
    ''' </summary>
    Public Enum TaxAnchor
        ' TaxAnchor
        Fed = 1
        ''' <summary>
        ''' Fed at 1 counts on to FedBackup at 4, State at 100 to StateFixed at 102, and
        ''' EarlyWithdrawal at 300 to InvestmentExpenses at 301.
        ''' </summary>
        FedAdd
        FedFixed
        FedBackup
        State = 100
        StateAdd
        StateFixed
        EarlyWithdrawal = 300
        InvestmentExpenses
        UserDefined = 1000
        BFT_BackupFederalIncomeTax = 4
        CompensationTotal = 1002
        Deductions = 1003
        Employee = 1004
        Employer = 1005
        EMPTAX__INCOMETAX = State
        EMPTAX__INCOMETAX_LOCAL = StateAdd
        Federal = Fed
        FederalIT = Fed
        FederalTaxes = 1010
        FEDERALUnitedStatesFederal = Fed
        FiscalOptMonth = 1012
        FIT_FederalIncomeTax = 1
        FTA_FederalTaxAdjustmets = FedAdd
        GamblingWinnings = FedBackup
        IEX_InvestmentExpanse = 301
        ''' <summary>
        ''' NoAnchor takes 0 from DpoLineAnchor. tx_HI_StateUI takes DpoLineAnchor.StateUI, 60, a
        ''' value outside this enum's own runs.
        ''' </summary>
        NoAnchor = DpoLineAnchor.NoAnchor
        NYC = FedBackup
        PEA_PayrollEarlyWythdrawalPenalty = 300
        ReturnCurrentState = State
        ''' <summary>
        ''' StateIT resolves to FedAdd, 2, while DedAnchor.StateIT resolves to State, 90.
        ''' </summary>
        StateIT = FedAdd
        STATEState = State
        TIB_TaxIncomeBeforeProfitSahring = State
        ''' <summary>
        ''' TIT_TaxStateAdditional is the literal 101, StateAdd's value, and IEX_InvestmentExpanse
        ''' and PEA_PayrollEarlyWythdrawalPenalty restate 301 and 300.
        ''' </summary>
        TIT_TaxStateAdditional = 101
        tx_HI_StateUI = DpoLineAnchor.StateUI
    End Enum

    ''' <summary>
    ''' Federal, State and Percent match DedCalculation at 1 to 3; from Variable on the numbers
    ''' differ, e.g. Fixed is 5 here and 6 there.
    ''' </summary>
    Public Enum TaxCalculation
        ' TaxCalculation
        Federal = 1
        ''' <summary>
        ''' Federal at 1 counts on to Hourly at 6. No member is named 7, and Auto1 starts again at
        ''' 8.
        ''' </summary>
        State
        Percent
        Variable
        Fixed
        Hourly
        ''' <summary>
        ''' Amount, CheckNumber and eSAI resolve to Fixed, 5, and FixedAmount restates 5 as a
        ''' literal.
        ''' </summary>
        Amount = Fixed
        Auto1 = 8
        Auto2 = 9
        CheckNumber = Fixed
        DeductionOnlyAmount = 11
        Enterable = Variable
        eSAI = Fixed
        eTID = Variable
        eTIF = Percent
        ExtendedMatrix = 16
        FederalFormula = 1
        FicaEmployee = 17
        FicaEmployer = 18
        FixedAmount = 5
        Flat_Dollars = 19
        ''' <summary>
        ''' FlatAmount resolves to Hourly, 6, while FixedAmount is 5 and Flat_Dollars 19.
        ''' </summary>
        FlatAmount = Hourly
        FlatRate = 21
        HourlyRate = 6
        hoursPerDollarGross = Variable
        Imported = 23
        InverseAmount = 24
        InversePercent = 25
        NoValue = Percent
        NumberOfHour = Percent
        OPA = 28
        OverFixed = 29
        OverPercent = 30
        Pct = Percent
        Percent_of_Net = 32
        Percent_of_Wages = Percent
        Percentage = Percent
        PercentGross = Percent
        PercentNet = Percent
        PercentOfAmount = 37
        PercentOfCalc = 38
        PercentOfCompensation = 3
        PercentOfGross = 39
        PercentOfNet = 40
        PercentOfWeek = 41
        Premium = 42
        StateFormula = 2
        StateWthTotal = 43
        ToBox10 = Variable
        ToBox9 = 45
        Units_Times_Rate = 46
        VariableAmount = 4
    End Enum

    Public Enum TaxDed
        ''' <summary>
        ''' None 0, Tax 1, Deduction 2 and Other 3 count on. The brackets around Tax and Deduction
        ''' mark them as plain identifiers.
        ''' </summary>
        None
        [Tax]
        [Deduction]
        Other
        AlwaysTax = 4
        Benefit = 5
        ByEmployee = 6
        ByEmployer = 7
        Company = 8
        ctAbsorption = [Deduction]
        ctDeduction = [Tax]
        ''' <summary>
        ''' CutoffTax resolves to Deduction, 2, as do Ded, Deduct, Deductions, eDeduction and kDed.
        ''' </summary>
        CutoffTax = Deduction
        Ded = 2
        Deduct = 2
        DeductionPayment = [Deduction]
        Deductions = 2
        eDeduction = 2
        EmployerPaidBenefitsOptionOnly = 12
        ER = 13
        eTax = 1
        FEDERAL = [Tax]
        GarnishmentBasic = 15
        GROSSUP = 16
        INACTIVE = 17
        kDed = 2
        LocalTax = 18
        NotTaxed = None
        PayTax = [Tax]
        PreTaxDeduction = [Deduction]
        sm_Tax = 1
        TAXABLE = [Deduction]
        TaxDeposit = [Tax]
        Taxes = 1
        Taxes_Withheld_Exempt = 24
        TaxPaid = [Deduction]
        TaxWithheld = [Tax]
        WageTax = [Tax]
        Deposit = [Tax]
        NonTaxPay = [Deduction]
    End Enum

	Public Enum ValidateDataType
		''' <summary>
		''' PostalCode at 1 counts on to MICRAccountNumber at 9: State 2, ACH 3, SSAN 4, EIN 5,
		''' Telephone 6, NumericOnly 7, AccountNumber 8. Only ZipCodeBoth (44) adds a value outside
		''' 1 to 9.
		''' </summary>
		PostalCode = 1
		[State]
		ACH
		SSAN
		EIN
		Telephone
        NumericOnly
        AccountNumber
        MICRAccountNumber
        _SocialSecurity = SSAN
        Account = MICRAccountNumber
        AddressPostalCode = PostalCode
        BankAccount = AccountNumber
        CoRouteNo = ACH
        DataFederalEIN = EIN
        DataInteger = NumericOnly
        DataPostalCode = PostalCode
        DataSsan = SSAN
        DataTelephone = Telephone
        e_EIN = EIN
        e_RoutingTransitNo = ACH
        edEIN_FEIN = EIN
        edPostalCode = PostalCode
        edUSTelephone = Telephone
        FederalTaxID = EIN
        FEIN = EIN
        IsDecimal = NumericOnly
        IsNumeric = NumericOnly
        IsRoutingNumber = ACH
        Numeric = NumericOnly
        NumericNullZeroOK = NumericOnly
        Phone = Telephone
        PhoneNumber = Telephone
        SocSecNum = SSAN
        SSN = SSAN
        ''' <summary>
        ''' [String] uses brackets to take the keyword as a name and resolves to AccountNumber, 8.
        ''' </summary>
        [String] = AccountNumber
        String_EIN = EIN
        String_Phone = Telephone
        String_PostalCode = PostalCode
        String_SSAN = SSAN
        TIN = EIN
        Zip = PostalCode
        ZipCode = PostalCode
        ZipCodeBoth = 44
        Decimal_P = NumericOnly
	End Enum

    Public Enum AccessControl
        Level1 = 1
        Level2 = 2
        Level3 = 3
    End Enum

    Public Enum Anchor
        HourlyRate = 1
        WhpRate = 2
        ''' <summary>
        ''' TaxState takes DedAnchor.StateUI, 93, so it follows any renumbering of DedAnchor's State
        ''' run.
        ''' </summary>
        TaxState = DedAnchor.StateUI
    End Enum

    Public Enum AtBoxKey
        LiabilityInsurance = 1
    End Enum

    Public Enum Authorization
        FreeClient = 1
        FullClient = 2
        Exempt = 3
    End Enum

    Public Enum Bool
        ''' <summary>
        ''' [True] is 1, while converting a Boolean True to an integer in Visual Basic gives -1, so
        ''' a converted Boolean never equals this member. No member is 0.
        ''' </summary>
        [True] = 1
    End Enum

    Public Enum [Boolean]
        [True] = 1
    End Enum

    Public Enum CalculationMethod
        ''' <summary>
        ''' HoursWorked 1, PiecesCompleted 2 and SalesAmount 5 have the numbers of CmpCalculation's
        ''' Hourly, Piece and PercentOfSales. No member is named 3 or 4.
        ''' </summary>
        HoursWorked = 1
        PiecesCompleted = 2
        SalesAmount = 5
    End Enum

    Public Enum CalculationType
        RegularHours = 1
        ''' <summary>
        ''' SalaryDeduction takes IncCalculation.Salary, 3.
        ''' </summary>
        SalaryDeduction = IncCalculation.Salary
    End Enum

    Public Enum CheckStatus
        Complete = 1
    End Enum

    Public Enum CkMemo
        None = 0
        EIN = 4
        ''' <summary>
        ''' Grand and PrdReported share 3.
        ''' </summary>
        Grand = 3
        PerEm = 2
        User = 1
        PrdReported = 3
    End Enum

    Public Enum CmpReport
        ''' <summary>
        ''' Tips takes ReportCode.NonMonetary, &amp;H400, which is 1024.
        ''' </summary>
        Tips = ReportCode.NonMonetary
    End Enum

    Public Enum CoCmpAnchor
        ''' <summary>
        ''' The CoCmpAnchor values come from CmpAnchor: Federal1042 20, FederalNEC 12, FederalOIC
        ''' 50, FederalOID 40, StateNEC 1.
        ''' </summary>
        Federal1042 = CmpAnchor.OrdinaryDividend
        FederalNEC = CmpAnchor.NonEmployee
        FederalOIC = CmpAnchor.Distribution
        FederalOID = CmpAnchor.InterestIncome
        StateNEC = CmpAnchor.RegularWages
    End Enum

    Public Enum CoDedAnchor
        ''' <summary>
        ''' FUI is 8 and SUI_TX 93, taken from DedAnchor's FUTA and StateUI.
        ''' </summary>
        FUI = DedAnchor.FUTA
        SUI_TX = DedAnchor.StateUI
    End Enum

    Public Enum CoDpoAnchor
        ''' <summary>
        ''' DEPOSITS, EXPENSE and taxWH are 2, 5 and 4, taken from DpoAnchor's FUTA, StateUI and
        ''' StateWH.
        ''' </summary>
        DEPOSITS = DpoAnchor.FUTA
        EXPENSE = DpoAnchor.StateUI
        taxWH = DpoAnchor.StateWH
    End Enum

    Public Enum CoDpoLineAnchor
        ''' <summary>
        ''' taxWHCredit is 51 and taxWHPayment 50, from DpoLineAnchor's StateWH run.
        ''' </summary>
        taxWHCredit = DpoLineAnchor.StateWH_Credit
        taxWHPayment = DpoLineAnchor.StateWH
    End Enum

    Public Enum CoDpoType
        Tax = 1
        Deduction = 2
    End Enum

    Public Enum CompanyIdOption
        ''' <summary>
        ''' EIN and FederalTaxId share 1, and Assigned and Other share 3.
        ''' </summary>
        EIN = 1
        FederalTaxId = 1
        DUNS = 2
        Assigned = 3
        Other = 3
    End Enum

    Public Enum CompanyStatus
        Active = 1
    End Enum

    Public Enum cStatus
        Freezed = 1
    End Enum

    Public Enum DataSourceFamily
        ctCustom = 2
        ctCustom1099 = 10
        ctNone = 0
        ctPayrollData = 14
        ctSpecial = 12
    End Enum

    Public Enum DateFormat
        ''' <summary>
        ''' The formats are listed out of value order. YYYY_MM_DD is 3 and YMD 4, and no member is
        ''' named 1.
        ''' </summary>
        MM_DD_YY = 0
        MM_DD_YYYY = 2
        YMD = 4
        YYYY_MM_DD = 3
    End Enum

    Public Enum DedAnchorLine
        InterestDue = 1
    End Enum

    Public Enum DedCalc
        ''' <summary>
        ''' cWhenCalled takes DedCalculation.AgPercent, 15.
        ''' </summary>
        cWhenCalled = DedCalculation.AgPercent
        StdDedIN = 2
        Accrual = 3
        Arrears = 4
    End Enum

    Public Enum DedOrder
        ''' <summary>
        ''' Fiet is 2 and Fitwt 1, from DedPriority's ByState and Always.
        ''' </summary>
        Fiet = DedPriority.ByState
        Fitwt = DedPriority.Always
    End Enum

    Public Enum DedStatus
        kActive = 1
    End Enum

    Public Enum DedType
        PAYCHECK = 1
    End Enum

    Public Enum Deduction
        ''' <summary>
        ''' DeduCompany takes DedPayer.Company, 2, the same value as the literal
        ''' Employee_Contribution_Deferred.
        ''' </summary>
        DeduCompany = DedPayer.Company
        Employee_Contribution_Deferred = 2
        Employee_Contribution_Percent = 3
        Employee_ContributionGross_Percent = 4
        Employee_ContributionNet_Percent = 5
        Employer_Contribution_Deferred = 6
        Employer_Contribution_Percent = 7
        Employer_ContributionGross_Percent = 8
        Employer_ContributionMatch_Percent = 9
        Employer_ContributionNet_Percent = 10
        Employer_ContributionSeverance_Percent = 11
    End Enum

    Public Enum DepositAnchor
        Fed_TaxDep = 1
        ''' <summary>
        ''' Tax takes DpoAnchor.State, 3.
        ''' </summary>
        Tax = DpoAnchor.State
    End Enum

    Public Enum DepositType
        cDpTax = 1
        cDpWithheld = 2
    End Enum

    Public Enum DpoType
        Tax = 1
        Ded = 2
    End Enum

    Public Enum EmployeeStatus
        Active = 1
        Suspended = 2
    End Enum

    Public Enum EmStatus
        Active = 1
        Inactive = 2
        Archive = 3
        ''' <summary>
        ''' Terminated is the literal 2, the same as Inactive.
        ''' </summary>
        Terminated = 2
    End Enum

    ''' <summary>
    ''' Bit numbers in the two-digit aEm Switches text (0 to 7, as EmSwitches): the employee setup
    ''' reads officer, statutory, family and seasonal at 3, 4, 5 and 6; a new employee clears bits
    ''' 4, 3, 5, 6 and 7, which clsEm's other constructor names Calculator, CkOnly, UseDDPrenote,
    ''' PayDedsInCk and CkHasInc.
    ''' </summary>
    Public Enum EmSwitch
        Calculator = 4
        CkHasInc = 7
        CkOnly = 3
        FamilyMember = 5
        Officer = 3
        PayDedsInCk = 6
        Seasonal = 6
        Statutory = 4
        UseDDPrenote = 5
    End Enum

    Public Enum enumPyStatus
        ''' <summary>
        ''' psModified is 4 and psPaid 1, taken from Status.
        ''' </summary>
        psModified = Status.Modified
        psPaid = Status.Active
    End Enum

    Public Enum enumRpTotalItem
        ''' <summary>
        ''' The literals are listed out of value order and cover 4 to 10 and 15, so 11 to 14 are
        ''' named by no member.
        ''' </summary>
        Compensation = 15
        Deductions = 9
        Hours = 5
        Net_Pay = 4
        Pieces = 6
        Sales = 7
        Taxes = 8
        Taxes_Deductions = 10
    End Enum

    Public Enum enumStatus
        tActive = 1
    End Enum

    Public Enum enumTax
        Tax = 1
        Deduction = 2
    End Enum

    Public Enum eStatus
        Active = 1
    End Enum

    Public Enum ExAccountCategory
        Deduction = 1
    End Enum

    Public Enum ExAccountFamily
        Acr = 1
        Agc = 2
    End Enum

    Public Enum ExFamilyTax
        CoDpoBank = 1
        CoDpoLineBank = 2
        RefundPayrollBank = 3
    End Enum

    Public Enum ExKeyEmBasic
        cNetPay = 1
    End Enum

    ''' <summary>
    ''' Bit numbers in a user's Flags string (cGen.BitSet, BitCheck), the numbers of the same settings
    ''' in cEnumB.UserSetting.
    ''' </summary>
    Public Enum Flags
        Administrator = 1
        AddUser = 2
        AddCompany = 3
        RestoreData = 4
        TabOnEnter = 5
        UseSound = 6
        AutoCapital = 7
        ShowPrinterDialogue = 8
        ModifyDDOriginator = 9
        AutoTelephone = 10
        AntiAlias = 11
        DirectExport = 12
    End Enum

    Public Enum Form1099Code
        ''' <summary>
        ''' 4096, 8192 and 16384 are &amp;H1000, &amp;H2000 and &amp;H4000, the values of
        ''' ReportCode's F1099QualifiedDividend, F1099PostMay5 and F1099IRASEPSIMPLE, written here
        ''' as decimal literals.
        ''' </summary>
        DIVQualified = 4096
        DIVReportOnPa = 8192
        RIRA = 16384
    End Enum

    Public Enum Forms
        ''' <summary>
        ''' Div, Int, Misc and Remunerations are 2, 4, 1 and 8, the single bits of Form1099Type.
        ''' </summary>
        Div = Form1099Type.DIV
        Int = Form1099Type.INT
        Misc = Form1099Type.MISC
        Remunerations = Form1099Type.R
    End Enum

    Public Enum IncCalc
        ''' <summary>
        ''' Amount and HoursTimesCompanyRate share 1, and Amount_Base_Hourly and Pieces share 2,
        ''' because the latter of each pair takes its value from IncCalculation. HoursTimesRate is 8
        ''' and Sales 6.
        ''' </summary>
        Amount = 1
        Amount_Base_Hourly = 2
        Hours = 3
        HoursTimesCompanyRate = IncCalculation.Hourly
        HoursTimesRate = IncCalculation.HoursAndAmount
        Pieces = IncCalculation.Piece
        Sales = IncCalculation.PercentOfSales
    End Enum

    Public Enum ListType
        eRC = 1
    End Enum

    Public Enum LvCalculation
        None = 0
        ''' <summary>
        ''' _ManualAdjustment is 0. CustomAnnually, CustomByPay, Dollar, Hours and Hours60 come from
        ''' the leave enums as 4, 3, 2, 1 and 2, so Dollar and Hours60 share 2.
        ''' </summary>
        _ManualAdjustment = None
        CustomAnnually = LvEarnCalculation.OnAnniversary
        CustomByPay = LvEarnCalculation.ByPercentageOfIncome
        Dollar = LvUseCalculation.ByAmount
        Hours = LvEarnCalculation.ByPeriod
        Hours60 = LvEarnCalculation.ByHour
    End Enum

    Public Enum MethodOfCalc
        ''' <summary>
        ''' Amount is IncCalculation.Piece (2), HIU is HoursAndAmount (8), Hours is Hourly (1) and
        ''' Percent is PercentOfSales (6).
        ''' </summary>
        Amount = IncCalculation.Piece
        HIU = IncCalculation.HoursAndAmount
        Hours = IncCalculation.Hourly
        Percent = IncCalculation.PercentOfSales
    End Enum

    Public Enum OfficeStatus
        Active = 1
    End Enum

    Public Enum OTPayroll
        CutPayroll = 1
        Manual = 2
    End Enum

    Public Enum OverrideTaxId
        GoodId = 1
    End Enum

    Public Enum PaFormType
        Check1099Misc = 1
    End Enum

    Public Enum PaStatus
        Active = 1
        ''' <summary>
        ''' Complete and Loggged resolve to Active, so every member is 1.
        ''' </summary>
        Complete = Active
        Loggged = Active
    End Enum

    Public Enum PaTaxCalculation
        ''' <summary>
        ''' The literals are listed out of order. Federal 1 and State 2 match TaxCalculation, but
        ''' Percent is 4 here against 3 there.
        ''' </summary>
        Dollar = 5
        Federal = 1
        Percent = 4
        PercentHours = 3
        State = 2
        TipsGross = 6
    End Enum

    Public Enum PayablesAnchor
        ''' <summary>
        ''' StateTax takes DpoAnchor.State, 3.
        ''' </summary>
        StateTax = DpoAnchor.State
    End Enum

    Public Enum PaycheckStatus
        Printed = 1
    End Enum

    Public Enum PayComp
        Reimbursement = 1
    End Enum

    Public Enum Payer
        Employee = 1
        Employer = 2
        ' The Payroll Totals report lists under this name the taxes and deductions withheld from
        ' the employees.
        Company = Employee
    End Enum

    Public Enum PaymentStatus
        Active = 1
        ''' <summary>
        ''' ChkActPmt and Final are 1, like Active.
        ''' </summary>
        ChkActPmt = Active
        Final = 1
    End Enum

    Public Enum PayrollFormType
        F1099INT = Form1099Type.INT
    End Enum

    Public Enum PayrollStatus
        PA = 1
        ' A saved pay (Status.Active) is the printed, closed pay the reports and the reconciliation read.
        Printed = 1
        Closed = 1
        Active = 1
    End Enum

    Public Enum PayrollType
        DedPmt = 1
    End Enum

    Public Enum PayStatus
        _Active = 1
        ''' <summary>
        ''' Closed, Computed, OK, Paid and Verified name Active, which is declared later, and every
        ''' member is 1.
        ''' </summary>
        Closed = Active
        Computed = Active
        OK = Active
        Paid = Active
        Active = 1
        Verified = Active
    End Enum

    Public Enum PmtLineAnchor
        ''' <summary>
        ''' StateADM, StateTaxLiab and StateWH take 51, 61 and 50 from DpoLineAnchor.
        ''' </summary>
        StateADM = DpoLineAnchor.StateWH_Credit
        StateTaxLiab = DpoLineAnchor.StateUI_Credit
        StateWH = DpoLineAnchor.StateWH
    End Enum

    Public Enum PmtRecType
        Location = 1
    End Enum

    Public Enum PmtStatus
        COMPUTED = 1
        ''' <summary>
        ''' OK takes Status.Active, 1, and every alias after it but Posted names OK. Posted is the
        ''' literal 3.
        ''' </summary>
        OK = Status.Active
        PmtComplete = OK
        Printed = OK
        Verified = OK
        Entity_Pmt = OK
        Posted = 3
    End Enum

    Public Enum PostStatus
        Posted = 1
    End Enum

    Public Enum ProgramAuthorization
        ''' <summary>
        ''' Restricted and Permissions both take cEnumB.PasswordOption.Logon, so they share a value,
        ''' while Unencumbered and OneCo are the literals 2 and 3.
        ''' </summary>
        Restricted = cEnumB.PasswordOption.Logon
        Unencumbered = 2
        OneCo = 3
        Permissions = cEnumB.PasswordOption.Logon
    End Enum

    Public Enum ProgramStatus
        Active = 1
    End Enum

    Public Enum PyDedCalculation
        ''' <summary>
        ''' Federal 1 and State 2 match DedCalculation's Federal and State.
        ''' </summary>
        Federal = 1
        State = 2
    End Enum

    Public Enum PyIncCodes
        Base = 1
        ''' <summary>
        ''' Min takes ReportCode.MinWage, 1, so it shares a value with Base. NonGross is &amp;H400
        ''' and OT &amp;H40.
        ''' </summary>
        Min = ReportCode.MinWage
        NonGross = ReportCode.NonMonetary
        OT = ReportCode.Overtime
    End Enum

    Public Enum PymtAnchor
        StateTax = 1
    End Enum

    Public Enum PyStatus
        ''' <summary>
        ''' Every PyStatus member is 1.
        ''' </summary>
        Calculated = 1
        Closed = Calculated
        COMPUTED = 1
        Final = Calculated
        Paid = 1
        Payroll = Calculated
        Posted = Calculated
        Verified = 1
        Included = 1
    End Enum

    Public Enum PySw
        ''' <summary>
        ''' CheckPrinted 0, DDProcessed 1 and Exported 2 equal PySwitches' counted members.
        ''' </summary>
        CheckPrinted = 0
        DDProcessed = 1
        Exported = 2
    End Enum

    Public Enum RateSts
        Current = 1
    End Enum

    Public Enum RecordStatus
        Active = 1
        ''' <summary>
        ''' Void 7 matches Status.Voided, Future takes Status.Inactive (2), and Update is the
        ''' literal 9.
        ''' </summary>
        Void = 7
        Future = Status.Inactive
        Update = 9
    End Enum

    Public Enum RecStatus
        Active = 1
    End Enum

    Public Enum Report
        ''' <summary>
        ''' PayRetroLevel5 takes ReportCode.NonMonetary, 1024.
        ''' </summary>
        PayRetroLevel5 = ReportCode.NonMonetary
    End Enum

    Public Enum ReportCodes
        ''' <summary>
        ''' ctEmployerOnly is 2 (FringeBenefit) and ctNeitherReportee 32 (Reimbursement, &amp;H20).
        ''' </summary>
        ctEmployerOnly = ReportCode.FringeBenefit
        ctNeitherReportee = ReportCode.Reimbursement
    End Enum

    Public Enum RptSortOrder
        ''' <summary>
        ''' The literals are listed out of order: LastName 1, FirstName 2, SSAN 3, ListPosition 4.
        ''' </summary>
        FirstName = 2
        LastName = 1
        ListPosition = 4
        SSAN = 3
    End Enum

    Public Enum RT
        NewBank = 1
    End Enum

    Public Enum Sort
        ''' <summary>
        ''' Each _Asc member is even, from 20 to 30, and its _Desc partner is one above it.
        ''' Amount_Asc 28 pairs with Amount_Desc 29.
        ''' </summary>
        Amount_Asc = 28
        Amount_Desc = 29
        DateInvNum_Asc = 24
        DateInvNum_Desc = 25
        DateInvNumz_Asc = 26
        DateInvNumz_Desc = 27
        Grid_InOrd_Asc = 30
        Grid_InOrd_Desc = 31
        InvNum_Asc = 20
        InvNum_Desc = 21
        InvNumz_Asc = 22
        InvNumz_Desc = 23
    End Enum

    Public Enum StatusType
        cActive = 1
    End Enum

    Public Enum TaxDedPayType
        ''' <summary>
        ''' Tax 1 and Ded 2 here match TaxDedType, TaxDeductionType, TaxOrDeduction, TaxSchedule,
        ''' enumTax, CoDpoType and DpoType, and also TaxDed's Tax and Deduction.
        ''' </summary>
        Tax = 1
        Ded = 2
    End Enum

    Public Enum TaxDedType
        Tax = 1
        Deduction = 2
        Ded = 2
    End Enum

    Public Enum TaxDeductionType
        Tax = 1
        Ded = 2
    End Enum

    Public Enum TaxLiabAnchor
        F_941 = 1
    End Enum

    Public Enum TaxOrDeduction
        Tax = 1
        Deduction = 2
    End Enum

    Public Enum TaxSchedule
        Tax = 1
        Ded = 2
    End Enum

    Public Enum TimesheetStatus
        ''' <summary>
        ''' Processed is 11, the same as Status.Processed.
        ''' </summary>
        Processed = 11
    End Enum

    Public Enum TmStatus
        ''' <summary>
        ''' Reg and Posting both take Status.Processed, 11, and Posted takes Status.Active, 1.
        ''' </summary>
        Reg = Status.Processed
        Posted = Status.Active
        Posting = Status.Processed
    End Enum

    Public Enum UseEarn
        ''' <summary>
        ''' Benefits 1 and Vacation 2 have the numbers of UseOrEarn's Earned and Used and of
        ''' LvUseEarn's Earn and Use.
        ''' </summary>
        Benefits = 1
        Vacation = 2
    End Enum

    Public Enum UseOrEarn
        Earned = 1
        Used = 2
    End Enum

    Public Enum YesNo
        ''' <summary>
        ''' Yes is 1, and no member is 0.
        ''' </summary>
        Yes = 1
    End Enum
End Class
