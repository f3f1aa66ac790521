' Handles the taxes and deductions tabs of the record editing form, plus printing and help. Both
' tabs share the list mo_Rc.TaxAL of clsRcTax entries, matched by IdCoTax, which each list view
' row carries in subitem 3. Edits change entries in memory, set the dirty flags and rebuild the
' list views. Choosing the "all" option in the add or delete dialogs instead writes to aRcTax for
' every other record through go_Company.Connection straight away.
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Web.Mail
Imports RenbeTix.Support
Imports Neodynamic.WinControls.BarcodeProfessional
Imports N06_Ab
Imports N06_Ck
Imports N06_Cm
Imports N06_Cn
Imports N06_Db
Imports N06_Forms
Imports N06_Pr
Imports N06_Sp

Partial Public Class frmRcMod
	Inherits System.Windows.Forms.Form


	'Private members.



	'Dirty marks for tabs that need to be saved on exit

	'Filled marks for tabs that fill on user activation



	Private Sub TaxModify()
		' Any pending name edit is saved before anything else, as in every modify and delete
		' handler below.
		If mb_DirtyName Then SaveName()

		If Me.lsvTax.SelectedItems.Count = 0 Then Exit Sub

		' Only the first selected row is edited, even when several rows are selected.
		Dim li_IdCoTax As Integer = CInt(Me.lsvTax.SelectedItems(0).SubItems(3).Text)

		Dim lo_RcTax As clsRcTax
		' Looks for an enabled entry with that id; mi_IdSelected is set only on a match.
		For Each lo_RcTax In mo_Rc.TaxAL
			If lo_RcTax.IdCoTax = li_IdCoTax AndAlso lo_RcTax.Status = cEnum.Status.Enabled Then
				mi_IdSelected = li_IdCoTax

				Exit For
			End If
		Next

		' The dialog gets the whole TaxAL list as well as the entry, and the mb_CanModify flag.
		Dim lfrm_RcTaxMod As New frmRcTaxMod(mo_Rc.Name.FormattedAs(go_Company.NameFormat), lo_RcTax, mo_Rc.TaxAL, mo_Rc.FormType, mb_CanModify)
		If lfrm_RcTaxMod.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
			Application.DoEvents()

			' Only an OK result marks the taxes dirty and refills the list.
			mb_DirtyTaxes = True

			RefillTaxes()
		End If

		' ProgressEnd and the cursor reset run whatever the dialog returned.
		fMain.ProgressEnd()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

	Private Sub btnTaxDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaxDelete.Click
		If mb_DirtyName Then SaveName()

		If Me.lsvTax.SelectedItems.Count = 0 Then Exit Sub

		Dim liv_Selected As ListViewItem
		Dim ls_Title As String
		Dim lb_Multiple As Boolean

		' With several rows selected the dialog shows a fixed title. With one row it shows the
		' title of the first entry with that id, whatever its status.
		If Me.lsvTax.SelectedItems.Count > 1 Then
			ls_Title = "Multiple Taxes"

			lb_Multiple = True
		Else
			liv_Selected = Me.lsvTax.SelectedItems(0)
			Dim li_IdCoTax As Integer = CInt(liv_Selected.SubItems(3).Text)
			Dim lo_RcTax As clsRcTax
			For Each lo_RcTax In mo_Rc.TaxAL
				If lo_RcTax.IdCoTax = li_IdCoTax Then
					ls_Title = lo_RcTax.Title

					Exit For
				End If
			Next

			lb_Multiple = False
		End If

		Dim lfrm_Del As New frmRcFacDel(cEnumB.PayrollFactor.CoTax, mo_Rc.Name.FormattedAs(go_Company.NameFormat), ls_Title, lb_Multiple)
		If lfrm_Del.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
			'Actually delete anything?
			If lfrm_Del.rdoAll.Checked Then
				'All

				Dim lo_Command As OleDbCommand

				' The "all" choice removes each selected id from every other record in the
				' database at once. The current record is left out by IdRc <> ? and is handled in
				' memory below. OleDb parameters are positional, so IdCoTax must be added before
				' IdRc.
				For Each liv_Selected In Me.lsvTax.SelectedItems
					lo_Command = New OleDbCommand
					lo_Command.Connection = go_Company.Connection
					lo_Command.CommandText = "DELETE FROM aRcTax WHERE IdCoTax = ? AND IdRc <> ?"
					lo_Command.Parameters.AddWithValue("@IdCoTax", CInt(liv_Selected.SubItems(3).Text))
					lo_Command.Parameters.AddWithValue("@IdRc", mo_Rc.Id)
					lo_Command.ExecuteNonQuery()
				Next
			End If


			' Every entry whose id matches a selected row is marked Deleted, not only enabled
			' ones, and then the list is rebuilt from TaxAL.
			For Each liv_Selected In Me.lsvTax.SelectedItems
				Dim li_IdCoTax As Integer = CInt(liv_Selected.SubItems(3).Text)
				Dim lo_RcTax As clsRcTax
				For Each lo_RcTax In mo_Rc.TaxAL
					If lo_RcTax.IdCoTax = li_IdCoTax Then
						lo_RcTax.Status = cEnum.Status.Deleted
						mb_DirtyTaxes = True
					End If
				Next
			Next

			RefillTaxes()

			mb_DirtyTaxes = True
		End If
	End Sub



	Private Sub btnDedAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDedAdd.Click
		Dim lfrm_Sel As New frmRcFacSel(cEnumB.PayrollFactor.CoDed, mo_Rc.FormType)
		If lfrm_Sel.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
			Dim lb_Add As Boolean
			Dim lb_Added As Boolean

			Dim lo_ListItem As cListItem
			For Each lo_ListItem In lfrm_Sel.lst.SelectedItems
				' A new entry is built for each chosen item before the duplicate check runs, so it
				' is simply dropped when not added.
				Dim lo_RcTax As New clsRcTax(mo_Rc.Id, lo_ListItem.Id, mo_Rc.FormType)

				'Detect duplicates.
				lb_Add = True

				Dim lo_RcTaxEx As clsRcTax
				For Each lo_RcTaxEx In mo_Rc.TaxAL
					' An item that already has an enabled entry is not added again, but it still
					' becomes the selected id.
					If lo_RcTaxEx.IdCoTax = lo_ListItem.Id AndAlso lo_RcTaxEx.Status = cEnum.Status.Enabled Then
						mi_IdSelected = lo_ListItem.Id

						lb_Add = False
						Exit For
					End If
				Next

				If lb_Add Then
					mi_IdSelected = lo_ListItem.Id
					mo_Rc.TaxAL.Add(lo_RcTax)
					' TaxAL is re-sorted after each addition rather than once at the end.
					mo_Rc.TaxAL.Sort()
					mb_DirtyTaxes = True
					lb_Added = True
				End If

				' Runs even when the item was a duplicate on this record. The subquery gathers
				' records that already have this IdCoTax, and the outer query returns every other
				' record without it.
				If lfrm_Sel.rdoAll.Checked Then
					Dim ls_Sql As String = "SELECT aRc.Id FROM aRc WHERE aRc.Id NOT IN "
					ls_Sql &= "(SELECT DISTINCT aRc.Id "
					ls_Sql &= "FROM aRc LEFT JOIN aRcTax ON aRc.Id = aRcTax.IdRc "
					' The ids are integers joined straight into the SQL text.
					ls_Sql &= "WHERE aRcTax.IdCoTax = " & lo_RcTax.IdCoTax & ") "
					ls_Sql &= "AND aRc.Id <> " & mo_Rc.Id

					Dim lo_RcDad As New System.Data.OleDb.OleDbDataAdapter
					lo_RcDad.SelectCommand = New System.Data.OleDb.OleDbCommand(ls_Sql, go_Company.Connection)

					Dim lt_RcDat As New System.Data.DataTable
					lo_RcDad.Fill(lt_RcDat)

					Dim lr_Row As DataRow
					For Each lr_Row In lt_RcDat.Rows
						Dim lo_Rc As New clsRcTax(CInt(lr_Row("Id")), lo_ListItem.Id, mo_Rc.FormType)
						' Each new entry for another record is saved at once; none of them pass
						' through this form's dirty flags.
						lo_Rc.Save()
					Next
				End If
			Next

			If lb_Added Then
				' Clearing mb_FilledTaxes makes the taxes tab refill on its next activation, while
				' the deductions list is refilled now.
				mb_FilledTaxes = False
				RefillDeductions()
			End If
		End If
	End Sub

	Private Sub btnDedModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDedModify.Click, lsvDed.DoubleClick
		DedModify()
	End Sub

	''' <summary>
	''' Works like TaxModify but reads lsvDed and marks mb_DirtyDeductions instead.
	''' </summary>
	Private Sub DedModify()
		If mb_DirtyName Then SaveName()

		If Me.lsvDed.SelectedItems.Count = 0 Then Exit Sub

		Dim li_IdCoTax As Integer = CInt(Me.lsvDed.SelectedItems(0).SubItems(3).Text)

		Dim lo_RcTax As clsRcTax
		For Each lo_RcTax In mo_Rc.TaxAL
			If lo_RcTax.IdCoTax = li_IdCoTax AndAlso lo_RcTax.Status = cEnum.Status.Enabled Then
				mi_IdSelected = li_IdCoTax

				Exit For
			End If
		Next

		Dim lfrm_RcTaxMod As New frmRcTaxMod(mo_Rc.Name.FormattedAs(go_Company.NameFormat), lo_RcTax, mo_Rc.TaxAL, mo_Rc.FormType, mb_CanModify)
		If lfrm_RcTaxMod.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
			Application.DoEvents()

			mb_DirtyDeductions = True

			RefillDeductions()
		End If

		fMain.ProgressEnd()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

	Private Sub btnDedDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDedDelete.Click
		If mb_DirtyName Then SaveName()

		If Me.lsvDed.SelectedItems.Count = 0 Then Exit Sub

		Dim liv_Selected As ListViewItem
		Dim ls_Title As String
		Dim lb_Multiple As Boolean

		If Me.lsvDed.SelectedItems.Count > 1 Then
			ls_Title = "Multiple Taxes"

			lb_Multiple = True
		Else
			liv_Selected = Me.lsvDed.SelectedItems(0)
			Dim li_IdCoTax As Integer = CInt(liv_Selected.SubItems(3).Text)
			Dim lo_RcTax As clsRcTax
			For Each lo_RcTax In mo_Rc.TaxAL
				If lo_RcTax.IdCoTax = li_IdCoTax Then
					ls_Title = lo_RcTax.Title

					Exit For
				End If
			Next

			lb_Multiple = False
		End If

		Dim lfrm_Del As New frmRcFacDel(cEnumB.PayrollFactor.CoDed, mo_Rc.Name.FormattedAs(go_Company.NameFormat), ls_Title, lb_Multiple)
		If lfrm_Del.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
			'Actually delete anything?
			If lfrm_Del.rdoAll.Checked Then
				'All

				Dim lo_Command As OleDbCommand

				' Same database removal as the tax delete: other records lose the id now, and this
				' record is changed only in memory.
				For Each liv_Selected In Me.lsvDed.SelectedItems
					lo_Command = New OleDbCommand
					lo_Command.Connection = go_Company.Connection
					lo_Command.CommandText = "DELETE FROM aRcTax WHERE IdCoTax = ? AND IdRc <> ?"
					lo_Command.Parameters.AddWithValue("@IdCoTax", CInt(liv_Selected.SubItems(3).Text))
					lo_Command.Parameters.AddWithValue("@IdRc", mo_Rc.Id)
					lo_Command.ExecuteNonQuery()
				Next
			End If

			For Each liv_Selected In Me.lsvDed.SelectedItems
				Dim li_IdCoTax As Integer = CInt(liv_Selected.SubItems(3).Text)
				Dim lo_RcTax As clsRcTax
				For Each lo_RcTax In mo_Rc.TaxAL
					If lo_RcTax.IdCoTax = li_IdCoTax Then
						lo_RcTax.Status = cEnum.Status.Deleted
						' Deductions live in TaxAL too, so removing one marks mb_DirtyTaxes, and
						' both lists are refilled afterwards.
						mb_DirtyTaxes = True
					End If
				Next
			Next

			RefillTaxes()
			RefillDeductions()

			mb_DirtyTaxes = True
		End If
	End Sub




	Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
		Windows.Forms.Cursor.Current = Cursors.WaitCursor

		' When edits are allowed, Save must succeed before printing. A form without modify rights
		' prints without saving.
		If mb_CanModify = False OrElse Save() Then
			' The shared global report controller is replaced, pointed at this record, generated
			' and then sent to paper.
			go_RpController = New clsRpController(cEnumR.RpIdentifier.RcReg, "**", 0, Nothing)
			go_RpController.IdItem = mo_Rc.Id
			go_RpController.PrintAll = True
			go_RpController.MeasurePages = True
			go_RpController.ShowDialog = True
			go_RpController.Generate()
			go_RpController.PrintOnPaper()
		End If

		Windows.Forms.Cursor.Current = Cursors.Default
	End Sub


	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub

	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
		' Marking the event handled stops the default help handling, so only ShowHelp responds to
		' F1.
		hlpevent.Handled = True

		ShowHelp()
	End Sub

	Private Sub ShowHelp()
		' The help topic follows the selected tab's name. A tab not listed here shows no help.
		Select Case tbs.SelectedTab.Name
			Case Is = "tabAddress"
				cGenB.ShowHelpTopic(fMain, "RcMod_Address")
			Case Is = "tabPersonal"
				cGenB.ShowHelpTopic(fMain, "RcMod_Personal")
			Case Is = "tabAccount"
				cGenB.ShowHelpTopic(fMain, "RcMod_Account")

			Case Is = "tabCompensations"
				cGenB.ShowHelpTopic(fMain, "RcMod_Cmp")

			Case Is = "tabTaxes"
				cGenB.ShowHelpTopic(fMain, "RcMod_Tax")

			Case Is = "tabStatus"
				cGenB.ShowHelpTopic(fMain, "RcMod_TaxStatus")

			Case Is = "tabDeductions"
				cGenB.ShowHelpTopic(fMain, "RcMod_Ded")

			Case Is = "tabDirectDeposit"
				cGenB.ShowHelpTopic(fMain, "RcMod_DD")

			Case Is = "tabJobs"
				cGenB.ShowHelpTopic(fMain, "RcMod_Dp")

			Case Is = "tabCustom"
				cGenB.ShowHelpTopic(fMain, "RcMod_Custom")

			Case Is = "tabNotes"
				cGenB.ShowHelpTopic(fMain, "RcMod_Notes")
		End Select
	End Sub


	Private Sub btnAddressAdvanced_BindingContextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddressAdvanced.BindingContextChanged

	End Sub


End Class
