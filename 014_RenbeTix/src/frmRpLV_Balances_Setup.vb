Option Explicit On
Option Strict On

Imports RenbeTix.Support

''' <summary>
''' Setup dialog for the leave balances report. It replaces go_RpController on load and edits that
''' controller's items and layout; only OK writes them to the database.
''' </summary>
Public Class frmRpLV_Balances_Setup
    Inherits System.Windows.Forms.Form

#Region " Variables "

    ' Local
    Private mb_Active As Boolean = False
    Private mi_MaxIndex As Integer
    ''' <summary>
    ''' Both drag sources and DropBox_DragDrop must use this same format name, or GetData returns
    ''' Nothing.
    ''' </summary>
    Private RpItemFormat As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")

#End Region

#Region "  Form Event Procedures "

    Private Sub frmRpLV_Balances_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim l_Cmd As New OleDb.OleDbCommand
        Dim l_Rs As OleDb.OleDbDataReader
        Dim l_RpItem As clsRpItem

        ' Initialize cmd object
        l_Cmd.Connection = go_Company.Connection

        ' Get a new instance of the report controller
        go_RpController = New clsRpController(cEnumR.RpIdentifier.LV_Balances, "**", 0, Nothing)
        ' The spinner also counts the fixed Employee column, so it shows one more than the stored
        ' ColumnsPerPage. A stored 3 shows as 4 and enables drp01 to drp03; btnOK subtracts the 1
        ' again.
        nudColumns.Value = go_RpController.ColumnsPerPage + 1
        ' Any nonzero MiscIntA checks the box; btnOK writes back only 0 or 1.
        If go_RpController.MiscIntA = 0 Then
            chkInSetup.Checked = False
        Else
            chkInSetup.Checked = True
        End If
        If go_RpController.MiscIntB = 0 Then
            chkInactive.Checked = False
        Else
            chkInactive.Checked = True
        End If

        ' Setting nudColumns.Value above raises ValueChanged while mb_Active is still False, so
        ' SetDropBoxes is skipped there and run once here.
        mb_Active = True
        SetDropBoxes()

        '== Fill the list box with leave types ==

        ' Read all lv leave types into the listbox
        l_Cmd.CommandText = "SELECT Id, Title, ShortTitle FROM aCoLv" & _
        " WHERE Status = " & CStr(cEnumO.Status.Active) & _
                                " AND RecordType <> " & CStr(cEnumO.LvRecordType.PermanentHidden) & _
                                " ORDER BY ListPosition"

        ' Only active leave types other than supervisor records are listed, in ListPosition order;
        ' the query is built only from enum values.
        l_Rs = l_Cmd.ExecuteReader
        lstLv.Items.Clear()
        lstLv.DisplayMember = "Title"

        While l_Rs.Read
            l_RpItem = New clsRpItem
            l_RpItem.Title = CType(l_Rs("Title"), String)
            l_RpItem.Abbreviation = CType(l_Rs("ShortTitle"), String)
            l_RpItem.Family = cEnumB.RpItemFamily.Employee
            ' The conversion throws for an Id outside the Int16 range.
            l_RpItem.IdItem = CType(l_Rs("Id"), Int16)
            lstLv.Items.Add(l_RpItem)
        End While
        l_Rs.Close()

        ' Get the report's items
        go_RpController.FillRpItems(True)

        ' Maximum index for unique index per item
        mi_MaxIndex = 100

        ' Fill drop boxes
        Me.FillDropBoxes()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim lb_Changed As Boolean = False
        Dim lrp_Item As clsRpItem

        ' First verify that no items fall outside the column limits
        For Each lrp_Item In go_RpController.RpItemAL
            ' ColNumber is compared with the last usable column. With the spinner at 4, items in
            ' columns 4 to 11 are outside.
            If lrp_Item.Status = cEnum.Status.Active AndAlso lrp_Item.ColNumber > CType(nudColumns.Value, Integer) - 1 Then
                lb_Changed = True
                Exit For
            End If
        Next lrp_Item


        ' Delete any item that falls outside the limits
        If lb_Changed Then

            ' Confirm deleting operation
            If MessageBox.Show("Some report items are located outside the column limits.  These items must either be deleted or moved to locations inside the limits.  Do you want to delete these items?", "Invalid Item Location", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                ' Answering No leaves the dialog open and saves nothing, so the user can move the
                ' items back inside the limits.
                Exit Sub
            End If

            ' Mark item as deleted
            For Each lrp_Item In go_RpController.RpItemAL
                If lrp_Item.ColNumber > CType(nudColumns.Value, Integer) - 1 Then
                    ' Items are only marked Deleted and never removed from RpItemAL; FillDropBoxes
                    ' shows Active items only.
                    lrp_Item.Status = cEnum.Status.Deleted
                End If
            Next lrp_Item

        End If

        ' Then update the layout informations
        go_RpController.ColumnsPerPage = CType(nudColumns.Value, Integer) - 1

        ' MiscIntA holds the set-up filter and MiscIntB the inactive filter, each as 1 or 0.
        If chkInSetup.Checked Then
            go_RpController.MiscIntA = 1
        Else
            go_RpController.MiscIntA = 0
        End If
        If chkInactive.Checked Then
            go_RpController.MiscIntB = 1
        Else
            go_RpController.MiscIntB = 0
        End If
        ' Save changes to database
        go_RpController.Save()

        ' Close form
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        ' Remove all items from current RpItemAl 
        Dim lrp_Item As clsRpItem

        For Each lrp_Item In go_RpController.RpItemAL
            ' Clear marks every item Deleted without saving; the change reaches the database only
            ' when OK calls Save.
            lrp_Item.Status = cEnum.Status.Deleted
        Next lrp_Item

        ' Clear any content from drop boxes by calling
        ' FillDropBoxes 
        Me.FillDropBoxes()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Nothing is saved; marks made on go_RpController's items stay in memory only.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub lst_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstLv.MouseDown

        ' If a word is selected in a list box, initiate a drag and drop operation
        Dim l_Idx As Integer
        Dim l_lst As ListBox = CType(sender, ListBox)
        Dim lrp_Original, lrp_New As clsRpItem
        Dim lab_Data As DataObject

        ' Get the index of the word nearest the mouse pointer
        l_Idx = l_lst.IndexFromPoint(New Point(e.X, e.Y))
        ' IndexFromPoint returns a negative value over empty space, so only a click on an entry
        ' starts a drag.
        If l_Idx >= 0 Then

            ' Select the word
            l_lst.SetSelected(l_Idx, True)

            ' Increment index for unique index per item
            mi_MaxIndex = mi_MaxIndex + 1

            ' Initiate the drag and drop operation with a clsRpItem structure with identifier in index
            lrp_Original = CType(l_lst.Items(l_Idx), clsRpItem)
            lrp_New = New clsRpItem
            lrp_New.Title = lrp_Original.Title
            lrp_New.Abbreviation = lrp_Original.Abbreviation
            lrp_New.Family = lrp_Original.Family
            lrp_New.IdItem = lrp_Original.IdItem
            lrp_New.RpIdentifier = go_RpController.Identifier
            ' Each drag gets the next number above 100, so two items dragged from the same leave
            ' type still differ. DropBox_DragDrop and DragBox_MouseDown find the item a box holds
            ' by Index only.
            lrp_New.Index = mi_MaxIndex
            ' The copy carries Deleted status and is not in RpItemAL; it becomes Active and is
            ' added only when DropBox_DragDrop receives it.
            lrp_New.Status = cEnum.Status.Deleted

            ' Create the DataObject
            lab_Data = New DataObject(RpItemFormat.Name, lrp_New)

            ' Start the drag/drop operation
            l_lst.DoDragDrop(lab_Data, DragDropEffects.Copy)

        End If

    End Sub

    Private Sub DropBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp01.DragDrop, drp02.DragDrop, drp03.DragDrop, drp04.DragDrop, drp05.DragDrop, drp06.DragDrop, drp07.DragDrop, drp08.DragDrop, drp09.DragDrop, drp010.DragDrop, drp011.DragDrop

        ' When an item containing a relevant format is dropped on a drop box, 
        ' build a clsRpItem structure with a complete entry (line, column, status, etc.)
        ' and add it to the collection of fïxed items.  Refill the drop boxes
        ' to show any change in status.

        Dim lrp_Item As New clsRpItem
        Dim ldrp_DropBox As RenbeTix.Controls.DropBox = CType(sender, RenbeTix.Controls.DropBox)

        ' Ignore data that does not carry a report item
        If Not e.Data.GetDataPresent(RpItemFormat.Name) Then Exit Sub

        ' First find the existing report item stored into the datopbox and
        ' delete it from the list
        For Each lrp_Item In go_RpController.RpItemAL
            ' Marking the item already shown in the target box as Deleted keeps one Active item
            ' per column.
            If lrp_Item.Index = ldrp_DropBox.RpItem.Index Then
                lrp_Item.Status = cEnum.Status.Deleted
                Exit For
            End If
        Next lrp_Item

        ' Retrieve the dropped item
        lrp_Item = CType(e.Data.GetData(RpItemFormat.Name), clsRpItem)

        ' Store additional informations
        lrp_Item.LinNumber = ldrp_DropBox.LinNumber
        lrp_Item.ColNumber = ldrp_DropBox.ColNumber
        lrp_Item.Status = cEnum.Status.Active
        lrp_Item.RpIdentifier = go_RpController.Identifier

        ' Add item to the list
        go_RpController.RpItemAL.Add(lrp_Item)

        ' And refill the drop text boxes
        Me.FillDropBoxes()

    End Sub

    Private Sub DragBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp01.DragEnter, drp02.DragEnter, drp03.DragEnter, drp04.DragEnter, drp05.DragEnter, drp06.DragEnter, drp07.DragEnter, drp08.DragEnter, drp09.DragEnter, drp010.DragEnter, drp011.DragEnter
        ' Any drag is accepted here; only boxes within the page limit reach this handler.
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub DragBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles drp01.MouseDown, drp02.MouseDown, drp03.MouseDown, drp04.MouseDown, drp05.MouseDown, drp06.MouseDown, drp07.MouseDown, drp08.MouseDown, drp09.MouseDown, drp010.MouseDown, drp011.MouseDown

        ' When an item in a drop box is selected, initiate a new drag and drop operation.
        ' To do this, first build a clsRpItem structure with a new instance of the selected item 
        ' and a deleted status.  At the same time, mark the drom box item as deleted (to be restored
        ' if the drag and drop operation cancels.

        Dim ldrp_DropBox As RenbeTix.Controls.DropBox = CType(sender, RenbeTix.Controls.DropBox)
        Dim lrp_Original, lrp_New As clsRpItem
        Dim lab_Data As DataObject

        ' An empty box holds a blank item that is not in the report's list; there is nothing to drag
        If Not go_RpController.RpItemAL.Contains(ldrp_DropBox.RpItem) Then Exit Sub

        ' Increment index to uniquely identify item
        mi_MaxIndex = mi_MaxIndex + 1

        ' Build the DataObject containing the item to drop
        lrp_New = New clsRpItem
        lrp_New.Family = ldrp_DropBox.RpItem.Family
        lrp_New.IdItem = ldrp_DropBox.RpItem.IdItem
        lrp_New.Title = ldrp_DropBox.RpItem.Title
        lrp_New.Abbreviation = ldrp_DropBox.RpItem.Abbreviation
        lrp_New.RpIdentifier = go_RpController.Identifier
        lrp_New.Index = mi_MaxIndex
        lrp_New.Status = cEnum.Status.Deleted

        ' And delete the original 
        For Each lrp_Original In go_RpController.RpItemAL
            If lrp_Original.Index = ldrp_DropBox.RpItem.Index Then
                lrp_Original.Status = cEnum.Status.Deleted
                Exit For
            End If
        Next lrp_Original

        ' "Cancel" contents from the drop box
        ldrp_DropBox.RpItem = New clsRpItem

        ' Create the DataObject to pass
        lab_Data = New DataObject(RpItemFormat.Name, lrp_New)

        ' Start the drag/drop operation
        ldrp_DropBox.DoDragDrop(lab_Data, DragDropEffects.Copy)

    End Sub

#Region " Private sub SetDropBoxes "

    Private Sub SetDropBoxes()

        Dim l_Idx As Integer
        Dim lb_Values(11) As Boolean
        Dim li_LastColumn As Integer
        Dim lc_Color(11) As Color

        ' Skips calls raised by ValueChanged before Load has set the stored column count.
        If Not mb_Active Then Exit Sub

        ' Get last enabled column
        li_LastColumn = CType(nudColumns.Value, Integer) - 1
        ' Based on the number of enabled columns, set the enabled state
        ' and the background color for all drop boxes
        For l_Idx = 0 To 11
            ' Index 0 stands for the Employee column and is never applied to a box; slots 1 to 11
            ' map to drp01 to drp011.
            If l_Idx <= li_LastColumn Then
                lb_Values(l_Idx) = True
                lc_Color(l_Idx) = Color.FromKnownColor(KnownColor.Window)
            Else
                lb_Values(l_Idx) = False
                lc_Color(l_Idx) = Color.FromKnownColor(KnownColor.Control)
            End If
        Next l_Idx

        ' Set enabled values and background colors
        drp01.BackColor = lc_Color(1)
        ' With AllowDrop False, a box beyond the page limit raises no DragEnter or DragDrop, and
        ' the Control colour shows it as unusable.
        drp01.AllowDrop = lb_Values(1)
        drp02.BackColor = lc_Color(2)
        drp02.AllowDrop = lb_Values(2)
        drp03.BackColor = lc_Color(3)
        drp03.AllowDrop = lb_Values(3)
        drp04.BackColor = lc_Color(4)
        drp04.AllowDrop = lb_Values(4)
        drp05.BackColor = lc_Color(5)
        drp05.AllowDrop = lb_Values(5)
        drp06.BackColor = lc_Color(6)
        drp06.AllowDrop = lb_Values(6)
        drp07.BackColor = lc_Color(7)
        drp07.AllowDrop = lb_Values(7)
        drp08.BackColor = lc_Color(8)
        drp08.AllowDrop = lb_Values(8)
        drp09.BackColor = lc_Color(9)
        drp09.AllowDrop = lb_Values(9)
        drp010.BackColor = lc_Color(10)
        drp010.AllowDrop = lb_Values(10)
        drp011.BackColor = lc_Color(11)
        drp011.AllowDrop = lb_Values(11)

    End Sub

#End Region

    Private Sub nudLines_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudColumns.ValueChanged

        SetDropBoxes()
    End Sub

    Private Sub FillDropBoxes()

        ' Refills the drop boxes based on the values currently contained in the report items.

        Dim lc_Ctrl As Control
        Dim lrp_RpItem As clsRpItem

        ' First reset all drop boxes
        For Each lc_Ctrl In Me.Controls
            If TypeOf lc_Ctrl Is RenbeTix.Controls.DropBox Then
                CType(lc_Ctrl, RenbeTix.Controls.DropBox).RpItem = New clsRpItem
            End If
        Next lc_Ctrl

        ' Then set drop boxes from report item list
        For Each lrp_RpItem In go_RpController.RpItemAL
            ' Restrict only on Active status items
            If lrp_RpItem.Status = cEnum.Status.Active Then
                ' Put item into correct drop box
                For Each lc_Ctrl In Me.Controls
                    ' If two Active items share a column, the box shows the later one in RpItemAL.
                    If TypeOf lc_Ctrl Is RenbeTix.Controls.DropBox AndAlso CType(lc_Ctrl, RenbeTix.Controls.DropBox).ColNumber = lrp_RpItem.ColNumber Then
                        CType(lc_Ctrl, RenbeTix.Controls.DropBox).RpItem = lrp_RpItem
                    End If
                Next lc_Ctrl
            End If
        Next lrp_RpItem

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Marking the event handled stops the default help behaviour, and the same topic as the Help
    ''' button is shown.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        'Prevent Windows (in Design or User mode) from showing the "What is this"
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "RpLV_Balances_Setup")
    End Sub

#End Region

End Class
