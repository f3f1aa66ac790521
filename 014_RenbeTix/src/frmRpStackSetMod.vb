' Edits one stack set, loaded by the id given to the constructor: its name, alphabetical-sort
' flag, default period and the ordered list of stack items. Load reads the set, fills the period
' combo and selects the matching entry, then FillSet shows the active items. Add, Remove and the
' sort checkbox change the set's ItemAL and refill the list, while the up/down buttons reorder
' only the list box. OK saves the set first, then writes each row's list position to aStackSetItem
' and closes with DialogResult OK.
Imports RenbeTix.Support

Public Class frmRpStackSetMod
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	''' <summary>
	''' The id is only stored here, so the set is read from the database when the form loads, not
	''' when it is constructed.
	''' </summary>
	Public Sub New(ByVal ai_Id As Integer)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		mi_Id = ai_Id

	End Sub

	''' <summary>
	''' Marks txtName when Save rejects an empty name; txtName_TextChanged clears the mark.
	''' </summary>
	Private WithEvents erp As ErrorProvider = New ErrorProvider

#End Region

#Region "MY Variables"
	Private mi_Id As Integer
	Private mo_StackSet As clsRpStackSet
	''' <summary>
	''' Counter that FillSet uses to number items whose Index is 0; Load resets it to 0 and it only
	''' grows while the form is open.
	''' </summary>
	Private mi_MaxIndex As Integer
#End Region

#Region " Form Load/Close "

	Private Sub frmRpStackSetMod_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' Runs on every close, whether through OK, btnClose or the window's close box.
		go_FormStack.Pop()

	End Sub

	Private Sub frmRpStackSetMod_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
	 Handles MyBase.Load
		' Retrieve field values.
		' ----------------------
		mo_StackSet = New clsRpStackSet(mi_Id)
		mi_MaxIndex = 0
		txtName.Text = mo_StackSet.Name
		chk.Checked = mo_StackSet.SortAlpha
		cbo.DisplayMember = "Display"
		' Default
		cbo.Items.Add(New cListItem("Current Pay Date", 3))
		cbo.Items.Add(New cListItem("Current Month", 1))
		cbo.Items.Add(New cListItem("Current Quarter", 2))
		cbo.Items.Add(New cListItem("Annual", 5))
		cbo.Items.Add(New cListItem("Range of Dates", 4))
		Dim loItem As cListItem
		' If no entry's Id equals Period, the loop ends and the combo keeps no selection.
		For Each loItem In cbo.Items
			If loItem.Id = mo_StackSet.Period Then
				cbo.SelectedItem = loItem
				Exit For
			End If
		Next
		' Fill list
		FillSet()

	End Sub

#End Region

#Region " Events "

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As _
	  System.EventArgs) Handles btnOK.Click
		' [Event] Click OK.
		' -----------------
		If Save() Then
			' Positions are written only after Save returns True. The connection is opened here
			' and closed after the loop.
			Dim loCmd As New OleDb.OleDbCommand
			loCmd.Connection = go_Program.Connection
			loCmd.Connection.Open()
			' Reset sort order (ListPosition)
			For liNdx As Integer = 0 To lst.Items.Count - 1
				loCmd.CommandText = "UPDATE aStackSetItem SET ListPosition = " & _
				 liNdx & " WHERE Id =" & CType(lst.Items(liNdx), clsRpStackSetItem).Id
				loCmd.ExecuteNonQuery()
			Next
			go_Program.Connection.Close()
			Me.DialogResult = DialogResult.OK
			Me.Close()
		End If

	End Sub

	Private Function Save() As Boolean
		' [Function] Save data.
		' ---------------------
		If txtName.Text.Trim.Length = 0 Then
			erp.SetError(txtName, "No Name")
			MessageBox.Show("You must provide a name for the stack set!", "No Name" _
			 , MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			txtName.Focus()
			Return False
		Else
			mo_StackSet.Name = txtName.Text
			mo_StackSet.SortAlpha = chk.Checked
			' The period stored is the Id of the selected combo entry, cast to
			' cEnumB.RpDefaultDates.
			mo_StackSet.Period = CType(CType(cbo.SelectedItem, cListItem).Id, cEnumB.RpDefaultDates)
			mo_StackSet.Save()
			Return True
		End If

	End Function

	Private Sub FillSet()
		' [Procedure] Fille SetItems to list.
		' -----------------------------------
		Dim loSetItem As clsRpStackSetItem
		Cursor.Current = Cursors.WaitCursor
		lst.Items.Clear()
		lst.DisplayMember = "Title"
		If mo_StackSet.ItemAL.Count > 0 Then
			For Each loSetItem In mo_StackSet.ItemAL
				' Inactive items stay in ItemAL but are left out of the list.
				If loSetItem.Status = cEnum.Status.Active Then
					' New items with Index 0 get the next counter value; for example, two added
					' after load get 1 and 2.
					If loSetItem.Index = 0 Then
						mi_MaxIndex += 1
						loSetItem.Index = mi_MaxIndex
					End If
					lst.Items.Add(loSetItem)
				End If
			Next
		End If
		' Selecting the first row gives Remove and the move buttons a target, and Remove is
		' disabled when the list is empty.
		If lst.Items.Count > 0 Then
			lst.SelectedIndex = 0
			btnRemove.Enabled = True
		Else
			btnRemove.Enabled = False
		End If
		Cursor.Current = Cursors.Default

	End Sub

	Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As _
	  System.EventArgs) Handles btnAdd.Click
		' [Event] Add stack.
		' ------------------
		Dim lofrmRpStackSetList As New RenbeTix.frmRpStackSetList
		Dim loSetItem As clsRpStackSetItem
		If lofrmRpStackSetList.ShowDialog = DialogResult.OK Then
			loSetItem = New clsRpStackSetItem
			loSetItem.IdCo = go_Company.Id
			loSetItem.IdCoStack = lofrmRpStackSetList.IdCoStack
			loSetItem.CoStackName = lofrmRpStackSetList.CoStackName
			' The new item goes only into ItemAL here and reaches the database when OK runs Save.
			mo_StackSet.ItemAL.Add(loSetItem)
			FillSet()
		End If

	End Sub

	Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As _
	  System.EventArgs) Handles btnRemove.Click
		' [Event] Remove Item.
		' --------------------
		Dim loSetItem As clsRpStackSetItem
		loSetItem = CType(lst.SelectedItem, clsRpStackSetItem)
		' The item is marked inactive rather than taken out of ItemAL, so FillSet hides it and
		' Save still receives it.
		loSetItem.Status = cEnum.Status.Inactive
		FillSet()

	End Sub

	Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As _
	  System.EventArgs) Handles btnClose.Click
		Me.Close()

	End Sub

	Private Sub rptUp_Fire() Handles rptUP.Click
		' [Event] Move stack up in sort order.
		' ------------------------------------
		Dim liNdx As Integer
		Dim loSetItem As clsRpStackSetItem
		liNdx = lst.SelectedIndex
		' An index below 0 means nothing is selected, so nothing happens.
		If liNdx < 0 Then
		Else
			loSetItem = CType(lst.Items(lst.SelectedIndex), clsRpStackSetItem)
			liNdx = liNdx - 1
			' Moving the top row would give -1, so it beeps instead; a row at index 2 moves to
			' index 1.
			If liNdx >= 0 Then
				lst.Items.RemoveAt(lst.SelectedIndex)
				lst.Items.Insert(liNdx, loSetItem)
				lst.SelectedIndex = liNdx
			Else
				Beep()
			End If
		End If

	End Sub

	Private Sub rptDown_Fire() Handles rptDown.Click
		' [Event] Move stack down in sort order.
		' --------------------------------------
		Dim liNdx As Integer
		Dim loSetItem As clsRpStackSetItem
		liNdx = lst.SelectedIndex
		If liNdx < 0 Then
		Else
			loSetItem = CType(lst.Items(lst.SelectedIndex), clsRpStackSetItem)
			liNdx = liNdx + 1
			' Moving past the last row beeps; with three rows, a row at index 2 cannot move down.
			If liNdx <= lst.Items.Count - 1 Then
				lst.Items.RemoveAt(lst.SelectedIndex)
				lst.Items.Insert(liNdx, loSetItem)
				lst.SelectedIndex = liNdx
			Else
				Beep()
			End If
		End If

	End Sub

	Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
	 Handles chk.CheckedChanged
		' While alphabetical sort is on, manual reordering is disabled and ItemAL is sorted before
		' the refill. Unchecking the box re-enables the move buttons but does not restore the
		' earlier order.
		rptUP.Enabled = Not chk.Checked
		rptDown.Enabled = Not chk.Checked
		If chk.Checked Then mo_StackSet.ItemAL.Sort()
		FillSet()
	End Sub

	Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As _
     System.Windows.Forms.KeyPressEventArgs) Handles cbo.KeyPress, txtName.KeyPress, chk.KeyPress
		' [Event] Blocks <Beep> when <Enter> is pressed.
		' ----------------------------------------------
		If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
			SendKeys.Send("{TAB}")
			e.Handled = True
		End If

	End Sub


	Private Sub txtName_Validating(ByVal sender As Object, ByVal e As _
	 System.ComponentModel.CancelEventArgs) Handles txtName.Validating
		' [Event] Apply Propercase rule.
		' -----------------------------
		If go_User.Setting_AutoCapitals Then txtName.Text = cGenB.ProperNoun(txtName.Text)

	End Sub

	Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As _
	 System.EventArgs) Handles txtName.TextChanged
		' [Event] Clear error message.
		' ----------------------------
		erp.SetError(txtName, "")

	End Sub


	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As _
	 System.EventArgs) Handles btnHelp.Click
		' [Event] Click <Help> button.
		' ----------------------------
		ShowHelp()

	End Sub

	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As _
	 System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
		' [Event] Press <F1> key.
		' -----------------------
		hlpevent.Handled = True
		ShowHelp()

	End Sub

#End Region

#Region " Procedures & Functions "

	Private Sub ShowHelp()
		cGenB.ShowHelpTopic(fMain, "RpStackSet_Setup")

	End Sub

#End Region

End Class
