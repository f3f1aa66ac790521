' Lets the user arrange payroll report items into twelve column drop boxes by dragging them from
' eight lists of active income, leave, tax and deduction items. Load fills the lists from the
' company tables and shows the shared controller's current items, keeping one active item per
' column. Dragging from a list makes a fresh copy with a new Index. Dropping it on a box activates
' it at that box's column and adds it to go_RpController.RpItemAL, and FillDropBoxes then redraws
' every box from that list. Entries are never removed from RpItemAL, only marked Deleted, and a
' box's entry is found again by its Index. OK drops items beyond the chosen column count, stores
' ColumnsPerPage and saves through the controller.
Partial Public Class frmPyBatchSet

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' A named data format shared by both kinds of drag, from a list and from a box. DragEnter
    ''' accepts only data under this name, and DragDrop reads the item back by the same name.
    ''' </summary>
    Private RpItemFormat As System.Windows.Forms.DataFormats.Format = DataFormats.GetFormat("RpItemFormat")
    ''' <summary>
    ''' Set to 100 at the end of Load and raised by one for each drag started from a list, so the
    ''' first dragged copy gets Index 101. DropBox_DragDrop and DragBox_MouseDown find a box's entry
    ''' in RpItemAL by this Index.
    ''' </summary>
    Private mi_MaxIndex As Integer
    '-------------------
    Private Sub frmPyBatchSet_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Runs on every close, whether through OK, Cancel or the window's close box, so one entry
        ' is popped from go_FormStack each time the form closes.
        go_FormStack.Pop()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' go_RpController.Save is called only by btnOK_Click, so Cancel closes without it; changes
        ' already made to RpItemAL in memory are not undone here.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Fills the eight source lists with paired items built from four queries, then shows the items
    ''' already set in the boxes. ColumnsPerPage holds the last zero-based column, so the spinner
    ''' shows it plus one: a stored 5 shows 6 columns. Each query result must be closed before the
    ''' same command runs the next query.
    ''' </summary>
    Private Sub frmPyBatchSet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim loRpItem As clsRpItem
        Dim loCommand As New OleDb.OleDbCommand
        Dim loReader As OleDb.OleDbDataReader
        Dim li_R As Integer
        Dim li_C As Integer

        Cursor.Current = Cursors.WaitCursor

        '---------------
        nudColumns.Value = CType(go_RpController.ColumnsPerPage + 1, Decimal)
        '---------------
        loCommand.Connection = go_Company.Connection
        '-----------------------------------------------------------------------------
        '                        I N C O M E
        '-----------------------------------------------------------------------------
        loCommand.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoInc " & _
                                "WHERE Status = " & CType(Support.cEnum.Status.Active, Integer) & _
                                " ORDER BY ListPosition"

        loReader = loCommand.ExecuteReader()

        lstInc.Items.Clear()
        lstInc.DisplayMember = "Title"
        lstIncRate.Items.Clear()
        lstIncRate.DisplayMember = "Title"

        ' Each active income row gives two items with the same IdItem: a quantity or amount item
        ' for lstInc and a rate item of family RateI for lstIncRate.
        Do While loReader.Read()
            loRpItem = New clsRpItem
            loRpItem.Title = CType(loReader.Item("Title"), String)
            ' Calculation picks the second line of the abbreviation and the family. For example, a
            ' row with abbreviation "OT" and Calculation 7 becomes "OT" over "Hours" with family
            ' Quantity.
            Select Case CType(loReader.Item("Calculation"), Integer)
                Case 1, 7, 8 'Hours, Days, Weeks
                    loRpItem.Abbreviation = CType(loReader.Item("Abbreviation"), String) & vbCrLf & "Hours"
                    loRpItem.Family = Support.cEnumB.RpItemFamily.Quantity
                Case 2 'Pieces
                    loRpItem.Abbreviation = CType(loReader.Item("Abbreviation"), String) & vbCrLf & "Pieces"
                    loRpItem.Family = Support.cEnumB.RpItemFamily.Quantity
                Case 6 'Sales
                    loRpItem.Abbreviation = CType(loReader.Item("Abbreviation"), String) & vbCrLf & "Sales"
                    loRpItem.Family = Support.cEnumB.RpItemFamily.Quantity
                ' Any Calculation value not listed above, including unknown ones, is treated as an
                ' amount.
                Case Else
                    loRpItem.Abbreviation = CType(loReader.Item("Abbreviation"), String) & vbCrLf & "Amount"
                    loRpItem.Family = Support.cEnumB.RpItemFamily.Amount
            End Select
            loRpItem.IdItem = CType(loReader.Item("Id"), Short)
            lstInc.Items.Add(loRpItem)
            '--
            loRpItem = New clsRpItem
            loRpItem.Title = CType(loReader.Item("Title"), String)
            loRpItem.Abbreviation = CType(loReader.Item("Abbreviation"), String) & vbCrLf & "Rate"
            loRpItem.Family = Support.cEnumB.RpItemFamily.RateI
            loRpItem.IdItem = CType(loReader.Item("Id"), Short)
            lstIncRate.Items.Add(loRpItem)

        Loop
        '
        loReader.Close()
        '-----------------------------------------------------------------------------
        '                        L E A V E S
        '-----------------------------------------------------------------------------
        loCommand.CommandText = "SELECT Id, Title, Abbreviation FROM aCoLv " & _
                                "WHERE Status = " & CType(Support.cEnum.Status.Active, Integer) & _
                                " AND RecordType <> " & CType(1, Integer) & _
                                " ORDER BY ListPosition"

        loReader = loCommand.ExecuteReader()

        lstLvEarn.Items.Clear()
        lstLvEarn.DisplayMember = "Title"
        lstLvUsed.Items.Clear()
        lstLvUsed.DisplayMember = "Title"

        ' Leave rows whose RecordType is 1 are left out by the query. Each remaining leave type
        ' gives an Earned item (LeaveE) and a Used item (LeaveU), and both the title and the
        ' abbreviation carry the suffix.
        Do While loReader.Read()
            loRpItem = New clsRpItem
            loRpItem.IdItem = CType(loReader.Item("Id"), Integer)
            loRpItem.Title = CType(loReader.Item("Title"), String) & " Earned"
            loRpItem.Abbreviation = CType(loReader.Item("Abbreviation"), String) & vbCrLf & "Earned"
            loRpItem.Family = Support.cEnumB.RpItemFamily.LeaveE
            lstLvEarn.Items.Add(loRpItem)
            '
            loRpItem = New clsRpItem
            loRpItem.IdItem = CType(loReader.Item("Id"), Integer)
            loRpItem.Title = CType(loReader.Item("Title"), String) & " Used"
            loRpItem.Abbreviation = CType(loReader.Item("Abbreviation"), String) & vbCrLf & "Used"
            loRpItem.Family = Support.cEnumB.RpItemFamily.LeaveU
            lstLvUsed.Items.Add(loRpItem)

        Loop
        '
        loReader.Close()
        '-------------------------------------------------------------------------
        'Taxes
        '-------------------------------------------------------------------------
        loCommand.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoDed " & _
                                "WHERE TaxDed = " & CType(1, Integer) & _
                                " AND Status = " & CType(Support.cEnum.Status.Active, Integer) & _
                                " ORDER BY ListPosition"

        loReader = loCommand.ExecuteReader()

        lstTax.Items.Clear()
        lstTax.DisplayMember = "Title"
        lstTaxRate.Items.Clear()
        lstTaxRate.DisplayMember = "Title"

        ' Taxes and deductions come from the same table, aCoDed, split by TaxDed: 1 fills lstTax
        ' and lstTaxRate here, 2 fills lstDed and lstDedRate below.
        Do While loReader.Read()
            loRpItem = New clsRpItem
            loRpItem.Title = CType(loReader.Item("Title"), String)
            ' Unlike income and leave items, the tax item keeps its bare abbreviation; only the
            ' paired rate item gets a second "Rate" line.
            loRpItem.Abbreviation = CType(loReader.Item("Abbreviation"), String)
            loRpItem.Family = Support.cEnumB.RpItemFamily.Tax
            loRpItem.IdItem = CType(loReader.Item("Id"), Short)
            lstTax.Items.Add(loRpItem)
            '--
            loRpItem = New clsRpItem
            loRpItem.Title = CType(loReader.Item("Title"), String)
            loRpItem.Abbreviation = CType(loReader.Item("Abbreviation"), String) & vbCrLf & "Rate"
            loRpItem.Family = Support.cEnumB.RpItemFamily.RateT
            loRpItem.IdItem = CType(loReader.Item("Id"), Short)
            lstTaxRate.Items.Add(loRpItem)

        Loop
        '
        loReader.Close()
        '---------------------------------------------------------------
        'Deductions
        '---------------------------------------------------------------
        loCommand.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoDed " & _
                                "WHERE TaxDed = " & CType(2, Integer) & _
                                " AND Status = " & CType(Support.cEnum.Status.Active, Integer) & _
                                " ORDER BY ListPosition"

        loReader = loCommand.ExecuteReader()

        lstDed.Items.Clear()
        lstDed.DisplayMember = "Title"
        lstDedRate.Items.Clear()
        lstDedRate.DisplayMember = "Title"

        ' Same pairing as the tax loop, with families Ded and RateD.
        Do While loReader.Read()
            loRpItem = New clsRpItem
            loRpItem.Title = CType(loReader.Item("Title"), String)
            loRpItem.Abbreviation = CType(loReader.Item("Abbreviation"), String)
            loRpItem.Family = Support.cEnumB.RpItemFamily.Ded
            loRpItem.IdItem = CType(loReader.Item("Id"), Short)
            lstDed.Items.Add(loRpItem)

            loRpItem = New clsRpItem
            loRpItem.Title = CType(loReader.Item("Title"), String)
            loRpItem.Abbreviation = CType(loReader.Item("Abbreviation"), String) & vbCrLf & "Rate"
            loRpItem.Family = Support.cEnumB.RpItemFamily.RateD
            loRpItem.IdItem = CType(loReader.Item("Id"), Short)
            lstDedRate.Items.Add(loRpItem)


        Loop
        '
        loReader.Close()

        '---------------------------------------------------------------------
        'Display fields already set.
        '---------------------------------------------------------------------
        go_RpController.FillRpItems(True)

        ' After FillRpItems above, this double loop keeps only one active item per column. For
        ' example, if entries 0 and 2 are both active in column 3, pass 0 marks entry 2 Deleted,
        ' so pass 2 is skipped and the earlier entry wins.
        For li_R = 0 To go_RpController.RpItemAL.Count - 1
            loRpItem = CType(go_RpController.RpItemAL(li_R), clsRpItem)
            If loRpItem.Status = Support.cEnum.Status.Active Then
                For li_C = 0 To go_RpController.RpItemAL.Count - 1
                    If li_R <> li_C Then
                        Dim loRpItemC As clsRpItem = CType(go_RpController.RpItemAL(li_C), clsRpItem)
                        ' The other entry's Status is not checked, so entries that are already
                        ' Deleted in the same column are marked again.
                        If loRpItem.ColNumber = loRpItemC.ColNumber Then
                            loRpItemC.Status = Support.cEnum.Status.Deleted
                            go_RpController.RpItemAL(li_C) = loRpItemC
                        End If
                    End If
                Next
            End If
        Next
        '--
        mi_MaxIndex = 100
        '--
        FillDropBoxes()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Enables or greys out the twelve boxes from the column count in nudColumns. A box is enabled
    ''' when both its row and its column are within the limits.
    ''' </summary>
    Private Sub SetDropBoxes()
        Dim li_R, li_C As Integer
        Dim lb_DropBox(2, 11) As Boolean
        Dim li_MaxR, li_MaxC As Integer
        Dim lco_Color(2, 11) As Color
        '
        li_MaxC = CType(nudColumns.Value, Integer) - 1
        '
        For li_R = 0 To 2
            For li_C = 0 To 11
                ' With nudColumns at 6, li_MaxC is 5, so drp0 to drp5 get the Window colour and
                ' accept drops, while drp6 to drp11 get the Control colour and refuse them.
                If li_R <= li_MaxR And li_C <= li_MaxC Then
                    lb_DropBox(li_R, li_C) = True
                    lco_Color(li_R, li_C) = Color.FromKnownColor(System.Drawing.KnownColor.Window)
                Else
                    lb_DropBox(li_R, li_C) = False
                    lco_Color(li_R, li_C) = Color.FromKnownColor(System.Drawing.KnownColor.Control)
                End If
            Next
        Next
        '------------------------------------------------------------
        'Show or hide Drop Boxes
        '------------------------------------------------------------
        drp0.BackColor = lco_Color(0, 0)
        ' li_MaxR stays 0, and only row 0 of the two arrays is applied, one cell to each of drp0
        ' to drp11.
        drp0.AllowDrop = lb_DropBox(0, 0)
        drp1.BackColor = lco_Color(0, 1)
        drp1.AllowDrop = lb_DropBox(0, 1)
        drp2.BackColor = lco_Color(0, 2)
        drp2.AllowDrop = lb_DropBox(0, 2)
        drp3.BackColor = lco_Color(0, 3)
        drp3.AllowDrop = lb_DropBox(0, 3)
        drp4.BackColor = lco_Color(0, 4)
        drp4.AllowDrop = lb_DropBox(0, 4)
        drp5.BackColor = lco_Color(0, 5)
        drp5.AllowDrop = lb_DropBox(0, 5)
        drp6.BackColor = lco_Color(0, 6)
        drp6.AllowDrop = lb_DropBox(0, 6)
        drp7.BackColor = lco_Color(0, 7)
        drp7.AllowDrop = lb_DropBox(0, 7)
        drp8.BackColor = lco_Color(0, 8)
        drp8.AllowDrop = lb_DropBox(0, 8)
        drp9.BackColor = lco_Color(0, 9)
        drp9.AllowDrop = lb_DropBox(0, 9)
        drp10.BackColor = lco_Color(0, 10)
        drp10.AllowDrop = lb_DropBox(0, 10)
        drp11.BackColor = lco_Color(0, 11)
        drp11.AllowDrop = lb_DropBox(0, 11)
    End Sub

    ''' <summary>
    ''' This also runs when Load sets nudColumns.Value, if the value changes, so the boxes follow
    ''' the stored column count from the start.
    ''' </summary>
    Private Sub nudLines_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudColumns.ValueChanged
        SetDropBoxes()
    End Sub

    ''' <summary>
    ''' Rebuilds what every box shows from RpItemAL. It is called after each change to that list, so
    ''' the boxes always mirror the active entries.
    ''' </summary>
    Private Sub FillDropBoxes()
        Dim loControl As Control
        'Initialize every DropBox
        For Each loControl In Me.Controls
            ' Only controls placed directly on the form are visited, not ones inside containers.
            If TypeOf loControl Is Controls.DropBox Then
                CType(loControl, Controls.DropBox).RpItem = New clsRpItem
            End If
        Next
        'Fill dropboxes with the corresponding item
        For Each loRpItem As clsRpItem In go_RpController.RpItemAL
            If loRpItem.Status = Support.cEnum.Status.Active Then
                For Each loControl In Me.Controls
                    If TypeOf loControl Is Controls.DropBox Then
                        ' Matching is by ColNumber only. If two active items share a column, the
                        ' later one in RpItemAL ends up in the box, which is why Load first leaves
                        ' one active item per column.
                        If CType(loControl, Controls.DropBox).ColNumber = loRpItem.ColNumber Then
                            CType(loControl, Controls.DropBox).RpItem = loRpItem
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Starts a copy drag from whichever source list was clicked. The list entry itself is never
    ''' dragged, so it stays available to be placed again.
    ''' </summary>
    Private Sub lst_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstInc.MouseDown, _
        lstIncRate.MouseDown, lstLvEarn.MouseDown, lstLvUsed.MouseDown, lstTax.MouseDown, _
        lstTaxRate.MouseDown, lstDedRate.MouseDown, lstDed.MouseDown
        Dim loRpItem As clsRpItem
        Dim lnIndex As Integer
        Dim loDataObject As DataObject
        Dim loList As ListBox = CType(sender, ListBox)
        '
        lnIndex = loList.IndexFromPoint(New Point(e.X, e.Y))
        '
        If lnIndex >= 0 Then
            ' A press below the last entry gives an index of -1 and starts no drag.
            loList.SetSelected(lnIndex, True)
            'Add one consecutive Index to prevent repetitions
            mi_MaxIndex += 1
            'Create a new object from the selected item
            Dim loRpItem0 As clsRpItem = CType(loList.Items(lnIndex), clsRpItem)
            loRpItem = New clsRpItem
            loRpItem.Abbreviation = loRpItem0.Abbreviation
            loRpItem.Family = loRpItem0.Family
            loRpItem.IdItem = loRpItem0.IdItem
            loRpItem.RpIdentifier = go_RpController.Identifier
            loRpItem.Index = mi_MaxIndex
            ' The copy stays Deleted and outside RpItemAL until DropBox_DragDrop activates it and
            ' adds it to RpItemAL.
            loRpItem.Status = Support.cEnum.Status.Deleted
            '
            loDataObject = New DataObject(RpItemFormat.Name, loRpItem)
            ' DoDragDrop returns only when the drag ends. If it is released outside a box, the
            ' copy never reaches RpItemAL, and the raised mi_MaxIndex just leaves a gap in the
            ' numbering.
            loList.DoDragDrop(loDataObject, DragDropEffects.Copy)
        End If
    End Sub
    Private Sub DragBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp0.DragEnter, _
        drp1.DragEnter, drp2.DragEnter, drp3.DragEnter, drp4.DragEnter, drp5.DragEnter, drp6.DragEnter, drp7.DragEnter, drp8.DragEnter, drp9.DragEnter, drp10.DragEnter, drp11.DragEnter
        ' Copy is offered only for data in RpItemFormat, because the dragged object is then already a
        ' fresh copy or a box's own item.
        If e.Data.GetDataPresent(RpItemFormat.Name) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Places the dragged item, whether a new copy from a list or an item lifted from a box, into
    ''' the target box and replaces what that box held.
    ''' </summary>
    Private Sub DropBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp0.DragDrop, _
        drp1.DragDrop, drp2.DragDrop, drp3.DragDrop, drp4.DragDrop, drp5.DragDrop, drp6.DragDrop, drp7.DragDrop, drp8.DragDrop, drp9.DragDrop, drp10.DragDrop, drp11.DragDrop
        Dim loRpItem As New clsRpItem
        Dim loDropBox As Controls.DropBox
        '----------------------------------------------------------------------
        'Delete any previous occurrence
        '----------------------------------------------------------------------
        loDropBox = CType(sender, Controls.DropBox)
        ' Finds the entry the target box currently shows by its Index and marks it Deleted, so the
        ' drop replaces it. An item moved from another box was already marked Deleted, and its box
        ' blanked, by DragBox_MouseDown.
        For Each loRpItem In go_RpController.RpItemAL
            If loRpItem.Index = loDropBox.RpItem.Index Then
                loRpItem.Status = Support.cEnum.Status.Deleted
                Exit For
            End If
        Next
        '----------------------------------------------------------------------
        'Copy the object dragged into the DropBox
        '----------------------------------------------------------------------
        loRpItem = CType(e.Data.GetData(RpItemFormat.Name), clsRpItem)
        ' The box's line and column become the item's position; ColNumber is what FillDropBoxes
        ' and btnOK_Click match and check later.
        loRpItem.LinNumber = loDropBox.LinNumber
        loRpItem.ColNumber = loDropBox.ColNumber
        loRpItem.Status = Support.cEnum.Status.Active
        loRpItem.RpIdentifier = go_RpController.Identifier
        ' Earlier entries are marked Deleted rather than removed, so RpItemAL grows with every
        ' drop from a list. An item moved from another box is already in it.
        If Not go_RpController.RpItemAL.Contains(loRpItem) Then
            go_RpController.RpItemAL.Add(loRpItem)
        End If

        ' Redraws all boxes, so the source box of a moved item and the replaced item's box show
        ' the new state.
        FillDropBoxes()
    End Sub

    ''' <summary>
    ''' Lifts a box's item so it can be dragged to another box. The item is marked Deleted and the
    ''' box blanked before the drag, and only a drop brings the item back.
    ''' </summary>
    Private Sub DragBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles drp0.MouseDown, _
        drp1.MouseDown, drp2.MouseDown, drp3.MouseDown, drp4.MouseDown, drp5.MouseDown, drp6.MouseDown, drp7.MouseDown, drp8.MouseDown, drp9.MouseDown, _
        drp10.MouseDown, drp11.MouseDown
        Dim loRpItem As clsRpItem
        Dim loDataObject As DataObject
        Dim loDropBox As Controls.DropBox = CType(sender, Controls.DropBox)
        '---------------------------
        For Each loRpItem In go_RpController.RpItemAL
            If loRpItem.Index = loDropBox.RpItem.Index Then
                loRpItem.Status = Support.cEnum.Status.Deleted
                Exit For
            End If
        Next
        ' When a For Each ends without Exit For, loRpItem holds the last element, so comparing its
        ' Index again tells a match from a miss; Nothing means RpItemAL was empty. A box whose
        ' item has no entry in RpItemAL starts no drag.
        If loRpItem Is Nothing OrElse loRpItem.Index <> loDropBox.RpItem.Index Then Exit Sub
        '
        loDropBox.RpItem = New clsRpItem
        '
        loDataObject = New DataObject(RpItemFormat.Name, loRpItem)
        ' If the drag ends outside a box, the item stays Deleted and the box stays blank, so
        ' dragging an item off the boxes removes it from the layout.
        loDropBox.DoDragDrop(loDataObject, DragDropEffects.Copy)

    End Sub

    ''' <summary>
    ''' Checks the layout against the column count, then stores it. ColumnsPerPage is saved as the
    ''' last zero-based column, so 6 columns are stored as 5, matching the plus one in Load.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lb_FoundOut As Boolean = False
        Dim lcMsg As String
        'Check columns within limit
        For Each loRpItem As clsRpItem In go_RpController.RpItemAL
            ' Only active items in RpItemAL are checked. Example: with 6 columns, any
            ' ColNumber from 6 to 11 is out of bounds.
            If loRpItem.Status = Support.cEnum.Status.Active AndAlso loRpItem.ColNumber > CType(nudColumns.Value, Integer) - 1 Then
                lb_FoundOut = True
                Exit For
            End If
        Next

        If lb_FoundOut Then
            lcMsg = "Some items are located outside the column limit." & _
                    "  These items must either be deleted or moved to locations" & _
                    " inside the limits.  Do you want to delete these items?"
            If MessageBox.Show(lcMsg, "Invalid Item Location", MessageBoxButtons.YesNo, _
                               MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                    ' Answering No leaves the dialog open and unsaved, so the user can move the
                    ' items.
                    Exit Sub
            End If
            '
            For Each loRpItem As clsRpItem In go_RpController.RpItemAL
                ' Unlike the check above, this ignores Status, so entries that are already Deleted
                ' beyond the limit are marked again, which changes nothing.
                If loRpItem.ColNumber > CType(nudColumns.Value, Integer) - 1 Then
                    loRpItem.Status = Support.cEnum.Status.Deleted
                End If
            Next
        End If
        'Update Column parameter
        go_RpController.ColumnsPerPage = CType(nudColumns.Value, Integer) - 1
        'Save items
        go_RpController.Save()
        'Fill again
        go_RpController.FillRpItems(True)
        ' The OK result is set only after Save and the reload, so a caller that sees OK gets a
        ' controller refilled from what was just saved.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Blanks every box by marking all entries Deleted. Nothing is saved until OK, so Cancel still
    ''' closes without a save.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        For Each loRpItem As clsRpItem In go_RpController.RpItemAL
            loRpItem.Status = Support.cEnum.Status.Deleted
        Next
        FillDropBoxes()
    End Sub

    Private Sub lnkRpLayout_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRpLayout.LinkClicked
        ' A separate controller is used for the layout, so the shared controller keeps this
        ' dialog's items.
        Dim loRpController As New clsRpController(Support.cEnumR.RpIdentifier.Payroll, "**", 0, Nothing)
        Dim f As New frmRpLayout(loRpController, False)
        ' ShowDialog blocks until the layout form closes. This dialog's lists and boxes are not
        ' refreshed afterwards.
        f.ShowDialog()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops it from being passed on, so pressing F1 shows only this
        ' form's topic, the same one as the Help button.
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    '
    Private Sub ShowHelp()
        ' Both the Help button and F1 open the "PyBatchSetup" topic, owned by fMain.
        Support.cGenB.ShowHelpTopic(fMain, "PyBatchSetup")
    End Sub
End Class
