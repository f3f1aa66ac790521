' Lets the user pick a check account to reconcile, then hands it to the reconcile setup form. On
' load, accounts with Status 1 and a RecordType other than 1 are read in ListPosition order into
' the list. OK or a double-click builds the account object for the selected Id. It opens the setup
' form with the run-report flag given to the constructor, then pushes this form onto the shared
' form stack.
Imports RenbeTix.Support

Public Class frmCkReconcileSel

	Public Sub New(ByVal ab_RunReport As Boolean)
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		'Add any initialization after the InitializeComponent() call
		Me.MdiParent = fMain
		mb_RunReport = ab_RunReport
	End Sub

	Private mi_Id As Int32
	Private mb_RunReport As Boolean

	Private Sub frmCkReconcileSel_Load( _
			ByVal sender As System.Object, _
			ByVal e As System.EventArgs) _
			Handles MyBase.Load
		Dim lo_Reader As OleDb.OleDbDataReader
		Dim lo_Cmd As New OleDb.OleDbCommand

		lo_Cmd.Connection = go_Company.Connection

		lo_Cmd.CommandText = _
				"SELECT Id, Title FROM aCkAct" & _
				" WHERE Status = 1" & _
				" AND RecordType <> 1" & _
				" ORDER BY ListPosition"
		lo_Reader = lo_Cmd.ExecuteReader
		Me.lst.Items.Clear()
		Me.lst.DisplayMember = "Display"
		While lo_Reader.Read
			Me.lst.Items.Add(New cListItem( _
					CStr(lo_Reader.Item("Title")), CInt(lo_Reader.Item("Id"))))
		End While
		lo_Reader.Close()
		' With no rows, OK and the list are disabled, so the OK handler is not reached with an
		' empty list.
		If (Me.lst.Items.Count > 0) Then
			Me.lst.SelectedIndex = 0
			Me.btnOK.Enabled = True
			Me.lst.Enabled = True
		Else
			Me.btnOK.Enabled = False
			Me.lst.Enabled = False
		End If
	End Sub

	Private Sub btnOK_Click( _
			ByVal sender As System.Object, _
			ByVal e As System.EventArgs) _
			Handles btnOK.Click, lst.DoubleClick
		Dim lo_Check As Check.cCkAct
		Dim lo_Form As frmCkReconcileSetup
		Dim li_AcctId As Int32

		' The Id on each cListItem is the account Id that was read on load.
		li_AcctId = CType(Me.lst.SelectedItem, cListItem).Id
		lo_Check = New Check.cCkAct(go_Company.Connection, li_AcctId)
		lo_Form = New frmCkReconcileSetup(lo_Check, Me.mb_RunReport)
		lo_Form.Show()
		go_FormStack.Push(Me)
	End Sub

	Private Sub btnCancel_Click( _
			ByVal sender As System.Object, _
			ByVal e As System.EventArgs) _
			Handles btnCancel.Click
		mi_Id = 0
		Me.Close()
	End Sub

	Private Sub FormHelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		hlpevent.Handled = True
		Call RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "CkReconcile")
	End Sub
End Class
