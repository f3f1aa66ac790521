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
		_IMPAYROLL = 30000
		Abbreviations = 30001
		ActivitySummary = 30002
		AddrList = 30003
		AddrList1099 = 30004
		AddrList1099Bday = 30005
		AddrList1099MgrFour = 30006
		AddrList1099MgrOne = 30007
		AddrList1099MgrThree = 30008
		AddrList1099MgrTwo = 30009
		AddrList1099Unempl = 30010
		AddrList1099Wkst0 = 30011
		AddrList1099Wkst1 = 30012
		AddrListBirthday = 30013
		AddrListLastRaise = 30014
		AddrListNewHire = 30015
		AddrListUnemployed = 30016
		AddrListUserFive = 30017
		AddrListUserFour = 30018
		AddrListUserOne = 30019
		AddrListUserSix = 30020
		AddrListUserThree = 30021
		AddrListUserTwo = 30022
		AL_AWR = 30023
		AL_UC_CR4 = 30024
		AL_UC_CR4A = 30025
		AL_W2 = 30026
		Alabama = 30027
		Alabama_Magnetic_Filing = 30028
		Alabama_Monthly_Wage_Report = 30029
		AllIncs = 30030
		AllLvs = 30031
		AllTaxsAndDeds = 30032
		AnaTaxCustom = 30033
		AnaTaxLiability = 30034
		AnaTaxStatus = 30035
		AnnualByEmployee = 30036
		APY_LIST = 30037
		ARAnnualKPL = 30038
		aRcWorksheets1 = 30039
		Arizona_Magnetic_Filing = 30040
		AschCCD = 30041
		AschCCD1280Landscape = 30042
		AschPPD = 30043
		AuditoryReport = 30044
		AuditoryReportB = 30045
		AuditoryReportC = 30046
		AuditoryReportRX = 30047
		Auxiliary1142 = 30048
		Auxiliary1143 = 30049
		AverageDeductions_Dynamic_1142 = 30050
		AverageDeductions_Dynamic_French_1143 = 30051
		AZ_AWR = 30052
		AZ_UC018 = 30053
		AZ_UC020 = 30054
		BackupTrans = 30055
		BalanceSheet = 30056
		BankRecExpanded = 30057
		BankRecLandscape = 30058
		BreakoutGLEntries = 30059
		ByDueDate = 30060
		ByEmployee = 30061
		CA_DE6 = 30062
		CA_DE7 = 30063
		CA_DE88ALL = 30064
		CA_DE9 = 30065
		CaCertA = 30066
		CaCertB = 30067
		California = 30068
		CashReport_515 = 30069
		CCEmail = 30070
		CCEmailXfer = 30071
		CertifiedList = 30072
		CertifiedPayroll = 30073
		cExLogSummary = 30074
		Changelog = 30075
		Chart = 30076
		ChartOfAccounts = 30077
		Check = 30078
		Check1_Normal_Laser = 30079
		CheckAuditReports = 30080
		CheckListing = 30081
		CheckOnPlainPaper = 30082
		Checks = 30083
		ChecksByEmail = 30084
		ChecksByEmployee = 30085
		ChecksOnPaper = 30086
		CheckStubs = 30087
		ChecPriReps = 30088
		ChecPriReps_B = 30089
		ChPrinting = 30090
		ChrtdBal = 30091
		CityLedgerDirectory = 30092
		CK_Receipt = 2204
		CkDistributionMaster = 30093
		CkInvoice = 30094
		CkMasterByNumber = 30095
		Closed302 = 30096
		Closed304 = 30097
		ClosedAccPayables = 30098
		ClosedAccRec = 30099
		CM_Advances = 464
		CM_CommSupp = 465
		CM_Deductions = 466
		CM_Dental = 467
		CM_FICATaxes = 468
		CM_HSA = 469
		CM_Loans = 470
		CM_MiscIncome = 471
		CM_Overtime = 472
		CM_Overview1099 = 473
		CM_Summary = 474
		CM_Taxes = 475
		CM_Tips = 476
		CM_User01099 = 477
		CM_User11099 = 478
		CM_User21099 = 479
		CM_User31099 = 480
		CM_Vision = 481
		CM_Wages = 482
		cnCkActModMICR = 30100
		Co1099CompList = 30101
		Co1099DeduList = 30102
		CO_UITR1 = 30103
		CO_UITR1A = 30104
		CoComponentForm = 30105
		CoComponentFormB = 30106
		CoComponentFormC = 30107
		CoComponentFormRx = 30108
		CoComponentReport = 30109
		CoDedByEmpl = 30110
		CoDedByEmplWith = 30111
		CoDeduList = 30112
		CoDedWithholdingReport = 30113
		CoDepoTypeList = 30114
		CoDirectForm = 30115
		CoDirectFormRx = 30116
		CoIncomeList = 30117
		CoLabeledReports = 30118
		CoLabeledReportsB = 30119
		CoLabeledReportsC = 30120
		CoLabeledReportsRx = 30121
		CoLabeledReportsRxB = 30122
		CoLabeledSetupRpt = 30123
		CoLabeledSetupRptB = 30124
		CoLabeledSetupRptC = 30125
		CoLabeledSetupRxRpt = 30126
		CoLabeledSetupRxRptB = 30127
		CoLabels = 30128
		CoLabelsRx1099 = 30129
		CoLeaveTypeList = 30130
		CoListCompensation = 30131
		CoListDed = 30132
		CoListEmLv = 30133
		CoListIncl = 30134
		CoListLv = 30135
		CoListScheduleLv = 30136
		CoListTax = 30137
		CollectForm_512 = 30138
		Com1099D = 30139
		Com1099E = 30140
		Com1099EDiff = 30141
		Com1099hcw = 30142
		ComB1099 = 30143
		CombinedAdjustments = 30144
		CombinedAdjustments1099 = 30145
		CombinedCheckByCheck = 30146
		CombinedCoCheck1099 = 30147
		CombinedCoCheck1099Form = 30148
		CombinedCoTotals = 30149
		CombinedCoTotals1099 = 30150
		CombinedIncome = 30151
		CombinedOverview = 30152
		CombinedPayBreakdown = 30153
		CombinedPayroll = 30154
		CombinedRegisters = 30155
		CombinedSummary1099 = 30156
		CombinedTaxDed = 30157
		CombinedTaxFree = 30158
		CombinedTaxFreeAdjustments = 30159
		CombinedTipsAdjustments = 30160
		CombinedUser0 = 30161
		CombinedUser1 = 30162
		CombinedUser2 = 30163
		CombinedUser3 = 30164
		CombinedUser4 = 30165
		CombinedUser5 = 30166
		ComHBen = 30167
		ComHCk = 30168
		ComHD = 30169
		ComHE = 30170
		ComHEDiff = 30171
		ComHSeq = 30172
		CompanyAddress = 30173
		CompanyAddress_510 = 30174
		CompanyFile = 30175
		CompanyLanguage_511 = 30176
		CompanyList = 30177
		CompanyNotes = 30178
		CompanySummary = 30179
		CompletedForms = 30180
		COND_CUSTOM_REP = 30181
		CoNotes = 30182
		Construction940WageList = 30183
		Construction941 = 30184
		Construction_940 = 30185
		Contributions_320 = 30186
		Contributions_By_Types_1806 = 30187
		Contributions_FirmToPerson_104 = 30188
		Contributions_FirmToPerson_300 = 30189
		Contributions_FirmToPerson_301 = 30190
		Contributions_FirmToPerson_302 = 30191
		Contributions_FirmToPerson_310 = 30192
		Contributions_FirmToPerson_311 = 30193
		Contributions_FirmToPerson_312 = 30194
		Contributions_FirmToPerson_313 = 30195
		Contributions_FirmToPerson_314 = 30196
		Contributions_FirmToPerson_315 = 30197
		Contributions_FirmToPerson_400 = 30198
		Contributions_FirmToPerson_401 = 30199
		Contributions_FirmToPerson_402 = 30200
		Contributions_FirmToPerson_410 = 30201
		Contributions_FirmToPerson_411 = 30202
		Contributions_FirmToPerson_412 = 30203
		Contributions_FirmToPerson_413 = 30204
		Contributions_FirmToPerson_414 = 30205
		Contributions_FirmToPerson_415 = 30206
		Contributions_French_321 = 30207
		Cs1099CompList = 30208
		Cs1099DeduList = 30209
		CsComponentForm = 30210
		CsComponentFormB = 30211
		CsComponentFormC = 30212
		CsComponentFormD = 30213
		CsDirectForm = 30214
		CsDirectFormB = 30215
		CsDirectFormC = 30216
		CsDirectFormD = 30217
		CsLabeledReports = 30218
		CsLabeledSetupRpt = 30219
		CsReportsList = 30220
		CsReportsListB = 30221
		CsReportsNew = 30222
		CsReportsNewB = 30223
		CsReportsNotes = 30224
		CsReportsNotesB = 30225
		CsReportsSetup = 30226
		CsReportsSetupB = 30227
		CT_CT941 = 30228
		CT_UTA = 30229
		CumulatedFiscal_650 = 30230
		CumulatedFiscal_French_651 = 30231
		CumulatedInc_600 = 30232
		CumulatedMedInc_601 = 30233
		Customers_Active = 30234
		Customers_All = 30235
		CustomExport = 30236
		D_DOL_Status = 30237
		DC_UC30 = 30238
		DC_UI = 30239
		DCAnnualKPL = 30240
		DDIntercept = 30241
		DeducTaxReport = 30242
		DeducTaxStatusReport = 30243
		DeducTaxTyReport = 30244
		DeductionAccountsAll = 30245
		[Default] = 30246
		DEPARTMENT_JOB_ANALYSIS = 30247
		DepartmentAdjustments1099 = 30248
		DepartmentCheckByCheck = 30249
		DepartmentCoCheck1099 = 30250
		DepartmentCoCheck1099ByEmployee = 30251
		DepartmentCoCheck1099Form = 30252
		DepartmentCombined1099 = 30253
		DepartmentCoTotals = 30254
		DepartmentCoTotals1099 = 30255
		DepartmentList = 30256
		DepartmentPayBreakdown = 30257
		DepartmentPayroll = 30258
		DepartmentRegisters = 30259
		DepartmentRegisters1099 = 30260
		DepartmentTaxFree = 30261
		DepartmentTaxFreeAdjustments = 30262
		DepartmentTipsAdjustments = 30263
		DepoReqrRep = 30264
		DepoRx1099ReqrRep = 30265
		DepositAccountsAll = 30266
		DepositAccountsPs = 30267
		DepositPays = 30268
		Dept1099Basic = 30269
		Dept1099UserFive = 30270
		Dept1099UserFour = 30271
		Dept1099UserOne = 30272
		Dept1099UserSix = 30273
		Dept1099UserThree = 30274
		Dept1099UserTwo = 30275
		DeptBasic = 30276
		DeptUserFive = 30277
		DeptUserFour = 30278
		DeptUserOne = 30279
		DeptUserSix = 30280
		DeptUserThree = 30281
		DeptUserTwo = 30282
		Desc460 = 30283
		Desc461 = 30284
		Desc462 = 30285
		DI_Status = 30286
		DirectDeposJournal = 30287
		DirectDeposProcLog = 30288
		DirectDeposTransLog = 30289
		DirectDepotSet = 30290
		DirectDepotSetLog = 30291
		District_of_Columbia_Magnetic_Filing = 30292
		DN_LiabilityByDeposit = 1807
		DocumentList = 30293
		DP_Advances = 666
		DP_CommSupp = 667
		DP_Deductions = 668
		DP_Dental = 669
		DP_Department1099 = 670
		DP_HSA = 671
		DP_JobCode1099 = 672
		DP_Jury = 673
		DP_LocalTaxes = 674
		DP_Medical = 675
		DP_Overtime = 676
		DP_Sick = 677
		DP_Summary = 678
		DP_Taxes = 679
		DP_Tips = 680
		DP_User01099 = 681
		DP_User11099 = 682
		DP_Vacation = 683
		DP_Vision = 684
		DP_Wages = 685
		E8_AL = 30294
		E8_PA = 30295
		E_DedList = 30296
		E_IncList = 30297
		EditAccount1_3 = 30298
		EditAccount2 = 30299
		EditAccount4 = 30300
		EditAccount5 = 30301
		EditCompany = 30302
		EditCompany2 = 30303
		EditDistributor = 30304
		EditFile = 30305
		EditModule = 30306
		EditReportSelection = 30307
		EditUser = 30308
		Education = 30309
		EECreditLiabs = 30310
		EECreditLiabsB = 30311
		EECreditLiabsRx = 30312
		EECreditLiabsRxB = 30313
		EeDeduList = 30314
		EeIncomeList = 30315
		EEO1 = 30316
		EEO1DeptSummary = 30317
		EEO1EmployeeDetail = 30318
		EEO1EmployerSummary = 30319
		EEO1Group = 30320
		EEO1Job = 30321
		EEO1Prevailing = 30322
		EEO5 = 30323
		EEO5_1 = 30324
		EEO5_2 = 30325
		EEO5_3 = 30326
		EEO6C = 30327
		EEO7 = 30328
		EIC941 = 30329
		EmApPayable = 30330
		EmApPayableFederal941 = 30331
		EmApPayableRemoteFederal941 = 30332
		EmApPayableRemoteStatus = 30333
		EmLabels = 30334
		EmLS1 = 30335
		EmMaster = 30336
		Emp_for_CheckNumber = 30337
		Emp_for_Memo = 30338
		Emp_for_Memo_Number = 30339
		Emp_for_NoVacation_Start = 30340
		Emp_for_NoVacation_Term = 30341
		Emp_for_OtherPayMethod = 30342
		Emp_for_PTO = 30343
		Emp_for_PTO_balance_vs_used = 30344
		Emp_for_vacation = 30345
		EmpConEduTrainingReport = 30346
		EmplComponentForm = 30347
		EmplComponentFormB = 30348
		EmplComponentFormC = 30349
		EmplComponentFormD = 30350
		EmplComponentFormE = 30351
		EmplComponentFormF = 30352
		EmplDirectForm = 30353
		EmplDirectFormB = 30354
		EmplDirectFormC = 30355
		EmplDirectFormD = 30356
		EmplDirectFormE = 30357
		EmplDirectFormF = 30358
		EmplLabeledReports = 30359
		EmplLabeledSetupRpt = 30360
		EmplLabels = 30361
		Employee_Management_FromTo = 30362
		Employee_Management_Terminated = 30363
		Employee_Worksheet = 30364
		EmployeeDetail = 30365
		EmployeeList = 30366
		EmployeeNotes = 30367
		EmployeeSetup = 30368
		EmployeeTF_500 = 30369
		EmployeeTF_501 = 30370
		EmployeeTF_502 = 30371
		EmployeeTF_504 = 30372
		EmployeeW2 = 30373
		EmployeeW2c = 30374
		EmployeeWorkPeriod_503 = 30375
		EmployeeWorksheet = 30376
		EmployerPa39 = 30377
		EmployerPa80 = 30378
		EmploymentNotes = 30379
		EmplPayrollRec = 30380
		EmplPayrollRx1099Rec = 30381
		EmplReportsEdu = 30382
		EmplReportsEduB = 30383
		EmplReportsEEO = 30384
		EmplReportsEEOB = 30385
		EmplReportsI9_WOTC = 30386
		EmplReportsI9_WOTCB = 30387
		EmplReportsNewHire = 30388
		EmplReportsNewHireB = 30389
		Ems = 30390
		EmSel = 30391
		ERCreditLiabs = 30392
		ERCreditLiabsB = 30393
		eRcWorksheet = 30394
		Ex_Log = 30395
		ExCA = 30396
		EXCEED_NJ_WC = 30397
		EXCEED_NY_WC = 30398
		EXCEED_WC = 30399
		ExLog = 30400
		EXPAND_export = 30401
		ExpectedCheckDates = 30402
		Export = 30403
		EXPORT_LOG = 30404
		ExportAccounting1143 = 30405
		ExportLog = 30406
		ExportQuickbooks = 30407
		ExportReports321 = 30408
		F1136_Renosanteiryuchi_Hokensikaku_Kyotaku_sonota = 30409
		F1235_Iryokiki = 30410
		F1261_Recipt = 30411
		F1385_Yakuzaiyousseisyoshiki = 30412
		F1395_Itakukakuteisinsatokkenyuuin = 30413
		F1397_Genkasyoukyakuitaihogokosoku = 30414
		FedNachaACH = 30415
		FF2302RpLvBalances = 30416
		FicaMed = 30417
		FileConversion = 30418
		FinancialDetail = 30419
		FiscalDeductions_350 = 30420
		FiscalDeductions_360 = 30421
		FiscalDeductions_361 = 30422
		FiscalDeductions_362 = 30423
		FiscalDeductions_363 = 30424
		FiscalDeductions_370 = 30425
		FiscalDeductions_French_371 = 30426
		FiscalDeductionsCalculation_114 = 30427
		FiscalSummary_460 = 30428
		FiscalSummary_461 = 30429
		FiscalSummary_462 = 30430
		FiscalSummary_463 = 30431
		FL_RPT = 30432
		FL_UCT6 = 30433
		FL_UCT6Test = 30434
		Florida_W2_Wage_Report = 30435
		ForfeitAccounts_By_BirthPlace_2001_561 = 30436
		ForfeitAccounts_By_FiscalCode_2000_563 = 30437
		ForfeitContribs_By_BirthPlace_2001_560 = 30438
		ForfeitContribs_By_FiscalCode_2000_562 = 30439
		Form1099_FromTo = 30440
		Form1099_List = 30441
		Form1099_Terminated = 30442
		Form940 = 30443
		Form940_Under100 = 30444
		Form940_Under50 = 30445
		Form940EZ = 30446
		Form941 = 30447
		Form941Sum = 30448
		Form943 = 30449
		Form944 = 30450
		Form945 = 30451
		FORM_940 = 30452
		FORM_940_CLNT = 30453
		FORM_940_EZ = 30454
		FORM_940_EZ_CLNT = 30455
		FormScheduleH = 30456
		FormW3 = 30457
		FR_13 = 30458
		FR_940 = 30459
		FR_940EZ = 30460
		FR_941 = 30461
		FR_943 = 30462
		FR_944 = 30463
		FR_945 = 30464
		FR_FUTAExemLst = 30465
		FR_FUTAWageLst = 30466
		FR_V_940 = 30467
		FR_V_940EZ = 30468
		FR_V_941 = 30469
		FR_W2Form = 30470
		FR_W2Transm = 30471
		FUTA_ExemptList = 30472
		FUTA_Form940 = 30473
		FUTA_Form940EZ = 30474
		FUTA_WageList = 30475
		Future302 = 30476
		FutureAccRec = 30477
		FuturePayables = 30478
		GA_DOL2520_16 = 30479
		GA_DOL2520_16B = 30480
		GA_DOL4N = 30481
		GA_DOL4NI = 30482
		GA_DOL4NII = 30483
		gc_flMcCoLabels = 30484
		gc_flMcEmLabels = 30485
		gc_flMcRcLabels = 30486
		GeneLedeRep_B = 30487
		GeneLederRep = 30488
		Georgia_Magnetic_Filing = 30489
		GL_J_FORM_Form100 = 30490
		GL_J_FORM_SalesJournalTaxCode = 30491
		[Global] = 30492
		GuestDirectory = 30493
		H00P0118 = 30494
		H04P0424 = 30495
		H04P0425 = 30496
		H04P0426 = 30497
		H04P1455 = 30498
		H04P2504 = 30499
		HI_UCB6 = 30500
		Hours = 30501
		HS007 = 30502
		IA_653300 = 30503
		IA_IA950 = 30504
		IA_UI = 30505
		IA_UI_24 = 30506
		IAAnnualKPL = 30507
		ICESA_Q3 = 30508
		ICESA_Q342B = 30509
		ICESA_Q3A = 30510
		ICESA_Q3B = 30511
		ICESA_Q3C = 30512
		ICESA_Q3X = 30513
		ICESA_Q4 = 30514
		ICESA_Q4A = 30515
		ICESA_Q4B = 30516
		ICESA_Q4X = 30517
		ICESA_UC2418 = 30518
		IdleCustomers = 30519
		IL_AWR = 30520
		IL_UI340 = 30521
		IL_UI_1726 = 30522
		IL_UI_UI3343 = 30523
		IL_UI_UI340 = 30524
		IL_UI_UI3882 = 30525
		IL_UTAX = 30526
		ILAnnualKPL = 30527
		Illinois = 30528
		Illinois_Magnetic_Filing = 30529
		Im = 30530
		ImPayroll_Legacy = 30531
		ImportAccountGroupAllNames = 30532
		ImportAccountGroupLedgersOnly = 30533
		ImportAccountLedger = 30534
		ImportLedger = 30535
		ImportListing = 30536
		ImportLog = 30537
		INCombinedLocalTaxReport = 30538
		IncomeStatement = 30539
		IncomeStmtBY1099 = 30540
		IndexReport = 30541
		INV_IN_FORM_Laser = 30542
		INV_IN_Laser = 30543
		INV_IN_Listing1G = 30544
		InvoiceReportRL = 30545
		Iowa = 30546
		Iowa_Magnetic_Filing = 30547
		Iowa_Magnetic_Filing_UI = 30548
		ItemJournal_INAIL_TFR_2021 = 30549
		ItemJournal_Increasing_2003 = 30550
		ItemJournal_MediumCumulative_2011 = 30551
		ItemJournal_MediumIncreasing_2010 = 30552
		ItemPriceLists = 30553
		ItemPriceLists_Not_On_Hand = 30554
		Items = 30555
		ItemsReqToPrint = 30556
		ItemsSubmitted = 30557
		Job1099Basic = 30558
		JobCodeBasic = 30559
		JournalEntries = 30560
		Kentucky = 30561
		Kentucky_Magnetic_Filing = 30562
		kMC_ExLog = 30563
		KY_UI = 30564
		KY_UI3 = 30565
		L_CmpList = 30566
		L_DedList = 30567
		L_DpoList = 30568
		L_IncList = 30569
		L_LvList = 30570
		L_TaxList = 30571
		LA_DOL56 = 30572
		LA_ES4 = 30573
		LastRaise = 30574
		lCoLabels = 30575
		lCust = 30576
		LeaveSummary = 30577
		LedgerAccount = 30578
		LedgerAccountFrom1099 = 30579
		lForm1099 = 30580
		List_of_records_IRIS = 30581
		List_UnionCode = 30582
		List_VacationTime = 30583
		ListAcctPayable = 30584
		ListAcctReceivable = 30585
		ListBRAccounts = 30586
		Louisiana_Magnetic_Filing = 30587
		LV_Summaries = 2304
		LvBalancesAccrued = 30588
		LvBalancesReport = 30589
		LvDetails = 30590
		LvDetailsReport = 30591
		LvEarned = 30592
		LvHistory = 30593
		LvPendingRequest = 30594
		LvSummary = 30595
		LvSummaryRep = 30596
		MA_1700HI = 30597
		MA_1700HIWag = 30598
		MA_Form1 = 30599
		MA_FormWR1 = 30600
		MA_HIList = 30601
		MA_UI_1700HI = 30602
		MA_UI_Form1 = 30603
		MagnMediaSubmit = 30604
		MagnMediaTransCs = 30605
		MagnMediaTransEmpl = 30606
		MagnMediaTransRetu = 30607
		MagnMediaTransRx1096C = 30608
		MagnMediaTransRx1099 = 30609
		MagnMeditTransRx1096 = 30610
		Management_Cumulative_2005 = 30611
		Management_Increasing_2004 = 30612
		Management_Label_2002 = 30613
		ManagementAdjustments = 30614
		ManagementAdjustments1099 = 30615
		ManagementCheckByCheck = 30616
		ManagementCoCheck1099 = 30617
		ManagementCoCheck1099ByEmployee = 30618
		ManagementCoCheck1099Form = 30619
		ManagementCombined1099 = 30620
		ManagementCoPaidTaxes = 30621
		ManagementCoTotals = 30622
		ManagementCoTotals1099 = 30623
		ManagementEducation = 30624
		ManagementPayBreakdown = 30625
		ManagementPayroll = 30626
		ManagementPayrollByEmployee = 30627
		ManagementRegisters = 30628
		ManagementRegisters1099 = 30629
		ManagementTaxFree = 30630
		ManagementTaxFreeAdjustments = 30631
		ManagementTipsAdjustments = 30632
		ManChecklist = 30633
		ManRoster = 30634
		ManRosterLite = 30635
		ManSigLines = 30636
		ManSubMngr = 30637
		Maryland_Magnetic_Filing = 30638
		Massachusetts = 30639
		Massachusetts_Magnetic_Filing = 30640
		MC_Preview = 2122
		MD_OUI15 = 30641
		MD_OUI16 = 30642
		MD_UI = 30643
		MgrDF = 30644
		MgrGP = 30645
		MgrGP1099 = 30646
		MgrGP1099S = 30647
		MgrGPLbr = 30648
		MgrGPSh = 30649
		MgrGPTot = 30650
		MgrLb1099S = 30651
		MgrNGP = 30652
		MgrNGP1099 = 30653
		MgrNTL1099 = 30654
		MgrSGP = 30655
		MgrSR = 30656
		MgrTaxes = 30657
		MgrTL1099 = 30658
		MgrTL1099S = 30659
		MgrTOT = 30660
		MI_UI = 30661
		MI_UIA1017 = 30662
		Michigan_Magnetic_Filing = 30663
		MigrationHistory = 30664
		Minnesota_W2_Wage_Report = 30665
		Misc1099Arear = 30666
		MiscTaxForm1099Journal = 30667
		MiscTaxForm1099MagMediaZero = 30668
		MiscTaxForm4804 = 30669
		Missouri = 30670
		Missouri_Magnetic_Filing = 30671
		MM_1017MIUA = 2510
		MM_1245WIUI = 2511
		MM_1280TXUI = 2512
		MM_1308ARFD = 2513
		MM_1330KSUI = 2514
		MM_1430UI = 2515
		MM_1455OKUI = 2516
		MMAlabamaXmitForm = 30672
		MMCaliforniaDE166 = 30673
		MMGeorgiaXmitForm = 30674
		MMMarylandXmitForm = 30675
		MMNorthCarolinaXmitForm = 30676
		MMNYNYS202 = 30677
		MMREFQuarterlyCO = 30678
		MMREFQuarterlyOH = 30679
		mmrptAK = 30680
		mmrptAZ = 30681
		mmrptCA = 30682
		mmrptFL = 30683
		mmrptGA = 30684
		mmrptLA = 30685
		mmrptMD = 30686
		mmrptMN = 30687
		mmrptNC = 30688
		mmrptNV = 30689
		mmrptSC = 30690
		mmrptVA = 30691
		mmrptW2 = 30692
		MMTexasT1W = 30693
		MMTNLB0851 = 30694
		MMVAVecMM001 = 30695
		MN_1EMP = 564
		MN_Accident = 565
		MN_AddressList1099 = 566
		MN_Advances = 567
		MN_BirthdayList1099 = 568
		MN_CommSupp = 569
		MN_Compensatory = 570
		MN_Deductions = 571
		MN_Dental = 572
		MN_EmpWag = 573
		MN_FICATaxes = 574
		MN_Jury = 575
		MN_LocalTaxes = 576
		MN_MDES1 = 577
		MN_MDES1D = 578
		MN_Medical = 579
		MN_MiscIncome = 580
		MN_Overtime = 581
		MN_Sick = 582
		MN_Summary = 583
		MN_Taxes = 584
		MN_Terminated1099 = 585
		MN_Tips = 586
		MN_Training = 587
		MN_UI_Sch8_10 = 588
		MN_UIFR = 589
		MN_User01099 = 590
		MN_User11099 = 591
		MN_User21099 = 592
		MN_User31099 = 593
		MN_Vacation = 594
		MN_Wages = 595
		MO_EQCW = 30696
		MO_UI = 30697
		MO_UI100 = 30698
		ModuleConversion = 30699
		ModuleFile = 30700
		MonthlyAddressList = 30701
		MonthlyBirthdayList = 30702
		MonthlyLastRaises = 30703
		MsQuickRef = 30704
		MT_MTQ = 30705
		MTC_EXCEED = 30706
		MultiCmpMCDDInterceptList = 30707
		MultiCmpMCDDJournal = 30708
		MultiCmpMCDDLog = 30709
		MultiCmpMCEFileLog = 30710
		MultiCmpMCExLog = 30711
		MultiCmpMCExSetup = 30712
		MultiCmpMCGLDeptSetup = 30713
		MultiCmpMCImLog = 30714
		MultiCmpMCMM1099Form4804 = 30715
		MultiCmpMCMM1099Journal = 30716
		MultiCmpMCMM1099Log = 30717
		MultiCmpMCMMJournal = 30718
		MultiCmpMCMMLabels = 30719
		MultiCmpMCMMLog = 30720
		MultiCmpMCPyBatch = 30721
		MultiCmpMCTmLog = 30722
		NachaACH = 30723
		NameAddress = 30724
		NC_UI = 30725
		NC_UI101 = 30726
		NEC1099 = 30727
		New_Jersey_Magnetic_Filing = 30728
		New_York_W2_Wage_Report = 30729
		NewHire = 30730
		NH_DES200 = 30731
		NH_UI_U65 = 30732
		NineOneOneX = 30733
		NJ_NJ927 = 30734
		NJ_UI = 30735
		NJ_UI_DI_C = 30736
		NJ_WR30 = 30737
		NONE = 30738
		North_Carolina_Magnetic_Filing = 30739
		NsfCheck = 30740
		NV_NUC4072 = 30741
		NV_NUCS4072 = 30742
		NY_NYS45 = 30743
		NY_UI_40F = 30744
		NY_UI_45 = 30745
		NY_UI_45R = 30746
		OH_JFS66111 = 30747
		OH_JFS66113 = 30748
		OH_UI = 30749
		OH_UI_SR = 30750
		OH_XT = 30751
		Ohio = 30752
		Ohio_Magnetic_Filing = 30753
		OK_OESSQ3 = 30754
		OK_UI_20 = 30755
		Oklahoma = 30756
		Oklahoma_W2_Magnetic_Wage_Report = 30757
		Open302 = 30758
		Open304 = 30759
		OpenAccPayables = 30760
		OpenAccRec = 30761
		OR_Form132 = 30762
		OR_FORM_132 = 30763
		OR_FORM_OQ = 30764
		OR_SCHDL_B = 30765
		OR_UI_C0 = 30766
		OR_UI_FD301 = 30767
		OR_UI_FD301E = 30768
		OT_Abbrev = 1922
		Other_1099Accttg = 30769
		Other_1099Credits = 30770
		Other_Accttg = 30771
		Other_AccttgExport = 30772
		Other_Cash = 30773
		Other_Fed = 30774
		Other_Fed1099 = 30775
		Other_Federal = 30776
		Other_FedH = 30777
		Other_M941 = 30778
		Other_St1099 = 30779
		Other_State = 30780
		P021 = 30781
		P_Py = 30782
		PA_E8 = 30783
		PA_UC2 = 30784
		PA_UC20 = 30785
		PA_UC2A = 30786
		PA_UI_UC2A = 30787
		PAAnnualKPL = 30788
		Page1099 = 30789
		Page2020 = 30790
		Page940 = 30791
		PaModView = 30792
		Part2Act1Demographic = 30793
		Part2Act1EEO = 30794
		Part2Act1Hire = 30795
		Pay1099Arear = 30796
		Pay1099Check = 30797
		Pay1099Com = 30798
		Pay1099Ddt = 30799
		Pay1099EDiff = 30800
		Pay1099Err = 30801
		Pay1099Rv = 30802
		PAY_PY_Form040 = 30803
		PAY_PY_Form041 = 30804
		PAY_PY_Form080 = 30805
		PAY_PY_Form083 = 30806
		PAY_PY_Form089 = 30807
		PAY_PY_Form100 = 30808
		PAY_PY_Parnt_W4 = 30809
		PAY_PY_Parnt_W4P = 30810
		PAY_QT_Form01 = 30811
		PAY_TX_Form941 = 30812
		PAY_TX_Form941_1 = 30813
		PAY_TX_FORM941CT = 30814
		PAY_TX_Form943 = 30815
		PAY_TX_Parnt_W2 = 30816
		PayAuditoryReport = 30817
		PayBatch = 30818
		PayBatchByRecipient = 30819
		PayCheck = 30820
		PaycheckPa39 = 30821
		PaycheckPa80 = 30822
		PaycheckRegister = 30823
		PayDateLst = 30824
		PayDates = 30825
		PayDateSelect = 30826
		PayDed = 30827
		PayDetails = 30828
		PayDetRep = 30829
		PayFTWCHK = 30830
		PayLgCk = 30831
		PayNCHK = 30832
		PayNPAY = 30833
		PayNSTX = 30834
		PayOrderForm_513 = 30835
		PayOrderList_514 = 30836
		PayPslp = 30837
		PayRa = 30838
		PayRecip = 30839
		PayRepodRep = 30840
		Payroll = 30841
		Payroll1099Custom = 30842
		PayrollAnalysis1099ByPayDate = 30843
		PayrollAnalysis1099Deposits = 30844
		PayrollAnalysis1099DetailList = 30845
		PayrollAnalysis1099Form = 30846
		PayrollAnalysis1099Summary = 30847
		PayrollAnalysis1099TaxCustom = 30848
		PayrollAnalysis1099TaxLiability = 30849
		PayrollAnalysis1099TaxStatus = 30850
		PayrollAnalysis1099Totals = 30851
		PayrollAnalysisByPayDate = 30852
		PayrollAnalysisDeposits = 30853
		PayrollAnalysisDetailList = 30854
		PayrollAnalysisGL = 30855
		PayrollAnalysisGLDepartments = 30856
		PayrollAnalysisRecordsForm = 30857
		PayrollAnalysisRegChecks = 30858
		PayrollAnalysisSummary = 30859
		PayrollAnalysisTaxCustom = 30860
		PayrollAnalysisTaxLiability = 30861
		PayrollAnalysisTaxStatus = 30862
		PayrollAnalysisTotals = 30863
		PayrollBarCodes = 30864
		PayrollBaseContracts = 30865
		PayrollJournalAnalysis = 30866
		PayrollJournalDetail = 30867
		PayrollJournalSummary = 30868
		PayrollPPCreditTOD = 30869
		PayrollPPDirectDeposit = 30870
		PayrollPPWkrsComp = 30871
		PayrollTotals = 30872
		PayrollTransactionsTable = 30873
		PayRx1099DateLst = 30874
		PayRx1099DetRep = 30875
		PayRx1099RepodRep = 30876
		PayRx1099TotRep = 30877
		PaySingleCheck = 30878
		PaySingleSummary = 30879
		PaySumm1099Basic = 30880
		PaySumm1099Combined = 30881
		PaySumm1099CombUserFour = 30882
		PaySumm1099CombUserOne = 30883
		PaySumm1099CombUserThree = 30884
		PaySumm1099CombUserTwo = 30885
		PaySumm1099Overview = 30886
		PaySumm1099Recipient = 30887
		PaySumm1099RecipientFilter = 30888
		PaySumm1099UserFour = 30889
		PaySumm1099UserOne = 30890
		PaySumm1099UserThree = 30891
		PaySumm1099UserTwo = 30892
		PaySummBasic = 30893
		PaySummCombIncome = 30894
		PaySummCombined = 30895
		PaySummCombTax = 30896
		PaySummCombUserFive = 30897
		PaySummCombUserFour = 30898
		PaySummCombUserOne = 30899
		PaySummCombUserSix = 30900
		PaySummCombUserThree = 30901
		PaySummCombUserTwo = 30902
		PaySummEmployee = 30903
		PaySummEmployeeFilter = 30904
		PaySummIncome = 30905
		PaySummOverview = 30906
		PaySummTax = 30907
		PaySummUserFive = 30908
		PaySummUserFour = 30909
		PaySummUserOne = 30910
		PaySummUserSix = 30911
		PaySummUserThree = 30912
		PaySummUserTwo = 30913
		PayTotRep = 30914
		PayWeek = 30915
		PD = 30916
		PD_CheckRegister1099 = 117
		PD_Deposit1099 = 118
		PD_Details1099 = 119
		PD_GeneralLedger1099 = 120
		PD_GeneralLedgerbyDepartment1099 = 121
		PD_GLDept = 122
		PD_PayDates1099 = 123
		PD_Records1099 = 124
		PD_Register = 125
		PD_Summary1099 = 126
		PD_Totals1099 = 127
		PDdEDiffD = 30917
		PDdExemptD = 30918
		PDdLimD = 30919
		PDdListD = 30920
		Pennsylvania = 30921
		Pennsylvania_Magnetic_Filing = 30922
		PeriodDepartmental = 30923
		PeriodDeposit = 30924
		PeriodDetail = 30925
		PeriodExtractGL = 30926
		PeriodPayDates = 30927
		PeriodRecords = 30928
		PeriodSummary = 30929
		PeriodTotals = 30930
		PmtSel = 30931
		PO_PO_FORM_Laser = 30932
		PO_PO_Laser = 30933
		pp_CA_DE166 = 30934
		pp_QA_Combo0 = 30935
		pp_QA_Combo1 = 30936
		pp_QA_Local0 = 30937
		pp_QA_Local1 = 30938
		pp_QA_State0 = 30939
		pp_QA_State1 = 30940
		pp_QA_StateUI = 30941
		pp_RS_Combo0 = 30942
		pp_RS_Combo1 = 30943
		pp_RS_Local0 = 30944
		pp_RS_Local1 = 30945
		pp_RS_State0 = 30946
		pp_RS_State1 = 30947
		pp_RS_StateUI = 30948
		pp_VA_VEC_MM_001 = 30949
		PR_FicaReport = 30950
		PR_Forms = 30951
		PR_Retirement = 30952
		PR_Summary = 30953
		PresetCheckSections = 30954
		Preview = 30955
		PrintAdvice320 = 30956
		PrintChecks = 30957
		PrintChecks3 = 30958
		PrintChecks3b = 30959
		PrintedDetail = 30960
		PrintedSummary = 30961
		PrintRegister = 30962
		ProcEfileLog = 30963
		ProcElectMagnJour = 30964
		ProcElectMagnLog = 30965
		ProcExportLog = 30966
		ProcExportSetup = 30967
		ProcGeneLedeSetup = 30968
		ProcImportLog = 30969
		ProcMagnetLabls = 30970
		ProcPayrollBatchRep = 30971
		ProcRx1099BatchRep = 30972
		ProcRx1099MagnJour = 30973
		ProcRx1099MagnLog = 30974
		ProcTimeProcLog = 30975
		ProcTimeType2Setup = 30976
		Projection_WH = 30977
		PY_Checks = 30978
		PyBatch = 30979
		PYWorksheets = 30980
		QuarterlyEFiling117 = 30981
		QuarterlyEFiling1270 = 30982
		QuarterlyEFiling1295 = 30983
		QuarterlyEFiling1308 = 30984
		QuarterlyEFiling21426 = 30985
		QuarterlyEFilingCA = 30986
		QuarterlyEFilingGA = 30987
		QuarterlyEFilingIL = 30988
		QuarterlyEFilingKY = 30989
		QuarterlyEFilingMO = 30990
		QuarterlyEFilingMT = 30991
		QuarterlyEFilingOR = 30992
		QuarterlyEFilingTN = 30993
		r11000 = 30994
		r11001 = 30995
		r11002 = 30996
		r1101 = 30997
		r1102 = 30998
		r1105 = 30999
		r1106 = 31000
		r1107 = 31001
		r1108 = 31002
		r1109 = 31003
		r1121 = 31004
		r12000 = 31005
		r12001 = 31006
		r12002 = 31007
		r1201 = 31008
		r1202 = 31009
		r1203 = 31010
		r1215 = 31011
		r1225 = 31012
		r1230 = 31013
		r1231 = 31014
		r1232 = 31015
		r1235 = 31016
		r1240 = 31017
		r1245 = 31018
		r1255 = 31019
		r1261 = 31020
		r1265 = 31021
		r1270 = 31022
		r1280 = 31023
		r1295 = 31024
		r1300 = 31025
		r1305 = 31026
		r1306 = 31027
		r1310 = 31028
		r1325 = 31029
		r1326 = 31030
		r1330 = 31031
		r1340 = 31032
		r1345 = 31033
		r1360 = 31034
		r1365 = 31035
		r1375 = 31036
		r1380 = 31037
		r1386 = 31038
		r1390 = 31039
		r1395 = 31040
		r1400 = 31041
		r1401 = 31042
		r1410 = 31043
		r1415 = 31044
		r1420 = 31045
		r1425 = 31046
		r1430 = 31047
		r1440 = 31048
		r1441 = 31049
		r1455 = 31050
		r1457 = 31051
		r1460 = 31052
		r1461 = 31053
		r1602 = 31054
		r21255 = 31055
		r21425 = 31056
		R_CmpList = 31057
		R_TaxList = 31058
		RcLabels = 31059
		RcpExLog = 31060
		RcptMsgandSigPref = 31061
		RcReg = 31062
		ReceiptList = 31063
		ReceiptRegister = 31064
		Recipients = 31065
		RegisterBillPayment = 31066
		RegisterCheck = 31067
		RegisterDeposit = 31068
		RegisterGeneral = 31069
		RegisterStatement = 31070
		RemoteBilling = 31071
		RemotePayProcess = 31072
		REPORT_LAYOUT = 31073
		ReportCA_DE6 = 31074
		ReportCA_DE7 = 31075
		ReportCA_DE88 = 31076
		ReportCreation = 31077
		ReportFL_UCT6R = 31078
		ReportGA_DOL4N = 31079
		ReportHI_UCB6 = 31080
		ReportIA_655300 = 31081
		ReportIL_UI1263 = 31082
		ReportIL_UI340 = 31083
		ReportIN_UC1 = 31084
		ReportIN_UI01_1 = 31085
		ReportKS_KCNS100 = 31086
		ReportKY_UI3 = 31087
		ReportMA_1700HI = 31088
		ReportMA_Form1 = 31089
		ReportMetroB = 31090
		ReportMetroD_2 = 31091
		ReportMetroF = 31092
		ReportMI_UIA1216_2 = 31093
		ReportMI_UIA1316_2 = 31094
		ReportMI_UIA1316_4 = 31095
		ReportMO_4102 = 31096
		ReportMO_UC800c_adjustments = 31097
		ReportMT_MW990 = 31098
		ReportNJ_UIDI8_18 = 31099
		ReportNoteRc = 31100
		ReportNY_NYS45 = 31101
		ReportOH_IT725 = 31102
		ReportOK_OES3 = 31103
		ReportOR_OROQ = 31104
		ReportOR_OUTQ = 31105
		ReportPA_UC2 = 31106
		ReportPA_UC2A = 31107
		ReportRI_TX17 = 31108
		ReportSC_UCE120 = 31109
		ReportSelection = 31110
		ReportSelection_2003 = 31111
		ReportStackCover = 31112
		ReportStackSelect = 31113
		ReportTN_LB0456 = 31114
		ReportTN_LB0456_2 = 31115
		ReportTX_C3 = 31116
		ReportTX_StateUI = 31117
		ReportTX_UI_Form27 = 31118
		ReportTX_UI_Form30 = 31119
		ReportUT_UnempReport_Trans = 31120
		ReportWA_5208 = 31121
		ReportWA_IIF = 31122
		ReportWI_UCF101 = 31123
		ReportWI_UCF102 = 31124
		ReqToPrintChecks = 31125
		ResourceNotes = 31126
		ResourceSetup = 31127
		ResourceWorksheet = 31128
		Retire = 31129
		RI_TX17 = 31130
		RI_UI_0045 = 31131
		RLS1 = 31132
		RM_Billing = 31133
		RM_PyProcess = 31134
		rp0321_memo_invoice = 31135
		rp06MC_ExLog = 31136
		rp0803a_contract_supplily = 31137
		rp0803b_contract_personal = 31138
		rp10101 = 31139
		rp10200 = 31140
		rp10201 = 31141
		rp11000 = 31142
		rp11001 = 31143
		rp11002 = 31144
		rp1105_employ_change_A = 31145
		rp1106_zerti_Rege_Pers = 31146
		rp1107_zerti_unit_Rot = 31147
		rp1108_zerti_pers = 31148
		rp1109_personal_stamm_1_3_4 = 31149
		rp1120 = 31150
		rp1136 = 31151
		Rp12 = 31152
		rp1215_professional_bewerbung = 31153
		rp1216 = 31154
		rp1216_professional_eintritt = 31155
		rp1225_bedarf_anmelden = 31156
		rp1226 = 31157
		rp1226_bedarf_angemeldet = 31158
		rp1230 = 31159
		rp1230_bedarf_ersatz_bestellung = 31160
		rp1231_betreuungs_bestellung = 31161
		rp1232_betreuungs_bestellungen_Gesamt = 31162
		rp1235 = 31163
		rp1236 = 31164
		rp1245 = 31165
		rp1245_Rai_Member_Assessment = 31166
		rp1255 = 31167
		rp1260 = 31168
		rp1261 = 31169
		rp1270 = 31170
		rp1270_bewohner_abtreten = 31171
		rp1280 = 31172
		rp1280_Ptl_bewilligung = 31173
		rp1295 = 31174
		rp1300_bewohner_stammankommen = 31175
		rp1305_Personaleinsatz = 31176
		rp1306_tages_Einsatzplanung = 31177
		rp1308 = 31178
		rp1308_tages_einsatzplanung_Liste = 31179
		rp1310_Ptl_Leistungsuebersicht_brutto = 31180
		rp1311 = 31181
		rp1311_Ptl_Leistungsuebersicht_netto = 31182
		rp1320 = 31183
		rp1320_Immobilien_Verwaltung = 31184
		rp1326 = 31185
		rp1330 = 31186
		rp1330_Ptl_Leistungsuebersicht_Total_Monat_Betrag = 31187
		rp1345 = 31188
		rp1345_mutationen = 31189
		rp1365_bew_bezeichnung = 31190
		rp1366 = 31191
		rp1366_bewohner_gruppe = 31192
		rp1375 = 31193
		rp1375_leistungs_gruppe = 31194
		rp1385 = 31195
		rp1390 = 31196
		rp1390_Mutationen_mit_alter = 31197
		rp1395 = 31198
		rp1396 = 31199
		rp1397 = 31200
		rp1400 = 31201
		rp1401 = 31202
		rp1415 = 31203
		rp1415_Akt_Zuordnung = 31204
		rp1420_Rai_planung = 31205
		rp1425_Rai_controlling_Mwp = 31206
		rp1426 = 31207
		rp1430 = 31208
		rp1440_Pat_kontakt_plan = 31209
		rp1441 = 31210
		rp1441_Pat_kontakt_zuordnung = 31211
		rp1455 = 31212
		rp1460 = 31213
		rp1461 = 31214
		rp1462 = 31215
		rp2007 = 31216
		rp2008 = 31217
		rp2015 = 31218
		rp2032_Akt_Planung_Details = 31219
		rp2100_vaccination_data = 31220
		rp21255 = 31221
		rp21425 = 31222
		rp21426 = 31223
		rp2200_10180_check = 31224
		rp2500_bedarf_angemeldet_Gesamt = 31225
		rp2501_bewohner_abgetreten = 31226
		rp2505_Mutationen = 31227
		rp2506_Leistungs_gruppe = 31228
		rp2507_Rai_controlling_Mwp = 31229
		rp2509_Pflege_Diagnose = 31230
		RP__AP_SCHEDULE_DD = 31231
		RP__AP_SCHEDULE_DD_QUARTERLY = 31232
		RP__AP_SCHEDULE_PUTA = 31233
		RP__GL_TRANS_REPORT_CK_DT = 31234
		RP__GL_TRANS_REPORT_CK_NO = 31235
		RP__GOVT_REPORT = 31236
		RP__PR_SCHEDULE_DD = 31237
		RP__PR_SCHEDULE_DD_QUARTERLY = 31238
		RP__PR_SCHEDULE_DD_SUTA_QUARTERLY = 31239
		RP__PR_SCHEDULE_PUTA = 31240
		RP_CK_TAX_LIST_PUTA_GROUP = 31241
		RP_CK_TAX_LIST_PUTA_STATE = 31242
		RP_CK_TAX_LIST_WH_GROUP = 31243
		RP_CK_TAX_LIST_WH_STATE = 31244
		RP_MM_CO_CA = 31245
		RP_MM_CO_IA_C = 31246
		RP_MM_CO_IA_C_Mass = 31247
		RP_MM_CO_IA_V_MO_Smf = 31248
		RP_MM_CO_IA_V_NJ = 31249
		RP_MM_CO_IA_V_OH = 31250
		RP_MM_CO_IA_V_PA = 31251
		RP_MM_CO_MO = 31252
		RP_MM_CO_MO_Smf = 31253
		RP_MM_CO_VA = 31254
		rpAB_AbsencesPD = 31255
		rpAB_AccrualsPD = 31256
		rpAB_DailyAbsences = 31257
		rpAB_EmpAccruals = 31258
		rpBL_Detail = 31259
		rpBL_Summary = 31260
		rpBL_Vouchers = 31261
		rpCD_ByEmployee = 31262
		rpCD_ByEmployeeDetail = 31263
		rpCD_ByRecipient = 31264
		rpCD_ByRecipientDetail = 31265
		rpCD_CreditDebitPrev = 31266
		rpCD_CreditDebits = 31267
		rpCD_CreditDebitsPD = 31268
		rpCD_Garnish = 31269
		rpCD_Garnish_Summary = 31270
		rpCD_GarnishDetail = 31271
		rpCD_Loans = 31272
		rpCD_Loans_Summary = 31273
		rpCD_LoansDetail = 31274
		rpCD_Schedule = 31275
		rpCD_SpclProject = 31276
		rpCD_SpclProject_DetailStatus = 31277
		rpCD_SpclProject_Summary = 31278
		rpCD_SpclProjectDetail = 31279
		rpCK_BankEFT = 2205
		rpCK_CheckRegister = 2206
		rpCK_CheckRegisterPD = 2207
		rpCK_CheckRegisterSummary = 2208
		rpCK_ChecksByEmployee = 2209
		rpCK_ChecksByRecipient = 2210
		rpCK_DirectDeposit = 2211
		rpCK_DirectDeposit_Auths = 2212
		rpCK_ManualChecks = 2213
		rpCK_ReconciledCleared = 2214
		rpCK_ReconciledOutstanding = 2215
		rpCK_SymPayrollCheckStatus = 2216
		rpCK_VoidedChecks = 2217
		rpCM_Overview = 483
		rpCM_User0 = 484
		rpCM_User1 = 485
		rpCM_User2 = 486
		rpCM_User3 = 487
		RpCo_LabelS = 31280
		rpCON_941 = 12003
		rpCON_AuxLiability = 12004
		RpCON_Form940 = 12005
		RpCON_Form940EZ = 12006
		RpCON_Form941 = 12007
		rpCON_Quarterly = 12008
		RpCON_StateUI = 12009
		RpCON_StateWageList = 12010
		RpCON_StateWH = 12011
		rpCON_SymContribAmend = 12012
		rpCON_SymContribLiability = 12013
		rpCON_SymContribLiabilityStatus = 12014
		rpCON_SymContribTransmittalAmend = 12015
		rpCON_SymDacPension_Amend_Deduction = 12016
		rpCountySIT = 31281
		rpDP_Department = 686
		rpDP_JobCode = 687
		rpDP_User0 = 688
		rpDP_User1 = 689
		rpDP_User2 = 690
		rpDP_User3 = 691
		rpDP_User4 = 692
		rpDP_User5 = 693
		rpEM_CostCenters = 31282
		rpEM_DeductionSummary = 31283
		rpEM_EmDistrib = 31284
		rpEM_GroupDetail = 31285
		RpEm_LabelS = 31286
		rpEM_labor_distribution = 31287
		rpEM_labor_distribution_pd = 31288
		rpEM_Leave = 31289
		rpEM_LeaveSummary = 31290
		rpEM_Overview = 31291
		rpEM_Payroll = 31292
		rpEM_postTransactional = 31293
		rpEM_preTransactional = 31294
		rpEM_RtwSummary = 31295
		rpEM_speciality_cost_distribution = 31296
		rpEM_VacationSummary = 31297
		rpEM_YrSummary = 31298
		rpEmReview = 31299
		rpEmW4_Statuses = 31300
		rpEx_Log = 31301
		rpFormAdpt_t = 31302
		rpFormAdptFll = 31303
		rpFormMmark_t = 31304
		rpFormSalaryHist = 31305
		rpFormW2 = 31306
		rpGL_AccountDetail = 31307
		rpGL_AccountSummary = 31308
		rpGL_Accruals = 31309
		rpGL_AccrualsDetail = 31310
		rpGL_ContribDetail = 31311
		rpGL_ContribSummary = 31312
		rpGL_DeptDetail = 31313
		rpGL_DeptSummary = 31314
		rpGL_LaborDetail = 31315
		rpGL_LaborSummary = 31316
		rpGL_PostedJournalEntries = 31317
		rpGL_PostedJournalEntriesDetail = 31318
		rpGL_Reversals = 31319
		rpGL_ReversalsDetail = 31320
		rpGL_unPosted_JEDetail = 31321
		rpGL_unPosted_JEItems = 31322
		rpGRAFORD_ExportCheckRegister = 31323
		rpGRAFORD_ExportDeposit = 31324
		RpJ1099Benefit = 31325
		RpJ1099Check = 31326
		RpJ1099CheckIrv = 31327
		RpJ1099Deduction = 31328
		RpJ1099DirectDeposit = 31329
		RpJ1099Earning = 31330
		RpJ1099Employee = 31331
		RpJ1099ReimApAmount = 31332
		RpJ1099ReimApDist = 31333
		RpJBenefit = 31334
		RpJCheck = 31335
		RpJCheckIrv = 31336
		RpJDeduction = 31337
		RpJDirectDeposit = 31338
		RpJEarning = 31339
		RpJEmployee = 31340
		rpLabels = 31341
		rpLayout = 31342
		rpLV_Summary = 2305
		RpMC_Ex = 2123
		rpMiscForm = 31343
		RpMM_AL_XmitForm = 2517
		RpMM_CA_DE166 = 2518
		RpMM_MD_XmitForm = 2519
		RpMM_NC_XmitForm = 2520
		RpMM_NY_NYS202 = 2521
		RpMM_TX_T1W = 2522
		RpMM_VA_VECMM101 = 2523
		rpMN_AddressList = 596
		rpMN_BirthdayList = 597
		rpMN_Terminated = 598
		rpMN_User0 = 599
		rpMN_User1 = 506
		rpMN_User2 = 507
		rpMN_User3 = 508
		rpOT_Abbreviations = 1923
		rpOT_CoAddress = 1924
		rpOT_CoList = 1925
		rpOT_CoNotes = 1926
		rpOT_RcNotes = 1927
		rpOT_RcSetup = 1928
		RpPM_PayrollAccrualDetail = 31344
		rpPR_940e = 31345
		rpPR_941e = 31346
		rpPR_Quarterly = 31347
		RpRc_LabelS = 31348
		rpRC_postTransactional = 31349
		rpRC_preTransactional = 31350
		rpSM_ByRecipient0 = 372
		rpSM_ByRecipient1 = 373
		rpSM_Overview = 374
		rpSM_User0 = 375
		rpSM_User1 = 376
		rpSM_User2 = 377
		rpSM_User3 = 378
		RpStackCoverSheet = 31351
		rpTaxableTips = 31352
		rpTaxableTipsAutoAllocate = 31353
		RpTM = 31354
		rpTM_Certified_ProjSel = 2451
		rpTM_CertifiedByEmployee = 2452
		rpTM_CertifiedWorkSummary = 2453
		rpTM_PrevailingRateSummary = 2454
		RpTs = 31355
		rpTX_1096 = 1605
		rpTX_1099DIV = 1606
		rpTX_1099INT = 1607
		rpTX_1099MISC = 1608
		rpTX_1099R = 1609
		rpTX_940_Worksheet1 = 1610
		RpTX_941_RecapEmployment = 1611
		rpTX_941_Worksheet1 = 1612
		RpTX_944 = 1613
		rpTX_945 = 1614
		RpTX_AL_UCCR4 = 1615
		rpTX_AuxByEmployee = 1616
		rpTX_AuxLiability = 1617
		rpTX_AuxLiabilityPeriodic = 1618
		rpTX_AuxLiabilityTransmittal = 1619
		rpTX_AuxSel = 1620
		rpTX_AuxTax_Transmittal = 1621
		rpTX_AuxTax_TransmittalDetail = 1622
		RpTX_AX_UC018 = 1623
		RpTX_CA_DE6 = 1624
		RpTX_CA_DE7 = 1625
		RpTX_CA_DE88 = 1626
		RpTX_CO_UITR1 = 1627
		RpTX_CT_941 = 1628
		RpTX_DC_UC30 = 1629
		RpTX_ExcessTips = 1630
		RpTX_FICARecap = 1631
		RpTX_FL_UCT6 = 1632
		RpTX_Form1096 = 1633
		rpTX_Form1096_Sel = 1634
		rpTX_Form1099INT_Sel = 1635
		rpTX_Form1099MISC_Sel = 1636
		rpTX_Form1099NEC_Sel = 1637
		rpTX_Form1099R_Sel = 1638
		rpTX_FormW2_Sel = 1639
		rpTX_FUTA = 1640
		RpTX_GA_DOL4NII = 1641
		RpTX_HI_UCB6 = 1642
		RpTX_IA_655300 = 1643
		RpTX_IL_UI340 = 1644
		RpTX_KY_UI3 = 1645
		RpTX_LA_ES4c = 1646
		RpTX_LocalAll = 1647
		rpTX_LocalAmended = 1648
		rpTX_LocalLiability = 1649
		rpTX_LocalLiabilityPeriodic = 1650
		rpTX_LocalSel = 1651
		RpTX_LocalTax = 1652
		RpTX_LocalTaxA = 1653
		RpTX_LocalWH = 1654
		RpTX_LocEmp = 1655
		RpTX_LocEmpWithAddress = 1656
		RpTX_LocWH = 1657
		RpTX_MA_1700HI = 1658
		RpTX_MA_Form1 = 1659
		RpTX_MD_OUI15 = 1660
		RpTX_MD_OUI16 = 1661
		RpTX_MN_MDES1 = 1662
		RpTX_MN_MDES1D = 1663
		RpTX_MO_MODES47 = 1664
		RpTX_MT_MTQ = 1665
		RpTX_NC_UI101 = 1666
		RpTX_NH_DES200 = 1667
		RpTX_NJ_927 = 1668
		RpTX_NV_NUCS4072 = 1669
		RpTX_NY_NYS45 = 1670
		RpTX_OH_JFS6611 = 1671
		RpTX_OK_OES3 = 1672
		RpTX_OR_FormOQ = 1673
		RpTX_PA_UC2 = 1674
		RpTX_PA_UC2A = 1675
		RpTX_RI_TX17 = 1676
		RpTX_SC_UCE120 = 1677
		RpTX_SD_UID21 = 1678
		RpTX_StateApprenticeshipTrainingReport = 1679
		RpTX_StateCombinedPayrollTaxOr = 1680
		RpTX_StateContributionReport = 1681
		RpTX_StateContributionReportPa = 1682
		RpTX_StateDeptOfDevelopmentalServices = 1683
		RpTX_StateDirectSpecialTax = 1684
		RpTX_StateEmployerAccidentFund = 1685
		RpTX_StateEmployerDietHistory = 1686
		RpTX_StateEmployersContributionsAndIncomeReport = 1687
		RpTX_StateEmployerStateStatement = 1688
		RpTX_StateEmployersWithholdingStatementReconciliation = 1689
		RpTX_StateEmployersWithholdingStatementReconciliationLa = 1690
		RpTX_StateEmployerUiStatement = 1691
		RpTX_StateEmployerWitholdingTax = 1692
		RpTX_StateEmploymentSecurityTaxReturn = 1693
		RpTX_StateEmploymentTaxReturnMa = 1694
		RpTX_StateEmplUnempSwf = 1695
		RpTX_StateEmplUnempSwfAr = 1696
		RpTX_StateEnterpriseReinvestmentFee = 1697
		RpTX_StateEsa = 1698
		RpTX_StateEstimatedForm1Vpv1 = 1699
		RpTX_StateIncomeTaxAl = 1006
		RpTX_StateIncomeTaxAz = 1007
		RpTX_StateIncomeTaxCa = 1008
		RpTX_StateIncomeTaxCo = 1009
		RpTX_StateIncomeTaxCt = 1010
		RpTX_StateIncomeTaxNy = 1011
		RpTX_StateJobTraining = 1012
		RpTX_StateNewEmployer = 1013
		RpTX_StateQuarlyContributionReport = 1014
		RpTX_StateQuarterlyReportOfContribPayable = 1015
		RpTX_StateQuarterlyTaxReturnOh = 1016
		RpTX_StateQuarterlyWageDetailReport = 1017
		RpTX_StateReconcilationOfWithholdings = 1018
		RpTX_StateReconciliationReportOfIncomeTaxWithheld = 1019
		RpTX_StateReportableTaxableCompensation = 1020
		RpTX_StateReportOfDelinquentAccount = 1021
		RpTX_StateReportOfTotalEmploymentAndWages = 1022
		RpTX_StateRsf = 1023
		RpTX_StateSchedule = 1024
		RpTX_StateSdf = 1025
		rpTX_StateSel = 1026
		RpTX_StateStateEmploymentTaxReturn = 1027
		RpTX_StateStateReportOfEmployerContributionsAndEmployees = 1028
		RpTX_StateStateReportOfEmployerContributionsAndEmployeesAddSheet = 1029
		RpTX_StateStateUiSurcharge = 1030
		RpTX_StateStateUnemployemntInsurance = 1031
		RpTX_StateStation = 1032
		RpTX_StateSubsequentInjuryFund = 1033
		RpTX_StateSummaryOfFundsDueFromEmployers = 1034
		RpTX_StateSumOfAmountsTaxPaidToState = 1035
		RpTX_StateSurchargeReport = 1036
		RpTX_StateTemporaryDisabilityComposite = 1037
		RpTX_StateTransitTaxOr = 1038
		RpTX_StateUI = 1039
		RpTX_StateVoucher = 1040
		RpTX_StateVoucherMultipleEr = 1041
		RpTX_StateVoucherMultipleErsTnudc = 1042
		RpTX_StateWageDetailOr = 1043
		RpTX_StateWageDetailReportOh = 1044
		RpTX_StateWageListing = 1045
		RpTX_StateWageReportOk = 1046
		RpTX_StateWageReportPa = 1047
		RpTX_StateWH = 1048
		RpTX_StateWhlife = 1049
		RpTX_StateWorkingTogetherFund = 1050
		RpTX_StateWrrf = 1051
		RpTX_SubjectWages = 1052
		RpTX_SubjectWagesByEmployee = 1053
		rpTX_SymCra = 1054
		rpTX_SymCraDetail = 1055
		rpTX_SymCraDetail_Api = 1056
		rpTX_SymCraSummary = 1057
		rpTX_SymCraSummary_Api = 1058
		rpTX_SymCraTransmittal = 1059
		rpTX_SymFederalW3 = 1060
		rpTX_SymForm921 = 1061
		rpTX_SymForm921Detail = 1062
		rpTX_SymForm921Transmittal = 1063
		rpTX_SymForm925 = 1064
		rpTX_SymForm940 = 1065
		rpTX_SymForm940Detail = 1066
		rpTX_SymForm941 = 1067
		rpTX_SymForm941Detail = 1068
		rpTX_SymForm941State = 1069
		rpTX_SymFormB009 = 1070
		rpTX_SymFormUI = 1071
		rpTX_SymPenaltiesTransmittalUnBalFiles = 1072
		rpTX_SymPenaltiesWorksheet = 1073
		rpTX_SymPenaltiesWorksheetTransmittal = 1074
		rpTX_SymPenalty9500 = 1075
		rpTX_SymSs8com = 1076
		rpTX_SymSS_Transmittal = 1077
		rpTX_SymSS_TransmittalDetail = 1078
		rpTX_SymSS_TransmittalDistricts = 1079
		rpTX_SymStateAmended = 1080
		rpTX_SymStateAnnualRecon = 1081
		rpTX_SymStateAnnualReconDetail = 1082
		rpTX_SymStateDepositSchedule = 1083
		rpTX_SymStateDisability = 1084
		rpTX_SymStateEFTDetail = 1085
		rpTX_SymStateEFTSummary = 1086
		rpTX_SymStateLiability = 1087
		rpTX_SymStateLiabilityPeriodic = 1088
		rpTX_SymStateNewHires = 1089
		rpTX_SymStatePenalties = 1090
		rpTX_SymStateQtrReturn = 1091
		rpTX_SymStateQtrReturn_Api = 1092
		rpTX_SymStateReconciliation = 1093
		rpTX_SymStateSUI = 1094
		rpTX_SymStateTransmittal = 1095
		rpTX_SymStateUIContrib = 1096
		rpTX_SymStateUIExcess = 1097
		rpTX_SymStateUIWages = 1098
		rpTX_SymStateUIWagesDetail = 1099
		rpTX_SymStateW2Detail = 1110
		rpTX_SymStateW2Summary = 1111
		rpTX_SymStateW2Transmittal = 1112
		rpTX_SymStateWages = 1113
		rpTX_SymStateWagesDetail = 1114
		rpTX_SymStateWithholding = 1115
		rpTX_SymStateWithholdingDetail = 1116
		rpTX_SymTransmitt_FormW2_Balanced = 1117
		rpTX_SymTransmitt_FormW2_Summary = 1118
		rpTX_SymTransmitt_FormW2_Unbalanced = 1119
		rpTX_SymW2c = 1122
		rpTX_SymW2cDetail = 1123
		rpTX_SymW3Detail = 1124
		rpTX_SymWageHistory = 1125
		rpTX_SymWageHistoryDetail = 1126
		rpTX_SymYTDLiability = 1127
		rpTX_SymYTDLiability_Pd = 1128
		rpTX_SymYTDLiability_Qtr = 1129
		RpTX_TN_LB0456 = 1134
		RpTX_TX_C3 = 1135
		RpTX_VA_FC20 = 1137
		RpTX_WA_5208 = 1138
		RpTX_WA_IIF = 1139
		RpTX_WageList = 1145
		RpTxPlus_FL_UCT6 = 31356
		RpTxPlus_StateUI = 31357
		RpTxPlus_StateWH = 31358
		RpTxPlus_TN_LB0456 = 31359
		RpTxPlus_TN_LB0456A = 31360
		RpTxPlus_WageList = 31361
		RpTXStateUI = 31362
		RpTXStateWageList = 31363
		rpTXStateWH = 31364
		rpUIAZ = 31365
		rpUIIL = 31366
		RX_1096 = 31367
		RX_1099DIV = 31368
		RX_1099INT = 31369
		RX_1099MISC = 31370
		RX_1099R = 31371
		RX_RecapReport = 31372
		RX_SubWageEmplReport = 31373
		RX_SubWageReport = 31374
		SA_ExcessTipsReport = 31375
		SA_QT_FORM_Laser = 31376
		SA_QT_Laser = 31377
		SA_SO_FORM_Laser = 31378
		SA_SO_Laser = 31379
		Sales1_3 = 31380
		Sales4 = 31381
		SATax1099DepTy = 31382
		SATax1099Liab = 31383
		SATax1099Status = 31384
		SATaxDepTy = 31385
		SATaxLiab = 31386
		SATaxStatus = 31387
		SC_CT = 31388
		SC_DOL3 = 31389
		SC_R17 = 31390
		SC_UCE120 = 31391
		SC_UI = 31392
		SC_UI_205 = 31393
		scCompAddressSheet = 31394
		scCompList = 31395
		scCompNotes = 31396
		scCsNotes = 31397
		scCsSetup = 31398
		scEmplNotes = 31399
		scEmplSetup = 31400
		Schedule16 = 31401
		Schedule17 = 31402
		Schedule3 = 31403
		Schedule3Total = 31404
		Schedule6 = 31405
		Schedule6Total = 31406
		Schedule7A = 31407
		Schedule7B = 31408
		Schedule7C = 31409
		Schedule8 = 31410
		Schedule8E = 31411
		Schedule8ESummary = 31412
		ScheduleD = 31413
		ScheduleH = 31414
		ScheduleI = 31415
		ScheduleI_Total = 31416
		ScheduleL = 31417
		ScheduleT1 = 31418
		SD_UID21 = 31419
		SelectBatch = 31420
		SelectBatchPa = 31421
		Selective = 31422
		SemiMonthly = 31423
		SemiMonthlyByEmployee0 = 31424
		SemiMonthlyByEmployee1 = 31425
		SemiMonthlyIncome = 31426
		SemiMonthlyTaxDed = 31427
		SemiMonthlyUser0 = 31428
		SemiMonthlyUser1 = 31429
		SemiMonthlyUser2 = 31430
		SemiMonthlyUser3 = 31431
		SemiMonthlyUser4 = 31432
		SemiMonthlyUser5 = 31433
		SendAPIBackupCard = 31434
		SendReports = 31435
		SM = 31436
		SM_1099_Misc = 379
		SM_ByRecipient01099 = 380
		SM_ByRecipient11099 = 381
		SM_Contribution = 382
		SM_DentalIns = 383
		SM_DetailsByEmployee0 = 384
		SM_DetailsByEmployee1 = 385
		SM_EmployerFica = 386
		SM_EmployerHealth = 387
		SM_EmployerMed = 388
		SM_EmployerMedicare = 389
		SM_EmployerPenalty = 390
		SM_EmployerPenalty2 = 391
		SM_ePay_PayReport = 392
		SM_ePay_WHTReport = 393
		SM_HealthSupp = 394
		SM_HSA = 395
		SM_Overview1099 = 396
		SM_Pension = 397
		SM_Smallpox = 398
		SM_SNP = 399
		SM_SSTips = 303
		SM_Tips = 304
		SM_User01099 = 305
		SM_User11099 = 306
		SM_User21099 = 307
		SM_User31099 = 308
		SM_VisionIns = 309
		SM_Wages = 316
		SM_Weeks = 317
		SocialSecBase_ChinginDaysByFirmPersonGroup_2302 = 31437
		South_Carolina_W2_Magnetic_Media_Report = 31438
		Sp_Labels = 31439
		SpLS1 = 31440
		SS18 = 31441
		ST_TaxWithRep = 31442
		ST_UnemReport = 31443
		ST_UnemWageLst = 31444
		ST_V_TaxWithRep = 31445
		ST_V_UnemReport = 31446
		ST_V_UnemWageLst = 31447
		StackSet = 31448
		State_UI = 31449
		State_UI_Hawaii = 31450
		State_UI_Indiana = 31451
		State_UI_Louisiana = 31452
		State_UI_NewJersey = 31453
		State_UI_Texas = 31454
		State_WageListLW = 31455
		State_WH = 31456
		StateQuartReturn = 31457
		StateTaxes_AR4E = 31458
		StateTaxes_ARW2 = 31459
		StateTaxes_CAW2 = 31460
		StateTaxes_DE_9C = 31461
		StateTaxes_File_W2 = 31462
		StateTaxes_KSW2 = 31463
		StateTaxes_MOW2 = 31464
		StateTaxes_NCW2 = 31465
		StateTaxes_NDW2 = 31466
		StateTaxes_NJW2 = 31467
		StateTaxes_NYW2 = 31468
		StateTaxes_SCW2 = 31469
		StateTaxes_TNW2 = 31470
		StateTaxes_TXW2 = 31471
		StateUI = 31472
		StateWH = 31473
		StatisticsComparison = 31474
		StockLedger = 31475
		STWVacation = 31476
		Subject = 31477
		Sum1099Arear = 31478
		Sum1099Ck = 31479
		Sum1099Com = 31480
		Sum1099Ddt = 31481
		Sum1099E = 31482
		Sum1099EDif = 31483
		SumAdjustments = 31484
		SumAdjustments1099 = 31485
		SumArear = 31486
		SumBen = 31487
		SumCheckByCheck = 31488
		SumCk = 31489
		SumCoPaidTaxes = 31490
		SumCoTotals = 31491
		SumCoTotals1099 = 31492
		SumD = 31493
		SumD1099His = 31494
		SumDeductionsRetirement = 31495
		SumDHis = 31496
		SumE = 31497
		SumEDiff = 31498
		SumEe = 31499
		SumHrly = 31500
		SummaryCoCheck1099 = 31501
		SummaryCoCheck1099ByEmployee = 31502
		SummaryCoCheck1099Form = 31503
		SummaryCombined1099 = 31504
		SummaryEmail = 31505
		SummaryOnPlainPaper = 31506
		SummPrinting = 31507
		SumPayBreakdown = 31508
		SumPayroll = 31509
		SumPayrollByEmployee = 31510
		SumRegisters = 31511
		SumRegisters1099 = 31512
		SumTaxByEmployee = 31513
		SumTaxFree = 31514
		SumTaxFreeAdjustments = 31515
		SumTaxSummary = 31516
		SumTipsAdjustments = 31517
		Tax940 = 31518
		Tax940ExemptList = 31519
		Tax940Summary = 31520
		Tax940WageList = 31521
		Tax941 = 31522
		Tax943 = 31523
		Tax944 = 31524
		TaxAccountsAll = 31525
		TaxAccountsPs = 31526
		TaxBills = 31527
		TaxBillsPaid = 31528
		TaxDepDedList = 31529
		TaxExcessTips = 31530
		TaxFederal1096 = 31531
		TaxFederal945 = 31532
		TaxFICARecap = 31533
		TaxForms1096 = 31534
		TaxForms1099MISC = 31535
		TaxForms1099NEC = 31536
		TaxLocalCombined = 31537
		TaxLocalReport = 31538
		TaxLocalSummary = 31539
		TaxLocalWH = 31540
		TaxMMTx940 = 31541
		TaxMMTx940S = 31542
		TaxMMTx941 = 31543
		TaxMMTx943 = 31544
		TaxMMTx944 = 31545
		TaxMMTx945 = 31546
		TaxMMTxFormW3 = 31547
		TaxMMTxState_AL_CR4 = 31548
		TaxMMTxState_AL_CR4A = 31549
		TaxMMTxState_AZ_UC018 = 31550
		TaxMMTxState_AZ_UC020 = 31551
		TaxMMTxState_CA_DE6 = 31552
		TaxMMTxState_CA_DE7 = 31553
		TaxMMTxState_CA_DE88 = 31554
		TaxMMTxState_CO_941 = 31555
		TaxMMTxState_CT_941 = 31556
		TaxMMTxState_DC_UC30 = 31557
		TaxMMTxState_FL_UCT6 = 31558
		TaxMMTxState_GA_WR30 = 31559
		TaxMMTxState_HI_UC1 = 31560
		TaxMMTxState_IA_655300 = 31561
		TaxMMTxState_IL_UI340 = 31562
		TaxMMTxState_IN_5108 = 31563
		TaxMMTxState_KY_UI3 = 31564
		TaxMMTxState_LA_ES4 = 31565
		TaxMMTxState_MA_1700HI = 31566
		TaxMMTxState_MA_Form1 = 31567
		TaxMMTxState_MA_WR1 = 31568
		TaxMMTxState_MA_WR30 = 31569
		TaxMMTxState_MD_Form1 = 31570
		TaxMMTxState_MD_OUI16 = 31571
		TaxMMTxState_MI_UA1017 = 31572
		TaxMMTxState_MN_941 = 31573
		TaxMMTxState_MO_941 = 31574
		TaxMMTxState_MS_941 = 31575
		TaxMMTxState_MT_UC = 31576
		TaxMMTxState_NC_941 = 31577
		TaxMMTxState_ND_941 = 31578
		TaxMMTxState_NJ_NJ92 = 31579
		TaxMMTxState_NJ_WR30 = 31580
		TaxMMTxState_NY_NYS45 = 31581
		TaxMMTxState_OH_JFS66111 = 31582
		TaxMMTxState_OK_OES3 = 31583
		TaxMMTxState_OR_FormOQ = 31584
		TaxMMTxState_PA_W3 = 31585
		TaxMMTxState_RI_941 = 31586
		TaxMMTxState_SC_UCE120 = 31587
		TaxMMTxState_SD_941 = 31588
		TaxMMTxState_TN_LB0456 = 31589
		TaxMMTxState_TN_LB0851 = 31590
		TaxMMTxState_TX_941 = 31591
		TaxMMTxState_UT_941 = 31592
		TaxMMTxState_VA_FC20 = 31593
		TaxMMTxState_VT_941 = 31594
		TaxMMTxState_WA_5208 = 31595
		TaxMMTxState_WA_IIF = 31596
		TaxMMTxState_WA_UC1027 = 31597
		TaxMMTxState_WV_941 = 31598
		TaxPtStateUI = 31599
		TaxPtStateWageList = 31600
		TaxPtStateWH = 31601
		TaxPtTx940 = 31602
		TaxPtTx940S = 31603
		TaxPtTx941 = 31604
		TaxReturn = 31605
		TaxScheduleH = 31606
		TaxState_CT_941 = 31607
		TaxState_TN_RF1 = 31608
		TaxStateAl_CR4 = 31609
		TaxStateAl_CR4A = 31610
		TaxStateAz_UC018 = 31611
		TaxStateAz_UC020 = 31612
		TaxStateCa_DE6 = 31613
		TaxStateCa_DE7 = 31614
		TaxStateCa_DE88 = 31615
		TaxStateCo_1_0004 = 31616
		TaxStateCo_88_0280 = 31617
		TaxStateCt_W1W2 = 31618
		TaxStateDc_UC30 = 31619
		TaxStateFL_MMREF_1_0408 = 31620
		TaxStateFl_RT6 = 31621
		TaxStateGa_G7 = 31622
		TaxStateIa_60_5300 = 31623
		TaxStateId_30_0090 = 31624
		TaxStateIl_UI_1_2_3 = 31625
		TaxStateKy_UI3 = 31626
		TaxStateLa_ES4 = 31627
		TaxStateMa_1700HI = 31628
		TaxStateMa_Form1 = 31629
		TaxStateMa_WR1 = 31630
		TaxStateMa_WR1_1 = 31631
		TaxStateMd_OUI15 = 31632
		TaxStateMd_OUI16 = 31633
		TaxStateMi_UA1017_Rev_0305 = 31634
		TaxStateMn_U_023 = 31635
		TaxStateMn_U_062 = 31636
		TaxStateMo_MO_DES_4_7 = 31637
		TaxStateMt_7_1_2 = 31638
		TaxStateNc_NCA101 = 31639
		TaxStateNd_EFW2 = 31640
		TaxStateNj_NJ927 = 31641
		TaxStateNj_WR30 = 31642
		TaxStateNv_NUCSRA_061 = 31643
		TaxStateNv_UI_Contr_Rep = 31644
		TaxStateNy_NYS45 = 31645
		TaxStateOh_JFS_66111 = 31646
		TaxStateOk_OES_3 = 31647
		TaxStateOr_FormOQ = 31648
		TaxStateOr_ScheduleA = 31649
		TaxStateOr_ScheduleB = 31650
		TaxStatePa_UC2A = 31651
		TaxStatePa_UC2B = 31652
		TaxStateRi_1166 = 31653
		TaxStateSc_UCE120 = 31654
		TaxStateSd_3 = 31655
		TaxStateTn_LB0456 = 31656
		TaxStateTn_LB_0852 = 31657
		TaxStateTx_C3_102 = 31658
		TaxStateTx_C3_126 = 31659
		TaxStateVa_FC20 = 31660
		TaxStateVa_FC21 = 31661
		TaxStateWa_5208 = 31662
		TaxStateWa_IIF = 31663
		TaxStateWi_WT_7 = 31664
		TaxStateWv_WV_941E = 31665
		TaxStateWy_UC = 31666
		TaxTxLocalByEmployee = 31667
		TaxTxLocalByEmployeeWithAddress = 31668
		TaxTxMMScheduleH = 31669
		TaxTxStateUI = 31670
		TaxTxStateUIByEmployee = 31671
		TaxTxStateWageList = 31672
		TaxTxStateWageListByEmployee = 31673
		TaxTxStateWH = 31674
		TaxTxStateWHByEmployee = 31675
		Tennessee = 31676
		Tennessee_Magnetic_Filing = 31677
		Terminated = 31678
		Texas = 31679
		Texas_UI_Wage_Report = 31680
		TFAddress_551 = 31681
		TFCard_550 = 31682
		TFFiscalData_552 = 31683
		TimeMetricsByEmployee = 31684
		TimeMetricsDaily = 31685
		TimeMetricsImportDates = 31686
		TimeMetricsSummary = 31687
		Timesheet = 31688
		TimesheetPaRecord = 31689
		TimesheetPyRecord = 31690
		TM_941Report = 2455
		TM_943Report = 2456
		TM_944Report = 2457
		TM_AuxReport = 2458
		TM_DailyDetailReport_2401 = 2459
		TM_EmployeeDetailReport_2402 = 2460
		TM_FormW2Report = 2461
		TM_FormW3Report = 2462
		TM_FUTAReport = 2463
		TM_LiabilitiesByDeposit = 2464
		TM_LiabilitiesByTax = 2465
		TM_LocalReport = 2466
		TM_ScheduleH = 2467
		TM_StateReport = 2468
		TM_Status = 2469
		TM_SummaryHours = 2470
		TmEmployee = 31691
		TmProcess = 31692
		TmsEmDedList = 31693
		TmsEmIncList = 31694
		TmsIndustryDirectory = 31695
		TmsRcCmp = 31696
		TmsRcTax = 31697
		TN_LB0456 = 31698
		TN_LB0456Test = 31699
		TN_LB0851 = 31700
		TN_LB0851Test = 31701
		TN_UI_EFT = 31702
		TowSubjUnempl = 31703
		TowSubjUnemplEmp = 31704
		TrialBalance = 31705
		TrialBalanceWks = 31706
		TsDailyDetReport = 31707
		TsDateList = 31708
		TsDetByEmplRep = 31709
		TsSummaryReport = 31710
		TsWH347Report = 31711
		Tx1096S = 31712
		TX1099 = 31713
		Tx1099541 = 31714
		Tx1099D = 31715
		Tx1099S = 31716
		TX940 = 31717
		TX941 = 31718
		TX941C = 31719
		TX941PR = 31720
		TX941S = 31721
		TX941SI = 31722
		TX943 = 31723
		TX9Local_RW = 31724
		TX9MRW1 = 31725
		TX9MRW2 = 31726
		TX9NYNR1 = 31727
		TX9Special = 31728
		TX9VANC1 = 31729
		TX_941_Coefficients = 1146
		TX_Aux_Control = 1147
		TX_C3 = 1148
		TX_C34 = 1149
		TX_CA_UI = 1150
		TX_CO_UI = 1151
		TX_CO_UIFile = 1152
		TX_CO_UIList = 1153
		TX_CT_UI = 1154
		TX_DE_UI = 1155
		TX_Detail = 1156
		TX_Due_by_Payer = 1157
		TX_ExcessTips = 1158
		TX_FicaRecap = 1159
		TX_FicaRecapList = 1160
		TX_FicaReport = 1161
		TX_FicaSummary = 1162
		TX_ForeignTransfer = 1163
		TX_Form1096 = 1164
		TX_Form1099DIV = 1165
		TX_Form1099INT = 1166
		TX_Form1099MISC = 1167
		TX_Form1099R = 1168
		TX_Form940 = 1169
		TX_Form940_Exempt = 1170
		TX_Form940_New = 1171
		TX_Form940_Wages = 1172
		TX_Form940EZ = 1173
		TX_Form940EZ_New = 1174
		TX_Form940Schedule_ChgQrtr = 1175
		TX_Form940Schedule_DetYear = 1176
		TX_Form940Schedule_ErnYear = 1177
		TX_Form941 = 1178
		TX_Form941_Qrtr1 = 1179
		TX_Form941_Qrtr2 = 1180
		TX_Form941_Year = 1181
		TX_Form943_Year = 1182
		TX_Form944_Year = 1183
		TX_Form945 = 1184
		TX_Form945_Year = 1185
		TX_FormW3 = 1186
		TX_FormW3_Year = 1187
		TX_GA_UI = 1188
		TX_HI_UI = 1189
		TX_IA_UI = 1190
		TX_ID_UI = 1191
		TX_IL_UI = 1192
		TX_LiabilityByDeposit = 1193
		TX_LocalRecap = 1194
		TX_MA_UI = 1195
		TX_MD_UI = 1196
		TX_MO_UI = 1197
		TX_MS_UI = 1198
		TX_ND_UI = 1199
		TX_NE_UI = 1204
		TX_NM_UI = 1205
		TX_NV_UI = 1206
		TX_NY_UI = 1207
		TX_NYSUI = 1208
		TX_NYSUI1096 = 1209
		TX_OH_UI = 1213
		TX_OK_UI = 1214
		TX_PA_UI = 1217
		TX_PR_UI = 1218
		TX_PR_UIList = 1219
		TX_Purchases_Summary = 1220
		TX_RI_UI = 1221
		TX_RI_UIList = 1222
		TX_Sales_Summary = 1223
		TX_ScheduleH = 1224
		TX_SD_UI = 1227
		TX_SsTips = 1228
		TX_State_UI = 1229
		TX_State_UIList = 1233
		TX_State_WH = 1234
		TX_StateList = 1237
		TX_StateRecap = 1238
		TX_Summary = 1239
		TX_TN_UI = 1241
		TX_TX_UI = 1242
		TX_UI_164 = 1243
		TX_UI_C1 = 1244
		TX_UI_C12 = 1246
		TX_UI_C148 = 1247
		TX_UI_C15 = 1248
		TX_UI_C17 = 1249
		TX_UI_C18 = 1250
		TX_UI_C1A = 1251
		TX_UI_C1B = 1252
		TX_UI_C20 = 1253
		TX_UI_C3 = 1254
		TX_UI_C30 = 1256
		TX_UI_C32 = 1257
		TX_UI_C5 = 1258
		TX_UI_C6 = 1259
		TX_UI_C88 = 1262
		TX_UI_C9 = 1263
		TX_UT_UI = 1264
		TX_UT_UIList = 1266
		TX_VT_UI = 1267
		TX_WA_UI = 1268
		TX_WY_UI = 1269
		TX_WY_UIList = 1271
		TXAnnualKPL = 31730
		TXDRates = 31731
		TXF941G = 31732
		TxFormW2 = 31733
		TXFUTAS = 31734
		TXLocal = 31735
		TXLocalEMP = 31736
		TXLocalSh = 31737
		TXStartS = 31738
		TXState_RW = 31739
		TxStatusAccrual = 31740
		TxStatusDeduction = 31741
		TxStatusTax = 31742
		Under941 = 31743
		Under941Sum = 31744
		Universal_Export_Dept_Job = 31745
		UnpaidBillsByDate = 31746
		UnpaidBillsByVendor = 31747
		UserAbbrev = 31748
		UserIDsPasswords = 31749
		UserList = 31750
		UT_UI_675 = 31751
		UT_WR19 = 31752
		VA_VECFC20 = 31753
		VA_VECFC21 = 31754
		VA_VL = 31755
		Vendor1099 = 31756
		VendorW2 = 31757
		VendorW2c = 31758
		Voucher = 31759
		VoucherAudit = 31760
		VoucherFolio = 31761
		VoucherSummary = 31762
		VT_UI_UC29 = 31763
		VT_UI_UN163 = 31764
		w1099Worksheets = 31765
		W2 = 31766
		W2_AR2007 = 31767
		W2_CA2006 = 31768
		W2_CN2006 = 31769
		W2_CO2007 = 31770
		W2_DE2007 = 31771
		W2_Family2006 = 31772
		W2_GA2007 = 31773
		W2_HI2007 = 31774
		W2_IL2007 = 31775
		W2_IN2007 = 31776
		W2_KS2007 = 31777
		W2_KY2007 = 31778
		W2_LS2006 = 31779
		W2_MD2007 = 31780
		W2_ME2007 = 31781
		W2_MI2007 = 31782
		W2_MN2007 = 31783
		W2_MO2007 = 31784
		W2_MS2007 = 31785
		W2_NJ2007 = 31786
		W2_NY2006 = 31787
		W2_NY2006year2 = 31788
		W2_OR2007 = 31789
		W2_PA2006 = 31790
		W2_SC2007 = 31791
		W2_VA2006 = 31792
		W2_WI2007 = 31793
		W2Sorted = 31794
		W2W3Forms = 31795
		W4Effective2024 = 31796
		WA_EMS5208AB = 31797
		WA_IIF_Form_5208 = 31798
		WA_IIF_Form_5216 = 31799
		WA_IND1541 = 31800
		WAAnnualKPL = 31801
		Wage_Analyses = 31802
		WagesList = 31803
		Washington = 31804
		Weekreports = 31805
		WI_UC101 = 31806
		WI_UC101A = 31807
		WI_UC7823 = 31808
		WI_UC823 = 31809
		WithholdingSum = 31810
		WV_UI_UI9 = 31811
		WV_UTX = 31812
		XLS_Report = 31813
		XX_UCCR4 = 31814
		YearSummary_450 = 31815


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
		PA_UC2 = 1
		PA_UC2A = 2
	End Enum
#End Region
End Class
