' Picks and runs the report generator that matches the report identifier held in me_Identifier.
' Generate reads that value once and runs at most one branch. Most branches make one call with no
' arguments, so when several identifiers share a generator, any difference between their reports
' has to come from data that generator reads itself, not from this dispatch. Some branches make
' two calls, a main Generate step and then a final step, always in that order. Only the pay-date
' generator, the Form 940 final step and the notes generator receive an argument here: the
' identifier for the first two and a short string code for notes.
Partial Friend Class clsRpController

#Region " Public Methods "

    ''' <summary>
    ''' Report Actual Generation
    ''' </summary>
    ''' <remarks></remarks>

    Public Sub Generate()
        ' Select Case compares me_Identifier with the Case values from top to bottom and runs only
        ' the first match. There is no Case Else, so an identifier not listed here makes Generate
        ' return without producing anything and without any error. A new report identifier
        ' therefore needs its own Case here, or requests for it will quietly do nothing. There is
        ' no Try block, so an exception from any generator reaches the caller of Generate
        ' unchanged.
        Select Case me_Identifier
#Region " Payroll Analysis "
            ' Payroll analysis identifiers come as a regular set and a 1099 set. Most 1099
            ' identifiers go to their own classes with a _1099 suffix, but the pay-date report
            ' uses one class for both sets, and the summary report uses two methods of
            ' clsRpSM_Summary.
            Case Support.cEnumR.RpIdentifier.PayrollAnalysisByPayDate
                ' clsRpPD_PayDates is the only payroll analysis generator given the identifier, so
                ' one Generate method can tell this regular pay-date report from the
                ' PayrollAnalysis1099ByPayDate request further down.
                clsRpPD_PayDates.Generate(Support.cEnumR.RpIdentifier.PayrollAnalysisByPayDate)
            Case Support.cEnumR.RpIdentifier.PayrollAnalysisTotals
                clsRpPD_Totals.Generate()
            Case Support.cEnumR.RpIdentifier.PayrollAnalysisDeposits
                clsRpPD_Deposit.Generate()
            Case Support.cEnumR.RpIdentifier.PayrollAnalysisDetailList
                clsRpPD_Details.Generate()
            Case Support.cEnumR.RpIdentifier.PayrollAnalysisGL
                clsRpPD_GeneralLedger.Generate()
            Case Support.cEnumR.RpIdentifier.PayrollAnalysisSummary
                ' This is the same clsRpSM_Summary.Generate_Summary call used by SumTaxSummary and
                ' by the nine Sum* summary identifiers, so changing that method changes all of
                ' those reports together.
                clsRpSM_Summary.Generate_Summary()
            Case Support.cEnumR.RpIdentifier.PayrollAnalysisRecordsForm
                clsRpPD_Records.Generate()
            Case Support.cEnumR.RpIdentifier.PayrollAnalysisRegChecks
                clsRpPD_Register.Generate()
            Case Support.cEnumR.RpIdentifier.PayrollAnalysisGLDepartments
                clsRpPD_GLDept.Generate()

            Case Support.cEnumR.RpIdentifier.PayrollAnalysis1099ByPayDate
                ' The same method as the regular pay-date case, but passed the 1099 identifier.
                ' This argument is the only thing that separates the two requests at this level.
                clsRpPD_PayDates.Generate(Support.cEnumR.RpIdentifier.PayrollAnalysis1099ByPayDate)
            Case Support.cEnumR.RpIdentifier.PayrollAnalysis1099Totals
                clsRpPD_Totals_1099.Generate()
            Case Support.cEnumR.RpIdentifier.PayrollAnalysis1099Deposits
                clsRpPD_Deposit_1099.Generate()
            Case Support.cEnumR.RpIdentifier.PayrollAnalysis1099DetailList
                clsRpPD_Details_1099.Generate()
            Case Support.cEnumR.RpIdentifier.PayrollAnalysis1099Summary
                ' Generate_Summary_1099 is also called by the five identifiers in the Summary 1099
                ' region, so this report and those share one code path.
                clsRpSM_Summary.Generate_Summary_1099()
            Case Support.cEnumR.RpIdentifier.PayrollAnalysis1099Form
                clsRpPD_Records_1099.Generate()


            ' TaxStatus goes to clsRpTX_Status, while TaxLiability and TaxCustom both make the
            ' identical clsRpTX_Liability.Generate call with no argument. Any difference between
            ' the liability and custom reports cannot come from this dispatch.
            Case Support.cEnumR.RpIdentifier.PayrollAnalysisTaxStatus
                clsRpTX_Status.Generate()
            Case Support.cEnumR.RpIdentifier.PayrollAnalysisTaxLiability
                clsRpTX_Liability.Generate()
            Case Support.cEnumR.RpIdentifier.PayrollAnalysisTaxCustom
                clsRpTX_Liability.Generate()

            ' The 1099 tax identifiers call exactly the same clsRpTX_Status and clsRpTX_Liability
            ' methods as the regular ones, and again nothing says which set was chosen. The AnaTax
            ' identifiers in the Liabilities region make these same calls a third time.
            Case Support.cEnumR.RpIdentifier.PayrollAnalysis1099TaxStatus
                clsRpTX_Status.Generate()
            Case Support.cEnumR.RpIdentifier.PayrollAnalysis1099TaxLiability
                clsRpTX_Liability.Generate()
            Case Support.cEnumR.RpIdentifier.PayrollAnalysis1099TaxCustom
                clsRpTX_Liability.Generate()

#End Region

#Region " Taxes Reports "
            ' Tax940 and Tax940Summary run the same clsRpTX_Form940.Generate. Only Generate_Final
            ' receives the identifier, so that is where the two outputs can differ. Generate
            ' returns before Generate_Final starts.
            Case Support.cEnumR.RpIdentifier.Tax940
                clsRpTX_Form940.Generate()
                clsRpTX_Form940.Generate_Final(Support.cEnumR.RpIdentifier.Tax940)
            Case Support.cEnumR.RpIdentifier.Tax940Summary
                clsRpTX_Form940.Generate()
                clsRpTX_Form940.Generate_Final(Support.cEnumR.RpIdentifier.Tax940Summary)
            ' The 940 wage list and exempt list each have a class of their own with one step,
            ' unlike the Form 940 pair above.
            Case Support.cEnumR.RpIdentifier.Tax940WageList
                clsRpTX_Form940_WageList.Generate()
            Case Support.cEnumR.RpIdentifier.Tax940ExemptList
                clsRpTX_Form940_ExemptList.Generate()
            ' Form 941 pairs Generate with GenerateFinal, with no underscore, while 940, 943,
            ' Schedule H, W3 and 945 use Generate_Final. When adding a step, the method name has
            ' to match the class being called.
            Case Support.cEnumR.RpIdentifier.Tax941
                clsRpTX_Form941.Generate()
                clsRpTX_Form941.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.Tax943
                clsRpTX_Form943.Generate()
                clsRpTX_Form943.Generate_Final()
            ' Tax944 makes only the Generate call. Unlike the 941 and 943 cases next to it, it has
            ' no final step, and TaxFederal1096 below is the same.
            Case Support.cEnumR.RpIdentifier.Tax944
                clsRpTX_Form944.Generate()
            Case Support.cEnumR.RpIdentifier.TaxScheduleH
                clsRpTX_ScheduleH.Generate()
                clsRpTX_ScheduleH.Generate_Final()
            Case Support.cEnumR.RpIdentifier.W2W3Forms
                ' W2W3Forms runs through clsRpTX_FormW3 with the same two-step order as the other
                ' federal forms.
                clsRpTX_FormW3.Generate()
                clsRpTX_FormW3.Generate_Final()
            Case Support.cEnumR.RpIdentifier.TaxFederal945
                clsRpTX_Form945.Generate()
                clsRpTX_Form945.Generate_Final()
            Case Support.cEnumR.RpIdentifier.TaxFederal1096
                clsRpTX_Form1096.Generate()


            ' The FICA recap is a single call, with no final step and no argument.
            Case Support.cEnumR.RpIdentifier.TaxFICARecap
                clsRpTX_FICARecap.Generate()

            ' SumTaxSummary and SumTaxByEmployee sit in the tax region, but they call
            ' clsRpSM_Summary, the same class that serves the Summary Reports region.
            Case Support.cEnumR.RpIdentifier.SumTaxSummary
                clsRpSM_Summary.Generate_Summary()

            Case Support.cEnumR.RpIdentifier.SumTaxByEmployee
                ' Generate_ByEmployee here is shared with SumPayrollByEmployee and SumCoPaidTaxes
                ' further down.
                clsRpSM_Summary.Generate_ByEmployee()

            Case Support.cEnumR.RpIdentifier.TaxExcessTips
                clsRpTX_ExcessTips.Generate()

#End Region

#Region " State Reports "
            ' In this region most state forms have a class of their own. Many identifiers share
            ' clsRpTX_State_XX, which is called with no arguments. For some of them GenerateFinal
            ' follows Generate, and for others only Generate runs, so the final step happens only
            ' where a case lists it.
            Case Support.cEnumR.RpIdentifier.TaxStateAl_CR4
                clsRpTX_State_AL_CR4.Generate()
            Case Support.cEnumR.RpIdentifier.TaxStateAl_CR4A
                clsRpTX_State_AL_CR4A.Generate()

            Case Support.cEnumR.RpIdentifier.TaxStateAz_UC018
                clsRpTX_State_AZ_UC018.Generate()
            Case Support.cEnumR.RpIdentifier.TaxStateAz_UC020
                clsRpTX_State_AZ_UC020.Generate()

            Case Support.cEnumR.RpIdentifier.TaxStateCa_DE6
                clsRpTX_State_CA_DE6.Generate()
            Case Support.cEnumR.RpIdentifier.TaxStateCa_DE7
                clsRpTX_State_CA_DE7.Generate()
            Case Support.cEnumR.RpIdentifier.TaxStateCa_DE88
                clsRpTX_State_CA_DE88.Generate()

                'this control inside
            Case Support.cEnumR.RpIdentifier.TaxStateCo_1_0004
                ' For TaxStateCo_1_0004 both steps run. TaxStateCo_88_0280 just below reaches the
                ' same Generate but never calls GenerateFinal.
                clsRpTX_State_XX.Generate()
                clsRpTX_State_XX.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxStateCo_88_0280
                clsRpTX_State_XX.Generate()

            Case Support.cEnumR.RpIdentifier.TaxState_CT_941
                ' Connecticut 941 has its own class but follows the same
                ' Generate-then-GenerateFinal order as the shared state generator.
                clsRpTX_State_CT_941.Generate()
                clsRpTX_State_CT_941.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxStateDc_UC30
                clsRpTX_STate_DC_UC30.Generate()

                'this control inside
            Case Support.cEnumR.RpIdentifier.TaxStateCt_W1W2
                clsRpTX_State_XX.Generate()
                clsRpTX_State_XX.GenerateFinal()

                'this is a special state for FLorida FL it is a new kind of MMREF-1 form for year 07
            Case Support.cEnumR.RpIdentifier.TaxStateFL_MMREF_1_0408
                clsRpTX_State_FL_UCT6.Generate()

                'this is form 941 one
            Case Support.cEnumR.RpIdentifier.TaxStateFl_RT6
                ' TaxStateFl_RT6 uses the shared state generator with its Generate step only.
                clsRpTX_State_XX.Generate()

            Case Support.cEnumR.RpIdentifier.TaxStateGa_G7
                ' Georgia runs both steps of the shared generator, in the same order as the other
                ' two-step state cases.
                clsRpTX_State_XX.Generate()
                clsRpTX_State_XX.GenerateFinal()

            Case Support.cEnumR.RpIdentifier.TaxStateIa_60_5300
                clsRpTX_State_IA_655300.Generate()

            Case Support.cEnumR.RpIdentifier.TaxStateIl_UI_1_2_3
                ' TaxStateIl_UI_1_2_3 is a single call to its own class, with no final step.
                clsRpTX_State_IL_UI340.Generate()

                'this control inside
            Case Support.cEnumR.RpIdentifier.TaxStateId_30_0090
                clsRpTX_State_XX.Generate()
                clsRpTX_State_XX.GenerateFinal()

            Case Support.cEnumR.RpIdentifier.TaxStateKy_UI3
                clsRpTX_State_KY_UI3.Generate()

                'this is a special state for Louisiana after 2005y
                ' Real form based on ESF-4 form
            Case Support.cEnumR.RpIdentifier.TaxStateLa_ES4
                clsRpTX_State_LA_ES4.Generate()

            Case Support.cEnumR.RpIdentifier.TaxStateMa_Form1
                ' The two Massachusetts forms here each have their own single-step class, while
                ' the WR1 identifiers below are split between the shared generator and a dedicated
                ' class.
                clsRpTX_State_MA_Form1.Generate()
            Case Support.cEnumR.RpIdentifier.TaxStateMa_1700HI
                clsRpTX_State_MA_1700HI.Generate()


            Case Support.cEnumR.RpIdentifier.TaxStateMa_WR1
                ' TaxStateMa_WR1 goes through the shared state generator with both steps.
                ' TaxStateMa_WR1_1 below goes instead to clsRpTX_State_MA_WR1, which has only
                ' Generate.
                clsRpTX_State_XX.Generate()
                clsRpTX_State_XX.GenerateFinal()

                'report of this state is between year C I need a special controll month in year
            Case Support.cEnumR.RpIdentifier.TaxStateMa_WR1_1
                clsRpTX_State_MA_WR1.Generate()

            Case Support.cEnumR.RpIdentifier.TaxStateMd_OUI15
                ' TaxStateMd_OUI15 and TaxStateMd_OUI16 go to separate classes, each with one
                ' step.
                clsRpTX_State_MD_OUI15.Generate()

                'new md after year L D
                'controll report for new forms
            Case Support.cEnumR.RpIdentifier.TaxStateMd_OUI16
                clsRpTX_State_MD_OUI16.Generate()

            Case Support.cEnumR.RpIdentifier.TaxStateMi_UA1017_Rev_0305
                clsRpTX_State_MI_UA1017.Generate()

                'this control inside
            Case Support.cEnumR.RpIdentifier.TaxStateMn_U_023
                ' TaxStateMn_U_023 runs both steps. TaxStateMn_U_062 below calls the same Generate
                ' without GenerateFinal.
                clsRpTX_State_XX.Generate()
                clsRpTX_State_XX.GenerateFinal()
            Case Support.cEnumR.RpIdentifier.TaxStateMn_U_062
                clsRpTX_State_XX.Generate()

            Case Support.cEnumR.RpIdentifier.TaxStateMo_MO_DES_4_7
                clsRpTX_State_MO_MODES47.Generate()

            Case Support.cEnumR.RpIdentifier.TaxStateMt_7_1_2
                clsRpTX_State_XX.Generate()
                clsRpTX_State_XX.GenerateFinal()

            Case Support.cEnumR.RpIdentifier.TaxStateNc_NCA101
                clsRpTX_State_NC_101.Generate()

            Case Support.cEnumR.RpIdentifier.TaxStateNd_EFW2
                clsRpTX_State_XX.Generate()
                clsRpTX_State_XX.GenerateFinal()

            Case Support.cEnumR.RpIdentifier.TaxStateNj_NJ927
                clsRpTX_State_NJ_NJ927.Generate()

            Case Support.cEnumR.RpIdentifier.TaxStateNj_WR30
                clsRpTX_State_NJ_WR30.Generate()

            Case Support.cEnumR.RpIdentifier.TaxStateNy_NYS45
                clsRpTX_State_NY_NYS45.Generate()

            Case Support.cEnumR.RpIdentifier.TaxStateNv_UI_Contr_Rep
                ' The Nevada UI contribution report runs both steps. TaxStateNv_NUCSRA_061 below
                ' calls only Generate on the same class.
                clsRpTX_State_XX.Generate()
                clsRpTX_State_XX.GenerateFinal()

            Case Support.cEnumR.RpIdentifier.TaxStateNv_NUCSRA_061
                clsRpTX_State_XX.Generate()

            Case Support.cEnumR.RpIdentifier.TaxStateOh_JFS_66111
                clsRpTX_State_OH_JFS66111.Generate()

            Case Support.cEnumR.RpIdentifier.TaxStateOk_OES_3
                clsRpTX_State_OK_OES3.Generate()

            Case Support.cEnumR.RpIdentifier.TaxStateOr_FormOQ
                ' Oregon uses three routes: FormOQ has its own two-step class, ScheduleA uses the
                ' shared generator with both steps, and ScheduleB has its own single-step class.
                clsRpTX_State_OR_FormOQ.Generate()
                clsRpTX_State_OR_FormOQ.GenerateFinal()

                'like a AlS
                'this control inside
            Case Support.cEnumR.RpIdentifier.TaxStateOr_ScheduleA
                clsRpTX_State_XX.Generate()
                clsRpTX_State_XX.GenerateFinal()

            Case Support.cEnumR.RpIdentifier.TaxStateOr_ScheduleB
                clsRpTX_State_OR_ScheduleB.Generate()

            Case Support.cEnumR.RpIdentifier.TaxStatePa_UC2A
                ' TaxStatePa_UC2A runs both steps. TaxStatePa_UC2B below calls only Generate on
                ' the same shared class.
                clsRpTX_State_XX.Generate()
                clsRpTX_State_XX.GenerateFinal()

            Case Support.cEnumR.RpIdentifier.TaxStatePa_UC2B
                clsRpTX_State_XX.Generate()

            Case Support.cEnumR.RpIdentifier.TaxStateRi_1166
                clsRpTX_State_XX.Generate()
                clsRpTX_State_XX.GenerateFinal()

            Case Support.cEnumR.RpIdentifier.TaxStateSc_UCE120
                clsRpTX_State_SC_UCE120.Generate()

            Case Support.cEnumR.RpIdentifier.TaxStateSd_3
                clsRpTX_State_XX.Generate()
                clsRpTX_State_XX.GenerateFinal()

            Case Support.cEnumR.RpIdentifier.TaxStateTn_LB0456
                clsRpTX_State_XX.Generate()
                clsRpTX_State_XX.GenerateFinal()

            Case Support.cEnumR.RpIdentifier.TaxStateTn_LB_0852
                clsRpTX_State_TN_LB0456.Generate()

            Case Support.cEnumR.RpIdentifier.TaxStateTx_C3_102
                ' TaxStateTx_C3_102 uses only Generate, while TaxStateTx_C3_126 further down calls
                ' the same class with GenerateFinal as well.
                clsRpTX_State_XX.Generate()

            Case Support.cEnumR.RpIdentifier.TaxState_TN_RF1
                clsRpTX_State_TN_LB0851.Generate()

                'this control inside
            Case Support.cEnumR.RpIdentifier.TaxStateTx_C3_126
                clsRpTX_State_XX.Generate()
                clsRpTX_State_XX.GenerateFinal()

            Case Support.cEnumR.RpIdentifier.TaxStateVa_FC20
                clsRpTX_State_VA_FC20.Generate()

            Case Support.cEnumR.RpIdentifier.TaxStateVa_FC21
                clsRpTX_State_VA_FC21.Generate()

            Case Support.cEnumR.RpIdentifier.TaxStateWa_5208
                clsRpTX_State_WA_5208.Generate()

            Case Support.cEnumR.RpIdentifier.TaxStateWa_IIF
                clsRpTX_State_WA_IIF.Generate()

            Case Support.cEnumR.RpIdentifier.TaxStateWi_WT_7
                ' Wisconsin and West Virginia both take the two-step route through the shared
                ' generator.
                clsRpTX_State_XX.Generate()
                clsRpTX_State_XX.GenerateFinal()

            Case Support.cEnumR.RpIdentifier.TaxStateWv_WV_941E
                clsRpTX_State_XX.Generate()
                clsRpTX_State_XX.GenerateFinal()

            Case Support.cEnumR.RpIdentifier.TaxStateWy_UC
                ' TaxStateWy_UC ends the state region with the single-step form of the shared
                ' generator.
                clsRpTX_State_XX.Generate()
#End Region

#Region "Local "
            ' Of the four local tax reports, only TaxLocalWH has a final step. The by-employee
            ' summary and the with-address report go to different classes.
            Case Support.cEnumR.RpIdentifier.TaxLocalCombined
                clsRpTX_LocalCombined.Generate()
            Case Support.cEnumR.RpIdentifier.TaxLocalWH
                clsRpTX_LocalWH.Generate()
                clsRpTX_LocalWH.Generate_Final()
            Case Support.cEnumR.RpIdentifier.TaxLocalSummary
                clsRpTX_LocalByEmployee.Generate()
            Case Support.cEnumR.RpIdentifier.TaxLocalReport
                clsRpTX_LocalByEmployeeWithAddress.Generate()
#End Region

#Region " Liabilities Reports "
            Case Support.cEnumR.RpIdentifier.AnaTaxStatus
                ' The three AnaTax identifiers repeat the status and liability routing of the
                ' payroll analysis region: custom and liability make the same call.
                clsRpTX_Status.Generate()
            Case Support.cEnumR.RpIdentifier.AnaTaxLiability
                clsRpTX_Liability.Generate()
            Case Support.cEnumR.RpIdentifier.AnaTaxCustom
                clsRpTX_Liability.Generate()
#End Region

#Region " Deductions Reports "
            Case Support.cEnumR.RpIdentifier.SumDeductionsRetirement

                ' Retirement is the only deduction report that has a case. Other deduction
                ' identifiers, if any, fall through and produce nothing.
                clsRpDN_Retirement.Generate()

#End Region

#Region "Summary Reports"
            Case Support.cEnumR.RpIdentifier.SumPayroll
                ' Nine Sum* identifiers all make the argument-free Generate_Summary call, so the
                ' method cannot learn from its arguments which of these reports was asked for.
                clsRpSM_Summary.Generate_Summary()
            Case Support.cEnumR.RpIdentifier.SumCoTotals
                clsRpSM_Summary.Generate_Summary()
            Case Support.cEnumR.RpIdentifier.SumAdjustments
                clsRpSM_Summary.Generate_Summary()
            Case Support.cEnumR.RpIdentifier.SumPayBreakdown
                clsRpSM_Summary.Generate_Summary()
            Case Support.cEnumR.RpIdentifier.SumTaxFree
                clsRpSM_Summary.Generate_Summary()
            Case Support.cEnumR.RpIdentifier.SumCheckByCheck
                clsRpSM_Summary.Generate_Summary()
            Case Support.cEnumR.RpIdentifier.SumRegisters
                clsRpSM_Summary.Generate_Summary()
            Case Support.cEnumR.RpIdentifier.SumTaxFreeAdjustments
                clsRpSM_Summary.Generate_Summary()
            Case Support.cEnumR.RpIdentifier.SumTipsAdjustments
                clsRpSM_Summary.Generate_Summary()


                'by employee summary reports
            Case Support.cEnumR.RpIdentifier.SumPayrollByEmployee
                ' By-employee summaries use Generate_ByEmployee instead of Generate_Summary, and
                ' SumTaxByEmployee shares it.
                clsRpSM_Summary.Generate_ByEmployee()
            Case Support.cEnumR.RpIdentifier.SumCoPaidTaxes
                clsRpSM_Summary.Generate_ByEmployee()


#End Region

#Region "Summary 1099 reports"
            Case Support.cEnumR.RpIdentifier.SummaryCombined1099
                ' All five 1099 summary identifiers share Generate_Summary_1099 with
                ' PayrollAnalysis1099Summary.
                clsRpSM_Summary.Generate_Summary_1099()
            Case Support.cEnumR.RpIdentifier.SummaryCoCheck1099
                clsRpSM_Summary.Generate_Summary_1099()
            Case Support.cEnumR.RpIdentifier.SumCoTotals1099
                clsRpSM_Summary.Generate_Summary_1099()
            Case Support.cEnumR.RpIdentifier.SumAdjustments1099
                clsRpSM_Summary.Generate_Summary_1099()
            Case Support.cEnumR.RpIdentifier.SummaryCoCheck1099Form
                clsRpSM_Summary.Generate_Summary_1099()


                'by recipient summary reports
            Case Support.cEnumR.RpIdentifier.SummaryCoCheck1099ByEmployee
                ' The 1099 by-recipient reports use their own entry point, Generate_ByRecipient,
                ' and the by-employee payroll method is not used for them.
                clsRpSM_Summary.Generate_ByRecipient()
            Case Support.cEnumR.RpIdentifier.SumRegisters1099
                clsRpSM_Summary.Generate_ByRecipient()

#End Region

#Region "Combined Reports"
            Case Support.cEnumR.RpIdentifier.CombinedPayroll
                ' The nine Combined* identifiers match the Sum* list one for one, and all of them
                ' call one argument-free clsRpCM_Combined.Generate.
                clsRpCM_Combined.Generate()
            Case Support.cEnumR.RpIdentifier.CombinedCoTotals
                clsRpCM_Combined.Generate()
            Case Support.cEnumR.RpIdentifier.CombinedAdjustments
                clsRpCM_Combined.Generate()
            Case Support.cEnumR.RpIdentifier.CombinedPayBreakdown
                clsRpCM_Combined.Generate()
            Case Support.cEnumR.RpIdentifier.CombinedTaxFree
                clsRpCM_Combined.Generate()
            Case Support.cEnumR.RpIdentifier.CombinedCheckByCheck
                clsRpCM_Combined.Generate()
            Case Support.cEnumR.RpIdentifier.CombinedRegisters
                clsRpCM_Combined.Generate()
            Case Support.cEnumR.RpIdentifier.CombinedTaxFreeAdjustments
                clsRpCM_Combined.Generate()
            Case Support.cEnumR.RpIdentifier.CombinedTipsAdjustments
                clsRpCM_Combined.Generate()
#End Region

#Region "Combined 1099 reports"
            Case Support.cEnumR.RpIdentifier.CombinedSummary1099
                ' The 1099 combined reports switch to Generate_1099 on the same class.
                clsRpCM_Combined.Generate_1099()
            Case Support.cEnumR.RpIdentifier.CombinedCoCheck1099
                clsRpCM_Combined.Generate_1099()
            Case Support.cEnumR.RpIdentifier.CombinedCoTotals1099
                clsRpCM_Combined.Generate_1099()
            Case Support.cEnumR.RpIdentifier.CombinedAdjustments1099
                clsRpCM_Combined.Generate_1099()
            Case Support.cEnumR.RpIdentifier.CombinedCoCheck1099Form
                clsRpCM_Combined.Generate_1099()
#End Region

#Region "Management Section"
            Case Support.cEnumR.RpIdentifier.ManagementPayroll
                ' Every non-1099 management identifier uses Generate_Management, including the
                ' by-employee and co-paid-tax ones. The summary region splits those into
                ' Generate_ByEmployee, but this one does not.
                clsRpMN_Management.Generate_Management()
            Case Support.cEnumR.RpIdentifier.ManagementCoTotals
                clsRpMN_Management.Generate_Management()
            Case Support.cEnumR.RpIdentifier.ManagementAdjustments
                clsRpMN_Management.Generate_Management()
            Case Support.cEnumR.RpIdentifier.ManagementPayBreakdown
                clsRpMN_Management.Generate_Management()
            Case Support.cEnumR.RpIdentifier.ManagementTaxFree
                clsRpMN_Management.Generate_Management()
            Case Support.cEnumR.RpIdentifier.ManagementCheckByCheck
                clsRpMN_Management.Generate_Management()
            Case Support.cEnumR.RpIdentifier.ManagementRegisters
                clsRpMN_Management.Generate_Management()
            Case Support.cEnumR.RpIdentifier.ManagementTaxFreeAdjustments
                clsRpMN_Management.Generate_Management()
            Case Support.cEnumR.RpIdentifier.ManagementTipsAdjustments
                clsRpMN_Management.Generate_Management()

                '---------------
            Case Support.cEnumR.RpIdentifier.ManagementPayrollByEmployee
                clsRpMN_Management.Generate_Management()
            Case Support.cEnumR.RpIdentifier.ManagementCoPaidTaxes
                clsRpMN_Management.Generate_Management()

                'this is empty form without any entries
            Case Support.cEnumR.RpIdentifier.ManagementEducation
                ' Education is the only management report with its own class.
                clsRpMN_Education.Generate()

#End Region

#Region "Management 1099 reports"
            Case Support.cEnumR.RpIdentifier.ManagementCombined1099
                ' All seven 1099 management identifiers, including the by-employee and register
                ' ones, share Generate_Management_1099.
                clsRpMN_Management.Generate_Management_1099()
            Case Support.cEnumR.RpIdentifier.ManagementCoCheck1099ByEmployee
                clsRpMN_Management.Generate_Management_1099()
            Case Support.cEnumR.RpIdentifier.ManagementRegisters1099
                clsRpMN_Management.Generate_Management_1099()
            Case Support.cEnumR.RpIdentifier.ManagementCoCheck1099
                clsRpMN_Management.Generate_Management_1099()
            Case Support.cEnumR.RpIdentifier.ManagementCoTotals1099
                clsRpMN_Management.Generate_Management_1099()
            Case Support.cEnumR.RpIdentifier.ManagementAdjustments1099
                clsRpMN_Management.Generate_Management_1099()
            Case Support.cEnumR.RpIdentifier.ManagementCoCheck1099Form
                clsRpMN_Management.Generate_Management_1099()
#End Region

#Region "Departments Section"
            Case Support.cEnumR.RpIdentifier.DepartmentPayroll
                ' Department reports use one argument-free clsRpDP_Department.Generate for all
                ' eight identifiers in this region.
                clsRpDP_Department.Generate()
            Case Support.cEnumR.RpIdentifier.DepartmentCoTotals
                clsRpDP_Department.Generate()
            Case Support.cEnumR.RpIdentifier.DepartmentPayBreakdown
                clsRpDP_Department.Generate()
            Case Support.cEnumR.RpIdentifier.DepartmentTaxFree
                clsRpDP_Department.Generate()
            Case Support.cEnumR.RpIdentifier.DepartmentCheckByCheck
                clsRpDP_Department.Generate()
            Case Support.cEnumR.RpIdentifier.DepartmentRegisters
                clsRpDP_Department.Generate()
            Case Support.cEnumR.RpIdentifier.DepartmentTaxFreeAdjustments
                clsRpDP_Department.Generate()
            Case Support.cEnumR.RpIdentifier.DepartmentTipsAdjustments
                clsRpDP_Department.Generate()

#End Region

#Region "Departments 1099 reports"
            Case Support.cEnumR.RpIdentifier.DepartmentCombined1099
                ' Eight department 1099 identifiers, DP_User5_1099 among them, share Generate_1099
                ' on the department class.
                clsRpDP_Department.Generate_1099()
            Case Support.cEnumR.RpIdentifier.DepartmentRegisters1099
                clsRpDP_Department.Generate_1099()
            Case Support.cEnumR.RpIdentifier.DepartmentCoCheck1099
                clsRpDP_Department.Generate_1099()
            Case Support.cEnumR.RpIdentifier.DepartmentCoTotals1099
                clsRpDP_Department.Generate_1099()
            Case Support.cEnumR.RpIdentifier.DepartmentAdjustments1099
                clsRpDP_Department.Generate_1099()
            Case Support.cEnumR.RpIdentifier.DepartmentCoCheck1099Form
                clsRpDP_Department.Generate_1099()
            Case Support.cEnumR.RpIdentifier.DepartmentCoCheck1099ByEmployee
                clsRpDP_Department.Generate_1099()
            Case Support.cEnumR.RpIdentifier.DP_User5_1099
                clsRpDP_Department.Generate_1099()
#End Region

            Case Support.cEnumR.RpIdentifier.DepartmentList
                ' DepartmentList sits outside the department regions but makes the same Generate
                ' call as the department payroll reports.
                clsRpDP_Department.Generate()

            Case Support.cEnumR.RpIdentifier.LvSummary
                ' Each leave report maps to a class of its own.
                clsRpLV_Summary.Generate()
            Case Support.cEnumR.RpIdentifier.LvBalancesAccrued
                clsRpLV_Balances.Generate()
            Case Support.cEnumR.RpIdentifier.LvPendingRequest
                clsRpLV_Details.Generate()
            Case Support.cEnumR.RpIdentifier.TimeMetricsImportDates
                clsRpTM_Dates.Generate()
            Case Support.cEnumR.RpIdentifier.TimeMetricsDaily
                ' clsRpTM_Detail has two entry points, and the identifier chooses between the
                ' daily and the by-employee output by picking the method, not by passing an
                ' argument.
                clsRpTM_Detail.GenerateDaily()
            Case Support.cEnumR.RpIdentifier.TimeMetricsByEmployee
                clsRpTM_Detail.GenerateByEmployee()
            Case Support.cEnumR.RpIdentifier.TimeMetricsSummary
                clsRpTM_Summary.Generate()

            Case Support.cEnumR.RpIdentifier.CompanyList
                clsRpOT_CoList.Generate()
            Case Support.cEnumR.RpIdentifier.CompanyNotes
                ' Company, employee and resource notes share clsRpOT_Notes. The string code "CO",
                ' "EM" or "RC" is the only thing that separates these three requests, so a new
                ' notes report needs a new code value passed here.
                clsRpOT_Notes.Generate("CO")
            Case Support.cEnumR.RpIdentifier.CompanyAddress
                clsRpOT_CoAddress.Generate()

            Case Support.cEnumR.RpIdentifier.EmployeeSetup
                clsRpOT_EmSetup.Generate()
            Case Support.cEnumR.RpIdentifier.EmployeeNotes
                clsRpOT_Notes.Generate("EM")

            Case Support.cEnumR.RpIdentifier.ResourceSetup
                clsRpOT_RcSetup.Generate()
            Case Support.cEnumR.RpIdentifier.ResourceNotes
                clsRpOT_Notes.Generate("RC")

            Case Support.cEnumR.RpIdentifier.Abbreviations
                clsRpOT_Abbreviations.Generate()

            Case Support.cEnumR.RpIdentifier.gc_flMcCoLabels
                ' The three label identifiers, named with the gc_fl prefix, each go to their own
                ' clsRpMC class with one step.
                clsRpMC_CoLabels.Generate()
            Case Support.cEnumR.RpIdentifier.gc_flMcEmLabels
                clsRpMC_EmLabels.Generate()
            Case Support.cEnumR.RpIdentifier.gc_flMcRcLabels
                clsRpMC_RcLabels.Generate()
            Case Support.cEnumR.RpIdentifier.EmployeeList
                clsRpMC_PmtList.Generate()
            Case Support.cEnumR.RpIdentifier.EmployeeWorksheet
                clsRpMC_EmWorksheet.Generate()
            Case Support.cEnumR.RpIdentifier.ResourceWorksheet
                clsRpMC_RcWorksheet.Generate()

            Case Support.cEnumR.RpIdentifier.ChecksOnPaper
                ' Paper checks, checks by employee and emailed checks each have a separate class.
                clsRpCK_Check.Generate()
            Case Support.cEnumR.RpIdentifier.ChecksByEmployee
                clsRpCK_Summary.Generate()
            Case Support.cEnumR.RpIdentifier.ChecksByEmail
                clsRpCK_Email.Generate()

            Case Support.cEnumR.RpIdentifier.CoListIncl
                ' Each company list identifier maps to a single-step generator in the clsRpTS
                ' group.
                clsRpTS_CoIncList.Generate()
            Case Support.cEnumR.RpIdentifier.CoListDed
                clsRpTS_CoDedList.Generate()
            Case Support.cEnumR.RpIdentifier.CoListLv
                clsRpTS_CoLvList.Generate()
            Case Support.cEnumR.RpIdentifier.CoListScheduleLv
                clsRpTS_CoDpoList.Generate()
            Case Support.cEnumR.RpIdentifier.CoListCompensation
                clsRpTS_CoCmpList.Generate()
            Case Support.cEnumR.RpIdentifier.CoListTax
                clsRpTS_CoTaxList.Generate()
            Case Support.cEnumR.RpIdentifier.CoListEmLv
                clsRpTS_TechLog.Generate()

            Case Support.cEnumR.RpIdentifier.Construction_940
                ' Construction_940 and Construction940WageList make the identical
                ' clsRpCON_Form940.Generate call with no final step. In the tax region, by
                ' contrast, the 940 wage list has its own class.
                clsRpCON_Form940.Generate()
            Case Support.cEnumR.RpIdentifier.Construction940WageList
                clsRpCON_Form940.Generate()
            Case Support.cEnumR.RpIdentifier.Construction941
                ' Construction941 is the last case. Any identifier after it in the enumeration
                ' with no Case above falls through.
                clsRpCON_Form941.Generate()

        End Select
    End Sub

#End Region

End Class
