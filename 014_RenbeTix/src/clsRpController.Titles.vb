' Turns a report identifier into the title shown for that report. Each title is either a fixed
' English string, a state code joined to a fixed suffix, text from clsCoDed.GetTitle or
' clsCoLv.GetTitle joined to fixed text, or the Title column read from the aRpController table.
' The one shared function, GetTitle, first stores any non-empty state argument in ms_State and
' then picks a branch with a single Select Case on the identifier. Because ms_State outlives the
' call, a state passed in one call can shape the title of a later call. Only the lookup branches
' use go_Company.Connection, so only they need it ready. Option Strict Off lets the Object from
' ExecuteScalar come back as a String and lets members of a second enum type be compared with the
' identifier.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Friend Class clsRpController

#Region " Métodos generales "

   ''' <summary>
   ''' Returns the title for ae_RpIdentifier. as_State is optional and, when given, replaces the
   ''' stored state used by the state-generic titles. ai_IdRef defaults to 0 and is read only by the
   ''' branches that pass it to clsCoDed.GetTitle or clsCoLv.GetTitle. The result is a literal, a
   ''' concatenation, a value read from the database, or the empty string from Case Else.
   ''' </summary>
   Public Shared Function GetTitle(ByVal ae_RpIdentifier As Support.cEnumR.RpIdentifier, _
      Optional ByVal as_State As String = "", Optional ByVal ai_IdRef As Integer = 0) As String

      ' VB string comparison treats Nothing as equal to an empty string, so passing Nothing
      ' behaves like omitting the argument and keeps the current ms_State.
      If as_State <> "" Then
         ' The store happens before the Select Case, whatever the identifier, and this method
         ' never clears it. So GetTitle(ST_UnemReport, "OH") followed by GetTitle(ST_TaxWithRep)
         ' yields "OH Income Tax Withholding Report", and even a call for a fixed-title report can
         ' change the state later calls see.
         ms_State = as_State
      End If

      ' Select Case runs only the first Case whose value matches. An identifier listed in two Case
      ' lists would take the earlier one, and any identifier with no Case falls through to Case
      ' Else.
      Select Case ae_RpIdentifier
         ' Fixed-title branches return a literal and touch neither ms_State nor the database, so
         ' editing a string here changes the heading for every caller at once.
         Case Support.cEnumR.RpIdentifier.PayDateLst
            Return "Payroll Pay Date List"

         Case Support.cEnumR.RpIdentifier.PayTotRep
            Return "Payroll Totals Report"

         Case Support.cEnumR.RpIdentifier.PayDetRep
            Return "Payroll Details Report"

         Case Support.cEnumR.RpIdentifier.DepoReqrRep
            Return "Deposit Requirement Report"

         Case Support.cEnumR.RpIdentifier.GeneLederRep
            Return "General Ledger Report"

         ' The _B identifier returns exactly the same text as GeneLederRep above, and
         ' ChecPriReps_B likewise matches ChecPriReps, so the title alone does not distinguish
         ' either pair.
         Case Support.cEnumR.RpIdentifier.GeneLedeRep_B
            Return "General Ledger Report"

         Case Support.cEnumR.RpIdentifier.PayRepodRep
            Return "Payroll Records Report"

         Case Support.cEnumR.RpIdentifier.ChecPriReps
            Return "Check Register Report"

         Case Support.cEnumR.RpIdentifier.ChecPriReps_B
            Return "Check Register Report"

         ' The Form 1099 counterparts of the payroll reports above, kept as separate literals so
         ' their wording can differ from the payroll titles.
         Case Support.cEnumR.RpIdentifier.PayRx1099DateLst
            Return "Form 1099 Pay Date List"

         Case Support.cEnumR.RpIdentifier.PayRx1099TotRep
            Return "Form 1099 Totals Report"

         Case Support.cEnumR.RpIdentifier.PayRx1099DetRep
            Return "Form 1099 Details Report"

         Case Support.cEnumR.RpIdentifier.DepoRx1099ReqrRep
            Return "Form 1099 Deposit Requirement Report"

         Case Support.cEnumR.RpIdentifier.PayRx1099RepodRep
            Return "Form 1099 Records Report"

            #Region " aEEReports (Standar) "

         ' Tax status and liability titles, with matching Form 1099 variants that repeat the
         ' wording behind a "Form 1099" prefix.
         Case Support.cEnumR.RpIdentifier.SATaxStatus
            Return "Tax Status Report"

         Case Support.cEnumR.RpIdentifier.SATaxDepTy
            Return "Tax Liability by Deposit Type Report"

         Case Support.cEnumR.RpIdentifier.SATaxLiab
            Return "Tax Liability by Tax Report"

         Case Support.cEnumR.RpIdentifier.SATax1099Status
            Return "Form 1099 Tax Status Report"

         Case Support.cEnumR.RpIdentifier.SATax1099DepTy
            Return "Form 1099 Tax Liability by Deposit Type Report"

         Case Support.cEnumR.RpIdentifier.SATax1099Liab
            Return "Form 1099 Tax Liability by Tax Report"

         ' Federal return titles. The FR_V_ identifiers near the end of the method return the same
         ' strings for 940, 940-EZ and 941.
         Case Support.cEnumR.RpIdentifier.FR_940
            Return "Form 940 Employer's Annual Federal Unemployment (FUTA) Tax Return"

         Case Support.cEnumR.RpIdentifier.FR_940EZ
            Return "Form 940-EZ Employer's Annual Federal Unemployment (FUTA) Tax Return"

         Case Support.cEnumR.RpIdentifier.FR_FUTAWageLst
            Return "Federal Unemployment (FUTA) Wage List"

         Case Support.cEnumR.RpIdentifier.FR_FUTAExemLst
            Return "Federal Unemployment (FUTA) Exempt List"

         Case Support.cEnumR.RpIdentifier.FR_941
            Return "Form 941 Employer's Quarterly Federal Tax Return"

         Case Support.cEnumR.RpIdentifier.FR_943
            Return "Form 943 Employer's Annual Tax Return for Agricultural Employers"

         Case Support.cEnumR.RpIdentifier.FR_944
            Return "Form 944 Employer's Annual Federal Tax Return"

         Case Support.cEnumR.RpIdentifier.FR_13
            Return "Schedule H Household Employment Taxes"

         Case Support.cEnumR.RpIdentifier.FR_W2Form
               Return "Form W-2 Wage and Tax Statement"

         Case Support.cEnumR.RpIdentifier.FR_W2Transm
               Return "Transmittal of Wage and Tax Statements"

         Case Support.cEnumR.RpIdentifier.FR_945
            Return "Form 945 Annual Return of Withheld Federal Income Tax"

         Case Support.cEnumR.RpIdentifier.RX_1096
            Return "Form 1096 Annual Summary and Transmittal of U.S. Information Returns"

         Case Support.cEnumR.RpIdentifier.RX_1099MISC
            Return "Form 1099-MISC"

         Case Support.cEnumR.RpIdentifier.RX_1099DIV
            Return "Form 1099-DIV"

         Case Support.cEnumR.RpIdentifier.RX_1099INT
            Return "Form 1099-INT"

         Case Support.cEnumR.RpIdentifier.RX_1099R
            Return "Form 1099-R"

         Case Support.cEnumR.RpIdentifier.RX_RecapReport
               Return "Social Security and Medicare Recap Report"

         Case Support.cEnumR.RpIdentifier.RX_SubWageReport
               Return "Subject Wages Summary Report"

         Case Support.cEnumR.RpIdentifier.RX_SubWageEmplReport
               Return "Subject Wages Summary by Employee Report"

         Case Support.cEnumR.RpIdentifier.SA_ExcessTipsReport
               Return "Excess Tips Report"

            #End Region

            #Region " aEEReports (estatal) "

         ' The three state-generic titles join ms_State with a suffix whose leading space is the
         ' only separator, so with ms_State "CA" the result is "CA Unemployment Insurance Report".
         ' If ms_State holds Nothing, & treats it as empty and the title begins with a space.
         Case Support.cEnumR.RpIdentifier.ST_UnemReport
            Return ms_State & " Unemployment Insurance Report"

         Case Support.cEnumR.RpIdentifier.ST_UnemWageLst
            Return ms_State & " Unemployment Insurance Wage List"

         Case Support.cEnumR.RpIdentifier.ST_TaxWithRep
            Return ms_State & " Income Tax Withholding Report"

            #End Region

            #Region " Estados "

         ' State-specific forms carry their state code inside the literal and ignore ms_State, so
         ' as_State has no effect on these titles.
         Case Support.cEnumR.RpIdentifier.AL_UC_CR4
            Return "AL UC CR4 Quarterly Contribution and Wage Report"

         Case Support.cEnumR.RpIdentifier.AL_UC_CR4A
            Return "AL UC CR4A Quarterly Contribution and Wage Report - Page 2"

         Case Support.cEnumR.RpIdentifier.AZ_UC018
            Return "AZ UC-018 Unemployment Tax and Wage Report"

         Case Support.cEnumR.RpIdentifier.AZ_UC020
            Return "AZ UC-020 UI Tax Wage Listing"

         Case Support.cEnumR.RpIdentifier.CA_DE6
            Return "CA DE-6 Quarterly Wage and Withholding Report"

         Case Support.cEnumR.RpIdentifier.CA_DE7
            Return "CA DE-7 Annual Reconciliation Statement"

         Case Support.cEnumR.RpIdentifier.CA_DE88ALL
            Return "CA DE-88ALL Payroll Tax Deposit"

         Case Support.cEnumR.RpIdentifier.CO_UITR1
            Return "CO UITR-1 Unemployment Insurance Report"

         Case Support.cEnumR.RpIdentifier.CO_UITR1A
            Return "CO UITR-1a Unemployment Insurance Report of Workers Wages"

         Case Support.cEnumR.RpIdentifier.CT_CT941
            Return "CT Form CT-941 Quarterly Reconciliation of Withholding"

         Case Support.cEnumR.RpIdentifier.DC_UC30
            Return "DC UC30 Employer's Quarterly Contribution and Wage Report"

         Case Support.cEnumR.RpIdentifier.FL_UCT6
            Return "FL UCT-6 Employer's Quarterly Report"

         ' Test identifiers get a "## Test ##" prefix here, while the TN test titles below use "##
         ' TEST ##" in capitals. Any code that looks for this marker has to allow for both
         ' spellings.
         Case Support.cEnumR.RpIdentifier.FL_UCT6Test
            Return "## Test ## FL UCT-6 Employer's Quarterly Report"

         Case Support.cEnumR.RpIdentifier.GA_DOL2520_16
            Return "GA Employer's Quarterly Tax and Wage Report - Part I"

         Case Support.cEnumR.RpIdentifier.GA_DOL2520_16B
            Return "GA Employer's Quarterly Tax and Wage Report - Part II"

         Case Support.cEnumR.RpIdentifier.HI_UCB6
            Return "HI UC-B6 Quarterly Wage, Contribution and Employment and Training Assessment Report"

         Case Support.cEnumR.RpIdentifier.IA_653300
            Return "IA 65-5300 Employer's Contribution & Payroll Report"

         Case Support.cEnumR.RpIdentifier.IL_UI340
            Return "IL UI3/40 Employer's Contribution and Wage Report"

         Case Support.cEnumR.RpIdentifier.KY_UI3
            Return "KY UI-3 Employer's Quarterly Unemployment Wage and Tax Report"

         Case Support.cEnumR.RpIdentifier.LA_ES4
            Return "LA ES-4 Employer's Quarterly Wage & Tax Report"

         Case Support.cEnumR.RpIdentifier.MA_1700HI
            Return "MA Form 1700-HI Health Insurance Quarterly Contributon Report"

         Case Support.cEnumR.RpIdentifier.MA_1700HIWag
            Return "MA Health Insurance Wage List"

         Case Support.cEnumR.RpIdentifier.MA_Form1
            Return "MA Form 1 Unemployment Insurance Contribution Report"

         Case Support.cEnumR.RpIdentifier.MA_FormWR1
            Return "MA Form WR-1 Employer's Quarterly Report of Wages Paid"

         Case Support.cEnumR.RpIdentifier.MD_OUI15
            Return "MD OUI 15 Unemployment Insurance Quarterly Contribution Report"

         Case Support.cEnumR.RpIdentifier.MD_OUI16
            Return "MD OUI 16 Unemployment Insurance Quarterly Employment Report"

         Case Support.cEnumR.RpIdentifier.MI_UIA1017
            Return "MI UIA 1017 Wage Detail Report"

         Case Support.cEnumR.RpIdentifier.MN_1EMP
            Return "MN Employer's Unemployment Quarterly Tax Report"

         Case Support.cEnumR.RpIdentifier.MN_EmpWag
            Return "MN Employer's Quarterly Wage Detail Report"

         Case Support.cEnumR.RpIdentifier.MO_EQCW
            Return "MO DES Quarterly Contribution and Wage Report"

         Case Support.cEnumR.RpIdentifier.MT_MTQ
            Return "MT MTQ Employer's Quarterly Tax Report - Unemployment Insurance/Withholding"

         Case Support.cEnumR.RpIdentifier.NC_UI101
            Return "NC UI 101 Employer's Quarterly Tax and Wage Report"

         Case Support.cEnumR.RpIdentifier.NH_DES200
            Return "NH DES200 Employer Quarterly Tax and Wage Report"

         Case Support.cEnumR.RpIdentifier.NJ_NJ927
            Return "NJ NJ-927 Employer's Quarterly Report"

         Case Support.cEnumR.RpIdentifier.NJ_WR30
            Return "NJ WR-30 Employer Report of Wages Paid"

         Case Support.cEnumR.RpIdentifier.NY_NYS45
            Return "NY NYS-45 Quarterly Combined Return"

         Case Support.cEnumR.RpIdentifier.NV_NUC4072
            Return "NV NUCS-4072 Employer's Quarterly Contribution and Wage Report"

         Case Support.cEnumR.RpIdentifier.OH_JFS66111
            Return "OH JFS-66111 Employer's Contribution Report"

         Case Support.cEnumR.RpIdentifier.OH_JFS66113
            Return "OH JFS-66113 Employer's Report of Wages"

         Case Support.cEnumR.RpIdentifier.OK_OESSQ3
            Return "OK OES-3 Employers Quarterly Contribution Report"

         Case Support.cEnumR.RpIdentifier.OR_FORM_OQ
            Return "OR Form OQ Oregon Quarterly Tax Report"

         Case Support.cEnumR.RpIdentifier.OR_FORM_132
            Return "OR Form 132 Unemployment Insurance Employee Detail Report"

         Case Support.cEnumR.RpIdentifier.OR_SCHDL_B
            Return "OR Schedule B State Withholding Tax"

         ' These two cases use members of RpPaUniqueIdentifier rather than RpIdentifier. Option
         ' Strict Off lets them be compared by their underlying numbers, so they match only when
         ' ae_RpIdentifier holds the same integer, and an earlier Case with that number would win.
         Case Support.cEnumR.RpPaUniqueIdentifier.PA_UC2
            Return "PA Form UC-2 Employer's Report of Unemployment Compensation"

         Case Support.cEnumR.RpPaUniqueIdentifier.PA_UC2A
            Return "PA Form UC-2A Employer's Quarterly Report of Wages Paid to Each Employee"

         Case Support.cEnumR.RpIdentifier.RI_TX17
            Return "RI TX-17 Quarterly Tax and Wage Report"

         Case Support.cEnumR.RpIdentifier.SC_UCE120
            Return "SC UCE-120 Employer Quarterly Contribution and Wage Reports"

         Case Support.cEnumR.RpIdentifier.SD_UID21
            Return "SD UID-21 Employer's Quarterly Contribution, Investment Fee, and Wage Report"

         Case Support.cEnumR.RpIdentifier.TN_LB0456
            Return "TN LB-0456 Quarterly Premium Report"

         ' Both TN test titles use the uppercase "## TEST ##" marker and otherwise repeat the
         ' titles of their non-test identifiers.
         Case Support.cEnumR.RpIdentifier.TN_LB0456Test
            Return "## TEST ## TN LB-0456 Quarterly Premium Report"

         Case Support.cEnumR.RpIdentifier.TN_LB0851
            Return "TN LB-0851 Quarterly Wage Report"

         Case Support.cEnumR.RpIdentifier.TN_LB0851Test
            Return "## TEST ## TN LB-0851 Quarterly Wage Report"

         Case Support.cEnumR.RpIdentifier.TX_C34
            Return "TX C-3/4 Employer's Quarterly Report"

         Case Support.cEnumR.RpIdentifier.VA_VECFC20
            Return "VA VEC-FC-20 Employer's Quarterly Tax Report"

         Case Support.cEnumR.RpIdentifier.VA_VECFC21
            Return "VA VEC-FC-21 Employer's Quarterly Payroll Report"

         Case Support.cEnumR.RpIdentifier.WA_EMS5208AB
            Return "WA EMS 5208 A/B Quarterly Tax and Wage Detail Report"

         Case Support.cEnumR.RpIdentifier.WA_IND1541
            Return "WA 212-055-000 Employer's Quarterly Report for Industrial Insurance"

         Case Support.cEnumR.RpIdentifier.WI_UC101
            Return "WI UC-101 Quarterly Contribution Report"

         Case Support.cEnumR.RpIdentifier.WI_UC101A
            Return "WI UC-101A Quarterly Contribution Report"

         Case Support.cEnumR.RpIdentifier.WI_UC823
            Return "WI UC-7823 Quarterly Wage Report"

            #End Region

         ' A fixed title with no state prefix; ms_State is not used here even though the report
         ' covers local taxes.
         Case Support.cEnumR.RpIdentifier.INCombinedLocalTaxReport
            Return "Combined Local Tax Report"

         ' The deduction name comes from clsCoDed.GetTitle(ai_IdRef), so callers must pass the
         ' matching reference. With the default 0, the prefix is whatever that call returns for 0,
         ' followed by the fixed suffix.
         Case Support.cEnumR.RpIdentifier.CoDedWithholdingReport
            Return clsCoDed.GetTitle(ai_IdRef) & " Withholding Report"

         ' CoDedByEmplWith and CoDedByEmpl build identical strings from the same ai_IdRef, so
         ' their titles cannot be told apart.
         Case Support.cEnumR.RpIdentifier.CoDedByEmplWith
            Return clsCoDed.GetTitle(ai_IdRef) & " by Employee Report"

         Case Support.cEnumR.RpIdentifier.CoDedByEmpl
            Return clsCoDed.GetTitle(ai_IdRef) & " by Employee Report"

         ' Deduction titles are fixed, unlike the CoDed ones above; they do not read ai_IdRef.
         Case Support.cEnumR.RpIdentifier.DeducTaxStatusReport
               Return "Deduction Status Report"

         Case Support.cEnumR.RpIdentifier.DeducTaxTyReport
               Return "Deduction Liability by Payment Type Report"

         Case Support.cEnumR.RpIdentifier.DeducTaxReport
               Return "Deduction Liability by Deduction Report"

         ' Custom reports have no title in code. It is read from the Title column of the
         ' aRpController row whose Identifier equals the enum's integer value.
         Case Support.cEnumR.RpIdentifier.COND_CUSTOM_REP
            ' A fresh command is built on every call. go_Company.Connection must already be open,
            ' because ExecuteScalar raises InvalidOperationException on a closed connection.
            Dim lo_Command As New OleDbCommand
            lo_Command.Connection = go_Company.Connection
            ' OleDb binds ? placeholders by position, not by name, so "@Identifier" is only a
            ' label. A second placeholder would need a second parameter added in the same order.
            lo_Command.CommandText = _
               "SELECT Title FROM aRpController WHERE Identifier = ?"
            ' The cast to Integer makes the parameter carry the numeric value of the enum, so an
            ' identifier whose value is 120 selects the row whose Identifier is 120.
            lo_Command.Parameters.AddWithValue("@Identifier", CType(ae_RpIdentifier, Integer))
            ' ExecuteScalar returns the first column of the first row as an Object and ignores any
            ' further rows; Option Strict Off converts it to String on return. If no row matches,
            ' the result is Nothing rather than the empty string from Case Else, and a DBNull
            ' Title fails the conversion with InvalidCastException.
            Return lo_Command.ExecuteScalar

            #Region " To Compnent Form "

         ' Labeled, auditory and component reports share the lookup used for custom reports, so
         ' their titles are kept as aRpController rows and a missing row returns Nothing.
         Case Support.cEnumR.RpIdentifier.AuditoryReport, _
            Support.cEnumR.RpIdentifier.AuditoryReportB, _
            Support.cEnumR.RpIdentifier.AuditoryReportC, _
            Support.cEnumR.RpIdentifier.CoLabeledReports, _
            Support.cEnumR.RpIdentifier.CoLabeledSetupRpt, _
            Support.cEnumR.RpIdentifier.CoLabeledReportsB, _
            Support.cEnumR.RpIdentifier.CoLabeledSetupRptB, _
            Support.cEnumR.RpIdentifier.CoLabeledReportsC, _
            Support.cEnumR.RpIdentifier.CoLabeledSetupRptC, _
            Support.cEnumR.RpIdentifier.EmplLabeledReports, _
            Support.cEnumR.RpIdentifier.EmplLabeledSetupRpt, _
            Support.cEnumR.RpIdentifier.PayAuditoryReport, _
            Support.cEnumR.RpIdentifier.CoComponentReport, _
            Support.cEnumR.RpIdentifier.CoLabeledReportsRx, _
            Support.cEnumR.RpIdentifier.CoLabeledSetupRxRpt, _
            Support.cEnumR.RpIdentifier.CoLabeledReportsRxB, _
            Support.cEnumR.RpIdentifier.CoLabeledSetupRxRptB, _
            Support.cEnumR.RpIdentifier.CsLabeledReports, _
            Support.cEnumR.RpIdentifier.CsLabeledSetupRpt, _
            Support.cEnumR.RpIdentifier.AuditoryReportRX
               ' Same query, parameter and conversion as the custom-report branch, with the same
               ' need for an open connection and the same outcome for a missing row or a DBNull
               ' title.
               Dim lo_Command As New OleDbCommand
               lo_Command.Connection = go_Company.Connection
               lo_Command.CommandText = _
                  "SELECT Title FROM aRpController WHERE Identifier = ?"
               lo_Command.Parameters.AddWithValue("@Identifier", CType(ae_RpIdentifier, Integer))
               Return lo_Command.ExecuteScalar

               #End Region

            #Region " To Compnent Form (Form 1099) "

         ' The component form identifiers, including the Form 1099 and recipient variants, also
         ' take their titles from aRpController, so adding a member to this list also requires a
         ' matching row in that table.
         Case Support.cEnumR.RpIdentifier.CoComponentForm, _
            Support.cEnumR.RpIdentifier.CoComponentFormB, _
            Support.cEnumR.RpIdentifier.CoComponentFormC, _
            Support.cEnumR.RpIdentifier.EmplComponentForm, _
            Support.cEnumR.RpIdentifier.EmplComponentFormB, _
            Support.cEnumR.RpIdentifier.EmplComponentFormC, _
            Support.cEnumR.RpIdentifier.EmplComponentFormD, _
            Support.cEnumR.RpIdentifier.EmplComponentFormE, _
            Support.cEnumR.RpIdentifier.EmplComponentFormF, _
            Support.cEnumR.RpIdentifier.CoComponentFormRx, _
            Support.cEnumR.RpIdentifier.CsComponentForm, _
            Support.cEnumR.RpIdentifier.CsComponentFormB, _
            Support.cEnumR.RpIdentifier.CsComponentFormC, _
            Support.cEnumR.RpIdentifier.CsComponentFormD
               ' Repeats the table lookup; a change to the query text must be made in every copy
               ' of this block to keep the branches consistent.
               Dim lo_Command As New OleDbCommand
               lo_Command.Connection = go_Company.Connection
               lo_Command.CommandText = _
                  "SELECT Title FROM aRpController WHERE Identifier = ?"
               lo_Command.Parameters.AddWithValue("@Identifier", CType(ae_RpIdentifier, Integer))
               Return lo_Command.ExecuteScalar

               #End Region

            #Region " To Direct Form "

         ' Credit liability and direct form identifiers also read their titles from aRpController
         ' by integer identifier.
         Case Support.cEnumR.RpIdentifier.EECreditLiabs, _
            Support.cEnumR.RpIdentifier.EECreditLiabsB, _
            Support.cEnumR.RpIdentifier.ERCreditLiabs, _
            Support.cEnumR.RpIdentifier.ERCreditLiabsB, _
            Support.cEnumR.RpIdentifier.CoDirectForm, _
            Support.cEnumR.RpIdentifier.EmplDirectForm, _
            Support.cEnumR.RpIdentifier.EmplDirectFormB, _
            Support.cEnumR.RpIdentifier.EmplDirectFormC, _
            Support.cEnumR.RpIdentifier.EmplDirectFormD, _
            Support.cEnumR.RpIdentifier.EmplDirectFormE, _
            Support.cEnumR.RpIdentifier.EmplDirectFormF, _
            Support.cEnumR.RpIdentifier.EECreditLiabsRx, _
            Support.cEnumR.RpIdentifier.EECreditLiabsRxB, _
            Support.cEnumR.RpIdentifier.CoDirectFormRx, _
            Support.cEnumR.RpIdentifier.CsDirectForm, _
            Support.cEnumR.RpIdentifier.CsDirectFormB, _
            Support.cEnumR.RpIdentifier.CsDirectFormC, _
            Support.cEnumR.RpIdentifier.CsDirectFormD
               ' Same lookup again; the title is whatever the table holds for this identifier at
               ' the moment of the call.
               Dim lo_Command As New OleDbCommand
               lo_Command.Connection = go_Company.Connection
               lo_Command.CommandText = _
                  "SELECT Title FROM aRpController WHERE Identifier = ?"
               lo_Command.Parameters.AddWithValue("@Identifier", CType(ae_RpIdentifier, Integer))
               Return lo_Command.ExecuteScalar

         ' Although it sits inside the direct-form region, this identifier returns a fixed literal
         ' and does not query aRpController.
         Case Support.cEnumR.RpIdentifier.EmpConEduTrainingReport
            Return "Employee Education and Training Report"

               #End Region

            #Region " Employee Reports "

         ' Employee report titles come from the table, so they change with the table's data rather
         ' than with this code.
         Case Support.cEnumR.RpIdentifier.EmplReportsEEO, _
            Support.cEnumR.RpIdentifier.EmplReportsEEOB, _
            Support.cEnumR.RpIdentifier.EmplReportsEdu, _
            Support.cEnumR.RpIdentifier.EmplReportsEduB, _
            Support.cEnumR.RpIdentifier.EmplReportsI9_WOTC, _
            Support.cEnumR.RpIdentifier.EmplReportsI9_WOTCB, _
            Support.cEnumR.RpIdentifier.EmplReportsNewHire, _
            Support.cEnumR.RpIdentifier.EmplReportsNewHireB
               ' Identical lookup; an open go_Company.Connection is required here just as in the
               ' other table branches.
               Dim lo_Command As New OleDbCommand
               lo_Command.Connection = go_Company.Connection
               lo_Command.CommandText = _
                  "SELECT Title FROM aRpController WHERE Identifier = ?"
               lo_Command.Parameters.AddWithValue("@Identifier", CType(ae_RpIdentifier, Integer))
               Return lo_Command.ExecuteScalar

               #End Region

            #Region " Form 1099 Recipient Reports "

         ' Form 1099 recipient report titles are table-driven too, following the same pattern as
         ' the employee reports above.
         Case Support.cEnumR.RpIdentifier.CsReportsList, _
            Support.cEnumR.RpIdentifier.CsReportsListB, _
            Support.cEnumR.RpIdentifier.CsReportsSetup, _
            Support.cEnumR.RpIdentifier.CsReportsSetupB, _
            Support.cEnumR.RpIdentifier.CsReportsNotes, _
            Support.cEnumR.RpIdentifier.CsReportsNotesB, _
            Support.cEnumR.RpIdentifier.CsReportsNew, _
            Support.cEnumR.RpIdentifier.CsReportsNewB
               ' Same query, positional parameter and conversion of the scalar result as every
               ' other lookup branch in this method.
               Dim lo_Command As New OleDbCommand
               lo_Command.Connection = go_Company.Connection
               lo_Command.CommandText = _
                  "SELECT Title FROM aRpController WHERE Identifier = ?"
               lo_Command.Parameters.AddWithValue("@Identifier", CType(ae_RpIdentifier, Integer))
               Return lo_Command.ExecuteScalar

               #End Region

            #Region " Leave Report "

         ' The leave type text from clsCoLv.GetTitle(ai_IdRef) is appended after a dash, whereas
         ' the deduction titles put the looked-up text first. If that call returned "Vacation",
         ' the title would be "Leave Summary Report - Vacation".
         Case Support.cEnumR.RpIdentifier.LvSummaryRep
            Return "Leave Summary Report - " & clsCoLv.GetTitle(ai_IdRef)

         ' Leave balances and details use fixed titles and ignore ai_IdRef.
         Case Support.cEnumR.RpIdentifier.LvBalancesReport
            Return "Leave Balances Report"

         Case Support.cEnumR.RpIdentifier.LvDetailsReport
            Return "Leave Details Report"

            #End Region

            #Region " Timesheets Reports "

         ' Timesheet titles are all fixed literals, including the WH-347 certified payroll form.
         Case Support.cEnumR.RpIdentifier.TsDateList
            Return "Timesheet Date List"

         Case Support.cEnumR.RpIdentifier.TsDailyDetReport
            Return "Timesheet Daily Detail Report"

         Case Support.cEnumR.RpIdentifier.TsDetByEmplRep
            Return "Timesheet Detail by Employee Report"

         Case Support.cEnumR.RpIdentifier.TsSummaryReport
            Return "Timesheet Summary Report"

         Case Support.cEnumR.RpIdentifier.TsWH347Report
            Return "Form WH-347 Certified Payroll Report"

            #End Region

            #Region " Reports Company - Employee Recipient "

         ' Setup and notes titles for companies, employees and Form 1099 recipients, plus the
         ' abbreviations list, all fixed.
         Case Support.cEnumR.RpIdentifier.scCompList
            Return "Company List"

         Case Support.cEnumR.RpIdentifier.scCompNotes
            Return "Company Notes"

         Case Support.cEnumR.RpIdentifier.scCompAddressSheet
            Return "Company Address Sheet"

         Case Support.cEnumR.RpIdentifier.scEmplSetup
            Return "Employee Setup"

         Case Support.cEnumR.RpIdentifier.scEmplNotes
            Return "Employee Notes"

         Case Support.cEnumR.RpIdentifier.scCsSetup
            Return "Form 1099 Recipient Setup"

         Case Support.cEnumR.RpIdentifier.scCsNotes
            Return "Form 1099 Recipient Notes"

         Case Support.cEnumR.RpIdentifier.UserAbbrev
            Return "Abbreviations"

            #End Region

            #Region " Reports "

         ' Label titles for companies, employees and Form 1099 recipients.
         Case Support.cEnumR.RpIdentifier.CoLabels
            Return "Company Labels"

         Case Support.cEnumR.RpIdentifier.EmplLabels
            Return "Employee Labels"

         ' This title, like the Form 1099 worksheet title below, ends with a space that is part of
         ' the returned string. Callers that append text or compare titles will get that space.
         Case Support.cEnumR.RpIdentifier.PYWorksheets
            Return "Payroll Worksheet "

         Case Support.cEnumR.RpIdentifier.CoLabelsRx1099
            Return "Form 1099 Recipient Labels"

         ' The trailing space matches the payroll worksheet title above.
         Case Support.cEnumR.RpIdentifier.w1099Worksheets
            Return "Form 1099 Worksheet "

            #End Region

            #Region "Tax Deposit and Deduction Payment List "

         ' A single fixed title covers both tax deposits and deduction payments.
         Case Support.cEnumR.RpIdentifier.TaxDepDedList
            Return "Tax Deposit and Deduction Payment List"

            #End Region

            #Region " Direct Payment "

         ' Direct deposit log and journal titles are fixed literals.
         Case Support.cEnumR.RpIdentifier.DirectDeposProcLog
            Return "Direct Deposit Process Log"

         Case Support.cEnumR.RpIdentifier.DirectDeposJournal
            Return "Direct Deposit Journal"

         Case Support.cEnumR.RpIdentifier.DirectDeposTransLog
            Return "Direct Deposit Transmit Log"

            #End Region

            #Region " Report Stack "

         ' The report stack cover sheet has a fixed title.
         Case Support.cEnumR.RpIdentifier.RpStackCoverSheet
            Return "Report Stack Cover Sheet"

            #End Region

            #Region " Processing Log "

         ' Processing log titles are fixed and do not depend on ms_State or ai_IdRef.
         Case Support.cEnumR.RpIdentifier.ProcPayrollBatchRep
            Return "Payroll Batch Processing Report"

         Case Support.cEnumR.RpIdentifier.ProcRx1099BatchRep
            Return "Form 1099 Batch Processing Report"

         Case Support.cEnumR.RpIdentifier.ProcExportLog
            Return "Export Log"

         Case Support.cEnumR.RpIdentifier.ProcExportSetup
            Return "Export Setup"

         Case Support.cEnumR.RpIdentifier.ProcGeneLedeSetup
            Return "General Ledger Setup"

         Case Support.cEnumR.RpIdentifier.ProcImportLog
            Return "Import Log"

         Case Support.cEnumR.RpIdentifier.ProcElectMagnLog
            Return "Electronic/Magnetic Media Log"

         Case Support.cEnumR.RpIdentifier.ProcElectMagnJour
            Return "Electronic/Magnetic Media Journal"

         Case Support.cEnumR.RpIdentifier.ProcMagnetLabls
            Return "Magnetic Media Labels"

         Case Support.cEnumR.RpIdentifier.ProcRx1099MagnLog
            Return "Form 1099 Magnetic Media Log"

         Case Support.cEnumR.RpIdentifier.ProcRx1099MagnJour
            Return "Form 1099 Magnetic Media Journal"

         Case Support.cEnumR.RpIdentifier.ProcTimeProcLog
            Return "Timesheet Processing Log"

         Case Support.cEnumR.RpIdentifier.ProcTimeType2Setup
            Return "Timesheet Type2 Setup"

         Case Support.cEnumR.RpIdentifier.ProcEfileLog
            Return "EFile Log"

            #End Region

         ' MagnMediaTransEmpl, MagnMediaTransRetu, MagnMediaTransRx1099, MagnMediaTransRx1096 and
         ' MagnMediaTransRx1096C all return "Magnetic Media - Transmittal". Only MagnMediaTransCs
         ' adds " Form", and MagnMediaSubmit has its own title.
         Case Support.cEnumR.RpIdentifier.MagnMediaTransEmpl
            Return "Magnetic Media - Transmittal"

         Case Support.cEnumR.RpIdentifier.MagnMediaTransRetu
            Return "Magnetic Media - Transmittal"

         Case Support.cEnumR.RpIdentifier.MagnMediaSubmit
            Return "Magnetic Media - Submittal Sheet"

         Case Support.cEnumR.RpIdentifier.MagnMediaTransCs
            Return "Magnetic Media - Transmittal Form"

         Case Support.cEnumR.RpIdentifier.MagnMediaTransRx1099
            Return "Magnetic Media - Transmittal"

         Case Support.cEnumR.RpIdentifier.MagnMediaTransRx1096
            Return "Magnetic Media - Transmittal"

         Case Support.cEnumR.RpIdentifier.MagnMediaTransRx1096C
               Return "Magnetic Media - Transmittal"

         ' Check and summary printing return short one- or three-word titles instead of the
         ' "Report" style used elsewhere.
         Case Support.cEnumR.RpIdentifier.ChPrinting
            Return "Check"

         Case Support.cEnumR.RpIdentifier.SummPrinting
            Return "Plain-Paper Summary"

            #Region " Nuevos 2005 "

         ' List titles for company, employee and recipient incomes, deductions and compensation,
         ' all fixed.
         Case Support.cEnumR.RpIdentifier.CoIncomeList
            Return "Company Income List"

         Case Support.cEnumR.RpIdentifier.CoDeduList
            Return "Company Tax & Deduction List"

         Case Support.cEnumR.RpIdentifier.CoLeaveTypeList
            Return "Company Leave Type List"

         Case Support.cEnumR.RpIdentifier.CoDepoTypeList
            Return "Company Deposit Type List"

         Case Support.cEnumR.RpIdentifier.Co1099CompList
            Return "Company Form 1099 Compensation List"

         Case Support.cEnumR.RpIdentifier.Co1099DeduList
            Return "Company Form 1099 Tax & Deduction List"

         Case Support.cEnumR.RpIdentifier.EeIncomeList
            Return "Employee Income List"

         Case Support.cEnumR.RpIdentifier.EeDeduList
            Return "Employee Tax & Deduction List"

         Case Support.cEnumR.RpIdentifier.Cs1099CompList
            Return "Recipient Form 1099 Compensation List"

         Case Support.cEnumR.RpIdentifier.Cs1099DeduList
            Return "Recipient Form 1099 Tax & Deduction List"

         ' Payroll record titles for employees and for Form 1099 records.
         Case Support.cEnumR.RpIdentifier.EmplPayrollRec
            Return "Payroll Record"

         Case Support.cEnumR.RpIdentifier.EmplPayrollRx1099Rec
            Return "Form 1099 Payroll Record"

         ' Technical support titles share a "Technical Support - " prefix.
         Case Support.cEnumR.RpIdentifier.DirectDepotSet
            Return "Technical Support - Direct Deposit Setup Check"

         Case Support.cEnumR.RpIdentifier.DirectDepotSetLog
            Return "Technical Support - Log"

            #End Region

            #Region " Reports Test or new 2011 "

            #Region "*** Test prevoious version 6.xx ***"

         ' These FR_V_ identifiers return the same text as FR_940, FR_940EZ and FR_941, so reports
         ' run under either identifier show the same heading.
         Case Support.cEnumR.RpIdentifier.FR_V_940
            Return "Form 940 Employer's Annual Federal Unemployment (FUTA) Tax Return"

         Case Support.cEnumR.RpIdentifier.FR_V_940EZ
            Return "Form 940-EZ Employer's Annual Federal Unemployment (FUTA) Tax Return"

         Case Support.cEnumR.RpIdentifier.FR_V_941
            Return "Form 941 Employer's Quarterly Federal Tax Return"

         ' The ST_V_ identifiers repeat the ms_State prefix of ST_UnemReport and its neighbours
         ' and depend in the same way on the state stored by this call or an earlier one.
         Case Support.cEnumR.RpIdentifier.ST_V_UnemReport
            Return ms_State & " Unemployment Insurance Report"

         Case Support.cEnumR.RpIdentifier.ST_V_UnemWageLst
            Return ms_State & " Unemployment Insurance Wage List"

         Case Support.cEnumR.RpIdentifier.ST_V_TaxWithRep
            Return ms_State & " Income Tax Withholding Report"

            #End Region

            #End Region

         ' An identifier with no Case returns an empty string instead of raising an error. That
         ' differs from the Nothing a lookup branch returns when its row is missing.
         Case Else
            Return ""

      End Select

   End Function

#End Region

End Class
