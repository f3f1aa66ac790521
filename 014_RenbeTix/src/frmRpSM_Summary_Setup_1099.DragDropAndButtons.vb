' Runs the setup dialog for the 1099 summary report, where report items are placed on a 3-by-12
' grid of drop boxes by dragging them from five list boxes or from other boxes. Each drag carries
' a fresh clsRpItem copy with a new Index taken from mi_MaxIndex, in the custom RpItemFormat data
' format. A drop adds that copy to go_RpController.RpItemAL as active and flags the cell's
' previous occupant for deletion. Items are only flagged here, never removed from the list, and
' FillDropBoxes redraws the grid from the active ones. The up-down controls limit which cells
' accept drops, and OK checks those limits before writing the settings and calling Save.
Imports RenbeTix.Support

Partial Public Class frmRpSM_Summary_Setup_1099
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks that no live item lies beyond the current line and column limits, lets the user
    ''' delete any that do, then copies the form's values to go_RpController and saves.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim l_Response As Windows.Forms.DialogResult
        Dim l_RpItem As clsRpItem
        Dim l_CheckLocations As Boolean = False

        ' This first pass only detects the problem and skips items already flagged for deletion,
        ' so stale flagged items never trigger the prompt.
        For Each l_RpItem In go_RpController.RpItemAL
            If (l_RpItem.LinNumber > CInt(nudLines.Value) - 1 Or l_RpItem.ColNumber > CInt(nudColumns.Value) - 1) AndAlso _
                            l_RpItem.Status <> cEnum.Status.eMarkedForDeletion Then
                l_CheckLocations = True
                Exit For
            End If
        Next
        If l_CheckLocations Then
            Const cs_Message As String = "Some report items are located outside the row or column limits.  " & _
                                        "These items must either be deleted or moved to locations inside the limits.  Do you want to delete these items?"
            l_Response = MessageBox.Show(cs_Message, "Invalid Item Location", _
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            ' Answering No returns without saving or closing, leaving the user in the form to move
            ' the items.
            If l_Response = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ' The second pass flags every out-of-range item, whether or not it was already
            ' flagged.
            For Each l_RpItem In go_RpController.RpItemAL
                If (l_RpItem.LinNumber > CInt(nudLines.Value) - 1 Or l_RpItem.ColNumber > CInt(nudColumns.Value) - 1) Then
                    l_RpItem.Status = cEnum.Status.eMarkedForDeletion
                End If
            Next
        End If

        go_RpController.Title = txtTitle.Text
        go_RpController.ButtonText = txtButton.Text
        ' The limits are stored as zero-based maximum indexes, so nudLines = 3 saves LinesPerRow =
        ' 2, matching the LinNumber values 0..2 used by the drop boxes.
        go_RpController.LinesPerRow = CInt(nudLines.Value) - 1
        go_RpController.ColumnsPerPage = CInt(nudColumns.Value) - 1
        ' SelectedIndex is -1 when nothing is selected in the combo box, and that value is saved
        ' as is.
        go_RpController.MiscIntA = cboInclude.SelectedIndex
        go_RpController.Save()

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    ''' <summary>
    ''' Flags every item for deletion and redraws so the grid shows empty; nothing is saved until
    ''' OK.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Dim l_RpItem As clsRpItem

        For Each l_RpItem In go_RpController.RpItemAL
            l_RpItem.Status = cEnum.Status.eMarkedForDeletion
        Next

        FillDropBoxes()
    End Sub


    ''' <summary>
    ''' Cancel skips Save but does not undo status changes or additions already made to
    ''' go_RpController.RpItemAL by this form.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub


    ''' <summary>
    ''' Starts a drag from one of the item list boxes by packaging a new clsRpItem built from the
    ''' item under the mouse.
    ''' </summary>
    Private Sub lst_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstBox.MouseDown, _
                     lstCmp.MouseDown, lstMan.MouseDown, lstOther.MouseDown, lstTax.MouseDown
        Dim l_Index As Integer
        Dim l_ListBox As ListBox
        Dim lo_RpItem As clsRpItem
        Dim lo_RpUdtItem As clsRpItem
        Dim l_DataObject As DataObject

        l_ListBox = DirectCast(sender, ListBox)
        ' IndexFromPoint returns -1 when the click is not on an item, and then no drag starts.
        l_Index = l_ListBox.IndexFromPoint(e.X, e.Y)
        If l_Index >= 0 Then
            l_ListBox.SetSelected(l_Index, True)
            ' mi_MaxIndex is bumped before every drag, even one that is later abandoned, so each
            ' copy gets an Index no other item has; the drop and drag-out handlers find items by
            ' this Index.
            mi_MaxIndex += 1

            lo_RpItem = DirectCast(l_ListBox.Items(l_Index), clsRpItem)
            lo_RpUdtItem = New clsRpItem
            lo_RpUdtItem.Abbreviation = lo_RpItem.Abbreviation
            lo_RpUdtItem.Family = lo_RpItem.Family
            lo_RpUdtItem.IdItem = lo_RpItem.IdItem
            lo_RpUdtItem.RpIdentifier = go_RpController.Identifier
            lo_RpUdtItem.Index = mi_MaxIndex
            ' The copy is not in RpItemAL yet; only a drop sets it active and adds it, so a drag
            ' released outside the grid leaves the report unchanged.
            lo_RpUdtItem.Status = cEnum.Status.eMarkedForDeletion


            l_DataObject = New DataObject(RpItemFormat.Name, lo_RpUdtItem)
            l_ListBox.DoDragDrop(l_DataObject, DragDropEffects.Copy)
        End If
    End Sub


    ''' <summary>
    ''' Puts the dragged item into the target cell, replacing any item already there.
    ''' </summary>
    Private Sub DropBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp00.DragDrop, _
            drp010.DragDrop, drp011.DragDrop, drp01.DragDrop, drp02.DragDrop, drp03.DragDrop, drp04.DragDrop, drp05.DragDrop, _
            drp06.DragDrop, drp07.DragDrop, drp08.DragDrop, drp09.DragDrop, drp10.DragDrop, drp110.DragDrop, drp111.DragDrop, _
            drp11.DragDrop, drp12.DragDrop, drp13.DragDrop, drp14.DragDrop, drp15.DragDrop, drp16.DragDrop, _
            drp17.DragDrop, drp18.DragDrop, drp19.DragDrop, drp20.DragDrop, drp21.DragDrop, drp22.DragDrop, drp23.DragDrop, _
            drp24.DragDrop, drp25.DragDrop, drp26.DragDrop, drp27.DragDrop, drp28.DragDrop, drp29.DragDrop, _
            drp210.DragDrop, drp211.DragDrop
        Dim lo_RpUdtItem As New clsRpItem
        Dim lo_RpItem As clsRpItem
        Dim ao_DropBox As Controls.DropBox

        ao_DropBox = DirectCast(sender, Controls.DropBox)

        ' The cell's current occupant is found by Index and flagged rather than removed; an empty
        ' cell holds a blank clsRpItem set by FillDropBoxes.
        For Each lo_RpUdtItem In go_RpController.RpItemAL
            If lo_RpUdtItem.Index = ao_DropBox.RpItem.Index Then
                lo_RpUdtItem.Status = cEnum.Status.eMarkedForDeletion
                Exit For
            End If
        Next

        ' The dragged object is added itself, so its Index from mi_MaxIndex becomes the identity
        ' of the new entry.
        lo_RpItem = DirectCast(e.Data.GetData(RpItemFormat.Name), clsRpItem)
        lo_RpItem.LinNumber = ao_DropBox.LinNumber
        lo_RpItem.ColNumber = ao_DropBox.ColNumber
        lo_RpItem.Status = cEnum.Status.eActive
        lo_RpItem.RpIdentifier = go_RpController.Identifier
        go_RpController.RpItemAL.Add(lo_RpItem)

        ' The redraw assigns the new item to this cell and clears the flagged one.
        FillDropBoxes()
    End Sub


    ''' <summary>
    ''' Accepts only data in the RpItemFormat format; Copy matches the effect offered by both
    ''' DoDragDrop calls, so other effects would refuse the drop.
    ''' </summary>
    Private Sub DragBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp00.DragEnter, _
             drp010.DragEnter, drp011.DragEnter, drp01.DragEnter, drp02.DragEnter, drp03.DragEnter, drp04.DragEnter, drp05.DragEnter, _
             drp06.DragEnter, drp07.DragEnter, drp08.DragEnter, drp09.DragEnter, drp10.DragEnter, drp110.DragEnter, drp111.DragEnter, _
             drp11.DragEnter, drp12.DragEnter, drp13.DragEnter, drp14.DragEnter, drp15.DragEnter, drp16.DragEnter, _
             drp17.DragEnter, drp18.DragEnter, drp19.DragEnter, drp20.DragEnter, drp21.DragEnter, drp22.DragEnter, drp23.DragEnter, _
             drp24.DragEnter, drp25.DragEnter, drp26.DragEnter, drp27.DragEnter, drp28.DragEnter, drp29.DragEnter, _
             drp210.DragEnter, drp211.DragEnter

        If e.Data.GetDataPresent(RpItemFormat.Name) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub


    ''' <summary>
    ''' Lets an item be dragged out of its cell: the original is flagged for deletion, the cell is
    ''' blanked, and a copy with a new Index is dragged.
    ''' </summary>
    Private Sub DragBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles drp00.MouseDown, _
            drp010.MouseDown, drp011.MouseDown, drp01.MouseDown, drp02.MouseDown, drp03.MouseDown, drp04.MouseDown, drp05.MouseDown, _
            drp06.MouseDown, drp07.MouseDown, drp08.MouseDown, drp09.MouseDown, drp10.MouseDown, drp110.MouseDown, drp111.MouseDown, _
            drp11.MouseDown, drp12.MouseDown, drp13.MouseDown, drp14.MouseDown, drp15.MouseDown, drp16.MouseDown, _
            drp17.MouseDown, drp18.MouseDown, drp19.MouseDown, drp20.MouseDown, drp21.MouseDown, drp22.MouseDown, drp23.MouseDown, _
            drp24.MouseDown, drp25.MouseDown, drp26.MouseDown, drp27.MouseDown, drp28.MouseDown, drp29.MouseDown, _
            drp210.MouseDown, drp211.MouseDown

        Dim lo_RpItem As clsRpItem
        Dim lo_RpUdtItem As clsRpItem
        Dim l_DataObject As DataObject
        Dim l_DropBox As RenbeTix.Controls.DropBox

        l_DropBox = DirectCast(sender, RenbeTix.Controls.DropBox)

        ' A cell showing no item holds a blank clsRpItem that is not in RpItemAL, so clicking it
        ' starts no drag.
        If Not go_RpController.RpItemAL.Contains(l_DropBox.RpItem) Then
            Exit Sub
        End If

        mi_MaxIndex += 1
        lo_RpUdtItem = New clsRpItem
        lo_RpUdtItem.Family = l_DropBox.RpItem.Family
        lo_RpUdtItem.IdItem = l_DropBox.RpItem.IdItem
        ' Unlike the list-box drag, Title is copied here along with the other fields.
        lo_RpUdtItem.Title = l_DropBox.RpItem.Title
        lo_RpUdtItem.Abbreviation = l_DropBox.RpItem.Abbreviation
        lo_RpUdtItem.RpIdentifier = go_RpController.Identifier
        lo_RpUdtItem.Index = mi_MaxIndex
        lo_RpUdtItem.Status = cEnum.Status.eMarkedForDeletion

        For Each lo_RpItem In go_RpController.RpItemAL
            If lo_RpItem.Index = l_DropBox.RpItem.Index Then
                lo_RpItem.Status = cEnum.Status.eMarkedForDeletion
                Exit For
            End If
        Next

        ' The cell is blanked at once, without a full FillDropBoxes redraw.
        l_DropBox.RpItem = New clsRpItem

        l_DataObject = New DataObject(RpItemFormat.Name, lo_RpUdtItem)

        ' If the copy is dropped outside every enabled cell, it is never added and the original
        ' stays flagged, so dragging an item off the grid deletes it; dropping it back on the same
        ' cell re-adds it as a new entry.
        l_DropBox.DoDragDrop(l_DataObject, DragDropEffects.Copy)
    End Sub


    ''' <summary>
    ''' Enables drops and uses the window colour only for cells inside the line and column limits;
    ''' the other cells turn grey and refuse drops, but items already placed there stay shown.
    ''' </summary>
    Private Sub SetDropBoxes()
        Dim li_Rows As Integer
        Dim li_Cols As Integer
        Dim lb_Allow(2, 11) As Boolean
        Dim li_MaxRows As Integer
        Dim li_MaxCols As Integer
        Dim l_Color(2, 11) As Color

        ' mb_Active is checked so that up-down value changes raised before the form is ready do
        ' not restyle the grid.
        If Not mb_Active Then
            Exit Sub
        End If

        li_MaxRows = CInt(nudLines.Value) - 1
        li_MaxCols = CInt(nudColumns.Value) - 1

        For li_Rows = 0 To 2
            For li_Cols = 0 To 11
                ' For example, nudLines = 2 and nudColumns = 5 give maxima 1 and 4, so rows 0-1 by
                ' columns 0-4 accept drops and all 26 other cells are greyed.
                If li_Rows <= li_MaxRows And li_Cols <= li_MaxCols Then
                    lb_Allow(li_Rows, li_Cols) = True
                    l_Color(li_Rows, li_Cols) = Color.FromKnownColor(KnownColor.Window)
                Else
                    lb_Allow(li_Rows, li_Cols) = False
                    l_Color(li_Rows, li_Cols) = Color.FromKnownColor(KnownColor.Control)
                End If
            Next
        Next

        ' Each box name is drp followed by the row then the column, so drp110 is row 1, column 10.
        drp00.BackColor = l_Color(0, 0)
        drp00.AllowDrop = lb_Allow(0, 0)
        drp01.BackColor = l_Color(0, 1)
        drp01.AllowDrop = lb_Allow(0, 1)
        drp02.BackColor = l_Color(0, 2)
        drp02.AllowDrop = lb_Allow(0, 2)
        drp03.BackColor = l_Color(0, 3)
        drp03.AllowDrop = lb_Allow(0, 3)
        drp04.BackColor = l_Color(0, 4)
        drp04.AllowDrop = lb_Allow(0, 4)
        drp05.BackColor = l_Color(0, 5)
        drp05.AllowDrop = lb_Allow(0, 5)
        drp06.BackColor = l_Color(0, 6)
        drp06.AllowDrop = lb_Allow(0, 6)
        drp07.BackColor = l_Color(0, 7)
        drp07.AllowDrop = lb_Allow(0, 7)
        drp08.BackColor = l_Color(0, 8)
        drp08.AllowDrop = lb_Allow(0, 8)
        drp09.BackColor = l_Color(0, 9)
        drp09.AllowDrop = lb_Allow(0, 9)
        drp010.BackColor = l_Color(0, 10)
        drp010.AllowDrop = lb_Allow(0, 10)
        drp011.BackColor = l_Color(0, 11)
        drp011.AllowDrop = lb_Allow(0, 11)

        drp10.BackColor = l_Color(1, 0)
        drp10.AllowDrop = lb_Allow(1, 0)
        drp11.BackColor = l_Color(1, 1)
        drp11.AllowDrop = lb_Allow(1, 1)
        drp12.BackColor = l_Color(1, 2)
        drp12.AllowDrop = lb_Allow(1, 2)
        drp13.BackColor = l_Color(1, 3)
        drp13.AllowDrop = lb_Allow(1, 3)
        drp14.BackColor = l_Color(1, 4)
        drp14.AllowDrop = lb_Allow(1, 4)
        drp15.BackColor = l_Color(1, 5)
        drp15.AllowDrop = lb_Allow(1, 5)
        drp16.BackColor = l_Color(1, 6)
        drp16.AllowDrop = lb_Allow(1, 6)
        drp17.BackColor = l_Color(1, 7)
        drp17.AllowDrop = lb_Allow(1, 7)
        drp18.BackColor = l_Color(1, 8)
        drp18.AllowDrop = lb_Allow(1, 8)
        drp19.BackColor = l_Color(1, 9)
        drp19.AllowDrop = lb_Allow(1, 9)
        drp110.BackColor = l_Color(1, 10)
        drp110.AllowDrop = lb_Allow(1, 10)
        drp111.BackColor = l_Color(1, 11)
        drp111.AllowDrop = lb_Allow(1, 11)

        drp20.BackColor = l_Color(2, 0)
        drp20.AllowDrop = lb_Allow(2, 0)
        drp21.BackColor = l_Color(2, 1)
        drp21.AllowDrop = lb_Allow(2, 1)
        drp22.BackColor = l_Color(2, 2)
        drp22.AllowDrop = lb_Allow(2, 2)
        drp23.BackColor = l_Color(2, 3)
        drp23.AllowDrop = lb_Allow(2, 3)
        drp24.BackColor = l_Color(2, 4)
        drp24.AllowDrop = lb_Allow(2, 4)
        drp25.BackColor = l_Color(2, 5)
        drp25.AllowDrop = lb_Allow(2, 5)
        drp26.BackColor = l_Color(2, 6)
        drp26.AllowDrop = lb_Allow(2, 6)
        drp27.BackColor = l_Color(2, 7)
        drp27.AllowDrop = lb_Allow(2, 7)
        drp28.BackColor = l_Color(2, 8)
        drp28.AllowDrop = lb_Allow(2, 8)
        drp29.BackColor = l_Color(2, 9)
        drp29.AllowDrop = lb_Allow(2, 9)
        drp210.BackColor = l_Color(2, 10)
        drp210.AllowDrop = lb_Allow(2, 10)
        drp211.BackColor = l_Color(2, 11)
        drp211.AllowDrop = lb_Allow(2, 11)
    End Sub


    ''' <summary>
    ''' Both up-down controls share this handler, so a change to either one restyles the whole grid.
    ''' </summary>
    Private Sub nudLines_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudLines.ValueChanged, nudColumns.ValueChanged
        SetDropBoxes()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from RpItemAL: every drop box is first blanked, then each active item is
    ''' placed in the box with the same LinNumber and ColNumber.
    ''' </summary>
    Private Sub FillDropBoxes()
        Dim ao_Control As Control
        Dim lo_RpItem As clsRpItem

        ' Me.Controls lists only the form's direct children, so only drop boxes placed directly on
        ' the form are found.
        For Each ao_Control In Me.Controls
            If TypeOf (ao_Control) Is Controls.DropBox Then
                CType(ao_Control, Controls.DropBox).RpItem = New clsRpItem
            End If
        Next

        ' If two active items share a cell, the one later in RpItemAL ends up shown there.
        For Each lo_RpItem In go_RpController.RpItemAL
            If lo_RpItem.Status = cEnum.Status.eActive Then
                For Each ao_Control In Me.Controls
                    If TypeOf (ao_Control) Is Controls.DropBox Then
                        If CType(ao_Control, Controls.DropBox).LinNumber = lo_RpItem.LinNumber And _
                        CType(ao_Control, Controls.DropBox).ColNumber = lo_RpItem.ColNumber Then
                            CType(ao_Control, Controls.DropBox).RpItem = lo_RpItem
                        End If
                    End If
                Next
            End If
        Next
    End Sub


    ''' <summary>
    ''' When the user setting is on, pressing Enter (character code 13) in these controls moves
    ''' focus as Tab would, and the Enter key itself is suppressed.
    ''' </summary>
    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTitle.KeyPress, _
                            lstBox.KeyPress, lstCmp.KeyPress, lstMan.KeyPress, lstOther.KeyPress, txtButton.KeyPress, lstTax.KeyPress, cboInclude.KeyPress, _
                            nudLines.KeyPress, nudColumns.KeyPress
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub


    ''' <summary>
    ''' On leaving either text box, its text is passed through cGenB.ProperNoun when the user's
    ''' auto-capitals setting is on.
    ''' </summary>
    Private Sub Control_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating, txtButton.Validating
        If go_User.Setting_AutoCapitals Then
            DirectCast(sender, TextBox).Text = cGenB.ProperNoun(DirectCast(sender, TextBox).Text)
        End If
    End Sub


    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Marking the event handled stops the default help handling, so F1 and the Help button open
    ''' the same topic.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "RpSM1099_Setup")
    End Sub

End Class
