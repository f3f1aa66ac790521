Imports RenbeTix.Support
Public Class frmPmtDelete

	Private mo_Pmt As clsPmt

	Friend Sub New(ByVal ao_Pmt As clsPmt)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		mo_Pmt = ao_Pmt

		'The blurb should just say tax deposit or deduction payment,
		'depending on what it is. However, it would be really
		'annoying to do:
		'"This tax deposit has already been voided."
		'So, only for that check should we say tax deposit.
		Dim ls_Pmt As String
		If mo_Pmt.TaxDed = cEnum.TaxDed.sm_Tax Then
			ls_Pmt = "tax deposit"
		Else
			ls_Pmt = "deduction payment"
		End If
		' ProperCase turns "tax deposit" into "Tax Deposit" for the title bar.
		Text = " Delete / Void " & StrConv(ls_Pmt, VbStrConv.ProperCase)
		' Order sets precedence: a printed check wins over direct deposit, which wins over EFTPS.
		' A CheckNumber of 0 counts as printed. If none applies, lblVerbiage stays blank.
		If mo_Pmt.CheckNumber >= 0 Then
			lblVerbiage.Text = "A check has already been printed for this " & ls_Pmt & "."
		ElseIf mo_Pmt.DDIsProcessed Then
			lblVerbiage.Text = "This " & ls_Pmt & " has already been processed for direct deposit."
		ElseIf mo_Pmt.EFTPSIsActive Then
			lblVerbiage.Text = "This " & ls_Pmt & " has already been processed using EFTPS."
		End If

		lblVoid.Text = "Click this button to mark this " & ls_Pmt & " as voided."
		lblDelete.Text = "Click this button to delete this " & ls_Pmt & " altogether."
	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		DialogResult = Windows.Forms.DialogResult.Cancel
		Close()
	End Sub

	Private Sub btnVoid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoid.Click
		' Void and Delete both return OK, so the caller cannot tell from DialogResult alone which
		' one ran.
		mo_Pmt.Void()
		DialogResult = Windows.Forms.DialogResult.OK
		Close()
	End Sub

	Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
		mo_Pmt.Delete()
		DialogResult = Windows.Forms.DialogResult.OK
		Close()
	End Sub

End Class
