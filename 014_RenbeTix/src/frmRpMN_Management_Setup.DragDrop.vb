' Implements drag-and-drop layout editing for report items, plus Enter-key and text-entry handling
' for the form's fields. A drag starts either from one of four list boxes or from an occupied
' DropBox. Each start builds a fresh clsRpItem copy with the next mi_MaxIndex value and wraps it
' in the custom RpItemFormat. A drop marks the item previously at that box as Toggled, places the
' copy there as Active, appends it to go_RpController.RpItemAL and redraws every box with
' FillDropBoxes. RpItemAL and mi_MaxIndex are the state all handlers share.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Controls
Imports System.Convert
Imports System.ComponentModel

Partial Public Class frmRpMN_Management_Setup
    Inherits System.Windows.Forms.Form

#Region "Declarations"

    ''' <summary>
    ''' Incremented on every drag start so each dragged copy gets its own Index; the drop and lift
    ''' loops find list entries by Index, so reused values would mark the wrong entry.
    ''' </summary>
    Private mi_MaxIndex As Integer
    ''' <summary>
    ''' DragEnter accepts only data carrying this format name, so drags from other sources get no
    ''' drop effect.
    ''' </summary>
    Private RpItemFormat As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")

#End Region

#Region "Drag & Drop RpItems"

    Private Sub lst_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles lstMan.MouseDown, lstInc.MouseDown, lstDed.MouseDown, lstLv.MouseDown

        Dim index As Integer
        Dim ItemDragged As clsRpItem, ItemToDrag As clsRpItem
        Dim Dobj As DataObject

        Dim lst As ListBox = CType(sender, ListBox)
        With lst
            Dim pt As Point = New Point(e.X, e.Y)
            ' IndexFromPoint returns -1 when the press is not over an item, and then no drag
            ' starts.
            index = .IndexFromPoint(pt)
            If index >= 0 Then
                .SetSelected(index, True)

                mi_MaxIndex += 1
                ItemDragged = CType(lst.Items(index), clsRpItem)
                ' A new object is built rather than passing the list entry, so setting position
                ' and status on drop does not alter the list box item.
                ItemToDrag = New clsRpItem
                ItemToDrag.Abbreviation = ItemDragged.Abbreviation
                ItemToDrag.Title = ItemDragged.Title
                ItemToDrag.Family = ItemDragged.Family
                ItemToDrag.IdItem = ItemDragged.IdItem

                ItemToDrag.RpIdentifier = go_RpController.Identifier
                ItemToDrag.Index = mi_MaxIndex
                ' The copy stays Toggled until a drop makes it Active; it is added to RpItemAL
                ' only in DropBox_DragDrop, so a cancelled drag leaves no trace in the list.
                ItemToDrag.Status = Status.Toggled

                Dobj = New DataObject(RpItemFormat.Name, ItemToDrag)
                ' DoDragDrop does not return until the drop finishes or is cancelled, so the drop
                ' handler runs inside this call.
                lst.DoDragDrop(Dobj, DragDropEffects.Copy)
            End If
        End With
    End Sub

    Private Sub DropBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
    Handles _
        drp00.DragDrop, drp01.DragDrop, drp02.DragDrop, drp03.DragDrop, drp04.DragDrop, _
        drp06.DragDrop, drp05.DragDrop, drp07.DragDrop, drp08.DragDrop, drp09.DragDrop, _
        drp10.DragDrop, drp11.DragDrop, drp12.DragDrop, drp13.DragDrop, drp14.DragDrop, _
        drp15.DragDrop, drp16.DragDrop, drp17.DragDrop, drp18.DragDrop, drp19.DragDrop, _
        drp20.DragDrop, drp21.DragDrop, drp22.DragDrop, drp23.DragDrop, drp24.DragDrop, _
        drp25.DragDrop, drp26.DragDrop, drp27.DragDrop, drp28.DragDrop, drp29.DragDrop, _
        drp30.DragDrop, drp31.DragDrop, drp32.DragDrop, drp33.DragDrop, drp34.DragDrop, drp35.DragDrop

        Dim Dox As DropBox
        Dim RpItem As New clsRpItem

        Dox = CType(sender, DropBox)

        'Se marca para eliminar el anterior situado en esta posición de DropBox si lo hubiere
        For Each RpItem In go_RpController.RpItemAL
            ' The entry currently shown in this box is found by Index and set to Toggled, which
            ' hides it because FillDropBoxes shows only Active items; it stays in RpItemAL.
            If RpItem.Index = Dox.RpItem.Index Then
                RpItem.Status = Status.Toggled
                Exit For
            End If
        Next

        'Se marca el nuevo para darlo de alta
        RpItem = CType(e.Data.GetData(RpItemFormat.Name), clsRpItem)
        ' The dropped item takes its line and column from the target box, not from where it was
        ' dragged.
        RpItem.LinNumber = Dox.LinNumber
        RpItem.ColNumber = Dox.ColNumber

        RpItem.Status = Status.Active

        RpItem.RpIdentifier = go_RpController.Identifier
        ' Items are only ever appended, so RpItemAL accumulates Toggled entries next to the Active
        ' ones.
        go_RpController.RpItemAL.Add(RpItem)

        FillDropBoxes()
    End Sub

    Private Sub DragBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
    Handles _
        drp00.DragEnter, drp01.DragEnter, drp02.DragEnter, drp03.DragEnter, drp04.DragEnter, _
        drp06.DragEnter, drp05.DragEnter, drp07.DragEnter, drp08.DragEnter, drp09.DragEnter, _
        drp10.DragEnter, drp11.DragEnter, drp12.DragEnter, drp13.DragEnter, drp14.DragEnter, _
        drp15.DragEnter, drp16.DragEnter, drp17.DragEnter, drp18.DragEnter, drp19.DragEnter, _
        drp20.DragEnter, drp21.DragEnter, drp22.DragEnter, drp23.DragEnter, drp24.DragEnter, _
        drp25.DragEnter, drp26.DragEnter, drp27.DragEnter, drp28.DragEnter, drp29.DragEnter, _
        drp30.DragEnter, drp31.DragEnter, drp32.DragEnter, drp33.DragEnter, drp34.DragEnter, drp35.DragEnter

        If e.Data.GetDataPresent(RpItemFormat.Name) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub DragBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles _
        drp00.MouseDown, drp01.MouseDown, drp02.MouseDown, drp03.MouseDown, drp04.MouseDown, _
        drp06.MouseDown, drp05.MouseDown, drp07.MouseDown, drp08.MouseDown, drp09.MouseDown, _
        drp10.MouseDown, drp11.MouseDown, drp12.MouseDown, drp13.MouseDown, drp14.MouseDown, _
        drp15.MouseDown, drp16.MouseDown, drp17.MouseDown, drp18.MouseDown, drp19.MouseDown, _
        drp20.MouseDown, drp21.MouseDown, drp22.MouseDown, drp23.MouseDown, drp24.MouseDown, _
        drp25.MouseDown, drp26.MouseDown, drp27.MouseDown, drp28.MouseDown, drp29.MouseDown, _
        drp30.MouseDown, drp31.MouseDown, drp32.MouseDown, drp33.MouseDown, drp34.MouseDown, drp35.MouseDown

        Dim Dox As DropBox, RpItemToDrag As clsRpItem, DragDif As DataObject, RpItem As clsRpItem

        Dox = CType(sender, DropBox)
        ' Only a box holding an Active item can start a drag.
        If Dox.RpItem.Status <> Status.Active Then Exit Sub

        mi_MaxIndex += 1

        'Definir el nuevo para arrastrar
        RpItemToDrag = New clsRpItem
        RpItemToDrag.Family = Dox.RpItem.Family
        RpItemToDrag.IdItem = Dox.RpItem.IdItem
        RpItemToDrag.Title = Dox.RpItem.Title
        RpItemToDrag.Abbreviation = Dox.RpItem.Abbreviation
        RpItemToDrag.RpIdentifier = go_RpController.Identifier
        RpItemToDrag.Index = mi_MaxIndex
        RpItemToDrag.Status = Status.Toggled

        'Se marca para eliminar el que está ahora en el drop box
        For Each RpItem In go_RpController.RpItemAL
            If RpItem.Index = Dox.RpItem.Index Then
                RpItem.Status = Status.Toggled
                Exit For
            End If
        Next
        Dox.RpItem = New clsRpItem

        DragDif = New DataObject(RpItemFormat.Name, RpItemToDrag)
        Dox.DoDragDrop(DragDif, DragDropEffects.Copy)
    End Sub

    ''' <summary>
    ''' Redraws in two passes: first every DropBox in pnlIn is reset, then each Active item is
    ''' assigned to boxes.
    ''' </summary>
    Private Sub FillDropBoxes()

        Dim ctl As Control, Item As clsRpItem

        For Each ctl In pnlIn.Controls
            If TypeOf ctl Is DropBox Then
                ' Resetting first ensures boxes whose item was just toggled appear empty.
                CType(ctl, DropBox).RpItem = New clsRpItem
            End If
        Next

        For Each Item In go_RpController.RpItemAL
            With Item
                If .Status = Status.Active Then
                    For Each ctl In pnlIn.Controls
                        If TypeOf ctl Is DropBox Then
                            ' Boxes are matched on ColNumber alone; LinNumber is ignored. If two
                            ' Active items share column 4, the later one in RpItemAL is the one
                            ' shown.
                            If CType(ctl, DropBox).ColNumber = Item.ColNumber Then
                                CType(ctl, DropBox).RpItem = Item
                            End If
                        End If
                    Next
                End If
            End With
        Next
    End Sub

#End Region

#Region "Validaciones"

    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles txtTitle.KeyPress, txtButton.KeyPress, cboSort.KeyPress, nudColumns.KeyPress, chkActive.KeyPress, chkInactive.KeyPress, _
                lstMan.KeyPress, lstInc.KeyPress, lstDed.KeyPress, lstLv.KeyPress
        ' Character 13 is Enter; when the user setting is on it is turned into a Tab to move
        ' focus, and Handled stops the Enter from reaching the control.
        If ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    Private Sub Control_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles txtTitle.Validating, txtButton.Validating

        ' On leaving the title or button field the text is replaced by cGenB.ProperNoun's result,
        ' only when the user's auto-capitals setting is on.
        If go_User.Setting_AutoCapitals Then
            CType(sender, TextBox).Text = cGenB.ProperNoun(CType(sender, TextBox).Text)
        End If
    End Sub

#End Region


End Class
