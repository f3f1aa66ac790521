Option Strict On
Option Explicit On

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnumB

Partial Public Class frmPaModDelete
	Inherits System.Windows.Forms.Form

	'Required for Windows Form Designer support
	Public Sub New(ByVal as_Text As String)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		lblVerbiage.Text = as_Text
	End Sub

	''' <summary>
	''' Closing from the title bar runs no handler, so this keeps its default value.
	''' </summary>
	Private me_Result As PayrollSequence

	''' <summary>
	''' Hides Form.DialogResult; read it through a frmPaModDelete reference to get the
	''' PayrollSequence choice.
	''' </summary>
	Public Property DialogResult() As PayrollSequence
		Get
			DialogResult = me_Result
		End Get
		Set(ByVal Value As PayrollSequence)
			me_Result = Value
		End Set
	End Property

	Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
		' Escape also lands here, since this button is the form's CancelButton.
		DialogResult = PayrollSequence.NoChoice
		Me.Close()
	End Sub

	Private Sub btnVoid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnVoid.Click
		DialogResult = PayrollSequence.Replacement
		Me.Close()
	End Sub

	Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
		DialogResult = PayrollSequence.Duplicate
		Me.Close()
	End Sub

	' F1 key was pressed when the form or one of its controls has focus
	Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub
	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
		' Marked handled so F1 does not also reach the parent form.
		hlpevent.Handled = True
		ShowHelp()
	End Sub
	Private Sub ShowHelp()
		cGenB.ShowHelpTopic(CType(RenbeTix.modMain.fMain, System.Windows.Forms.Form), "PaSelExisting")
	End Sub

End Class
