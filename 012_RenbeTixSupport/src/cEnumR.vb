''' <summary>
''' Enumerations shared by the print code.
''' </summary>
Public Class cEnumR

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
	End Enum
#End Region
End Class
