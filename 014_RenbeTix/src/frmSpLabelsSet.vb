' Implements a setup dialog in which the user builds an ordered list of label fields for the
' current report identifier. Display fills lstItems with the fields offered for company, employee
' or Form 1099 labels and fills the name-format combo. It then calls FillList to show the active
' entries of go_RpController.RpItemAL in lstLabel. Adding by button, double click or drag appends
' a new active copy to RpItemAL, Remove marks an entry deleted, and each of these changes calls
' FillList again. The up and down buttons reorder lstLabel alone; OK writes that order into
' LinNumber, stores the name format, saves through go_RpController and reloads RpItemAL.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnumR
Partial Public Class frmSpLabelsSet

    ''' <summary>
    ''' Counter for the Index given to each item this form creates; it starts at 100 and is raised
    ''' before use, so the first new item gets 101. Index is the key btnRemove_Click and btnOK_Click
    ''' use to find the RpItemAL entry that matches a lstLabel entry.
    ''' </summary>
    Private mi_MaxIndex As Integer = 100
    ''' <summary>
    ''' Named data format that carries a clsRpItem during a drag from lstItems to lstLabel;
    ''' DataFormats.GetFormat registers the name if it is not yet known, and the drag source and
    ''' drop target must use the same name.
    ''' </summary>
    Private RpItemFormat As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")
    ''' <summary>
    ''' Report kind passed in by the caller; Display picks the window title and the offered fields
    ''' from it.
    ''' </summary>
    Private me_Identifier As RpIdentifier

    ''' <summary>
    ''' InitializeComponent must run before Display because Display fills the controls it creates,
    ''' and the identifier is stored first because Display branches on it.
    ''' </summary>
    Friend Sub New(ByVal ae_Identifier As RpIdentifier)
        MyBase.New()
        Me.InitializeComponent()
        Me.me_Identifier = ae_Identifier
        Me.Display()
    End Sub

    Private Sub Display()
		' Places the dialog at a fixed offset from the main window's corner instead of its
		' designer position.
		Me.Left = fMain.Left + 75 
		Me.Top = fMain.Top + 100 
        ' lstItems shows each clsRpItem by its Title property, so every Title is set before the
        ' item is added.
        Me.lstItems.DisplayMember = "Title"

        Dim lo_Item As clsRpItem
        Dim lc_CoCustom As clsCoCustom

        '** available management items
        lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 2)
        ' Management item 2, the one FillList uses to enable the name format, and label item 1 are
        ' offered for every identifier; label item 0 is added after the Select Case.
        lo_Item.Title = cGenB.ManagementItemAsString(2)
        lstItems.Items.Add(lo_Item)

        '** available labels items
        lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpLabelItem, 1)
        lo_Item.Title = cGenB.LabelItemAsString(1)
        lstItems.Items.Add(lo_Item)

        ' Only the three identifiers below add further fields; any other value leaves lstItems
        ' with just the three common items.
        Select Case Me.me_Identifier

            Case cEnumR.RpIdentifier.lCoLabels 'Company Labels
                Me.Text = " Company Labels Setup"
                ' For company labels the format label and combo are hidden, but the combo is still
                ' filled and FillList still sets its Enabled state.
                Me.lblFormat.Visible = False
                Me.cbo.Visible = False

                '** available management items
                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 33)
                lo_Item.Title = cGenB.ManagementItemAsString(33)
                lstItems.Items.Add(lo_Item)

                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 100)
                lo_Item.Title = cGenB.ManagementItemAsString(100)
                lstItems.Items.Add(lo_Item)

                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 101)
                lo_Item.Title = cGenB.ManagementItemAsString(101)
                lstItems.Items.Add(lo_Item)

                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 34)
                lo_Item.Title = cGenB.ManagementItemAsString(34)
                lstItems.Items.Add(lo_Item)

                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 35)
                lo_Item.Title = cGenB.ManagementItemAsString(35)
                lstItems.Items.Add(lo_Item)

                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 102)
                lo_Item.Title = cGenB.ManagementItemAsString(102)
                lstItems.Items.Add(lo_Item)

                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 6)
                lo_Item.Title = cGenB.ManagementItemAsString(6)
                lstItems.Items.Add(lo_Item)

            Case cEnumR.RpIdentifier.EmLabels 'Employee Labels
                Me.Text = " Employee Labels Setup"

                '** available management items
                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 4)
                lo_Item.Title = cGenB.ManagementItemAsString(4)
                lstItems.Items.Add(lo_Item)

                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 3)
                lo_Item.Title = cGenB.ManagementItemAsString(3)
                lstItems.Items.Add(lo_Item)

                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 41)
                lo_Item.Title = cGenB.ManagementItemAsString(41)
                lstItems.Items.Add(lo_Item)

                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 30)
                lo_Item.Title = cGenB.ManagementItemAsString(30)
                lstItems.Items.Add(lo_Item)

                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 32)
                lo_Item.Title = cGenB.ManagementItemAsString(32)
                lstItems.Items.Add(lo_Item)

                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 31)
                lo_Item.Title = cGenB.ManagementItemAsString(31)
                lstItems.Items.Add(lo_Item)

                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 33)
                lo_Item.Title = cGenB.ManagementItemAsString(33)
                lstItems.Items.Add(lo_Item)

                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 34)
                lo_Item.Title = cGenB.ManagementItemAsString(34)
                lstItems.Items.Add(lo_Item)

                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 35)
                lo_Item.Title = cGenB.ManagementItemAsString(35)
                lstItems.Items.Add(lo_Item)

                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 40)
                lo_Item.Title = cGenB.ManagementItemAsString(40)
                lstItems.Items.Add(lo_Item)

                ' With the custom data feature on, eight custom fields with IdItem 0 to 7 follow;
                ' they use the parameterless constructor and set Family and IdItem directly,
                ' taking their Title from clsCoCustom.
                If go_Program.Feature(cEnumB.ProgramFeature.lCustomData) Then
                    lc_CoCustom = New clsCoCustom(cEnumB.EmRc.lCustomCust, 0)
                    lo_Item = New clsRpItem()
                    lo_Item.Title = lc_CoCustom.Title
                    lo_Item.Family = cEnumB.RpItemFamily.lRpCoCustCust
                    lo_Item.IdItem = 0
                    lstItems.Items.Add(lo_Item)

                    lc_CoCustom = New clsCoCustom(cEnumB.EmRc.lCustomCust, 1)
                    lo_Item = New clsRpItem()
                    lo_Item.Title = lc_CoCustom.Title
                    lo_Item.Family = cEnumB.RpItemFamily.lRpCoCustCust
                    lo_Item.IdItem = 1
                    lstItems.Items.Add(lo_Item)

                    lc_CoCustom = New clsCoCustom(cEnumB.EmRc.lCustomCust, 2)
                    lo_Item = New clsRpItem()
                    lo_Item.Title = lc_CoCustom.Title
                    lo_Item.Family = cEnumB.RpItemFamily.lRpCoCustCust
                    lo_Item.IdItem = 2
                    lstItems.Items.Add(lo_Item)

                    lc_CoCustom = New clsCoCustom(cEnumB.EmRc.lCustomCust, 3)
                    lo_Item = New clsRpItem()
                    lo_Item.Title = lc_CoCustom.Title
                    lo_Item.Family = cEnumB.RpItemFamily.lRpCoCustCust
                    lo_Item.IdItem = 3
                    lstItems.Items.Add(lo_Item)

                    lc_CoCustom = New clsCoCustom(cEnumB.EmRc.lCustomCust, 4)
                    lo_Item = New clsRpItem()
                    lo_Item.Title = lc_CoCustom.Title
                    lo_Item.Family = cEnumB.RpItemFamily.lRpCoCustCust
                    lo_Item.IdItem = 4
                    lstItems.Items.Add(lo_Item)

                    lc_CoCustom = New clsCoCustom(cEnumB.EmRc.lCustomCust, 5)
                    lo_Item = New clsRpItem()
                    lo_Item.Title = lc_CoCustom.Title
                    lo_Item.Family = cEnumB.RpItemFamily.lRpCoCustCust
                    lo_Item.IdItem = 5
                    lstItems.Items.Add(lo_Item)

                    lc_CoCustom = New clsCoCustom(cEnumB.EmRc.lCustomCust, 6)
                    lo_Item = New clsRpItem()
                    lo_Item.Title = lc_CoCustom.Title
                    lo_Item.Family = cEnumB.RpItemFamily.lRpCoCustCust
                    lo_Item.IdItem = 6
                    lstItems.Items.Add(lo_Item)

                    lc_CoCustom = New clsCoCustom(cEnumB.EmRc.lCustomCust, 7)
                    lo_Item = New clsRpItem()
                    lo_Item.Title = lc_CoCustom.Title
                    lo_Item.Family = cEnumB.RpItemFamily.lRpCoCustCust
                    lo_Item.IdItem = 7
                    lstItems.Items.Add(lo_Item)
                End If

            Case cEnumR.RpIdentifier.lForm1099 'Form1099 recipient labels
                Me.Text = " Form 1099 Recipient Labels Setup"

                '** available management items
                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 3)
                lo_Item.Title = cGenB.ManagementItemAsString(3)
                lstItems.Items.Add(lo_Item)

                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 6)
                lo_Item.Title = cGenB.ManagementItemAsString(6)
                lstItems.Items.Add(lo_Item)

                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 30)
                lo_Item.Title = cGenB.ManagementItemAsString(30)
                lstItems.Items.Add(lo_Item)

                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 32)
                lo_Item.Title = cGenB.ManagementItemAsString(32)
                lstItems.Items.Add(lo_Item)

                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 31)
                lo_Item.Title = cGenB.ManagementItemAsString(31)
                lstItems.Items.Add(lo_Item)

                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 33)
                lo_Item.Title = cGenB.ManagementItemAsString(33)
                lstItems.Items.Add(lo_Item)

                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 34)
                lo_Item.Title = cGenB.ManagementItemAsString(34)
                lstItems.Items.Add(lo_Item)

                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 35)
                lo_Item.Title = cGenB.ManagementItemAsString(35)
                lstItems.Items.Add(lo_Item)

                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 80)
                lo_Item.Title = cGenB.ManagementItemAsString(80)
                lstItems.Items.Add(lo_Item)

                lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpManagementItem, 81)
                lo_Item.Title = cGenB.ManagementItemAsString(81)
                lstItems.Items.Add(lo_Item)

                ' Same pattern as the employee case, but the eight custom fields come from
                ' lCustomIrs and carry the lRpCoCustIrs family, which FillList maps back to the
                ' same titles.
                If go_Program.Feature(cEnumB.ProgramFeature.lCustomData) Then
                    lc_CoCustom = New clsCoCustom(cEnumB.EmRc.lCustomIrs, 0)
                    lo_Item = New clsRpItem()
                    lo_Item.Title = lc_CoCustom.Title
                    lo_Item.Family = cEnumB.RpItemFamily.lRpCoCustIrs
                    lo_Item.IdItem = 0
                    lstItems.Items.Add(lo_Item)

                    lc_CoCustom = New clsCoCustom(cEnumB.EmRc.lCustomIrs, 1)
                    lo_Item = New clsRpItem()
                    lo_Item.Title = lc_CoCustom.Title
                    lo_Item.Family = cEnumB.RpItemFamily.lRpCoCustIrs
                    lo_Item.IdItem = 1
                    lstItems.Items.Add(lo_Item)

                    lc_CoCustom = New clsCoCustom(cEnumB.EmRc.lCustomIrs, 2)
                    lo_Item = New clsRpItem()
                    lo_Item.Title = lc_CoCustom.Title
                    lo_Item.Family = cEnumB.RpItemFamily.lRpCoCustIrs
                    lo_Item.IdItem = 2
                    lstItems.Items.Add(lo_Item)

                    lc_CoCustom = New clsCoCustom(cEnumB.EmRc.lCustomIrs, 3)
                    lo_Item = New clsRpItem()
                    lo_Item.Title = lc_CoCustom.Title
                    lo_Item.Family = cEnumB.RpItemFamily.lRpCoCustIrs
                    lo_Item.IdItem = 3
                    lstItems.Items.Add(lo_Item)

                    lc_CoCustom = New clsCoCustom(cEnumB.EmRc.lCustomIrs, 4)
                    lo_Item = New clsRpItem()
                    lo_Item.Title = lc_CoCustom.Title
                    lo_Item.Family = cEnumB.RpItemFamily.lRpCoCustIrs
                    lo_Item.IdItem = 4
                    lstItems.Items.Add(lo_Item)

                    lc_CoCustom = New clsCoCustom(cEnumB.EmRc.lCustomIrs, 5)
                    lo_Item = New clsRpItem()
                    lo_Item.Title = lc_CoCustom.Title
                    lo_Item.Family = cEnumB.RpItemFamily.lRpCoCustIrs
                    lo_Item.IdItem = 5
                    lstItems.Items.Add(lo_Item)

                    lc_CoCustom = New clsCoCustom(cEnumB.EmRc.lCustomIrs, 6)
                    lo_Item = New clsRpItem()
                    lo_Item.Title = lc_CoCustom.Title
                    lo_Item.Family = cEnumB.RpItemFamily.lRpCoCustIrs
                    lo_Item.IdItem = 6
                    lstItems.Items.Add(lo_Item)

                    lc_CoCustom = New clsCoCustom(cEnumB.EmRc.lCustomIrs, 7)
                    lo_Item = New clsRpItem()
                    lo_Item.Title = lc_CoCustom.Title
                    lo_Item.Family = cEnumB.RpItemFamily.lRpCoCustIrs
                    lo_Item.IdItem = 7
                    lstItems.Items.Add(lo_Item)
                End If

        End Select

        '*** available labels items
        lo_Item = New clsRpItem(go_RpController.Identifier, cEnumB.RpItemFamily.lRpLabelItem, 0)
		' Label item 0 is appended after the identifier-specific fields, so it is the last entry
		' of lstItems for every identifier.
		lo_Item.Title = cGenB.LabelItemAsString(0)
        lstItems.Items.Add(lo_Item)


        '** available format names
        Me.cbo.DisplayMember = "Display"
		' Each entry pairs its display text with the FormatName value as Id; FillList selects the
		' entry whose Id equals go_RpController.MiscIntA, and btnOK_Click writes the chosen Id
		' back there.
		Me.cbo.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.lAddress), cEnum.FormatName.lAddress))
		Me.cbo.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.f2L_NO_INIT), cEnum.FormatName.f2L_NO_INIT))
		Me.cbo.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.f2L_W_INIT), cEnum.FormatName.f2L_W_INIT))
		Me.cbo.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.f3L_NO_INIT), cEnum.FormatName.f3L_NO_INIT))
		Me.cbo.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.f3L_W_INIT), cEnum.FormatName.f3L_W_INIT))
		Me.cbo.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.fLNDMI), cEnum.FormatName.fLNDMI))
		Me.cbo.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.fLNMI), cEnum.FormatName.fLNMI))
		Me.cbo.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.f1LN_NO_INIT), cEnum.FormatName.f1LN_NO_INIT))
        Me.cbo.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.f1LN1FI_DOT_NO_INIT), cEnum.FormatName.f1LN1FI_DOT_NO_INIT))
        Me.cbo.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.f1LN1FI_DOT_W_INIT), cEnum.FormatName.f1LN1FI_DOT_W_INIT))
        Me.cbo.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.f1LN1FI1MI_DOT_NO_INIT), cEnum.FormatName.f1LN1FI1MI_DOT_NO_INIT))
        Me.cbo.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.f1LN1FI1MI_DOT_W_INIT), cEnum.FormatName.f1LN1FI1MI_DOT_W_INIT))
        Me.cbo.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.f1LN1FI1MI_NO_INIT), cEnum.FormatName.f1LN1FI1MI_NO_INIT))
        Me.cbo.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.f1LN1FI1MI_W_INIT), cEnum.FormatName.f1LN1FI1MI_W_INIT))
        Me.cbo.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.fLN1FI_NO_INIT), cEnum.FormatName.fLN1FI_NO_INIT))
        Me.cbo.Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.fLN1FI_W_INIT), cEnum.FormatName.fLN1FI_W_INIT))

        ' FillList runs after the combo is filled because it searches cbo.Items for the stored
        ' format.
        FillList()

        '** printer
        Me.txtPrinter.Text = go_User.PrinterName

        '** font
        Me.txtFont.Font = go_RpController.BodyFont
        ' The body font is used both as the text box font and for its description, so the box
        ' shows a sample of that font.
        Me.txtFont.Text = cGenB.FontDescription(go_RpController.BodyFont, True)
    End Sub

	''' <summary>
	''' Rebuilds lstLabel from the active items in RpItemAL. Entries already in lstLabel keep their
	''' order, which holds the changes made with the up and down buttons, and new items follow in
	''' RpItemAL order.
	''' </summary>
	Private Sub FillList()

        Dim lo_RpItem As clsRpItem
        Dim bo_HasName As Boolean
        Dim i_Flag As Integer
        ' Sized from the current entry count; with an empty lstLabel the upper bound is -1, which
        ' gives an empty array and the first loop does nothing.
        Dim lo_Prev(Me.lstLabel.Items.Count - 1) As Object

        Me.lstLabel.DisplayMember = "Title"
        ' The old entries are copied out before Clear, since the rebuild takes its order from
        ' them.
        Me.lstLabel.Items.CopyTo(lo_Prev, 0)
        Me.lstLabel.Items.Clear()

        ' Entries already shown keep their order, so up and down moves survive the rebuild.
        For Each lo_RpItem In lo_Prev
            ' Entries whose Status is no longer active are dropped here; this is how an entry that
            ' btnRemove_Click marked deleted leaves the list.
            If lo_RpItem.Status = cEnum.Status.lActiveStatus Then
                lstLabel.Items.Add(lo_RpItem)
            End If
        Next

        ' Each active item's Title is recomputed from its Family and IdItem; an item of any other
        ' family keeps the Title it already had.
        For Each lo_RpItem In go_RpController.RpItemAL
            If lo_RpItem.Status = cEnum.Status.lActiveStatus Then
                Select Case lo_RpItem.Family
                    Case cEnumB.RpItemFamily.lRpManagementItem
                        lo_RpItem.Title = cGenB.ManagementItemAsString(CShort(lo_RpItem.IdItem))
                    Case cEnumB.RpItemFamily.lRpLabelItem
                        lo_RpItem.Title = cGenB.LabelItemAsString(CShort(lo_RpItem.IdItem))
                    Case cEnumB.RpItemFamily.lRpCoCustCust
                        lo_RpItem.Title = clsCoCustom.GetTitle(cEnumB.EmRc.lCustomCust, lo_RpItem.IdItem)
                    Case cEnumB.RpItemFamily.lRpCoCustIrs
                        lo_RpItem.Title = clsCoCustom.GetTitle(cEnumB.EmRc.lCustomIrs, lo_RpItem.IdItem)
                End Select
                ' Items kept from the previous pass are already present, so Contains stops a
                ' second copy and they keep their earlier place; new items go to the end in
                ' RpItemAL order.
                If Not lstLabel.Items.Contains(lo_RpItem) Then lstLabel.Items.Add(lo_RpItem)
                ' An active management item with IdItem 2 enables the name format.
                If lo_RpItem.Family = cEnumB.RpItemFamily.lRpManagementItem AndAlso lo_RpItem.IdItem = 2 Then
                    bo_HasName = True
                End If
            End If
        Next

        ' Without an active name item the format controls are disabled and the selection is
        ' cleared, so btnOK_Click, which stores the format only when an entry is selected, leaves
        ' MiscIntA unchanged.
        Me.lblFormat.Enabled = bo_HasName
        Me.cbo.Enabled = bo_HasName

        If Not bo_HasName Then
            cbo.SelectedIndex = -1
        Else
            ' Selects the entry whose Id matches MiscIntA and stops there; if none matches, the
            ' current selection stays as it was. Example: a MiscIntA equal to the third entry's Id
            ' gives SelectedIndex 2.
            For i_Flag = 0 To cbo.Items.Count - 1
                If CType(cbo.Items(i_Flag), cListItem).Id = go_RpController.MiscIntA Then
                    cbo.SelectedIndex = i_Flag
                    Exit For
                End If
            Next
        End If

	End Sub


	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		' Closes without saving; additions and removals were already applied to
		' go_RpController.RpItemAL, and this handler does not undo them.
		Me.Close()
	End Sub

    ''' <summary>
    ''' This adds a copy of the selected list entry to RpItemAL, as the drag path does.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click, lstItems.DoubleClick
        Dim lo_RpItem As clsRpItem
        Dim lo_Item As clsRpItem

        ' A double click on lstItems runs this handler too; with nothing selected it does nothing.
        If lstItems.SelectedIndex > -1 Then
            lo_Item = CType(Me.lstItems.SelectedItem, clsRpItem)
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_Item.Title
            lo_RpItem.Family = lo_Item.Family
            lo_RpItem.IdItem = lo_Item.IdItem
            ' The counter is raised before use so this item gets a new Index; LinNumber 0 is a
            ' placeholder until btnOK_Click writes the real sequence.
            mi_MaxIndex += 1
            lo_RpItem.Index = mi_MaxIndex
            lo_RpItem.LinNumber = 0
            lo_RpItem.Status = cEnum.Status.lActiveStatus

            lo_RpItem.RpIdentifier = go_RpController.Identifier
            go_RpController.RpItemAL.Add(lo_RpItem)

            ' FillList appends the new active item at the end of lstLabel, after the entries
            ' already shown.
            Call FillList()
        End If

    End Sub

	Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Dim lo_RpItem As clsRpItem

        ' With no selected entry there is nothing to remove.
        If Me.lstLabel.SelectedIndex < 0 Then Exit Sub

        ' The RpItemAL entry is matched by Index, the first match ends the loop, and only its
        ' Status changes, so the entry stays in RpItemAL as a deleted item.
        For Each lo_RpItem In go_RpController.RpItemAL
            If lo_RpItem.Index = CType(Me.lstLabel.SelectedItem, clsRpItem).Index Then
                lo_RpItem.Status = cEnum.Status.lDeletedStatus
                Exit For
            End If
        Next
        ' The rebuild drops the now inactive entry while the others keep their order.
        Call FillList()

	End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim lo_RpItem As clsRpItem
        Dim i_Label As Integer
        '** store name format
        If Me.cbo.SelectedIndex >= 0 Then
            go_RpController.MiscIntA = CType(Me.cbo.SelectedItem, cListItem).Id
        End If

         '*** store LinNumber for sequence
        For i_Label = 0 To Me.lstLabel.Items.Count - 1
            For Each lo_RpItem In go_RpController.RpItemAL
                If lo_RpItem.Index = CType(Me.lstLabel.Items(i_Label), clsRpItem).Index Then
                    lo_RpItem.LinNumber = i_Label
                End If
            Next
        Next
        ' Save comes after MiscIntA and the LinNumbers are set so both are part of what is saved.
        go_RpController.Save()

        '*** refetch RpItemAL
        go_RpController.RpItemAL.Clear()
        go_RpController.FillRpItems(True)

        Me.Close()

    End Sub

    Private Sub lstItems_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstItems.MouseDown

        Dim Index As Integer
        Dim lo_DataObj As DataObject
        Dim lo_Item As clsRpItem
        Dim lo_RpItem As clsRpItem

        '** point of item in listbox
        Index = lstItems.IndexFromPoint(New Point(e.X, e.Y))
        If Index < 0 Then Exit Sub
        Call lstItems.SetSelected(Index, True)

        '** build a new RpItem object from source
        mi_MaxIndex += 1
        lo_Item = CType(lstItems.Items(Index), clsRpItem)
        lo_RpItem = New clsRpItem
        lo_RpItem.Title = lo_Item.Title
        lo_RpItem.Family = lo_Item.Family
        lo_RpItem.IdItem = lo_Item.IdItem
        lo_RpItem.RpIdentifier = go_RpController.Identifier
        lo_RpItem.Index = mi_MaxIndex
        lo_RpItem.Status = cEnum.Status.lDeletedStatus

        '** DragObject format
        lo_DataObj = New DataObject(Me.RpItemFormat.Name, lo_RpItem)
        ' DoDragDrop does not return until the drag ends, and the data travels under
        ' RpItemFormat's name for the drop target to look up.
        Call Me.lstItems.DoDragDrop(lo_DataObj, DragDropEffects.Copy)

    End Sub

    Private Sub lstLabel_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstLabel.DragEnter
        ' Only data in RpItemFormat is accepted; any other drag gets the None effect, so no drop
        ' takes place on lstLabel.
        If e.Data.GetDataPresent(RpItemFormat.Name) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub lstItems_DragOver(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstItems.DragOver
        ' Shows the copy cursor while the pointer is still over the source list.
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub lstLabel_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstLabel.DragDrop

        Dim lo_RpItem As New clsRpItem

        ' The dragged object is the copy built in lstItems_MouseDown; it is activated, its line
        ' and column reset to 0 and added to RpItemAL, then FillList appends it to lstLabel.
        lo_RpItem = CType(e.Data.GetData(RpItemFormat.Name), clsRpItem)
        lo_RpItem.LinNumber = 0
        lo_RpItem.ColNumber = 0
        lo_RpItem.Status = cEnum.Status.lActiveStatus
        lo_RpItem.RpIdentifier = go_RpController.Identifier
        go_RpController.RpItemAL.Add(lo_RpItem)

        Call FillList()


    End Sub

    Private Sub rptUp_Fire() Handles rptUp.Click
        Dim i As Integer
        Dim lo_Format As clsRpItem

        ' Moves the selected entry one place up in lstLabel only; RpItemAL is untouched until
        ' btnOK_Click. Example: the entry at index 2 is removed and inserted at 1, then reselected
        ' so repeated clicks keep moving it; at the top it beeps.
        i = Me.lstLabel.SelectedIndex
        If i < 0 Then Exit Sub
        lo_Format = CType(Me.lstLabel.Items(Me.lstLabel.SelectedIndex), clsRpItem)

        i = i - 1
        If i >= 0 Then
            Me.lstLabel.Items.RemoveAt(Me.lstLabel.SelectedIndex)
            Me.lstLabel.Items.Insert(i, lo_Format)
            Me.lstLabel.SelectedIndex = i
        Else
            Beep()
        End If

    End Sub

    Private Sub rptDown_Fire() Handles rptDown.Click
        Dim i As Integer
        Dim lo_Format As clsRpItem

        i = Me.lstLabel.SelectedIndex
        If i < 0 Then Exit Sub
        lo_Format = CType(Me.lstLabel.Items(Me.lstLabel.SelectedIndex), clsRpItem)

        ' Example: with three entries and index 1 selected, i becomes 2, which is within Count -
        ' 1; after RemoveAt two entries remain and Insert(2) puts the item at the end. The last
        ' entry beeps instead.
        i = i + 1
        If i <= Me.lstLabel.Items.Count - 1 Then
            Me.lstLabel.Items.RemoveAt(Me.lstLabel.SelectedIndex)
            Me.lstLabel.Items.Insert(i, lo_Format)
            Me.lstLabel.SelectedIndex = i
        Else
            Beep()
        End If

    End Sub

    Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click
        Dim lo_FontDialog As New FontDialog
        ' The dialog opens on the current body font; on OK the font goes into go_RpController at
        ' once, before this form's OK, and the text box shows the new font and its description.
        lo_FontDialog.ShowEffects = False
        lo_FontDialog.Font = go_RpController.BodyFont
        If lo_FontDialog.ShowDialog(Me) = DialogResult.OK Then
            go_RpController.BodyFont = lo_FontDialog.Font
            Me.txtFont.Font = lo_FontDialog.Font
            Me.txtFont.Text = cGenB.FontDescription(lo_FontDialog.Font, False)
        End If
    End Sub

    Private Sub btnAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
        ' The advanced form is shown modally and disposed here, since a form shown with ShowDialog
        ' is not disposed when it closes.
        Dim lo_Form As New frmSpLabelsSetAdv()
        lo_Form.ShowDialog()
        lo_Form.Dispose()
    End Sub
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the request handled keeps it from passing on to parent controls, so only this
        ' form's topic opens.
        hlpevent.Handled = True  '** open help file ...
        Call ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' The Help button and the F1 request both reach this one topic, shown with the main window
        ' as owner.
        Call cGenB.ShowHelpTopic(modMain.fMain, "SysLabelSetup")
    End Sub

End Class
