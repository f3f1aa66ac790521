Option Strict Off
Option Explicit On

Partial Public Class frmRpMN_Management_Setup_1099
	Inherits System.Windows.Forms.Form
	
#Region " DRAG AND DROP EVENTS "
	
	
	Private Sub lst_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstCmp.MouseDown, lstMan.MouseDown, lstTax.MouseDown, lstDed.MouseDown
		'---fires on MouseDown event of a listbox---
		'---set the starting point for dragging---
		Dim li_Index As Integer
		Dim loDO As DataObject
		Dim loLst As ListBox = sender
		Dim loDP As New System.Drawing.Point(e.X, e.Y)
		
        ' IndexFromPoint gives -1 when the click is not on an item, so no drag starts.
        li_Index = loLst.IndexFromPoint(loDP)
		If li_Index >= 0 Then
			
			loLst.SetSelected(li_Index, True)
			mi_MaxIndex = mi_MaxIndex + 1
			
            Dim loSelect As clsRpItem
			loSelect = loLst.Items.Item(li_Index)
			
			Dim loRpi As New clsRpItem
            loRpi.Abbreviation = loSelect.Abbreviation
            loRpi.Family = loSelect.Family
            loRpi.IdItem = loSelect.IdItem
            loRpi.RpIdentifier = go_RpController.Identifier
            loRpi.Index = mi_MaxIndex
            loRpi.Status = RenbeTix.Support.cEnum.Status.Changed
			
			' The payload is a new item, not the list entry, so setting line and column on drop
			' leaves the list untouched.
			loDO = New DataObject(RpItemFormat.Name, loRpi)
			
			'"Allows the list to drag the selected item"
			loLst.DoDragDrop(loDO, DragDropEffects.Copy)
		End If
	End Sub
	
	Private Sub DropBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles _
	drp00.DragDrop, drp01.DragDrop, drp02.DragDrop, _
	drp03.DragDrop, drp04.DragDrop, drp05.DragDrop, _
	drp06.DragDrop, drp07.DragDrop, drp08.DragDrop, _
	drp09.DragDrop, drp10.DragDrop, drp11.DragDrop, _
	drp12.DragDrop, drp13.DragDrop, drp14.DragDrop, _
	drp15.DragDrop, drp16.DragDrop, drp17.DragDrop, _
	drp18.DragDrop, drp19.DragDrop, drp20.DragDrop, _
	drp21.DragDrop, drp22.DragDrop, drp23.DragDrop, _
	drp24.DragDrop, drp25.DragDrop, drp26.DragDrop, _
	drp27.DragDrop, drp28.DragDrop, drp29.DragDrop, _
	drp30.DragDrop, drp31.DragDrop, drp32.DragDrop, _
	drp33.DragDrop, drp34.DragDrop, drp35.DragDrop
		
        Dim rpi As New clsRpItem
		Dim drp As RenbeTix.Controls.DropBox = sender
		
		'---NOT'S THE WAY I LIKE TO DO THINGS1, HAD TO HACK------------------------------
		
		For Each rpi In go_RpController.RpItemAL
			' Marks the item currently shown in this box deleted. FillDropBoxes only places
			' New_ items, so this is what lets the dropped item replace it.
			If rpi.Index = drp.RpItem.Index Then
                rpi.Status = RenbeTix.Support.cEnum.Status.eDeleted
				Exit For
			End If
		Next
		'---------------------------------------------------------------------------------
		
        rpi = e.Data.GetData(RpItemFormat.Name)
		
		rpi.LinNumber = drp.LinNumber
		rpi.ColNumber = drp.ColNumber
        ' New_ is the status FillDropBoxes looks for, so this is what makes the item appear in a
        ' box.
        rpi.Status = RenbeTix.Support.cEnum.Status.New_
		rpi.RpIdentifier = go_RpController.Identifier
		
		go_RpController.RpItemAL.Add(rpi)
		FillDropBoxes()
		
	End Sub
	
	Private Sub DragBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles _
	drp00.DragEnter, drp01.DragEnter, drp02.DragEnter, _
	drp03.DragEnter, drp04.DragEnter, drp05.DragEnter, _
	drp06.DragEnter, drp07.DragEnter, drp08.DragEnter, _
	drp09.DragEnter, drp10.DragEnter, drp11.DragEnter, _
	drp12.DragEnter, drp13.DragEnter, drp14.DragEnter, _
	drp15.DragEnter, drp16.DragEnter, drp17.DragEnter, _
	drp18.DragEnter, drp19.DragEnter, drp20.DragEnter, _
	drp21.DragEnter, drp22.DragEnter, drp23.DragEnter, _
	drp24.DragEnter, drp25.DragEnter, drp26.DragEnter, _
	drp27.DragEnter, drp28.DragEnter, drp29.DragEnter, _
	drp30.DragEnter, drp31.DragEnter, drp32.DragEnter, _
	drp33.DragEnter, drp34.DragEnter, drp35.DragEnter
		
		If e.Data.GetDataPresent(RpItemFormat.Name) Then
			e.Effect = DragDropEffects.Copy
		Else
			e.Effect = DragDropEffects.None
		End If
	End Sub
	
	Private Sub DragBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
	drp00.MouseDown, drp01.MouseDown, drp02.MouseDown, _
	drp03.MouseDown, drp04.MouseDown, drp05.MouseDown, _
	drp06.MouseDown, drp07.MouseDown, drp08.MouseDown, _
	drp09.MouseDown, drp10.MouseDown, drp11.MouseDown, _
	drp12.MouseDown, drp13.MouseDown, drp14.MouseDown, _
	drp15.MouseDown, drp16.MouseDown, drp17.MouseDown, _
	drp18.MouseDown, drp19.MouseDown, drp20.MouseDown, _
	drp21.MouseDown, drp22.MouseDown, drp23.MouseDown, _
	drp24.MouseDown, drp25.MouseDown, drp26.MouseDown, _
	drp27.MouseDown, drp28.MouseDown, drp29.MouseDown, _
	drp30.MouseDown, drp31.MouseDown, drp32.MouseDown, _
	drp33.MouseDown, drp34.MouseDown, drp35.MouseDown
		
		'---fires on MouseDown event from a DragBox---
		Dim loDP As RenbeTix.Controls.DropBox = sender
		
		'---an empty box holds a blank item that is not in the list; nothing to drag---
		If Not go_RpController.RpItemAL.Contains(loDP.RpItem) Then Exit Sub
		
		'---need an index bump---
		mi_MaxIndex = mi_MaxIndex + 1
		
        Dim loRpExist As clsRpItem
        Dim loRpClon As New clsRpItem
		
		loRpClon.Family = loDP.RpItem.Family
		loRpClon.IdItem = loDP.RpItem.IdItem
		loRpClon.Title = loDP.RpItem.Title
		loRpClon.Abbreviation = loDP.RpItem.Abbreviation
		loRpClon.RpIdentifier = go_RpController.Identifier
		loRpClon.Index = mi_MaxIndex
        loRpClon.Status = RenbeTix.Support.cEnum.Status.Changed
		
		'---NOT'S THE WAY I LIKE TO DO THINGS1, HAD TO HACK------------------------------
		
		For Each loRpExist In go_RpController.RpItemAL
			' The original is marked deleted so it drops out at the next refill. If the drag ends
			' outside any box, nothing re-adds it, so the item is removed from the layout.
			If loRpExist.Index = loDP.RpItem.Index Then
                loRpExist.Status = RenbeTix.Support.cEnum.Status.eDeleted
				Exit For
			End If
		Next
		'---------------------------------------------------------------------------------
		
		'---set the DragBox item to a new blank one---
		loDP.RpItem = New clsRpItem
		
        Dim loDO As DataObject = New DataObject(RpItemFormat.Name, loRpClon)
		
		'---this allows the list to drag the selected item---
		loDP.DoDragDrop(loDO, DragDropEffects.Copy)
		
	End Sub
	
	Private Sub FillDropBoxes()
		
		'--- blanket all boxes---
		Dim crt_ctlObject As Control
		
		For Each crt_ctlObject In pnlIn.Controls
			If TypeOf crt_ctlObject Is RenbeTix.Controls.DropBox Then
				' Every box is blanked first, so a box whose item was marked Changed ends up empty
				' rather than keeping its old item.
				CType(crt_ctlObject, RenbeTix.Controls.DropBox).RpItem = New clsRpItem
			End If
		Next
		
        Dim loRpItem As clsRpItem
		For Each loRpItem In go_RpController.RpItemAL
			If loRpItem.Status = RenbeTix.Support.cEnum.Status.New_ Then
				For Each crt_ctlObject In pnlIn.Controls
					If TypeOf crt_ctlObject Is RenbeTix.Controls.DropBox Then
						' Boxes are matched on ColNumber only. Items are appended to RpItemAL, so
						' the most recent New_ item for a column is the one left showing.
						If CType(crt_ctlObject, RenbeTix.Controls.DropBox).ColNumber = loRpItem.ColNumber Then
							CType(crt_ctlObject, RenbeTix.Controls.DropBox).RpItem = loRpItem
						End If
					End If
				Next
			End If
		Next
	End Sub
	
	
#End Region
	
	
#Region " ENTER/EXIT FIELDS "
	
	
	Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
	txtButton.KeyPress, txtTitle.KeyPress, chkActive.KeyPress, _
	chkInactive.KeyPress, nudColumns.KeyPress, _
	cboSort.KeyPress, lstMan.KeyPress, lstTax.KeyPress, lstDed.KeyPress, lstCmp.KeyPress
		
		' Character 13 is Enter. Handled stops the key from also reaching the control.
		If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
			SendKeys.Send("{TAB}")
			e.Handled = True
		End If
	End Sub
	
	Private Sub Control_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating, txtButton.Validating
		
		If go_User.Setting_AutoCapitals Then
            ' Runs on Validating, so the text is rewritten as focus leaves the field.
            CType(sender, TextBox).Text = Support.cGenB.ProperNoun(CType(sender, TextBox).Text)
		End If
	End Sub
	
#End Region
	
End Class
