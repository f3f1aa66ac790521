' Lets the user pick which breakout types a report uses and in what order, working on a private
' copy of the controller's breakout list. Load copies each controller breakout into mo_BreakoutAL
' and gives it a fresh Index, then Fill rebuilds both list boxes from that copy. Add, Remove, Up
' and Down change only the copy and then call Fill again. Removal only sets Status to Removed, so
' entries never leave the copy. OK replaces the controller's list with the whole copy; closing any
' other way leaves the controller's list as it was.
Option Strict On
Option Explicit On

Imports RenbeTix.Support

Public Class frmRpDP_Breakout_Setup
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Working copy holding every breakout, Removed ones included; all edits happen here until OK.
	''' </summary>
	Private mo_BreakoutAL As New System.Collections.ArrayList
	''' <summary>
	''' Only ever grows, so each entry gets an Index that no other entry in this session shares,
	''' e.g. three loaded entries get 1, 2 and 3, and the first added one gets 4.
	''' </summary>
	Private mi_MaxIndex As Integer 'this is for unique, non-dynamic object ids
	
	Private Sub frmRpDP_Breakout_Setup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim lo_Breakout As clsRpBreakout
		Dim lo_NewBreakout As clsRpBreakout
		
		'Clear list
		lstAvailable.Items.Clear()
		'Set text of item to display
		lstAvailable.DisplayMember = "Display"
		
		'Fill out current list of objects to send back
		For	Each lo_Breakout In go_RpController.BreakoutAL
			' A new object per entry, so edits made on this form do not reach the controller's
			' objects before OK.
			lo_NewBreakout = New clsRpBreakout
			lo_NewBreakout.Id = lo_Breakout.Id 'added from 00
			lo_NewBreakout.Family = lo_Breakout.Family
			lo_NewBreakout.Identifier = lo_Breakout.Identifier
			lo_NewBreakout.Breakout = lo_Breakout.Breakout
			lo_NewBreakout.ListPosition = lo_Breakout.ListPosition
			lo_NewBreakout.Status = lo_Breakout.Status
			' Index is not copied from the source; it is renumbered for this session only.
			mi_MaxIndex = mi_MaxIndex + 1 'Remember value to always track non-dynamic id
			lo_NewBreakout.Index = mi_MaxIndex
			mo_BreakoutAL.Add(lo_NewBreakout)
		Next lo_Breakout
		
		'Fill form
		Fill()
		
	End Sub
	
	''' <summary>
	''' A type is offered in lstAvailable only while no Active entry of that type exists, so each
	''' type can be active at most once; removing an entry offers its type again. lstBreakout then
	''' shows the Active entries in array order.
	''' </summary>
	Private Sub Fill()
		'This loads the form.
		
		Dim lo_Breakout As clsRpBreakout
		Dim li_Index As Integer
		Dim lb_AddItem As Boolean
		
		
		'Load available list box
		
		'Clear list
		lstAvailable.Items.Clear()
		'Set text of item to display
		lstAvailable.DisplayMember = "Display"
		
		'Department
		lb_AddItem = True
		For Each lo_Breakout In mo_BreakoutAL
			If lo_Breakout.Breakout = cEnumB.Breakout.Department And lo_Breakout.Status = cEnum.Status.Active Then
				lb_AddItem = False
				Exit For
			End If
		Next lo_Breakout
		
		If lb_AddItem = True Then lstAvailable.Items.Add(New cListItem("Department", cEnumB.Breakout.Department))
		
		'Checking or 1099, add employee, for 1099 Recipient
		If go_Program.ProgramMode = cEnum.ProgramMode.Checking Then
			
			'Employee
			lb_AddItem = True
			' Checking mode offers Employee, any other mode offers Recipient, never both.
			For	Each lo_Breakout In mo_BreakoutAL
				If lo_Breakout.Breakout = cEnumB.Breakout.Employee And lo_Breakout.Status = cEnum.Status.Active Then
					lb_AddItem = False
					Exit For
				End If
			Next lo_Breakout
			
			If lb_AddItem = True Then lstAvailable.Items.Add(New cListItem("Employee", cEnumB.Breakout.Employee))
			
		Else
			
			'Recipient
			lb_AddItem = True
			For	Each lo_Breakout In mo_BreakoutAL
				If lo_Breakout.Breakout = cEnumB.Breakout.Recipient And lo_Breakout.Status = cEnum.Status.Active Then
					lb_AddItem = False
					Exit For
				End If
			Next lo_Breakout
			
			If lb_AddItem = True Then lstAvailable.Items.Add(New cListItem("Recipient", cEnumB.Breakout.Recipient))
			
		End If
		
		'Job Code
		lb_AddItem = True
		For	Each lo_Breakout In mo_BreakoutAL
			If lo_Breakout.Breakout = cEnumB.Breakout.JobCode And lo_Breakout.Status = cEnum.Status.Active Then
				lb_AddItem = False
				Exit For
			End If
		Next lo_Breakout
		
		If lb_AddItem = True Then lstAvailable.Items.Add(New cListItem("Job Code", cEnumB.Breakout.JobCode))
		
		'Job Class
		lb_AddItem = True
		For	Each lo_Breakout In mo_BreakoutAL
			If lo_Breakout.Breakout = cEnumB.Breakout.JobClass And lo_Breakout.Status = cEnum.Status.Active Then
				lb_AddItem = False
				Exit For
			End If
		Next lo_Breakout
		
		If lb_AddItem = True Then lstAvailable.Items.Add(New cListItem("Job Class", cEnumB.Breakout.JobClass))
		
		'Job Category
		lb_AddItem = True
		For	Each lo_Breakout In mo_BreakoutAL
			If lo_Breakout.Breakout = cEnumB.Breakout.JobCategory And lo_Breakout.Status = cEnum.Status.Active Then
				lb_AddItem = False
				Exit For
			End If
		Next lo_Breakout
		
		If lb_AddItem = True Then lstAvailable.Items.Add(New cListItem("Job Category", cEnumB.Breakout.JobCategory))
		
		'Set selected index if count > 0
		If lstAvailable.Items.Count = 0 Then
			' Disabled when every type is in use, because btnAdd_Click reads SelectedItem without
			' a null check.
			btnAdd.Enabled = False
		Else
			lstAvailable.SelectedIndex = 0
			btnAdd.Enabled = True
		End If
		
		'Fill current list
		lstBreakout.Items.Clear()
		lstBreakout.DisplayMember = "TabTitle"
		li_Index = 0
		' ListPosition is rewritten from array order over Active entries only, e.g. Active,
		' Removed, Active gives 0 and 1.
		For Each lo_Breakout In mo_BreakoutAL
			If lo_Breakout.Status = cEnum.Status.Active Then
				lo_Breakout.ListPosition = li_Index
				li_Index = li_Index + 1
				lstBreakout.Items.Add(lo_Breakout)
			End If
		Next lo_Breakout
		
		'Set selected index
		If lstBreakout.Items.Count = 0 Then
			btnRemove.Enabled = False
		Else
			lstBreakout.SelectedIndex = 0
			btnRemove.Enabled = True
		End If
		
	End Sub
	
	Private Sub btnAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAdd.Click
		'This adds to the list of breakouts
		
		Dim lo_Item As cListItem
		Dim lo_NewBreakout As clsRpBreakout
		
		lo_Item = CType(lstAvailable.SelectedItem, cListItem)
		
		' New entries are Independant family and use the controller's Identifier; the type comes
		' from the chosen cListItem's Id.
		lo_NewBreakout = New clsRpBreakout(cEnumB.BreakoutFamily.Independant, go_RpController.Identifier, CType(lo_Item.Id, cEnumB.Breakout))
		' This value is short-lived, since Fill renumbers ListPosition from array order, which
		' puts the new entry last.
		lo_NewBreakout.ListPosition = lstBreakout.Items.Count + 1
		
		mi_MaxIndex = mi_MaxIndex + 1 'Remember value to always track non-dynamic id
		lo_NewBreakout.Index = mi_MaxIndex
		
		lo_NewBreakout.Status = cEnum.Status.Active 'Added for 00
		
		mo_BreakoutAL.Add(lo_NewBreakout)
		
		'Fill
		Fill()
		
	End Sub
	
	''' <summary>
	''' Moves the selected entry up one place in lstBreakout, PullList carries that order into the
	''' array, and Fill rebuilds from the array. It beeps at the top.
	''' </summary>
	Private Sub rptUp_Fire() Handles rptUp.Click
		'New Position
		Dim li_NewPosition As Integer = lstBreakout.SelectedIndex
		Dim lo_Breakout As clsRpBreakout
		
		If li_NewPosition < 0 Then
			Exit Sub
		End If
		
		'get object
		lo_Breakout = CType(lstBreakout.Items.Item(lstBreakout.SelectedIndex), clsRpBreakout)
		
		'Move up
		li_NewPosition = li_NewPosition - 1
		If li_NewPosition >= 0 Then
			lstBreakout.Items.RemoveAt(lstBreakout.SelectedIndex)
			lstBreakout.Items.Insert(li_NewPosition, lo_Breakout)
			
			PullList()
			Fill()
			' Fill selects index 0, so the moved entry is selected again here.
			lstBreakout.SelectedIndex = li_NewPosition
		Else
			Beep()
		End If
		
	End Sub
	
	''' <summary>
	''' Mirror of rptUp_Fire, moving down and beeping at the last row.
	''' </summary>
	Private Sub rptDown_Fire() Handles rptDown.Click
		Dim li_NewPosition As Integer = lstBreakout.SelectedIndex
		Dim lo_Breakout As clsRpBreakout
		
		If li_NewPosition < 0 Then
			Exit Sub
		End If
		
		'Get object
		lo_Breakout = CType(lstBreakout.Items.Item(lstBreakout.SelectedIndex), clsRpBreakout)
		
		'Move down
		li_NewPosition = li_NewPosition + 1
		If li_NewPosition <= lstBreakout.Items.Count - 1 Then
			lstBreakout.Items.RemoveAt(lstBreakout.SelectedIndex)
			lstBreakout.Items.Insert(li_NewPosition, lo_Breakout)
			
			PullList()
			Fill()
			lstBreakout.SelectedIndex = li_NewPosition
		Else
			Beep()
		End If
		
	End Sub
	
	''' <summary>
	''' Walks lstBreakout in display order, finds the Active array entry with the same Index and
	''' gives it the next ListPosition from 0. The Sort at the end uses the elements' own
	''' IComparable implementation, and Fill then lists entries in that array order. Removed entries
	''' keep their old ListPosition.
	''' </summary>
	Private Sub PullList()
		Dim li_Index As Integer
		Dim li_ListPosition As Integer = 0
		Dim lo_Breakout As clsRpBreakout
		Dim li_Count As Integer
		Dim li_BreakoutIndex As Integer
		For li_Index = 0 To lstBreakout.Items.Count - 1
			li_BreakoutIndex = CType(lstBreakout.Items.Item(li_Index), clsRpBreakout).Index
			' we need to be sure that we're updating both Index values,
			' both the one in the breakout list as well as the one in the array list
			For	li_Count = 0 To mo_BreakoutAL.Count - 1
				lo_Breakout = CType(mo_BreakoutAL.Item(li_Count), clsRpBreakout)
				If lo_Breakout.Index = li_BreakoutIndex And lo_Breakout.Status = cEnum.Status.Active Then
					lo_Breakout.ListPosition = li_ListPosition
					li_ListPosition = li_ListPosition + 1
					mo_BreakoutAL.Item(li_Count) = lo_Breakout
					Exit For
				End If
			Next li_Count
		Next li_Index
		' now sort
		mo_BreakoutAL.Sort()
	End Sub
	
	''' <summary>
	''' Removed entries go back too, so the controller receives their Removed status along with the
	''' active ones.
	''' </summary>
	Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
		Dim lo_Breakout As clsRpBreakout
		
		go_RpController.BreakoutAL.Clear()
		For	Each lo_Breakout In mo_BreakoutAL
			go_RpController.BreakoutAL.Add(lo_Breakout)
		Next lo_Breakout
		
		
		Me.Close()
		
	End Sub
	
	''' <summary>
	''' Needs a selected item; btnRemove is disabled when lstBreakout is empty. Matching is by
	''' Index, which stays the same even after a reorder.
	''' </summary>
	Private Sub btnRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnRemove.Click
		'This removes it from the current list
		
		Dim li_Index As Integer = CType(lstBreakout.SelectedItem, clsRpBreakout).Index
		Dim lo_Breakout As clsRpBreakout
		
		'Find object with index and mark as removed
		For	Each lo_Breakout In mo_BreakoutAL
			If lo_Breakout.Index = li_Index Then
				' The entry stays in the array marked Removed, so Fill drops it from lstBreakout
				' and offers its type again.
				lo_Breakout.Status = cEnum.Status.Removed
			End If
		Next lo_Breakout
		
		'Fill
		Fill()
		
	End Sub
	
	Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub
	
	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Set so the form's default help handling does not also run.
		hlpevent.Handled = True
		ShowHelp()
	End Sub
	
	''' <summary>
	''' The help topic depends on the program mode, in the same way as the Employee or Recipient
	''' choice in Fill.
	''' </summary>
	Private Sub ShowHelp()
		If go_Program.ProgramMode = cEnum.ProgramMode.Checking Then
			cGenB.ShowHelpTopic(fMain, "RpDP_Setup")
		Else
			cGenB.ShowHelpTopic(fMain, "RpDP1099_Setup")
		End If 
	End Sub
End Class
