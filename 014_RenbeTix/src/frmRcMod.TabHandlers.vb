' Handles the state tax status, notes, direct deposit, jobs, custom fields, compensation and tax
' areas of the frmRcMod form, working on the record held in mo_Rc. Most handlers change mo_Rc's
' in-memory lists (TaxAL, DDAL, CmpAL) or the controls, then set an mb_Dirty flag for the affected
' area so later saving knows what changed. List views are rebuilt from those lists after each
' change. Removals within mo_Rc set an entry's Status to Deleted rather than taking it out of the
' list. The "all" choices when adding compensations or taxes, or deleting compensations, act on
' the other records at once through go_Company.Connection.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports System.Data.OleDb
Imports RenbeTix.Support.cEnumR
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Data.cDbElement
Imports RenbeTix.Data.sDbElement

Partial Public Class frmRcMod
  Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

  '*************************************************
  ' Editing variables
  '*************************************************
  'Structures

  '*************************************************
  ' Modification specific
  '*************************************************
  '
  ' Originator Information
  '
  'Name
  'Compensations
  'Taxes
  'Notes
  'Miscellaneous
  'Modification information

#Region "Status"

  ''' <summary>
  ''' Switches the status area to the newly chosen state. It stores the edits for the previous
  ''' state, rebuilds the filing combo and lays out the exemption fields for the new state, then
  ''' loads that state's stored values.
  ''' </summary>
  Private Sub cboStatusState_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStatusState.SelectedIndexChanged

    ' The handler does nothing while mb_RefillStatus is False.
    If Not mb_RefillStatus Then Exit Sub

    'Save current state
    SaveCurrentState()

    'Refill Filing status type
    'Refill Exemptions
    Dim loc_State As clsSpStateTaxInfo
    ' SaveCurrentState has already run at this point, and lblStatusCurrentState still held the old
    ' state code when it did. That code chose the tax record to write, so the edits went to the
    ' previous state. Updating the label first would store them under the new state.
    loc_State = cboStatusState.SelectedItem
    lblStatusCurrentState.Text = loc_State.State

    ' A state with marital status entries gets a visible filing combo. For "MD" its label reads
    ' "County:" instead of "Filing Status:".
    If loc_State.MaritalStatusCount > 0 Then
      If loc_State.State = "MD" Then
        lblStatusStateFiling.Text = "County:"
      Else
        lblStatusStateFiling.Text = "Filing Status:"
      End If
      cboStatusStateFiling.Visible = True
      lblStatusStateFiling.Visible = True

      Dim I As Integer
      cboStatusStateFiling.Items.Clear()
      For I = 0 To loc_State.MaritalStatusCount - 1
        cboStatusStateFiling.Items.Add(loc_State.MaritalStatusText(I))
      Next I
      ' Exemption rows stack 32 pixels apart below the filing row. If the filing label sits at
      ' Y=100, exemption A goes to 132 and B to 164.
      lblStatusExemptionsA.Location = New System.Drawing.Point(lblStatusStateFiling.Location.X, lblStatusStateFiling.Location.Y + 32)
      txtStatusExemptionsA.Location = New System.Drawing.Point(cboStatusStateFiling.Location.X, cboStatusStateFiling.Location.Y + 32)
      lblStatusExemptionsB.Location = New System.Drawing.Point(lblStatusExemptionsA.Location.X, lblStatusExemptionsA.Location.Y + 32)
      txtStatusExemptionsB.Location = New System.Drawing.Point(txtStatusExemptionsA.Location.X, txtStatusExemptionsA.Location.Y + 32)
    Else
      lblStatusStateFiling.Visible = False
      cboStatusStateFiling.Visible = False
      cboStatusStateFiling.Items.Clear()
      ' With the combo hidden, a single "None" entry still gives SelectedIndex a valid target.
      ' Exemption A then moves up into the filing row and B sits 32 pixels below it.
      cboStatusStateFiling.Items.Add("None")
      lblStatusExemptionsB.Location = New System.Drawing.Point(lblStatusStateFiling.Location.X, lblStatusStateFiling.Location.Y + 32)
      txtStatusExemptionsB.Location = New System.Drawing.Point(cboStatusStateFiling.Location.X, cboStatusStateFiling.Location.Y + 32)
      lblStatusExemptionsA.Location = lblStatusStateFiling.Location
      txtStatusExemptionsA.Location = cboStatusStateFiling.Location
    End If
    ' Exemption captions and visibility come from the state info in both branches, so a state may
    ' show A, B, both or neither.
    lblStatusExemptionsA.Text = loc_State.ExemptionsAText
    lblStatusExemptionsA.Visible = loc_State.IsExemptionsA
    txtStatusExemptionsA.Visible = loc_State.IsExemptionsA
    lblStatusExemptionsB.Text = loc_State.ExemptionsBtext
    lblStatusExemptionsB.Visible = loc_State.IsExemptionsB
    txtStatusExemptionsB.Visible = loc_State.IsExemptionsB

    'Fill current state
    Dim loc_Tax As clsRcTax
    ' Values come from each tax record anchored to ReturnCurrentState whose TaxState equals the
    ' chosen state. MaritalStatus is used directly as a combo index, so it refers to the items
    ' just added above.
    For Each loc_Tax In mo_Rc.TaxAL
      If loc_Tax.Anchor = TaxAnchor.ReturnCurrentState Then
        If loc_Tax.TaxState = loc_State.State Then
          txtStatusExemptionsA.Text = loc_Tax.ExemptionsA
          txtStatusExemptionsB.Text = loc_Tax.ExemptionsB
          cboStatusStateFiling.SelectedIndex = loc_Tax.MaritalStatus
        End If
      End If
    Next loc_Tax

  End Sub

  ''' <summary>
  ''' Writes the exemption boxes and filing combo index back into every ReturnCurrentState tax
  ''' record whose TaxState matches lblStatusCurrentState.
  ''' </summary>
  Private Sub SaveCurrentState()

    Dim loc_Tax As clsRcTax
    For Each loc_Tax In mo_Rc.TaxAL
      If loc_Tax.Anchor = TaxAnchor.ReturnCurrentState Then
        If loc_Tax.TaxState = lblStatusCurrentState.Text Then
          ' Non-numeric or empty text is stored as 0. Numeric text goes through CInt, so "3" gives
          ' 3 and "2.5" rounds to even, giving 2.
          If IsNumeric(txtStatusExemptionsA.Text) Then
            loc_Tax.ExemptionsA = CInt(txtStatusExemptionsA.Text)
          Else
            loc_Tax.ExemptionsA = 0
          End If
          If IsNumeric(txtStatusExemptionsB.Text) Then
            loc_Tax.ExemptionsB = CInt(txtStatusExemptionsB.Text)
          Else
            loc_Tax.ExemptionsB = 0
          End If
          ' The combo position is stored, not its text. For the "None" case this can be -1 if
          ' nothing was selected.
          loc_Tax.MaritalStatus = cboStatusStateFiling.SelectedIndex
        End If
      End If
    Next loc_Tax

  End Sub
#End Region

#Region " Miscellaneous tab "
#Region " Notes "
  ''' <summary>
  ''' SendKeys types into whichever control has focus, so txtNotes is focused first. When notes
  ''' already exist, Ctrl+End then Enter moves to a fresh last line before the date stamp is typed
  ''' in MM/dd/yyyy form followed by ": ".
  ''' </summary>
  Private Sub btnNotesNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNotesNew.Click
    txtNotes.Focus()
    If txtNotes.Text <> "" Then SendKeys.Send("^(" & "{END}){ENTER}")
    SendKeys.Send(Format(Today, "MM/dd/yyyy") & ": ")
  End Sub

  Private Sub txtNotes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNotes.TextChanged
    ' Typing done through SendKeys also raises this event, so adding a date stamp alone marks the
    ' notes dirty.
    mb_DirtyNotes = True
  End Sub

  Private Sub btnNotesPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNotesPrint.Click
    ' The record is saved first, and printing stops if saving fails. The report reads stored data
    ' for mo_Rc.Id, so unsaved notes would be missing.
    If Not Save() Then Exit Sub
    ' A new controller replaces go_RpController on each print. The properties must be set before
    ' Generate, and Generate must run before PrintOnPaper.
    go_RpController = New clsRpController(RpIdentifier.ReportNoteRc, "**", 0, Nothing)
    go_RpController.IdItem = mo_Rc.Id
    go_RpController.PrintAll = True
    go_RpController.MeasurePages = True
    go_RpController.ShowDialog = True
    go_RpController.Generate()
    go_RpController.PrintOnPaper()
  End Sub

#End Region

#Region " Direct Deposit "
  ''' <summary>
  ''' Opens the deposit editor on a new entry. The entry joins DDAL only when the dialog returns OK.
  ''' </summary>
  Private Sub btnDDAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDDAdd.Click
    If mb_DirtyName Then SaveName()
    Dim loc_Rc As New clsRcDD(mo_Rc.Id)
    Dim loc_frmRcDDMod As New frmRcDDMod(mo_Rc.Name.FormattedAs(go_Company.NameFormat), loc_Rc, mb_CanModify)
    If loc_frmRcDDMod.ShowDialog(Me) = DialogResult.OK Then
      ' With three entries listed, mi_MaxIndex becomes 4, so Index is 4 and ListPosition 1004.
      ' FillDirectDeposit then renumbers Index by position.
      mi_MaxIndex += 1
      loc_Rc.Index = mi_MaxIndex
      loc_Rc.ListPosition = mi_MaxIndex + 1000
      mo_Rc.DDAL.Add(loc_Rc)
      FillDirectDeposit()
      mb_DirtyDirectDeposit = True
    End If
  End Sub
  Private Sub btnDDModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDDModify.Click
    DDModify()
  End Sub
  Private Sub DDModify()
    If mb_DirtyName Then SaveName()
    Dim loc_Index As Integer
    If lsvDD.SelectedItems.Count = 0 Then Exit Sub
    ' The first column shows Index, which FillDirectDeposit set to the entry's position in DDAL.
    ' That position is how the entry is found again here.
    loc_Index = CInt(lsvDD.SelectedItems(0).SubItems(0).Text)
    Dim loc_Rc As clsRcDD
    For Each loc_Rc In mo_Rc.DDAL
      If loc_Rc.Index = loc_Index Then Exit For
    Next loc_Rc

    Dim loc_frmRcDDMod As New frmRcDDMod(mo_Rc.Name.FormattedAs(go_Company.NameFormat), loc_Rc, mb_CanModify)
    If loc_frmRcDDMod.ShowDialog(Me) = DialogResult.OK Then
      mb_DirtyDirectDeposit = True
      FillDirectDeposit()
    End If
  End Sub
  ''' <summary>
  ''' Rebuilds lsvDD from DDAL, showing only active entries, and enables buttons according to the
  ''' count and mb_CanModify.
  ''' </summary>
  Private Sub FillDirectDeposit()
    Dim loc_Item As ListViewItem
    Dim loc_Rc As clsRcDD
    Dim loc_Rate As String

    lsvDD.Items.Clear()
    ' Every entry, deleted ones included, is numbered 1..n in DDAL order. Hidden entries therefore
    ' leave gaps in the shown numbers, for example 1, 3, 4 after the second is deleted.
    mi_MaxIndex = 0
    For Each loc_Rc In mo_Rc.DDAL
      mi_MaxIndex += 1
      loc_Rc.Index = mi_MaxIndex
      If loc_Rc.Status = Status.Active Then
        loc_Item = New ListViewItem
        loc_Item.SubItems(0).Text = CStr(loc_Rc.Index)
        loc_Item.SubItems.Add(loc_Rc.BankACH)
        loc_Item.SubItems.Add(loc_Rc.Account)
        ' A Rate of -1 is shown as "BALANCE". Any other rate gets two decimals, so 25 shows as
        ' "25.00".
        If loc_Rc.Rate = -1 Then
          loc_Rate = "BALANCE"
        Else
          loc_Rate = Format(loc_Rc.Rate, "0.00")
        End If
        loc_Item.SubItems.Add(loc_Rate)
        lsvDD.Items.Add(loc_Item)
      End If
    Next loc_Rc
    ' Modify stays available even without mb_CanModify. The editor receives that flag itself,
    ' while delete and reordering require it.
    If lsvDD.Items.Count > 0 Then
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
    ' More than nine rows switches the list to the wider 321 width.
    If lsvDD.Items.Count > 9 Then
      lsvDD.Width = 321
    Else
      lsvDD.Width = 306
    End If
  End Sub
  ''' <summary>
  ''' Moves the selected row up one place in lsvDD only; DDAL is not reordered here. A row at
  ''' position 2 is removed and reinserted at 1, then reselected. The top row beeps instead.
  ''' </summary>
  Private Sub rptUp_Fire() Handles rptDDUp.Click
    Dim loc_Int1 As Integer
    If lsvDD.SelectedItems.Count = 0 Then Exit Sub
    loc_Int1 = lsvDD.SelectedItems(0).Index
    If loc_Int1 < 0 Then Exit Sub
    Dim loc_ListItem1 As ListViewItem
    loc_ListItem1 = lsvDD.SelectedItems(0)
    loc_Int1 = loc_Int1 - 1

    If loc_Int1 >= 0 Then
      lsvDD.Items.RemoveAt(lsvDD.SelectedItems(0).Index)
      lsvDD.Items.Insert(loc_Int1, loc_ListItem1)
      lsvDD.Items(loc_Int1).Selected = True
    Else
      Beep()
    End If

    ' The dirty flag marks the changed row order for later saving.
    mb_DirtyDirectDeposit = True
  End Sub
  ''' <summary>
  ''' Mirror of the move up. A row at position 1 of 4 goes to 2, and the last row beeps instead.
  ''' </summary>
  Private Sub rptDown_Fire() Handles rptDDDown.Click
    Dim loc_Int1 As Integer
    If lsvDD.SelectedItems.Count = 0 Then Exit Sub
    loc_Int1 = lsvDD.SelectedItems(0).Index
    If loc_Int1 < 0 Then Exit Sub
    Dim loc_ListItem1 As ListViewItem
    loc_ListItem1 = lsvDD.SelectedItems(0)
    loc_Int1 = loc_Int1 + 1

    If loc_Int1 <= lsvDD.Items.Count - 1 Then
      lsvDD.Items.RemoveAt(lsvDD.SelectedItems(0).Index)
      lsvDD.Items.Insert(loc_Int1, loc_ListItem1)
      lsvDD.Items(loc_Int1).Selected = True
    Else
      Beep()
    End If

    mb_DirtyDirectDeposit = True
  End Sub
  ''' <summary>
  ''' Marks the matching entry Deleted, leaving it in DDAL. The refill then hides it and renumbers
  ''' the others.
  ''' </summary>
  Private Sub btnDDDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDDDelete.Click
    Dim loc_Index As Integer
    If lsvDD.SelectedItems.Count = 0 Then Exit Sub
    loc_Index = CInt(lsvDD.SelectedItems(0).SubItems(0).Text)
    Dim loc_Rc As clsRcDD
    For Each loc_Rc In mo_Rc.DDAL
      If loc_Rc.Index = loc_Index Then
        loc_Rc.Status = Status.Deleted
        Exit For
      End If
    Next loc_Rc
    FillDirectDeposit()
    mb_DirtyDirectDeposit = True
  End Sub
  Private Sub lsvDD_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lsvDD.DoubleClick
    DDModify()
  End Sub

#End Region

#Region " Jobs "
  ''' <summary>
  ''' Loads the department list and the three job lists into their combos once per form, guarded by
  ''' mb_FilledJobs, and selects the ids stored in mo_Rc.
  ''' </summary>
  Private Sub FillJobs()
    Dim loc_cmd As New OleDbCommand
    Dim loc_reader As OleDbDataReader

    If Not mb_FilledJobs Then
      loc_cmd.Connection = go_Company.Connection
      loc_cmd.CommandText = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
      loc_reader = loc_cmd.ExecuteReader
      ' Items are cListItem objects showing their Display member and carrying the table Id used
      ' for matching.
      cboJobDp.DisplayMember = "Display"
      cboJobDp.Items.Clear()
      While loc_reader.Read()
        cboJobDp.Items.Add(New cListItem(CStr(loc_reader("Title")), CInt(loc_reader("Id"))))
      End While
      loc_reader.Close()
      Dim I As Integer
      For I = 0 To cboJobDp.Items.Count - 1
        ' When no item's Id equals mo_Rc.IdDp, the combo is left without a selection.
        If CType(cboJobDp.Items(I), cListItem).Id = mo_Rc.IdDp Then cboJobDp.SelectedIndex = I : Exit For
      Next I

      chkJob.Checked = mo_Rc.PayByJob

      ' The single command object is reused for each query, and each reader is closed before the
      ' next ExecuteReader on the same connection.
      loc_cmd.CommandText = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
      loc_reader = loc_cmd.ExecuteReader
      cboJobJ1.DisplayMember = "Display"
      cboJobJ1.Items.Clear()
      While loc_reader.Read()
        cboJobJ1.Items.Add(New cListItem(CStr(loc_reader("Title")), CInt(loc_reader("Id"))))
      End While
      loc_reader.Close()
      For I = 0 To cboJobJ1.Items.Count - 1
        If CType(cboJobJ1.Items(I), cListItem).Id = mo_Rc.IdJ1 Then cboJobJ1.SelectedIndex = I : Exit For
      Next I

      loc_cmd.CommandText = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
      loc_reader = loc_cmd.ExecuteReader
      cboJobJ2.DisplayMember = "Display"
      cboJobJ2.Items.Clear()
      While loc_reader.Read()
        cboJobJ2.Items.Add(New cListItem(CStr(loc_reader("Title")), CInt(loc_reader("Id"))))
      End While
      loc_reader.Close()
      For I = 0 To cboJobJ2.Items.Count - 1
        If CType(cboJobJ2.Items(I), cListItem).Id = mo_Rc.IdJ2 Then cboJobJ2.SelectedIndex = I : Exit For
      Next I

      loc_cmd.CommandText = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
      loc_reader = loc_cmd.ExecuteReader
      cboJobJ3.DisplayMember = "Display"
      cboJobJ3.Items.Clear()
      While loc_reader.Read()
        cboJobJ3.Items.Add(New cListItem(CStr(loc_reader("Title")), CInt(loc_reader("Id"))))
      End While
      loc_reader.Close()
      For I = 0 To cboJobJ3.Items.Count - 1
        If CType(cboJobJ3.Items(I), cListItem).Id = mo_Rc.IdJ3 Then cboJobJ3.SelectedIndex = I : Exit For
      Next I

      ' Setting selections and chkJob above raised JobChanged, which set mb_DirtyJobs. It is
      ' cleared here so a plain load does not count as an edit.
      mb_DirtyJobs = False
      mb_FilledJobs = True
    End If
  End Sub
  ''' <summary>
  ''' Any change to the department, pay-by-job check or job combos marks the jobs area dirty.
  ''' </summary>
  Private Sub JobChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboJobDp.SelectedIndexChanged, chkJob.CheckedChanged, _
                                                                                      cboJobJ1.SelectedIndexChanged, cboJobJ2.SelectedIndexChanged, _
                                                                                      cboJobJ3.SelectedIndexChanged
    mb_DirtyJobs = True
  End Sub
  Private Sub Job_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboJobDp.KeyPress, chkJob.KeyPress, _
                                                                                                              cboJobJ1.KeyPress, cboJobJ2.KeyPress, _
                                                                                                              cboJobJ3.KeyPress

    ' Enter is code 13, matching Keys.Enter. With the user's tab-on-enter setting, it moves focus
    ' onward and is swallowed.
    If Convert.ToInt32(e.KeyChar) = Keys.Enter And go_User.Setting_TabOnEnter Then SendKeys.Send("{TAB}") : e.Handled = True


  End Sub

#End Region

#Region " Custom Fields "
  ''' <summary>
  ''' All eight custom inputs share one dirty flag.
  ''' </summary>
  Private Sub Custom_ValueChanged() Handles inp7.ValueChanged, inp6.ValueChanged, inp5.ValueChanged, _
                                             inp4.ValueChanged, inp3.ValueChanged, inp2.ValueChanged, _
                                             inp0.ValueChanged, inp1.ValueChanged
    mb_DirtyCustom = True
  End Sub
  Private Sub inp0_EnterPressed() Handles inp7.EnterPressed, inp6.EnterPressed, inp5.EnterPressed, _
                                          inp4.EnterPressed, inp3.EnterPressed, inp2.EnterPressed, _
                                          inp0.EnterPressed, inp1.EnterPressed

    ' Focus moves onward on Enter only under the user's tab-on-enter setting.
    If go_User.Setting_TabOnEnter Then SendKeys.Send("{TAB}")
  End Sub
  Private Sub Custom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles inp7.Validating, inp6.Validating, inp5.Validating, _
                                                                                                                  inp4.Validating, inp3.Validating, inp2.Validating, _
                                                                                                                  inp0.Validating, inp1.Validating
    ' On validation, the input's text is replaced by the result of cGenB.ProperNoun. This happens
    ' only when validation is on and the user's auto-capitals setting is set.
    If mb_ValidationOn AndAlso go_User.Setting_AutoCapitals Then
      CType(sender, Controls.CustomInput).Text = cGenB.ProperNoun(CType(sender, Controls.CustomInput).Text)
    End If
  End Sub
#End Region

#End Region

#Region " Compensations "
  ''' <summary>
  ''' Adds compensations chosen in the selector to mo_Rc and can also give them to every other
  ''' record in the database.
  ''' </summary>
  Private Sub btnCmpAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCmpAdd.Click
    Dim loc_Adapter As OleDbDataAdapter
    Dim loc_frmRcFacSel As frmRcFacSel
    ' The selector's factor kind follows mo_Rc.FormType: Misc, Int, R or Div.
    Select Case mo_Rc.FormType
      Case Form1099Type.Misc
        loc_frmRcFacSel = New frmRcFacSel(PayrollFactor.RcCompensationMisc, mo_Rc.FormType)
      Case Form1099Type.Int
        loc_frmRcFacSel = New frmRcFacSel(PayrollFactor.RcCompensationInt, mo_Rc.FormType)
      Case Form1099Type.R
        loc_frmRcFacSel = New frmRcFacSel(PayrollFactor.RcCompensationR, mo_Rc.FormType)
      Case Form1099Type.Div
        loc_frmRcFacSel = New frmRcFacSel(PayrollFactor.RcCompensationDiv, mo_Rc.FormType)
    End Select
    Dim loc_New As Boolean
    Dim loc_Added As Boolean
    Dim loc_Item As cListItem
    Dim loc_Cmp As clsRcCmp
    Dim loc_RcCmp As clsRcCmp
    Dim loc_Row As DataRow
    Dim loc_Table As DataTable
    Dim loc_SQL As String

    If loc_frmRcFacSel.ShowDialog(Me) = DialogResult.OK Then
      For Each loc_Item In loc_frmRcFacSel.lst.SelectedItems
        loc_RcCmp = New clsRcCmp(mo_Rc.Id, loc_Item.Id)
        loc_New = True
        ' An id that already has an active compensation is not added again. mi_IdSelected still
        ' takes the id, so it ends up holding the last id handled.
        For Each loc_Cmp In mo_Rc.CmpAL
          If loc_Cmp.IdCoCmp = loc_Item.Id AndAlso loc_Cmp.Status = Status.Active Then
            mi_IdSelected = loc_Item.Id
            loc_New = False
            Exit For
          End If
        Next loc_Cmp
        If loc_New Then
          mi_IdSelected = loc_Item.Id
          mo_Rc.CmpAL.Add(loc_RcCmp)
          loc_Added = True
          ' CmpAL is re-sorted after each insertion.
          mo_Rc.CmpAL.Sort()
          mb_DirtyCompensations = True
        End If
        If loc_frmRcFacSel.rdoAll.Checked Then
          ' Finds every other aRc Id with no aRcCmp row for this IdCoCmp, whatever that row's
          ' status. For records 1, 2 and 3, with 1 being mo_Rc and 2 already holding compensation
          ' 7, only record 3 is returned. mo_Rc is left out because it is handled in memory.
          loc_SQL = "SELECT aRc.Id FROM aRc WHERE aRc.Id NOT IN "
          loc_SQL &= "(SELECT DISTINCT aRc.Id "
          loc_SQL &= "FROM aRc LEFT JOIN aRcCmp ON aRc.Id = aRcCmp.IdRc "
          loc_SQL = loc_SQL & "WHERE aRcCmp.IdCoCmp = " & CStr(loc_RcCmp.IdCoCmp) & ") "
          loc_SQL = loc_SQL & "AND aRc.Id <> " & CStr(mo_Rc.Id)
          loc_Adapter = New OleDbDataAdapter
          loc_Adapter.SelectCommand = New OleDbCommand(loc_SQL, go_Company.Connection)
          loc_Table = New DataTable
          loc_Adapter.Fill(loc_Table)
          For Each loc_Row In loc_Table.Rows
            loc_RcCmp = New clsRcCmp(CInt(loc_Row("Id")), loc_Item.Id)
            ' Each new row is saved straight away rather than waiting for this form's save.
            loc_RcCmp.Save()
          Next loc_Row
        End If
      Next loc_Item
      ' The list is refilled only when mo_Rc itself gained an entry. Clearing
      ' mb_FilledCompensations forces a full reload.
      If loc_Added Then
        mb_FilledCompensations = False
        RefillCompensations()
      End If
    End If
  End Sub
  ''' <summary>
  ''' Handles both the button and a double-click on lsvCmp, and edits the first selected
  ''' compensation.
  ''' </summary>
  Private Sub btnCmpModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCmpModify.Click, lsvCmp.DoubleClick
    If mb_DirtyName Then SaveName()
    Dim loc_frmRcCmpMod As frmRcCmpMod
    Dim loc_Id As Integer
    Dim loc_Cmp As clsRcCmp

    If lsvCmp.SelectedItems.Count = 0 Then Exit Sub
    ' The third column holds IdCoCmp, which is matched against CmpAL regardless of status.
    loc_Id = CInt(lsvCmp.SelectedItems(0).SubItems(2).Text)
    For Each loc_Cmp In mo_Rc.CmpAL
      If loc_Cmp.IdCoCmp = loc_Id Then
        mi_IdSelected = loc_Id
        Exit For
      End If
    Next loc_Cmp
    ' The editor also receives mo_Rc.TaxAL along with the compensation and mb_CanModify.
    loc_frmRcCmpMod = New frmRcCmpMod(mo_Rc.Name.FormattedAs(go_Company.NameFormat), loc_Cmp, mo_Rc.TaxAL, mb_CanModify)
    If loc_frmRcCmpMod.ShowDialog(Me) = DialogResult.OK Then
      Application.DoEvents()
      mb_DirtyCompensations = True
      RefillCompensations()
    End If
  End Sub
  ''' <summary>
  ''' Deletes the selected compensations from mo_Rc and can also remove them from every other
  ''' record.
  ''' </summary>
  Private Sub btnCmpDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCmpDelete.Click
    If mb_DirtyName Then SaveName()
    Dim loc_cmd As OleDbCommand
    Dim loc_frmRcFacDel As frmRcFacDel
    Dim loc_Multiple As Boolean
    Dim loc_Id As Integer
    Dim loc_Item As ListViewItem
    Dim loc_Cmp As clsRcCmp
    Dim loc_Title As String

    If lsvCmp.SelectedItems.Count = 0 Then Exit Sub
    ' The confirmation shows "Multiple Compensations" for several rows, or the single
    ' compensation's title.
    If lsvCmp.SelectedItems.Count > 1 Then
      loc_Title = "Multiple Compensations"
      loc_Multiple = True
    Else
      loc_Item = lsvCmp.SelectedItems(0)
      loc_Id = CInt(loc_Item.SubItems(2).Text)
      For Each loc_Cmp In mo_Rc.CmpAL
        If loc_Cmp.IdCoCmp = loc_Id Then
          loc_Title = loc_Cmp.Title
          Exit For
        End If
      Next loc_Cmp
      loc_Multiple = False
    End If
    loc_frmRcFacDel = New frmRcFacDel(PayrollFactor.RcCompensationMisc, mo_Rc.Name.FormattedAs(go_Company.NameFormat), loc_Title, loc_Multiple)
    If loc_frmRcFacDel.ShowDialog(Me) = DialogResult.OK Then
      ' With "all" chosen, every other record's aRcCmp rows for each selected id are deleted in
      ' the database immediately.
      If loc_frmRcFacDel.rdoAll.Checked Then
        loc_cmd = New OleDbCommand
        loc_cmd.Connection = go_Company.Connection
        For Each loc_Item In lsvCmp.SelectedItems
          loc_cmd.CommandText = "DELETE FROM aRcCmp WHERE IdCoCmp = " & CStr(CInt(loc_Item.SubItems(2).Text)) & " AND IdRc <> " & CStr(mo_Rc.Id)
          loc_cmd.ExecuteNonQuery()
        Next loc_Item
      End If
      ' In mo_Rc, every entry with a selected id is marked Deleted, with no early exit. The refill
      ' then drops those entries from the list.
      For Each loc_Item In lsvCmp.SelectedItems
        loc_Id = CInt(loc_Item.SubItems(2).Text)
        For Each loc_Cmp In mo_Rc.CmpAL
          If loc_Cmp.IdCoCmp = loc_Id Then
            loc_Cmp.Status = Status.Deleted
          End If
        Next loc_Cmp
      Next loc_Item
      RefillCompensations()
      mb_DirtyCompensations = True
    End If
  End Sub
#End Region

#Region " Taxes "
  ''' <summary>
  ''' Same flow as adding compensations, applied to TaxAL and the aRcTax table.
  ''' </summary>
  Private Sub btnTaxAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaxAdd.Click
    Dim loc_Adapter As OleDbDataAdapter
    Dim loc_frmRcFacSel As New frmRcFacSel(PayrollFactor.RcTax, mo_Rc.FormType)
    Dim loc_New As Boolean
    Dim loc_Added As Boolean
    Dim loc_Item As cListItem
    Dim loc_Tax As clsRcTax
    Dim loc_RcTax As clsRcTax
    Dim loc_Row As DataRow
    Dim loc_Table As DataTable
    Dim loc_SQL As String

    If loc_frmRcFacSel.ShowDialog(Me) = DialogResult.OK Then
      For Each loc_Item In loc_frmRcFacSel.lst.SelectedItems
        ' Tax entries also carry mo_Rc.FormType, both for this record and for ones created for
        ' other records.
        loc_RcTax = New clsRcTax(mo_Rc.Id, loc_Item.Id, mo_Rc.FormType)
        loc_New = True
        For Each loc_Tax In mo_Rc.TaxAL
          If loc_Tax.IdCoTax = loc_Item.Id AndAlso loc_Tax.Status = Status.Active Then
            mi_IdSelected = loc_Item.Id
            loc_New = False
            Exit For
          End If
        Next loc_Tax
        If loc_New Then
          mi_IdSelected = loc_Item.Id
          mo_Rc.TaxAL.Add(loc_RcTax)
          loc_Added = True
          mo_Rc.TaxAL.Sort()
          mb_DirtyTaxes = True
        End If
        ' Other records lacking any aRcTax row for this IdCoTax get a saved tax entry immediately.
        ' mo_Rc is excluded.
        If loc_frmRcFacSel.rdoAll.Checked Then
          loc_SQL = "SELECT aRc.Id FROM aRc WHERE aRc.Id NOT IN "
          loc_SQL &= "(SELECT DISTINCT aRc.Id "
          loc_SQL &= "FROM aRc LEFT JOIN aRcTax ON aRc.Id = aRcTax.IdRc "
          loc_SQL = loc_SQL & "WHERE aRcTax.IdCoTax = " & CStr(loc_RcTax.IdCoTax) & ") "
          loc_SQL = loc_SQL & "AND aRc.Id <> " & CStr(mo_Rc.Id)
          loc_Adapter = New OleDbDataAdapter
          loc_Adapter.SelectCommand = New OleDbCommand(loc_SQL, go_Company.Connection)
          loc_Table = New DataTable
          loc_Adapter.Fill(loc_Table)
          For Each loc_Row In loc_Table.Rows
            loc_RcTax = New clsRcTax(CInt(loc_Row("Id")), loc_Item.Id, mo_Rc.FormType)
            loc_RcTax.Save()
          Next loc_Row
        End If
      Next loc_Item
      If loc_Added Then
        mb_FilledTaxes = False
        RefillTaxes()
      End If
    End If
  End Sub
  ''' <summary>
  ''' Both the button and a double-click on lsvTax hand off to TaxModify.
  ''' </summary>
  Private Sub btnTaxModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaxModify.Click, lsvTax.DoubleClick
    TaxModify()
  End Sub
#End Region

End Class
