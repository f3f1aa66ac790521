' Lists the state transmittal forms, currently one Kentucky entry paired with id 2503.
Option Explicit On

Public Class frmMMStateTransmittalForms

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

	Private Sub frmMMStateTransmittalForms_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim ls_Display As String

		lst.DisplayMember = "Display"

		ls_Display = "Kentucky Form 42A806"
		lst.Items.Add(New cListItem(ls_Display, 2503))

		' Preselects that single entry.
		lst.SelectedIndex = 0
	End Sub

End Class
