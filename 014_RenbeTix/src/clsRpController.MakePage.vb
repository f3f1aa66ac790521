Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports RenbeTix.Support.cEnumR


Partial Friend Class clsRpController

    ''' <summary>
    ''' Handles one PrintPage event of the report's PrintDocument. Each call draws exactly one page
    ''' by handing PArgs to the writer picked by me_Identifier. The writer receives nothing but
    ''' PArgs, so its data, its position in the report and any choice of variant come from state
    ''' outside this call, prepared before printing starts.
    ''' </summary>
    Private Sub MakePage(ByVal sender As System.Object, ByVal PArgs As PrintPageEventArgs)

        ' VB runs only the first Case that matches and never falls through, so the order of the
        ' cases has no effect. A value added twice is only ever served by its first occurrence.
        ' There is no Case Else: an identifier not listed here draws nothing and leaves
        ' HasMorePages False, so the job ends with one blank page. The preview update below still
        ' runs in that case.
        Select Case me_Identifier

            Case 100 ' Pay Periods Report
                ' Shares this writer with 110, the 1099 payroll variant. Both calls pass identical
                ' arguments, so any difference in output has to come from state the writer reads
                ' itself.
                clsRpPD_PayDates.PrintPage(PArgs)

            Case 101 ' Pay Period Totals
                clsRpPD_Totals.PrintPage(PArgs)

            Case 102 ' Pay Period Deposits
                clsRpPD_Deposit.PrintPage(PArgs)

            Case 103 ' Payroll General Ledger
                clsRpPD_GeneralLedger.PrintPage(PArgs)

            Case 104 ' Payroll Summary Report
                clsRpSM_Summary.PrintPage(PArgs)

            Case 105 ' Pay Period Details Report
                clsRpPD_Details.PrintPage(PArgs)

            Case 106 ' Run Payroll - Records
                clsRpPD_Records.PrintPage(PArgs)

            Case 107 ' Payroll Register
                clsRpPD_Register.PrintPage(PArgs)

            Case 108 ' General Ledger Departmental Report
                clsRpPD_GLDept.PrintPage(PArgs)

            Case 110 ' Pay Period Dates Report 1099 Payroll
                ' Same writer as 100. The other 1099 pay period cases (111, 112, 115 and 116) each
                ' have a separate _1099 writer.
                clsRpPD_PayDates.PrintPage(PArgs)

            Case 111 ' Pay Period Totals 1099 Payroll
                clsRpPD_Totals_1099.PrintPage(PArgs)

            Case 112 ' Pay Period Deposits 1099 Payroll
                clsRpPD_Deposit_1099.PrintPage(PArgs)

            Case 115 ' Pay Period Details 1099 Payroll
                clsRpPD_Details_1099.PrintPage(PArgs)

            Case 114 ' Payroll Summary Report
                clsRpSM_Summary.PrintPage(PArgs)

            Case 116 ' 1099 Payroll - Run Payroll Report
                clsRpPD_Records_1099.PrintPage(PArgs)

            Case 1000 ' Tax Status Report
                ' 1000, 1001 and 1800 all reach this writer. In the same way, 1002 to 1005, 1802
                ' and 1804 all share clsRpTX_Liability.
                clsRpTX_Status.PrintPage(PArgs)

            Case 1002 ' State Liability Report
                clsRpTX_Liability.PrintPage(PArgs)

            Case 1004 ' Local Liability Report
                clsRpTX_Liability.PrintPage(PArgs)

            Case 1001 ' 1099 Status Report
                clsRpTX_Status.PrintPage(PArgs)

            Case 1003 ' 1099 Liability Report
                clsRpTX_Liability.PrintPage(PArgs)

            Case 1005 ' 1099 Liability Report
                clsRpTX_Liability.PrintPage(PArgs)

            Case 1101 ' US Form 940 Report
                ' One class serves two entry points: 1101 and 11000 draw the 940 page, 1102 and
                ' 11001 the 940 EZ page. The choice is made here by method name, not inside the
                ' writer.
                clsRpTX_Form940.PrintPage_Form940(PArgs)

            Case 1102 ' US Form 940 EZ Report
                clsRpTX_Form940.PrintPage_Form940EZ(PArgs)

            Case 1104 ' US Form 940 - 2012 and Later Wage List Report
                clsRpTX_Form940_WageList.PrintPage(PArgs)

            Case 1103 ' US Form 940 Exempt Payments Report
                clsRpTX_Form940_ExemptList.PrintPage(PArgs)

            Case 1105 ' US Form 941 Report
                clsRpTX_Form941.PrintPage(PArgs)

            Case 1106 ' US Form 943 Report
                clsRpTX_Form943.PrintPage(PArgs)

            Case 1109 ' US Form 944 Report
                clsRpTX_Form944.PrintPage(PArgs)

            Case 1108 ' US ScheduleH Report
                clsRpTX_ScheduleH.PrintPage(PArgs)

            Case 1120 ' US Form W-2 Report
                clsRpTX_FormW2.PrintPage(PArgs)

            Case 1121 ' US Form W-3 Report
                clsRpTX_FormW3.PrintPage(PArgs)

            Case 1107 ' US Form 945 Report
                clsRpTX_Form945.PrintPage(PArgs)

            Case 1136    ' Year End Report - Form 1096
                clsRpTX_Form1096.PrintPage(PArgs)

            Case 1130 ' Year End Report - Form 1099 MISC
                ' The 1099 variants share one class, and 1130 to 1133 each pick a method by form
                ' type. A new variant needs both its own method and its own case here.
                clsRpTX_Form1099.PrintPageMISC(PArgs)

            Case 1132 ' Year End Report - Form 1099 DIV
                clsRpTX_Form1099.PrintPageDIV(PArgs)

            Case 1131 ' Year End Report - Form 1099 INT
                clsRpTX_Form1099.PrintPageINT(PArgs)

            Case 1133 ' Year End Report - Form 1099 R
                clsRpTX_Form1099.PrintPageR(PArgs)

            Case 1141    ' US Form 941 FICA AND Recapture of Prior Year Credit Report
                clsRpTX_FICARecap.PrintPage(PArgs)

            Case 1142    ' US Form 941 FICA Tips Credits Recapture Report
                clsRpSM_Summary.PrintPage(PArgs)

            Case 1143    ' US Form 941 FICA Tips Credits Recapture Report
                clsRpSM_Summary.PrintPage(PArgs)

            Case 1144    ' 941 Summary all M quarters Tips
                clsRpTX_ExcessTips.PrintPage(PArgs)

            Case 1201    ' State UI Report
                clsRpTX_StateUI.PrintPage(PArgs)

            Case 1202    ' State Wage List Report
                clsRpTX_StateWageList.PrintPage(PArgs)

            Case 1203    ' State Withholding Report
                clsRpTX_StateWH.PrintPage(PArgs)

            Case 1215    ' State Alabama CR-4 Wage List Report
                clsRpTX_State_AL_CR4.PrintPage(PArgs)

            Case 1216    ' State Alabama CR-4A Report
                clsRpTX_State_AL_CR4A.PrintPage(PArgs)

            Case 1225    ' State Arizona UC-018 Report
                clsRpTX_State_AZ_UC018.PrintPage(PArgs)

            Case 1226    ' State Arizona UC-020 Report
                clsRpTX_State_AZ_UC020.PrintPage(PArgs)

            Case 1230    ' State California DE-6 Report
                clsRpTX_State_CA_DE6.PrintPage(PArgs)

            Case 1231    ' State California DE-7 Report
                clsRpTX_State_CA_DE7.PrintPage(PArgs)

            Case 1232    ' State California DE-88 Report
                clsRpTX_State_CA_DE88.PrintPage(PArgs)

            Case 1235    ' State Colorado UITR1A Report
                ' clsRpTX_State_XX serves every state report routed to it here, including
                ' Colorado, Florida 1255, Georgia, Hawaii, Idaho and others without a state class.
                ' All of them arrive at the same call with the same arguments, so they can differ
                ' only by what that writer reads beyond PArgs.
                clsRpTX_State_XX.PrintPage(PArgs)

            Case 1236    ' State Colorado UITR1 Report
                clsRpTX_State_XX.PrintPage(PArgs)

            Case 1240    ' State Connecticut UC-5 Report
                clsRpTX_State_CT_941.PrintPage(PArgs)

            Case 1245
                clsRpTX_STate_DC_UC30.PrintPage(PArgs)   ' State District of Columbia UC-30 Report

            Case 1255    ' State Florida UCT-6 Report
                clsRpTX_State_XX.PrintPage(PArgs)

            Case 21255
                ' 21255 is a separate identifier from 1255: 1255 goes to the shared state writer,
                ' 21255 to the Florida class. 21425 and 21426 pair with 1425 and 1426 the same
                ' way.
                clsRpTX_State_FL_UCT6.PrintPage(PArgs)  ' State Florida UCT-6 Report

            Case 1260    ' State Georgia 8204 Report
                clsRpTX_State_XX.PrintPage(PArgs)

            Case 1261    ' State Hawaii UC-8 Report
                clsRpTX_State_XX.PrintPage(PArgs)

            Case 1265    ' State Idaho SUI-1 Report
                clsRpTX_State_XX.PrintPage(PArgs)

            Case 1270    ' State Iowa 655300 Report
                clsRpTX_State_IA_655300.PrintPage(PArgs)

            Case 1280    ' State Illinois UI-340 Report
                clsRpTX_State_IL_UI340.PrintPage(PArgs)
                ' Set only after the writer returns, so it cannot change how the writer laid out
                ' this page. This is the only case here that touches PageSettings.
                PArgs.PageSettings.Landscape = False

            Case 1295    ' State Kentucky UI-3 Report
                clsRpTX_State_KY_UI3.PrintPage(PArgs)

            Case 1300    ' State Louisiana Wage List Report
                clsRpTX_State_LA_ES4.PrintPage(PArgs)  ' State Louisiana Wage List Report

            Case 1305    ' State Massachusetts Form 1 Report
                clsRpTX_State_MA_Form1.PrintPage(PArgs)

            Case 1306    ' State Massachusetts 1700HI Report
                clsRpTX_State_MA_1700HI.PrintPage(PArgs)

            Case 1307    ' State Massachusetts WR30 Report
                clsRpTX_State_XX.PrintPage(PArgs)

            Case 1308    ' State Massachusetts WR1 Report
                clsRpTX_State_MA_WR1.PrintPage(PArgs)

            Case 1310    ' State Maryland OUI-1.5 Report
                clsRpTX_State_MD_OUI15.PrintPage(PArgs)

            Case 1311    ' State Maryland OUI-1.6 Report
                clsRpTX_State_MD_OUI16.PrintPage(PArgs)

            Case 1320    ' State Michigan UIA-1017 Report
                clsRpTX_State_MI_UA1017.PrintPage(PArgs)

            Case 1325    ' State Minnesota DEED UC-2 Report
                clsRpTX_State_XX.PrintPage(PArgs)

            Case 1326    ' State MVC-360 Report
                clsRpTX_State_XX.PrintPage(PArgs)

            Case 1330    ' State Missouri MODES57 Report
                clsRpTX_State_MO_MODES47.PrintPage(PArgs)

            Case 1340    ' State Montana MT-2 - 2010
                clsRpTX_State_XX.PrintPage(PArgs)

            Case 1345    ' State North Carolina NCUI 101 Form
                clsRpTX_State_NC_101.PrintPage(PArgs)

            Case 1360    ' State North Dakota EFW-2 Format
                clsRpTX_State_XX.PrintPage(PArgs)

            Case 1365    ' State New Jersey NJ927 Report
                clsRpTX_State_NJ_NJ927.PrintPage(PArgs)

            Case 1366    ' State New Jersey WR-30 Report
                clsRpTX_State_NJ_WR30.PrintPage(PArgs)

            Case 1375    ' State New York NYS45 Report
                clsRpTX_State_NY_NYS45.PrintPage(PArgs)

            Case 1380
                clsRpTX_State_XX.PrintPage(PArgs)    ' State Oklahoma W2 

            Case 1386    ' State Ohio JFS66111 Report
                clsRpTX_State_OH_JFS66111.PrintPage(PArgs)

            Case 1385    ' State Ohio LSR-F Report
                clsRpTX_State_XX.PrintPage(PArgs)

            Case 1390    ' State Oklahoma OES-3 Report
                clsRpTX_State_OK_OES3.PrintPage(PArgs)

            Case 1395    ' State Oregon OQ Report
                clsRpTX_State_OR_FormOQ.PrintPage(PArgs)

            Case 1396    ' State Oregon NCR Report
                clsRpTX_State_XX.PrintPage(PArgs)

            Case 1397    ' State Oregon Schedule B Report
                clsRpTX_State_OR_ScheduleB.PrintPage(PArgs)

            Case 1400
                clsRpTX_State_XX.PrintPage(PArgs)    ' State Pennsylvania UC-2A Report

            Case 1401    ' State Pennsylvania REV-1667 Report
                clsRpTX_State_XX.PrintPage(PArgs)

            Case 1410    ' State Puerto Rico Form 865 Report
                clsRpTX_State_XX.PrintPage(PArgs)

            Case 1415    ' State South Carolina UCE-120 Report
                clsRpTX_State_SC_UCE120.PrintPage(PArgs)

            Case 1420    ' State South Dakota SUTA Magnetic Media Wage Report
                clsRpTX_State_XX.PrintPage(PArgs)

            Case 1425    ' State Tennessee LB-1119 Report
                clsRpTX_State_XX.PrintPage(PArgs)

            Case 21425
                clsRpTX_State_TN_LB0456.PrintPage(PArgs)  ' State Tennessee LB-1119 Report for 2019 and Onwards

            Case 1426    ' State Tennessee TN0851 Report - Monthly
                clsRpTX_State_XX.PrintPage(PArgs)

            Case 21426
                clsRpTX_State_TN_LB0851.PrintPage(PArgs)  ' State Tennessee LB-1119 Report for 2019 and Onwards

            Case 1430    ' State Texas C2 Report
                clsRpTX_State_XX.PrintPage(PArgs)

            Case 1440    ' State Virginia FC-20 Report
                clsRpTX_State_VA_FC20.PrintPage(PArgs)

            Case 1441    ' State Virginia FC-21 Report
                clsRpTX_State_VA_FC21.PrintPage(PArgs)

            Case 1455    ' State Washington UITR-1 Report
                clsRpTX_State_WA_5208.PrintPage(PArgs)

            Case 1457    ' State Washington IIF-1 report
                clsRpTX_State_WA_IIF.PrintPage(PArgs)

            Case 1460    ' State Wisconsin WT-6 Report
                clsRpTX_State_XX.PrintPage(PArgs)

            Case 1461    ' State Wyoming UI-50A
                clsRpTX_State_XX.PrintPage(PArgs)

            Case 1462    ' State Wyoming UI-003 
                clsRpTX_State_XX.PrintPage(PArgs)

            Case 1601    ' Local Tax Combined Report
                clsRpTX_LocalCombined.PrintPage(PArgs)

            Case 1602    ' Local Tax W/H Report - 941 (for users of State Standard version)
                clsRpTX_LocalWH.PrintPage(PArgs)

            Case 1603    ' Local Tax W/H Report - 941 (for users of State Standard version - By Employee)
                clsRpTX_LocalByEmployee.PrintPage(PArgs)

            Case 1604    ' Local Tax W/H Report - 941 (for users of State Standard version - By Employee /w Address)
                clsRpTX_LocalByEmployeeWithAddress.PrintPage(PArgs)

            Case 1800    ' Tax Status Report
                clsRpTX_Status.PrintPage(PArgs)

            Case 1802    ' State Liability Report
                clsRpTX_Liability.PrintPage(PArgs)

            Case 1804    ' Local Liability Report
                clsRpTX_Liability.PrintPage(PArgs)

            Case 1806    ' Taxes Deposit W/H Report - 941 (for users of State Plus version)
                clsRpDN_Retirement.PrintPage(PArgs)

            Case 300 ' CHECK RECORD/HISTORY REPORTS
                ' Every check history identifier from 300 to 371 draws through clsRpSM_Summary,
                ' the same writer used by 104, 114, 1142 and 1143.
                clsRpSM_Summary.PrintPage(PArgs)

            Case 301
                clsRpSM_Summary.PrintPage(PArgs)

            Case 302
                clsRpSM_Summary.PrintPage(PArgs)

            Case 310
                clsRpSM_Summary.PrintPage(PArgs)

            Case 311
                clsRpSM_Summary.PrintPage(PArgs)

            Case 312
                clsRpSM_Summary.PrintPage(PArgs)

            Case 313
                clsRpSM_Summary.PrintPage(PArgs)

            Case 314
                clsRpSM_Summary.PrintPage(PArgs)

            Case 315
                clsRpSM_Summary.PrintPage(PArgs)

            Case 320
                clsRpSM_Summary.PrintPage(PArgs)

            Case 321
                clsRpSM_Summary.PrintPage(PArgs)

            Case 350
                clsRpSM_Summary.PrintPage(PArgs)

            Case 360
                clsRpSM_Summary.PrintPage(PArgs)

            Case 361
                clsRpSM_Summary.PrintPage(PArgs)

            Case 362
                clsRpSM_Summary.PrintPage(PArgs)

            Case 363
                clsRpSM_Summary.PrintPage(PArgs)

            Case 370
                clsRpSM_Summary.PrintPage(PArgs)

            Case 371
                clsRpSM_Summary.PrintPage(PArgs)

            Case 400 ' 940/941 FORMS REPORTS
                ' All identifiers from 400 to 463 share clsRpCM_Combined.
                clsRpCM_Combined.PrintPage(PArgs)

            Case 401
                clsRpCM_Combined.PrintPage(PArgs)

            Case 402
                clsRpCM_Combined.PrintPage(PArgs)

            Case 410
                clsRpCM_Combined.PrintPage(PArgs)

            Case 411
                clsRpCM_Combined.PrintPage(PArgs)

            Case 412
                clsRpCM_Combined.PrintPage(PArgs)

            Case 413
                clsRpCM_Combined.PrintPage(PArgs)

            Case 414
                clsRpCM_Combined.PrintPage(PArgs)

            Case 415
                clsRpCM_Combined.PrintPage(PArgs)

            Case 450
                clsRpCM_Combined.PrintPage(PArgs)

            Case 460
                clsRpCM_Combined.PrintPage(PArgs)

            Case 461
                clsRpCM_Combined.PrintPage(PArgs)

            Case 462
                clsRpCM_Combined.PrintPage(PArgs)

            Case 463
                clsRpCM_Combined.PrintPage(PArgs)

            Case 500 ' MANAGEMENT REPORTS
                ' All 500-series identifiers share clsRpMN_Management except 505, which has its
                ' own writer.
                clsRpMN_Management.PrintPage(PArgs)

            Case 501
                clsRpMN_Management.PrintPage(PArgs)

            Case 502
                clsRpMN_Management.PrintPage(PArgs)

            Case 510
                clsRpMN_Management.PrintPage(PArgs)

            Case 511
                clsRpMN_Management.PrintPage(PArgs)

            Case 512
                clsRpMN_Management.PrintPage(PArgs)

            Case 513
                clsRpMN_Management.PrintPage(PArgs)

            Case 514
                clsRpMN_Management.PrintPage(PArgs)

            Case 515
                clsRpMN_Management.PrintPage(PArgs)

            Case 503
                clsRpMN_Management.PrintPage(PArgs)

            Case 504 'Management Report -Emergency Business Ops - Employee Emergency Contacts Sorted by Employee #
                clsRpMN_Management.PrintPage(PArgs)

            Case 505 'Management Report - Training - Education History Sorted by Employee Name
                clsRpMN_Education.PrintPage(PArgs)

            Case 550
                clsRpMN_Management.PrintPage(PArgs)

            Case 551
                clsRpMN_Management.PrintPage(PArgs)

            Case 552
                clsRpMN_Management.PrintPage(PArgs)

            Case 560
                clsRpMN_Management.PrintPage(PArgs)

            Case 561
                clsRpMN_Management.PrintPage(PArgs)

            Case 562
                clsRpMN_Management.PrintPage(PArgs)

            Case 563
                clsRpMN_Management.PrintPage(PArgs)

            Case 600 'DEPARTMENT REPORT
                ' All 600-series department identifiers share clsRpDP_Department.
                clsRpDP_Department.PrintPage(PArgs)

            Case 601
                clsRpDP_Department.PrintPage(PArgs)

            Case 610
                clsRpDP_Department.PrintPage(PArgs)

            Case 611
                clsRpDP_Department.PrintPage(PArgs)

            Case 612
                clsRpDP_Department.PrintPage(PArgs)

            Case 613
                clsRpDP_Department.PrintPage(PArgs)

            Case 614
                clsRpDP_Department.PrintPage(PArgs)

            Case 615
                clsRpDP_Department.PrintPage(PArgs)

            Case 650
                clsRpDP_Department.PrintPage(PArgs)

            Case 651
                clsRpDP_Department.PrintPage(PArgs)

            Case 660
                clsRpDP_Department.PrintPage(PArgs)

            Case 661
                clsRpDP_Department.PrintPage(PArgs)

            Case 662
                clsRpDP_Department.PrintPage(PArgs)

            Case 663
                clsRpDP_Department.PrintPage(PArgs)

            Case 664
                clsRpDP_Department.PrintPage(PArgs)

            Case 665
                clsRpDP_Department.PrintPage(PArgs)

                ''''''''''''''''''''''''''''''''LEAVE MODULE'''''''''''''''''''''''''''
            Case 2301    'LEAVE SUMMARY REPORT
                clsRpLV_Summary.PrintPage(PArgs)

            Case 2302   ' LEAVE BALANCE REPORT
                clsRpLV_Balances.PrintPage(PArgs)

            Case 2303   ' LEAVE DETIALS REPORT
                clsRpLV_Details.PrintPage(PArgs)
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                ''''''''''''''''''''''''''''''''''''CERTIFIED Time''''''''''''''''''''''''''''

            Case 2400
                clsRpTM_Dates.PrintPage(PArgs)

            Case 2401     'Hours by Acc
                clsRpTM_Detail.PrintPage(PArgs)

            Case 2402
                clsRpTM_Detail.PrintPage(PArgs)

            Case 2403
                clsRpTM_Summary.PrintPage(PArgs)

            Case 2450
                clsRpTM_Certified.PrintPage(PArgs)

                'CO ROUTINES REPORTS
            Case 1901
                clsRpOT_CoList.PrintPage(PArgs)
            Case 1902
                ' clsRpOT_Notes is reached from 1902, 1911 and 1921, giving one notes writer for
                ' the CO, EM and RC routines.
                clsRpOT_Notes.PrintPage(PArgs)
            Case 1904
                clsRpOT_CoAddress.PrintPage(PArgs)

                'EM ROUTINES REPORTS
            Case 1910
                clsRpOT_EmSetup.PrintPage(PArgs)
            Case 1911
                clsRpOT_Notes.PrintPage(PArgs)

                'RC ROUTINES REPORTS
            Case 1920
                clsRpOT_RcSetup.PrintPage(PArgs)
            Case 1921
                clsRpOT_Notes.PrintPage(PArgs)

                'Abbrev.
            Case 1903
                clsRpOT_Abbreviations.PrintPage(PArgs)

                'Mailing Labels
            Case 2001
                clsRpMC_CoLabels.PrintPage(PArgs)
            Case 2002
                clsRpMC_EmLabels.PrintPage(PArgs)
            Case 2003
                clsRpMC_RcLabels.PrintPage(PArgs)
            Case 2004
                clsRpMC_EmWorksheet.PrintPage(PArgs)
            Case 2005
                clsRpMC_RcWorksheet.PrintPage(PArgs)
            Case 2006
                clsRpMC_PmtList.PrintPage(PArgs)
            Case 2007
                clsRpMC_DDLog.PrintPage(PArgs)
            Case 2008
                clsRpMC_DDJournal.PrintPage(PArgs)
            Case 2009
                clsRpMC_DDIntercept.PrintPage(PArgs)
            Case 2101
                clsRpMC_StackCover.PrintPage(PArgs)
            Case 2010
                clsRpMC_PyBatch.PrintPage(PArgs)

                'DOCUMENT MANAGER
            Case 2012
                clsRpMC_ExLog.PrintPage(PArgs)
            Case 2013
                clsRpMC_ExSetup.PrintPage(PArgs)
                'GLDept
            Case 2050
                clsRpMC_GLDept_Setup.PrintPage(PArgs)

                'DATA MANAGER'S menu
            Case 2017 'Import Log Report
                clsRpMC_ImLog.PrintPage(PArgs)
                'MANAGER
            Case 2014
                clsRpMC_MMLog.PrintPage(PArgs)

            Case 2015
                clsRpMC_MMJournal.PrintPage(PArgs)

            Case 2016 'Labels
                clsRpMC_MMLabels.PrintPage(PArgs)

            Case 2032 '1099 Form 4804 Transmittal of Information and
                'Corrected Information Returns
                clsRpMC_MM1099Form4804.PrintPage(PArgs)

            Case 2030 '1099 Manager Log Report
                clsRpMC_MM1099Log.PrintPage(PArgs)

            Case 2031 '1099 Manager Calculation Journal
                clsRpMC_MM1099Journal.PrintPage(PArgs)

            Case 2020
                clsRpMC_TmLog.PrintPage(PArgs)
            Case 2040
                clsRpMC_EFileLog.PrintPage(PArgs)

                'MAGNETIC MEDIA XMIT FORMS REPORTS
            Case 2500  'State Xmit Forms
                'CLASS MODULE was changed depending upon the state and
                'was replaced directly from the respective CLASS modules for magnetic media

                clsRpMM_AL_XmitForm.PrintPage(PArgs)

            Case 2502 'Georgia
                clsRpMM_GA_XmitForm.PrintPage(PArgs)
            Case 2504 'Maryland
                clsRpMM_MD_XmitForm.PrintPage(PArgs)
            Case 2501
                clsRpMM_CA_DE166.PrintPage(PArgs)
            Case 2505
                clsRpMM_NC_XmitForm.PrintPage(PArgs)
            Case 2506
                clsRpMM_NY_NYS202.PrintPage(PArgs)
            Case 2507
                clsRpMM_TN_LB0851.PrintPage(PArgs)
            Case 2508
                clsRpMM_TX_T1W.PrintPage(PArgs)
            Case 2509
                clsRpMM_VA_VECMM001.PrintPage(PArgs)
                'CHECKS reports ----------------------------------------------
            Case 2200
                clsRpCK_Check.PrintPage(PArgs)
            Case 2201
                clsRpCK_Summary.PrintPage(PArgs)
            Case 2203
                clsRpCK_Email.PrintPage(PArgs)

                ''''''''''''''''''''''''''''''''''TRANSITION PROGRAM''''''''''''''''''

            Case 10001
                clsRpTS_CoIncList.PrintPage(PArgs)

            Case 10002
                clsRpTS_CoDedList.PrintPage(PArgs)

            Case 10006
                clsRpTS_CoLvList.PrintPage(PArgs)

            Case 10005
                clsRpTS_CoDpoList.PrintPage(PArgs)

            Case 10003
                clsRpTS_CoCmpList.PrintPage(PArgs)

            Case 10004
                clsRpTS_CoTaxList.PrintPage(PArgs)

            Case 10020
                clsRpTS_EmIncList.PrintPage(PArgs)

            Case 10021
                clsRpTS_EmDedList.PrintPage(PArgs)

            Case 10040
                clsRpTS_RcCmpList.PrintPage(PArgs)

            Case 10041
                clsRpTS_RcTaxList.PrintPage(PArgs)

                ''''''''''''''''''''''''
            Case 10100
                clsRpTS_PyRecord.PrintPage(PArgs)

            Case 10101
                clsRpTS_PaRecord.PrintPage(PArgs)

                ''''''''''''''''''''''''''
            Case 10200
                clsRpTS_Log.PrintPage(PArgs)

            Case 10201
                clsRpTS_TechLog.PrintPage(PArgs)

                ''''''''''''''''''''''''''''''''''''''''''
            Case 11000
                ' 11000 to 11002 reuse the federal writers of 1101, 1102 and 1105. 12000 to 12002
                ' likewise reuse the state writers of 1201 to 1203.
                clsRpTX_Form940.PrintPage_Form940(PArgs)
            Case 11001
                clsRpTX_Form940.PrintPage_Form940EZ(PArgs)
            Case 11002
                clsRpTX_Form941.PrintPage(PArgs)

                'Tax State
            Case 12000
                clsRpTX_StateUI.PrintPage(PArgs)
            Case 12001
                clsRpTX_StateWageList.PrintPage(PArgs)
            Case 12002
                clsRpTX_StateWH.PrintPage(PArgs)

        End Select

        ' Runs after every page, whichever writer drew it, and also for identifiers with no case.
        ' The preview therefore shows mi_TotalPages as it stands once this page is done. It is
        ' skipped when the report is not on screen, as when printing to paper.
        If mb_IsDisplayed = True Then
            ' This is an assignment, not an increment, so running it once per page does not make
            ' the count grow.
            fReport.ppv.Rows = mi_TotalPages
        End If

    End Sub

End Class
