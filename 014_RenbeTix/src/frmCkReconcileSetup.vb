Option Strict On
Option Explicit On

Imports RenbeTix.Support


Public Class frmCkReconcileSetup
	
	Private mo_CkAct As RenbeTix.Check.cCkAct
	Private mb_RunReport As Boolean    'run report after reconcile-->true, else just reconcile-->false
	
	Friend Sub New(ByVal ao_CkAct As RenbeTix.Check.cCkAct, ByVal ab_RunReport As Boolean)
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		    InitializeComponent()

			Me.MdiParent = fMain
		    mo_CkAct = ao_CkAct
		    mb_RunReport = ab_RunReport
	End Sub
	
	Private Sub frmCkReconcileSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		txtAccount.Text = mo_CkAct.Title
		' Beginning balance defaults to the account's current balance; the other amounts start at
		' zero.
		txtOldBalance.Text = Format(mo_CkAct.Balance, "0.00")
		txtDeposits.Text = "0.00"
		txtInterest.Text = "0.00"
		txtFees.Text = "0.00"
		txtNewBalance.Text = "0.00"
	End Sub
	
	Private Sub frmCkReconcileSetup_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		'I'm closing, so pop me off the form stack
		go_FormStack.Pop()
	End Sub
	
	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Me.Close()
	End Sub
	
	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		' Blank or non-numeric fields count as zero. Example: 1000.00 beginning + 250.00 deposits
		' + 1.25 interest - 5.00 fees gives a cleared balance of 1246.25.
		Dim ld_Amt, ld_Tot As Decimal
		
		'get begin balance
		If IsNumeric(txtOldBalance.Text) Then
			ld_Amt = CDec(txtOldBalance.Text)
		Else
			ld_Amt = 0
		End If
		ld_Tot = ld_Amt
		
		'add deposits and interest
		If IsNumeric(txtDeposits.Text) Then
			ld_Amt = CDec(txtDeposits.Text)
		Else
			ld_Amt = 0
		End If
		ld_Tot = ld_Tot + ld_Amt
		If IsNumeric(txtInterest.Text) Then
			ld_Amt = CDec(txtInterest.Text)
		Else
			ld_Amt = 0
		End If
		ld_Tot = ld_Tot + ld_Amt
		
		'subtract fees
		If IsNumeric(txtFees.Text) Then
			ld_Amt = CDec(txtFees.Text)
		Else
			ld_Amt = 0
		End If
		ld_Tot = ld_Tot - ld_Amt
		
		'store balance for current reconciliation
		mo_CkAct.BalanceCleared = ld_Tot
		
		'move ending balance into object
		If IsNumeric(txtNewBalance.Text) Then
			' The statement's ending balance is stored as entered, apart from the worked-out
			' cleared balance.
			mo_CkAct.BalanceEnd = CDec(txtNewBalance.Text)
		Else
			mo_CkAct.BalanceEnd = 0
		End If
		
		'display the reconcile form
		Dim lfrm_new As New frmCkReconcileClear(mo_CkAct, mb_RunReport)
		lfrm_new.Show()
		' This form stays open on the stack while the clear step runs; the Closing handler pops
		' it.
		go_FormStack.Push(Me)
	End Sub
	
	Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOldBalance.KeyPress, txtInterest.KeyPress, txtFees.KeyPress, txtNewBalance.KeyPress, txtDeposits.KeyPress
		
		'if user clicked TAB ON ENTER field, then "enter" key hit really does a "tab" key
		If (Convert.ToInt32(e.KeyChar) = 13) And go_User.Setting_TabOnEnter Then
			'move to next field using tab
			System.Windows.Forms.SendKeys.Send("{TAB}")
			' Marks the Enter as handled so the text box does not process it after the tab is
			' sent.
			e.Handled = True
		End If
	End Sub
	
	Private Sub Control_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtOldBalance.Validating, txtInterest.Validating, txtFees.Validating, txtNewBalance.Validating, txtDeposits.Validating
		Dim lo_Txt As System.Windows.Forms.TextBox
		
		'get validating control
		lo_Txt = CType(sender, System.Windows.Forms.TextBox)
		
		'if numeric, format to standard amount, else 0
		If IsNumeric(lo_Txt.Text) Then
			' Rewrites the text to two decimals, so "12.5" shows as "12.50"; anything non-numeric
			' becomes "0.00".
			lo_Txt.Text = Format(CDec(lo_Txt.Text), "0.00")
		Else
			lo_Txt.Text = "0.00"
		End If
	End Sub
	
	''' <summary>
	''' btnHelp has CausesValidation off, so pressing it does not reformat the focused amount field.
	''' </summary>
	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub
	
	Private Sub FormHelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking it handled keeps the help request from also going to the parent control.
		hlpevent.Handled = True
		ShowHelp()
	End Sub
	
	
	Private Sub ShowHelp()
		cGenB.ShowHelpTopic(fMain, "CkReconcile")
	End Sub

End Class
