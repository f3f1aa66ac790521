' Maintains the suffix entries stored in the aAddSuffix table and the order they are listed in.
' Fill reads the rows sorted by ListPosition into the list box as cListItem objects, and the add,
' modify and delete handlers change the table through clsSuffixCo or the frmSuffixMod dialog, then
' call Fill again. The up and down buttons reorder items only inside the list box and set
' mb_frmDirty. The new order is written back as zero-based ListPosition values either by OK or,
' after a prompt, when the form closes.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports RenbeTix.Support

Public Class frmSuffix

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub
	
	''' <summary>
	''' Set by the arrow handlers and cleared after the load, after OK saves, and at the start of
	''' the close prompt. Only frm_Closing reads it.
	''' </summary>
	Private mb_frmDirty As Boolean = False
	
	''' <summary>
	''' Asks only when the order was changed with the arrows. Cancel keeps the form open and sets
	''' the flag again, so the next close attempt asks again.
	''' </summary>
	Private Sub frm_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
		
		If mb_frmDirty Then
			Dim li_Reply As System.Windows.Forms.DialogResult
			li_Reply = MessageBox.Show("Would you like to save changes to the sort order?", "Save", System.Windows.Forms.MessageBoxButtons.YesNoCancel, _
			System.Windows.Forms.MessageBoxIcon.Question)
            ' Cleared before the reply is acted on, so Yes and No both close with it false and
            ' only Cancel restores it below.
            mb_frmDirty = False
            If li_Reply = System.Windows.Forms.DialogResult.Yes Then
                Dim lo_cmd As New OleDbCommand("UPDATE aAddSuffix SET ListPosition = ? WHERE Id = ?", modMain.go_Company.Connection)
                lo_cmd.Parameters.Add("ListPosition", OleDbType.Integer)
                lo_cmd.Parameters.Add("Id", OleDbType.Integer)
                ' Each item's list index becomes its ListPosition, so the third item is stored as
                ' 2, which matches the ORDER BY that Fill uses.
                For i As Integer = 0 To lst.Items.Count - 1
                    lo_cmd.Parameters(0).Value = i
                    lo_cmd.Parameters(1).Value = CType(lst.Items.Item(i), cListItem).Id
                    lo_cmd.ExecuteNonQuery()
                Next
            End If
            ' A Yes or No reply lets the close go ahead; any other reply (Cancel) falls through
            ' and cancels it.
            If li_Reply = System.Windows.Forms.DialogResult.Yes OrElse li_Reply = System.Windows.Forms.DialogResult.No Then
                Return
            End If
			mb_frmDirty = True
			e.Cancel = True
		End If
	End Sub

	Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        'instantiate suffix company object
        Dim lo_Suffix As New clsSuffixCo( _
                                modMain.go_Company.Connection)

        'instantiate form to edit suffix items
        Dim lfrmModifySuffix As New frmSuffixMod(lo_Suffix)
        lfrmModifySuffix.ShowDialog()
        lfrmModifySuffix.Dispose()

        'reload listbox
        Fill()
	End Sub

	Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click, lst.DoubleClick
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' This handler also runs on a double-click of the list. Fill disables btnModify when the
		' list is empty, so a double-click on an empty list stops here.
		If Not btnModify.Enabled Then Return
		If lst.SelectedIndex <> -1 Then

			'instantiate the list item object from the list box
			Dim oListItem As cListItem = CType(lst.SelectedItem, cListItem)

			'instantiate a suffix company object
			Dim lo_Suffix As New clsSuffixCo( _
								modMain.go_Company.Connection, oListItem.Id)

			'instantiate form to modify suffix item
			Dim lfrmModifySuffix As New frmSuffixMod(lo_Suffix)
			lfrmModifySuffix.ShowDialog()
			lfrmModifySuffix.Dispose()
		End If
		' Runs whether or not a dialog was shown, which reloads the list from the table.
		Fill()
	End Sub

	Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
		If lst.SelectedIndex <> -1 Then
			'instantiate an item object
			Dim oListItem As cListItem
			oListItem = CType(lst.SelectedItem, cListItem)

			'instantiate a suffix company object
			Dim lo_Suffix As New clsSuffixCo( _
								modMain.go_Company.Connection, oListItem.Id)

			'delete reference list
			Dim lsPrompt As String : Dim lsTitle As String
			Dim liReply As Integer
			lsPrompt = lsPrompt + "Are you sure you want to delete this item?"
			lsTitle = "Delete Suffix Item"
			liReply = MessageBox.Show( _
				lsPrompt, lsTitle, MessageBoxButtons.YesNo, _
				MessageBoxIcon.Question)

			' 6 is the value of DialogResult.Yes; any other reply leaves the record in place.
			If liReply = 6 Then
				lo_Suffix.Delete(modMain.go_Company.Connection)
				Fill()
			End If
		End If
	End Sub

	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
	End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the request handled stops it from being passed on, so only ShowHelp responds to
        ' it.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(modMain.fMain, "InvSuffixCo")
    End Sub

	''' <summary>
	''' Writes the same zero-based positions as the Yes branch of frm_Closing. It then clears the
	''' flag so that the Close call below does not prompt again.
	''' </summary>
	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		Dim lo_cmd As New OleDbCommand
		Dim i As Integer
		lo_cmd.Connection = modMain.go_Company.Connection
		'asign the command text
		lo_cmd.CommandText = "UPDATE aAddSuffix SET ListPosition = ? WHERE Id = ?"
		lo_cmd.Parameters.Add("ListPosition", OleDbType.Integer)
		lo_cmd.Parameters.Add("Id", OleDbType.Integer)
		For i = 0 To lst.Items.Count - 1
			lo_cmd.Parameters(0).Value = i
			lo_cmd.Parameters(1).Value = CType(lst.Items.Item(i), cListItem).Id
			'execute command
			lo_cmd.ExecuteNonQuery()
		Next
		mb_frmDirty = False
		Me.Close()
	End Sub

	Private Sub frmSuffix_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Fill()
		mb_frmDirty = False
	End Sub
	
	Private Sub Fill()
        ' ListPosition order makes the list show the last saved order. Each item displays
        ' SuffixItem and keeps Id for the later updates and edits.
        Dim SQL As String = "SELECT * FROM aAddSuffix  ORDER BY ListPosition"
		Dim cmdSuffix As New OleDbCommand(SQL, modMain.go_Company.Connection)
		Dim drSuffix As OleDbDataReader
		drSuffix = cmdSuffix.ExecuteReader()

		Dim liIdx As Integer
		lst.Items.Clear()
		lst.DisplayMember = "Display"
		lst.ValueMember = "Key"

		'run through reader until no further records
		Do While drSuffix.Read()
			Dim oListItem As New cListItem( _
				CStr(drSuffix("SuffixItem")), CInt(drSuffix("Id")))
			liIdx = lst.Items.Add(oListItem)
		Loop
		drSuffix.Close()

		' An empty table leaves nothing to edit, delete or move, so those controls are disabled in
		' that case.
		If lst.Items.Count > 0 Then
			lst.SelectedIndex = 0
			btnModify.Enabled = True
			btnDelete.Enabled = True
			rptUp.Enabled = True
			rptDown.Enabled = True
		Else
			rptUp.Enabled = False
			rptDown.Enabled = False
			btnModify.Enabled = False
			btnDelete.Enabled = False
		End If

	End Sub
	
	Private Sub rptUp_Fire() Handles rptUp.Click
		Dim lo_cListItem As cListItem
		Dim li_CurrIdx As Integer

		If lst.SelectedItems.Count = 0 Then Return
		li_CurrIdx = lst.SelectedIndex

		If li_CurrIdx < 0 Then Return
		' The item is taken before RemoveAt because the removal shifts the indices of the items
		' after it.
		lo_cListItem = CType(lst.Items.Item(lst.SelectedIndex), cListItem)
		mb_frmDirty = True
		' The item moves up one place, so index 3 becomes 2. The top item would reach -1 and beeps
		' instead. The dirty flag is set even in that case.
		li_CurrIdx = li_CurrIdx - 1

		If li_CurrIdx >= 0 Then
			lst.Items.RemoveAt(lst.SelectedIndex)
			lst.Items.Insert(li_CurrIdx, lo_cListItem)
			lst.SelectedIndex = li_CurrIdx
		Else
			Beep()
		End If
	End Sub

	Private Sub rptDown_Fire() Handles rptDown.Click
		Dim lo_cListItem As cListItem
		Dim li_CurrIdx As Integer

		If lst.SelectedItems.Count = 0 Then Return
		li_CurrIdx = lst.SelectedIndex

		If li_CurrIdx < 0 Then Return
		' The item is read before it is removed, for the same reason as in rptUp_Fire.
		lo_cListItem = CType(lst.Items.Item(lst.SelectedIndex), cListItem)
		mb_frmDirty = True
		li_CurrIdx = li_CurrIdx + 1
		' With 5 items, index 2 moves to 3. The last item (index 4) would reach 5, which is past
		' Count - 1, so it beeps instead.
		If li_CurrIdx <= lst.Items.Count - 1 Then
			lst.Items.RemoveAt(lst.SelectedIndex)
			lst.Items.Insert(li_CurrIdx, lo_cListItem)
			lst.SelectedIndex = li_CurrIdx
		Else
			Beep()
		End If
	End Sub

	''' <summary>
	''' Keeps the four controls enabled only while an item is selected, so the modify, delete and
	''' move handlers find a selection when they run.
	''' </summary>
	Private Sub lst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
		If lst.SelectedItems.Count > 0 Then
			btnModify.Enabled = True
			btnDelete.Enabled = True
			rptUp.Enabled = True
			rptDown.Enabled = True
		Else
			rptUp.Enabled = False
			rptDown.Enabled = False
			btnModify.Enabled = False
			btnDelete.Enabled = False
		End If
	End Sub
	
End Class
