' Tells the user, naming the employee passed to the constructor, that they lack permission to
' payroll data, and reports whether to go back, go on or cancel through a DialogResult property of
' type PayrollSequence that each navigation button sets before closing.
Imports RenbeTix.Support


#Region " frmPyModPermission - no permission to payroll data."

Public Class frmPyModPermission : Inherits System.Windows.Forms.Form

	Public Sub New(ByVal ai_IdEm As Integer)
		MyBase.New()
		InitializeComponent()
		txtName.Text = clsEm.GetName(ai_IdEm, go_Company.NameFormat)
	End Sub

	Private me_Result As cEnumB.PayrollSequence


	''' <summary>
	''' Hides the Form's own DialogResult, so the button handlers never change what ShowDialog
	''' returns; callers must read this property after the form closes.
	''' </summary>
	Public Property DialogResult() As cEnumB.PayrollSequence
		Get
			DialogResult = me_Result
		End Get
		Set(ByVal ae_Result As cEnumB.PayrollSequence)
			me_Result = ae_Result
		End Set
	End Property


	Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		DialogResult = cEnumB.PayrollSequence.Cancel
		Me.Close()
	End Sub

	Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
		DialogResult = cEnumB.PayrollSequence.Next
		Me.Close()
	End Sub

	Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
		DialogResult = cEnumB.PayrollSequence.Back
		Me.Close()
	End Sub

	Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub

	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the event handled stops default help processing, so F1 shows only the topic
		' opened by ShowHelp.
		hlpevent.Handled = True
		ShowHelp()
	End Sub

	Private Sub ShowHelp()
		cGenB.ShowHelpTopic(fMain, "SysUserMod")
	End Sub

End Class

#End Region
