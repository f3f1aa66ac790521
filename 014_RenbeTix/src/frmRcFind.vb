Option Strict On
Option Explicit On

Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cError
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cGenB

Public Class frmRcFind

	Private mb_ReSearch As Boolean = False

	Public Sub New()
		MyBase.New()

		' This call is required by the Windows Form Designer.
		InitializeComponent()

		Me.MdiParent = fMain
	End Sub

	Private Sub frmEmFind_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		go_FormStack.Pop()
	End Sub

	Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
		Search()
	End Sub

	Private Sub Search()
		Dim lcmd_Query As OleDb.OleDbCommand
		Dim lo_Reader As OleDb.OleDbDataReader
		Dim lli_Item As ListViewItem
		Dim ls_Query As String
		' User wildcards become SQL wildcards, so "Sm*" searches as "Sm%"; without a wildcard
		' only exact values match.
		Dim ls_SearchFor As String = txtSearch.Text.Trim.Replace("*", "%")
		Dim li_RecipientCount As Integer

		' An empty search returns before clearing, so the previous results stay on screen.
		If ls_SearchFor = "" Then
			txtSearch.Focus()
			Exit Sub
		End If

		' Build the SQL statement
		ls_Query = "SELECT Id, Status, Prefix, FirstName, MiddleName, LastName, Suffix, SSAN, FederalEIN "
		ls_Query += "FROM aRc "
		ls_Query += "WHERE FirstName LIKE ? "
		ls_Query += "OR MiddleName LIKE ? "
		ls_Query += "OR LastName LIKE ? "
		ls_Query += "OR SSAN LIKE ? "
		ls_Query += "OR FederalEIN LIKE ? "

		' Always sort by recipient last name
		ls_Query += "ORDER BY LastName, FirstName, MiddleName"

		' Clear data from the last search
		lsv.Items.Clear()
		lblResults.Visible = False
		lblCount.Visible = False

		'
		' Execute query
		'
		lcmd_Query = New OleDb.OleDbCommand(ls_Query, go_Company.Connection)
		' OleDb binds parameters by position, not name, so the five values must stay in the
		' same order and count as the five ? placeholders above.
		For li_Param As Integer = 1 To 5
			lcmd_Query.Parameters.AddWithValue("@p" & li_Param, ls_SearchFor)
		Next
		lo_Reader = lcmd_Query.ExecuteReader
		Try


		'
		' Display data returned by the query
		'
		li_RecipientCount = 0
		Do While lo_Reader.Read
			' Track number of records found by search
			li_RecipientCount += 1

			' A new ListViewItem already holds SubItems(0), so Status fills index 0 and the
			' adds below become 1 Name, 2 SSAN, 3 EIN, 4 Id.
			lli_Item = New ListViewItem
			'
			' Add formated data to fields in the form
			'
			Select Case CType(lo_Reader.Item("Status"), Integer)
				' Any other status value leaves the column blank.
				Case 1 : lli_Item.SubItems(0).Text = "Active"
				Case 2 : lli_Item.SubItems(0).Text = "Inactive"
				Case 3 : lli_Item.SubItems(0).Text = "Archive"
			End Select

			Dim ls_Name As String = cGen.FormatName( _
				go_Company.NameFormat, _
				CType(lo_Reader.Item("FirstName"), String), _
				CType(lo_Reader.Item("MiddleName"), String), _
				CType(lo_Reader.Item("LastName"), String), _
				CType(lo_Reader.Item("Prefix"), String), _
				CType(lo_Reader.Item("Suffix"), String) _
			)

			' Add the recipient's name
			lli_Item.SubItems.Add(ls_Name)

			' Add other recipient details
			lli_Item.SubItems.Add(CType(lo_Reader.Item("SSAN"), String))
			lli_Item.SubItems.Add(CType(lo_Reader.Item("FederalEIN"), String))

			' Add our hidden, ID field
			lli_Item.SubItems.Add(CType(lo_Reader.Item("Id"), String))

			lsv.Items.Add(lli_Item)
		Loop
		Finally
			lo_Reader.Close()
		End Try


		'
		' Display result of search
		'
		If li_RecipientCount = 0 Then
			' Shows the text after the wildcard swap, so "Sm*" appears as "Sm%".
			lblResults.Text = "No matches for " & ls_SearchFor
			lblResults.Visible = True
			btnModify.Enabled = False
			btnDelete.Enabled = False
		Else
			lblCount.Text = CType(li_RecipientCount, String)
			lblCount.Visible = True
			' Selecting the first row lets Modify act without a click first.
			lsv.Items(0).Selected = True
			btnModify.Enabled = True
			btnDelete.Enabled = True
		End If


		' This variable keeps track of when we should have the form
		' re-run the search because of changes that were made to a recipient
		mb_ReSearch = False
	End Sub

	Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
		Me.Close()
	End Sub

	Private Sub txtSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearch.KeyPress
		' Enter runs the search only when the user's TabOnEnter setting is on.
		If Convert.ToInt32(e.KeyChar) = Keys.Enter And go_User.Setting_TabOnEnter Then
			Search()
			e.Handled = True
		End If
	End Sub

	Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click, lsv.DoubleClick
		If lsv.SelectedItems.Count <= 0 Then
			Exit Sub
		End If
		Cursor.Current = Cursors.WaitCursor

		' The Id is read from SubItems(4), so it depends on the subitem order built in Search;
		' the list has only four columns, which keeps the Id hidden.
		Dim li_Id As Integer
		Dim lfrm_Modify As frmRcMod

		' Check the permissions of the user to view the record

		li_Id = CType(lsv.SelectedItems(0).SubItems(4).Text, Integer)
		Dim lo_Recipient As New clsRc(li_Id)
		If clsCMain.IsPermissionGranted(go_Permissions, lo_Recipient.Group, UserPermission.View) = False Then
			Cursor.Current = Cursors.Default
			Dim ls_Err As String
			ls_Err = "Sorry, but you do not have permission to view this recipient's setup.  " & _
				"Check with your system administrator."
			MessageBox.Show(ls_Err, "No permission", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Sub
		End If

		' Show the modify form
		lfrm_Modify = New frmRcMod(lo_Recipient)
		go_FormStack.Push(Me)
		lfrm_Modify.Show()

		' When we come back to this form, it should research the recipient
		mb_ReSearch = True

		Cursor.Current = Cursors.Default
	End Sub

	Private Sub frmEmFind_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
		If Me.Visible Then
			' Only search when the form is activated. It may have been 
			' deactivated by the modify form in which case we would want
			' to search again (due to name changes, etc.)
			If mb_ReSearch Then Search()
			txtSearch.Focus()
		End If
	End Sub

	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub

	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the event handled keeps the default help handling from also running.
		hlpevent.Handled = True
		ShowHelp()
	End Sub

	Private Sub ShowHelp()
		ShowHelpTopic(fMain, "RcFind")
	End Sub

End Class
