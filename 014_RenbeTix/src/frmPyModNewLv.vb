' Lists the hours-earning leaves from a caller-supplied list so one can be chosen; Load fills the
' list box from the list stored by the constructor, and OK or a double-click puts the chosen
' leave's Index into the Index property and closes with DialogResult OK.
Imports RenbeTix.Support


	 'frmPyModNewLv
	'=========================================================

	' Lets the user pick another leave used from the list of
	' hours-based leaves.

Public Class frmPyModNewLv : Inherits System.Windows.Forms.Form

	Public Sub New(ByVal ao_LvAL As ArrayList)
		MyBase.New()
		Me.InitializeComponent()
		mo_LvAL = ao_LvAL
	End Sub


	 'Attributes
	'----------------------------------------------------------------------------------------------------

	Private mi_Index As Integer

	Private mo_LvAL As ArrayList

	 'Properties
	'----------------------------------------------------------------------------------------------------

	Public ReadOnly Property Index() As Integer
		Get
			' Stays 0 unless OK was taken with a selection, so read it only after DialogResult OK.
			Index = mi_Index
		End Get
	End Property


	Private Sub frmPyModNewLv_Load(ByVal ao_Sender As System.Object, ByVal ao_Args As System.EventArgs) Handles MyBase.Load
		Dim lo_Lv As clsPyLv
		lst.Items.Clear()
		lst.DisplayMember = "Display"
		For Each lo_Lv In mo_LvAL
			' Only leaves that earn hours and whose Calculation is neither 3 nor 1003 are offered;
			' each item carries the leave's Index as its Id.
			If lo_Lv.UseEarn = cEnum.LvUseEarn.EarnHours AndAlso _
					(lo_Lv.Calculation <> 3 And _
					lo_Lv.Calculation <> 1003) Then
				lst.Items.Add(New cListItem(lo_Lv.Title, lo_Lv.Index))
			End If
		Next
		' With no eligible leave, OK and the list are disabled, so only Cancel closes the dialog.
		If lst.Items.Count > 0 Then
			lst.SelectedIndex = 0
		Else
			btnOK.Enabled = False
			lst.Enabled = False
		End If
	End Sub


	Private Sub btnOK_Click(ByVal ao_Sender As System.Object, ByVal ao_Args As System.EventArgs) Handles lst.DoubleClick, btnOK.Click
		If lst.SelectedIndex >= 0 Then
			mi_Index = CType(lst.SelectedItem, cListItem).Id
			Me.DialogResult = Windows.Forms.DialogResult.OK
		Else
			Me.DialogResult = Windows.Forms.DialogResult.Cancel
		End If
		Me.Close()
	End Sub

	Private Sub btnCancel_Click(ByVal ao_Sender As System.Object, ByVal ao_Args As System.EventArgs) Handles btnCancel.Click
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

End Class
