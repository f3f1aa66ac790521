' Edits a report stack, which is a named, ordered set of reports with a default period and an
' optional cover page, held in the clsRpStack passed to the constructor. On load, FillTree builds
' a tree of the reports the company can pick, with each leaf tagged by a template clsRpStackItem,
' and FillStack lists the stack's active items. A report moves from the tree to the list by the
' Add button, a double-click or drag and drop. Each path copies the template into ItemAL, using
' the next MaxIndex as the copy's Index. Rows are reordered only inside the list box and removed
' by marking them deleted in ItemAL. Save then writes each row's position into ListPosition and
' saves the stack.
Imports System.Data.OleDb
Imports System.ComponentModel

Public Class frmRpStackMod
    Inherits System.Windows.Forms.Form

    ' History:
    '   04/15/07:   New.
    '   12/03/07:   Use DisplayMember property rather than set cListItem.
    '               Remove redundant error checking in event Save btnOK_Click.
    '               Set MaxIndex when adding.
    '               Allow expand/collapse of tree.
    Private WithEvents erp As New System.Windows.Forms.ErrorProvider

    ''' <summary>
    ''' The stack being edited, which is the caller's own object and not a copy. Every handler reads
    ''' and changes it in place, so additions, removals and a name pushed by btnCover remain on it
    ''' even when the dialog is cancelled.
    ''' </summary>
    Private mo_RpStack As clsRpStack
    ''' <summary>
    ''' Named data format that carries a clsRpStackItem from tre_MouseDown to lst_DragDrop.
    ''' DataFormats.GetFormat registers the name on first use, and lst_DragEnter checks for it, so
    ''' only drags that carry data under this name are accepted by the list.
    ''' </summary>
    Private StackItemFormat As DataFormats.Format = DataFormats.GetFormat("StackItemFormat")

    ''' <summary>
    ''' Controls are built first, then the stack reference is kept. Nothing is read from the stack
    ''' until the Load event, which fills every control from it.
    ''' </summary>
    Public Sub New(ByVal ao_RpStack As clsRpStack)
        MyBase.New()
        InitializeComponent()
        mo_RpStack = ao_RpStack
    End Sub

#Region "EVENTS"

    ''' <summary>
    ''' Fills the controls in a fixed order: tree, expand state, period list, name, period, cover
    ''' flag, then the stack list. FillTree has to run before chkExpand is set, because setting
    ''' Checked raises chkExpand_CheckedChanged, and that handler expands or collapses whatever
    ''' nodes tre already holds.
    ''' </summary>
    Private Sub frmRpStackMod_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lo_Item As cListItem
        FillTree()

        ' The setting holds the text of CInt of a Boolean, which Save writes as "-1" for checked
        ' and "0" for clear. VB's string-to-Boolean conversion turns "-1" into True and "0" into
        ' False. When nothing is stored, the default "0" leaves the box clear and the tree
        ' collapsed.
        chkExpand.Checked = CType(go_Company.GetSetting("Program", "Report Stack Expand", "0"), Boolean)

        'Period
        cbo.DisplayMember = "Display"
        ' Each entry's Id is the value stored in the stack's Period and later cast to
        ' RpDefaultDates. The display order here can therefore differ from the Id order, because
        ' the matching below and the cast in Save both go by Id and not by position. Changing an
        ' Id changes what is saved for that choice.
        cbo.Items.Add(New cListItem("Current Pay Date", 3))
        cbo.Items.Add(New cListItem("Current Month", 1))
        cbo.Items.Add(New cListItem("Current Quarter", 2))
        cbo.Items.Add(New cListItem("Annual", 5))
        cbo.Items.Add(New cListItem("Range of Dates", 4))

        With mo_RpStack
            txtName.Text = .Name
            ' Selects the entry whose Id equals the stored Period. If no entry matches, cbo is
            ' left with no selection, and Save reads the Id through SelectedItem, so it relies on
            ' an entry being chosen by then.
            For Each lo_Item In cbo.Items
                If lo_Item.Id = mo_RpStack.Period Then
                    cbo.SelectedItem = lo_Item
                    Exit For
                End If
            Next
            ' When this changes the box's state, chkIncludeCover_CheckedChanged runs and sets
            ' btnCover.Enabled to match.
            chkIncludeCover.Checked = .IncludeCover
        End With

        ' Runs last, so the SetButtons call inside FillStack sees the final list and selects its
        ' first row.
        FillStack()
    End Sub

    ''' <summary>
    ''' The dialog closes with OK only when Save returns True. When the name is blank, the form
    ''' stays open with the error icon showing and focus in the name box.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Me.Save = True Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Writes the form back into mo_RpStack and persists it. It returns False without touching the
    ''' stack when the name is blank. The order of steps matters: name, period, cover flag and list
    ''' positions are all set on mo_RpStack before mo_RpStack.Save runs, and the stack's Id is read
    ''' only after that call.
    ''' </summary>
    Private Function Save() As Boolean
        Dim li_I As Integer
        Dim lo_Item As clsRpStackItem
        'Name
        If txtName.Text.Trim.Length = 0 Then
            ' Only whitespace counts as blank. For example, "   " trims to length 0 and is
            ' refused. The ErrorProvider icon set here is cleared by txtName_TextChanged as soon
            ' as the text changes.
            erp.SetError(txtName, "No Name")
            MessageBox.Show("You must provide a name for the stack!", "No Name", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtName.Focus()
            Return False
        End If

        With mo_RpStack
            ' The name is stored as typed, untrimmed, so leading and trailing spaces are kept even
            ' though the blank check above trims them.
            .Name = txtName.Text
            ' The Id of the chosen entry from the list built in Load is cast to the RpDefaultDates
            ' enumeration. An entry must be selected here.
            .Period = CType(DirectCast(Me.cbo.SelectedItem, cListItem).Id, Support.cEnumB.RpDefaultDates)
            .IncludeCover = chkIncludeCover.Checked
        End With

        'Set list-item positions in stack-items.
        With mo_RpStack
            ' Each item's ListPosition becomes its zero-based row in lst, found by matching Index.
            ' For example, if lst shows items with Index 7 then 3, item 7 gets ListPosition 0 and
            ' item 3 gets 1. Items marked Delete are not in lst, so they find no match and keep
            ' their old ListPosition. This loop is the only place where moves made with the up and
            ' down buttons reach ItemAL.
            For Each lo_Item In .ItemAL
                For li_I = 0 To lst.Items.Count - 1
                    If lo_Item.Index = CType(lst.Items.Item(li_I), clsRpStackItem).Index Then
                        lo_Item.ListPosition = li_I
                        Exit For
                    End If
                Next
            Next
        End With

        mo_RpStack.Save()
        ' Set from the stack's Id after mo_RpStack.Save has run, for other code that reads
        ' clsPMain.IdSelected.
        clsPMain.IdSelected = mo_RpStack.Id
        ' The expand choice is stored only on a successful save. CInt of the Boolean gives "-1" or
        ' "0", and Load reads that text back.
        go_Company.SaveSetting("Program", "Report Stack Expand", CStr(CInt(chkExpand.Checked)))
        Return True
    End Function

    ''' <summary>
    ''' Closes without calling Save. Changes already made directly to mo_RpStack are not undone:
    ''' items added or dropped, items marked Delete, MaxIndex increments and a Name written by
    ''' btnCover all remain.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs both for the user's clicks and when Load sets Checked from the stored setting. It acts
    ''' on all nodes, including group nodes added by FillTree.
    ''' </summary>
    Private Sub chkExpand_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkExpand.CheckedChanged
        If chkExpand.Checked = True Then
            Me.tre.ExpandAll()
        Else
            Me.tre.CollapseAll()
        End If
    End Sub

    ''' <summary>
    ''' Adds the selected tree report to the stack. Group nodes have no Tag, so selecting one adds
    ''' nothing. tre_DoubleClick repeats these same steps.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim lo_Item As clsRpStackItem
        If tre.SelectedNode Is Nothing = False AndAlso tre.SelectedNode.Tag Is Nothing = False Then
            ' MaxIndex is raised before it is used, so the new item takes the new value. For
            ' example, MaxIndex 4 becomes 5 and the item gets Index 5.
            mo_RpStack.MaxIndex += 1
            ' A new item made from the node's Tag goes into ItemAL, so a report added twice gives
            ' two items, each with its own Index.
            lo_Item = CType(tre.SelectedNode.Tag, clsRpStackItem)
            ' The template holds Id 0. The copy takes the stack's Id together with the template's
            ' Identifier and IdRef, and the With block copies State, because this constructor call
            ' passes only those three values.
            lo_Item = New clsRpStackItem(mo_RpStack.Id, lo_Item.Identifier, lo_Item.IdRef) With {.State = lo_Item.State}
            lo_Item.IdRpStack = mo_RpStack.Id
            lo_Item.Index = mo_RpStack.MaxIndex
            ' Marked Active so that FillStack lists it. The rebuild below also moves the selection
            ' back to the first row.
            lo_Item.Status = Support.cEnum.Status.Active
            mo_RpStack.ItemAL.Add(lo_Item)
            FillStack()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds lst from ItemAL and skips every item whose Status is not Active, so removed items
    ''' stay in ItemAL but disappear from view. Rows appear in ItemAL order. Moves made with rptUP
    ''' and rptDown exist only in lst until Save copies them into ListPosition, so a rebuild shows
    ''' ItemAL's order again.
    ''' </summary>
    Private Sub FillStack()
        Dim lo_Item As clsRpStackItem
        ' lst holds the clsRpStackItem objects themselves and shows their Title. This is why the
        ' other handlers can cast lst items straight back to clsRpStackItem.
        lst.DisplayMember = "Title"
        lst.Items.Clear()
        For Each lo_Item In mo_RpStack.ItemAL
            If lo_Item.Status = Support.cEnum.Status.Active Then
                lst.Items.Add(lo_Item)
            End If
        Next
        SetButtons()
    End Sub

    ''' <summary>
    ''' Moves the selected row up one place by removing it and inserting it at the row above, then
    ''' reselects it. For example, row 2 goes to row 1 and the old row 1 becomes row 2. On row 0 it
    ''' beeps instead, and with no selection it does nothing. Only lst changes here, not ItemAL.
    ''' </summary>
    Private Sub rptUp_Fire() Handles rptUP.Click
        Dim li_Index As Integer = lst.SelectedIndex
        If li_Index < 0 Then Exit Sub
        Dim lo_Item As clsRpStackItem = CType(lst.Items(lst.SelectedIndex), clsRpStackItem)
        li_Index -= 1
        If li_Index >= 0 Then
            ' The item was captured before this removal, because RemoveAt drops it from lst and
            ' the selection changes with it.
            lst.Items.RemoveAt(lst.SelectedIndex)
            lst.Items.Insert(li_Index, lo_Item)
            lst.SelectedIndex = li_Index
        Else
            Beep()
        End If

    End Sub

    ''' <summary>
    ''' Mirror of rptUp_Fire in the other direction. In a list of three rows, row 1 moves to row 2,
    ''' and the last row, at index Count - 1, beeps instead of moving.
    ''' </summary>
    Private Sub rptDown_Fire() Handles rptDown.Click
        Dim li_Index As Integer = lst.SelectedIndex
        If li_Index < 0 Then Exit Sub
        Dim lo_Item As clsRpStackItem = CType(lst.Items(lst.SelectedIndex), clsRpStackItem)
        li_Index += 1
        ' With three rows, a selection at row 2 gives 3, which is not at most Count - 1 = 2, so
        ' the beep branch runs.
        If li_Index <= lst.Items.Count - 1 Then
            lst.Items.RemoveAt(lst.SelectedIndex)
            lst.Items.Insert(li_Index, lo_Item)
            lst.SelectedIndex = li_Index
        Else
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected row by setting Status to Delete on every ItemAL entry with the same
    ''' Index, leaving the entries in ItemAL rather than taking them out. The row is then removed
    ''' from lst directly instead of through FillStack, so the remaining rows keep any order set
    ''' with the up and down buttons.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim li_Index As Integer
        Dim lo_Item As clsRpStackItem
        If lst.SelectedItems.Count > 0 Then
            li_Index = CType(lst.SelectedItem, clsRpStackItem).Index
            For Each lo_Item In mo_RpStack.ItemAL
                If lo_Item.Index = li_Index Then
                    lo_Item.Status = Support.cEnum.Status.Delete
                End If
            Next
            ' Removing the selected item clears the selection. SetButtons below then picks the
            ' first row again.
            lst.Items.Remove(lst.SelectedItem)
        End If
        ' Runs even when nothing was selected. It reselects row 0 whenever lst still has rows, and
        ' disables the buttons once lst is empty.
        SetButtons()
    End Sub

    ''' <summary>
    ''' Enables Remove, up and down only while lst has rows, and selects row 0 so these buttons
    ''' always have a selection to act on. This is why an add, a drop or a remove leaves the first
    ''' row selected rather than the row near the change.
    ''' </summary>
    Private Sub SetButtons()
        If lst.Items.Count > 0 Then
            lst.SelectedIndex = 0
            btnRemove.Enabled = True
            rptUP.Enabled = True
            rptDown.Enabled = True
        Else
            btnRemove.Enabled = False
            rptUP.Enabled = False
            rptDown.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' btnCover can be used only while a cover is included. This runs both for clicks and when Load
    ''' sets the box from the stack.
    ''' </summary>
    Private Sub chkIncludeCover_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeCover.CheckedChanged
        btnCover.Enabled = chkIncludeCover.Checked
    End Sub

    ''' <summary>
    ''' The typed name is written into mo_RpStack before the cover form opens, so that form sees the
    ''' current name even though Save has not run. The write stays on the shared stack even if this
    ''' dialog is later cancelled.
    ''' </summary>
    Private Sub btnCover_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCover.Click
        Dim lo_Cover As frmRpStackCover
        mo_RpStack.Name = txtName.Text
        lo_Cover = New frmRpStackCover(mo_RpStack)
        lo_Cover.ShowDialog()
    End Sub

    ''' <summary>
    ''' Builds the report picker. It adds one top-level group node per report category, and each
    ''' leaf carries a template clsRpStackItem with Id 0 in its Tag. Group nodes carry no Tag, which
    ''' is how btnAdd_Click, tre_DoubleClick and tre_MouseDown tell them apart from leaves. The
    ''' groups and leaves that appear depend on go_Program feature flags, the company's federal type
    ''' setting, and rows read through go_Company.Connection for states, local taxes and leave
    ''' types.
    ''' </summary>
    Private Sub FillTree()
        Dim lo_CM As OleDbCommand
        Dim lo_DA As OleDbDataAdapter
        Dim lo_DR As OleDbDataReader
        Dim li_I As Integer
        Dim lo_DT As DataTable
        Dim lo_DRow As DataRow
        Dim lo_Identifiers() As Support.cEnumR.RpIdentifier
        Dim lo_Node, lo_ParentNode As TreeNode
        Dim lo_Item As clsRpStackItem
        Dim ls_Abbreviation, ls_Title As String

#Region "Payroll"

        ' Each fixed leaf follows the same three steps: build a template with Id 0, name the node
        ' by the template's Title, and store the template in Tag so the add and drag handlers can
        ' copy it.
        lo_ParentNode = New TreeNode("Payroll Pay Date Reports")
        'PayDate
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.PayCheck)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.PayLgCk)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.PayPslp)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.PayRa)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        ' Offered only with the Reciprocity feature. The same flag also gates one management
        ' report further down.
        If (go_Program.Feature(Support.cEnumB.ProgramFeature.Reciprocity) = True) Then
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.PayRecip)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
        End If
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.PayDed)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.PayNPAY)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.PayNCHK)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.PayNSTX)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.PayFTWCHK)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        ' A group is attached to tre only once all its leaves are in place.
        tre.Nodes.Add(lo_ParentNode)

        'Tax
        lo_ParentNode = New TreeNode("Payroll Tax Reports")
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TXStartS)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TXFUTAS)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TXDRates)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        ' The federal company-type setting decides which federal returns are offered. Types 0, 1
        ' and 3 share the first four entries and differ only in the fifth. Type 2 gets a single
        ' return, and any other value adds none. A missing setting defaults to "0", and CInt
        ' requires the stored text to be numeric.
        Select Case CInt(go_Company.GetSetting("Federal", "Company Type", "0"))
            Case 0
                lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TX940)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                lo_ParentNode.Nodes.Add(lo_Node)
                lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TX941)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                lo_ParentNode.Nodes.Add(lo_Node)
                lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TXF941G)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                lo_ParentNode.Nodes.Add(lo_Node)
                lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TX941S)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                lo_ParentNode.Nodes.Add(lo_Node)
                lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TX941C)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                lo_ParentNode.Nodes.Add(lo_Node)
            Case 1
                lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TX940)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                lo_ParentNode.Nodes.Add(lo_Node)
                lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TX941)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                lo_ParentNode.Nodes.Add(lo_Node)
                lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TXF941G)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                lo_ParentNode.Nodes.Add(lo_Node)
                lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TX941S)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                lo_ParentNode.Nodes.Add(lo_Node)
                lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TX941SI)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                lo_ParentNode.Nodes.Add(lo_Node)
            Case 3
                lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TX940)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                lo_ParentNode.Nodes.Add(lo_Node)
                lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TX941)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                lo_ParentNode.Nodes.Add(lo_Node)
                lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TXF941G)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                lo_ParentNode.Nodes.Add(lo_Node)
                lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TX941S)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                lo_ParentNode.Nodes.Add(lo_Node)
                lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TX941PR)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                lo_ParentNode.Nodes.Add(lo_Node)
            Case 2
                lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TX943)
                lo_Node = New TreeNode(lo_Item.Title)
                lo_Node.Tag = lo_Item
                lo_ParentNode.Nodes.Add(lo_Node)
        End Select
        'State. 
        lo_CM = New OleDbCommand : lo_CM.Connection = go_Company.Connection
        ' State reports come from the company's state list, one pass per abbreviation in
        ' alphabetical order. The same command object is reused later for the local-tax query.
        lo_CM.CommandText = "SELECT Abbreviation FROM aCoState ORDER BY Abbreviation"
        lo_DR = lo_CM.ExecuteReader
        Do While lo_DR.Read = True
            ls_Abbreviation = CStr(lo_DR.Item("Abbreviation"))
            ' GetIdentifiers can return Nothing for a state, and then that state adds no leaves.
            ' Otherwise each identifier in the array, from index 0 to its upper bound, gives one
            ' leaf.
            lo_Identifiers = clsRpTX_State.GetIdentifiers(ls_Abbreviation)
            If IsNothing(lo_Identifiers) = False Then
                For li_I = 0 To lo_Identifiers.GetUpperBound(0)
                    ' The node text here comes from GetTitle with the abbreviation, not from the
                    ' template's Title. For the three identifiers named in the Case, " (Generic)"
                    ' is appended to the node text only, and the template is left unchanged.
                    ls_Title = clsRpController.GetTitle(lo_Identifiers(li_I), ls_Abbreviation, 0)
                    Select Case lo_Identifiers(li_I)
                        Case Support.cEnumR.RpIdentifier.TX9MRW1, Support.cEnumR.RpIdentifier.TX9MRW2, Support.cEnumR.RpIdentifier.TXState_RW
                            ls_Title &= " (Generic)"
                    End Select
                    ' The abbreviation goes into the template through this three-argument
                    ' constructor. As a result, two states that report the same identifier produce
                    ' separate templates.
                    lo_Item = New clsRpStackItem(0, lo_Identifiers(li_I), ls_Abbreviation)
                    lo_Node = New TreeNode(ls_Title)
                    lo_Node.Tag = lo_Item
                    lo_ParentNode.Nodes.Add(lo_Node)
                Next
            End If
        Loop
        ' The reader must be closed before lo_CM runs again through the data adapter below,
        ' because an OleDb connection allows only one open reader at a time.
        lo_DR.Close()
        'Local
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TX9Local_RW)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        ' Local taxes are the active deductions flagged IsLocalTax, taken in their list order.
        ' Before them, one fixed local leaf is always added.
        lo_CM.CommandText = "SELECT Id, Title " & _
        "FROM aCoDed " & _
        "WHERE IsLocalTax <> 0 AND Status = " & CStr(cEnum.Status.Active) & " " & _
        "ORDER BY LISTPOSITION"
        lo_DA = New OleDbDataAdapter
        lo_DA.SelectCommand = lo_CM
        lo_DT = New DataTable
        lo_DA.Fill(lo_DT)
        For Each lo_DRow In lo_DT.Rows
            ' Each local-tax row gives three leaves, and all three pass the deduction's Id to the
            ' template constructor. For example, two local taxes add six leaves.
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TXLocal, CType(lo_DRow.Item("Id"), Integer))
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TXLocalSh, CType(lo_DRow.Item("Id"), Integer))
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TXLocalEMP, CType(lo_DRow.Item("Id"), Integer))
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
        Next
        'Special Finishing Touches
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TX9Special)
        ' These fixed leaves end the tax group, after the state and local entries.
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TX9NYNR1)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.TX9VANC1)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        tre.Nodes.Add(lo_ParentNode)

        'PDED
        lo_ParentNode = New TreeNode("Payroll Deduction Reports")
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.PDdListD)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.PDdEDiffD)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.PDdLimD)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.PDdExemptD)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        tre.Nodes.Add(lo_ParentNode)

        'Summary
        lo_ParentNode = New TreeNode("Payroll Summary Reports")
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.SumCk)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.SumE)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.SumD)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.SumEDiff)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.SumBen)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.SumDHis)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.SumArear)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.SumEe)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.SumHrly)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        tre.Nodes.Add(lo_ParentNode)

        lo_ParentNode = New TreeNode("Payroll Combined Reports")
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.ComHCk)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.ComHE)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.ComHD)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.ComHEDiff)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.ComHBen)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.ComHSeq)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        tre.Nodes.Add(lo_ParentNode)

        'Management
        lo_ParentNode = New TreeNode("Payroll Management Reports")
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.MgrSGP)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.MgrGP)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.MgrNGP)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.MgrGPSh)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.MgrGPTot)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.MgrGPLbr)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        If (go_Program.Feature(Support.cEnumB.ProgramFeature.Reciprocity) = True) Then
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.MgrTOT)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
        End If
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.MgrTaxes)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.MgrDF)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.MgrSR)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        tre.Nodes.Add(lo_ParentNode)

        'Lv
        lo_ParentNode = New TreeNode("Payroll Leave Reports")
        ' A fresh command is made for the leave query. Each active leave type, except records of
        ' the PermanentHidden type, gives one Leave Summary leaf.
        lo_CM = New OleDbCommand : lo_CM.Connection = go_Company.Connection
        lo_CM.CommandText = "SELECT Id, Title " & _
        "FROM aCoLv " & _
        "WHERE Status = " & CStr(cEnum.Status.Active) & " AND RecordType <> " & CStr(clsLv.RecordTypes.PermanentHidden) & " " & _
        "ORDER BY ListPosition"
        lo_DR = lo_CM.ExecuteReader
        Do While lo_DR.Read = True
            ' The node text combines a fixed prefix with the leave type's Title, and the template
            ' passes the type's Id. Two fixed leave reports follow after the loop ends.
            ls_Title = "Leave Summary Report - " & CType(lo_DR.Item("Title"), String)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.LvSummary, CType(lo_DR.Item("Id"), Integer))
            lo_Node = New TreeNode(ls_Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
        Loop
        lo_DR.Close()
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.LvEarned)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.LvHistory)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        tre.Nodes.Add(lo_ParentNode)

        'Ts
        If go_Program.Feature(Support.cEnumB.ProgramFeature.Timesheet) = True Then
            ' Groups gated by a feature flag are left out of tre entirely when the feature is off,
            ' rather than added empty.
            lo_ParentNode = New TreeNode("Timesheet Reports")
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.RpTs)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            tre.Nodes.Add(lo_ParentNode)
        End If

        'RpJ
        If (go_Program.Feature(Support.cEnumB.ProgramFeature.JobCosting) = True) Then
            lo_ParentNode = New TreeNode("Payroll Department/Job Reports")
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.RpJDirectDeposit)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.RpJCheck)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.RpJCheckIrv)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.RpJDeduction)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.RpJEmployee)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.RpJEarning)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.RpJBenefit)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            tre.Nodes.Add(lo_ParentNode)
        End If

#End Region

#Region "Form 1099"

        ' Pay Date
        If (go_Program.Feature(Support.cEnumB.ProgramFeature.Form1099) = True) Then
            ' Each Form 1099 group checks the Form1099 flag on its own, so these five groups
            ' appear together or not at all. The Department/Job group after them also needs
            ' JobCosting.
            lo_ParentNode = New TreeNode("Form 1099 Pay Date Reports")
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Pay1099Check)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Pay1099Com)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Pay1099Ddt)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Pay1099EDiff)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Pay1099Err)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Pay1099Rv)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Pay1099Arear)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            tre.Nodes.Add(lo_ParentNode)
        End If

        'Tax
        If (go_Program.Feature(Support.cEnumB.ProgramFeature.Form1099) = True) Then
            lo_ParentNode = New TreeNode("Form 1099 Tax Reports")
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Tx1099S)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Tx1096S)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Tx1099D)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Tx1099541)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            tre.Nodes.Add(lo_ParentNode)
        End If

        'Sum
        If (go_Program.Feature(Support.cEnumB.ProgramFeature.Form1099) = True) Then
            lo_ParentNode = New TreeNode("Form 1099 Summary Reports")
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Sum1099Ck)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Sum1099E)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Sum1099EDif)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Sum1099Ddt)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Sum1099Com)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.SumD1099His)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Sum1099Arear)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            tre.Nodes.Add(lo_ParentNode)
        End If

        'Com
        If (go_Program.Feature(Support.cEnumB.ProgramFeature.Form1099) = True) Then
            lo_ParentNode = New TreeNode("Form 1099 Combined Reports")
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Com1099hcw)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Com1099E)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Com1099EDiff)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Com1099D)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.ComB1099)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            tre.Nodes.Add(lo_ParentNode)
        End If

        'Man
        If (go_Program.Feature(Support.cEnumB.ProgramFeature.Form1099) = True) Then
            lo_ParentNode = New TreeNode("Form 1099 Management Reports")
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.MgrGP1099S)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.MgrGP1099)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.MgrNGP1099)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.MgrTL1099S)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.MgrTL1099)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.MgrNTL1099)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.MgrLb1099S)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            tre.Nodes.Add(lo_ParentNode)
        End If

        'DeptJob
        If (go_Program.Feature(Support.cEnumB.ProgramFeature.Form1099) = True) And (go_Program.Feature(Support.cEnumB.ProgramFeature.JobCosting) = True) Then
            ' Added only when both Form1099 and JobCosting are enabled. And evaluates both calls,
            ' and the group needs both results to be True.
            lo_ParentNode = New TreeNode("Form 1099 Department/Job Reports")
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.RpJ1099DirectDeposit)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.RpJ1099Check)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.RpJ1099CheckIrv)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.RpJ1099Deduction)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.RpJ1099Employee)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.RpJ1099Earning)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.RpJ1099Benefit)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.RpJ1099ReimApAmount)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.RpJ1099ReimApDist)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            tre.Nodes.Add(lo_ParentNode)
        End If

#End Region

#Region "Other"

        ' The Other and Miscellaneous groups always appear. Only their 1099 leaves depend on the
        ' Form1099 flag.
        lo_ParentNode = New TreeNode("Other Reports")
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Other_Federal)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Other_FedH)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Other_Fed)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Other_State)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Other_M941)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        If (go_Program.Feature(Support.cEnumB.ProgramFeature.Form1099) = True) Then
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Other_Fed1099)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Other_St1099)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
        End If
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Other_Cash)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Other_AccttgExport)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        If (go_Program.Feature(Support.cEnumB.ProgramFeature.Form1099) = True) Then
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Other_1099Accttg)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Other_1099Credits)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
        End If
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Other_Accttg)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        tre.Nodes.Add(lo_ParentNode)

        'Misc
        lo_ParentNode = New TreeNode("Miscellaneous Reports")
        lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.MsQuickRef)
        lo_Node = New TreeNode(lo_Item.Title)
        lo_Node.Tag = lo_Item
        lo_ParentNode.Nodes.Add(lo_Node)
        If (go_Program.Feature(Support.cEnumB.ProgramFeature.Form1099) = True) Then
            lo_Item = New clsRpStackItem(0, Support.cEnumR.RpIdentifier.Misc1099Arear)
            lo_Node = New TreeNode(lo_Item.Title)
            lo_Node.Tag = lo_Item
            lo_ParentNode.Nodes.Add(lo_Node)
        End If
        tre.Nodes.Add(lo_ParentNode)

#End Region

    End Sub

    ''' <summary>
    ''' Shared by the name box, the period list and both check boxes. When the user's tab-on-enter
    ''' setting is on, Enter (character code 13) moves focus to the next control, and Handled stops
    ''' the key from reaching the control itself.
    ''' </summary>
    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress, cbo.KeyPress, chkExpand.KeyPress, chkIncludeCover.KeyPress
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter = True Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs as focus leaves the name box. With auto-capitals on, ProperNoun rewrites the text
    ''' before Save can read it, and the assignment also fires txtName_TextChanged.
    ''' </summary>
    Private Sub txtName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtName.Validating
        If go_User.Setting_AutoCapitals = True Then txtName.Text = Support.cGenB.ProperNoun(txtName.Text)
    End Sub

    ''' <summary>
    ''' Any change to the text clears the error icon that Save sets for a blank name.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        erp.SetError(txtName, "")
    End Sub

    ''' <summary>
    ''' Same steps as btnAdd_Click, applied to the node selected at the time of the double-click. A
    ''' group node has no Tag, so double-clicking it adds nothing here.
    ''' </summary>
    Private Sub tre_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tre.DoubleClick
        Dim lo_Item As clsRpStackItem
        If tre.SelectedNode Is Nothing = False AndAlso tre.SelectedNode.Tag Is Nothing = False Then
            mo_RpStack.MaxIndex += 1
            lo_Item = CType(tre.SelectedNode.Tag, clsRpStackItem)
            lo_Item = New clsRpStackItem(mo_RpStack.Id, lo_Item.Identifier, lo_Item.IdRef) With {.State = lo_Item.State}
            lo_Item.IdRpStack = mo_RpStack.Id
            lo_Item.Index = mo_RpStack.MaxIndex
            lo_Item.Status = Support.cEnum.Status.Active
            mo_RpStack.ItemAL.Add(lo_Item)
            FillStack()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every close, whether by OK, Cancel or the title-bar button, and pops go_FormStack
    ''' exactly once each time.
    ''' </summary>
    Private Sub frmRpStackMod_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        go_FormStack.Pop()
    End Sub

    ''' <summary>
    ''' Selects the node under the pointer, so a later Add click uses it. For a leaf, it also builds
    ''' a new stack item and starts a drag with that item. The item takes the next MaxIndex before
    ''' the drag begins, so MaxIndex advances on every press on a leaf, whether or not the item is
    ''' dropped. For example, starting from MaxIndex 4, a press that is not dropped makes it 5, and
    ''' a second press that is dropped gives the item Index 6.
    ''' </summary>
    Private Sub tre_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tre.MouseDown
        Dim lo_DO As DataObject
        Dim lo_Point As Point = New Point(e.X, e.Y)
        ' GetNodeAt returns Nothing when the pointer is not over a node, so a press on empty space
        ' neither selects anything nor starts a drag.
        Dim lo_Node As TreeNode = tre.GetNodeAt(lo_Point)
        Dim lo_Item As clsRpStackItem
        If lo_Node Is Nothing = False Then
            tre.SelectedNode = lo_Node
            If lo_Node.Tag Is Nothing = False Then
                mo_RpStack.MaxIndex += 1
                lo_Item = CType(lo_Node.Tag, clsRpStackItem)
                lo_Item = New clsRpStackItem(mo_RpStack.Id, lo_Item.Identifier, lo_Item.IdRef) With {.State = lo_Item.State}
                lo_Item.IdRpStack = mo_RpStack.Id
                lo_Item.Index = mo_RpStack.MaxIndex
                lo_Item.Status = Support.cEnum.Status.Active
                lo_DO = New DataObject(StackItemFormat.Name, lo_Item)
                ' DoDragDrop returns only when the drag ends. Copy is the only effect it allows,
                ' and that matches what lst_DragEnter offers.
                tre.DoDragDrop(lo_DO, DragDropEffects.Copy)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the Copy cursor while a drag passes over the tree itself.
    ''' </summary>
    Private Sub tre_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tre.DragOver
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' A stack item dragged from the tree is offered Copy, matching the only effect
    ''' tre.DoDragDrop allows; data dragged in from outside the form is refused.
    ''' </summary>
    Private Sub lst_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lst.DragEnter
        If e.Data.GetDataPresent(StackItemFormat.Name) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' The dropped item already carries its Index, the Active status and the stack Id from
    ''' tre_MouseDown. It is appended to ItemAL as it is, and the list is rebuilt from ItemAL, so
    ''' where the drop lands in lst does not affect where the item appears.
    ''' </summary>
    Private Sub lst_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lst.DragDrop
        Dim lo_Item As New clsRpStackItem
        lo_Item = CType(e.Data.GetData(StackItemFormat.Name), clsRpStackItem)
        ' Reassigns the stack Id that tre_MouseDown already set when it built the item.
        lo_Item.IdRpStack = mo_RpStack.Id
        mo_RpStack.ItemAL.Add(lo_Item)
        FillStack()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Setting Handled keeps the F1 request from passing on to a parent control. F1 and btnHelp
    ''' both open the same topic through ShowHelp.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Opens the help topic "RpStack_Setup" through Support.cGenB.ShowHelpTopic, passing fMain
    ''' along with it.
    ''' </summary>
    Private Sub ShowHelp()
        Support.cGenB.ShowHelpTopic(fMain, "RpStack_Setup")
    End Sub

#End Region

End Class
