' Routes the output actions for the report currently chosen in me_Identifier to the report class
' that builds that report, with each action being a parameterless call on a shared member of that
' class. SendToFile and SendToFile_Text are parallel Select Case tables that map each identifier
' to the same handler class, so a new report must be added to both or one output path will
' silently do nothing. Many identifiers share one handler, and because the calls pass no argument,
' nothing here tells those identifiers apart. SendEmail covers a separate, smaller set of
' identifiers. MagMedia ignores the identifier and only opens a selection window inside the main
' form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports RenbeTix.Support.cEnumR
Partial Friend Class clsRpController

#Region "Î¥ÎùÎïÎî éÎùÎõ_ÎåÎöÎìÎú"
    ''' <summary>
    ''' Writes the current report to a file by handing off to its report class; no value is returned
    ''' and nothing is reported back to the caller about success.
    ''' </summary>
    Public Sub SendToFile()
        ' There is no Case Else, so an identifier missing from this table, for example CK_Email or
        ' TS_TechLog, falls through and the call does nothing without raising an error.
        Select Case me_Identifier
            ' The order of the cases only matters for reading, since each identifier appears once;
            ' keep it matching SendToFile_Text so the two tables can be compared line by line.
            Case RpIdentifier.PD_Deposit : PayDistribution.clsRpPD_Deposit.SendToFile()
            Case RpIdentifier.PD_GeneralLedger : PayDistribution.clsRpPD_GeneralLedger.SendToFile()
            ' The summary identifiers from several groups (PD_Summary, PD_Summary_1099,
            ' TX_FicaSummary, TX_SsTips and every SM_ case) all land on clsRpSM_Summary, so a
            ' change to that class affects every one of those reports at once.
            Case RpIdentifier.PD_Summary : clsRpSM_Summary.SendToFile()
            Case RpIdentifier.PD_Register : PayDistribution.clsRpPD_Register.SendToFile()
            Case RpIdentifier.PD_GLDept : PayDistribution.clsRpPD_GLDept.SendToFile()
            Case RpIdentifier.PD_Deposit_1099 : PayDistribution.clsRpPD_Deposit_1099.SendToFile()
            Case RpIdentifier.PD_Summary_1099 : clsRpSM_Summary.SendToFile()
            ' TX_Summary and TX_Detail share clsRpTX_Status, and later PR_Summary reuses the same
            ' class, so this one handler serves three identifiers.
            Case RpIdentifier.TX_Summary : Telxon.clsRpTX_Status.SendToFile()
            ' clsRpTX_Liability is the shared target for TX_FicaReport, TX_FicaRecap, TX_Form941,
            ' TX_ForeignTransfer, PR_FicaReport and PR_Forms; for example, choosing TX_Form941 or
            ' PR_Forms runs exactly the same call.
            Case RpIdentifier.TX_FicaReport : Telxon.clsRpTX_Liability.SendToFile()
            Case RpIdentifier.TX_FicaRecap : Telxon.clsRpTX_Liability.SendToFile()
            Case RpIdentifier.TX_Detail : Telxon.clsRpTX_Status.SendToFile()
            Case RpIdentifier.TX_Form941 : Telxon.clsRpTX_Liability.SendToFile()
            Case RpIdentifier.TX_ForeignTransfer : Telxon.clsRpTX_Liability.SendToFile()
            Case RpIdentifier.TX_Form940_Wages : Telxon.clsRpTX_Form940_WageList.SendToFile()
            Case RpIdentifier.TX_Form940_Exempt : Telxon.clsRpTX_Form940_ExemptList.SendToFile()
            Case RpIdentifier.TX_FicaRecapList : Telxon.clsRpTX_FICARecap.SendToFile()
            Case RpIdentifier.TX_FicaSummary : clsRpSM_Summary.SendToFile()
            Case RpIdentifier.TX_SsTips : clsRpSM_Summary.SendToFile()
            Case RpIdentifier.TX_ExcessTips : Telxon.clsRpTX_ExcessTips.SendToFile()
            Case RpIdentifier.TX_StateList : Telxon.clsRpTX_StateWageList.SendToFile()
            Case RpIdentifier.TX_StateRecap : Telxon.clsRpTX_StateWH.SendToFile()
            Case RpIdentifier.TX_LocalCombined : Telxon.clsRpTX_LocalCombined.SendToFile()
            Case RpIdentifier.TX_LocalRecap : Telxon.clsRpTX_LocalWH.SendToFile()
            Case RpIdentifier.TX_LocalByEmployee : Telxon.clsRpTX_LocalByEmployee.SendToFile()
            Case RpIdentifier.TX_LocalByEmployeeWithAddress : Telxon.clsRpTX_LocalByEmployeeWithAddress.SendToFile()
            ' The PR_ identifiers have no classes of their own here and reuse the Telxon TX_
            ' handlers, except PR_Retirement below.
            Case RpIdentifier.PR_Summary : Telxon.clsRpTX_Status.SendToFile()
            Case RpIdentifier.PR_FicaReport : Telxon.clsRpTX_Liability.SendToFile()
            Case RpIdentifier.PR_Forms : Telxon.clsRpTX_Liability.SendToFile()
            ' PR_Retirement is the only identifier routed to the Pension namespace.
            Case RpIdentifier.PR_Retirement : Pension.clsRpDN_Retirement.SendToFile()
            Case RpIdentifier.SM_Contribution : clsRpSM_Summary.SendToFile()
            Case RpIdentifier.SM_Wages : clsRpSM_Summary.SendToFile()
            Case RpIdentifier.SM_Pension : clsRpSM_Summary.SendToFile()
            Case RpIdentifier.SM_Weeks : clsRpSM_Summary.SendToFile()
            Case RpIdentifier.SM_Tips : clsRpSM_Summary.SendToFile()
            Case RpIdentifier.SM_SSTips : clsRpSM_Summary.SendToFile()
            Case RpIdentifier.SM_Smallpox : clsRpSM_Summary.SendToFile()
            Case RpIdentifier.SM_HealthSupp : clsRpSM_Summary.SendToFile()
            Case RpIdentifier.SM_DentalIns : clsRpSM_Summary.SendToFile()
            Case RpIdentifier.SM_VisionIns : clsRpSM_Summary.SendToFile()
            Case RpIdentifier.SM_HSA : clsRpSM_Summary.SendToFile()
            Case RpIdentifier.SM_EmployerFica : clsRpSM_Summary.SendToFile()
            Case RpIdentifier.SM_EmployerMed : clsRpSM_Summary.SendToFile()
            Case RpIdentifier.SM_EmployerHealth : clsRpSM_Summary.SendToFile()
            Case RpIdentifier.SM_EmployerMedicare : clsRpSM_Summary.SendToFile()
            Case RpIdentifier.SM_EmployerPenalty : clsRpSM_Summary.SendToFile()
            Case RpIdentifier.SM_EmployerPenalty2 : clsRpSM_Summary.SendToFile()
            Case RpIdentifier.SM_SNP : clsRpSM_Summary.SendToFile()
            ' Every CM_ identifier, from CM_Summary through CM_HSA, calls the same
            ' clsRpCM_Combined member with no argument, so choosing CM_Wages or CM_Dental makes an
            ' identical call.
            Case RpIdentifier.CM_Summary : Community.clsRpCM_Combined.SendToFile()
            Case RpIdentifier.CM_Wages : Community.clsRpCM_Combined.SendToFile()
            Case RpIdentifier.CM_MiscIncome : Community.clsRpCM_Combined.SendToFile()
            Case RpIdentifier.CM_Advances : Community.clsRpCM_Combined.SendToFile()
            Case RpIdentifier.CM_Overtime : Community.clsRpCM_Combined.SendToFile()
            Case RpIdentifier.CM_Tips : Community.clsRpCM_Combined.SendToFile()
            Case RpIdentifier.CM_Loans : Community.clsRpCM_Combined.SendToFile()
            Case RpIdentifier.CM_Taxes : Community.clsRpCM_Combined.SendToFile()
            Case RpIdentifier.CM_FICATaxes : Community.clsRpCM_Combined.SendToFile()
            Case RpIdentifier.CM_Deductions : Community.clsRpCM_Combined.SendToFile()
            Case RpIdentifier.CM_CommSupp : Community.clsRpCM_Combined.SendToFile()
            Case RpIdentifier.CM_Dental : Community.clsRpCM_Combined.SendToFile()
            Case RpIdentifier.CM_Vision : Community.clsRpCM_Combined.SendToFile()
            Case RpIdentifier.CM_HSA : Community.clsRpCM_Combined.SendToFile()
            ' All MN_ identifiers go to clsRpMN_Management except MN_Training, which is sent to
            ' clsRpMN_Education.
            Case RpIdentifier.MN_Summary : Management.clsRpMN_Management.SendToFile()
            Case RpIdentifier.MN_Wages : Management.clsRpMN_Management.SendToFile()
            Case RpIdentifier.MN_MiscIncome : Management.clsRpMN_Management.SendToFile()
            Case RpIdentifier.MN_Advances : Management.clsRpMN_Management.SendToFile()
            Case RpIdentifier.MN_Overtime : Management.clsRpMN_Management.SendToFile()
            Case RpIdentifier.MN_Tips : Management.clsRpMN_Management.SendToFile()
            Case RpIdentifier.MN_Vacation : Management.clsRpMN_Management.SendToFile()
            Case RpIdentifier.MN_Sick : Management.clsRpMN_Management.SendToFile()
            Case RpIdentifier.MN_Jury : Management.clsRpMN_Management.SendToFile()
            ' The one MN_ case that leaves clsRpMN_Management; moving it back would change which
            ' class produces the training report.
            Case RpIdentifier.MN_Training : Management.clsRpMN_Education.SendToFile()
            Case RpIdentifier.MN_Compensatory : Management.clsRpMN_Management.SendToFile()
            Case RpIdentifier.MN_Accident : Management.clsRpMN_Management.SendToFile()
            Case RpIdentifier.MN_Taxes : Management.clsRpMN_Management.SendToFile()
            Case RpIdentifier.MN_FICATaxes : Management.clsRpMN_Management.SendToFile()
            Case RpIdentifier.MN_LocalTaxes : Management.clsRpMN_Management.SendToFile()
            Case RpIdentifier.MN_Deductions : Management.clsRpMN_Management.SendToFile()
            Case RpIdentifier.MN_Medical : Management.clsRpMN_Management.SendToFile()
            Case RpIdentifier.MN_CommSupp : Management.clsRpMN_Management.SendToFile()
            Case RpIdentifier.MN_Dental : Management.clsRpMN_Management.SendToFile()
            ' Every DP_ identifier calls the same clsRpDP_Department member, as with the CM_ and
            ' MN_ groups.
            Case RpIdentifier.DP_Summary : Payroll.clsRpDP_Department.SendToFile()
            Case RpIdentifier.DP_Wages : Payroll.clsRpDP_Department.SendToFile()
            Case RpIdentifier.DP_Advances : Payroll.clsRpDP_Department.SendToFile()
            Case RpIdentifier.DP_Overtime : Payroll.clsRpDP_Department.SendToFile()
            Case RpIdentifier.DP_Tips : Payroll.clsRpDP_Department.SendToFile()
            Case RpIdentifier.DP_Vacation : Payroll.clsRpDP_Department.SendToFile()
            Case RpIdentifier.DP_Sick : Payroll.clsRpDP_Department.SendToFile()
            Case RpIdentifier.DP_Jury : Payroll.clsRpDP_Department.SendToFile()
            Case RpIdentifier.DP_Taxes : Payroll.clsRpDP_Department.SendToFile()
            Case RpIdentifier.DP_LocalTaxes : Payroll.clsRpDP_Department.SendToFile()
            Case RpIdentifier.DP_Deductions : Payroll.clsRpDP_Department.SendToFile()
            Case RpIdentifier.DP_Medical : Payroll.clsRpDP_Department.SendToFile()
            Case RpIdentifier.DP_CommSupp : Payroll.clsRpDP_Department.SendToFile()
            Case RpIdentifier.DP_Dental : Payroll.clsRpDP_Department.SendToFile()
            Case RpIdentifier.DP_Vision : Payroll.clsRpDP_Department.SendToFile()
            Case RpIdentifier.DP_HSA : Payroll.clsRpDP_Department.SendToFile()
            ' The two LV_ identifiers each have their own class, unlike the DP_ group that shares
            ' one.
            Case RpIdentifier.LV_Summary : Payroll.clsRpLV_Summary.SendToFile()
            Case RpIdentifier.LV_Balances : Payroll.clsRpLV_Balances.SendToFile()
            Case RpIdentifier.OT_CoList : Other.clsRpOT_CoList.SendToFile()
            Case RpIdentifier.OT_Abbrev : Other.clsRpOT_Abbreviations.SendToFile()
            ' TX_NYSUI and TX_NYSUI1096 reuse the classes already used for TX_StateList and
            ' TX_StateRecap rather than having handlers of their own.
            Case RpIdentifier.TX_NYSUI : Telxon.clsRpTX_StateWageList.SendToFile()
            Case RpIdentifier.TX_NYSUI1096 : Telxon.clsRpTX_StateWH.SendToFile()
            ' The MC_ worksheets are the last entries and each maps to its own Microcheck class.
            Case RpIdentifier.MC_EmWorksheet : Microcheck.clsRpMC_EmWorksheet.SendToFile()
            Case RpIdentifier.MC_RcWorksheet : Microcheck.clsRpMC_RcWorksheet.SendToFile()
        End Select
    End Sub
    ''' <summary>
    ''' Text-file counterpart of SendToFile; it calls the same-named class for every identifier,
    ''' invoking SendToFile_Text instead of SendToFile.
    ''' </summary>
    Public Sub SendToFile_Text()
        ' Same identifiers and same handler classes as the SendToFile table, case for case, and
        ' likewise no Case Else, so an unlisted identifier produces no text file and no error.
        Select Case me_Identifier
            Case RpIdentifier.PD_Deposit : PayDistribution.clsRpPD_Deposit.SendToFile_Text()
            Case RpIdentifier.PD_GeneralLedger : PayDistribution.clsRpPD_GeneralLedger.SendToFile_Text()
            ' Shares clsRpSM_Summary with the other summary identifiers, as in SendToFile; a
            ' handler change here must be matched by the one in that table.
            Case RpIdentifier.PD_Summary : clsRpSM_Summary.SendToFile_Text()
            Case RpIdentifier.PD_Register : PayDistribution.clsRpPD_Register.SendToFile_Text()
            Case RpIdentifier.PD_GLDept : PayDistribution.clsRpPD_GLDept.SendToFile_Text()
            Case RpIdentifier.PD_Deposit_1099 : PayDistribution.clsRpPD_Deposit_1099.SendToFile_Text()
            Case RpIdentifier.PD_Summary_1099 : clsRpSM_Summary.SendToFile_Text()
            Case RpIdentifier.TX_Summary : Telxon.clsRpTX_Status.SendToFile_Text()
            Case RpIdentifier.TX_FicaReport : Telxon.clsRpTX_Liability.SendToFile_Text()
            Case RpIdentifier.TX_FicaRecap : Telxon.clsRpTX_Liability.SendToFile_Text()
            Case RpIdentifier.TX_Detail : Telxon.clsRpTX_Status.SendToFile_Text()
            Case RpIdentifier.TX_Form941 : Telxon.clsRpTX_Liability.SendToFile_Text()
            Case RpIdentifier.TX_ForeignTransfer : Telxon.clsRpTX_Liability.SendToFile_Text()
            Case RpIdentifier.TX_Form940_Wages : Telxon.clsRpTX_Form940_WageList.SendToFile_Text()
            Case RpIdentifier.TX_Form940_Exempt : Telxon.clsRpTX_Form940_ExemptList.SendToFile_Text()
            Case RpIdentifier.TX_FicaRecapList : Telxon.clsRpTX_FICARecap.SendToFile_Text()
            Case RpIdentifier.TX_FicaSummary : clsRpSM_Summary.SendToFile_Text()
            Case RpIdentifier.TX_SsTips : clsRpSM_Summary.SendToFile_Text()
            Case RpIdentifier.TX_ExcessTips : Telxon.clsRpTX_ExcessTips.SendToFile_Text()
            Case RpIdentifier.TX_StateList : Telxon.clsRpTX_StateWageList.SendToFile_Text()
            Case RpIdentifier.TX_StateRecap : Telxon.clsRpTX_StateWH.SendToFile_Text()
            Case RpIdentifier.TX_LocalCombined : Telxon.clsRpTX_LocalCombined.SendToFile_Text()
            Case RpIdentifier.TX_LocalRecap : Telxon.clsRpTX_LocalWH.SendToFile_Text()
            Case RpIdentifier.TX_LocalByEmployee : Telxon.clsRpTX_LocalByEmployee.SendToFile_Text()
            Case RpIdentifier.TX_LocalByEmployeeWithAddress : Telxon.clsRpTX_LocalByEmployeeWithAddress.SendToFile_Text()
            Case RpIdentifier.PR_Summary : Telxon.clsRpTX_Status.SendToFile_Text()
            Case RpIdentifier.PR_FicaReport : Telxon.clsRpTX_Liability.SendToFile_Text()
            Case RpIdentifier.PR_Forms : Telxon.clsRpTX_Liability.SendToFile_Text()
            Case RpIdentifier.PR_Retirement : Pension.clsRpDN_Retirement.SendToFile_Text()
            Case RpIdentifier.SM_Contribution : clsRpSM_Summary.SendToFile_Text()
            Case RpIdentifier.SM_Wages : clsRpSM_Summary.SendToFile_Text()
            Case RpIdentifier.SM_Pension : clsRpSM_Summary.SendToFile_Text()
            Case RpIdentifier.SM_Weeks : clsRpSM_Summary.SendToFile_Text()
            Case RpIdentifier.SM_Tips : clsRpSM_Summary.SendToFile_Text()
            Case RpIdentifier.SM_SSTips : clsRpSM_Summary.SendToFile_Text()
            Case RpIdentifier.SM_Smallpox : clsRpSM_Summary.SendToFile_Text()
            Case RpIdentifier.SM_HealthSupp : clsRpSM_Summary.SendToFile_Text()
            Case RpIdentifier.SM_DentalIns : clsRpSM_Summary.SendToFile_Text()
            Case RpIdentifier.SM_VisionIns : clsRpSM_Summary.SendToFile_Text()
            Case RpIdentifier.SM_HSA : clsRpSM_Summary.SendToFile_Text()
            Case RpIdentifier.SM_EmployerFica : clsRpSM_Summary.SendToFile_Text()
            Case RpIdentifier.SM_EmployerMed : clsRpSM_Summary.SendToFile_Text()
            Case RpIdentifier.SM_EmployerHealth : clsRpSM_Summary.SendToFile_Text()
            Case RpIdentifier.SM_EmployerMedicare : clsRpSM_Summary.SendToFile_Text()
            Case RpIdentifier.SM_EmployerPenalty : clsRpSM_Summary.SendToFile_Text()
            Case RpIdentifier.SM_EmployerPenalty2 : clsRpSM_Summary.SendToFile_Text()
            Case RpIdentifier.SM_SNP : clsRpSM_Summary.SendToFile_Text()
            Case RpIdentifier.CM_Summary : Community.clsRpCM_Combined.SendToFile_Text()
            Case RpIdentifier.CM_Wages : Community.clsRpCM_Combined.SendToFile_Text()
            Case RpIdentifier.CM_MiscIncome : Community.clsRpCM_Combined.SendToFile_Text()
            Case RpIdentifier.CM_Advances : Community.clsRpCM_Combined.SendToFile_Text()
            Case RpIdentifier.CM_Overtime : Community.clsRpCM_Combined.SendToFile_Text()
            Case RpIdentifier.CM_Tips : Community.clsRpCM_Combined.SendToFile_Text()
            Case RpIdentifier.CM_Loans : Community.clsRpCM_Combined.SendToFile_Text()
            Case RpIdentifier.CM_Taxes : Community.clsRpCM_Combined.SendToFile_Text()
            Case RpIdentifier.CM_FICATaxes : Community.clsRpCM_Combined.SendToFile_Text()
            Case RpIdentifier.CM_Deductions : Community.clsRpCM_Combined.SendToFile_Text()
            Case RpIdentifier.CM_CommSupp : Community.clsRpCM_Combined.SendToFile_Text()
            Case RpIdentifier.CM_Dental : Community.clsRpCM_Combined.SendToFile_Text()
            Case RpIdentifier.CM_Vision : Community.clsRpCM_Combined.SendToFile_Text()
            Case RpIdentifier.CM_HSA : Community.clsRpCM_Combined.SendToFile_Text()
            Case RpIdentifier.MN_Summary : Management.clsRpMN_Management.SendToFile_Text()
            Case RpIdentifier.MN_Wages : Management.clsRpMN_Management.SendToFile_Text()
            Case RpIdentifier.MN_MiscIncome : Management.clsRpMN_Management.SendToFile_Text()
            Case RpIdentifier.MN_Advances : Management.clsRpMN_Management.SendToFile_Text()
            Case RpIdentifier.MN_Overtime : Management.clsRpMN_Management.SendToFile_Text()
            Case RpIdentifier.MN_Tips : Management.clsRpMN_Management.SendToFile_Text()
            Case RpIdentifier.MN_Vacation : Management.clsRpMN_Management.SendToFile_Text()
            Case RpIdentifier.MN_Sick : Management.clsRpMN_Management.SendToFile_Text()
            Case RpIdentifier.MN_Jury : Management.clsRpMN_Management.SendToFile_Text()
            ' As in SendToFile, MN_Training is the only MN_ case routed to clsRpMN_Education.
            Case RpIdentifier.MN_Training : Management.clsRpMN_Education.SendToFile_Text()
            Case RpIdentifier.MN_Compensatory : Management.clsRpMN_Management.SendToFile_Text()
            Case RpIdentifier.MN_Accident : Management.clsRpMN_Management.SendToFile_Text()
            Case RpIdentifier.MN_Taxes : Management.clsRpMN_Management.SendToFile_Text()
            Case RpIdentifier.MN_FICATaxes : Management.clsRpMN_Management.SendToFile_Text()
            Case RpIdentifier.MN_LocalTaxes : Management.clsRpMN_Management.SendToFile_Text()
            Case RpIdentifier.MN_Deductions : Management.clsRpMN_Management.SendToFile_Text()
            Case RpIdentifier.MN_Medical : Management.clsRpMN_Management.SendToFile_Text()
            Case RpIdentifier.MN_CommSupp : Management.clsRpMN_Management.SendToFile_Text()
            Case RpIdentifier.MN_Dental : Management.clsRpMN_Management.SendToFile_Text()
            Case RpIdentifier.DP_Summary : Payroll.clsRpDP_Department.SendToFile_Text()
            Case RpIdentifier.DP_Wages : Payroll.clsRpDP_Department.SendToFile_Text()
            Case RpIdentifier.DP_Advances : Payroll.clsRpDP_Department.SendToFile_Text()
            Case RpIdentifier.DP_Overtime : Payroll.clsRpDP_Department.SendToFile_Text()
            Case RpIdentifier.DP_Tips : Payroll.clsRpDP_Department.SendToFile_Text()
            Case RpIdentifier.DP_Vacation : Payroll.clsRpDP_Department.SendToFile_Text()
            Case RpIdentifier.DP_Sick : Payroll.clsRpDP_Department.SendToFile_Text()
            Case RpIdentifier.DP_Jury : Payroll.clsRpDP_Department.SendToFile_Text()
            Case RpIdentifier.DP_Taxes : Payroll.clsRpDP_Department.SendToFile_Text()
            Case RpIdentifier.DP_LocalTaxes : Payroll.clsRpDP_Department.SendToFile_Text()
            Case RpIdentifier.DP_Deductions : Payroll.clsRpDP_Department.SendToFile_Text()
            Case RpIdentifier.DP_Medical : Payroll.clsRpDP_Department.SendToFile_Text()
            Case RpIdentifier.DP_CommSupp : Payroll.clsRpDP_Department.SendToFile_Text()
            Case RpIdentifier.DP_Dental : Payroll.clsRpDP_Department.SendToFile_Text()
            Case RpIdentifier.DP_Vision : Payroll.clsRpDP_Department.SendToFile_Text()
            Case RpIdentifier.DP_HSA : Payroll.clsRpDP_Department.SendToFile_Text()
            Case RpIdentifier.LV_Summary : Payroll.clsRpLV_Summary.SendToFile_Text()
            Case RpIdentifier.LV_Balances : Payroll.clsRpLV_Balances.SendToFile_Text()
            Case RpIdentifier.OT_CoList : Other.clsRpOT_CoList.SendToFile_Text()
            Case RpIdentifier.OT_Abbrev : Other.clsRpOT_Abbreviations.SendToFile_Text()
            ' Mirrors the SendToFile mapping of the NYSUI identifiers onto the state wage list and
            ' state withholding classes.
            Case RpIdentifier.TX_NYSUI : Telxon.clsRpTX_StateWageList.SendToFile_Text()
            Case RpIdentifier.TX_NYSUI1096 : Telxon.clsRpTX_StateWH.SendToFile_Text()
            Case RpIdentifier.MC_EmWorksheet : Microcheck.clsRpMC_EmWorksheet.SendToFile_Text()
            Case RpIdentifier.MC_RcWorksheet : Microcheck.clsRpMC_RcWorksheet.SendToFile_Text()
        End Select
    End Sub
#End Region
    ''' <summary>
    ''' Sends the current report by e-mail; only the three identifiers below do anything, and none
    ''' of them appear in the file tables above, so the two sets of actions do not overlap.
    ''' </summary>
    Public Sub SendEmail(ByVal ab_DisplayResults As Boolean)
        ' No Case Else here either, so calling this for any other identifier, for example a PD_ or
        ' TX_ report, is a silent no-op.
        Select Case me_Identifier
            Case RpIdentifier.CK_Email
                ' Generate runs before SendEmail so that the check e-mail content is built first;
                ' swapping the two calls would send before anything has been generated by this
                ' method.
                Checks.clsRpCK_Email.Generate()
                ' ab_DisplayResults is passed through unchanged; what it shows is decided inside
                ' clsRpCK_Email.
                Checks.clsRpCK_Email.SendEmail(ab_DisplayResults)
            Case RpIdentifier.CK_Receipt
                ' CK_Receipt uses the same sender as CK_Email but skips Generate, so whatever it
                ' sends is not built by this method.
                Checks.clsRpCK_Email.SendEmail(ab_DisplayResults)
            Case RpIdentifier.TS_TechLog
                ' The tech log sender takes no argument, so ab_DisplayResults has no effect for
                ' TS_TechLog.
                TimeSheets.clsRpTS_TechLog.SendEmail()
        End Select
    End Sub
    ''' <summary>
    ''' Does not read me_Identifier; every call behaves the same whatever report is selected.
    ''' </summary>
    Public Sub MagMedia()
        ' A new form instance is created on each call, so calling this twice opens two separate
        ' windows.
        Dim x_frmMMSel As New frmMMSel()
        ' MdiParent is set before Show so the window opens as a child inside fMain; WinForms
        ' throws if fMain is not an MDI container.
        x_frmMMSel.MdiParent = fMain
        ' Show is modeless, so this method returns at once and leaves the form running on its own.
        x_frmMMSel.Show()
    End Sub
    Public Sub EFile()
        Select Case me_Identifier
        End Select
    End Sub
End Class
