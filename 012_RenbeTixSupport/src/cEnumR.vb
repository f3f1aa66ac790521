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
		_IMPAYROLL = 21427
		Abbreviations = 21428
		ActivitySummary = 21429
		AddrList = 21430
		AddrList1099 = 21431
		AddrList1099Bday = 21432
		AddrList1099MgrFour = 21433
		AddrList1099MgrOne = 21434
		AddrList1099MgrThree = 21435
		AddrList1099MgrTwo = 21436
		AddrList1099Unempl = 21437
		AddrList1099Wkst0 = 21438
		AddrList1099Wkst1 = 21439
		AddrListBirthday = 21440
		AddrListLastRaise = 21441
		AddrListNewHire = 21442
		AddrListUnemployed = 21443
		AddrListUserFive = 21444
		AddrListUserFour = 21445
		AddrListUserOne = 21446
		AddrListUserSix = 21447
		AddrListUserThree = 21448
		AddrListUserTwo = 21449
		AL_AWR = 21450
		AL_UC_CR4 = 21451
		AL_UC_CR4A = 21452
		AL_W2 = 21453
		Alabama = 21454
		Alabama_Magnetic_Filing = 21455
		Alabama_Monthly_Wage_Report = 21456
		AllIncs = 21457
		AllLvs = 21458
		AllTaxsAndDeds = 21459
		AnaTaxCustom = 21460
		AnaTaxLiability = 21461
		AnaTaxStatus = 21462
		AnnualByEmployee = 21463
		APY_LIST = 21464
		ARAnnualKPL = 21465
		aRcWorksheets1 = 21466
		Arizona_Magnetic_Filing = 21467
		AschCCD = 21468
		AschCCD1280Landscape = 21469
		AschPPD = 21470
		AuditoryReport = 21471
		AuditoryReportB = 21472
		AuditoryReportC = 21473
		AuditoryReportRX = 21474
		Auxiliary1142 = 21475
		Auxiliary1143 = 21476
		AverageDeductions_Dynamic_1142 = 21477
		AverageDeductions_Dynamic_French_1143 = 21478
		AZ_AWR = 21479
		AZ_UC018 = 21480
		AZ_UC020 = 21481
		BackupTrans = 21482
		BalanceSheet = 21483
		BankRecExpanded = 21484
		BankRecLandscape = 21485
		BreakoutGLEntries = 21486
		ByDueDate = 21487
		ByEmployee = 21488
		CA_DE6 = 21489
		CA_DE7 = 21490
		CA_DE88ALL = 21491
		CA_DE9 = 21492
		CaCertA = 21493
		CaCertB = 21494
		California = 21495
		CashReport_515 = 21496
		CCEmail = 21497
		CCEmailXfer = 21498
		CertifiedList = 21499
		CertifiedPayroll = 21500
		cExLogSummary = 21501
		Changelog = 21502
		Chart = 21503
		ChartOfAccounts = 21504
		Check = 21505
		Check1_Normal_Laser = 21506
		CheckAuditReports = 21507
		CheckListing = 21508
		CheckOnPlainPaper = 21509
		Checks = 21510
		ChecksByEmail = 21511
		ChecksByEmployee = 21512
		ChecksOnPaper = 21513
		CheckStubs = 21514
		ChecPriReps = 21515
		ChecPriReps_B = 21516
		ChPrinting = 21517
		ChrtdBal = 21518
		CityLedgerDirectory = 21519
		CK_Receipt = 21520
		CkDistributionMaster = 21521
		CkInvoice = 21522
		CkMasterByNumber = 21523
		Closed302 = 21524
		Closed304 = 21525
		ClosedAccPayables = 21526
		ClosedAccRec = 21527
		CM_Advances = 21528
		CM_CommSupp = 21529
		CM_Deductions = 21530
		CM_Dental = 21531
		CM_FICATaxes = 21532
		CM_HSA = 21533
		CM_Loans = 21534
		CM_MiscIncome = 21535
		CM_Overtime = 21536
		CM_Overview1099 = 21537
		CM_Summary = 21538
		CM_Taxes = 21539
		CM_Tips = 21540
		CM_User01099 = 21541
		CM_User11099 = 21542
		CM_User21099 = 21543
		CM_User31099 = 21544
		CM_Vision = 21545
		CM_Wages = 21546
		cnCkActModMICR = 21547
		Co1099CompList = 21548
		Co1099DeduList = 21549
		CO_UITR1 = 21550
		CO_UITR1A = 21551
		CoComponentForm = 21552
		CoComponentFormB = 21553
		CoComponentFormC = 21554
		CoComponentFormRx = 21555
		CoComponentReport = 21556
		CoDedByEmpl = 21557
		CoDedByEmplWith = 21558
		CoDeduList = 21559
		CoDedWithholdingReport = 21560
		CoDepoTypeList = 21561
		CoDirectForm = 21562
		CoDirectFormRx = 21563
		CoIncomeList = 21564
		CoLabeledReports = 21565
		CoLabeledReportsB = 21566
		CoLabeledReportsC = 21567
		CoLabeledReportsRx = 21568
		CoLabeledReportsRxB = 21569
		CoLabeledSetupRpt = 21570
		CoLabeledSetupRptB = 21571
		CoLabeledSetupRptC = 21572
		CoLabeledSetupRxRpt = 21573
		CoLabeledSetupRxRptB = 21574
		CoLabels = 21575
		CoLabelsRx1099 = 21576
		CoLeaveTypeList = 21577
		CoListCompensation = 21578
		CoListDed = 21579
		CoListEmLv = 21580
		CoListIncl = 21581
		CoListLv = 21582
		CoListScheduleLv = 21583
		CoListTax = 21584
		CollectForm_512 = 21585
		Com1099D = 21586
		Com1099E = 21587
		Com1099EDiff = 21588
		Com1099hcw = 21589
		ComB1099 = 21590
		CombinedAdjustments = 21591
		CombinedAdjustments1099 = 21592
		CombinedCheckByCheck = 21593
		CombinedCoCheck1099 = 21594
		CombinedCoCheck1099Form = 21595
		CombinedCoTotals = 21596
		CombinedCoTotals1099 = 21597
		CombinedIncome = 21598
		CombinedOverview = 21599
		CombinedPayBreakdown = 21600
		CombinedPayroll = 21601
		CombinedRegisters = 21602
		CombinedSummary1099 = 21603
		CombinedTaxDed = 21604
		CombinedTaxFree = 21605
		CombinedTaxFreeAdjustments = 21606
		CombinedTipsAdjustments = 21607
		CombinedUser0 = 21608
		CombinedUser1 = 21609
		CombinedUser2 = 21610
		CombinedUser3 = 21611
		CombinedUser4 = 21612
		CombinedUser5 = 21613
		ComHBen = 21614
		ComHCk = 21615
		ComHD = 21616
		ComHE = 21617
		ComHEDiff = 21618
		ComHSeq = 21619
		CompanyAddress = 21620
		CompanyAddress_510 = 21621
		CompanyFile = 21622
		CompanyLanguage_511 = 21623
		CompanyList = 21624
		CompanyNotes = 21625
		CompanySummary = 21626
		CompletedForms = 21627
		COND_CUSTOM_REP = 21628
		CoNotes = 21629
		Construction940WageList = 21630
		Construction941 = 21631
		Construction_940 = 21632
		Contributions_320 = 21633
		Contributions_By_Types_1806 = 21634
		Contributions_FirmToPerson_104 = 21635
		Contributions_FirmToPerson_300 = 21636
		Contributions_FirmToPerson_301 = 21637
		Contributions_FirmToPerson_302 = 21638
		Contributions_FirmToPerson_310 = 21639
		Contributions_FirmToPerson_311 = 21640
		Contributions_FirmToPerson_312 = 21641
		Contributions_FirmToPerson_313 = 21642
		Contributions_FirmToPerson_314 = 21643
		Contributions_FirmToPerson_315 = 21644
		Contributions_FirmToPerson_400 = 21645
		Contributions_FirmToPerson_401 = 21646
		Contributions_FirmToPerson_402 = 21647
		Contributions_FirmToPerson_410 = 21648
		Contributions_FirmToPerson_411 = 21649
		Contributions_FirmToPerson_412 = 21650
		Contributions_FirmToPerson_413 = 21651
		Contributions_FirmToPerson_414 = 21652
		Contributions_FirmToPerson_415 = 21653
		Contributions_French_321 = 21654
		Cs1099CompList = 21655
		Cs1099DeduList = 21656
		CsComponentForm = 21657
		CsComponentFormB = 21658
		CsComponentFormC = 21659
		CsComponentFormD = 21660
		CsDirectForm = 21661
		CsDirectFormB = 21662
		CsDirectFormC = 21663
		CsDirectFormD = 21664
		CsLabeledReports = 21665
		CsLabeledSetupRpt = 21666
		CsReportsList = 21667
		CsReportsListB = 21668
		CsReportsNew = 21669
		CsReportsNewB = 21670
		CsReportsNotes = 21671
		CsReportsNotesB = 21672
		CsReportsSetup = 21673
		CsReportsSetupB = 21674
		CT_CT941 = 21675
		CT_UTA = 21676
		CumulatedFiscal_650 = 21677
		CumulatedFiscal_French_651 = 21678
		CumulatedInc_600 = 21679
		CumulatedMedInc_601 = 21680
		Customers_Active = 21681
		Customers_All = 21682
		CustomExport = 21683
		D_DOL_Status = 21684
		DC_UC30 = 21685
		DC_UI = 21686
		DCAnnualKPL = 21687
		DDIntercept = 21688
		DeducTaxReport = 21689
		DeducTaxStatusReport = 21690
		DeducTaxTyReport = 21691
		DeductionAccountsAll = 21692
		[Default] = 21693
		DEPARTMENT_JOB_ANALYSIS = 21694
		DepartmentAdjustments1099 = 21695
		DepartmentCheckByCheck = 21696
		DepartmentCoCheck1099 = 21697
		DepartmentCoCheck1099ByEmployee = 21698
		DepartmentCoCheck1099Form = 21699
		DepartmentCombined1099 = 21700
		DepartmentCoTotals = 21701
		DepartmentCoTotals1099 = 21702
		DepartmentList = 21703
		DepartmentPayBreakdown = 21704
		DepartmentPayroll = 21705
		DepartmentRegisters = 21706
		DepartmentRegisters1099 = 21707
		DepartmentTaxFree = 21708
		DepartmentTaxFreeAdjustments = 21709
		DepartmentTipsAdjustments = 21710
		DepoReqrRep = 21711
		DepoRx1099ReqrRep = 21712
		DepositAccountsAll = 21713
		DepositAccountsPs = 21714
		DepositPays = 21715
		Dept1099Basic = 21716
		Dept1099UserFive = 21717
		Dept1099UserFour = 21718
		Dept1099UserOne = 21719
		Dept1099UserSix = 21720
		Dept1099UserThree = 21721
		Dept1099UserTwo = 21722
		DeptBasic = 21723
		DeptUserFive = 21724
		DeptUserFour = 21725
		DeptUserOne = 21726
		DeptUserSix = 21727
		DeptUserThree = 21728
		DeptUserTwo = 21729
		Desc460 = 21730
		Desc461 = 21731
		Desc462 = 21732
		DI_Status = 21733
		DirectDeposJournal = 21734
		DirectDeposProcLog = 21735
		DirectDeposTransLog = 21736
		DirectDepotSet = 21737
		DirectDepotSetLog = 21738
		District_of_Columbia_Magnetic_Filing = 21739
		DN_LiabilityByDeposit = 21740
		DocumentList = 21741
		DP_Advances = 21742
		DP_CommSupp = 21743
		DP_Deductions = 21744
		DP_Dental = 21745
		DP_Department1099 = 21746
		DP_HSA = 21747
		DP_JobCode1099 = 21748
		DP_Jury = 21749
		DP_LocalTaxes = 21750
		DP_Medical = 21751
		DP_Overtime = 21752
		DP_Sick = 21753
		DP_Summary = 21754
		DP_Taxes = 21755
		DP_Tips = 21756
		DP_User01099 = 21757
		DP_User11099 = 21758
		DP_Vacation = 21759
		DP_Vision = 21760
		DP_Wages = 21761
		E8_AL = 21762
		E8_PA = 21763
		E_DedList = 21764
		E_IncList = 21765
		EditAccount1_3 = 21766
		EditAccount2 = 21767
		EditAccount4 = 21768
		EditAccount5 = 21769
		EditCompany = 21770
		EditCompany2 = 21771
		EditDistributor = 21772
		EditFile = 21773
		EditModule = 21774
		EditReportSelection = 21775
		EditUser = 21776
		Education = 21777
		EECreditLiabs = 21778
		EECreditLiabsB = 21779
		EECreditLiabsRx = 21780
		EECreditLiabsRxB = 21781
		EeDeduList = 21782
		EeIncomeList = 21783
		EEO1 = 21784
		EEO1DeptSummary = 21785
		EEO1EmployeeDetail = 21786
		EEO1EmployerSummary = 21787
		EEO1Group = 21788
		EEO1Job = 21789
		EEO1Prevailing = 21790
		EEO5 = 21791
		EEO5_1 = 21792
		EEO5_2 = 21793
		EEO5_3 = 21794
		EEO6C = 21795
		EEO7 = 21796
		EIC941 = 21797
		EmApPayable = 21798
		EmApPayableFederal941 = 21799
		EmApPayableRemoteFederal941 = 21800
		EmApPayableRemoteStatus = 21801
		EmLabels = 21802
		EmLS1 = 21803
		EmMaster = 21804
		Emp_for_CheckNumber = 21805
		Emp_for_Memo = 21806
		Emp_for_Memo_Number = 21807
		Emp_for_NoVacation_Start = 21808
		Emp_for_NoVacation_Term = 21809
		Emp_for_OtherPayMethod = 21810
		Emp_for_PTO = 21811
		Emp_for_PTO_balance_vs_used = 21812
		Emp_for_vacation = 21813
		EmpConEduTrainingReport = 21814
		EmplComponentForm = 21815
		EmplComponentFormB = 21816
		EmplComponentFormC = 21817
		EmplComponentFormD = 21818
		EmplComponentFormE = 21819
		EmplComponentFormF = 21820
		EmplDirectForm = 21821
		EmplDirectFormB = 21822
		EmplDirectFormC = 21823
		EmplDirectFormD = 21824
		EmplDirectFormE = 21825
		EmplDirectFormF = 21826
		EmplLabeledReports = 21827
		EmplLabeledSetupRpt = 21828
		EmplLabels = 21829
		Employee_Management_FromTo = 21830
		Employee_Management_Terminated = 21831
		Employee_Worksheet = 21832
		EmployeeDetail = 21833
		EmployeeList = 21834
		EmployeeNotes = 21835
		EmployeeSetup = 21836
		EmployeeTF_500 = 21837
		EmployeeTF_501 = 21838
		EmployeeTF_502 = 21839
		EmployeeTF_504 = 21840
		EmployeeW2 = 21841
		EmployeeW2c = 21842
		EmployeeWorkPeriod_503 = 21843
		EmployeeWorksheet = 21844
		EmployerPa39 = 21845
		EmployerPa80 = 21846
		EmploymentNotes = 21847
		EmplPayrollRec = 21848
		EmplPayrollRx1099Rec = 21849
		EmplReportsEdu = 21850
		EmplReportsEduB = 21851
		EmplReportsEEO = 21852
		EmplReportsEEOB = 21853
		EmplReportsI9_WOTC = 21854
		EmplReportsI9_WOTCB = 21855
		EmplReportsNewHire = 21856
		EmplReportsNewHireB = 21857
		Ems = 21858
		EmSel = 21859
		ERCreditLiabs = 21860
		ERCreditLiabsB = 21861
		eRcWorksheet = 21862
		Ex_Log = 21863
		ExCA = 21864
		EXCEED_NJ_WC = 21865
		EXCEED_NY_WC = 21866
		EXCEED_WC = 21867
		ExLog = 21868
		EXPAND_export = 21869
		ExpectedCheckDates = 21870
		Export = 21871
		EXPORT_LOG = 21872
		ExportAccounting1143 = 21873
		ExportLog = 21874
		ExportQuickbooks = 21875
		ExportReports321 = 21876
		F1136_Renosanteiryuchi_Hokensikaku_Kyotaku_sonota = 21877
		F1235_Iryokiki = 21878
		F1261_Recipt = 21879
		F1385_Yakuzaiyousseisyoshiki = 21880
		F1395_Itakukakuteisinsatokkenyuuin = 21881
		F1397_Genkasyoukyakuitaihogokosoku = 21882
		FedNachaACH = 21883
		FF2302RpLvBalances = 21884
		FicaMed = 21885
		FileConversion = 21886
		FinancialDetail = 21887
		FiscalDeductions_350 = 21888
		FiscalDeductions_360 = 21889
		FiscalDeductions_361 = 21890
		FiscalDeductions_362 = 21891
		FiscalDeductions_363 = 21892
		FiscalDeductions_370 = 21893
		FiscalDeductions_French_371 = 21894
		FiscalDeductionsCalculation_114 = 21895
		FiscalSummary_460 = 21896
		FiscalSummary_461 = 21897
		FiscalSummary_462 = 21898
		FiscalSummary_463 = 21899
		FL_RPT = 21900
		FL_UCT6 = 21901
		FL_UCT6Test = 21902
		Florida_W2_Wage_Report = 21903
		ForfeitAccounts_By_BirthPlace_2001_561 = 21904
		ForfeitAccounts_By_FiscalCode_2000_563 = 21905
		ForfeitContribs_By_BirthPlace_2001_560 = 21906
		ForfeitContribs_By_FiscalCode_2000_562 = 21907
		Form1099_FromTo = 21908
		Form1099_List = 21909
		Form1099_Terminated = 21910
		Form940 = 21911
		Form940_Under100 = 21912
		Form940_Under50 = 21913
		Form940EZ = 21914
		Form941 = 21915
		Form941Sum = 21916
		Form943 = 21917
		Form944 = 21918
		Form945 = 21919
		FORM_940 = 21920
		FORM_940_CLNT = 21921
		FORM_940_EZ = 21922
		FORM_940_EZ_CLNT = 21923
		FormScheduleH = 21924
		FormW3 = 21925
		FR_13 = 21926
		FR_940 = 21927
		FR_940EZ = 21928
		FR_941 = 21929
		FR_943 = 21930
		FR_944 = 21931
		FR_945 = 21932
		FR_FUTAExemLst = 21933
		FR_FUTAWageLst = 21934
		FR_V_940 = 21935
		FR_V_940EZ = 21936
		FR_V_941 = 21937
		FR_W2Form = 21938
		FR_W2Transm = 21939
		FUTA_ExemptList = 21940
		FUTA_Form940 = 21941
		FUTA_Form940EZ = 21942
		FUTA_WageList = 21943
		Future302 = 21944
		FutureAccRec = 21945
		FuturePayables = 21946
		GA_DOL2520_16 = 21947
		GA_DOL2520_16B = 21948
		GA_DOL4N = 21949
		GA_DOL4NI = 21950
		GA_DOL4NII = 21951
		gc_flMcCoLabels = 21952
		gc_flMcEmLabels = 21953
		gc_flMcRcLabels = 21954
		GeneLedeRep_B = 21955
		GeneLederRep = 21956
		Georgia_Magnetic_Filing = 21957
		GL_J_FORM_Form100 = 21958
		GL_J_FORM_SalesJournalTaxCode = 21959
		[Global] = 21960
		GuestDirectory = 21961
		H00P0118 = 21962
		H04P0424 = 21963
		H04P0425 = 21964
		H04P0426 = 21965
		H04P1455 = 21966
		H04P2504 = 21967
		HI_UCB6 = 21968
		Hours = 21969
		HS007 = 21970
		IA_653300 = 21971
		IA_IA950 = 21972
		IA_UI = 21973
		IA_UI_24 = 21974
		IAAnnualKPL = 21975
		ICESA_Q3 = 21976
		ICESA_Q342B = 21977
		ICESA_Q3A = 21978
		ICESA_Q3B = 21979
		ICESA_Q3C = 21980
		ICESA_Q3X = 21981
		ICESA_Q4 = 21982
		ICESA_Q4A = 21983
		ICESA_Q4B = 21984
		ICESA_Q4X = 21985
		ICESA_UC2418 = 21986
		IdleCustomers = 21987
		IL_AWR = 21988
		IL_UI340 = 21989
		IL_UI_1726 = 21990
		IL_UI_UI3343 = 21991
		IL_UI_UI340 = 21992
		IL_UI_UI3882 = 21993
		IL_UTAX = 21994
		ILAnnualKPL = 21995
		Illinois = 21996
		Illinois_Magnetic_Filing = 21997
		Im = 21998
		ImPayroll_Legacy = 21999
		ImportAccountGroupAllNames = 22000
		ImportAccountGroupLedgersOnly = 22001
		ImportAccountLedger = 22002
		ImportLedger = 22003
		ImportListing = 22004
		ImportLog = 22005
		INCombinedLocalTaxReport = 22006
		IncomeStatement = 22007
		IncomeStmtBY1099 = 22008
		IndexReport = 22009
		INV_IN_FORM_Laser = 22010
		INV_IN_Laser = 22011
		INV_IN_Listing1G = 22012
		InvoiceReportRL = 22013
		Iowa = 22014
		Iowa_Magnetic_Filing = 22015
		Iowa_Magnetic_Filing_UI = 22016
		ItemJournal_INAIL_TFR_2021 = 22017
		ItemJournal_Increasing_2003 = 22018
		ItemJournal_MediumCumulative_2011 = 22019
		ItemJournal_MediumIncreasing_2010 = 22020
		ItemPriceLists = 22021
		ItemPriceLists_Not_On_Hand = 22022
		Items = 22023
		ItemsReqToPrint = 22024
		ItemsSubmitted = 22025
		Job1099Basic = 22026
		JobCodeBasic = 22027
		JournalEntries = 22028
		Kentucky = 22029
		Kentucky_Magnetic_Filing = 22030
		kMC_ExLog = 22031
		KY_UI = 22032
		KY_UI3 = 22033
		L_CmpList = 22034
		L_DedList = 22035
		L_DpoList = 22036
		L_IncList = 22037
		L_LvList = 22038
		L_TaxList = 22039
		LA_DOL56 = 22040
		LA_ES4 = 22041
		LastRaise = 22042
		lCoLabels = 22043
		lCust = 22044
		LeaveSummary = 22045
		LedgerAccount = 22046
		LedgerAccountFrom1099 = 22047
		lForm1099 = 22048
		List_of_records_IRIS = 22049
		List_UnionCode = 22050
		List_VacationTime = 22051
		ListAcctPayable = 22052
		ListAcctReceivable = 22053
		ListBRAccounts = 22054
		Louisiana_Magnetic_Filing = 22055
		LV_Summaries = 22056
		LvBalancesAccrued = 22057
		LvBalancesReport = 22058
		LvDetails = 22059
		LvDetailsReport = 22060
		LvEarned = 22061
		LvHistory = 22062
		LvPendingRequest = 22063
		LvSummary = 22064
		LvSummaryRep = 22065
		MA_1700HI = 22066
		MA_1700HIWag = 22067
		MA_Form1 = 22068
		MA_FormWR1 = 22069
		MA_HIList = 22070
		MA_UI_1700HI = 22071
		MA_UI_Form1 = 22072
		MagnMediaSubmit = 22073
		MagnMediaTransCs = 22074
		MagnMediaTransEmpl = 22075
		MagnMediaTransRetu = 22076
		MagnMediaTransRx1096C = 22077
		MagnMediaTransRx1099 = 22078
		MagnMeditTransRx1096 = 22079
		Management_Cumulative_2005 = 22080
		Management_Increasing_2004 = 22081
		Management_Label_2002 = 22082
		ManagementAdjustments = 22083
		ManagementAdjustments1099 = 22084
		ManagementCheckByCheck = 22085
		ManagementCoCheck1099 = 22086
		ManagementCoCheck1099ByEmployee = 22087
		ManagementCoCheck1099Form = 22088
		ManagementCombined1099 = 22089
		ManagementCoPaidTaxes = 22090
		ManagementCoTotals = 22091
		ManagementCoTotals1099 = 22092
		ManagementEducation = 22093
		ManagementPayBreakdown = 22094
		ManagementPayroll = 22095
		ManagementPayrollByEmployee = 22096
		ManagementRegisters = 22097
		ManagementRegisters1099 = 22098
		ManagementTaxFree = 22099
		ManagementTaxFreeAdjustments = 22100
		ManagementTipsAdjustments = 22101
		ManChecklist = 22102
		ManRoster = 22103
		ManRosterLite = 22104
		ManSigLines = 22105
		ManSubMngr = 22106
		Maryland_Magnetic_Filing = 22107
		Massachusetts = 22108
		Massachusetts_Magnetic_Filing = 22109
		MC_Preview = 22110
		MD_OUI15 = 22111
		MD_OUI16 = 22112
		MD_UI = 22113
		MgrDF = 22114
		MgrGP = 22115
		MgrGP1099 = 22116
		MgrGP1099S = 22117
		MgrGPLbr = 22118
		MgrGPSh = 22119
		MgrGPTot = 22120
		MgrLb1099S = 22121
		MgrNGP = 22122
		MgrNGP1099 = 22123
		MgrNTL1099 = 22124
		MgrSGP = 22125
		MgrSR = 22126
		MgrTaxes = 22127
		MgrTL1099 = 22128
		MgrTL1099S = 22129
		MgrTOT = 22130
		MI_UI = 22131
		MI_UIA1017 = 22132
		Michigan_Magnetic_Filing = 22133
		MigrationHistory = 22134
		Minnesota_W2_Wage_Report = 22135
		Misc1099Arear = 22136
		MiscTaxForm1099Journal = 22137
		MiscTaxForm1099MagMediaZero = 22138
		MiscTaxForm4804 = 22139
		Missouri = 22140
		Missouri_Magnetic_Filing = 22141
		MM_1017MIUA = 22142
		MM_1245WIUI = 22143
		MM_1280TXUI = 22144
		MM_1308ARFD = 22145
		MM_1330KSUI = 22146
		MM_1430UI = 22147
		MM_1455OKUI = 22148
		MMAlabamaXmitForm = 22149
		MMCaliforniaDE166 = 22150
		MMGeorgiaXmitForm = 22151
		MMMarylandXmitForm = 22152
		MMNorthCarolinaXmitForm = 22153
		MMNYNYS202 = 22154
		MMREFQuarterlyCO = 22155
		MMREFQuarterlyOH = 22156
		mmrptAK = 22157
		mmrptAZ = 22158
		mmrptCA = 22159
		mmrptFL = 22160
		mmrptGA = 22161
		mmrptLA = 22162
		mmrptMD = 22163
		mmrptMN = 22164
		mmrptNC = 22165
		mmrptNV = 22166
		mmrptSC = 22167
		mmrptVA = 22168
		mmrptW2 = 22169
		MMTexasT1W = 22170
		MMTNLB0851 = 22171
		MMVAVecMM001 = 22172
		MN_1EMP = 22173
		MN_Accident = 22174
		MN_AddressList1099 = 22175
		MN_Advances = 22176
		MN_BirthdayList1099 = 22177
		MN_CommSupp = 22178
		MN_Compensatory = 22179
		MN_Deductions = 22180
		MN_Dental = 22181
		MN_EmpWag = 22182
		MN_FICATaxes = 22183
		MN_Jury = 22184
		MN_LocalTaxes = 22185
		MN_MDES1 = 22186
		MN_MDES1D = 22187
		MN_Medical = 22188
		MN_MiscIncome = 22189
		MN_Overtime = 22190
		MN_Sick = 22191
		MN_Summary = 22192
		MN_Taxes = 22193
		MN_Terminated1099 = 22194
		MN_Tips = 22195
		MN_Training = 22196
		MN_UI_Sch8_10 = 22197
		MN_UIFR = 22198
		MN_User01099 = 22199
		MN_User11099 = 22200
		MN_User21099 = 22201
		MN_User31099 = 22202
		MN_Vacation = 22203
		MN_Wages = 22204
		MO_EQCW = 22205
		MO_UI = 22206
		MO_UI100 = 22207
		ModuleConversion = 22208
		ModuleFile = 22209
		MonthlyAddressList = 22210
		MonthlyBirthdayList = 22211
		MonthlyLastRaises = 22212
		MsQuickRef = 22213
		MT_MTQ = 22214
		MTC_EXCEED = 22215
		MultiCmpMCDDInterceptList = 22216
		MultiCmpMCDDJournal = 22217
		MultiCmpMCDDLog = 22218
		MultiCmpMCEFileLog = 22219
		MultiCmpMCExLog = 22220
		MultiCmpMCExSetup = 22221
		MultiCmpMCGLDeptSetup = 22222
		MultiCmpMCImLog = 22223
		MultiCmpMCMM1099Form4804 = 22224
		MultiCmpMCMM1099Journal = 22225
		MultiCmpMCMM1099Log = 22226
		MultiCmpMCMMJournal = 22227
		MultiCmpMCMMLabels = 22228
		MultiCmpMCMMLog = 22229
		MultiCmpMCPyBatch = 22230
		MultiCmpMCTmLog = 22231
		NachaACH = 22232
		NameAddress = 22233
		NC_UI = 22234
		NC_UI101 = 22235
		NEC1099 = 22236
		New_Jersey_Magnetic_Filing = 22237
		New_York_W2_Wage_Report = 22238
		NewHire = 22239
		NH_DES200 = 22240
		NH_UI_U65 = 22241
		NineOneOneX = 22242
		NJ_NJ927 = 22243
		NJ_UI = 22244
		NJ_UI_DI_C = 22245
		NJ_WR30 = 22246
		NONE = 22247
		North_Carolina_Magnetic_Filing = 22248
		NsfCheck = 22249
		NV_NUC4072 = 22250
		NV_NUCS4072 = 22251
		NY_NYS45 = 22252
		NY_UI_40F = 22253
		NY_UI_45 = 22254
		NY_UI_45R = 22255
		OH_JFS66111 = 22256
		OH_JFS66113 = 22257
		OH_UI = 22258
		OH_UI_SR = 22259
		OH_XT = 22260
		Ohio = 22261
		Ohio_Magnetic_Filing = 22262
		OK_OESSQ3 = 22263
		OK_UI_20 = 22264
		Oklahoma = 22265
		Oklahoma_W2_Magnetic_Wage_Report = 22266
		Open302 = 22267
		Open304 = 22268
		OpenAccPayables = 22269
		OpenAccRec = 22270
		OR_Form132 = 22271
		OR_FORM_132 = 22272
		OR_FORM_OQ = 22273
		OR_SCHDL_B = 22274
		OR_UI_C0 = 22275
		OR_UI_FD301 = 22276
		OR_UI_FD301E = 22277
		OT_Abbrev = 22278
		Other_1099Accttg = 22279
		Other_1099Credits = 22280
		Other_Accttg = 22281
		Other_AccttgExport = 22282
		Other_Cash = 22283
		Other_Fed = 22284
		Other_Fed1099 = 22285
		Other_Federal = 22286
		Other_FedH = 22287
		Other_M941 = 22288
		Other_St1099 = 22289
		Other_State = 22290
		P021 = 22291
		P_Py = 22292
		PA_E8 = 22293
		PA_UC2 = 22294
		PA_UC20 = 22295
		PA_UC2A = 22296
		PA_UI_UC2A = 22297
		PAAnnualKPL = 22298
		Page1099 = 22299
		Page2020 = 22300
		Page940 = 22301
		PaModView = 22302
		Part2Act1Demographic = 22303
		Part2Act1EEO = 22304
		Part2Act1Hire = 22305
		Pay1099Arear = 22306
		Pay1099Check = 22307
		Pay1099Com = 22308
		Pay1099Ddt = 22309
		Pay1099EDiff = 22310
		Pay1099Err = 22311
		Pay1099Rv = 22312
		PAY_PY_Form040 = 22313
		PAY_PY_Form041 = 22314
		PAY_PY_Form080 = 22315
		PAY_PY_Form083 = 22316
		PAY_PY_Form089 = 22317
		PAY_PY_Form100 = 22318
		PAY_PY_Parnt_W4 = 22319
		PAY_PY_Parnt_W4P = 22320
		PAY_QT_Form01 = 22321
		PAY_TX_Form941 = 22322
		PAY_TX_Form941_1 = 22323
		PAY_TX_FORM941CT = 22324
		PAY_TX_Form943 = 22325
		PAY_TX_Parnt_W2 = 22326
		PayAuditoryReport = 22327
		PayBatch = 22328
		PayBatchByRecipient = 22329
		PayCheck = 22330
		PaycheckPa39 = 22331
		PaycheckPa80 = 22332
		PaycheckRegister = 22333
		PayDateLst = 22334
		PayDates = 22335
		PayDateSelect = 22336
		PayDed = 22337
		PayDetails = 22338
		PayDetRep = 22339
		PayFTWCHK = 22340
		PayLgCk = 22341
		PayNCHK = 22342
		PayNPAY = 22343
		PayNSTX = 22344
		PayOrderForm_513 = 22345
		PayOrderList_514 = 22346
		PayPslp = 22347
		PayRa = 22348
		PayRecip = 22349
		PayRepodRep = 22350
		Payroll = 22351
		Payroll1099Custom = 22352
		PayrollAnalysis1099ByPayDate = 22353
		PayrollAnalysis1099Deposits = 22354
		PayrollAnalysis1099DetailList = 22355
		PayrollAnalysis1099Form = 22356
		PayrollAnalysis1099Summary = 22357
		PayrollAnalysis1099TaxCustom = 22358
		PayrollAnalysis1099TaxLiability = 22359
		PayrollAnalysis1099TaxStatus = 22360
		PayrollAnalysis1099Totals = 22361
		PayrollAnalysisByPayDate = 22362
		PayrollAnalysisDeposits = 22363
		PayrollAnalysisDetailList = 22364
		PayrollAnalysisGL = 22365
		PayrollAnalysisGLDepartments = 22366
		PayrollAnalysisRecordsForm = 22367
		PayrollAnalysisRegChecks = 22368
		PayrollAnalysisSummary = 22369
		PayrollAnalysisTaxCustom = 22370
		PayrollAnalysisTaxLiability = 22371
		PayrollAnalysisTaxStatus = 22372
		PayrollAnalysisTotals = 22373
		PayrollBarCodes = 22374
		PayrollBaseContracts = 22375
		PayrollJournalAnalysis = 22376
		PayrollJournalDetail = 22377
		PayrollJournalSummary = 22378
		PayrollPPCreditTOD = 22379
		PayrollPPDirectDeposit = 22380
		PayrollPPWkrsComp = 22381
		PayrollTotals = 22382
		PayrollTransactionsTable = 22383
		PayRx1099DateLst = 22384
		PayRx1099DetRep = 22385
		PayRx1099RepodRep = 22386
		PayRx1099TotRep = 22387
		PaySingleCheck = 22388
		PaySingleSummary = 22389
		PaySumm1099Basic = 22390
		PaySumm1099Combined = 22391
		PaySumm1099CombUserFour = 22392
		PaySumm1099CombUserOne = 22393
		PaySumm1099CombUserThree = 22394
		PaySumm1099CombUserTwo = 22395
		PaySumm1099Overview = 22396
		PaySumm1099Recipient = 22397
		PaySumm1099RecipientFilter = 22398
		PaySumm1099UserFour = 22399
		PaySumm1099UserOne = 22400
		PaySumm1099UserThree = 22401
		PaySumm1099UserTwo = 22402
		PaySummBasic = 22403
		PaySummCombIncome = 22404
		PaySummCombined = 22405
		PaySummCombTax = 22406
		PaySummCombUserFive = 22407
		PaySummCombUserFour = 22408
		PaySummCombUserOne = 22409
		PaySummCombUserSix = 22410
		PaySummCombUserThree = 22411
		PaySummCombUserTwo = 22412
		PaySummEmployee = 22413
		PaySummEmployeeFilter = 22414
		PaySummIncome = 22415
		PaySummOverview = 22416
		PaySummTax = 22417
		PaySummUserFive = 22418
		PaySummUserFour = 22419
		PaySummUserOne = 22420
		PaySummUserSix = 22421
		PaySummUserThree = 22422
		PaySummUserTwo = 22423
		PayTotRep = 22424
		PayWeek = 22425
		PD = 22426
		PD_CheckRegister1099 = 22427
		PD_Deposit1099 = 22428
		PD_Details1099 = 22429
		PD_GeneralLedger1099 = 22430
		PD_GeneralLedgerbyDepartment1099 = 22431
		PD_GLDept = 22432
		PD_PayDates1099 = 22433
		PD_Records1099 = 22434
		PD_Register = 22435
		PD_Summary1099 = 22436
		PD_Totals1099 = 22437
		PDdEDiffD = 22438
		PDdExemptD = 22439
		PDdLimD = 22440
		PDdListD = 22441
		Pennsylvania = 22442
		Pennsylvania_Magnetic_Filing = 22443
		PeriodDepartmental = 22444
		PeriodDeposit = 22445
		PeriodDetail = 22446
		PeriodExtractGL = 22447
		PeriodPayDates = 22448
		PeriodRecords = 22449
		PeriodSummary = 22450
		PeriodTotals = 22451
		PmtSel = 22452
		PO_PO_FORM_Laser = 22453
		PO_PO_Laser = 22454
		pp_CA_DE166 = 22455
		pp_QA_Combo0 = 22456
		pp_QA_Combo1 = 22457
		pp_QA_Local0 = 22458
		pp_QA_Local1 = 22459
		pp_QA_State0 = 22460
		pp_QA_State1 = 22461
		pp_QA_StateUI = 22462
		pp_RS_Combo0 = 22463
		pp_RS_Combo1 = 22464
		pp_RS_Local0 = 22465
		pp_RS_Local1 = 22466
		pp_RS_State0 = 22467
		pp_RS_State1 = 22468
		pp_RS_StateUI = 22469
		pp_VA_VEC_MM_001 = 22470
		PR_FicaReport = 22471
		PR_Forms = 22472
		PR_Retirement = 22473
		PR_Summary = 22474
		PresetCheckSections = 22475
		Preview = 22476
		PrintAdvice320 = 22477
		PrintChecks = 22478
		PrintChecks3 = 22479
		PrintChecks3b = 22480
		PrintedDetail = 22481
		PrintedSummary = 22482
		PrintRegister = 22483
		ProcEfileLog = 22484
		ProcElectMagnJour = 22485
		ProcElectMagnLog = 22486
		ProcExportLog = 22487
		ProcExportSetup = 22488
		ProcGeneLedeSetup = 22489
		ProcImportLog = 22490
		ProcMagnetLabls = 22491
		ProcPayrollBatchRep = 22492
		ProcRx1099BatchRep = 22493
		ProcRx1099MagnJour = 22494
		ProcRx1099MagnLog = 22495
		ProcTimeProcLog = 22496
		ProcTimeType2Setup = 22497
		Projection_WH = 22498
		PY_Checks = 22499
		PyBatch = 22500
		PYWorksheets = 22501
		QuarterlyEFiling117 = 22502
		QuarterlyEFiling1270 = 22503
		QuarterlyEFiling1295 = 22504
		QuarterlyEFiling1308 = 22505
		QuarterlyEFiling21426 = 22506
		QuarterlyEFilingCA = 22507
		QuarterlyEFilingGA = 22508
		QuarterlyEFilingIL = 22509
		QuarterlyEFilingKY = 22510
		QuarterlyEFilingMO = 22511
		QuarterlyEFilingMT = 22512
		QuarterlyEFilingOR = 22513
		QuarterlyEFilingTN = 22514
		r11000 = 22515
		r11001 = 22516
		r11002 = 22517
		r1101 = 22518
		r1102 = 22519
		r1105 = 22520
		r1106 = 22521
		r1107 = 22522
		r1108 = 22523
		r1109 = 22524
		r1121 = 22525
		r12000 = 22526
		r12001 = 22527
		r12002 = 22528
		r1201 = 22529
		r1202 = 22530
		r1203 = 22531
		r1215 = 22532
		r1225 = 22533
		r1230 = 22534
		r1231 = 22535
		r1232 = 22536
		r1235 = 22537
		r1240 = 22538
		r1245 = 22539
		r1255 = 22540
		r1261 = 22541
		r1265 = 22542
		r1270 = 22543
		r1280 = 22544
		r1295 = 22545
		r1300 = 22546
		r1305 = 22547
		r1306 = 22548
		r1310 = 22549
		r1325 = 22550
		r1326 = 22551
		r1330 = 22552
		r1340 = 22553
		r1345 = 22554
		r1360 = 22555
		r1365 = 22556
		r1375 = 22557
		r1380 = 22558
		r1386 = 22559
		r1390 = 22560
		r1395 = 22561
		r1400 = 22562
		r1401 = 22563
		r1410 = 22564
		r1415 = 22565
		r1420 = 22566
		r1425 = 22567
		r1430 = 22568
		r1440 = 22569
		r1441 = 22570
		r1455 = 22571
		r1457 = 22572
		r1460 = 22573
		r1461 = 22574
		r1602 = 22575
		r21255 = 22576
		r21425 = 22577
		R_CmpList = 22578
		R_TaxList = 22579
		RcLabels = 22580
		RcpExLog = 22581
		RcptMsgandSigPref = 22582
		RcReg = 22583
		ReceiptList = 22584
		ReceiptRegister = 22585
		Recipients = 22586
		RegisterBillPayment = 22587
		RegisterCheck = 22588
		RegisterDeposit = 22589
		RegisterGeneral = 22590
		RegisterStatement = 22591
		RemoteBilling = 22592
		RemotePayProcess = 22593
		REPORT_LAYOUT = 22594
		ReportCA_DE6 = 22595
		ReportCA_DE7 = 22596
		ReportCA_DE88 = 22597
		ReportCreation = 22598
		ReportFL_UCT6R = 22599
		ReportGA_DOL4N = 22600
		ReportHI_UCB6 = 22601
		ReportIA_655300 = 22602
		ReportIL_UI1263 = 22603
		ReportIL_UI340 = 22604
		ReportIN_UC1 = 22605
		ReportIN_UI01_1 = 22606
		ReportKS_KCNS100 = 22607
		ReportKY_UI3 = 22608
		ReportMA_1700HI = 22609
		ReportMA_Form1 = 22610
		ReportMetroB = 22611
		ReportMetroD_2 = 22612
		ReportMetroF = 22613
		ReportMI_UIA1216_2 = 22614
		ReportMI_UIA1316_2 = 22615
		ReportMI_UIA1316_4 = 22616
		ReportMO_4102 = 22617
		ReportMO_UC800c_adjustments = 22618
		ReportMT_MW990 = 22619
		ReportNJ_UIDI8_18 = 22620
		ReportNoteRc = 22621
		ReportNY_NYS45 = 22622
		ReportOH_IT725 = 22623
		ReportOK_OES3 = 22624
		ReportOR_OROQ = 22625
		ReportOR_OUTQ = 22626
		ReportPA_UC2 = 22627
		ReportPA_UC2A = 22628
		ReportRI_TX17 = 22629
		ReportSC_UCE120 = 22630
		ReportSelection = 22631
		ReportSelection_2003 = 22632
		ReportStackCover = 22633
		ReportStackSelect = 22634
		ReportTN_LB0456 = 22635
		ReportTN_LB0456_2 = 22636
		ReportTX_C3 = 22637
		ReportTX_StateUI = 22638
		ReportTX_UI_Form27 = 22639
		ReportTX_UI_Form30 = 22640
		ReportUT_UnempReport_Trans = 22641
		ReportWA_5208 = 22642
		ReportWA_IIF = 22643
		ReportWI_UCF101 = 22644
		ReportWI_UCF102 = 22645
		ReqToPrintChecks = 22646
		ResourceNotes = 22647
		ResourceSetup = 22648
		ResourceWorksheet = 22649
		Retire = 22650
		RI_TX17 = 22651
		RI_UI_0045 = 22652
		RLS1 = 22653
		RM_Billing = 22654
		RM_PyProcess = 22655
		rp0321_memo_invoice = 22656
		rp06MC_ExLog = 22657
		rp0803a_contract_supplily = 22658
		rp0803b_contract_personal = 22659
		rp10101 = 22660
		rp10200 = 22661
		rp10201 = 22662
		rp11000 = 22663
		rp11001 = 22664
		rp11002 = 22665
		rp1105_employ_change_A = 22666
		rp1106_zerti_Rege_Pers = 22667
		rp1107_zerti_unit_Rot = 22668
		rp1108_zerti_pers = 22669
		rp1109_personal_stamm_1_3_4 = 22670
		rp1120 = 22671
		rp1136 = 22672
		Rp12 = 22673
		rp1215_professional_bewerbung = 22674
		rp1216 = 22675
		rp1216_professional_eintritt = 22676
		rp1225_bedarf_anmelden = 22677
		rp1226 = 22678
		rp1226_bedarf_angemeldet = 22679
		rp1230 = 22680
		rp1230_bedarf_ersatz_bestellung = 22681
		rp1231_betreuungs_bestellung = 22682
		rp1232_betreuungs_bestellungen_Gesamt = 22683
		rp1235 = 22684
		rp1236 = 22685
		rp1245 = 22686
		rp1245_Rai_Member_Assessment = 22687
		rp1255 = 22688
		rp1260 = 22689
		rp1261 = 22690
		rp1270 = 22691
		rp1270_bewohner_abtreten = 22692
		rp1280 = 22693
		rp1280_Ptl_bewilligung = 22694
		rp1295 = 22695
		rp1300_bewohner_stammankommen = 22696
		rp1305_Personaleinsatz = 22697
		rp1306_tages_Einsatzplanung = 22698
		rp1308 = 22699
		rp1308_tages_einsatzplanung_Liste = 22700
		rp1310_Ptl_Leistungsuebersicht_brutto = 22701
		rp1311 = 22702
		rp1311_Ptl_Leistungsuebersicht_netto = 22703
		rp1320 = 22704
		rp1320_Immobilien_Verwaltung = 22705
		rp1326 = 22706
		rp1330 = 22707
		rp1330_Ptl_Leistungsuebersicht_Total_Monat_Betrag = 22708
		rp1345 = 22709
		rp1345_mutationen = 22710
		rp1365_bew_bezeichnung = 22711
		rp1366 = 22712
		rp1366_bewohner_gruppe = 22713
		rp1375 = 22714
		rp1375_leistungs_gruppe = 22715
		rp1385 = 22716
		rp1390 = 22717
		rp1390_Mutationen_mit_alter = 22718
		rp1395 = 22719
		rp1396 = 22720
		rp1397 = 22721
		rp1400 = 22722
		rp1401 = 22723
		rp1415 = 22724
		rp1415_Akt_Zuordnung = 22725
		rp1420_Rai_planung = 22726
		rp1425_Rai_controlling_Mwp = 22727
		rp1426 = 22728
		rp1430 = 22729
		rp1440_Pat_kontakt_plan = 22730
		rp1441 = 22731
		rp1441_Pat_kontakt_zuordnung = 22732
		rp1455 = 22733
		rp1460 = 22734
		rp1461 = 22735
		rp1462 = 22736
		rp2007 = 22737
		rp2008 = 22738
		rp2015 = 22739
		rp2032_Akt_Planung_Details = 22740
		rp2100_vaccination_data = 22741
		rp21255 = 22742
		rp21425 = 22743
		rp21426 = 22744
		rp2200_10180_check = 22745
		rp2500_bedarf_angemeldet_Gesamt = 22746
		rp2501_bewohner_abgetreten = 22747
		rp2505_Mutationen = 22748
		rp2506_Leistungs_gruppe = 22749
		rp2507_Rai_controlling_Mwp = 22750
		rp2509_Pflege_Diagnose = 22751
		RP__AP_SCHEDULE_DD = 22752
		RP__AP_SCHEDULE_DD_QUARTERLY = 22753
		RP__AP_SCHEDULE_PUTA = 22754
		RP__GL_TRANS_REPORT_CK_DT = 22755
		RP__GL_TRANS_REPORT_CK_NO = 22756
		RP__GOVT_REPORT = 22757
		RP__PR_SCHEDULE_DD = 22758
		RP__PR_SCHEDULE_DD_QUARTERLY = 22759
		RP__PR_SCHEDULE_DD_SUTA_QUARTERLY = 22760
		RP__PR_SCHEDULE_PUTA = 22761
		RP_CK_TAX_LIST_PUTA_GROUP = 22762
		RP_CK_TAX_LIST_PUTA_STATE = 22763
		RP_CK_TAX_LIST_WH_GROUP = 22764
		RP_CK_TAX_LIST_WH_STATE = 22765
		RP_MM_CO_CA = 22766
		RP_MM_CO_IA_C = 22767
		RP_MM_CO_IA_C_Mass = 22768
		RP_MM_CO_IA_V_MO_Smf = 22769
		RP_MM_CO_IA_V_NJ = 22770
		RP_MM_CO_IA_V_OH = 22771
		RP_MM_CO_IA_V_PA = 22772
		RP_MM_CO_MO = 22773
		RP_MM_CO_MO_Smf = 22774
		RP_MM_CO_VA = 22775
		rpAB_AbsencesPD = 22776
		rpAB_AccrualsPD = 22777
		rpAB_DailyAbsences = 22778
		rpAB_EmpAccruals = 22779
		rpBL_Detail = 22780
		rpBL_Summary = 22781
		rpBL_Vouchers = 22782
		rpCD_ByEmployee = 22783
		rpCD_ByEmployeeDetail = 22784
		rpCD_ByRecipient = 22785
		rpCD_ByRecipientDetail = 22786
		rpCD_CreditDebitPrev = 22787
		rpCD_CreditDebits = 22788
		rpCD_CreditDebitsPD = 22789
		rpCD_Garnish = 22790
		rpCD_Garnish_Summary = 22791
		rpCD_GarnishDetail = 22792
		rpCD_Loans = 22793
		rpCD_Loans_Summary = 22794
		rpCD_LoansDetail = 22795
		rpCD_Schedule = 22796
		rpCD_SpclProject = 22797
		rpCD_SpclProject_DetailStatus = 22798
		rpCD_SpclProject_Summary = 22799
		rpCD_SpclProjectDetail = 22800
		rpCK_BankEFT = 22801
		rpCK_CheckRegister = 22802
		rpCK_CheckRegisterPD = 22803
		rpCK_CheckRegisterSummary = 22804
		rpCK_ChecksByEmployee = 22805
		rpCK_ChecksByRecipient = 22806
		rpCK_DirectDeposit = 22807
		rpCK_DirectDeposit_Auths = 22808
		rpCK_ManualChecks = 22809
		rpCK_ReconciledCleared = 22810
		rpCK_ReconciledOutstanding = 22811
		rpCK_SymPayrollCheckStatus = 22812
		rpCK_VoidedChecks = 22813
		rpCM_Overview = 22814
		rpCM_User0 = 22815
		rpCM_User1 = 22816
		rpCM_User2 = 22817
		rpCM_User3 = 22818
		RpCo_LabelS = 22819
		rpCON_941 = 22820
		rpCON_AuxLiability = 22821
		RpCON_Form940 = 22822
		RpCON_Form940EZ = 22823
		RpCON_Form941 = 22824
		rpCON_Quarterly = 22825
		RpCON_StateUI = 22826
		RpCON_StateWageList = 22827
		RpCON_StateWH = 22828
		rpCON_SymContribAmend = 22829
		rpCON_SymContribLiability = 22830
		rpCON_SymContribLiabilityStatus = 22831
		rpCON_SymContribTransmittalAmend = 22832
		rpCON_SymDacPension_Amend_Deduction = 22833
		rpCountySIT = 22834
		rpDP_Department = 22835
		rpDP_JobCode = 22836
		rpDP_User0 = 22837
		rpDP_User1 = 22838
		rpDP_User2 = 22839
		rpDP_User3 = 22840
		rpDP_User4 = 22841
		rpDP_User5 = 22842
		rpEM_CostCenters = 22843
		rpEM_DeductionSummary = 22844
		rpEM_EmDistrib = 22845
		rpEM_GroupDetail = 22846
		RpEm_LabelS = 22847
		rpEM_labor_distribution = 22848
		rpEM_labor_distribution_pd = 22849
		rpEM_Leave = 22850
		rpEM_LeaveSummary = 22851
		rpEM_Overview = 22852
		rpEM_Payroll = 22853
		rpEM_postTransactional = 22854
		rpEM_preTransactional = 22855
		rpEM_RtwSummary = 22856
		rpEM_speciality_cost_distribution = 22857
		rpEM_VacationSummary = 22858
		rpEM_YrSummary = 22859
		rpEmReview = 22860
		rpEmW4_Statuses = 22861
		rpEx_Log = 22862
		rpFormAdpt_t = 22863
		rpFormAdptFll = 22864
		rpFormMmark_t = 22865
		rpFormSalaryHist = 22866
		rpFormW2 = 22867
		rpGL_AccountDetail = 22868
		rpGL_AccountSummary = 22869
		rpGL_Accruals = 22870
		rpGL_AccrualsDetail = 22871
		rpGL_ContribDetail = 22872
		rpGL_ContribSummary = 22873
		rpGL_DeptDetail = 22874
		rpGL_DeptSummary = 22875
		rpGL_LaborDetail = 22876
		rpGL_LaborSummary = 22877
		rpGL_PostedJournalEntries = 22878
		rpGL_PostedJournalEntriesDetail = 22879
		rpGL_Reversals = 22880
		rpGL_ReversalsDetail = 22881
		rpGL_unPosted_JEDetail = 22882
		rpGL_unPosted_JEItems = 22883
		rpGRAFORD_ExportCheckRegister = 22884
		rpGRAFORD_ExportDeposit = 22885
		RpJ1099Benefit = 22886
		RpJ1099Check = 22887
		RpJ1099CheckIrv = 22888
		RpJ1099Deduction = 22889
		RpJ1099DirectDeposit = 22890
		RpJ1099Earning = 22891
		RpJ1099Employee = 22892
		RpJ1099ReimApAmount = 22893
		RpJ1099ReimApDist = 22894
		RpJBenefit = 22895
		RpJCheck = 22896
		RpJCheckIrv = 22897
		RpJDeduction = 22898
		RpJDirectDeposit = 22899
		RpJEarning = 22900
		RpJEmployee = 22901
		rpLabels = 22902
		rpLayout = 22903
		rpLV_Summary = 22904
		RpMC_Ex = 22905
		rpMiscForm = 22906
		RpMM_AL_XmitForm = 22907
		RpMM_CA_DE166 = 22908
		RpMM_MD_XmitForm = 22909
		RpMM_NC_XmitForm = 22910
		RpMM_NY_NYS202 = 22911
		RpMM_TX_T1W = 22912
		RpMM_VA_VECMM101 = 22913
		rpMN_AddressList = 22914
		rpMN_BirthdayList = 22915
		rpMN_Terminated = 22916
		rpMN_User0 = 22917
		rpMN_User1 = 22918
		rpMN_User2 = 22919
		rpMN_User3 = 22920
		rpOT_Abbreviations = 22921
		rpOT_CoAddress = 22922
		rpOT_CoList = 22923
		rpOT_CoNotes = 22924
		rpOT_RcNotes = 22925
		rpOT_RcSetup = 22926
		RpPM_PayrollAccrualDetail = 22927
		rpPR_940e = 22928
		rpPR_941e = 22929
		rpPR_Quarterly = 22930
		RpRc_LabelS = 22931
		rpRC_postTransactional = 22932
		rpRC_preTransactional = 22933
		rpSM_ByRecipient0 = 22934
		rpSM_ByRecipient1 = 22935
		rpSM_Overview = 22936
		rpSM_User0 = 22937
		rpSM_User1 = 22938
		rpSM_User2 = 22939
		rpSM_User3 = 22940
		RpStackCoverSheet = 22941
		rpTaxableTips = 22942
		rpTaxableTipsAutoAllocate = 22943
		RpTM = 22944
		rpTM_Certified_ProjSel = 22945
		rpTM_CertifiedByEmployee = 22946
		rpTM_CertifiedWorkSummary = 22947
		rpTM_PrevailingRateSummary = 22948
		RpTs = 22949
		rpTX_1096 = 22950
		rpTX_1099DIV = 22951
		rpTX_1099INT = 22952
		rpTX_1099MISC = 22953
		rpTX_1099R = 22954
		rpTX_940_Worksheet1 = 22955
		RpTX_941_RecapEmployment = 22956
		rpTX_941_Worksheet1 = 22957
		RpTX_944 = 22958
		rpTX_945 = 22959
		RpTX_AL_UCCR4 = 22960
		rpTX_AuxByEmployee = 22961
		rpTX_AuxLiability = 22962
		rpTX_AuxLiabilityPeriodic = 22963
		rpTX_AuxLiabilityTransmittal = 22964
		rpTX_AuxSel = 22965
		rpTX_AuxTax_Transmittal = 22966
		rpTX_AuxTax_TransmittalDetail = 22967
		RpTX_AX_UC018 = 22968
		RpTX_CA_DE6 = 22969
		RpTX_CA_DE7 = 22970
		RpTX_CA_DE88 = 22971
		RpTX_CO_UITR1 = 22972
		RpTX_CT_941 = 22973
		RpTX_DC_UC30 = 22974
		RpTX_ExcessTips = 22975
		RpTX_FICARecap = 22976
		RpTX_FL_UCT6 = 22977
		RpTX_Form1096 = 22978
		rpTX_Form1096_Sel = 22979
		rpTX_Form1099INT_Sel = 22980
		rpTX_Form1099MISC_Sel = 22981
		rpTX_Form1099NEC_Sel = 22982
		rpTX_Form1099R_Sel = 22983
		rpTX_FormW2_Sel = 22984
		rpTX_FUTA = 22985
		RpTX_GA_DOL4NII = 22986
		RpTX_HI_UCB6 = 22987
		RpTX_IA_655300 = 22988
		RpTX_IL_UI340 = 22989
		RpTX_KY_UI3 = 22990
		RpTX_LA_ES4c = 22991
		RpTX_LocalAll = 22992
		rpTX_LocalAmended = 22993
		rpTX_LocalLiability = 22994
		rpTX_LocalLiabilityPeriodic = 22995
		rpTX_LocalSel = 22996
		RpTX_LocalTax = 22997
		RpTX_LocalTaxA = 22998
		RpTX_LocalWH = 22999
		RpTX_LocEmp = 23000
		RpTX_LocEmpWithAddress = 23001
		RpTX_LocWH = 23002
		RpTX_MA_1700HI = 23003
		RpTX_MA_Form1 = 23004
		RpTX_MD_OUI15 = 23005
		RpTX_MD_OUI16 = 23006
		RpTX_MN_MDES1 = 23007
		RpTX_MN_MDES1D = 23008
		RpTX_MO_MODES47 = 23009
		RpTX_MT_MTQ = 23010
		RpTX_NC_UI101 = 23011
		RpTX_NH_DES200 = 23012
		RpTX_NJ_927 = 23013
		RpTX_NV_NUCS4072 = 23014
		RpTX_NY_NYS45 = 23015
		RpTX_OH_JFS6611 = 23016
		RpTX_OK_OES3 = 23017
		RpTX_OR_FormOQ = 23018
		RpTX_PA_UC2 = 23019
		RpTX_PA_UC2A = 23020
		RpTX_RI_TX17 = 23021
		RpTX_SC_UCE120 = 23022
		RpTX_SD_UID21 = 23023
		RpTX_StateApprenticeshipTrainingReport = 23024
		RpTX_StateCombinedPayrollTaxOr = 23025
		RpTX_StateContributionReport = 23026
		RpTX_StateContributionReportPa = 23027
		RpTX_StateDeptOfDevelopmentalServices = 23028
		RpTX_StateDirectSpecialTax = 23029
		RpTX_StateEmployerAccidentFund = 23030
		RpTX_StateEmployerDietHistory = 23031
		RpTX_StateEmployersContributionsAndIncomeReport = 23032
		RpTX_StateEmployerStateStatement = 23033
		RpTX_StateEmployersWithholdingStatementReconciliation = 23034
		RpTX_StateEmployersWithholdingStatementReconciliationLa = 23035
		RpTX_StateEmployerUiStatement = 23036
		RpTX_StateEmployerWitholdingTax = 23037
		RpTX_StateEmploymentSecurityTaxReturn = 23038
		RpTX_StateEmploymentTaxReturnMa = 23039
		RpTX_StateEmplUnempSwf = 23040
		RpTX_StateEmplUnempSwfAr = 23041
		RpTX_StateEnterpriseReinvestmentFee = 23042
		RpTX_StateEsa = 23043
		RpTX_StateEstimatedForm1Vpv1 = 23044
		RpTX_StateIncomeTaxAl = 23045
		RpTX_StateIncomeTaxAz = 23046
		RpTX_StateIncomeTaxCa = 23047
		RpTX_StateIncomeTaxCo = 23048
		RpTX_StateIncomeTaxCt = 23049
		RpTX_StateIncomeTaxNy = 23050
		RpTX_StateJobTraining = 23051
		RpTX_StateNewEmployer = 23052
		RpTX_StateQuarlyContributionReport = 23053
		RpTX_StateQuarterlyReportOfContribPayable = 23054
		RpTX_StateQuarterlyTaxReturnOh = 23055
		RpTX_StateQuarterlyWageDetailReport = 23056
		RpTX_StateReconcilationOfWithholdings = 23057
		RpTX_StateReconciliationReportOfIncomeTaxWithheld = 23058
		RpTX_StateReportableTaxableCompensation = 23059
		RpTX_StateReportOfDelinquentAccount = 23060
		RpTX_StateReportOfTotalEmploymentAndWages = 23061
		RpTX_StateRsf = 23062
		RpTX_StateSchedule = 23063
		RpTX_StateSdf = 23064
		rpTX_StateSel = 23065
		RpTX_StateStateEmploymentTaxReturn = 23066
		RpTX_StateStateReportOfEmployerContributionsAndEmployees = 23067
		RpTX_StateStateReportOfEmployerContributionsAndEmployeesAddSheet = 23068
		RpTX_StateStateUiSurcharge = 23069
		RpTX_StateStateUnemployemntInsurance = 23070
		RpTX_StateStation = 23071
		RpTX_StateSubsequentInjuryFund = 23072
		RpTX_StateSummaryOfFundsDueFromEmployers = 23073
		RpTX_StateSumOfAmountsTaxPaidToState = 23074
		RpTX_StateSurchargeReport = 23075
		RpTX_StateTemporaryDisabilityComposite = 23076
		RpTX_StateTransitTaxOr = 23077
		RpTX_StateUI = 23078
		RpTX_StateVoucher = 23079
		RpTX_StateVoucherMultipleEr = 23080
		RpTX_StateVoucherMultipleErsTnudc = 23081
		RpTX_StateWageDetailOr = 23082
		RpTX_StateWageDetailReportOh = 23083
		RpTX_StateWageListing = 23084
		RpTX_StateWageReportOk = 23085
		RpTX_StateWageReportPa = 23086
		RpTX_StateWH = 23087
		RpTX_StateWhlife = 23088
		RpTX_StateWorkingTogetherFund = 23089
		RpTX_StateWrrf = 23090
		RpTX_SubjectWages = 23091
		RpTX_SubjectWagesByEmployee = 23092
		rpTX_SymCra = 23093
		rpTX_SymCraDetail = 23094
		rpTX_SymCraDetail_Api = 23095
		rpTX_SymCraSummary = 23096
		rpTX_SymCraSummary_Api = 23097
		rpTX_SymCraTransmittal = 23098
		rpTX_SymFederalW3 = 23099
		rpTX_SymForm921 = 23100
		rpTX_SymForm921Detail = 23101
		rpTX_SymForm921Transmittal = 23102
		rpTX_SymForm925 = 23103
		rpTX_SymForm940 = 23104
		rpTX_SymForm940Detail = 23105
		rpTX_SymForm941 = 23106
		rpTX_SymForm941Detail = 23107
		rpTX_SymForm941State = 23108
		rpTX_SymFormB009 = 23109
		rpTX_SymFormUI = 23110
		rpTX_SymPenaltiesTransmittalUnBalFiles = 23111
		rpTX_SymPenaltiesWorksheet = 23112
		rpTX_SymPenaltiesWorksheetTransmittal = 23113
		rpTX_SymPenalty9500 = 23114
		rpTX_SymSs8com = 23115
		rpTX_SymSS_Transmittal = 23116
		rpTX_SymSS_TransmittalDetail = 23117
		rpTX_SymSS_TransmittalDistricts = 23118
		rpTX_SymStateAmended = 23119
		rpTX_SymStateAnnualRecon = 23120
		rpTX_SymStateAnnualReconDetail = 23121
		rpTX_SymStateDepositSchedule = 23122
		rpTX_SymStateDisability = 23123
		rpTX_SymStateEFTDetail = 23124
		rpTX_SymStateEFTSummary = 23125
		rpTX_SymStateLiability = 23126
		rpTX_SymStateLiabilityPeriodic = 23127
		rpTX_SymStateNewHires = 23128
		rpTX_SymStatePenalties = 23129
		rpTX_SymStateQtrReturn = 23130
		rpTX_SymStateQtrReturn_Api = 23131
		rpTX_SymStateReconciliation = 23132
		rpTX_SymStateSUI = 23133
		rpTX_SymStateTransmittal = 23134
		rpTX_SymStateUIContrib = 23135
		rpTX_SymStateUIExcess = 23136
		rpTX_SymStateUIWages = 23137
		rpTX_SymStateUIWagesDetail = 23138
		rpTX_SymStateW2Detail = 23139
		rpTX_SymStateW2Summary = 23140
		rpTX_SymStateW2Transmittal = 23141
		rpTX_SymStateWages = 23142
		rpTX_SymStateWagesDetail = 23143
		rpTX_SymStateWithholding = 23144
		rpTX_SymStateWithholdingDetail = 23145
		rpTX_SymTransmitt_FormW2_Balanced = 23146
		rpTX_SymTransmitt_FormW2_Summary = 23147
		rpTX_SymTransmitt_FormW2_Unbalanced = 23148
		rpTX_SymW2c = 23149
		rpTX_SymW2cDetail = 23150
		rpTX_SymW3Detail = 23151
		rpTX_SymWageHistory = 23152
		rpTX_SymWageHistoryDetail = 23153
		rpTX_SymYTDLiability = 23154
		rpTX_SymYTDLiability_Pd = 23155
		rpTX_SymYTDLiability_Qtr = 23156
		RpTX_TN_LB0456 = 23157
		RpTX_TX_C3 = 23158
		RpTX_VA_FC20 = 23159
		RpTX_WA_5208 = 23160
		RpTX_WA_IIF = 23161
		RpTX_WageList = 23162
		RpTxPlus_FL_UCT6 = 23163
		RpTxPlus_StateUI = 23164
		RpTxPlus_StateWH = 23165
		RpTxPlus_TN_LB0456 = 23166
		RpTxPlus_TN_LB0456A = 23167
		RpTxPlus_WageList = 23168
		RpTXStateUI = 23169
		RpTXStateWageList = 23170
		rpTXStateWH = 23171
		rpUIAZ = 23172
		rpUIIL = 23173
		RX_1096 = 23174
		RX_1099DIV = 23175
		RX_1099INT = 23176
		RX_1099MISC = 23177
		RX_1099R = 23178
		RX_RecapReport = 23179
		RX_SubWageEmplReport = 23180
		RX_SubWageReport = 23181
		SA_ExcessTipsReport = 23182
		SA_QT_FORM_Laser = 23183
		SA_QT_Laser = 23184
		SA_SO_FORM_Laser = 23185
		SA_SO_Laser = 23186
		Sales1_3 = 23187
		Sales4 = 23188
		SATax1099DepTy = 23189
		SATax1099Liab = 23190
		SATax1099Status = 23191
		SATaxDepTy = 23192
		SATaxLiab = 23193
		SATaxStatus = 23194
		SC_CT = 23195
		SC_DOL3 = 23196
		SC_R17 = 23197
		SC_UCE120 = 23198
		SC_UI = 23199
		SC_UI_205 = 23200
		scCompAddressSheet = 23201
		scCompList = 23202
		scCompNotes = 23203
		scCsNotes = 23204
		scCsSetup = 23205
		scEmplNotes = 23206
		scEmplSetup = 23207
		Schedule16 = 23208
		Schedule17 = 23209
		Schedule3 = 23210
		Schedule3Total = 23211
		Schedule6 = 23212
		Schedule6Total = 23213
		Schedule7A = 23214
		Schedule7B = 23215
		Schedule7C = 23216
		Schedule8 = 23217
		Schedule8E = 23218
		Schedule8ESummary = 23219
		ScheduleD = 23220
		ScheduleH = 23221
		ScheduleI = 23222
		ScheduleI_Total = 23223
		ScheduleL = 23224
		ScheduleT1 = 23225
		SD_UID21 = 23226
		SelectBatch = 23227
		SelectBatchPa = 23228
		Selective = 23229
		SemiMonthly = 23230
		SemiMonthlyByEmployee0 = 23231
		SemiMonthlyByEmployee1 = 23232
		SemiMonthlyIncome = 23233
		SemiMonthlyTaxDed = 23234
		SemiMonthlyUser0 = 23235
		SemiMonthlyUser1 = 23236
		SemiMonthlyUser2 = 23237
		SemiMonthlyUser3 = 23238
		SemiMonthlyUser4 = 23239
		SemiMonthlyUser5 = 23240
		SendAPIBackupCard = 23241
		SendReports = 23242
		SM = 23243
		SM_1099_Misc = 23244
		SM_ByRecipient01099 = 23245
		SM_ByRecipient11099 = 23246
		SM_Contribution = 23247
		SM_DentalIns = 23248
		SM_DetailsByEmployee0 = 23249
		SM_DetailsByEmployee1 = 23250
		SM_EmployerFica = 23251
		SM_EmployerHealth = 23252
		SM_EmployerMed = 23253
		SM_EmployerMedicare = 23254
		SM_EmployerPenalty = 23255
		SM_EmployerPenalty2 = 23256
		SM_ePay_PayReport = 23257
		SM_ePay_WHTReport = 23258
		SM_HealthSupp = 23259
		SM_HSA = 23260
		SM_Overview1099 = 23261
		SM_Pension = 23262
		SM_Smallpox = 23263
		SM_SNP = 23264
		SM_SSTips = 23265
		SM_Tips = 23266
		SM_User01099 = 23267
		SM_User11099 = 23268
		SM_User21099 = 23269
		SM_User31099 = 23270
		SM_VisionIns = 23271
		SM_Wages = 23272
		SM_Weeks = 23273
		SocialSecBase_ChinginDaysByFirmPersonGroup_2302 = 23274
		South_Carolina_W2_Magnetic_Media_Report = 23275
		Sp_Labels = 23276
		SpLS1 = 23277
		SS18 = 23278
		ST_TaxWithRep = 23279
		ST_UnemReport = 23280
		ST_UnemWageLst = 23281
		ST_V_TaxWithRep = 23282
		ST_V_UnemReport = 23283
		ST_V_UnemWageLst = 23284
		StackSet = 23285
		State_UI = 23286
		State_UI_Hawaii = 23287
		State_UI_Indiana = 23288
		State_UI_Louisiana = 23289
		State_UI_NewJersey = 23290
		State_UI_Texas = 23291
		State_WageListLW = 23292
		State_WH = 23293
		StateQuartReturn = 23294
		StateTaxes_AR4E = 23295
		StateTaxes_ARW2 = 23296
		StateTaxes_CAW2 = 23297
		StateTaxes_DE_9C = 23298
		StateTaxes_File_W2 = 23299
		StateTaxes_KSW2 = 23300
		StateTaxes_MOW2 = 23301
		StateTaxes_NCW2 = 23302
		StateTaxes_NDW2 = 23303
		StateTaxes_NJW2 = 23304
		StateTaxes_NYW2 = 23305
		StateTaxes_SCW2 = 23306
		StateTaxes_TNW2 = 23307
		StateTaxes_TXW2 = 23308
		StateUI = 23309
		StateWH = 23310
		StatisticsComparison = 23311
		StockLedger = 23312
		STWVacation = 23313
		Subject = 23314
		Sum1099Arear = 23315
		Sum1099Ck = 23316
		Sum1099Com = 23317
		Sum1099Ddt = 23318
		Sum1099E = 23319
		Sum1099EDif = 23320
		SumAdjustments = 23321
		SumAdjustments1099 = 23322
		SumArear = 23323
		SumBen = 23324
		SumCheckByCheck = 23325
		SumCk = 23326
		SumCoPaidTaxes = 23327
		SumCoTotals = 23328
		SumCoTotals1099 = 23329
		SumD = 23330
		SumD1099His = 23331
		SumDeductionsRetirement = 23332
		SumDHis = 23333
		SumE = 23334
		SumEDiff = 23335
		SumEe = 23336
		SumHrly = 23337
		SummaryCoCheck1099 = 23338
		SummaryCoCheck1099ByEmployee = 23339
		SummaryCoCheck1099Form = 23340
		SummaryCombined1099 = 23341
		SummaryEmail = 23342
		SummaryOnPlainPaper = 23343
		SummPrinting = 23344
		SumPayBreakdown = 23345
		SumPayroll = 23346
		SumPayrollByEmployee = 23347
		SumRegisters = 23348
		SumRegisters1099 = 23349
		SumTaxByEmployee = 23350
		SumTaxFree = 23351
		SumTaxFreeAdjustments = 23352
		SumTaxSummary = 23353
		SumTipsAdjustments = 23354
		Tax940 = 23355
		Tax940ExemptList = 23356
		Tax940Summary = 23357
		Tax940WageList = 23358
		Tax941 = 23359
		Tax943 = 23360
		Tax944 = 23361
		TaxAccountsAll = 23362
		TaxAccountsPs = 23363
		TaxBills = 23364
		TaxBillsPaid = 23365
		TaxDepDedList = 23366
		TaxExcessTips = 23367
		TaxFederal1096 = 23368
		TaxFederal945 = 23369
		TaxFICARecap = 23370
		TaxForms1096 = 23371
		TaxForms1099MISC = 23372
		TaxForms1099NEC = 23373
		TaxLocalCombined = 23374
		TaxLocalReport = 23375
		TaxLocalSummary = 23376
		TaxLocalWH = 23377
		TaxMMTx940 = 23378
		TaxMMTx940S = 23379
		TaxMMTx941 = 23380
		TaxMMTx943 = 23381
		TaxMMTx944 = 23382
		TaxMMTx945 = 23383
		TaxMMTxFormW3 = 23384
		TaxMMTxState_AL_CR4 = 23385
		TaxMMTxState_AL_CR4A = 23386
		TaxMMTxState_AZ_UC018 = 23387
		TaxMMTxState_AZ_UC020 = 23388
		TaxMMTxState_CA_DE6 = 23389
		TaxMMTxState_CA_DE7 = 23390
		TaxMMTxState_CA_DE88 = 23391
		TaxMMTxState_CO_941 = 23392
		TaxMMTxState_CT_941 = 23393
		TaxMMTxState_DC_UC30 = 23394
		TaxMMTxState_FL_UCT6 = 23395
		TaxMMTxState_GA_WR30 = 23396
		TaxMMTxState_HI_UC1 = 23397
		TaxMMTxState_IA_655300 = 23398
		TaxMMTxState_IL_UI340 = 23399
		TaxMMTxState_IN_5108 = 23400
		TaxMMTxState_KY_UI3 = 23401
		TaxMMTxState_LA_ES4 = 23402
		TaxMMTxState_MA_1700HI = 23403
		TaxMMTxState_MA_Form1 = 23404
		TaxMMTxState_MA_WR1 = 23405
		TaxMMTxState_MA_WR30 = 23406
		TaxMMTxState_MD_Form1 = 23407
		TaxMMTxState_MD_OUI16 = 23408
		TaxMMTxState_MI_UA1017 = 23409
		TaxMMTxState_MN_941 = 23410
		TaxMMTxState_MO_941 = 23411
		TaxMMTxState_MS_941 = 23412
		TaxMMTxState_MT_UC = 23413
		TaxMMTxState_NC_941 = 23414
		TaxMMTxState_ND_941 = 23415
		TaxMMTxState_NJ_NJ92 = 23416
		TaxMMTxState_NJ_WR30 = 23417
		TaxMMTxState_NY_NYS45 = 23418
		TaxMMTxState_OH_JFS66111 = 23419
		TaxMMTxState_OK_OES3 = 23420
		TaxMMTxState_OR_FormOQ = 23421
		TaxMMTxState_PA_W3 = 23422
		TaxMMTxState_RI_941 = 23423
		TaxMMTxState_SC_UCE120 = 23424
		TaxMMTxState_SD_941 = 23425
		TaxMMTxState_TN_LB0456 = 23426
		TaxMMTxState_TN_LB0851 = 23427
		TaxMMTxState_TX_941 = 23428
		TaxMMTxState_UT_941 = 23429
		TaxMMTxState_VA_FC20 = 23430
		TaxMMTxState_VT_941 = 23431
		TaxMMTxState_WA_5208 = 23432
		TaxMMTxState_WA_IIF = 23433
		TaxMMTxState_WA_UC1027 = 23434
		TaxMMTxState_WV_941 = 23435
		TaxPtStateUI = 23436
		TaxPtStateWageList = 23437
		TaxPtStateWH = 23438
		TaxPtTx940 = 23439
		TaxPtTx940S = 23440
		TaxPtTx941 = 23441
		TaxReturn = 23442
		TaxScheduleH = 23443
		TaxState_CT_941 = 23444
		TaxState_TN_RF1 = 23445
		TaxStateAl_CR4 = 23446
		TaxStateAl_CR4A = 23447
		TaxStateAz_UC018 = 23448
		TaxStateAz_UC020 = 23449
		TaxStateCa_DE6 = 23450
		TaxStateCa_DE7 = 23451
		TaxStateCa_DE88 = 23452
		TaxStateCo_1_0004 = 23453
		TaxStateCo_88_0280 = 23454
		TaxStateCt_W1W2 = 23455
		TaxStateDc_UC30 = 23456
		TaxStateFL_MMREF_1_0408 = 23457
		TaxStateFl_RT6 = 23458
		TaxStateGa_G7 = 23459
		TaxStateIa_60_5300 = 23460
		TaxStateId_30_0090 = 23461
		TaxStateIl_UI_1_2_3 = 23462
		TaxStateKy_UI3 = 23463
		TaxStateLa_ES4 = 23464
		TaxStateMa_1700HI = 23465
		TaxStateMa_Form1 = 23466
		TaxStateMa_WR1 = 23467
		TaxStateMa_WR1_1 = 23468
		TaxStateMd_OUI15 = 23469
		TaxStateMd_OUI16 = 23470
		TaxStateMi_UA1017_Rev_0305 = 23471
		TaxStateMn_U_023 = 23472
		TaxStateMn_U_062 = 23473
		TaxStateMo_MO_DES_4_7 = 23474
		TaxStateMt_7_1_2 = 23475
		TaxStateNc_NCA101 = 23476
		TaxStateNd_EFW2 = 23477
		TaxStateNj_NJ927 = 23478
		TaxStateNj_WR30 = 23479
		TaxStateNv_NUCSRA_061 = 23480
		TaxStateNv_UI_Contr_Rep = 23481
		TaxStateNy_NYS45 = 23482
		TaxStateOh_JFS_66111 = 23483
		TaxStateOk_OES_3 = 23484
		TaxStateOr_FormOQ = 23485
		TaxStateOr_ScheduleA = 23486
		TaxStateOr_ScheduleB = 23487
		TaxStatePa_UC2A = 23488
		TaxStatePa_UC2B = 23489
		TaxStateRi_1166 = 23490
		TaxStateSc_UCE120 = 23491
		TaxStateSd_3 = 23492
		TaxStateTn_LB0456 = 23493
		TaxStateTn_LB_0852 = 23494
		TaxStateTx_C3_102 = 23495
		TaxStateTx_C3_126 = 23496
		TaxStateVa_FC20 = 23497
		TaxStateVa_FC21 = 23498
		TaxStateWa_5208 = 23499
		TaxStateWa_IIF = 23500
		TaxStateWi_WT_7 = 23501
		TaxStateWv_WV_941E = 23502
		TaxStateWy_UC = 23503
		TaxTxLocalByEmployee = 23504
		TaxTxLocalByEmployeeWithAddress = 23505
		TaxTxMMScheduleH = 23506
		TaxTxStateUI = 23507
		TaxTxStateUIByEmployee = 23508
		TaxTxStateWageList = 23509
		TaxTxStateWageListByEmployee = 23510
		TaxTxStateWH = 23511
		TaxTxStateWHByEmployee = 23512
		Tennessee = 23513
		Tennessee_Magnetic_Filing = 23514
		Terminated = 23515
		Texas = 23516
		Texas_UI_Wage_Report = 23517
		TFAddress_551 = 23518
		TFCard_550 = 23519
		TFFiscalData_552 = 23520
		TimeMetricsByEmployee = 23521
		TimeMetricsDaily = 23522
		TimeMetricsImportDates = 23523
		TimeMetricsSummary = 23524
		Timesheet = 23525
		TimesheetPaRecord = 23526
		TimesheetPyRecord = 23527
		TM_941Report = 23528
		TM_943Report = 23529
		TM_944Report = 23530
		TM_AuxReport = 23531
		TM_DailyDetailReport_2401 = 23532
		TM_EmployeeDetailReport_2402 = 23533
		TM_FormW2Report = 23534
		TM_FormW3Report = 23535
		TM_FUTAReport = 23536
		TM_LiabilitiesByDeposit = 23537
		TM_LiabilitiesByTax = 23538
		TM_LocalReport = 23539
		TM_ScheduleH = 23540
		TM_StateReport = 23541
		TM_Status = 23542
		TM_SummaryHours = 23543
		TmEmployee = 23544
		TmProcess = 23545
		TmsEmDedList = 23546
		TmsEmIncList = 23547
		TmsIndustryDirectory = 23548
		TmsRcCmp = 23549
		TmsRcTax = 23550
		TN_LB0456 = 23551
		TN_LB0456Test = 23552
		TN_LB0851 = 23553
		TN_LB0851Test = 23554
		TN_UI_EFT = 23555
		TowSubjUnempl = 23556
		TowSubjUnemplEmp = 23557
		TrialBalance = 23558
		TrialBalanceWks = 23559
		TsDailyDetReport = 23560
		TsDateList = 23561
		TsDetByEmplRep = 23562
		TsSummaryReport = 23563
		TsWH347Report = 23564
		Tx1096S = 23565
		TX1099 = 23566
		Tx1099541 = 23567
		Tx1099D = 23568
		Tx1099S = 23569
		TX940 = 23570
		TX941 = 23571
		TX941C = 23572
		TX941PR = 23573
		TX941S = 23574
		TX941SI = 23575
		TX943 = 23576
		TX9Local_RW = 23577
		TX9MRW1 = 23578
		TX9MRW2 = 23579
		TX9NYNR1 = 23580
		TX9Special = 23581
		TX9VANC1 = 23582
		TX_941_Coefficients = 23583
		TX_Aux_Control = 23584
		TX_C3 = 23585
		TX_C34 = 23586
		TX_CA_UI = 23587
		TX_CO_UI = 23588
		TX_CO_UIFile = 23589
		TX_CO_UIList = 23590
		TX_CT_UI = 23591
		TX_DE_UI = 23592
		TX_Detail = 23593
		TX_Due_by_Payer = 23594
		TX_ExcessTips = 23595
		TX_FicaRecap = 23596
		TX_FicaRecapList = 23597
		TX_FicaReport = 23598
		TX_FicaSummary = 23599
		TX_ForeignTransfer = 23600
		TX_Form1096 = 23601
		TX_Form1099DIV = 23602
		TX_Form1099INT = 23603
		TX_Form1099MISC = 23604
		TX_Form1099R = 23605
		TX_Form940 = 23606
		TX_Form940_Exempt = 23607
		TX_Form940_New = 23608
		TX_Form940_Wages = 23609
		TX_Form940EZ = 23610
		TX_Form940EZ_New = 23611
		TX_Form940Schedule_ChgQrtr = 23612
		TX_Form940Schedule_DetYear = 23613
		TX_Form940Schedule_ErnYear = 23614
		TX_Form941 = 23615
		TX_Form941_Qrtr1 = 23616
		TX_Form941_Qrtr2 = 23617
		TX_Form941_Year = 23618
		TX_Form943_Year = 23619
		TX_Form944_Year = 23620
		TX_Form945 = 23621
		TX_Form945_Year = 23622
		TX_FormW3 = 23623
		TX_FormW3_Year = 23624
		TX_GA_UI = 23625
		TX_HI_UI = 23626
		TX_IA_UI = 23627
		TX_ID_UI = 23628
		TX_IL_UI = 23629
		TX_LiabilityByDeposit = 23630
		TX_LocalRecap = 23631
		TX_MA_UI = 23632
		TX_MD_UI = 23633
		TX_MO_UI = 23634
		TX_MS_UI = 23635
		TX_ND_UI = 23636
		TX_NE_UI = 23637
		TX_NM_UI = 23638
		TX_NV_UI = 23639
		TX_NY_UI = 23640
		TX_NYSUI = 23641
		TX_NYSUI1096 = 23642
		TX_OH_UI = 23643
		TX_OK_UI = 23644
		TX_PA_UI = 23645
		TX_PR_UI = 23646
		TX_PR_UIList = 23647
		TX_Purchases_Summary = 23648
		TX_RI_UI = 23649
		TX_RI_UIList = 23650
		TX_Sales_Summary = 23651
		TX_ScheduleH = 23652
		TX_SD_UI = 23653
		TX_SsTips = 23654
		TX_State_UI = 23655
		TX_State_UIList = 23656
		TX_State_WH = 23657
		TX_StateList = 23658
		TX_StateRecap = 23659
		TX_Summary = 23660
		TX_TN_UI = 23661
		TX_TX_UI = 23662
		TX_UI_164 = 23663
		TX_UI_C1 = 23664
		TX_UI_C12 = 23665
		TX_UI_C148 = 23666
		TX_UI_C15 = 23667
		TX_UI_C17 = 23668
		TX_UI_C18 = 23669
		TX_UI_C1A = 23670
		TX_UI_C1B = 23671
		TX_UI_C20 = 23672
		TX_UI_C3 = 23673
		TX_UI_C30 = 23674
		TX_UI_C32 = 23675
		TX_UI_C5 = 23676
		TX_UI_C6 = 23677
		TX_UI_C88 = 23678
		TX_UI_C9 = 23679
		TX_UT_UI = 23680
		TX_UT_UIList = 23681
		TX_VT_UI = 23682
		TX_WA_UI = 23683
		TX_WY_UI = 23684
		TX_WY_UIList = 23685
		TXAnnualKPL = 23686
		TXDRates = 23687
		TXF941G = 23688
		TxFormW2 = 23689
		TXFUTAS = 23690
		TXLocal = 23691
		TXLocalEMP = 23692
		TXLocalSh = 23693
		TXStartS = 23694
		TXState_RW = 23695
		TxStatusAccrual = 23696
		TxStatusDeduction = 23697
		TxStatusTax = 23698
		Under941 = 23699
		Under941Sum = 23700
		Universal_Export_Dept_Job = 23701
		UnpaidBillsByDate = 23702
		UnpaidBillsByVendor = 23703
		UserAbbrev = 23704
		UserIDsPasswords = 23705
		UserList = 23706
		UT_UI_675 = 23707
		UT_WR19 = 23708
		VA_VECFC20 = 23709
		VA_VECFC21 = 23710
		VA_VL = 23711
		Vendor1099 = 23712
		VendorW2 = 23713
		VendorW2c = 23714
		Voucher = 23715
		VoucherAudit = 23716
		VoucherFolio = 23717
		VoucherSummary = 23718
		VT_UI_UC29 = 23719
		VT_UI_UN163 = 23720
		w1099Worksheets = 23721
		W2 = 23722
		W2_AR2007 = 23723
		W2_CA2006 = 23724
		W2_CN2006 = 23725
		W2_CO2007 = 23726
		W2_DE2007 = 23727
		W2_Family2006 = 23728
		W2_GA2007 = 23729
		W2_HI2007 = 23730
		W2_IL2007 = 23731
		W2_IN2007 = 23732
		W2_KS2007 = 23733
		W2_KY2007 = 23734
		W2_LS2006 = 23735
		W2_MD2007 = 23736
		W2_ME2007 = 23737
		W2_MI2007 = 23738
		W2_MN2007 = 23739
		W2_MO2007 = 23740
		W2_MS2007 = 23741
		W2_NJ2007 = 23742
		W2_NY2006 = 23743
		W2_NY2006year2 = 23744
		W2_OR2007 = 23745
		W2_PA2006 = 23746
		W2_SC2007 = 23747
		W2_VA2006 = 23748
		W2_WI2007 = 23749
		W2Sorted = 23750
		W2W3Forms = 23751
		W4Effective2024 = 23752
		WA_EMS5208AB = 23753
		WA_IIF_Form_5208 = 23754
		WA_IIF_Form_5216 = 23755
		WA_IND1541 = 23756
		WAAnnualKPL = 23757
		Wage_Analyses = 23758
		WagesList = 23759
		Washington = 23760
		Weekreports = 23761
		WI_UC101 = 23762
		WI_UC101A = 23763
		WI_UC7823 = 23764
		WI_UC823 = 23765
		WithholdingSum = 23766
		WV_UI_UI9 = 23767
		WV_UTX = 23768
		XLS_Report = 23769
		XX_UCCR4 = 23770
		YearSummary_450 = 23771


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
		None = 12
		Ok = 13
		OkLeft = 14
		OkRight = 15
		OkUnderline1 = 16
		OkUnderline2 = 17
		Right = 18
	End Enum

	Public Enum CmpTyp
		Hours = 1
		Pieces = 2
		Sales = 3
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
