' Drives the direct deposit, job, custom field, education and retirement sections of the employee
' edit form, all working on the employee object mo_Em. Deposit and education rows come from
' mo_Em.DDAL and mo_Em.EdAL, are edited through child dialogs, and are deleted by setting their
' Status to Deleted rather than removing them. Each refill renumbers entries so that a list row
' can be matched back to its object. Jobs are loaded from database tables into four combo boxes
' once per form. Every edit sets a section-specific dirty flag, and the Filled flags make the lazy
' loads run only once.
Option Strict On
Option Explicit On
Imports RenbeTix.Support

Partial Public Class frmEmMod
	Inherits System.Windows.Forms.Form
	
	' Indicates if it the form is to be used in a read-only capacity.
	
	' added for 2.8.0 deductions
	Private Structure DedCheckType
		''' <summary>
		''' Holds three id, status and title groups side by side: primary, additional and secondary.
		''' </summary>
		Dim IdPri As Integer
		Dim PriStatus As Boolean
		Dim PriTitle As String
		Dim IdAdd As Integer
		Dim AddStatus As Boolean
		Dim AddTitle As String
		Dim IdSec As Integer
		Dim SecStatus As Boolean
		Dim SecTitle As String
	End Structure
	
	' Direct Deposit listview addition
	' 3.3.0 direct deposit
	
	Private Function CanDeleteLeave(ByVal ai_IdCoLv As Integer, ByVal ai_IdEm As Integer) As Boolean
		' Counts active pay records joined to their leave rows for this leave type and employee,
		' and returns True only when that count is zero.
		Dim loComm As New System.Data.OleDb.OleDbCommand
		loComm.Connection = modMain.go_Company.Connection
		' OleDb matches parameters to the ? placeholders by position, so the two Parameters.Add
		' calls must stay in IdCoLv, IdEm order. The status value is built into the text as the
		' enum's integer.
		loComm.CommandText = "SELECT COUNT(*) FROM aPy INNER JOIN aPyLv ON aPy.Id = aPyLv.IdPy WHERE Status = " & CStr(cEnum.Status.Active) & " AND IdCoLv = ?" & " AND IdEm = ?"
		loComm.Parameters.Add("IdCoLv", System.Data.OleDb.OleDbType.Integer).Value = ai_IdCoLv
		loComm.Parameters.Add("IdEm", System.Data.OleDb.OleDbType.Integer).Value = ai_IdEm
		If CInt(loComm.ExecuteScalar()) = 0 Then
			CanDeleteLeave = True
		Else
			CanDeleteLeave = False
		End If
	End Function
	
	Private Sub btnDDAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDDAdd.Click
		If mb_DirtyName = True Then
			SaveName()
		End If
		Dim lfrmEmDDMod As frmEmDDMod
		Dim loDD As clsEmDD
		' The new entry is tied to the employee id, but it joins DDAL only if the dialog returns
		' OK, so Cancel discards it.
		loDD = New clsEmDD(mo_Em.Id)
		' 3.3.0 direct deposit
        lfrmEmDDMod = New frmEmDDMod(mo_Em.Name.FormattedAs(cEnum.FormatName.fn_FLMI), loDD, mb_CanModify)
		If lfrmEmDDMod.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
			' Direct Deposit listview addition
			mi_MaxIndex = CInt(mi_MaxIndex) + 1
			loDD.Index = mi_MaxIndex
			loDD.ListPosition = mi_MaxIndex + 1000
			
			mo_Em.DDAL.Add(loDD)
			' Refilling renumbers every entry, so the Index just set is overwritten by the entry's
			' position in DDAL.
			FillDirectDeposit()
			mb_DirtyDirectDeposit = True
		End If
	End Sub
	
	Private Sub btnDDModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDDModify.Click
		DDModify()
	End Sub
	
	Private Sub DDModify()
        If lsvDD.SelectedItems.Count = 0 Then Exit Sub
        Dim lfrmEmDDMod As frmEmDDMod
		Dim loDD As clsEmDD
		Dim li_DDIndex As Integer
		
		' The first column shows the Index written by FillDirectDeposit, and the loop looks the
		' entry up by that value.
		li_DDIndex = CShort(lsvDD.SelectedItems.Item(0).SubItems(0).Text)
		' find the DD item in the list
        For Each loDD In mo_Em.DDAL
			If loDD.Index = li_DDIndex Then
				Exit For
			End If
		Next loDD
		
		' 3.3.0 direct deposit
        lfrmEmDDMod = New frmEmDDMod(mo_Em.Name.FormattedAs(cEnum.FormatName.fn_FLMI), loDD, mb_CanModify)
		' Nothing is added on OK; only the list is redrawn and the section marked changed.
		If lfrmEmDDMod.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
			mb_DirtyDirectDeposit = True
			FillDirectDeposit()
		End If
	End Sub
	
	Private Sub FillDirectDeposit()
		Dim lsvItem As System.Windows.Forms.ListViewItem
		Dim loDD As clsEmDD
		Dim lstrRate As String
		
		' mi_MaxIndex is reset and every entry, deleted ones included, is numbered 1..n in DDAL
		' order, while only active ones get a row. Active, deleted, active entries therefore show
		' Index 1 and 3.
		lsvDD.Items.Clear()
		mi_MaxIndex = 0
		
		For Each loDD In mo_Em.DDAL
			mi_MaxIndex = mi_MaxIndex + 1
			loDD.Index = mi_MaxIndex
			' because it is a sorted listview we need an index to sort on
			' and using the dbid will not give you the correct display sort
			' order...just use the same value
			
			If loDD.Status = cEnum.Status.Active Then
				lsvItem = New System.Windows.Forms.ListViewItem
				
				lsvItem.SubItems(0).Text = CStr(loDD.Index)
				lsvItem.SubItems.Add(loDD.BankACH)
				lsvItem.SubItems.Add(loDD.Account)
				' A Rate of -1 marks the balance entry and is shown as BALANCE; any other rate is
				' shown with two decimals.
				If loDD.Rate = -1 Then
					lstrRate = "BALANCE"
				Else
					lstrRate = Format(loDD.Rate, "0.00")
				End If
				lsvItem.SubItems.Add(lstrRate)
				lsvDD.Items.Add(lsvItem)
			End If
		Next loDD
		
		If lsvDD.Items.Count > 0 Then
			' The first row is selected so Modify and Delete act on something at once. Delete and
			' the move buttons still require mb_CanModify.
			lsvDD.Items(0).Selected = True
			btnDDModify.Enabled = True
			btnDDDelete.Enabled = mb_CanModify
			rptDDUp.Enabled = mb_CanModify
			rptDDDown.Enabled = mb_CanModify
		Else
			btnDDModify.Enabled = False
			btnDDDelete.Enabled = False
			rptDDUp.Enabled = False
			rptDDDown.Enabled = False
		End If
		
		btnDDAdd.Enabled = mb_CanModify
		
		If lsvDD.Items.Count > 9 Then
			lsvDD.Width = 321
		Else
			lsvDD.Width = 306
		End If
	End Sub
	
	Private Sub rptUp_Fire() Handles rptDDUp.Click
		Dim li_Loop As Integer
		
		Dim litm_LVI As System.Windows.Forms.ListViewItem
		
		' Moves the selected row up one place in the list view only; DDAL order and Index values
		' stay as they are, and mb_DirtyDirectDeposit records the change.
		If lsvDD.SelectedItems.Count = 0 Then Exit Sub
		li_Loop = lsvDD.SelectedItems.Item(0).Index
		
		If li_Loop < 0 Then
			' Do nothing
		Else
			litm_LVI = lsvDD.SelectedItems.Item(0)
			
			li_Loop = li_Loop - 1
			
			If li_Loop >= 0 Then
				
				' The item is kept in litm_LVI so it can be put back after removal, then selected
				' again. A row at position 2 goes to 1.
				lsvDD.Items.RemoveAt((lsvDD.SelectedItems.Item(0).Index))
				lsvDD.Items.Insert(li_Loop, litm_LVI)
				
				lsvDD.Items(li_Loop).Selected = True
			Else
				' At the top row only a beep follows, but the section is still marked dirty below.
				Beep()
			End If
			mb_DirtyDirectDeposit = True
		End If
	End Sub
	
	
	Private Sub rptDown_Fire() Handles rptDDDown.Click
		Dim li_Loop As Integer
		Dim lsvi_Temp As System.Windows.Forms.ListViewItem
		
		' Mirrors rptUp_Fire downward. With three rows and the last one selected, li_Loop becomes
		' 3, which passes Count - 1 = 2, so it beeps.
		If lsvDD.SelectedItems.Count = 0 Then Exit Sub
		li_Loop = lsvDD.SelectedItems.Item(0).Index
		
		If li_Loop < 0 Then
			' Do nothing
		Else
			lsvi_Temp = lsvDD.SelectedItems.Item(0)
			
			li_Loop = li_Loop + 1
			
			If li_Loop <= lsvDD.Items.Count - 1 Then
				
				lsvDD.Items.RemoveAt((lsvDD.SelectedItems.Item(0).Index))
				lsvDD.Items.Insert(li_Loop, lsvi_Temp)
				
				lsvDD.Items(li_Loop).Selected = True
			Else
				Beep()
			End If
			mb_DirtyDirectDeposit = True
			
		End If
	End Sub
	
	Private Sub btnDDDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDDDelete.Click
		Dim loDD As clsEmDD
		Dim li_DDIndex As Integer
		
		If lsvDD.SelectedItems.Count = 0 Then Exit Sub
		li_DDIndex = CInt(lsvDD.SelectedItems.Item(0).SubItems(0).Text)
		
		For Each loDD In mo_Em.DDAL
			If loDD.Index = li_DDIndex Then
				' This is a soft delete. The entry stays in DDAL with Deleted status, and
				' FillDirectDeposit leaves it out of the list but still numbers it.
				loDD.Status = cEnum.Status.Deleted
				Exit For
			End If
		Next loDD
		FillDirectDeposit()
		mb_DirtyDirectDeposit = True
	End Sub
	
	Private Sub lsvDD_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvDD.DoubleClick
		DDModify()
	End Sub
	
	' if the job tab is keyed in then fill the 5 job combo boxes
	Private Sub FillJobs()
		' Runs only while mb_FilledJobs is False. Each of the four queries fills a combo with
		' title and id pairs in ListPosition order, then selects the entry whose Id matches the
		' employee's stored id. If no entry matches, the selection is left unchanged.
		Dim li_Index As Integer
		Dim lstr_SQL As String
		Dim loComm As System.Data.OleDb.OleDbCommand
		Dim lodr_Data As System.Data.OleDb.OleDbDataReader
		
		If mb_FilledJobs = False Then
            lstr_SQL = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
            loComm = New System.Data.OleDb.OleDbCommand(lstr_SQL, modMain.go_Company.Connection)
			lodr_Data = loComm.ExecuteReader()
			
			cboJobDp.DisplayMember = "Display"
			cboJobDp.Items.Clear()
			Do While lodr_Data.Read = True
				cboJobDp.Items.Add(New cListItem(CStr(lodr_Data.Item("Title")), CInt(lodr_Data.Item("Id"))))
			Loop 
			' Each reader is closed before the next query runs on the same shared company
			' connection.
			lodr_Data.Close()
			'find the job being used
			For li_Index = 0 To cboJobDp.Items.Count - 1
                If DirectCast(cboJobDp.Items.Item(li_Index), cListItem).Id = mo_Em.IdDp Then
					cboJobDp.SelectedIndex = li_Index
					Exit For
				End If
			Next 
			
			chkJob.Checked = mo_Em.PayByJob
			
			lstr_SQL = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
            loComm = New System.Data.OleDb.OleDbCommand(lstr_SQL, modMain.go_Company.Connection)
			lodr_Data = loComm.ExecuteReader()
			
			cboJobJ1.DisplayMember = "Display"
			cboJobJ1.Items.Clear()
			Do While lodr_Data.Read = True
				cboJobJ1.Items.Add(New cListItem(CStr(lodr_Data.Item("Title")), CInt(lodr_Data.Item("Id"))))
			Loop 
			lodr_Data.Close()
			'find the job being used
			For li_Index = 0 To cboJobJ1.Items.Count - 1
                If DirectCast(cboJobJ1.Items.Item(li_Index), cListItem).Id = mo_Em.IdJ1 Then
					cboJobJ1.SelectedIndex = li_Index
					Exit For
				End If
			Next 
			
			lstr_SQL = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
            loComm = New System.Data.OleDb.OleDbCommand(lstr_SQL, modMain.go_Company.Connection)
			lodr_Data = loComm.ExecuteReader()
			
			cboJobJ2.DisplayMember = "Display"
			cboJobJ2.Items.Clear()
			Do While lodr_Data.Read = True
				cboJobJ2.Items.Add(New cListItem(CStr(lodr_Data.Item("Title")), CInt(lodr_Data.Item("Id"))))
			Loop 
			lodr_Data.Close()
			'find the job being used
			For li_Index = 0 To cboJobJ2.Items.Count - 1
                If DirectCast(cboJobJ2.Items.Item(li_Index), cListItem).Id = mo_Em.IdJ2 Then
					cboJobJ2.SelectedIndex = li_Index
					Exit For
				End If
			Next 
			
			lstr_SQL = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
            loComm = New System.Data.OleDb.OleDbCommand(lstr_SQL, modMain.go_Company.Connection)
			lodr_Data = loComm.ExecuteReader()
			
			cboJobJ3.DisplayMember = "Display"
			cboJobJ3.Items.Clear()
			Do While lodr_Data.Read = True
				cboJobJ3.Items.Add(New cListItem(CStr(lodr_Data.Item("Title")), CInt(lodr_Data.Item("Id"))))
			Loop 
			lodr_Data.Close()
			'find the job being used
			For li_Index = 0 To cboJobJ3.Items.Count - 1
                If DirectCast(cboJobJ3.Items.Item(li_Index), cListItem).Id = mo_Em.IdJ3 Then
					cboJobJ3.SelectedIndex = li_Index
					Exit For
				End If
			Next 
			
			' Setting SelectedIndex and chkJob.Checked above raises JobChanged, which sets
			' mb_DirtyJobs. It is cleared here so loading alone does not count as an edit.
			mb_DirtyJobs = False
			mb_FilledJobs = True
		End If
	End Sub
	
	Private Sub JobChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkJob.CheckedChanged, cboJobDp.SelectedIndexChanged, cboJobJ1.SelectedIndexChanged, cboJobJ2.SelectedIndexChanged, cboJobJ3.SelectedIndexChanged
		' Any job combo or the pay-by-job check marks the job section changed.
		mb_DirtyJobs = True
	End Sub
	
	Private Sub Job_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboJobDp.KeyPress, cboJobJ1.KeyPress, cboJobJ2.KeyPress, cboJobJ3.KeyPress, chkJob.KeyPress
        ' When the user's tab-on-enter setting is on, Enter becomes Tab. Because of the colon,
        ' e.Handled = True is also part of the single-line If, so the Enter character is swallowed
        ' only in that case.
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And go_User.Setting_TabOnEnter Then System.Windows.Forms.SendKeys.Send("{TAB}") : e.Handled = True
    End Sub
	
	' an entry was changed
	Private Sub Custom_ValueChanged() Handles inp4.ValueChanged, inp5.ValueChanged, inp6.ValueChanged, inp7.ValueChanged, inp3.ValueChanged, inp2.ValueChanged, inp1.ValueChanged, inp0.ValueChanged
        ' A change in any of the eight inputs inp0 to inp7 marks the custom section changed.
        mb_DirtyCustom = True
    End Sub
	

	Private Sub inp0_EnterPressed() Handles inp0.EnterPressed, inp4.EnterPressed, inp5.EnterPressed, inp6.EnterPressed, inp7.EnterPressed, inp3.EnterPressed, inp2.EnterPressed, inp1.EnterPressed
        ' Unlike the KeyPress handlers, this one sends Tab without marking any event as handled.
        If go_User.Setting_TabOnEnter Then System.Windows.Forms.SendKeys.Send("{TAB}")
    End Sub
	
	' proper case for all of the inp boxes with the way they are handled
	Private Sub Custom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles inp4.Validating, inp5.Validating, inp6.Validating, inp7.Validating, inp0.Validating, inp1.Validating, inp2.Validating, inp3.Validating
		' Proper-cases the text of whichever custom input raised the event, but only while
		' mb_ValidationOn is True and the user's auto-capitals setting is on.
		If mb_ValidationOn = True Then
			If go_User.Setting_AutoCapitals = True Then
				DirectCast(sender, RenbeTix.Controls.CustomInput).Text = cGenB.ProperNoun(DirectCast(sender, RenbeTix.Controls.CustomInput).Text)
			End If
		End If
	End Sub
	
	' Education details handling
	Private Sub btnEdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdAdd.Click
		If mb_DirtyName = True Then
			SaveName()
		End If
		Dim lfrmEmEdMod As frmEmEdMod
		' The entry is tied to the employee and joins EdAL only on OK.
		Dim loEd As New clsEmEd
		loEd.IdEm = mo_Em.Id
        lfrmEmEdMod = New frmEmEdMod(mo_Em.Name.FormattedAs(cEnum.FormatName.fn_FLMI), loEd, mb_CanModify)
		If lfrmEmEdMod.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
			mo_Em.EdAL.Add(loEd)
			ReFillEducation()
			mb_DirtyEducation = True
		End If
	End Sub
	
	Private Sub btnEdModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdModify.Click
		EdModify()
	End Sub
	
	Private Sub lsvEd_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvEd.DoubleClick
		EdModify()
	End Sub
	
	Private Sub EdModify()
        If lsvEd.SelectedItems.Count = 0 Then Exit Sub
		Dim lfrmEmEdMod As frmEmEdMod
		Dim loEd As clsEmEd
		Dim li_IdEd As Integer
		
		' The fourth column holds the IdTemp set by ReFillEducation. Deleted entries keep old
		' IdTemp values, so the Active check is needed. With A, B and C as 1, 2, 3, deleting A
		' renumbers B to 1 while A still holds 1, and only B passes.
		li_IdEd = CInt(lsvEd.SelectedItems.Item(0).SubItems(3).Text)
		' find the Ed item in the list
        For Each loEd In mo_Em.EdAL
			If loEd.Status = cEnum.Status.Active AndAlso loEd.IdTemp = li_IdEd Then
				' mi_IdSelected is set only when a matching active entry is found.
				mi_IdSelected = li_IdEd
				Exit For
			End If
		Next loEd
        lfrmEmEdMod = New frmEmEdMod(mo_Em.Name.FormattedAs(cEnum.FormatName.fn_FLMI), loEd, mb_CanModify)
		If lfrmEmEdMod.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
			ReFillEducation()
			mb_DirtyEducation = True
		End If
	End Sub
	
	Private Sub btnEdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdDelete.Click
		Dim loEd As clsEmEd
		Dim li_IdEd As Integer
		
		If lsvEd.SelectedItems.Count = 0 Then Exit Sub
		li_IdEd = CInt(lsvEd.SelectedItems.Item(0).SubItems(3).Text)
		For Each loEd In mo_Em.EdAL
			If loEd.Status = cEnum.Status.Active AndAlso loEd.IdTemp = li_IdEd Then
				' Soft delete. The entry stays in EdAL, and the next refill gives it no row and no
				' new IdTemp.
				loEd.Status = cEnum.Status.Deleted
				Exit For
			End If
		Next loEd
		ReFillEducation()
		mb_DirtyEducation = True
	End Sub
	
	
	' if the tab is selected for Education then fill the list of education stuff if not done before
	Private Sub FillEducation()
		' Fills the education list only the first time the tab is used.
		If mb_FilledEducation = False Then
			ReFillEducation()
			mb_FilledEducation = True
			mb_DirtyEducation = False
		End If
	End Sub
	
	Private Sub ReFillEducation()
		Dim li_Temp As Integer
		Dim lsvi_Temp As System.Windows.Forms.ListViewItem
		Dim strDate As String
		Dim loEd As clsEmEd
		
		lsvEd.Items.Clear()
		' Unlike direct deposit, only active entries are numbered, so IdTemp runs 1..n without
		' gaps among shown rows.
		li_Temp = 0
		For Each loEd In mo_Em.EdAL
			If loEd.Status = cEnum.Status.Active Then
				li_Temp = li_Temp + 1
				loEd.IdTemp = li_Temp
				lsvi_Temp = New System.Windows.Forms.ListViewItem
				
				lsvi_Temp.SubItems(0).Text = loEd.Course
                ' #1/1/1753# means no date: completion shows blank and expiry shows No. Other
                ' dates use the company's date format.
                If loEd.DateComplete = #1/1/1753# Then
                    strDate = ""
                Else
                    strDate = Format(loEd.DateComplete, go_Company.DateFormat)
                End If
				lsvi_Temp.SubItems.Add(strDate)
                If loEd.DateExpire = #1/1/1753# Then
                    strDate = "No"
                Else
                    strDate = Format(loEd.DateExpire, go_Company.DateFormat)
                End If
				lsvi_Temp.SubItems.Add(strDate)
				lsvi_Temp.SubItems.Add(CStr(loEd.IdTemp))
				lsvEd.Items.Add(lsvi_Temp)
			End If
		Next 
		
		If lsvEd.Items.Count > 0 Then
			lsvEd.Items.Item(0).Selected = True
			btnEdModify.Enabled = True
			btnEdDelete.Enabled = mb_CanModify
			rptEdUp.Enabled = mb_CanModify
			rptEdDown.Enabled = mb_CanModify
		Else
			btnEdModify.Enabled = False
			btnEdDelete.Enabled = False
			rptEdUp.Enabled = False
			rptEdDown.Enabled = False
		End If
		
		If lsvEd.Items.Count > 9 Then
			lsvEd.Width = 379
		Else
			lsvEd.Width = 364
		End If
		
		' btnEdAdd is changed only here, so it keeps whatever state it had when modifying is
		' allowed.
		If mb_CanModify = False Then
			btnEdAdd.Enabled = mb_CanModify
			btnEdDelete.Enabled = mb_CanModify
			rptEdUp.Enabled = mb_CanModify
			rptEdDown.Enabled = mb_CanModify
		End If
	End Sub
	
	Private Sub rptEdUp_Fire() Handles rptEdUp.Click
		Dim li_Loop As Integer
		
		Dim litm_LVI As System.Windows.Forms.ListViewItem
		
		' Moves the selected education row up in the list view only; EdAL order and IdTemp values
		' are unchanged, and mb_DirtyEducation records it even when only a beep results.
		If lsvEd.SelectedItems.Count = 0 Then Exit Sub
		li_Loop = lsvEd.SelectedItems.Item(0).Index
		
		If li_Loop < 0 Then
			' Do nothing
		Else
			litm_LVI = lsvEd.SelectedItems.Item(0)
			
			li_Loop = li_Loop - 1
			
			If li_Loop >= 0 Then
				
				lsvEd.Items.RemoveAt((lsvEd.SelectedItems.Item(0).Index))
				lsvEd.Items.Insert(li_Loop, litm_LVI)
				
				lsvEd.Items(li_Loop).Selected = True
			Else
				Beep()
			End If
			mb_DirtyEducation = True
		End If
	End Sub
	
	Private Sub rptEdDown_Fire() Handles rptEdDown.Click
		Dim li_Loop As Integer
		Dim lsvi_Temp As System.Windows.Forms.ListViewItem
		
		' Mirrors rptEdUp_Fire downward, beeping when the last row is selected and marking the
		' section dirty either way.
		If lsvEd.SelectedItems.Count = 0 Then Exit Sub
		li_Loop = lsvEd.SelectedItems.Item(0).Index
		
		If li_Loop < 0 Then
			' Do nothing
		Else
			lsvi_Temp = lsvEd.SelectedItems.Item(0)
			
			li_Loop = li_Loop + 1
			
			If li_Loop <= lsvEd.Items.Count - 1 Then
				
				lsvEd.Items.RemoveAt((lsvEd.SelectedItems.Item(0).Index))
				lsvEd.Items.Insert(li_Loop, lsvi_Temp)
				
				lsvEd.Items(li_Loop).Selected = True
			Else
				Beep()
			End If
			mb_DirtyEducation = True
			
		End If
	End Sub
	
	Private Sub Retire_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRetireAccount.TextChanged, dtpRetireEligible.ValueChanged, dtpRetireEnrollment.ValueChanged
		' A change to the account text or either retirement date marks the retirement section
		' changed.
		mb_DirtyRetire = True
	End Sub
	
	Private Sub Retire_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles dtpRetireEligible.KeyPress, dtpRetireEnrollment.KeyPress, txtRetireAccount.KeyPress
        ' Same Enter-to-Tab rule as Job_KeyPress. Handled is set only when the Tab is sent.
        If Convert.ToInt32(eventArgs.KeyChar) = Keys.Enter And go_User.Setting_TabOnEnter Then System.Windows.Forms.SendKeys.Send("{TAB}") : eventArgs.Handled = True
    End Sub
	
	Private Sub Retire_TextValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRetireAccount.Validating
		' Proper-cases the retirement account text under the same two conditions as
		' Custom_Validating.
		If mb_ValidationOn = True Then
			If go_User.Setting_AutoCapitals = True Then
				DirectCast(sender, System.Windows.Forms.TextBox).Text = cGenB.ProperNoun(DirectCast(sender, System.Windows.Forms.TextBox).Text)
			End If
		End If
	End Sub
	
End Class
