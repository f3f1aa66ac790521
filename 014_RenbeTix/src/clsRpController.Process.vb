' Opens the right screen or runs the right report for the value of me_Identifier. Some identifiers
' only open a selection form. Others run SetDates, Initialize, Generate and Display in that order.
' A False from SetDates, or any answer other than OK from the company dialog, pops go_FormStack,
' and then nothing is generated. Forms opened with Show do not block, so Process ends before the
' user picks anything, while the company dialogs are modal and do block. Besides me_Identifier,
' the code reads ms_State, go_Company, fMain and go_FormStack.
Imports RenbeTix.Support.cEnumR

Partial Friend Class clsRpController

    ''' <summary>
    ''' Takes no argument and returns nothing, so each outcome is a side effect: a form opened, a
    ''' report displayed, the reconcile object started, or a pop of go_FormStack.
    ''' </summary>
    Public Sub Process()
        ' Select Case stops at the first Case whose list holds the value. An identifier listed in
        ' two groups only ever gets the earlier group's handling, so reordering groups changes
        ' behaviour for any shared member.
        Select Case me_Identifier
            ' These identifiers skip SetDates and go straight to frmRpEmSel, unlike the
            ' by-employee group further down, which collects dates first.
            Case _
                RenbeTix.Support.cEnumR.RpIdentifier.rpEM_preTransactional, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpEM_postTransactional, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpEmReview
                ' Show does not wait, so Process returns as soon as the form appears, and no code
                ' here depends on what the user chooses in it.
                Dim f As New frmRpEmSel
                f.Show()

            ' Recipient counterpart of the group above: no date prompt, just frmRpRcSel opened
            ' without waiting.
            Case _
                RenbeTix.Support.cEnumR.RpIdentifier.rpRC_preTransactional, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpRC_postTransactional

                Dim f As New frmRpRcSel
                f.Show()

            ' Every identifier in this list gets the same date-gated handling; to give one of them
            ' different handling, it has to be moved out of this list into another Case.
            Case _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCK_CheckRegister, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCK_CheckRegisterSummary, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCK_DirectDeposit, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCK_VoidedChecks, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCK_BankEFT, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCK_ManualChecks, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCK_SymPayrollCheckStatus, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpAB_DailyAbsences, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpAB_EmpAccruals, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymYTDLiability, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymYTDLiability_Pd, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymYTDLiability_Qtr, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_AuxLiability, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_AuxLiabilityPeriodic, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_AuxLiabilityTransmittal, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpBL_Summary, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpBL_Detail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpBL_Vouchers, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCD_CreditDebits, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCD_CreditDebitsPD, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCD_CreditDebitPrev, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCD_Garnish_Summary, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCD_Garnish, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCD_GarnishDetail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCD_Loans_Summary, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCD_Loans, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCD_LoansDetail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCD_Schedule, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCD_SpclProject_Summary, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCD_SpclProject, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCD_SpclProjectDetail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCD_SpclProject_DetailStatus, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpEM_Overview, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpEM_Payroll, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpEM_YrSummary, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpEM_labor_distribution, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpEM_labor_distribution_pd, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpEM_CostCenters, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpEM_speciality_cost_distribution, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpEM_EmDistrib, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpEM_GroupDetail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpEmW4_Statuses, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpEM_Leave, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpEM_DeductionSummary, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpEM_VacationSummary, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpEM_LeaveSummary, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpEM_RtwSummary, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpGL_PostedJournalEntries, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpGL_PostedJournalEntriesDetail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpGL_unPosted_JEItems, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpGL_unPosted_JEDetail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpGL_AccountSummary, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpGL_AccountDetail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpGL_DeptSummary, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpGL_DeptDetail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpGL_Accruals, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpGL_AccrualsDetail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpGL_LaborSummary, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpGL_LaborDetail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpGL_ContribSummary, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpGL_ContribDetail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpGL_Reversals, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpGL_ReversalsDetail

                ' The four calls run in this fixed order. The same block is repeated in several
                ' groups below, so changing the order or adding a step in one copy does not reach
                ' the others.
                If Me.SetDates() Then
                    Me.Initialize()
                    Me.Generate()
                    Me.Display()
                Else
                    ' When SetDates returns False, the stack is popped instead, and Initialize,
                    ' Generate and Display are not called.
                    go_FormStack.Pop()
                End If

            ' These tax identifiers get handling identical to the group above, kept as a separate
            ' Case with its own copy of the pipeline.
            Case _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateWages, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateWagesDetail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateLiability, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateLiabilityPeriodic, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateDepositSchedule, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateTransmittal, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateWithholding, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateWithholdingDetail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateReconciliation, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateAmended, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateQtrReturn, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateQtrReturn_Api, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateUIWages, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateUIWagesDetail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateUIContrib, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateUIExcess, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateNewHires, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateDisability, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateAnnualRecon, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateW2Detail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateAnnualReconDetail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateW2Summary, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateW2Transmittal, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateEFTSummary, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateEFTDetail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStatePenalties, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymPenaltiesWorksheet, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymPenaltiesWorksheetTransmittal, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymPenaltiesTransmittalUnBalFiles, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymFederalW3, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymW3Detail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymPenalty9500, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymForm941, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymForm941Detail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymSs8com, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymSS_Transmittal, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymSS_TransmittalDistricts, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymSS_TransmittalDetail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymForm925, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymForm921, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymForm921Detail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymForm921Transmittal, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymW2c, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymW2cDetail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymForm940, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymForm940Detail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymCra, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymCraDetail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymCraDetail_Api, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymCraSummary, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymCraSummary_Api, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymCraTransmittal, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_AuxTax_Transmittal, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_AuxTax_TransmittalDetail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymWageHistory, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymWageHistoryDetail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymTransmitt_FormW2_Balanced, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymTransmitt_FormW2_Unbalanced, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymTransmitt_FormW2_Summary, _
                RenbeTix.Support.cEnumR.RpIdentifier.TX_MA_Form1, _
                RenbeTix.Support.cEnumR.RpIdentifier.TX_MA_1700HI, _
                RenbeTix.Support.cEnumR.RpIdentifier.TX_MA_WR1

                If Me.SetDates() Then
                    Me.Initialize()
                    Me.Generate()
                    Me.Display()
                Else
                    go_FormStack.Pop()
                End If

            ' Same date-gated pipeline as the groups above, for the two identifiers listed here.
            Case _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTM_CertifiedWorkSummary, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTM_PrevailingRateSummary

                If Me.SetDates() Then
                    Me.Initialize()
                    Me.Generate()
                    Me.Display()
                Else
                    go_FormStack.Pop()
                End If

            Case _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCK_ReconciledCleared, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCK_ReconciledOutstanding, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCK_DirectDeposit_Auths, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpAB_AbsencesPD, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpAB_AccrualsPD

                If Me.SetDates() Then
                    Me.Initialize()
                    Me.Generate()
                    Me.Display()
                Else
                    go_FormStack.Pop()
                End If

            ' From here to the certified-project case, each identifier maps to exactly one
            ' selection form, and no dates are asked for in Process.
            Case RenbeTix.Support.cEnumR.RpIdentifier.rpTX_FUTA
                Dim f As New frmRpTX_FUTA
                f.Show()

            Case RenbeTix.Support.cEnumR.RpIdentifier.rpTX_FormW2_Sel
                Dim f As New frmRpTX_FormW2_Sel
                f.Show()

            Case RenbeTix.Support.cEnumR.RpIdentifier.rpTX_Form1099MISC_Sel
                ' One form class serves every 1099 variant, and the constructor argument picks the
                ' type; for example, rpTX_1099DIV passes Form1099Type.DIV. Supporting another
                ' variant therefore needs a new Case with its own Form1099Type value.
                Dim f As New frmRpTX_Form1099_Sel(RenbeTix.Support.cEnum.Form1099Type.F1099MISC)
                ' Setting MdiParent makes the form a child window inside fMain. The cases that
                ' leave this line out (FUTA, W-2, state selection and the employee and recipient
                ' pickers) open as separate top-level windows.
                f.MdiParent = fMain
                f.Show()

            Case RenbeTix.Support.cEnumR.RpIdentifier.rpTX_1099DIV
                Dim f As New frmRpTX_Form1099_Sel(RenbeTix.Support.cEnum.Form1099Type.DIV)
                f.MdiParent = fMain
                f.Show()

            Case RenbeTix.Support.cEnumR.RpIdentifier.rpTX_Form1099INT_Sel
                Dim f As New frmRpTX_Form1099_Sel(RenbeTix.Support.cEnum.Form1099Type.F1099INT)
                f.MdiParent = fMain
                f.Show()

            Case RenbeTix.Support.cEnumR.RpIdentifier.rpTX_Form1099R_Sel
                Dim f As New frmRpTX_Form1099_Sel(RenbeTix.Support.cEnum.Form1099Type.F1099R)
                f.MdiParent = fMain
                f.Show()

            Case RenbeTix.Support.cEnumR.RpIdentifier.rpTX_Form1099NEC_Sel
                Dim f As New frmRpTX_Form1099_Sel(RenbeTix.Support.cEnum.Form1099Type.F1099NEC)
                f.MdiParent = fMain
                f.Show()

            Case RenbeTix.Support.cEnumR.RpIdentifier.rpTX_Form1096_Sel
                Dim f As New frmRpTX_Form1096_Sel
                f.MdiParent = fMain
                f.Show()

            Case RenbeTix.Support.cEnumR.RpIdentifier.rpTX_StateSel
                Dim f As New frmRpTX_StateSel
                f.Show()

            Case RenbeTix.Support.cEnumR.RpIdentifier.rpTX_LocalSel
                Dim f As New frmRpTX_LocalSel
                f.MdiParent = fMain
                f.Show()

            Case RenbeTix.Support.cEnumR.RpIdentifier.rpTX_AuxSel
                Dim f As New frmRpTX_AuxSel
                f.MdiParent = fMain
                f.Show()

            Case RenbeTix.Support.cEnumR.RpIdentifier.rpTM_Certified_ProjSel
                Dim f As New frmRpTM_Certified_ProjSel
                f.MdiParent = fMain
                f.Show()

            ' These identifiers call the Generate overload that takes ms_State, so the field's
            ' value at this moment is what Generate receives. The other three steps match the
            ' standard pipeline.
            Case _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymForm941State, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymFormUI, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymStateSUI

                If Me.SetDates() Then
                    Me.Initialize()
                    Me.Generate(ms_State)
                    Me.Display()
                Else
                    go_FormStack.Pop()
                End If

            ' Local tax reports call the parameterless Generate, unlike the state group just
            ' above.
            Case _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_LocalLiability, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_LocalLiabilityPeriodic, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_SymFormB009, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_LocalAmended

                If Me.SetDates() Then
                    Me.Initialize()
                    Me.Generate()
                    Me.Display()
                Else
                    go_FormStack.Pop()
                End If

            ' By-employee reports collect dates first and only then open frmRpEmSel. For example,
            ' rpCD_ByEmployee with SetDates returning True shows the picker, and Process returns
            ' without calling Initialize, Generate or Display.
            Case _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCK_ChecksByEmployee, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCD_ByEmployee, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCD_ByEmployeeDetail, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTX_AuxByEmployee, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpTM_CertifiedByEmployee

                If Me.SetDates() Then
                    Dim f As New frmRpEmSel
                    f.Show()
                Else
                    go_FormStack.Pop()
                End If

            ' Recipient counterpart of the group above: the same dates-then-picker order, with
            ' frmRpRcSel.
            Case _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCK_ChecksByRecipient, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCD_ByRecipient, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCD_ByRecipientDetail

                If Me.SetDates() Then
                    Dim f As New frmRpRcSel
                    f.Show()
                Else
                    go_FormStack.Pop()
                End If

            Case RenbeTix.Support.cEnumR.RpIdentifier.rpCK_CheckRegisterPD
                ' The company setting chooses between two paths. CBool turns the returned string
                ' "1" or "True" into True and "0" into False. A string that is neither a number
                ' nor a Boolean word raises InvalidCastException at this line.
                If CBool(go_Company.GetSetting("Reports:PD_Register", "Show Dialog", "0")) Then
                    ' With the setting on, the reconcile object is built and SetAccount is called.
                    ' This branch asks for no dates, runs no pipeline and does not pop
                    ' go_FormStack.
                    Dim oReconcile As New clsCkReconcile(True)
                    oReconcile.SetAccount()
                ElseIf Me.SetDates() Then
                    Me.Initialize()
                    Me.Generate()
                    Me.Display()
                Else
                    go_FormStack.Pop()
                End If

            Case RenbeTix.Support.cEnumR.RpIdentifier.rpLV_Summary
                Dim f As New frmRpLV_SummarySel
                f.MdiParent = fMain
                f.Show()

            ' Contribution liability reports ask for no dates; the modal company dialog alone
            ' decides whether the pipeline runs.
            Case _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCON_SymContribLiability, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCON_AuxLiability

                Dim f As New frmRpCON_CoSel
                ' ShowDialog blocks until the dialog closes. Any result other than OK, including
                ' closing from the title bar (which gives Cancel), pops go_FormStack.
                If f.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                    Me.Initialize()
                    Me.Generate()
                    Me.Display()
                Else
                    go_FormStack.Pop()
                End If
                ' A form shown with ShowDialog is only hidden when it closes, not disposed, so
                ' Dispose is called here after both the OK and the cancel paths.
                f.Dispose()

            ' Two gates in sequence: dates first, then the company dialog. Failing either one pops
            ' the stack exactly once, and the dialog is never shown if SetDates returns False.
            Case RenbeTix.Support.cEnumR.RpIdentifier.rpCON_SymContribLiabilityStatus
                If Me.SetDates() Then
                    Dim f As New frmRpCON_CoSel
                    If f.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                        Me.Initialize()
                        Me.Generate()
                        Me.Display()
                    Else
                        go_FormStack.Pop()
                    End If
                    f.Dispose()
                Else
                    go_FormStack.Pop()
                End If

            ' Amendment reports combine the two-gate sequence with the state overload of Generate.
            ' ms_State is read only after SetDates has returned True and the dialog has returned
            ' OK.
            Case _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCON_SymContribAmend, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCON_SymContribTransmittalAmend, _
                RenbeTix.Support.cEnumR.RpIdentifier.rpCON_SymDacPension_Amend_Deduction

                If Me.SetDates() Then
                    Dim f_drpCON_Co As New frmRpCON_CoSel
                    If f_drpCON_Co.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                        Me.Initialize()
                        Me.Generate(ms_State)
                        Me.Display()
                    Else
                        go_FormStack.Pop()
                    End If
                    ' The dialog is disposed whichever result it returned, matching the other
                    ' company-dialog cases.
                    f_drpCON_Co.Dispose()
                Else
                    go_FormStack.Pop()
                End If

            ' Any identifier not listed in an earlier Case runs the pipeline with no SetDates call
            ' and no path to go_FormStack.Pop. A report that needs a date range therefore has to
            ' be listed in one of the date-gated groups above.
            Case Else
                Me.Initialize()
                Me.Generate()
                Me.Display()

        End Select
    End Sub

End Class
