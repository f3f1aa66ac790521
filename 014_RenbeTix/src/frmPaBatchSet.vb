Imports RenbeTix.Support

Public Class frmPaBatchSet

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	Private mi_MaxIndex As Integer
	Private RpItemFormat As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")

	''' <summary>
	''' Every close, by OK, Cancel or the window frame, pops the stack once.
	''' </summary>
	Private Sub frmPyBatchSet_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

		' This removes the Form from the form stack before the form Close is allowed to occur.

		go_FormStack.Pop()

	End Sub

	Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

		' "Cancel" is pressed.  Unload the form.

		Me.DialogResult = DialogResult.Cancel
		Me.Close()

	End Sub

	Private Sub frmPaBatchSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		Dim yc_Item As clsRpItem
		Dim yc_Reader As OleDb.OleDbDataReader
		Dim yc_Command As New OleDb.OleDbCommand
		Dim yi_Calculation As Integer

		' ColumnsPerPage is stored as the count minus one. The spinner accepts only 1 to 12, so a
		' stored value outside 0 to 11 raises an error when it is assigned.
		System.Windows.Forms.Cursor.Current = Cursors.WaitCursor()

		' Set the number of columns per page according to the current setting.

		Me.nudColumns.Value = go_RpController.ColumnsPerPage + 1

		' Load the compensation dropbox.

		yc_Command.Connection = go_Company.Connection

		yc_Command.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoCmp " & _
														 "WHERE Status = " & cEnum.Status.Active & " " & _
														 "ORDER BY ListPosition"

		yc_Reader = yc_Command.ExecuteReader

		Me.lstCmp.Items.Clear()
		Me.lstCmp.DisplayMember = "Title"
		Me.lstCmpRate.Items.Clear()
		Me.lstCmpRate.DisplayMember = "Title"

		Do While yc_Reader.Read

			yc_Item = New clsRpItem
			yc_Item.Title = CStr(yc_Reader.Item("Title"))
			yi_Calculation = CInt(yc_Reader.Item("Calculation"))
			' Hours, Pieces and Sales items get the unit as a second heading line, in the sections
			' family. An abbreviation X of type Hours is shown as X, a new line, then Hours. All
			' other types print a single line as Amounts.
			Select Case yi_Calculation
				Case cEnumR.CmpTyp.Hours
					yc_Item.Abbreviation = CStr(yc_Reader.Item("Abbreviation")) & vbNewLine & "Hours"
					yc_Item.Family = cEnumB.RpItemFamily.sections
				Case cEnumR.CmpTyp.Pieces
					yc_Item.Abbreviation = CStr(yc_Reader.Item("Abbreviation")) & vbNewLine & "Pieces"
					yc_Item.Family = cEnumB.RpItemFamily.sections
				Case cEnumR.CmpTyp.Sales
					yc_Item.Abbreviation = CStr(yc_Reader.Item("Abbreviation")) & vbNewLine & "Sales"
					yc_Item.Family = cEnumB.RpItemFamily.sections
				Case Else
					yc_Item.Abbreviation = CStr(yc_Reader.Item("Abbreviation"))
					yc_Item.Family = cEnumB.RpItemFamily.Amounts
			End Select
			' Id must fit in a Short or CShort throws.
			yc_Item.IdItem = CShort(yc_Reader.Item("Id"))
			Me.lstCmp.Items.Add(yc_Item)

			' Each record gives two list entries with the same IdItem; the second one is the Rate
			' family.
			yc_Item = New clsRpItem
			yc_Item.Title = CStr(yc_Reader.Item("Title"))
			yc_Item.Abbreviation = CStr(yc_Reader.Item("Abbreviation")) & vbNewLine & "Rate"
			yc_Item.Family = cEnumB.RpItemFamily.Rates
			yc_Item.IdItem = CShort(yc_Reader.Item("Id"))
			Me.lstCmpRate.Items.Add(yc_Item)

		Loop

		' OleDb allows one open reader per connection, so each reader must be closed before the
		' command runs again.
		yc_Reader.Close()

		' Load the tax dropbox.

		yc_Command.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoTax " & _
		"WHERE TaxDed = " & cEnumR.TaxDed.Taxes & " AND Status = " & cEnum.Status.Active & " " & _
		"ORDER BY ListPosition"

		yc_Reader = yc_Command.ExecuteReader

		Me.lstTax.Items.Clear()
		Me.lstTax.DisplayMember = "Title"
		Me.lstTaxRate.Items.Clear()
		Me.lstTaxRate.DisplayMember = "Title"

		Do While yc_Reader.Read

			yc_Item = New clsRpItem
			yc_Item.Title = CStr(yc_Reader.Item("Title"))
			yc_Item.Abbreviation = CStr(yc_Reader.Item("Abbreviation"))
			yc_Item.Family = cEnumB.RpItemFamily.Taxes
			yc_Item.IdItem = CShort(yc_Reader.Item("Id"))
			Me.lstTax.Items.Add(yc_Item)

			yc_Item = New clsRpItem
			yc_Item.Title = CStr(yc_Reader.Item("Title"))
			yc_Item.Abbreviation = CStr(yc_Reader.Item("Abbreviation")) & vbNewLine & "Rate"
			yc_Item.Family = cEnumB.RpItemFamily.TaxRates
			yc_Item.IdItem = CShort(yc_Reader.Item("Id"))
			Me.lstTaxRate.Items.Add(yc_Item)

		Loop

		yc_Reader.Close()

		' Load the deduction dropbox.

		yc_Command.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoTax " & _
														 "WHERE TaxDed = " & cEnumR.TaxDed.Deductions & " AND Status = " & cEnum.Status.Active & " " & _
														 "ORDER BY ListPosition"

		yc_Reader = yc_Command.ExecuteReader

		Me.lstDed.Items.Clear()
		Me.lstDed.DisplayMember = "Title"
		Me.lstDedRate.Items.Clear()
		Me.lstDedRate.DisplayMember = "Title"

		Do While yc_Reader.Read

			yc_Item = New clsRpItem
			yc_Item.Title = CStr(yc_Reader.Item("Title"))
			yc_Item.Abbreviation = CStr(yc_Reader.Item("Abbreviation"))
			yc_Item.Family = cEnumB.RpItemFamily.Deductions
			yc_Item.IdItem = CShort(yc_Reader.Item("Id"))
			Me.lstDed.Items.Add(yc_Item)

			yc_Item = New clsRpItem
			yc_Item.Title = CStr(yc_Reader.Item("Title"))
			yc_Item.Abbreviation = CStr(yc_Reader.Item("Abbreviation")) & vbNewLine & "Rate"
			yc_Item.Family = cEnumB.RpItemFamily.DedRates
			yc_Item.IdItem = CShort(yc_Reader.Item("Id"))
			Me.lstDedRate.Items.Add(yc_Item)

		Loop

		yc_Reader.Close()

		' Fill the report item collection.

		go_RpController.FillRpItems(True)
		' Items created in this dialog get indexes from 101 upward. Removal finds an item by
		' Index, so each index must be unique in RpItemAL.
		mi_MaxIndex = 100

		' Fill the Dropboxes.

		FillDropBoxes()

		System.Windows.Forms.Cursor.Current = Cursors.Default()

	End Sub

	Private Sub SetDropBoxes()

		' This procedure sets the enabled/disabled properties of the dropboxes
		' according to the number of columns selected by the user and the number of
		' columns available to be selected.

		Dim y_AllowDrop(2, 11) As Boolean
		Dim yi_LastColumn As Integer
		Dim yi_FirstColumn As Integer
		Dim yi_Column As Integer
		Dim yi_Line As Integer
		Dim yc_BackColor(2, 11) As Color

		' Get the minimum and maximum column numbers.

		yi_LastColumn = CInt(Me.nudColumns.Value) - 1
		yi_FirstColumn = 0

		' Loop through each line and column to determine which drop boxes are available and which are not.

		For yi_Line = 0 To 2
			For yi_Column = 0 To 11
				If yi_Line <= yi_FirstColumn And yi_Column <= yi_LastColumn Then
					' The dropbox is enabled.
					y_AllowDrop(yi_Line, yi_Column) = True
					yc_BackColor(yi_Line, yi_Column) = Color.FromKnownColor(KnownColor.Window)
				Else
					' The dropbox is disabled.
					y_AllowDrop(yi_Line, yi_Column) = False
					yc_BackColor(yi_Line, yi_Column) = Color.FromKnownColor(KnownColor.Control)
				End If
			Next yi_Column
		Next yi_Line

		' Set the AllowDrop property of all dropboxes.

		Me.drp0.BackColor = yc_BackColor(0, 0)
		Me.drp0.AllowDrop = y_AllowDrop(0, 0)
		Me.drp1.BackColor = yc_BackColor(0, 1)
		Me.drp1.AllowDrop = y_AllowDrop(0, 1)
		Me.drp2.BackColor = yc_BackColor(0, 2)
		Me.drp2.AllowDrop = y_AllowDrop(0, 2)
		Me.drp3.BackColor = yc_BackColor(0, 3)
		Me.drp3.AllowDrop = y_AllowDrop(0, 3)
		Me.drp4.BackColor = yc_BackColor(0, 4)
		Me.drp4.AllowDrop = y_AllowDrop(0, 4)

		Me.drp5.BackColor = yc_BackColor(0, 5)
		Me.drp5.AllowDrop = y_AllowDrop(0, 5)
		Me.drp6.BackColor = yc_BackColor(0, 6)
		Me.drp6.AllowDrop = y_AllowDrop(0, 6)
		Me.drp7.BackColor = yc_BackColor(0, 7)
		Me.drp7.AllowDrop = y_AllowDrop(0, 7)
		Me.drp8.BackColor = yc_BackColor(0, 8)
		Me.drp8.AllowDrop = y_AllowDrop(0, 8)
		Me.drp9.BackColor = yc_BackColor(0, 9)
		Me.drp9.AllowDrop = y_AllowDrop(0, 9)
		Me.drp10.BackColor = yc_BackColor(0, 10)
		Me.drp10.AllowDrop = y_AllowDrop(0, 10)
		Me.drp11.BackColor = yc_BackColor(0, 11)
		Me.drp11.AllowDrop = y_AllowDrop(0, 11)

	End Sub

	Private Sub nudLines_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudColumns.ValueChanged

		' Box availability has to follow the column count, so disabled boxes refuse drops.
		Me.SetDropBoxes()

	End Sub

	Private Sub FillDropBoxes()

		' This procedure fills the drop boxes with their respective headings.

		Dim yc_Con As Control
		Dim yc_Item As clsRpItem

		' First, clear the rp items in all the drop boxes.

		For Each yc_Con In Me.Controls
			If TypeOf (yc_Con) Is Controls.DropBox Then
				DirectCast(yc_Con, Controls.DropBox).RpItem = New clsRpItem
			End If
		Next yc_Con

		' Assign each rp item object to a dropbox.

		For Each yc_Item In go_RpController.RpItemAL
			' This is an equality test, so items flagged Active Or Deleted are skipped and their
			' boxes stay empty.
			If yc_Item.Status = cEnum.Status.Active Then
				For Each yc_Con In Me.Controls
					If TypeOf (yc_Con) Is Controls.DropBox Then
						If DirectCast(yc_Con, Controls.DropBox).ColNumber = yc_Item.ColNumber Then
							DirectCast(yc_Con, Controls.DropBox).RpItem = yc_Item
						End If
					End If
				Next yc_Con
			End If
		Next yc_Item

	End Sub

	Private Sub lst_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
	Handles lstCmp.MouseDown, lstDed.MouseDown, lstTax.MouseDown, lstTaxRate.MouseDown, _
	lstCmpRate.MouseDown, lstDedRate.MouseDown

		' This event is executed when the user selects an item from the list boxes.

		Dim yc_Source As ListBox
		Dim yc_DragFrom, yc_DragTo As clsRpItem
		Dim yc_Data As DataObject
		Dim yi_SelectedIndex As Integer

		yc_Source = DirectCast(sender, ListBox)

		' Get the selected index from the mouse drop.

		yi_SelectedIndex = yc_Source.IndexFromPoint(New Point(e.X, e.Y))

		' Check if an item from the list is being dragged.

		If yi_SelectedIndex >= 0 Then

			' Set the selected listbox.

			yc_Source.SetSelected(yi_SelectedIndex, True)

			mi_MaxIndex = mi_MaxIndex + 1

			' Get the dragged item from the list box.

			yc_DragFrom = DirectCast(yc_Source.Items(yi_SelectedIndex), clsRpItem)

			' Create a new report item.

			yc_DragTo = New clsRpItem
			yc_DragTo.Abbreviation = yc_DragFrom.Abbreviation
			yc_DragTo.Family = yc_DragFrom.Family
			yc_DragTo.IdItem = yc_DragFrom.IdItem
			yc_DragTo.RpIdentifier = go_RpController.Identifier
			yc_DragTo.Index = mi_MaxIndex
			' The new item carries the Deleted flag until a drop box accepts it and sets it
			' Active. A drag that ends elsewhere never adds it to RpItemAL.
			yc_DragTo.Status = cEnum.Status.Active Or cEnum.Status.Deleted

			' Do the drag/drop.

			yc_Data = New DataObject(Me.RpItemFormat.Name, yc_DragTo)

			yc_Source.DoDragDrop(yc_Data, DragDropEffects.Copy)

		End If

	End Sub

	Private Sub DragBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp0.DragEnter, _
	drp1.DragEnter, drp2.DragEnter, drp3.DragEnter, drp4.DragEnter, drp5.DragEnter, drp6.DragEnter, _
	drp7.DragEnter, drp8.DragEnter, drp9.DragEnter, drp10.DragEnter, drp11.DragEnter

		' Only report items are accepted. Boxes with AllowDrop False never raise this event.
		If e.Data.GetDataPresent(Me.RpItemFormat.Name) Then
			e.Effect = DragDropEffects.Copy
		Else
			e.Effect = DragDropEffects.None
		End If

	End Sub

	Private Sub DropBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp0.DragDrop, _
	drp1.DragDrop, drp2.DragDrop, drp3.DragDrop, drp4.DragDrop, drp5.DragDrop, drp6.DragDrop, _
	drp7.DragDrop, drp8.DragDrop, drp9.DragDrop, drp10.DragDrop, drp11.DragDrop

		Dim yc_Item As New clsRpItem
		Dim yc_Target As Controls.DropBox

		' Get the target dropbox.

		yc_Target = DirectCast(sender, Controls.DropBox)

		' This markes the item currently in the dropbox as deleted.

		For Each yc_Item In go_RpController.RpItemAL
			If yc_Item.Index = yc_Target.RpItem.Index Then
				yc_Item.Status = cEnum.Status.Active Or cEnum.Status.Deleted
				Exit For
			End If
		Next yc_Item

		' Fill the dropbox with the new item.

		yc_Item = DirectCast(e.Data.GetData(Me.RpItemFormat.Name), clsRpItem)
		yc_Item.LinNumber = yc_Target.LinNumber
		yc_Item.ColNumber = yc_Target.ColNumber
		' Clearing the Deleted flag set when the drag began makes the item show up in
		' FillDropBoxes.
		yc_Item.Status = cEnum.Status.Active
		yc_Item.RpIdentifier = go_RpController.Identifier

		If Not go_RpController.RpItemAL.Contains(yc_Item) Then
			go_RpController.RpItemAL.Add(yc_Item)
		End If

		Me.FillDropBoxes()

	End Sub

	Private Sub DragBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles drp0.MouseDown, _
	drp1.MouseDown, drp2.MouseDown, drp3.MouseDown, drp4.MouseDown, drp5.MouseDown, drp6.MouseDown, _
	drp7.MouseDown, drp8.MouseDown, drp9.MouseDown, drp10.MouseDown, drp11.MouseDown

		Dim yc_DragTo As clsRpItem = Nothing
		Dim yc_Source As Controls.DropBox
		Dim yc_Data As DataObject

		yc_Source = DirectCast(sender, Controls.DropBox)

		' Remove record from the collection.

		For Each yc_DragTo In go_RpController.RpItemAL
			If yc_DragTo.Index = yc_Source.RpItem.Index Then
				yc_DragTo.Status = cEnum.Status.Active Or cEnum.Status.Deleted
				Exit For
			End If
		Next yc_DragTo

		If yc_DragTo Is Nothing OrElse yc_DragTo.Index <> yc_Source.RpItem.Index Then Exit Sub

		' Remove record from the dropbox.

		yc_Source.RpItem = New clsRpItem

		' Drag the item from the dropbox.

		yc_Data = New DataObject(Me.RpItemFormat.Name, yc_DragTo)

		yc_Source.DoDragDrop(yc_Data, DragDropEffects.Copy)

	End Sub

	Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

		' Run a check in order to prevent invalid locations for report items.

		Dim y_InvInfo As Boolean
		Dim yc_RpItem As clsRpItem

		y_InvInfo = False
		For Each yc_RpItem In go_RpController.RpItemAL
			' ColNumber is zero-based and the spinner holds a count, so with 6 columns any
			' ColNumber above 5 is out of range. Only active items are checked.
			If yc_RpItem.Status = cEnum.Status.Active AndAlso yc_RpItem.ColNumber > CInt(Me.nudColumns.Value) - 1 Then
				y_InvInfo = True
				Exit For
			End If
		Next yc_RpItem

		If y_InvInfo Then

			If MessageBox.Show(("Some items are located outside the column limit.  These items must " & _
								 "either be deleted or moved to locations inside the limits.  Do you want " & _
								 "to delete these items?"), "Invalid Item Location", MessageBoxButtons.YesNo, _
								 MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = DialogResult.No Then

				' Answering No leaves the dialog open with nothing saved.
				Exit Sub

			Else

				' Delete elements outside of the limit.

				For Each yc_RpItem In go_RpController.RpItemAL
					If yc_RpItem.ColNumber > CInt(nudColumns.Value) - 1 Then
						yc_RpItem.Status = cEnum.Status.Active Or cEnum.Status.Deleted
					End If
				Next yc_RpItem

			End If

		End If

		' Save the current setting.

		go_RpController.ColumnsPerPage = CInt(Me.nudColumns.Value) - 1
		go_RpController.Save()

		' Reloading after Save keeps the controller's collection matching what was stored.
		go_RpController.FillRpItems(True)

		' Unload the form.

		Me.DialogResult = DialogResult.OK
		Me.Close()

	End Sub

	Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click

		' This removes all items from the dropboxes.

		Dim yc_Item As clsRpItem

		' Remove all report items.

		For Each yc_Item In go_RpController.RpItemAL
			yc_Item.Status = cEnum.Status.Active Or cEnum.Status.Deleted
		Next yc_Item

		Me.FillDropBoxes()

	End Sub

	Private Sub lnkRpLayout_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRpLayout.LinkClicked

		Dim yc_Form As frmRpLayout

		' The layout dialog gets its own controller. OK, Clear and the drop
		' handlers keep working on the shared one.
		yc_Form = New frmRpLayout(New clsRpController(cEnumR.RpIdentifier.Payroll1099Custom, "**", 0, Nothing), False)
		yc_Form.ShowDialog()

	End Sub

	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

		Me.ShowHelp()

	End Sub

	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the event handled stops the default help handling, so only the topic is shown.
		hlpevent.Handled = True
		Me.ShowHelp()

	End Sub

	Private Sub ShowHelp()

		cGenB.ShowHelpTopic(fMain, "PaBatchSetup")

	End Sub
End Class
