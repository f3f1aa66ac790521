''' <summary>
''' Enumerations shared by the print code.
''' </summary>
Public Class cEnumR
    Inherits cEnumB

#Region " RpIdentifier - Supported Reports "
	''' <summary>
	''' The hundreds block of a value marks its report page: 100 daily, 300 summary, 400
	''' contribution, 500 personnel, 600 departmental, 1000–1699 tax, 1800 pension, 1900 other, 2000
	''' utilities, 2200 checking, 2300 local voucher, 2400 time sheet, 2500 midyear, 10000 technical
	''' support, 11000/12000 consultant. VB accepts two members with the same value without error,
	''' so a new member needs a value not used anywhere here.
	''' </summary>
	Public Enum RpIdentifier

		'*************************************
		'* Code lists official U.S. reports
		' [PA] = only state specific printouts are uPrint addition
		'*************************************

		'*************************
		'* General Report Page
		'*************************
		DefaultReport = 1
		PreviewReport = 2   'Generic replacement for non-implemented reports

		'*************************
        '* Daily Report Page
		'*************************
        PD_PayDates = 100
        PD_Totals = 101
        PD_Deposit = 102
        PD_GeneralLedger = 103
        PD_Summary = 104
        PD_Details = 105
        PD_Records = 106
        PD_CheckRegister = 107
        PD_GeneralLedger_Dept = 108

		''' <summary>
		''' Each 1099 daily variant is its base + 10. Values 103, 107 and 108 have no 1099
		''' counterpart.
		''' </summary>
		PD_PayDates_1099 = 110
		PD_Totals_1099 = 111
		PD_Deposit_1099 = 112
		PD_Summary_1099 = 114
		PD_Details_1099 = 115
		PD_Records_1099 = 116

		'*************************
		'* Summary Report Page
		'*************************
        SM_Overview = 300
        SM_Income = 301
        SM_TaxDed = 302
        SM_User0 = 310
        SM_User1 = 311
        SM_User2 = 312
        SM_User3 = 313
        SM_User4 = 314
        SM_User5 = 315

        SM_ByEmployee0 = 320
        SM_ByEmployee1 = 321

        ''' <summary>
        ''' Summary 1099 variants are base + 50 (300 to 350, 310 to 360), and only User0–User3 have
        ''' one.
        ''' </summary>
        SM_Overview_1099 = 350
        SM_User0_1099 = 360
        SM_User1_1099 = 361
        SM_User2_1099 = 362
        SM_User3_1099 = 363

        ''' <summary>
        ''' ByRecipient sits 50 above ByEmployee.
        ''' </summary>
        SM_ByRecipient0 = 370
        SM_ByRecipient1 = 371

		'*************************
		'* Contribution Report Page
		'*************************
        CM_Overview = 400
        CM_Income = 401
        CM_TaxDed = 402
        CM_User0 = 410
        CM_User1 = 411
        CM_User2 = 412
        CM_User3 = 413
        CM_User4 = 414
        CM_User5 = 415

		''' <summary>
		''' Same + 50 rule as the summary page.
		''' </summary>
		CM_Overview_1099 = 450
		CM_User0_1099 = 460
		CM_User1_1099 = 461
		CM_User2_1099 = 462
		CM_User3_1099 = 463


		'*************************
		'* Personnel Report Page
		'*************************
        MN_AddressList = 500
        MN_BirthDayList = 501
        MN_LastRaise = 502
        MN_NewHire = 503
        MN_Terminated = 504
        MN_Education = 505

        MN_User0 = 510
        MN_User1 = 511
        MN_User2 = 512
        MN_User3 = 513
        MN_User4 = 514
        MN_User5 = 515

		''' <summary>
		''' The offset here is not uniform: Terminated is 504 but its 1099 form is 552. Read the
		''' actual value rather than computing it.
		''' </summary>
		MN_AddressList_1099 = 550
		MN_BirthDayList_1099 = 551
		MN_Terminated_1099 = 552

		MN_User0_1099 = 560
		MN_User1_1099 = 561
		MN_User2_1099 = 562
		MN_User3_1099 = 563

		'*************************
		'* Departmental Report Page
		'*************************
		DP_DepartmentOverview = 600
		DP_JobCodeOverview = 601

		DP_User0 = 610
        DP_User1 = 611
        DP_User2 = 612
        DP_User3 = 613
        DP_User4 = 614
        DP_User5 = 615

		''' <summary>
		''' All departmental entries have a + 50 1099 variant, including all six user slots.
		''' </summary>
		DP_DepartmentOverview_1099 = 650
		DP_JobCodeOverview_1099 = 651
		DP_User0_1099 = 660
		DP_User1_1099 = 661
		DP_User2_1099 = 662
		DP_User3_1099 = 663
		DP_User4_1099 = 664
		DP_User5_1099 = 665

		'*************************
		'* Official U.S. Form Page
		'*************************
		'*------- California -------
		'http://www.edd.cahwnet.gov/adminList.asp?List=Bus&tdown=7
		'*------- Colorado -------
		'(for 941 see above)
		'--------------------------
		TX_Status = 1000
		''' <summary>
		''' Each tax pair uses an even base value and the next odd value for 1099.
		''' </summary>
		TX_Status_1099 = 1001

		TX_LiabilityByDpo = 1002
		TX_LiabilityByDpo_1099 = 1003

		TX_LiabilityByTax = 1004
		TX_LiabilityByTax_1099 = 1005

		'--------------------------
		'* FORM: US - 940
		'--------------------------
		TX_US_FUTA = 1100
		''' <summary>
		''' Federal forms: 1100–1109 for 940 through Schedule H, 1120s for W-2/W-3, 1130s for 1099s
		''' and 1096, 1140s for auxiliary reports.
		''' </summary>
		TX_US_Form940 = 1101
		TX_US_Form940EZ = 1102
		TX_US_Form940_ExemptList = 1103
		TX_US_Form940_WageList = 1104
		'--------------------------
		'* FORM: US - 941
		'--------------------------
		TX_US_Form941 = 1105
		'--------------------------
		'* FORM: US - 943/945
		'--------------------------
		TX_US_Form943 = 1106
		TX_US_Form945 = 1107
		'--------------------------
		'* FORM: US - 944
		'--------------------------
		TX_US_Form944 = 1109
		'--------------------------
		'* FORM: US - Schedule H
		'--------------------------
		TX_US_ScheduleH = 1108
		'--------------------------
		'* FORM: US - W-2
		'--------------------------
		TX_US_FormW2 = 1120
		'--------------------------
		'* FORM: US - W-3
		'--------------------------
		TX_US_FormW3 = 1121
		'--------------------------
		'* FORM: US - 1099-MISC
		'--------------------------
		TX_US_Form1099MISC = 1130
		'--------------------------
		'* FORM: US - 1099-INT
		'--------------------------
		TX_US_Form1099INT = 1131

		'--------------------------
		'* FORM: US - 1099-DIV
		'--------------------------
		TX_US_Form1099DIV = 1132

		'--------------------------
		'* FORM: US - 1099-R
		'--------------------------
		TX_US_Form1099R = 1133

		'--------------------------
		'* FORM: US - 1096
		'--------------------------
		TX_US_Form1096 = 1136

		'--------------------------
		'* AUXILIARY REPORTS
		'--------------------------
		TX_AuxReports = 1140

		''' <summary>
		''' Auxiliary reports follow their 1140 group entry.
		''' </summary>
		TX_Aux_FICARecap = 1141

		TX_Aux_SubjectWages = 1142

		TX_Aux_SubjectWagesByEmployee = 1143

		TX_Aux_ExcessTips = 1144

        '-------------------------
        '* STATE FORMS
        '-------------------------
        TX_StateReports = 1200

        '--------------------------
        '* State UI
        '--------------------------
        TX_StateUI = 1201

		'--------------------------
		'* State Wage List
		'--------------------------
        TX_StateWageList = 1202

		'--------------------------
		'* State W/H (none for now)
		'--------------------------
		TX_StateWH = 1203

		'--------------------------
		'* Official State Tax Forms
		'--------------------------
        TX_StateUI_NoFinal = 1210
        ''' <summary>
        ''' Each NoFinal value is its base state entry + 9 (1201 to 1210, 1202 to 1211, 1203 to
        ''' 1212).
        ''' </summary>
        TX_StateWageList_NoFinal = 1211
        TX_StateWH_NoFinal = 1212

		'* FORM: AL
		TX_AL_UCCR4 = 1215
		''' <summary>
		''' State forms start at 1215 and step by about 5 per state, roughly in state code order.
		''' </summary>
		TX_AL_UCCR4A = 1216

		'* FORM: AZ
		TX_AZ_UC018 = 1225
		TX_AZ_UC020 = 1226

		'--------------------------
		'* FORMS: CA
		'--------------------------
		TX_CA_DE6 = 1230
		TX_CA_DE7 = 1231
		TX_CA_DE88 = 1232
        '--------------------------
        '* FORMS: CO (940 see Form 1040)
        '--------------------------
        TX_CO_UITR1 = 1235
        TX_CO_UITR1a = 1236

		'--------------------------
		'* FORMS: CT
		'--------------------------
		TX_CT_941 = 1240

		'--------------------------
		'* FORMS: DC
		'--------------------------
		TX_DC_UC30 = 1245

		'--------------------------
		'* FORM: FL
		'--------------------------
		TX_FL_UCT6 = 1255
		''' <summary>
		''' A test variant is 20000 + its form value, so 21255 pairs with 1255.
		''' </summary>
		TX_FL_UCT6_Test = 21255

        '--------------------------
        '* FORMS: GA
        '--------------------------
        TX_GA_DOL4NI = 1260
        TX_GA_DOL4NII = 1261

        '--------------------------
        '* FORMS: HI
        '--------------------------
        TX_HI_UCB6 = 1265

		'--------------------------
		'* FORMS: IA
		'--------------------------
		TX_IA_655300 = 1270

		'--------------------------
		'* FORMS: IL
		'--------------------------
		TX_IL_UI340 = 1280


		'--------------------------
		'* FORMS: KY
		'--------------------------
		TX_KY_UI3 = 1295

		'--------------------------
		'* FORMS: LA
		'--------------------------
		TX_LA_ES4 = 1300

		'--------------------------
		'* FORMS: MA
		'--------------------------
        TX_MA_HIList = 1307
		''' <summary>
		''' Listing order differs from value order: HIList (1307) comes before Form1 (1305). Members
		''' are told apart by value, not by position.
		''' </summary>
		TX_MA_Form1 = 1305
		TX_MA_1700HI = 1306
		TX_MA_WR1 = 1308

		'--------------------------
		'* FORMS: MD
		'--------------------------
		TX_MD_UI15 = 1310
		TX_MD_UI16 = 1311

		'--------------------------
		'* FORM: ME
		'--------------------------
		TX_ME_941C1 = 1316

		'--------------------------
		'* FORM: MI
		'--------------------------
		TX_MI_UIA1017 = 1320

		'--------------------------
		'* FORM: MN
		'--------------------------
		TX_MN_MDES1 = 1325
		TX_MN_MDES1D = 1326

		'--------------------------
		'* FORM: MO
		'--------------------------
		TX_MO_MODES47 = 1330

		'--------------------------
		'* FORM: MT
		'--------------------------
		TX_MT_MTQ = 1340

		'--------------------------
		'* FORM: NC
		'--------------------------
		TX_NC_UI101 = 1345

		'--------------------------
		'* FORMS: NH
		'--------------------------
		TX_NH_DES200 = 1360

		'--------------------------
		'* FORM: NJ
		'--------------------------
		TX_NJ_927 = 1365
        TX_NJ_WR30 = 1366

		'--------------------------
		'* FORM: NY
		'--------------------------
		TX_NY_NYS45 = 1375

		'--------------------------
		'* FORM: NV
		'--------------------------
		TX_NV_NUCS4072 = 1380

		'--------------------------
		'* FORM: OH
		'--------------------------
		TX_OH_JFS66113 = 1385
		TX_OH_JFS66111 = 1386

		'--------------------------
		'* FORM: OK
		'--------------------------
		TX_OK_OES3 = 1390

		'--------------------------
		'* FORM: OR
		'--------------------------
		TX_OR_FormOQ = 1395
		TX_OR_Form132 = 1396
		TX_OR_ScheduleB = 1397


		'--------------------------
		'* FORM: PA
		'--------------------------
		TX_PA_UC2 = 1400
		TX_PA_UC2A = 1401


		'--------------------------
		'* FORM: RI
		'--------------------------
		TX_RI_TX17 = 1410


		'--------------------------
		'* FORM: SC
		'--------------------------
		TX_SC_UCE120 = 1415

		'--------------------------
		'* FORM: SD
		'--------------------------
		TX_SD_UID21 = 1420

		'--------------------------
		'* FORM: TN
		'--------------------------
		TX_TN_LB0456 = 1425
		''' <summary>
		''' Same 20000 + value rule as the FL test form.
		''' </summary>
		TX_TN_LB0456_Test = 21425
		TX_TN_LB0851 = 1426
		TX_TN_LB0851_Test = 21426

		'--------------------------
		'* FORM: TX
		'--------------------------
		TX_TX_C3 = 1430

		'--------------------------
		'* FORM: VA
		'--------------------------
		TX_VA_FC20 = 1440
		TX_VA_FC21 = 1441

		'--------------------------
		'* FORM: WA
		'--------------------------
		TX_WA_5208 = 1455
		TX_WA_IIF = 1457 'for e-file only

		'--------------------------
		'* FORM: WI
		'--------------------------
		TX_WI_UC101 = 1460
		TX_WI_UC101A = 1461
		TX_WI_UC7823 = 1462

		'--------------------------
		'* LOCAL FORMS
		'--------------------------
		TX_LocalReports = 1600

		'--------------------------
		'* COMBINED - Entire states (I-M like state detail)
		'--------------------------
		TX_LocalCombined = 1601

		''' <summary>
		''' Local reports follow their 1600 group entry.
		''' </summary>
		TX_LocalWH = 1602
		TX_LocalByEmployee = 1603
		TX_LocalByEmployeeWithAddress = 1604

		'*************************
		'* Pension Report Page
		'*************************
        DN_Status = 1800
        ''' <summary>
        ''' Pension values step by 2, leaving the odd values between them unassigned.
        ''' </summary>
        DN_LiabilityByDpo = 1802
        DN_LiabilityByDed = 1804
        DN_Retirement = 1806

		'*************************
		'* Other Report Page
		'*************************
        OT_CoList = 1901
        ''' <summary>
        ''' The other-report page starts at 1901, not 1900.
        ''' </summary>
        OT_CoNotes = 1902
        OT_Abbreviations = 1903
		OT_CoAddress = 1904

		OT_EmSetup = 1910
		OT_EmNotes = 1911

		OT_RcSetup = 1920
		OT_RcNotes = 1921

		'*********************************
		'* Utilities audit reports
		'*********************************
		MC_CoLabels = 2001
		MC_EmLabels = 2002
		MC_RcLabels = 2003
        MC_EmWorksheet = 2004
        MC_RcWorksheet = 2005

		MC_PmtList = 2006


        MC_DDLog = 2007
        MC_DDJournal = 2008
		MC_DDIntercept = 2009
        MC_PyBatch = 2010
        MC_PaBatch = 2011

        MC_ExLog = 2012
        MC_ExSetup = 2013

        MC_MMLog = 2014
        MC_MMJournal = 2015
        MC_MMLabels = 2016

		MC_ImLog = 2017

        MC_TmLog = 2020
        MC_TmType2 = 2021

        MC_MM1099Log = 2030
		MC_MM1099Journal = 2031
		MC_MM1099Form4804 = 2032

		MC_EFileLog = 2040
		MC_GLSetup = 2050
        ''' <summary>
        ''' Stack entries start a new group at 2100.
        ''' </summary>
        MC_Stack = 2100
        MC_StackCover = 2101
        MC_ExExpand = 2105

        MC_Payroll = 2110
        MC_Form1099 = 2111

        MC_RmPyProcess = 2120
        MC_RmBilling = 2121

		'*********************************
		'* Checking Page
		'*********************************
		CK_Check = 2200
		CK_Summary = 2201
		CK_Email = 2203

		'*********************************
		'* Local Voucher Page
		'*********************************
		LV_SummaryReports = 2300

		LV_Summary = 2301
		LV_Balances = 2302
		LV_Details = 2303

		'*********************************
		'* Time Sheet Page
		'*********************************
        TM_Dates = 2400
        TM_DailyDetail = 2401
        TM_EmployeeDetail = 2402
		TM_Summary = 2403

		TM_CertifiedPayroll = 2450

		'*********************************
		'* Midyear Returns Page
		'*********************************
		'* Xmission forms
		'   Paperless Forms
		'    ------- Alabama -------
		'    http://www.dir.state.al.us/updatega/edi/edi_form.html
		'    ------- Arizona -------
		'    http://www.de.state.az.us/ucs/index.asp
		'    ------- Arkansas -------
		'    https://adwscashprweb.arkansas.gov/Login.aspx
		'(for 941 see above)
		'    ------- Georgia -------
		'    http://gaotct-mf1.mainframe.das.ga.gov/GACBR/Common/Security/SignIn.aspx?ReturnURL=/GACBR/
		'
		'* Finalized forms
		MM_AL_XmitForm = 2500
		''' <summary>
		''' Midyear forms take one value each, from 2500 to 2509.
		''' </summary>
		MM_CA_DE166 = 2501
		MM_GA_XmitForm = 2502
		MM_KY_42A806 = 2503
		MM_MD_XmitForm = 2504
		MM_NC_XmitForm = 2505
		MM_NY_NYS202 = 2506
		MM_TN_LB0851 = 2507
		MM_TX_T1W = 2508
		MM_VA_VECMM101 = 2509

		'*********************************
		'* Technical Support Page
		'*********************************
		TS_CoSetup = 10000
		''' <summary>
		''' Technical support subgroups sit at + 0, + 20, + 40, + 100 and + 200 from 10000.
		''' </summary>
		TS_CoIncList = 10001
		TS_CoDedList = 10002
		TS_CoCmpList = 10003
		TS_CoTaxList = 10004
		TS_CoDpoList = 10005
		TS_CoLvList = 10006

		TS_EmIncList = 10020
		TS_EmDedList = 10021

		TS_RcCmpList = 10040
		TS_RcTaxList = 10041

		TS_PyRecord = 10100
		TS_PaRecord = 10101

		TS_DDLog = 10200
		TS_TechLog = 10201


		'************************************************
		'* Consultant Page
		'************************************************
		CON_US_Form940 = 11000
		CON_US_Form940EZ = 11001
		CON_US_Form941 = 11002

		''' <summary>
		''' State consultant entries follow the UI, wage list, W/H order of TX_StateUI through
		''' TX_StateWH.
		''' </summary>
		CON_StateUI = 12000
		CON_StateWageList = 12001
		CON_StateWH = 12002
		_IMPAYROLL = MC_ImLog
		Abbreviations = OT_Abbreviations
		ActivitySummary = 114
		AddrList = MN_AddressList
		AddrList1099 = MN_AddressList_1099
		AddrList1099Bday = MN_BirthDayList_1099
		AddrList1099MgrFour = MN_User3_1099
		AddrList1099MgrOne = MN_User0_1099
		AddrList1099MgrThree = MN_User2_1099
		AddrList1099MgrTwo = MN_User1_1099
		AddrList1099Unempl = MN_Terminated_1099
		AddrList1099Wkst0 = MC_EmWorksheet
		AddrList1099Wkst1 = MC_RcWorksheet
		AddrListBirthday = MN_BirthDayList
		AddrListLastRaise = MN_LastRaise
		AddrListNewHire = MN_NewHire
		AddrListUnemployed = MN_Terminated
		AddrListUserFive = MN_User4
		AddrListUserFour = MN_User3
		AddrListUserOne = MN_User0
		AddrListUserSix = MN_User5
		AddrListUserThree = MN_User2
		AddrListUserTwo = MN_User1
		AL_AWR = 30023
		AL_UC_CR4 = TX_AL_UCCR4   ' GetTitle's state form titles (and clsRpTX_State_XX's cases) are the forms they name
		AL_UC_CR4A = TX_AL_UCCR4A
		AL_W2 = 30026
		Alabama = 30027
		Alabama_Magnetic_Filing = 30028
		Alabama_Monthly_Wage_Report = 30029
		AllIncs = 30030
		AllLvs = 30031
		AllTaxsAndDeds = 30032
		AnaTaxCustom = DN_LiabilityByDed
		AnaTaxLiability = DN_LiabilityByDpo
		AnaTaxStatus = DN_Status
		AnnualByEmployee = SM_ByEmployee1
		APY_LIST = 30037
		ARAnnualKPL = 30038
		aRcWorksheets1 = 30039
		Arizona_Magnetic_Filing = 30040
		AschCCD = 1231
		AschCCD1280Landscape = 1280
		AschPPD = 1232
		AuditoryReport = PD_Summary
		AuditoryReportB = SM_Overview
		AuditoryReportC = SM_Income
		AuditoryReportRX = SM_ByRecipient1
		Auxiliary1142 = TX_Aux_SubjectWages
		Auxiliary1143 = TX_Aux_SubjectWagesByEmployee
		AverageDeductions_Dynamic_1142 = 1142
		AverageDeductions_Dynamic_French_1143 = 1143
		AZ_AWR = 30050
		AZ_UC018 = TX_AZ_UC018
		AZ_UC020 = TX_AZ_UC020
		BackupTrans = 30053
		BalanceSheet = 107
		BankRecExpanded = 1365
		BankRecLandscape = 1386
		BreakoutGLEntries = 30057
		ByDueDate = SM_User3
		ByEmployee = SM_ByEmployee0
		CA_DE6 = TX_CA_DE6
		CA_DE7 = TX_CA_DE7
		CA_DE88ALL = TX_CA_DE88
		CA_DE9 = 30063
		CaCertA = 30064
		CaCertB = 30065
		California = 30066
		CashReport_515 = 515
		CCEmail = 2301
		CCEmailXfer = 2201
		cExLogSummary = MC_ExLog
		CertifiedList = TM_CertifiedPayroll
		CertifiedPayroll = TM_CertifiedPayroll
		Changelog = 1902
		Chart = 30073
		ChartOfAccounts = 111
		Check = 30075
		Check1_Normal_Laser = 30076
		CheckAuditReports = 2403
		CheckListing = 2402
		CheckOnPlainPaper = CK_Check
		Checks = 30080
		ChecksByEmail = SummaryEmail
		ChecksByEmployee = SummaryOnPlainPaper
		ChecksOnPaper = CheckOnPlainPaper
		CheckStubs = 30084
		ChecPriReps = PD_CheckRegister
		ChecPriReps_B = 30086
		ChPrinting = CK_Check
		ChrtdBal = 30088
		CityLedgerDirectory = 30089
		CK_Receipt = 2204
		CkDistributionMaster = 30090
		CkInvoice = 30091
		CkMasterByNumber = 30092
		Closed302 = 301
		Closed304 = SM_User1_1099
		ClosedAccPayables = 371
		ClosedAccRec = SM_User1
		CM_Advances = CM_User0
		CM_CommSupp = CM_User0_1099
		CM_Deductions = CM_Overview_1099
		CM_Dental = CM_User1_1099
		CM_FICATaxes = CM_User5
		CM_HSA = CM_User3_1099
		CM_Loans = CM_User3
		CM_MiscIncome = CM_TaxDed
		CM_Overtime = CM_User1
		CM_Overview1099 = CM_Overview_1099
		CM_Summary = CM_Overview
		CM_Taxes = CM_User4
		CM_Tips = CM_User2
		CM_User01099 = CM_User0_1099
		CM_User11099 = CM_User1_1099
		CM_User21099 = CM_User2_1099
		CM_User31099 = CM_User3_1099
		CM_Vision = CM_User2_1099
		CM_Wages = CM_Income
		cnCkActModMICR = 30097
		Co1099CompList = TS_CoCmpList
		Co1099DeduList = TS_CoTaxList
		CO_UITR1 = TX_CO_UITR1
		CO_UITR1A = TX_CO_UITR1a
		CoComponentForm = CM_Overview
		CoComponentFormB = CM_Income
		CoComponentFormC = CM_TaxDed
		CoComponentFormRx = CM_Overview_1099
		CoComponentReport = PD_Summary_1099
		CoDedByEmpl = TX_LocalByEmployee
		CoDedByEmplWith = TX_LocalByEmployeeWithAddress
		CoDeduList = TS_CoDedList
		CoDedWithholdingReport = TX_LocalWH
		CoDepoTypeList = TS_CoDpoList
		CoDirectForm = MN_Terminated
		CoDirectFormRx = MN_Terminated_1099
		CoIncomeList = TS_CoIncList
		CoLabeledReports = SM_TaxDed
		CoLabeledReportsB = SM_User1
		CoLabeledReportsC = SM_User3
		CoLabeledReportsRx = SM_Overview_1099
		CoLabeledReportsRxB = SM_User1_1099
		CoLabeledSetupRpt = SM_User0
		CoLabeledSetupRptB = SM_User2
		CoLabeledSetupRptC = SM_User4
		CoLabeledSetupRxRpt = SM_User0_1099
		CoLabeledSetupRxRptB = SM_User2_1099
		CoLabels = MC_CoLabels
		CoLabelsRx1099 = MC_RcLabels
		CoLeaveTypeList = TS_CoLvList
		CoListCompensation = 30128
		CoListDed = 30129
		CoListEmLv = 30130
		CoListIncl = 30131
		CoListLv = 30132
		CoListScheduleLv = 30133
		CoListTax = 30134
		CollectForm_512 = 512
		Com1099D = 30135
		Com1099E = 30136
		Com1099EDiff = 30137
		Com1099hcw = 30138
		ComB1099 = 30139
		CombinedAdjustments = CM_TaxDed
		CombinedAdjustments1099 = CM_User2_1099
		CombinedCheckByCheck = CM_User2
		CombinedCoCheck1099 = CM_User0_1099
		CombinedCoCheck1099Form = CM_User3_1099
		CombinedCoTotals = CM_Income
		CombinedCoTotals1099 = CM_User1_1099
		CombinedIncome = CM_Income
		CombinedOverview = CM_Overview
		CombinedPayBreakdown = CM_User0
		CombinedPayroll = CM_Overview
		CombinedRegisters = CM_User3
		CombinedSummary1099 = CM_Overview_1099
		CombinedTaxDed = CM_TaxDed
		CombinedTaxFree = CM_User1
		CombinedTaxFreeAdjustments = CM_User4
		CombinedTipsAdjustments = CM_User5
		CombinedUser0 = CM_User0
		CombinedUser1 = CM_User1
		CombinedUser2 = CM_User2
		CombinedUser3 = CM_User3
		CombinedUser4 = CM_User4
		CombinedUser5 = CM_User5
		ComHBen = 30163
		ComHCk = 30164
		ComHD = CM_TaxDed
		ComHE = CM_Income
		ComHEDiff = 30167
		ComHSeq = 30168
		CompanyAddress = OT_CoAddress
		CompanyAddress_510 = 510
		CompanyFile = 1920
		CompanyLanguage_511 = 511
		CompanyList = OT_CoList
		CompanyNotes = OT_CoNotes
		CompanySummary = 30173
		CompletedForms = 503
		COND_CUSTOM_REP = DN_Retirement
		CoNotes = 30176
		Construction940WageList = 11001
		Construction941 = 11002
		Construction_940 = 11000
		Contributions_320 = 320
		Contributions_By_Types_1806 = 1806
		Contributions_FirmToPerson_104 = 104
		Contributions_FirmToPerson_300 = 300
		Contributions_FirmToPerson_301 = 301
		Contributions_FirmToPerson_302 = 302
		Contributions_FirmToPerson_310 = 310
		Contributions_FirmToPerson_311 = 311
		Contributions_FirmToPerson_312 = 312
		Contributions_FirmToPerson_313 = 313
		Contributions_FirmToPerson_314 = 314
		Contributions_FirmToPerson_315 = 315
		Contributions_FirmToPerson_400 = 400
		Contributions_FirmToPerson_401 = 401
		Contributions_FirmToPerson_402 = 402
		Contributions_FirmToPerson_410 = 410
		Contributions_FirmToPerson_411 = 411
		Contributions_FirmToPerson_412 = 412
		Contributions_FirmToPerson_413 = 413
		Contributions_FirmToPerson_414 = 414
		Contributions_FirmToPerson_415 = 415
		Contributions_French_321 = 321
		Cs1099CompList = TS_RcCmpList
		Cs1099DeduList = TS_RcTaxList
		CsComponentForm = CM_User0_1099
		CsComponentFormB = CM_User1_1099
		CsComponentFormC = CM_User2_1099
		CsComponentFormD = CM_User3_1099
		CsDirectForm = MN_User0_1099
		CsDirectFormB = MN_User1_1099
		CsDirectFormC = MN_User2_1099
		CsDirectFormD = MN_User3_1099
		CsLabeledReports = SM_User3_1099
		CsLabeledSetupRpt = SM_ByRecipient0
		CsReportsList = DP_DepartmentOverview_1099
		CsReportsListB = DP_JobCodeOverview_1099
		CsReportsNew = DP_User4_1099
		CsReportsNewB = DP_User5_1099
		CsReportsNotes = DP_User2_1099
		CsReportsNotesB = DP_User3_1099
		CsReportsSetup = DP_User0_1099
		CsReportsSetupB = DP_User1_1099
		CT_CT941 = TX_CT_941
		CT_UTA = 30200
		CumulatedFiscal_650 = 650
		CumulatedFiscal_French_651 = 651
		CumulatedInc_600 = 600
		CumulatedMedInc_601 = 601
		Customers_Active = 12001
		Customers_All = 12000
		CustomExport = MC_ExExpand
		D_DOL_Status = 30204
		DC_UC30 = TX_DC_UC30
		DC_UI = 30206
		DCAnnualKPL = 30207
		DDIntercept = 30208
		DeducTaxReport = DN_LiabilityByDed
		DeducTaxStatusReport = DN_Status
		DeducTaxTyReport = DN_LiabilityByDpo
		DeductionAccountsAll = DN_LiabilityByDed
		[Default] = DefaultReport
		DEPARTMENT_JOB_ANALYSIS = 30214
		DepartmentAdjustments1099 = DP_User2_1099
		DepartmentCheckByCheck = DP_User2
		DepartmentCoCheck1099 = DP_User0_1099
		DepartmentCoCheck1099ByEmployee = DP_User4_1099
		DepartmentCoCheck1099Form = DP_User3_1099
		DepartmentCombined1099 = DP_DepartmentOverview_1099
		DepartmentCoTotals = DP_JobCodeOverview
		DepartmentCoTotals1099 = DP_User1_1099
		DepartmentList = 30223
		DepartmentPayBreakdown = DP_User0
		DepartmentPayroll = DP_DepartmentOverview
		DepartmentRegisters = DP_User3
		DepartmentRegisters1099 = DP_JobCodeOverview_1099
		DepartmentTaxFree = DP_User1
		DepartmentTaxFreeAdjustments = DP_User4
		DepartmentTipsAdjustments = DP_User5
		DepoReqrRep = PD_Deposit
		DepoRx1099ReqrRep = PD_Deposit_1099
		DepositAccountsAll = TX_LiabilityByTax
		DepositAccountsPs = TX_LiabilityByDpo
		DepositPays = DN_LiabilityByDpo
		Dept1099Basic = DP_DepartmentOverview_1099
		Dept1099UserFive = DP_User4_1099
		Dept1099UserFour = DP_User3_1099
		Dept1099UserOne = DP_User0_1099
		Dept1099UserSix = DP_User5_1099
		Dept1099UserThree = DP_User2_1099
		Dept1099UserTwo = DP_User1_1099
		DeptBasic = DP_DepartmentOverview
		DeptUserFive = DP_User4
		DeptUserFour = DP_User3
		DeptUserOne = DP_User0
		DeptUserSix = DP_User5
		DeptUserThree = DP_User2
		DeptUserTwo = DP_User1
		DI_Status = DN_Status
		DirectDeposJournal = MC_DDJournal
		DirectDeposProcLog = MC_DDLog
		DirectDeposTransLog = 30256
		DirectDepotSet = TS_DDLog
		DirectDepotSetLog = TS_TechLog
		District_of_Columbia_Magnetic_Filing = 30259
		DN_LiabilityByDeposit = DN_LiabilityByDpo
		DocumentList = 1911
		DP_Advances = DP_User0
		DP_CommSupp = DP_User2_1099
		DP_Deductions = DP_User0_1099
		DP_Dental = DP_User3_1099
		DP_Department1099 = DP_DepartmentOverview_1099
		DP_HSA = DP_User5_1099
		DP_JobCode1099 = DP_JobCodeOverview_1099
		DP_Jury = DP_User5
		DP_LocalTaxes = DP_JobCodeOverview_1099
		DP_Medical = DP_User1_1099
		DP_Overtime = DP_User1
		DP_Sick = DP_User4
		DP_Summary = DP_DepartmentOverview
		DP_Taxes = DP_DepartmentOverview_1099
		DP_Tips = DP_User2
		DP_User01099 = DP_User0_1099
		DP_User11099 = DP_User1_1099
		DP_Vacation = DP_User3
		DP_Vision = DP_User4_1099
		DP_Wages = DP_JobCodeOverview
		E8_AL = 30261
		E8_PA = 30262
		E_DedList = 30263
		E_IncList = 30264
		EditAccount1_3 = 1601
		EditAccount2 = 1602
		EditAccount4 = 1603
		EditAccount5 = 1604
		EditCompany = 2006
		EditCompany2 = 2012
		EditDistributor = 1903
		EditFile = 2005
		EditModule = 2004
		EditReportSelection = 1910
		EditUser = 1901
		Education = MN_Education
		EECreditLiabs = MN_AddressList
		EECreditLiabsB = MN_BirthDayList
		EECreditLiabsRx = MN_AddressList_1099
		EECreditLiabsRxB = MN_BirthDayList_1099
		EeDeduList = TS_EmDedList
		EeIncomeList = TS_EmIncList
		EEO1 = 30283
		EEO1DeptSummary = 30284
		EEO1EmployeeDetail = 30285
		EEO1EmployerSummary = 30286
		EEO1Group = 30287
		EEO1Job = 30288
		EEO1Prevailing = 30289
		EEO5 = 30290
		EEO5_1 = 30291
		EEO5_2 = 30292
		EEO5_3 = 30293
		EEO6C = 30294
		EEO7 = 30295
		EIC941 = 1121
		EmApPayable = DP_DepartmentOverview
		EmApPayableFederal941 = DP_JobCodeOverview
		EmApPayableRemoteFederal941 = DP_JobCodeOverview_1099
		EmApPayableRemoteStatus = DP_DepartmentOverview_1099
		EmLabels = MC_EmLabels
		EmLS1 = 30302
		EmMaster = 30303
		Emp_for_CheckNumber = 30304
		Emp_for_Memo = 30305
		Emp_for_Memo_Number = 30306
		Emp_for_NoVacation_Start = 30307
		Emp_for_NoVacation_Term = 30308
		Emp_for_OtherPayMethod = 30309
		Emp_for_PTO = 30310
		Emp_for_PTO_balance_vs_used = 30311
		Emp_for_vacation = 30312
		EmpConEduTrainingReport = MN_Education
		EmplComponentForm = CM_User0
		EmplComponentFormB = CM_User1
		EmplComponentFormC = CM_User2
		EmplComponentFormD = CM_User3
		EmplComponentFormE = CM_User4
		EmplComponentFormF = CM_User5
		EmplDirectForm = MN_User0
		EmplDirectFormB = MN_User1
		EmplDirectFormC = MN_User2
		EmplDirectFormD = MN_User3
		EmplDirectFormE = MN_User4
		EmplDirectFormF = MN_User5
		EmplLabeledReports = SM_User5
		EmplLabeledSetupRpt = SM_ByEmployee0
		EmplLabels = MC_EmLabels
		Employee_Management_FromTo = MN_NewHire
		Employee_Management_Terminated = MN_Terminated
		Employee_Worksheet = MC_EmWorksheet
		EmployeeDetail = 30332
		EmployeeList = 30333
		EmployeeNotes = OT_EmNotes
		EmployeeSetup = OT_EmSetup
		EmployeeTF_500 = 500
		EmployeeTF_501 = 501
		EmployeeTF_502 = 502
		EmployeeTF_504 = 504
		EmployeeW2 = 30336
		EmployeeW2c = 30337
		EmployeeWorkPeriod_503 = 503
		EmployeeWorksheet = MC_EmWorksheet
		EmployerPa39 = 30339
		EmployerPa80 = 30340
		EmploymentNotes = 30341
		EmplPayrollRec = TS_PyRecord
		EmplPayrollRx1099Rec = TS_PaRecord
		EmplReportsEdu = DP_User0
		EmplReportsEduB = DP_User1
		EmplReportsEEO = DP_DepartmentOverview
		EmplReportsEEOB = DP_JobCodeOverview
		EmplReportsI9_WOTC = DP_User2
		EmplReportsI9_WOTCB = DP_User3
		EmplReportsNewHire = DP_User4
		EmplReportsNewHireB = DP_User5
		Ems = 30352
		EmSel = 30353
		ERCreditLiabs = MN_LastRaise
		ERCreditLiabsB = MN_NewHire
		eRcWorksheet = 30356
		Ex_Log = MC_ExLog
		ExCA = MC_ExSetup
		EXCEED_NJ_WC = 30359
		EXCEED_NY_WC = 30360
		EXCEED_WC = 30361
		ExLog = MC_ExLog
		EXPAND_export = MC_ExLog
		Export = MC_ExSetup
		EXPORT_LOG = MC_ExLog
		ExpectedCheckDates = CM_User2
		ExportAccounting1143 = 30367
		ExportLog = MC_ExLog
		ExportQuickbooks = MC_ExLog
		ExportReports321 = 30370
		F1136_Renosanteiryuchi_Hokensikaku_Kyotaku_sonota = 30371
		F1235_Iryokiki = 30372
		F1261_Recipt = 30373
		F1385_Yakuzaiyousseisyoshiki = 30374
		F1395_Itakukakuteisinsatokkenyuuin = 30375
		F1397_Genkasyoukyakuitaihogokosoku = 30376
		FedNachaACH = 2303
		FicaMed = 30379
		FileConversion = 2011
		FinancialDetail = 115
		FiscalDeductions_350 = 350
		FiscalDeductions_360 = 360
		FiscalDeductions_361 = 361
		FiscalDeductions_362 = 362
		FiscalDeductions_363 = 363
		FiscalDeductions_370 = 370
		FiscalDeductions_French_371 = 371
		FiscalDeductionsCalculation_114 = 114
		FiscalSummary_460 = 460
		FiscalSummary_461 = 461
		FiscalSummary_462 = 462
		FiscalSummary_463 = 463
		FL_RPT = 30382
		FL_UCT6 = TX_FL_UCT6
		FL_UCT6Test = TX_FL_UCT6_Test
		Florida_W2_Wage_Report = 30385
		ForfeitAccounts_By_BirthPlace_2001_561 = 561
		ForfeitAccounts_By_FiscalCode_2000_563 = 563
		ForfeitContribs_By_BirthPlace_2001_560 = 560
		ForfeitContribs_By_FiscalCode_2000_562 = 562
		Form1099_FromTo = 30386
		Form1099_List = 30387
		Form1099_Terminated = MN_Terminated_1099
		Form940 = 30389
		Form940_Under100 = CON_US_Form940EZ
		Form940_Under50 = CON_US_Form940
		Form940EZ = 30392
		Form941 = TX_US_Form941
		Form941Sum = CON_US_Form941
		Form943 = TX_US_Form943
		Form944 = TX_US_Form944
		Form945 = TX_US_Form945
		FORM_940 = TX_US_Form940
		FORM_940_CLNT = 30398
		FORM_940_EZ = TX_US_Form940EZ
		FORM_940_EZ_CLNT = 30400
		FormScheduleH = 30401
		FormW3 = TX_US_FormW3
		FR_13 = TX_US_ScheduleH
		FR_940 = TX_US_Form940
		FR_940EZ = TX_US_Form940EZ
		FR_941 = TX_US_Form941
		FR_943 = TX_US_Form943
		FR_944 = TX_US_Form944
		FR_945 = TX_US_Form945
		FR_FUTAExemLst = TX_US_Form940_ExemptList
		FR_FUTAWageLst = TX_US_Form940_WageList
		FR_V_940 = CON_US_Form940
		FR_V_940EZ = CON_US_Form940EZ
		FR_V_941 = CON_US_Form941
		FR_W2Form = TX_US_FormW2
		FR_W2Transm = TX_US_FormW3
		FUTA_ExemptList = TX_US_Form940_ExemptList
		FUTA_Form940 = TX_US_Form940
		FUTA_Form940EZ = TX_US_Form940EZ
		FUTA_WageList = TX_US_Form940_WageList
		Future302 = 302
		FutureAccRec = SM_User2
		FuturePayables = SM_User2_1099
		GA_DOL2520_16 = TX_GA_DOL4NI
		GA_DOL2520_16B = TX_GA_DOL4NII
		GA_DOL4N = 30419
		GA_DOL4NI = TX_GA_DOL4NI
		GA_DOL4NII = TX_GA_DOL4NII
		gc_flMcCoLabels = MC_CoLabels
		gc_flMcEmLabels = MC_EmLabels
		gc_flMcRcLabels = MC_RcLabels
		GeneLedeRep_B = PD_GeneralLedger_Dept
		GeneLederRep = PD_GeneralLedger
		Georgia_Magnetic_Filing = 30427
		GL_J_FORM_Form100 = 30428
		GL_J_FORM_SalesJournalTaxCode = 30429
		[Global] = 30430
		GuestDirectory = 30431
		H00P0118 = 30432
		H04P0424 = 30433
		H04P0425 = 30434
		H04P0426 = 30435
		H04P1455 = 30436
		H04P2504 = 30437
		HI_UCB6 = TX_HI_UCB6
		Hours = 30439
		HS007 = 30440
		IA_653300 = TX_IA_655300
		IA_IA950 = 30442
		IA_UI = 30443
		IA_UI_24 = 30444
		IAAnnualKPL = 30445
		ICESA_Q3 = 30446
		ICESA_Q342B = 30447
		ICESA_Q3A = 30448
		ICESA_Q3B = 30449
		ICESA_Q3C = 30450
		ICESA_Q3X = 30451
		ICESA_Q4 = 30452
		ICESA_Q4A = 30453
		ICESA_Q4B = 30454
		ICESA_Q4X = 30455
		ICESA_UC2418 = 30456
		IdleCustomers = 665
		IL_AWR = 30458
		IL_UI340 = TX_IL_UI340
		IL_UI_1726 = 1726
		IL_UI_UI3343 = 30460
		IL_UI_UI340 = 30461
		IL_UI_UI3882 = 30462
		IL_UTAX = 30463
		ILAnnualKPL = 30464
		Illinois = 30465
		Illinois_Magnetic_Filing = 30466
		Im = MC_ImLog
		ImPayroll_Legacy = MC_ImLog
		ImportAccountGroupAllNames = 1004
		ImportAccountGroupLedgersOnly = 1002
		ImportAccountLedger = 1000
		ImportLog = MC_ImLog
		ImportLedger = DP_JobCodeOverview
		ImportListing = DP_DepartmentOverview
		INCombinedLocalTaxReport = TX_LocalCombined
		IncomeStatement = 106
		IncomeStmtBY1099 = 1109
		IndexReport = 30478
		INV_IN_FORM_Laser = 30479
		INV_IN_Laser = 30480
		INV_IN_Listing1G = 30481
		InvoiceReportRL = 30482
		Iowa = 30483
		Iowa_Magnetic_Filing = 30484
		Iowa_Magnetic_Filing_UI = 30485
		ItemJournal_INAIL_TFR_2021 = 2021
		ItemJournal_Increasing_2003 = 2003
		ItemJournal_MediumCumulative_2011 = 2011
		ItemJournal_MediumIncreasing_2010 = 2010
		ItemPriceLists = DP_DepartmentOverview_1099
		ItemPriceLists_Not_On_Hand = DP_JobCodeOverview_1099
		Items = 350
		ItemsReqToPrint = MN_AddressList
		ItemsSubmitted = MN_BirthDayList
		Job1099Basic = DP_JobCodeOverview_1099
		JobCodeBasic = DP_JobCodeOverview
		JournalEntries = 112
		Kentucky = 30494
		Kentucky_Magnetic_Filing = 30495
		KY_UI = 30497
		KY_UI3 = TX_KY_UI3
		L_CmpList = 30499
		L_DedList = 30500
		L_DpoList = 30501
		L_IncList = 30502
		L_LvList = 30503
		L_TaxList = 30504
		LA_DOL56 = 30505
		LA_ES4 = TX_LA_ES4
		LastRaise = MN_LastRaise
		lCoLabels = CoLabels
		LedgerAccountFrom1099 = TX_US_Form940_ExemptList
		LeaveSummary = LV_Balances
		LedgerAccount = 105
		lForm1099 = RcLabels
		List_of_records_IRIS = 30514
		List_UnionCode = 30515
		List_VacationTime = 30516
		ListAcctPayable = 1804
		ListAcctReceivable = 1802
		ListBRAccounts = 2105
		Louisiana_Magnetic_Filing = 30520
		LV_Summaries = LV_SummaryReports
		LvBalancesAccrued = LV_Balances
		LvBalancesReport = LV_Balances
		LvDetails = LV_Details
		LvDetailsReport = LV_Details
		LvEarned = 30525
		LvHistory = 30526
		LvPendingRequest = LV_Details
		LvSummary = LV_Summary
		LvSummaryRep = LV_Summary
		MA_1700HI = TX_MA_1700HI
		MA_1700HIWag = TX_MA_HIList
		MA_Form1 = TX_MA_Form1
		MA_FormWR1 = TX_MA_WR1
		MA_HIList = TX_MA_HIList
		MA_UI_1700HI = 30535
		MA_UI_Form1 = 30536
		MagnMediaSubmit = 30537
		MagnMediaTransCs = 30538
		MagnMediaTransEmpl = 30539
		MagnMediaTransRetu = 30540
		MagnMediaTransRx1096C = 30541
		MagnMediaTransRx1099 = 30542
		MagnMediaTransRx1096 = 30543
		Management_Cumulative_2005 = 2005
		Management_Increasing_2004 = 2004
		Management_Label_2002 = 2002
		ManagementAdjustments = MN_LastRaise
		ManagementAdjustments1099 = MN_User2_1099
		ManagementCheckByCheck = MN_User2
		ManagementCoCheck1099 = MN_User0_1099
		ManagementCoCheck1099ByEmployee = MN_BirthDayList_1099
		ManagementCoCheck1099Form = MN_User3_1099
		ManagementCombined1099 = MN_AddressList_1099
		ManagementCoPaidTaxes = MN_Terminated
		ManagementCoTotals = MN_BirthDayList
		ManagementCoTotals1099 = MN_User1_1099
		ManagementEducation = MN_Education
		ManagementPayBreakdown = MN_User0
		ManagementPayroll = MN_AddressList
		ManagementPayrollByEmployee = MN_NewHire
		ManagementRegisters = MN_User3
		ManagementRegisters1099 = MN_Terminated_1099
		ManagementTaxFree = MN_User1
		ManagementTaxFreeAdjustments = MN_User4
		ManagementTipsAdjustments = MN_User5
		ManChecklist = 30563
		ManRoster = 30564
		ManRosterLite = 30565
		ManSigLines = 30566
		ManSubMngr = 30567
		Maryland_Magnetic_Filing = 30568
		Massachusetts = 30569
		Massachusetts_Magnetic_Filing = 30570
		MC_Preview = 2122
		MD_OUI15 = TX_MD_UI15
		MD_OUI16 = TX_MD_UI16
		MD_UI = 30573
		MgrDF = 30574
		MgrGP = 30575
		MgrGP1099 = 30576
		MgrGP1099S = 30577
		MgrGPLbr = 30578
		MgrGPSh = 30579
		MgrGPTot = 30580
		MgrLb1099S = 30581
		MgrNGP = 30582
		MgrNGP1099 = 30583
		MgrNTL1099 = 30584
		MgrSGP = 30585
		MgrSR = 30586
		MgrTaxes = 30587
		MgrTL1099 = 30588
		MgrTL1099S = 30589
		MgrTOT = 30590
		MI_UI = 30591
		MI_UIA1017 = TX_MI_UIA1017
		Michigan_Magnetic_Filing = 30593
		MigrationHistory = 1904
		Minnesota_W2_Wage_Report = 30595
		Misc1099Arear = 30596
		MiscTaxForm1099Journal = 30597
		MiscTaxForm1099MagMediaZero = 30598
		MiscTaxForm4804 = 30599
		Missouri = 30600
		Missouri_Magnetic_Filing = 30601
		MM_1017MIUA = 2510
		MM_1245WIUI = 2511
		MM_1280TXUI = 2512
		MM_1308ARFD = 2513
		MM_1330KSUI = 2514
		MM_1430UI = 2515
		MM_1455OKUI = 2516
		MMAlabamaXmitForm = 30602
		MMCaliforniaDE166 = 30603
		MMGeorgiaXmitForm = 30604
		MMMarylandXmitForm = 30605
		MMNorthCarolinaXmitForm = 30606
		MMNYNYS202 = 30607
		MMREFQuarterlyCO = 30608
		MMREFQuarterlyOH = 30609
		mmrptAK = 30610
		mmrptAZ = 30611
		mmrptCA = 30612
		mmrptFL = 30613
		mmrptGA = 30614
		mmrptLA = 30615
		mmrptMD = 30616
		mmrptMN = 30617
		mmrptNC = 30618
		mmrptNV = 30619
		mmrptSC = 30620
		mmrptVA = 30621
		mmrptW2 = TX_US_FormW2
		MMTexasT1W = 30623
		MMTNLB0851 = 30624
		MMVAVecMM001 = 30625
		MN_1EMP = TX_MN_MDES1
		MN_Accident = MN_Terminated
		MN_AddressList1099 = MN_AddressList_1099
		MN_Advances = MN_User0
		MN_BirthdayList1099 = MN_BirthDayList_1099
		MN_CommSupp = MN_User2_1099
		MN_Compensatory = MN_NewHire
		MN_Deductions = MN_User0_1099
		MN_Dental = MN_User3_1099
		MN_EmpWag = TX_MN_MDES1D
		MN_FICATaxes = MN_BirthDayList_1099
		MN_Jury = MN_User5
		MN_LocalTaxes = MN_Terminated_1099
		MN_MDES1 = TX_MN_MDES1
		MN_MDES1D = TX_MN_MDES1D
		MN_Medical = MN_User1_1099
		MN_MiscIncome = MN_LastRaise
		MN_Overtime = MN_User1
		MN_Sick = MN_User4
		MN_Summary = MN_AddressList
		MN_Taxes = MN_AddressList_1099
		MN_Terminated1099 = MN_Terminated_1099
		MN_Tips = MN_User2
		MN_Training = MN_Education
		MN_UI_Sch8_10 = 592
		MN_UIFR = 593
		MN_User01099 = MN_User0_1099
		MN_User11099 = MN_User1_1099
		MN_User21099 = MN_User2_1099
		MN_User31099 = MN_User3_1099
		MN_Vacation = MN_User3
		MN_Wages = MN_BirthDayList
		MO_EQCW = TX_MO_MODES47
		MO_UI = 30627
		MO_UI100 = 30628
		ModuleConversion = 2010
		ModuleFile = 1921
		MonthlyAddressList = MN_AddressList
		MonthlyBirthdayList = MN_BirthDayList
		MonthlyLastRaises = MN_LastRaise
		MsQuickRef = 30634
		MT_MTQ = TX_MT_MTQ
		MTC_EXCEED = 30636
		MultiCmpMCDDInterceptList = 30637
		MultiCmpMCDDJournal = 30638
		MultiCmpMCDDLog = 30639
		MultiCmpMCEFileLog = 30640
		MultiCmpMCExLog = MC_ExLog
		MultiCmpMCExSetup = MC_ExSetup
		MultiCmpMCGLDeptSetup = 30643
		MultiCmpMCImLog = MC_ImLog
		MultiCmpMCMM1099Form4804 = 30645
		MultiCmpMCMM1099Journal = 30646
		MultiCmpMCMM1099Log = 30647
		MultiCmpMCMMJournal = 30648
		MultiCmpMCMMLabels = 30649
		MultiCmpMCMMLog = 30650
		MultiCmpMCPyBatch = 30651
		MultiCmpMCTmLog = 30652
		NachaACH = 2302
		NameAddress = DefaultReport
		NC_UI = 30655
		NC_UI101 = TX_NC_UI101
		NEC1099 = 1108
		New_Jersey_Magnetic_Filing = 30658
		New_York_W2_Wage_Report = 30659
		NewHire = MN_NewHire
		NH_DES200 = TX_NH_DES200
		NH_UI_U65 = 30662
		NJ_NJ927 = TX_NJ_927
		NJ_UI = 30665
		NJ_UI_DI_C = 30666
		NJ_WR30 = TX_NJ_WR30
		NONE = Selective   ' the default report layout: 008 FillRpLayout writes its row as Selective, cRxLayout.LoadDefault reads it as None
		North_Carolina_Magnetic_Filing = 30669
		NsfCheck = 30670
		NV_NUC4072 = TX_NV_NUCS4072
		NV_NUCS4072 = TX_NV_NUCS4072
		NY_NYS45 = TX_NY_NYS45
		NY_UI_40F = 30674
		NY_UI_45 = 30675
		NY_UI_45R = 30676
		OH_JFS66111 = TX_OH_JFS66111
		OH_JFS66113 = TX_OH_JFS66113
		OH_UI = 30679
		OH_UI_SR = 30680
		OH_XT = 30681
		Ohio = 30682
		Ohio_Magnetic_Filing = 30683
		OK_OESSQ3 = TX_OK_OES3
		OK_UI_20 = 30685
		Oklahoma = 30686
		Oklahoma_W2_Magnetic_Wage_Report = 30687
		Open302 = 300
		Open304 = SM_User0_1099
		OpenAccPayables = 370
		OpenAccRec = SM_User0
		OR_Form132 = TX_OR_Form132
		OR_FORM_132 = TX_OR_Form132
		OR_FORM_OQ = TX_OR_FormOQ
		OR_SCHDL_B = TX_OR_ScheduleB
		OR_UI_C0 = 30695
		OR_UI_FD301 = 30696
		OR_UI_FD301E = 30697
		OT_Abbrev = OT_Abbreviations
		Other_1099Accttg = 30698
		Other_1099Credits = 30699
		Other_Accttg = 30700
		Other_AccttgExport = 30701
		Other_Cash = 30702
		Other_Fed = 30703
		Other_Fed1099 = 30704
		Other_Federal = 30705
		Other_FedH = 30706
		Other_M941 = 30707
		Other_St1099 = 30708
		Other_State = 30709
		P021 = 30710
		P_Py = 30711
		PA_E8 = 30712
		PA_UC2 = TX_PA_UC2
		PA_UC20 = 30714
		PA_UC2A = TX_PA_UC2A
		PA_UI_UC2A = 30716
		PAAnnualKPL = 30717
		Page1099 = 1101
		Page2020 = 11002
		Page940 = 1107
		PaModView = 30721
		Part2Act1Demographic = 30722
		Part2Act1EEO = 30723
		Part2Act1Hire = 30724
		Pay1099Arear = 30725
		Pay1099Check = 30726
		Pay1099Com = 30727
		Pay1099Ddt = 30728
		Pay1099EDiff = 30729
		Pay1099Err = 30730
		Pay1099Rv = 30731
		PAY_PY_Form040 = 30732
		PAY_PY_Form041 = 30733
		PAY_PY_Form080 = 30734
		PAY_PY_Form083 = 30735
		PAY_PY_Form089 = 30736
		PAY_PY_Form100 = 30737
		PAY_PY_Parnt_W4 = 30738
		PAY_PY_Parnt_W4P = 30739
		PAY_QT_Form01 = 30740
		PAY_TX_Form941 = 30741
		PAY_TX_Form941_1 = 30742
		PAY_TX_FORM941CT = 30743
		PAY_TX_Form943 = 30744
		PAY_TX_Parnt_W2 = 30745
		PayAuditoryReport = SM_ByEmployee1
		PayBatch = 30747
		PayBatchByRecipient = 30748
		PayCheck = PD_CheckRegister   ' the report stack tree's leaves (frmRpStackMod) run and title the reports they name
		PaycheckPa39 = 30750
		PaycheckPa80 = 30751
		PaycheckRegister = 30752
		PayDateLst = PD_PayDates
		PayDates = 30754
		PayDateSelect = [Default]
		PayDed = 30756
		PayDetails = PD_Details
		PayDetRep = PD_Details
		PayFTWCHK = 30759
		PayLgCk = 30760
		PayNCHK = 30761
		PayNPAY = 30762
		PayNSTX = 30763
		PayOrderForm_513 = 513
		PayOrderList_514 = 514
		PayPslp = 30764
		PayRa = 30765
		PayRecip = 30766
		PayRepodRep = PD_Records
		Payroll = 30768
		Payroll1099Custom = 30769
		PayrollAnalysis1099ByPayDate = PD_PayDates_1099
		PayrollAnalysis1099Deposits = PD_Deposit_1099
		PayrollAnalysis1099DetailList = PD_Details_1099
		PayrollAnalysis1099Form = PD_Records_1099
		PayrollAnalysis1099Summary = PD_Summary_1099
		PayrollAnalysis1099TaxCustom = TX_LiabilityByTax_1099
		PayrollAnalysis1099TaxLiability = TX_LiabilityByDpo_1099
		PayrollAnalysis1099TaxStatus = TX_Status_1099
		PayrollAnalysis1099Totals = PD_Totals_1099
		PayrollAnalysisByPayDate = PD_PayDates
		PayrollAnalysisDeposits = PD_Deposit
		PayrollAnalysisDetailList = PD_Details
		PayrollAnalysisGL = PD_GeneralLedger
		PayrollAnalysisGLDepartments = PD_GeneralLedger_Dept
		PayrollAnalysisRecordsForm = PD_Records
		PayrollAnalysisRegChecks = PD_CheckRegister
		PayrollAnalysisSummary = PD_Summary
		PayrollAnalysisTaxCustom = TX_LiabilityByTax
		PayrollAnalysisTaxLiability = TX_LiabilityByDpo
		PayrollAnalysisTaxStatus = TX_Status
		PayrollAnalysisTotals = PD_Totals
		PayrollBarCodes = 30791
		PayrollBaseContracts = 30792
		PayrollJournalAnalysis = 30793
		PayrollJournalDetail = 30794
		PayrollJournalSummary = 30795
		PayrollPPCreditTOD = 30796
		PayrollPPDirectDeposit = 30797
		PayrollPPWkrsComp = 30798
		PayrollTotals = 30799
		PayrollTransactionsTable = MC_ExExpand
		PayRx1099DateLst = PD_PayDates_1099
		PayRx1099DetRep = PD_Details_1099
		PayRx1099RepodRep = PD_Records_1099
		PayRx1099TotRep = PD_Totals_1099
		PaySingleCheck = 30805
		PaySingleSummary = 30806
		PaySumm1099Basic = PD_Summary_1099
		PaySumm1099Combined = CM_Overview_1099
		PaySumm1099CombUserFour = CM_User3_1099
		PaySumm1099CombUserOne = CM_User0_1099
		PaySumm1099CombUserThree = CM_User2_1099
		PaySumm1099CombUserTwo = CM_User1_1099
		PaySumm1099Overview = SM_Overview_1099
		PaySumm1099Recipient = SM_ByRecipient0
		PaySumm1099RecipientFilter = SM_ByRecipient1
		PaySumm1099UserFour = SM_User3_1099
		PaySumm1099UserOne = SM_User0_1099
		PaySumm1099UserThree = SM_User2_1099
		PaySumm1099UserTwo = SM_User1_1099
		PaySummBasic = PD_Summary
		PaySummCombIncome = CM_Income
		PaySummCombined = CM_Overview
		PaySummCombTax = CM_TaxDed
		PaySummCombUserFive = CM_User4
		PaySummCombUserFour = CM_User3
		PaySummCombUserOne = CM_User0
		PaySummCombUserSix = CM_User5
		PaySummCombUserThree = CM_User2
		PaySummCombUserTwo = CM_User1
		PaySummEmployee = SM_ByEmployee0
		PaySummEmployeeFilter = SM_ByEmployee1
		PaySummIncome = SM_Income
		PaySummOverview = SM_Overview
		PaySummTax = SM_TaxDed
		PaySummUserFive = SM_User4
		PaySummUserFour = SM_User3
		PaySummUserOne = SM_User0
		PaySummUserSix = SM_User5
		PaySummUserThree = SM_User2
		PaySummUserTwo = SM_User1
		PayTotRep = PD_Totals
		PayWeek = 30842
		PD = PD_Details_1099
		PD_CheckRegister1099 = PD_CheckRegister
		PD_Deposit1099 = PD_Deposit_1099
		PD_Details1099 = PD_Details_1099
		PD_GeneralLedger1099 = PD_GeneralLedger
		PD_GeneralLedgerbyDepartment1099 = PD_GeneralLedger_Dept
		PD_GLDept = PD_GeneralLedger_Dept
		PD_PayDates1099 = PD_PayDates_1099
		PD_Records1099 = PD_Records_1099
		PD_Register = PD_CheckRegister
		PD_Summary1099 = PD_Summary_1099
		PD_Totals1099 = PD_Totals_1099
		PDdEDiffD = 30844
		PDdExemptD = 30845
		PDdLimD = 30846
		PDdListD = 30847
		Pennsylvania = 30848
		Pennsylvania_Magnetic_Filing = 30849
		PeriodDepartmental = PD_GeneralLedger_Dept
		PeriodDeposit = PD_Deposit
		PeriodDetail = PD_Details
		PeriodExtractGL = PD_GeneralLedger
		PeriodPayDates = PD_PayDates
		PeriodRecords = PD_Records
		PeriodSummary = PD_Summary
		PeriodTotals = PD_Totals
		PmtSel = 30858
		PO_PO_FORM_Laser = 30859
		PO_PO_Laser = 30860
		pp_CA_DE166 = 30861
		pp_QA_Combo0 = 30862
		pp_QA_Combo1 = 30863
		pp_QA_Local0 = 30864
		pp_QA_Local1 = 30865
		pp_QA_State0 = 30866
		pp_QA_State1 = 30867
		pp_QA_StateUI = 30868
		pp_RS_Combo0 = 30869
		pp_RS_Combo1 = 30870
		pp_RS_Local0 = 30871
		pp_RS_Local1 = 30872
		pp_RS_State0 = 30873
		pp_RS_State1 = 30874
		pp_RS_StateUI = 30875
		pp_VA_VEC_MM_001 = 3
		PR_FicaReport = DN_LiabilityByDpo
		PR_Forms = DN_LiabilityByDed
		PR_Retirement = DN_Retirement
		PR_Summary = DN_Status
		PresetCheckSections = 2401
		Preview = 30881
		PrintAdvice320 = 30882
		PrintChecks = 30883
		PrintChecks3 = 1270
		PrintChecks3b = 1440
		PrintedDetail = CM_User1
		PrintedSummary = CM_User3
		PrintRegister = PD_CheckRegister
		ProcEfileLog = MC_EFileLog
		ProcElectMagnJour = MC_MMJournal
		ProcElectMagnLog = MC_MMLog
		ProcExportLog = MC_ExLog
		ProcExportSetup = MC_ExSetup
		ProcGeneLedeSetup = MC_GLSetup
		ProcImportLog = MC_ImLog
		ProcMagnetLabls = MC_MMLabels
		ProcPayrollBatchRep = MC_PyBatch
		ProcRx1099BatchRep = MC_PaBatch
		ProcRx1099MagnJour = MC_MM1099Journal
		ProcRx1099MagnLog = MC_MM1099Log
		ProcTimeProcLog = MC_TmLog
		ProcTimeType2Setup = MC_TmType2
		Projection_WH = 30903
		PY_Checks = 30904
		PyBatch = 30905
		PYWorksheets = MC_EmWorksheet
		QuarterlyEFiling117 = 30907
		QuarterlyEFiling1270 = 30908
		QuarterlyEFiling1295 = 30909
		QuarterlyEFiling1308 = 30910
		QuarterlyEFiling21426 = 30911
		QuarterlyEFilingCA = 30912
		QuarterlyEFilingGA = 30913
		QuarterlyEFilingIL = 30914
		QuarterlyEFilingKY = 30915
		QuarterlyEFilingMO = 30916
		QuarterlyEFilingMT = 30917
		QuarterlyEFilingOR = 30918
		QuarterlyEFilingTN = 30919
		r11000 = 11000
		r11001 = 11001
		r11002 = 11002
		r1101 = 1101
		r1102 = 1102
		r1105 = 1105
		r1106 = 1106
		r1107 = 1107
		r1108 = 1108
		r1109 = 1109
		r1121 = 1121
		r12000 = 12000
		r12001 = 12001
		r12002 = 12002
		r1201 = 1201
		r1202 = 1202
		r1203 = 1203
		r1215 = 1215
		r1225 = 1225
		r1230 = 1230
		r1231 = 1231
		r1232 = 1232
		r1235 = 1235
		r1240 = 1240
		r1245 = 1245
		r1255 = 1255
		r1261 = 1261
		r1265 = 1265
		r1270 = 1270
		r1280 = 1280
		r1295 = 1295
		r1300 = 1300
		r1305 = 1305
		r1306 = 1306
		r1310 = 1310
		r1325 = 1325
		r1326 = 1326
		r1330 = 1330
		r1340 = 1340
		r1345 = 1345
		r1360 = 1360
		r1365 = 1365
		r1375 = 1375
		r1380 = 1380
		r1386 = 1386
		r1390 = 1390
		r1395 = 1395
		r1400 = 1400
		r1401 = 1401
		r1410 = 1410
		r1415 = 1415
		r1420 = 1420
		r1425 = 1425
		r1430 = 1430
		r1440 = 1440
		r1441 = 1441
		r1455 = 1455
		r1457 = 1457
		r1460 = 1460
		r1461 = 1461
		r1602 = 1602
		r21255 = 21255
		r21425 = 21425
		R_CmpList = 30983
		R_TaxList = 30984
		RcpExLog = MC_ExLog
		RcLabels = MC_RcLabels
		RcptMsgandSigPref = 505
		RcReg = 30988
		ReceiptList = 30989
		ReceiptRegister = 30990
		Recipients = RcLabels
		RegisterBillPayment = 108
		RegisterCheck = 2200
		RegisterDeposit = 102
		RegisterGeneral = 103
		RegisterStatement = 104
		RemoteBilling = 30997
		RemotePayProcess = 30998
		REPORT_LAYOUT = 30999
		ReportCA_DE6 = 31000
		ReportCA_DE7 = 31001
		ReportCA_DE88 = 31002
		ReportCreation = 100
		ReportFL_UCT6R = 31004
		ReportGA_DOL4N = 31005
		ReportHI_UCB6 = 31006
		ReportIA_655300 = 31007
		ReportIL_UI1263 = 31008
		ReportIL_UI340 = 31009
		ReportIN_UC1 = 31010
		ReportIN_UI01_1 = 31011
		ReportKS_KCNS100 = 31012
		ReportKY_UI3 = 31013
		ReportMA_1700HI = 31014
		ReportMA_Form1 = 31015
		ReportMetroB = 31016
		ReportMetroD_2 = 31017
		ReportMetroF = 31018
		ReportMI_UIA1216_2 = 31019
		ReportMI_UIA1316_2 = 31020
		ReportMI_UIA1316_4 = 31021
		ReportMO_4102 = 4102
		ReportMO_UC800c_adjustments = 31022
		ReportMT_MW990 = 31023
		ReportNJ_UIDI8_18 = 31024
		ReportNoteRc = 31025
		ReportNY_NYS45 = 31026
		ReportOH_IT725 = 31027
		ReportOK_OES3 = 31028
		ReportOR_OROQ = 31029
		ReportOR_OUTQ = 31030
		ReportPA_UC2 = 31031
		ReportPA_UC2A = 31032
		ReportRI_TX17 = 31033
		ReportSC_UCE120 = 31034
		ReportSelection = 2001
		ReportSelection_2003 = 2027
		ReportStackCover = 31036
		ReportStackSelect = 31037
		ReportTN_LB0456 = 31038
		ReportTN_LB0456_2 = 31039
		ReportTX_C3 = 31040
		ReportTX_StateUI = 31041
		ReportTX_UI_Form27 = 31042
		ReportTX_UI_Form30 = 31043
		ReportUT_UnempReport_Trans = 31044
		ReportWA_5208 = 5208
		ReportWA_IIF = 31045
		ReportWI_UCF101 = 31046
		ReportWI_UCF102 = 31047
		ReqToPrintChecks = CM_User0
		ResourceNotes = OT_RcNotes
		ResourceSetup = OT_RcSetup
		ResourceWorksheet = 31051
		Retire = DN_Retirement
		RI_TX17 = TX_RI_TX17
		RI_UI_0045 = 45
		RLS1 = 31054
		RM_Billing = 31055
		RM_PyProcess = 31056
		rp0321_memo_invoice = 31057
		rp0803a_contract_supplily = 31059
		rp0803b_contract_personal = 31060
		rp10101 = 31061
		rp10200 = 31062
		rp10201 = 31063
		rp11000 = 11000
		rp11001 = 11001
		rp11002 = 11002
		rp1105_employ_change_A = 31067
		rp1106_zerti_Rege_Pers = 31068
		rp1107_zerti_unit_Rot = 31069
		rp1108_zerti_pers = 31070
		rp1109_personal_stamm_1_3_4 = 31071
		rp1120 = 1120
		rp1136 = 1136
		rp1215_professional_bewerbung = 31075
		rp1216 = 1216
		rp1216_professional_eintritt = 31077
		rp1225_bedarf_anmelden = 31078
		rp1226 = 1226
		rp1226_bedarf_angemeldet = 31080
		rp1230 = 1230
		rp1230_bedarf_ersatz_bestellung = 31082
		rp1231_betreuungs_bestellung = 31083
		rp1232_betreuungs_bestellungen_Gesamt = 31084
		rp1235 = 1235
		rp1236 = 1236
		rp1245 = 1245
		rp1245_Rai_Member_Assessment = 31088
		rp1255 = 1255
		rp1260 = 1260
		rp1261 = 1261
		rp1270 = 1270
		rp1270_bewohner_abtreten = 31093
		rp1280 = 1280
		rp1280_Ptl_bewilligung = 31095
		rp1295 = 1295
		rp1300_bewohner_stammankommen = 31097
		rp1305_Personaleinsatz = 31098
		rp1306_tages_Einsatzplanung = 31099
		rp1308 = 1308
		rp1308_tages_einsatzplanung_Liste = 31101
		rp1310_Ptl_Leistungsuebersicht_brutto = 31102
		rp1311 = 1311
		rp1311_Ptl_Leistungsuebersicht_netto = 31104
		rp1320 = 1320
		rp1320_Immobilien_Verwaltung = 31106
		rp1326 = 1326
		rp1330 = 1330
		rp1330_Ptl_Leistungsuebersicht_Total_Monat_Betrag = 31109
		rp1345 = 1345
		rp1345_mutationen = 31111
		rp1365_bew_bezeichnung = 31112
		rp1366 = 1366
		rp1366_bewohner_gruppe = 31114
		rp1375 = 1375
		rp1375_leistungs_gruppe = 31116
		rp1385 = 1385
		rp1390 = 1390
		rp1390_Mutationen_mit_alter = 31119
		rp1395 = 1395
		rp1396 = 1396
		rp1397 = 1397
		rp1400 = 1400
		rp1401 = 1401
		rp1415 = 1415
		rp1415_Akt_Zuordnung = 31126
		rp1420_Rai_planung = 31127
		rp1425_Rai_controlling_Mwp = 31128
		rp1426 = 1426
		rp1430 = 1430
		rp1440_Pat_kontakt_plan = 31131
		rp1441 = 1441
		rp1441_Pat_kontakt_zuordnung = 31133
		rp1455 = 1455
		rp1460 = 1460
		rp1461 = 1461
		rp1462 = 1462
		rp2007 = 31138
		rp2008 = 31139
		rp2015 = 31140
		rp2032_Akt_Planung_Details = 31141
		rp2100_vaccination_data = 31142
		rp21255 = 21255
		rp21425 = 21425
		rp21426 = 21426
		rp2200_10180_check = CheckOnPlainPaper
		rp2500_bedarf_angemeldet_Gesamt = 31147
		rp2501_bewohner_abgetreten = 31148
		rp2505_Mutationen = 31149
		rp2506_Leistungs_gruppe = 31150
		rp2507_Rai_controlling_Mwp = 31151
		rp2509_Pflege_Diagnose = 31152
		RP__AP_SCHEDULE_DD = 31153
		RP__AP_SCHEDULE_DD_QUARTERLY = 31154
		RP__AP_SCHEDULE_PUTA = 31155
		RP__GL_TRANS_REPORT_CK_DT = 31156
		RP__GL_TRANS_REPORT_CK_NO = 31157
		RP__GOVT_REPORT = 31158
		RP__PR_SCHEDULE_DD = 31159
		RP__PR_SCHEDULE_DD_QUARTERLY = 31160
		RP__PR_SCHEDULE_DD_SUTA_QUARTERLY = 31161
		RP__PR_SCHEDULE_PUTA = 31162
		RP_CK_TAX_LIST_PUTA_GROUP = 31163
		RP_CK_TAX_LIST_PUTA_STATE = 31164
		RP_CK_TAX_LIST_WH_GROUP = 31165
		RP_CK_TAX_LIST_WH_STATE = 31166
		RP_MM_CO_CA = 31167
		RP_MM_CO_IA_C = 31168
		RP_MM_CO_IA_C_Mass = 31169
		RP_MM_CO_IA_V_MO_Smf = 31170
		RP_MM_CO_IA_V_NJ = 31171
		RP_MM_CO_IA_V_OH = 31172
		RP_MM_CO_IA_V_PA = 31173
		RP_MM_CO_MO = 31174
		RP_MM_CO_MO_Smf = 31175
		RP_MM_CO_VA = 31176
		rpAB_AbsencesPD = DP_User2_1099
		rpAB_AccrualsPD = DP_User3_1099
		rpAB_DailyAbsences = DP_User0_1099
		rpAB_EmpAccruals = DP_User1_1099
		rpBL_Detail = PD_Summary_1099
		rpBL_Summary = PD_Totals_1099
		rpBL_Vouchers = PD_Records_1099
		rpCD_ByEmployee = SM_ByEmployee0
		rpCD_ByEmployeeDetail = SM_ByEmployee1
		rpCD_ByRecipient = SM_ByRecipient0
		rpCD_ByRecipientDetail = SM_ByRecipient1
		rpCD_CreditDebitPrev = DN_Retirement
		rpCD_CreditDebits = DN_LiabilityByDed
		rpCD_CreditDebitsPD = PD_Deposit
		rpCD_Garnish = SM_User0_1099
		rpCD_Garnish_Summary = SM_Overview_1099
		rpCD_GarnishDetail = SM_User1_1099
		rpCD_Loans = CM_User0_1099
		rpCD_Loans_Summary = CM_Overview_1099
		rpCD_LoansDetail = CM_User1_1099
		rpCD_Schedule = DN_LiabilityByDpo
		rpCD_SpclProject = DP_User5
		rpCD_SpclProject_DetailStatus = DP_User5_1099
		rpCD_SpclProject_Summary = DP_User4
		rpCD_SpclProjectDetail = DP_User4_1099
		rpCK_BankEFT = PD_Deposit_1099
		rpCK_CheckRegister = PD_Records
		rpCK_CheckRegisterPD = PD_CheckRegister
		rpCK_CheckRegisterSummary = PD_Summary
		rpCK_ChecksByEmployee = PD_Details
		rpCK_ChecksByRecipient = PD_Details_1099
		rpCK_DirectDeposit = 2211
		rpCK_DirectDeposit_Auths = 2212
		rpCK_ManualChecks = SM_User3_1099
		rpCK_ReconciledCleared = 2214
		rpCK_ReconciledOutstanding = 2215
		rpCK_SymPayrollCheckStatus = 2216
		rpCK_VoidedChecks = CM_User3_1099
		rpCM_Overview = CM_Overview_1099
		rpCM_User0 = CM_User0_1099
		rpCM_User1 = CM_User1_1099
		rpCM_User2 = CM_User2_1099
		rpCM_User3 = CM_User3_1099
		RpCo_LabelS = MC_CoLabels
		rpCON_941 = 949
		rpCON_AuxLiability = 11001
		RpCON_Form940 = 11000
		RpCON_Form940EZ = 11001
		RpCON_Form941 = 11002
		rpCON_Quarterly = 12007
		RpCON_StateUI = 12000
		RpCON_StateWageList = 12001
		RpCON_StateWH = 12002
		rpCON_SymContribAmend = 12000
		rpCON_SymContribLiability = 11000
		rpCON_SymContribLiabilityStatus = 11002
		rpCON_SymContribTransmittalAmend = 12001
		rpCON_SymDacPension_Amend_Deduction = 12002
		rpCountySIT = 31203
		rpDP_Department = DP_DepartmentOverview_1099
		rpDP_JobCode = DP_JobCodeOverview_1099
		rpDP_User0 = DP_User0_1099
		rpDP_User1 = DP_User1_1099
		rpDP_User2 = DP_User2_1099
		rpDP_User3 = DP_User3_1099
		rpDP_User4 = DP_User4_1099
		rpDP_User5 = DP_User5_1099
		rpEM_CostCenters = DP_User0
		rpEM_DeductionSummary = SM_TaxDed
		rpEM_EmDistrib = SM_Income
		rpEM_GroupDetail = SM_User1
		RpEm_LabelS = MC_EmLabels
		rpEM_labor_distribution = TM_Summary
		rpEM_labor_distribution_pd = TM_DailyDetail
		rpEM_Leave = SM_User2
		rpEM_LeaveSummary = SM_User3
		rpEM_Overview = SM_Overview
		rpEM_Payroll = PD_Totals
		rpEM_postTransactional = OT_EmNotes
		rpEM_preTransactional = OT_EmSetup
		rpEM_RtwSummary = SM_User5
		rpEM_speciality_cost_distribution = DP_User1
		rpEM_VacationSummary = SM_User4
		rpEM_YrSummary = SM_User0
		rpEmReview = LV_Details
		rpEmW4_Statuses = SM_User2_1099
		rpEx_Log = MC_ExLog
		rpFormAdpt_t = 31224
		rpFormAdptFll = 31225
		rpFormMmark_t = 31226
		rpFormSalaryHist = 31227
		rpFormW2 = 31228
		rpGL_AccountDetail = PD_GeneralLedger_Dept
		rpGL_AccountSummary = PD_GeneralLedger
		rpGL_Accruals = CM_Income
		rpGL_AccrualsDetail = CM_TaxDed
		rpGL_ContribDetail = CM_User0
		rpGL_ContribSummary = CM_Overview
		rpGL_DeptDetail = DP_JobCodeOverview
		rpGL_DeptSummary = DP_DepartmentOverview
		rpGL_LaborDetail = DP_User3
		rpGL_LaborSummary = DP_User2
		rpGL_PostedJournalEntries = CM_User1
		rpGL_PostedJournalEntriesDetail = CM_User2
		rpGL_Reversals = CM_User5
		rpGL_ReversalsDetail = CM_User2_1099
		rpGL_unPosted_JEDetail = CM_User4
		rpGL_unPosted_JEItems = CM_User3
		rpGRAFORD_ExportCheckRegister = 31245
		rpGRAFORD_ExportDeposit = 31246
		RpJ1099Benefit = 31247
		RpJ1099Check = 31248
		RpJ1099CheckIrv = 31249
		RpJ1099Deduction = 31250
		RpJ1099DirectDeposit = 31251
		RpJ1099Earning = 31252
		RpJ1099Employee = 31253
		RpJ1099ReimApAmount = 31254
		RpJ1099ReimApDist = 31255
		RpJBenefit = 31256
		RpJCheck = 31257
		RpJCheckIrv = 31258
		RpJDeduction = 31259
		RpJDirectDeposit = 31260
		RpJEarning = 31261
		RpJEmployee = 31262
		rpLabels = 31263
		RpMC_Ex = MC_ExLog
		rpLayout = [Global]
		rpLV_Summary = LV_SummaryReports
		rpMiscForm = 31265
		RpMM_AL_XmitForm = 2517
		RpMM_CA_DE166 = 2518
		RpMM_MD_XmitForm = 2519
		RpMM_NC_XmitForm = 2520
		RpMM_NY_NYS202 = 2521
		RpMM_TX_T1W = 2522
		RpMM_VA_VECMM101 = 2523
		rpMN_AddressList = MN_AddressList_1099
		rpMN_BirthdayList = MN_BirthDayList_1099
		rpMN_Terminated = MN_Terminated_1099
		rpMN_User0 = MN_User0_1099
		rpMN_User1 = MN_User1_1099
		rpMN_User2 = MN_User2_1099
		rpMN_User3 = MN_User3_1099
		rpOT_Abbreviations = OT_Abbreviations
		rpOT_CoAddress = OT_CoAddress
		rpOT_CoList = OT_CoList
		rpOT_CoNotes = OT_CoNotes
		rpOT_RcNotes = OT_RcNotes
		rpOT_RcSetup = OT_RcSetup
		RpPM_PayrollAccrualDetail = PD_PayDates_1099
		rpPR_940e = 31267
		rpPR_941e = 31268
		rpPR_Quarterly = 31269
		RpRc_LabelS = MC_RcLabels
		rpRC_postTransactional = OT_RcNotes
		rpRC_preTransactional = OT_RcSetup
		rpSM_ByRecipient0 = SM_ByRecipient0
		rpSM_ByRecipient1 = SM_ByRecipient1
		rpSM_Overview = SM_Overview_1099
		rpSM_User0 = SM_User0_1099
		rpSM_User1 = SM_User1_1099
		rpSM_User2 = SM_User2_1099
		rpSM_User3 = SM_User3_1099
		RpStackCoverSheet = MC_StackCover
		rpTaxableTips = 31274
		rpTaxableTipsAutoAllocate = 31275
		RpTM = Timesheet
		rpTM_Certified_ProjSel = TM_CertifiedPayroll
		rpTM_CertifiedByEmployee = TM_EmployeeDetail
		rpTM_CertifiedWorkSummary = DP_DepartmentOverview_1099
		rpTM_PrevailingRateSummary = DP_JobCodeOverview_1099
		RpTs = 31277
		rpTX_1096 = TX_US_Form1096
		rpTX_1099DIV = TX_US_Form1099DIV
		rpTX_1099INT = TX_US_Form1099INT
		rpTX_1099MISC = TX_US_Form1099MISC
		rpTX_1099R = TX_US_Form1099R
		rpTX_940_Worksheet1 = TX_US_Form940
		RpTX_941_RecapEmployment = 1610
		rpTX_941_Worksheet1 = TX_US_Form941
		RpTX_944 = 950
		rpTX_945 = TX_US_Form945
		RpTX_AL_UCCR4 = 1612
		rpTX_AuxByEmployee = TX_Aux_SubjectWagesByEmployee
		rpTX_AuxLiability = TX_Aux_FICARecap
		rpTX_AuxLiabilityPeriodic = TX_Aux_SubjectWages
		rpTX_AuxLiabilityTransmittal = TX_Aux_ExcessTips
		rpTX_AuxSel = TX_AuxReports
		rpTX_AuxTax_Transmittal = TX_WA_5208
		rpTX_AuxTax_TransmittalDetail = TX_WA_IIF
		RpTX_AX_UC018 = 1620
		RpTX_CA_DE6 = 1621
		RpTX_CA_DE7 = 1622
		RpTX_CA_DE88 = 1623
		RpTX_CO_UITR1 = 1624
		RpTX_CT_941 = 952
		RpTX_DC_UC30 = 1625
		RpTX_ExcessTips = 1626
		RpTX_FICARecap = 1627
		RpTX_FL_UCT6 = 1628
		RpTX_Form1096 = TX_US_Form1096
		rpTX_Form1096_Sel = TX_US_Form1096
		rpTX_Form1099INT_Sel = TX_US_Form1099INT
		rpTX_Form1099MISC_Sel = TX_US_Form1099MISC
		rpTX_Form1099NEC_Sel = 1633
		rpTX_Form1099R_Sel = TX_US_Form1099R
		rpTX_FormW2_Sel = TX_US_FormW2
		rpTX_FUTA = TX_US_FUTA
		RpTX_GA_DOL4NII = 1637
		RpTX_HI_UCB6 = 1638
		RpTX_IA_655300 = 1639
		RpTX_IL_UI340 = 1640
		RpTX_KY_UI3 = 1641
		RpTX_LA_ES4c = 1642
		RpTX_LocalAll = TX_LocalCombined
		rpTX_LocalAmended = TX_LocalByEmployeeWithAddress
		rpTX_LocalLiability = TX_LocalCombined
		rpTX_LocalLiabilityPeriodic = TX_LocalWH
		rpTX_LocalSel = TX_LocalReports
		RpTX_LocalTax = TX_LocalByEmployee
		RpTX_LocalTaxA = TX_LocalByEmployeeWithAddress
		RpTX_LocalWH = TX_LocalWH
		RpTX_LocEmp = 1651
		RpTX_LocEmpWithAddress = 1652
		RpTX_LocWH = 1653
		RpTX_MA_1700HI = 1654
		RpTX_MA_Form1 = 1655
		RpTX_MD_OUI15 = 1656
		RpTX_MD_OUI16 = 1657
		RpTX_MN_MDES1 = 1658
		RpTX_MN_MDES1D = 1659
		RpTX_MO_MODES47 = 1660
		RpTX_MT_MTQ = 1661
		RpTX_NC_UI101 = 1662
		RpTX_NH_DES200 = 1663
		RpTX_NJ_927 = 927
		RpTX_NV_NUCS4072 = 1664
		RpTX_NY_NYS45 = 1665
		RpTX_OH_JFS6611 = 1666
		RpTX_OK_OES3 = 1667
		RpTX_OR_FormOQ = 1668
		RpTX_PA_UC2 = 1669
		RpTX_PA_UC2A = 1670
		RpTX_RI_TX17 = 1671
		RpTX_SC_UCE120 = 1672
		RpTX_SD_UID21 = 1673
		RpTX_StateApprenticeshipTrainingReport = TX_WI_UC101A
		RpTX_StateCombinedPayrollTaxOr = TX_OR_FormOQ
		RpTX_StateContributionReport = TX_SD_UID21
		RpTX_StateContributionReportPa = TX_PA_UC2
		RpTX_StateDeptOfDevelopmentalServices = TX_CA_DE6
		RpTX_StateDirectSpecialTax = TX_StateWageList
		RpTX_StateEmployerAccidentFund = TX_WA_5208
		RpTX_StateEmployerDietHistory = TX_VA_FC20
		RpTX_StateEmployersContributionsAndIncomeReport = TX_IA_655300
		RpTX_StateEmployerStateStatement = TX_NH_DES200
		RpTX_StateEmployersWithholdingStatementReconciliation = TX_HI_UCB6
		RpTX_StateEmployersWithholdingStatementReconciliationLa = TX_LA_ES4
		RpTX_StateEmployerUiStatement = TX_GA_DOL4NII
		RpTX_StateEmployerWitholdingTax = TX_StateWH
		RpTX_StateEmploymentSecurityTaxReturn = TX_NV_NUCS4072
		RpTX_StateEmploymentTaxReturnMa = 1689
		RpTX_StateEmplUnempSwf = TX_FL_UCT6
		RpTX_StateEmplUnempSwfAr = TX_FL_UCT6_Test
		RpTX_StateEnterpriseReinvestmentFee = TX_MT_MTQ
		RpTX_StateEsa = TX_AL_UCCR4   ' clsRpTX_State.GetIdentifiers: a state's entries after its generic reports are its forms in form-number order
		RpTX_StateEstimatedForm1Vpv1 = TX_NC_UI101
		RpTX_StateIncomeTaxAl = TX_AL_UCCR4A
		RpTX_StateIncomeTaxAz = TX_AZ_UC020
		RpTX_StateIncomeTaxCa = TX_CA_DE7
		RpTX_StateIncomeTaxCo = TX_CO_UITR1a
		RpTX_StateIncomeTaxCt = TX_CT_941
		RpTX_StateIncomeTaxNy = TX_NY_NYS45
		RpTX_StateJobTraining = TX_AZ_UC018
		RpTX_StateNewEmployer = TX_VA_FC21
		RpTX_StateQuarlyContributionReport = TX_MN_MDES1
		RpTX_StateQuarterlyReportOfContribPayable = TX_WI_UC101
		RpTX_StateQuarterlyTaxReturnOh = TX_OH_JFS66111
		RpTX_StateQuarterlyWageDetailReport = TX_MI_UIA1017
		RpTX_StateReconcilationOfWithholdings = TX_MN_MDES1D
		RpTX_StateReconciliationReportOfIncomeTaxWithheld = TX_IL_UI340
		RpTX_StateReportableTaxableCompensation = TX_WI_UC7823
		RpTX_StateReportOfDelinquentAccount = TX_TN_LB0851_Test
		RpTX_StateReportOfTotalEmploymentAndWages = TX_TN_LB0456_Test
		RpTX_StateRsf = 1018
		RpTX_StateSchedule = TX_KY_UI3
		RpTX_StateSdf = TX_MA_1700HI
		rpTX_StateSel = TX_StateReports
		RpTX_StateStateEmploymentTaxReturn = TX_TX_C3
		RpTX_StateStateReportOfEmployerContributionsAndEmployees = TX_NJ_927
		RpTX_StateStateReportOfEmployerContributionsAndEmployeesAddSheet = TX_NJ_WR30
		RpTX_StateStateUiSurcharge = TX_MD_UI16
		RpTX_StateStateUnemployemntInsurance = TX_StateUI
		RpTX_StateStation = TX_WA_IIF
		RpTX_StateSubsequentInjuryFund = TX_CA_DE88
		RpTX_StateSummaryOfFundsDueFromEmployers = TX_DC_UC30
		RpTX_StateSumOfAmountsTaxPaidToState = TX_GA_DOL4NI
		RpTX_StateSurchargeReport = TX_MO_MODES47
		RpTX_StateTemporaryDisabilityComposite = TX_RI_TX17
		RpTX_StateTransitTaxOr = TX_OR_ScheduleB
		RpTX_StateUI = 1034
		RpTX_StateVoucher = TX_CO_UITR1
		RpTX_StateVoucherMultipleEr = TX_SC_UCE120
		RpTX_StateVoucherMultipleErsTnudc = TX_TN_LB0851
		RpTX_StateWageDetailOr = TX_OR_Form132
		RpTX_StateWageDetailReportOh = TX_OH_JFS66113
		RpTX_StateWageListing = TX_MD_UI15
		RpTX_StateWageReportOk = TX_OK_OES3
		RpTX_StateWageReportPa = TX_PA_UC2A
		RpTX_StateWH = 1043
		RpTX_StateWhlife = TX_TN_LB0456
		RpTX_StateWorkingTogetherFund = TX_MA_Form1
		RpTX_StateWrrf = TX_MA_WR1
		RpTX_SubjectWages = 1047
		RpTX_SubjectWagesByEmployee = 1048
		rpTX_SymCra = TX_SD_UID21
		rpTX_SymCraDetail = TX_TN_LB0456
		rpTX_SymCraDetail_Api = TX_TN_LB0851
		rpTX_SymCraSummary = TX_TX_C3
		rpTX_SymCraSummary_Api = TX_VA_FC20
		rpTX_SymCraTransmittal = TX_VA_FC21
		rpTX_SymFederalW3 = TX_MD_UI15
		rpTX_SymForm921 = TX_NV_NUCS4072
		rpTX_SymForm921Detail = TX_OK_OES3
		rpTX_SymForm921Transmittal = TX_OR_FormOQ
		rpTX_SymForm925 = TX_NJ_WR30
		rpTX_SymForm940 = TX_US_Form940
		rpTX_SymForm940Detail = TX_US_Form940_ExemptList
		rpTX_SymForm941 = TX_US_Form941
		rpTX_SymForm941Detail = TX_MN_MDES1D
		rpTX_SymForm941State = TX_StateWH
		rpTX_SymFormB009 = TX_LocalByEmployee
		rpTX_SymFormUI = TX_StateWageList
		rpTX_SymPenaltiesTransmittalUnBalFiles = TX_LA_ES4
		rpTX_SymPenaltiesWorksheet = TX_IL_UI340
		rpTX_SymPenaltiesWorksheetTransmittal = TX_KY_UI3
		rpTX_SymPenalty9500 = TX_MN_MDES1
		rpTX_SymSs8com = TX_MT_MTQ
		rpTX_SymSS_Transmittal = TX_NC_UI101
		rpTX_SymSS_TransmittalDetail = TX_NJ_927
		rpTX_SymSS_TransmittalDistricts = TX_NH_DES200
		rpTX_SymStateAmended = TX_AZ_UC020
		rpTX_SymStateAnnualRecon = TX_CA_DE7
		rpTX_SymStateAnnualReconDetail = TX_DC_UC30
		rpTX_SymStateDepositSchedule = TX_CA_DE88
		rpTX_SymStateDisability = TX_RI_TX17
		rpTX_SymStateEFTDetail = TX_HI_UCB6
		rpTX_SymStateEFTSummary = TX_GA_DOL4NII
		rpTX_SymStateLiability = TX_AL_UCCR4   ' Process's date-asking group: the remaining names, in the Case's order, are the state list's other forms in form-number order (CA DE-6, CT-941, NY NYS-45, OR Schedule B by their names)
		rpTX_SymStateLiabilityPeriodic = TX_AL_UCCR4A
		rpTX_SymStateNewHires = MN_NewHire
		rpTX_SymStatePenalties = TX_IA_655300
		rpTX_SymStateQtrReturn = TX_OH_JFS66111
		rpTX_SymStateQtrReturn_Api = TX_NY_NYS45
		rpTX_SymStateReconciliation = TX_CT_941
		rpTX_SymStateSUI = TX_StateUI
		rpTX_SymStateTransmittal = TX_AZ_UC018
		rpTX_SymStateUIContrib = TX_PA_UC2
		rpTX_SymStateUIExcess = TX_CO_UITR1
		rpTX_SymStateUIWages = TX_MO_MODES47
		rpTX_SymStateUIWagesDetail = TX_OH_JFS66113
		rpTX_SymStateW2Detail = TX_CO_UITR1a
		rpTX_SymStateW2Summary = TX_FL_UCT6
		rpTX_SymStateW2Transmittal = TX_GA_DOL4NI
		rpTX_SymStateWages = TX_PA_UC2A
		rpTX_SymStateWagesDetail = TX_MI_UIA1017   ' Process's date-asking group, by the form's name: MI wage detail, PA contribution/wages, RI disability, CA annual reconciliation/deposit
		rpTX_SymStateWithholding = TX_OR_ScheduleB
		rpTX_SymStateWithholdingDetail = TX_CA_DE6
		rpTX_SymTransmitt_FormW2_Balanced = TX_WI_UC101A
		rpTX_SymTransmitt_FormW2_Summary = TX_FL_UCT6_Test
		rpTX_SymTransmitt_FormW2_Unbalanced = TX_WI_UC7823
		rpTX_SymW2c = TX_OR_Form132
		rpTX_SymW2cDetail = TX_SC_UCE120
		rpTX_SymW3Detail = TX_MD_UI16
		rpTX_SymWageHistory = TX_US_Form940_WageList
		rpTX_SymWageHistoryDetail = TX_WI_UC101
		rpTX_SymYTDLiability = TX_LiabilityByDpo
		rpTX_SymYTDLiability_Pd = TX_LiabilityByTax
		rpTX_SymYTDLiability_Qtr = 1125
		RpTX_TN_LB0456 = 1126
		RpTX_TX_C3 = 1127
		RpTX_VA_FC20 = 1128
		RpTX_WA_5208 = 5209
		RpTX_WA_IIF = 1129
		RpTX_WageList = 1134
		RpTxPlus_FL_UCT6 = 31278
		RpTxPlus_StateUI = 31279
		RpTxPlus_StateWH = 31280
		RpTxPlus_TN_LB0456 = 31281
		RpTxPlus_TN_LB0456A = 31282
		RpTxPlus_WageList = 31283
		RpTXStateUI = TX_StateUI
		RpTXStateWageList = TX_StateWageList
		rpTXStateWH = TX_StateWH
		rpUIAZ = 31287
		rpUIIL = 31288
		RX_1096 = TX_US_Form1096
		RX_1099DIV = TX_US_Form1099DIV
		RX_1099INT = TX_US_Form1099INT
		RX_1099MISC = TX_US_Form1099MISC
		RX_1099R = TX_US_Form1099R
		RX_RecapReport = TX_Aux_FICARecap
		RX_SubWageEmplReport = TX_Aux_SubjectWagesByEmployee
		RX_SubWageReport = TX_Aux_SubjectWages
		SA_ExcessTipsReport = TX_Aux_ExcessTips
		SA_QT_FORM_Laser = 31298
		SA_QT_Laser = 31299
		SA_SO_FORM_Laser = 31300
		SA_SO_Laser = 31301
		Sales1_3 = 2040
		Sales4 = 2050
		SATax1099DepTy = TX_LiabilityByDpo_1099
		SATax1099Liab = TX_LiabilityByTax_1099
		SATax1099Status = TX_Status_1099
		SATaxDepTy = TX_LiabilityByDpo
		SATaxLiab = TX_LiabilityByTax
		SATaxStatus = TX_Status
		SC_CT = 31310
		SC_DOL3 = 31311
		SC_R17 = 31312
		SC_UCE120 = TX_SC_UCE120
		SC_UI = 31314
		SC_UI_205 = 205
		scCompAddressSheet = OT_CoAddress
		scCompList = OT_CoList
		scCompNotes = OT_CoNotes
		scCsNotes = OT_RcNotes
		scCsSetup = OT_RcSetup
		scEmplNotes = OT_EmNotes
		scEmplSetup = OT_EmSetup
		Schedule16 = 31322
		Schedule17 = 31323
		Schedule3 = 31324
		Schedule3Total = 31325
		Schedule6 = 31326
		Schedule6Total = 31327
		Schedule7A = 31328
		Schedule7B = 31329
		Schedule7C = 31330
		Schedule8 = 31331
		Schedule8E = 31332
		Schedule8ESummary = 31333
		ScheduleD = 31334
		ScheduleH = TX_US_ScheduleH
		ScheduleI = 31336
		ScheduleI_Total = 31337
		ScheduleL = 31338
		ScheduleT1 = 31339
		SD_UID21 = TX_SD_UID21
		SelectBatch = 31341
		SelectBatchPa = 31342
		Selective = DefaultReport
		SemiMonthly = SM_Overview
		SemiMonthlyByEmployee0 = SM_ByEmployee0
		SemiMonthlyByEmployee1 = SM_ByEmployee1
		SemiMonthlyIncome = SM_Income
		SemiMonthlyTaxDed = SM_TaxDed
		SemiMonthlyUser0 = SM_User0
		SemiMonthlyUser1 = SM_User1
		SemiMonthlyUser2 = SM_User2
		SemiMonthlyUser3 = SM_User3
		SemiMonthlyUser4 = SM_User4
		SemiMonthlyUser5 = SM_User5
		SendAPIBackupCard = 2032
		SendReports = 2016
		SM = SM_ByRecipient0
		SM_1099_Misc = 381
		SM_ByRecipient01099 = SM_ByRecipient0
		SM_ByRecipient11099 = SM_ByRecipient1
		SM_Contribution = SM_Overview
		SM_DentalIns = SM_User5
		SM_DetailsByEmployee0 = 386
		SM_DetailsByEmployee1 = 387
		SM_EmployerFica = SM_Overview_1099
		SM_EmployerHealth = SM_User1_1099
		SM_EmployerMed = SM_User0_1099
		SM_EmployerMedicare = SM_User2_1099
		SM_EmployerPenalty = SM_User3_1099
		SM_EmployerPenalty2 = SM_ByRecipient0
		SM_ePay_PayReport = 394
		SM_ePay_WHTReport = 395
		SM_HealthSupp = SM_User4
		SM_HSA = SM_ByEmployee1
		SM_Overview1099 = SM_Overview_1099
		SM_Pension = SM_TaxDed
		SM_Smallpox = SM_User3
		SM_SNP = SM_ByRecipient1
		SM_SSTips = SM_User2
		SM_Tips = SM_User1
		SM_User01099 = SM_User0_1099
		SM_User11099 = SM_User1_1099
		SM_User21099 = SM_User2_1099
		SM_User31099 = SM_User3_1099
		SM_VisionIns = SM_ByEmployee0
		SM_Wages = SM_Income
		SM_Weeks = SM_User0
		SocialSecBase_ChinginDaysByFirmPersonGroup_2302 = 2302
		South_Carolina_W2_Magnetic_Media_Report = 31358
		Sp_Labels = CoLabels
		SpLS1 = 31360
		SS18 = 31361
		ST_TaxWithRep = CON_StateWH
		ST_UnemReport = CON_StateUI
		ST_UnemWageLst = CON_StateWageList
		ST_V_TaxWithRep = TX_StateWH
		ST_V_UnemReport = TX_StateUI
		ST_V_UnemWageLst = TX_StateWageList
		StackSet = 31368
		State_UI = TX_StateUI
		State_UI_Hawaii = 31370
		State_UI_Indiana = 31371
		State_UI_Louisiana = 31372
		State_UI_NewJersey = 31373
		State_UI_Texas = 31374
		State_WageListLW = TX_StateWageList
		State_WH = TX_StateWH
		StateQuartReturn = 31377
		StateTaxes_AR4E = 31378
		StateTaxes_ARW2 = 31379
		StateTaxes_CAW2 = 31380
		StateTaxes_DE_9C = 31381
		StateTaxes_File_W2 = 31382
		StateTaxes_KSW2 = 31383
		StateTaxes_MOW2 = 31384
		StateTaxes_NCW2 = 31385
		StateTaxes_NDW2 = 31386
		StateTaxes_NJW2 = 31387
		StateTaxes_NYW2 = 31388
		StateTaxes_SCW2 = 31389
		StateTaxes_TNW2 = 31390
		StateTaxes_TXW2 = 31391
		StateUI = 31392
		StateWH = 31393
		StatisticsComparison = 116
		STWVacation = 31396
		Subject = TX_Aux_SubjectWagesByEmployee
		Sum1099Arear = 31398
		Sum1099Ck = 31399
		Sum1099Com = 31400
		Sum1099Ddt = 31401
		Sum1099E = 31402
		Sum1099EDif = 31403
		SumAdjustments = SM_TaxDed
		SumAdjustments1099 = SM_User2_1099
		SumArear = 31406
		SumBen = 31407
		SumCheckByCheck = SM_User2
		SumCk = 31409
		SumCoPaidTaxes = SM_ByEmployee1
		SumCoTotals = SM_Income
		SumCoTotals1099 = SM_User1_1099
		SumD = SM_TaxDed
		SumD1099His = 31414
		SumDeductionsRetirement = DN_Retirement
		SumDHis = 31416
		SumE = SM_Income
		SumEDiff = 31418
		SumEe = 31419
		SumHrly = 31420
		SummaryCoCheck1099 = SM_User0_1099
		SummaryCoCheck1099ByEmployee = SM_ByRecipient0
		SummaryCoCheck1099Form = SM_User3_1099
		SummaryCombined1099 = SM_Overview_1099
		SummaryEmail = CK_Email
		SummaryOnPlainPaper = CK_Summary
		SummPrinting = CK_Summary
		SumPayBreakdown = SM_User0
		SumPayroll = SM_Overview
		SumPayrollByEmployee = SM_ByEmployee0
		SumRegisters = SM_User3
		SumRegisters1099 = SM_ByRecipient1
		SumTaxByEmployee = TX_Aux_SubjectWagesByEmployee
		SumTaxFree = SM_User1
		SumTaxFreeAdjustments = SM_User4
		SumTaxSummary = TX_Aux_SubjectWages
		Tax940 = TX_US_Form940
		Tax940ExemptList = TX_US_Form940_ExemptList
		Tax940Summary = TX_US_Form940EZ
		Tax940WageList = TX_US_Form940_WageList
		Tax941 = TX_US_Form941
		Tax943 = TX_US_Form943
		Tax944 = TX_US_Form944
		SumTipsAdjustments = SM_User5
		TaxAccountsAll = TX_LiabilityByTax_1099
		TaxAccountsPs = TX_LiabilityByDpo_1099
		TaxBills = 450
		TaxBillsPaid = 402
		TaxDepDedList = MC_PmtList
		TaxExcessTips = TX_Aux_ExcessTips
		TaxFederal1096 = TX_US_Form1096
		TaxFederal945 = TX_US_Form945
		TaxFICARecap = TX_Aux_FICARecap
		TaxForms1096 = 31454
		TaxForms1099MISC = 31455
		TaxForms1099NEC = 31456
		TaxLocalCombined = TX_LocalCombined
		TaxLocalReport = TX_LocalByEmployeeWithAddress
		TaxLocalSummary = TX_LocalByEmployee
		TaxLocalWH = TX_LocalWH
		TaxMMTx940 = TX_US_Form940
		TaxMMTx940S = TX_US_Form940EZ
		TaxMMTx941 = TX_US_Form941
		TaxMMTx943 = TX_US_Form943
		TaxMMTx944 = TX_US_Form944
		TaxMMTx945 = 31466
		TaxMMTxFormW3 = 31467
		TaxMMTxState_AL_CR4 = TX_AL_UCCR4   ' Generate_Final: the form number each case's comment gives
		TaxMMTxState_AL_CR4A = TX_AL_UCCR4A
		TaxMMTxState_AZ_UC018 = TX_AZ_UC018
		TaxMMTxState_AZ_UC020 = TX_AZ_UC020
		TaxMMTxState_CA_DE6 = TX_CA_DE6
		TaxMMTxState_CA_DE7 = TX_CA_DE7
		TaxMMTxState_CA_DE88 = TX_CA_DE88
		TaxMMTxState_CO_941 = TX_CO_UITR1
		TaxMMTxState_CT_941 = TX_CT_941
		TaxMMTxState_DC_UC30 = TX_DC_UC30
		TaxMMTxState_FL_UCT6 = TX_FL_UCT6_Test
		TaxMMTxState_GA_WR30 = TX_FL_UCT6
		TaxMMTxState_HI_UC1 = TX_GA_DOL4NII
		TaxMMTxState_IA_655300 = TX_IA_655300
		TaxMMTxState_IL_UI340 = TX_IL_UI340
		TaxMMTxState_IN_5108 = TX_HI_UCB6
		TaxMMTxState_KY_UI3 = TX_KY_UI3
		TaxMMTxState_LA_ES4 = TX_LA_ES4
		TaxMMTxState_MA_1700HI = TX_MA_1700HI
		TaxMMTxState_MA_Form1 = TX_MA_Form1
		TaxMMTxState_MA_WR1 = TX_MA_WR1
		TaxMMTxState_MA_WR30 = TX_MA_HIList
		TaxMMTxState_MD_Form1 = TX_MD_UI15
		TaxMMTxState_MD_OUI16 = TX_MD_UI16
		TaxMMTxState_MI_UA1017 = TX_MI_UIA1017
		TaxMMTxState_MN_941 = TX_MN_MDES1
		TaxMMTxState_MO_941 = TX_MO_MODES47
		TaxMMTxState_MS_941 = TX_MN_MDES1D
		TaxMMTxState_MT_UC = TX_MT_MTQ
		TaxMMTxState_NC_941 = TX_NC_UI101
		TaxMMTxState_ND_941 = TX_NH_DES200
		TaxMMTxState_NJ_NJ92 = TX_NJ_927
		TaxMMTxState_NJ_WR30 = TX_NJ_WR30
		TaxMMTxState_NY_NYS45 = TX_NY_NYS45
		TaxMMTxState_OH_JFS66111 = TX_OH_JFS66111
		TaxMMTxState_OK_OES3 = TX_OK_OES3
		TaxMMTxState_OR_FormOQ = TX_OR_FormOQ
		TaxMMTxState_PA_W3 = TX_NV_NUCS4072
		TaxMMTxState_RI_941 = TX_PA_UC2
		TaxMMTxState_SC_UCE120 = TX_SC_UCE120
		TaxMMTxState_SD_941 = TX_RI_TX17
		TaxMMTxState_TN_LB0456 = TX_TN_LB0456_Test
		TaxMMTxState_TN_LB0851 = TX_TN_LB0851_Test
		TaxMMTxState_TX_941 = TX_SD_UID21
		TaxMMTxState_UT_941 = TX_TN_LB0456
		TaxMMTxState_VA_FC20 = TX_VA_FC20
		TaxMMTxState_VT_941 = TX_TX_C3
		TaxMMTxState_WA_5208 = TX_WA_5208
		TaxMMTxState_WA_IIF = TX_WA_IIF
		TaxMMTxState_WA_UC1027 = TX_WI_UC101
		TaxMMTxState_WV_941 = TX_WI_UC101A
		TaxPtStateUI = 12000
		TaxPtStateWageList = 12001
		TaxPtStateWH = 12002
		TaxPtTx940 = 11000
		TaxPtTx940S = 11001
		TaxPtTx941 = 11002
		TaxScheduleH = TX_US_ScheduleH
		TaxReturn = 1106
		TaxState_CT_941 = TX_CT_941
		TaxState_TN_RF1 = TX_TN_LB0851_Test
		TaxStateAl_CR4 = TX_AL_UCCR4
		TaxStateAl_CR4A = TX_AL_UCCR4A
		TaxStateAz_UC018 = TX_AZ_UC018
		TaxStateAz_UC020 = TX_AZ_UC020
		TaxStateCa_DE6 = TX_CA_DE6
		TaxStateCa_DE7 = TX_CA_DE7
		TaxStateCa_DE88 = TX_CA_DE88
		TaxStateCo_1_0004 = TX_CO_UITR1   ' Generate(): own-class cases are their class's form; the clsRpTX_State_XX cases run in the order of the XX page cases (1235 ... 1462)
		TaxStateCo_88_0280 = TX_CO_UITR1a
		TaxStateCt_W1W2 = TX_FL_UCT6
		TaxStateDc_UC30 = TX_DC_UC30
		TaxStateFL_MMREF_1_0408 = TX_FL_UCT6_Test
		TaxStateFl_RT6 = TX_GA_DOL4NI
		TaxStateGa_G7 = TX_GA_DOL4NII
		TaxStateIa_60_5300 = TX_IA_655300
		TaxStateId_30_0090 = TX_HI_UCB6
		TaxStateIl_UI_1_2_3 = TX_IL_UI340
		TaxStateKy_UI3 = TX_KY_UI3
		TaxStateLa_ES4 = TX_LA_ES4
		TaxStateMa_1700HI = TX_MA_1700HI
		TaxStateMa_Form1 = TX_MA_Form1
		TaxStateMa_WR1 = TX_MA_HIList
		TaxStateMa_WR1_1 = TX_MA_WR1
		TaxStateMd_OUI15 = TX_MD_UI15
		TaxStateMd_OUI16 = TX_MD_UI16
		TaxStateMi_UA1017_Rev_0305 = TX_MI_UIA1017
		TaxStateMn_U_023 = TX_MN_MDES1
		TaxStateMn_U_062 = TX_MN_MDES1D
		TaxStateMo_MO_DES_4_7 = TX_MO_MODES47
		TaxStateMt_7_1_2 = TX_MT_MTQ
		TaxStateNc_NCA101 = TX_NC_UI101
		TaxStateNd_EFW2 = TX_NH_DES200
		TaxStateNj_NJ927 = TX_NJ_927
		TaxStateNj_WR30 = TX_NJ_WR30
		TaxStateNv_NUCSRA_061 = TX_OH_JFS66113   ' the Generate-only clsRpTX_State_XX case between NV (1380) and OH JFS-66111 (1386): 1385, whose final step runs inside Generate
		TaxStateNv_UI_Contr_Rep = TX_NV_NUCS4072
		TaxStateNy_NYS45 = TX_NY_NYS45
		TaxStateOh_JFS_66111 = TX_OH_JFS66111
		TaxStateOk_OES_3 = TX_OK_OES3
		TaxStateOr_FormOQ = TX_OR_FormOQ
		TaxStateOr_ScheduleA = TX_OR_Form132
		TaxStateOr_ScheduleB = TX_OR_ScheduleB
		TaxStatePa_UC2A = TX_PA_UC2
		TaxStatePa_UC2B = TX_PA_UC2A
		TaxStateRi_1166 = TX_RI_TX17
		TaxStateSc_UCE120 = TX_SC_UCE120
		TaxStateSd_3 = TX_SD_UID21
		TaxStateTn_LB0456 = TX_TN_LB0456
		TaxStateTn_LB_0852 = TX_TN_LB0456_Test
		TaxStateTx_C3_102 = TX_TN_LB0851
		TaxStateTx_C3_126 = TX_TX_C3
		TaxStateVa_FC20 = TX_VA_FC20
		TaxStateVa_FC21 = TX_VA_FC21
		TaxStateWa_5208 = TX_WA_5208
		TaxStateWa_IIF = TX_WA_IIF
		TaxStateWi_WT_7 = TX_WI_UC101
		TaxStateWv_WV_941E = TX_WI_UC101A
		TaxStateWy_UC = TX_WI_UC7823
		TaxTxLocalByEmployee = 31556
		TaxTxLocalByEmployeeWithAddress = 31557
		TaxTxMMScheduleH = TX_US_ScheduleH
		TaxTxStateUI = TX_StateUI
		TaxTxStateUIByEmployee = 31560
		TaxTxStateWageList = TX_StateWageList
		TaxTxStateWageListByEmployee = 31562
		TaxTxStateWH = TX_StateWH
		TaxTxStateWHByEmployee = 31564
		Tennessee = 31565
		Tennessee_Magnetic_Filing = 31566
		Terminated = MN_Terminated
		Texas = 31568
		Texas_UI_Wage_Report = 31569
		TFAddress_551 = 551
		TFCard_550 = 550
		TFFiscalData_552 = 552
		TimeMetricsByEmployee = TM_EmployeeDetail
		TimeMetricsDaily = TM_DailyDetail
		TimeMetricsImportDates = TM_Dates
		TimeMetricsSummary = TM_Summary
		Timesheet = 31574
		TimesheetPaRecord = 31575
		TimesheetPyRecord = TS_PyRecord
		TM_941Report = TX_US_Form941
		TM_943Report = TX_US_Form943
		TM_944Report = TX_US_Form944
		TM_AuxReport = TX_AuxReports
		TM_DailyDetailReport_2401 = 2404
		TM_EmployeeDetailReport_2402 = 2405
		TM_FormW2Report = TX_US_FormW2
		TM_FormW3Report = TX_US_FormW3
		TM_FUTAReport = TX_US_FUTA
		TM_LiabilitiesByDeposit = TX_LiabilityByDpo
		TM_LiabilitiesByTax = TX_LiabilityByTax
		TM_LocalReport = TX_LocalReports
		TM_ScheduleH = TX_US_ScheduleH
		TM_StateReport = TX_StateReports
		TM_Status = TX_Status
		TM_SummaryHours = TM_Summary
		TmEmployee = TM_EmployeeDetail
		TmProcess = 31578
		TmsEmDedList = 31579
		TmsEmIncList = 31580
		TmsIndustryDirectory = 31581
		TmsRcCmp = 31582
		TmsRcTax = 31583
		TN_LB0456 = TX_TN_LB0456
		TN_LB0456Test = TX_TN_LB0456_Test
		TN_LB0851 = TX_TN_LB0851
		TN_LB0851Test = TX_TN_LB0851_Test
		TN_UI_EFT = 31588
		TowSubjUnempl = 31589
		TowSubjUnemplEmp = 31590
		TrialBalance = 101
		TrialBalanceWks = 1105
		TsDailyDetReport = TM_DailyDetail
		TsDateList = TM_Dates
		TsDetByEmplRep = TM_EmployeeDetail
		TsSummaryReport = TM_Summary
		TsWH347Report = TM_CertifiedPayroll
		Tx1096S = 31598
		TX1099 = 31599
		Tx1099541 = 31600
		Tx1099D = 31601
		Tx1099S = 31602
		TX940 = TX_US_Form940
		TX941 = TX_US_Form941
		TX941C = 31605
		TX941PR = 31606
		TX941S = 31607
		TX941SI = 31608
		TX943 = TX_US_Form943
		TX9Local_RW = 31610
		TX9MRW1 = 31611
		TX9MRW2 = 31612
		TX9NYNR1 = 31613
		TX9Special = 31614
		TX9VANC1 = 31615
		TX_941_Coefficients = 1135
		TX_Aux_Control = TX_Aux_ExcessTips
		TX_C3 = TX_TX_C3
		TX_C34 = TX_TX_C3
		TX_CA_UI = 1147
		TX_CO_UI = 1148
		TX_CO_UIFile = 1149
		TX_CO_UIList = 1150
		TX_CT_UI = 1151
		TX_DE_UI = 1152
		TX_Detail = TX_Status_1099
		TX_Due_by_Payer = TX_Aux_FICARecap
		TX_ExcessTips = TX_Aux_ExcessTips
		TX_FicaRecap = TX_LiabilityByTax
		TX_FicaRecapList = TX_Aux_FICARecap
		TX_FicaReport = TX_LiabilityByDpo
		TX_FicaSummary = TX_Aux_SubjectWages
		TX_ForeignTransfer = TX_LiabilityByTax_1099
		TX_Form1096 = 1161
		TX_Form1099DIV = 1162
		TX_Form1099INT = 1163
		TX_Form1099MISC = 1164
		TX_Form1099R = 1165
		TX_Form940 = TX_US_Form940
		TX_Form940_Exempt = TX_US_Form940_ExemptList
		TX_Form940_New = CON_US_Form940
		TX_Form940_Wages = TX_US_Form940_WageList
		TX_Form940EZ = TX_US_Form940EZ
		TX_Form940EZ_New = CON_US_Form940EZ
		TX_Form940Schedule_ChgQrtr = 1173
		TX_Form940Schedule_DetYear = 1174
		TX_Form940Schedule_ErnYear = 1175
		TX_Form941 = TX_LiabilityByDpo_1099
		TX_Form941_Qrtr1 = TX_US_Form940
		TX_Form941_Qrtr2 = TX_US_Form940EZ
		TX_Form941_Year = TX_US_Form941
		TX_Form943_Year = TX_US_Form943
		TX_Form944_Year = TX_US_Form944
		TX_Form945 = 1182
		TX_Form945_Year = 1183
		TX_FormW3 = TX_US_FormW2
		TX_FormW3_Year = 1185
		TX_GA_UI = 1186
		TX_HI_UI = 1187
		TX_IA_UI = 1188
		TX_ID_UI = 1189
		TX_IL_UI = 1190
		TX_LiabilityByDeposit = 1191
		TX_LocalRecap = TX_LocalWH
		TX_MA_UI = 1193
		TX_MD_UI = 1194
		TX_MO_UI = 1195
		TX_MS_UI = 1196
		TX_ND_UI = 1197
		TX_NE_UI = 1198
		TX_NM_UI = 1199
		TX_NV_UI = 1204
		TX_NY_UI = 1205
		TX_NYSUI = 1206
		TX_NYSUI1096 = 1207
		TX_OH_UI = 1208
		TX_OK_UI = 1209
		TX_PA_UI = 1213
		TX_PR_UI = 1214
		TX_PR_UIList = 1217
		TX_Purchases_Summary = TX_Aux_SubjectWagesByEmployee
		TX_RI_UI = 1219
		TX_RI_UIList = 1220
		TX_Sales_Summary = TX_Aux_SubjectWages
		TX_ScheduleH = TX_US_ScheduleH
		TX_SD_UI = 1223
		TX_SsTips = TX_Aux_SubjectWagesByEmployee
		TX_State_UI = TX_StateUI
		TX_State_UIList = TX_StateWageList
		TX_State_WH = TX_StateWH
		TX_StateList = TX_StateWageList
		TX_StateRecap = TX_StateWH
		TX_Summary = TX_Status
		TX_TN_UI = 1238
		TX_TX_UI = 1239
		TX_UI_164 = 164
		TX_UI_C1 = 1241
		TX_UI_C12 = 1242
		TX_UI_C148 = 1243
		TX_UI_C15 = 1244
		TX_UI_C17 = 1246
		TX_UI_C18 = 1247
		TX_UI_C1A = 1248
		TX_UI_C1B = 1249
		TX_UI_C20 = 1250
		TX_UI_C3 = 1251
		TX_UI_C30 = 1252
		TX_UI_C32 = 1253
		TX_UI_C5 = 1254
		TX_UI_C6 = 1256
		TX_UI_C88 = 1257
		TX_UI_C9 = 1258
		TX_UT_UI = 1259
		TX_UT_UIList = 1262
		TX_VT_UI = 1263
		TX_WA_UI = 1264
		TX_WY_UI = 1266
		TX_WY_UIList = 1267
		TXAnnualKPL = 31616
		TXDRates = 31617
		TXF941G = 31618
		TxFormW2 = TX_US_FormW2
		TXFUTAS = 31620
		TXLocal = TX_LocalWH
		TXLocalEMP = TX_LocalByEmployee
		TXLocalSh = 31623
		TXStartS = 31624
		TXState_RW = 31625
		TxStatusAccrual = TX_Status_1099
		TxStatusTax = TX_Status
		TxStatusDeduction = DN_Status
		Under941 = TX_US_Form940
		Under941Sum = TX_US_Form940EZ
		Universal_Export_Dept_Job = MC_ExExpand
		UnpaidBillsByDate = 401
		UnpaidBillsByVendor = 400
		UserAbbrev = OT_Abbreviations
		UserIDsPasswords = SM_ByEmployee0
		UserList = 1800
		UT_UI_675 = 694
		UT_WR19 = 31637
		VA_VECFC20 = TX_VA_FC20
		VA_VECFC21 = TX_VA_FC21
		VA_VL = 31640
		Vendor1099 = 1102
		VendorW2 = 31642
		VendorW2c = 31643
		Voucher = 31644
		VoucherAudit = 31645
		VoucherFolio = 31646
		VoucherSummary = 31647
		VT_UI_UC29 = 31648
		VT_UI_UN163 = 31649
		w1099Worksheets = MC_RcWorksheet
		W2 = 31651
		W2_AR2007 = 31652
		W2_CA2006 = 31653
		W2_CN2006 = 31654
		W2_CO2007 = 31655
		W2_DE2007 = 31656
		W2_Family2006 = 31657
		W2_GA2007 = 31658
		W2_HI2007 = 31659
		W2_IL2007 = 31660
		W2_IN2007 = 31661
		W2_KS2007 = 31662
		W2_KY2007 = 31663
		W2_LS2006 = 31664
		W2_MD2007 = 31665
		W2_ME2007 = 31666
		W2_MI2007 = 31667
		W2_MN2007 = 31668
		W2_MO2007 = TX_MO_MODES47
		W2_MS2007 = 31670
		W2_NJ2007 = 31671
		W2_NY2006 = 31672
		W2_NY2006year2 = 31673
		W2_OR2007 = 31674
		W2_PA2006 = 31675
		W2_SC2007 = 31676
		W2_VA2006 = 31677
		W2_WI2007 = 31678
		W2Sorted = TX_US_FormW2
		W2W3Forms = TX_US_FormW3
		W4Effective2024 = 2450
		WA_EMS5208AB = TX_WA_5208
		WA_IIF_Form_5208 = 5212
		WA_IIF_Form_5216 = 5216
		WA_IND1541 = TX_WA_IIF
		WAAnnualKPL = 31684
		Wage_Analyses = 31685
		WagesList = 31686
		Washington = 31687
		Weekreports = 31688
		WI_UC101 = TX_WI_UC101
		WI_UC101A = TX_WI_UC101A
		WI_UC7823 = TX_WI_UC7823
		WI_UC823 = TX_WI_UC7823
		WithholdingSum = 31693
		WV_UI_UI9 = 31694
		WV_UTX = 31695
		XLS_Report = 31696
		XX_UCCR4 = 31697
		YearSummary_450 = 450


		MMAK = 66112
		MMAL = 66113
		MMCA = 66114
		MMDC = 66115
		MMFL = 66116
		MMGA = 66117
		MMID = 66118
		MMIL = 66119
		MMKY = 66120
		MMLA = 66121
		MMME = 66122
		MMMI = 66123
		MMMN = 66124
		MMMO = TX_MO_MODES47
		MMMS = 66126
		MMNC = 66127
		MMNJ = 66128
		MMNY = 66129
		MMOH = 66130
		MMOR = 66131
		MMPA = 66132
		MMSC = 66133
		MMTN = 66134
		MMTX = 66135
		MMUT = 66136
		MMVA = 66137
		MMWA = 66138
		MMWV1W2 = TX_US_FormW2
		RptExtra02 = 66140
		rp940 = 66141
		rp941cVI = 66142
		rp944 = 66143
		rpW2ESP = 66144
		rpW2Fed = 66145
		rpW2State = 66146
	End Enum
#End Region

#Region " RpTitleStyle - On Title Block "
	''' <summary>
	''' PrintTitle converts //Layout/TitleStyle with CInt and casts it to this type, so these
	''' numbers are what stored layouts contain. Renumbering changes which style they select.
	''' </summary>
	Public Enum RpTitleStyle
		Box = 1
		BoxDouble = 2
		BoxShadow = 3
		GrayBox = 4
		GrayBoxDouble = 5
		GrayBoxShadow = 6
		Classic = 7
		ClassicLine = 8
		ClassicDoubleLine = 9
		AboveDate = 10
		Left = 11
		None = 0
		Ok = 12
		OkLeft = 13
		OkRight = 14
		OkUnderline1 = 15
		OkUnderline2 = 16
		Right = 17
	End Enum

	Public Enum CmpTyp
		Hours = 1
		Pieces = 2
		Sales = 5
	End Enum

	Public Enum InfoCode
		IsBucket = 1
	End Enum

	Public Enum RpPaUniqueIdentifier
		PA_UC2 = RpIdentifier.TX_PA_UC2
		PA_UC2A = RpIdentifier.TX_PA_UC2A
	End Enum
#End Region
End Class
