' Lets the user add or modify one deposit type, either a tax deposit or a deduction payment, held
' in a clsCoDpo and spread over payee, line-item, check and direct-deposit tabs. The constructor
' stores the object and calls Display, which fills lookup combos from the company database and
' copies the object's values into the controls. Save validates, writes the control values back
' into that same object, records the on-screen order of the line items, and calls the object's own
' Save. Line items are edited directly in the object's LineAL and matched to list rows through the
' Index number kept in each row's second column. OK closes with DialogResult.OK only after Save
' succeeds, and Id then exposes the saved object's Id.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.IO
Imports System.Windows.Forms
Imports RenbeTix.Support

''' <summary>
''' Modal editor for a single clsCoDpo; callers read DialogResult and then Id.
''' </summary>
Public Class frmCoDpoMod
  Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

  ''' <summary>
  ''' Marks the title, account and routing fields when Save or validation rejects them;
  ''' txtClearErp_TextChanged clears a mark as soon as that field's text changes.
  ''' </summary>
  Private WithEvents erp As New ErrorProvider

  ''' <summary>
  ''' The object is kept by reference, so every edit Save makes lands in the caller's instance.
  ''' Display must run after InitializeComponent because it fills controls that are created there.
  ''' </summary>
  Friend Sub New(ByVal ao_CoDpo As clsCoDpo)
    MyBase.New()


    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call

    mo_CoDpo = ao_CoDpo
    Display()
  End Sub

#End Region

#Region " Data Members "
  ''' <summary>
  ''' Set by the change handlers below and reset to False only after a successful Save.
  ''' </summary>
  Private mb_DirtyForm As Boolean
  Private mo_CoDpo As clsCoDpo
  ''' <summary>
  ''' Copied from mo_CoDpo.Id only after a successful Save, so it stays 0 when the form is
  ''' cancelled.
  ''' </summary>
  Private mi_Id As Integer

  ' controls LineItem List index getting
  ' controls sorting by list order
  Private mi_IndexSelected As Integer
  ''' <summary>
  ''' Highest line Index found in LineAL. btnAdd_Click adds one to it to number a new line, and
  ''' nothing lowers it after a delete, so deleted numbers are not reused while the form is open.
  ''' </summary>
  Private mi_IndexMax As Integer

#End Region

#Region " Methods "

  ''' <summary>
  ''' Builds the form state from mo_CoDpo and the database; it uses the open go_Company.Connection
  ''' and assumes it is ready.
  ''' </summary>
  Public Sub Display()

    'Sets the Size of the form for Tech Support Mode
    If go_Program.TechSupport Then
      ' The wider size makes room for grpTechSupport, which sits beyond the normal 516-pixel
      ' width.
      Me.Size = New Size(644, 440)
      Me.grpTechSupport.Visible = True
    Else
      Me.Size = New Size(516, 440)
      Me.grpTechSupport.Visible = False
    End If

    ' An Id of 0 means the object has not been stored yet, so the caption says Add rather than
    ' Modify.
    If mo_CoDpo.Id = 0 Then
      'Changes the title of the form from Modify to New
      If mo_CoDpo.TaxDed = cEnum.TaxDed.Tax Then
        Me.Text = " Add a New Tax Deposit Type"
      Else
        Me.Text = " Add a New Deduction Payment Type"
      End If
    Else
      If mo_CoDpo.TaxDed = cEnum.TaxDed.Tax Then
        Me.Text = " Modify a Tax Deposit Type"
      Else
        Me.Text = " Modify a Deduction Payment Type"
      End If
    End If

    ' Without the direct-deposit feature the tab is removed entirely, not hidden, so it cannot be
    ' selected.
    If Not go_Program.Feature(cEnumB.ProgramFeature.DirectDeposit) Then
      tbs.Controls.Remove(tabDD)
    End If

    tbs.SelectedIndex = 0

    txtTitle.Text = mo_CoDpo.Title
    ' Titles of records whose RecordType is not User are locked except in tech-support mode, and
    ' focus starts on the pay-from combo instead.
    If mo_CoDpo.RecordType <> cEnum.RecordType.User And Not go_Program.TechSupport Then
      txtTitle.ReadOnly = True
      txtTitle.BackColor = SystemColors.Control
      txtTitle.TabStop = False
      cboPayFrom.Focus()
    Else
      txtTitle.ReadOnly = False
      txtTitle.BackColor = SystemColors.Window
      txtTitle.TabStop = True
      txtTitle.Focus()
    End If

    ' pay from information
    Dim lo_Cmd As New OleDbCommand()
    Dim lo_Reader As OleDbDataReader
    lo_Cmd.Connection = go_Company.Connection
    ' Only active, user-created check accounts are offered; the enum values are concatenated into
    ' the SQL as their numbers.
    lo_Cmd.CommandText = "SELECT Id, IdCkStyle, Title FROM aCkAct WHERE " & _
                         "Status = " & cEnum.Status.Active & " AND RecordType = " & cEnum.RecordType.User

    lo_Reader = lo_Cmd.ExecuteReader
    While lo_Reader.Read
      ' Each item carries the account Id and, as its auxiliary id, the check style Id that
      ' cboPayFrom_SelectedIndexChanged reads back.
      cboPayFrom.Items.Add(New cListItem( _
        CStr(lo_Reader("Title")), _
        True, _
        CInt(lo_Reader("Id")), _
        CInt(lo_Reader("IdCkStyle"))))
    End While
    lo_Reader.Close()

    cboPayFrom.DisplayMember = "Display"
    ' A new deposit type (IdCkAct 0) defaults to the first account. If the stored account is not
    ' in the list, nothing is selected and Save then leaves IdCkAct unchanged.
    If cboPayFrom.Items.Count > 0 Then
      If mo_CoDpo.IdCkAct = 0 Then
        cboPayFrom.SelectedIndex = 0
      Else
        For i As Integer = 0 To cboPayFrom.Items.Count - 1
          If CType(cboPayFrom.Items.Item(i), cListItem).Id = mo_CoDpo.IdCkAct Then
            cboPayFrom.SelectedIndex = i
            Exit For
          End If
        Next
      End If
    End If

    ' payee info =============================
    '
    txtPayee.Text = mo_CoDpo.Payee_Clean
    txtAddress1.Text = mo_CoDpo.Address.Street1
    txtAddress2.Text = mo_CoDpo.Address.Street2
    txtCity.Text = mo_CoDpo.Address.City
    usrState.Text = mo_CoDpo.Address.State
    txtPostalCode.Text = mo_CoDpo.Address.PostalCode

    ' fill states combo =======================
    '
    Dim ls_State As String
    ' The same command object is reused with new text; the previous reader was closed first, which
    ' is required before executing again on the connection.
    lo_Cmd.CommandText = "SELECT Id, Abbreviation FROM aCoState"
    lo_Reader = lo_Cmd.ExecuteReader
    cboUI.Items.Clear()
    While lo_Reader.Read
      ls_State = CType(lo_Reader("Abbreviation"), String)
      cboUI.Items.Add(ls_State)
      cboWH.Items.Add(ls_State)
    End While
    lo_Reader.Close()

    ' fill check memo info ======================
    '
    Select Case mo_CoDpo.CheckMemoOption
      ' Checking an option raises opt_CheckedChanged, which fills txtMemo, cboUI and cboWH from
      ' mo_CoDpo. That is why the state combos are filled above, before this step.
      Case 0
        Me.optNone.Checked = True
      Case 1
        Me.optPrintText.Checked = True
      Case 2
        Me.optEIN.Checked = True
      Case 3
        Me.optStateUI.Checked = True
      Case 4
        Me.optStateWH.Checked = True
    End Select

    ' fill the check message info ================
    '
    Select Case mo_CoDpo.MsgOption
      ' Checking rdoMsgFile or rdoMsgText raises its handler, which enables the matching file or
      ' text controls.
      Case 0 : rdoMsgBlank.Checked = True
      Case 1 : rdoMsgText.Checked = True
      Case 2 : rdoMsgFile.Checked = True
    End Select
    txtMsgFile.Text = mo_CoDpo.MsgFile

    ' fill direct deposit information =============
    '
    cboTransactionCode.DisplayMember = "Display"

    ' fill the transaction code combo box
    ' 22,32,42 = CHECKING
    ' 23,33,43 = SAVINGS
    cboTransactionCode.Items.Add(New cListItem(cGenB.DDTrasactionCodeAsString(cEnum.DDTransactionCode.Checking_Credit), 22))
    ' The list ids are the raw transaction codes (22, 32, 42 checking; 23, 33, 43 savings) and are
    ' later cast straight to cEnum.DDTransactionCode.
    cboTransactionCode.Items.Add(New cListItem(cGenB.DDTrasactionCodeAsString(cEnum.DDTransactionCode.Checking_Debit), 32))
    cboTransactionCode.Items.Add(New cListItem(cGenB.DDTrasactionCodeAsString(cEnum.DDTransactionCode.Checking_Test), 42))
    cboTransactionCode.Items.Add(New cListItem(cGenB.DDTrasactionCodeAsString(cEnum.DDTransactionCode.Savings_Credit), 23))
    cboTransactionCode.Items.Add(New cListItem(cGenB.DDTrasactionCodeAsString(cEnum.DDTransactionCode.Savings_Debit), 33))
    cboTransactionCode.Items.Add(New cListItem(cGenB.DDTrasactionCodeAsString(cEnum.DDTransactionCode.Savings_Test), 43))

    ' A fresh command is used for the routing-number lookup.
    lo_Cmd = New OleDbCommand
    lo_Cmd.Connection = go_Company.Connection

    ' bank ACH
    lo_Cmd.CommandText = "SELECT DISTINCT DDBankACH FROM aCoDpo ORDER BY DDBankACH"
    lo_Reader = lo_Cmd.ExecuteReader
    While lo_Reader.Read
      ' Routing numbers already used by any deposit type are offered as suggestions, with blank
      ' values dropped; the combo text stays free for a new number.
      If CType(lo_Reader("DDBankACH"), String).Trim.Length > 0 Then
        cboBankACH.Items.Add(CType(lo_Reader("DDBankACH"), String))
      End If
    End While
    lo_Reader.Close()

    ' load the account information
    chkInclude.Checked = mo_CoDpo.DDIsActive
    cboBankACH.Text = mo_CoDpo.DDBankACH
    txtAccount.Text = mo_CoDpo.DDAccount
    ' transactioncode
    For i As Integer = 0 To cboTransactionCode.Items.Count - 1
      ' If the stored code matches none of the six ids, nothing is selected and Save keeps the
      ' stored code.
      If CType(cboTransactionCode.Items.Item(i), cListItem).Id = mo_CoDpo.DDTransactionCode Then
        cboTransactionCode.SelectedIndex = i
        Exit For
      End If
    Next
    txtIdNumber.Text = mo_CoDpo.DDIdNumber
    chkAddenda.Checked = mo_CoDpo.DDUseAddenda
    txtAddenda.Text = mo_CoDpo.DDRelatedInfo

    ' fill the tech support information
    '
    txtId.Text = CType(mo_CoDpo.Id, String)
    ' Tech-support boxes show the enum values as plain numbers, and Save converts this text back,
    ' so unchanged boxes write back the same values.
    txtStatus.Text = CType(mo_CoDpo.Status, String)
    txtRec.Text = CType(mo_CoDpo.RecordType, String)
    txtAnchor.Text = CType(mo_CoDpo.Anchor, String)
    txtTaxDed.Text = CType(mo_CoDpo.TaxDed, String)
    txtMode.Text = CType(mo_CoDpo.ProgramMode, String)
    txtTaxState.Text = mo_CoDpo.TaxState
    txtSAnchor.Text = CType(mo_CoDpo.SAnchor, String)

    ' fill line items
    FillLineItems()

  End Sub

  ''' <summary>
  ''' Rebuilds the list view from LineAL and recomputes mi_IndexMax; each row holds the title and,
  ''' in its second column, the line's Index used for lookups.
  ''' </summary>
  Private Sub FillLineItems()
    Dim lo_ListItem As ListViewItem, lo_Line As clsCoDpoLine

    lsv.Items.Clear()
    mi_IndexMax = 0

    For Each lo_Line In mo_CoDpo.LineAL
      ' mi_IndexSelected starts at 0, so on the first fill the line whose Index is 1 is selected,
      ' if any.
      If mi_IndexSelected = 0 Then
        ' assure that one item is selected
        ' otherwise the first item
        mi_IndexSelected = 1
      End If

      lo_ListItem = New ListViewItem
      lo_ListItem.SubItems(0).Text = lo_Line.Title
      lo_ListItem.SubItems.Add(CType(lo_Line.Index, String))

      If lo_Line.Index > mi_IndexMax Then
        mi_IndexMax = lo_Line.Index
      End If

      ' Add returns the new row, so its Selected flag is set in the same statement.
      lsv.Items.Add(lo_ListItem).Selected = (lo_Line.Index = mi_IndexSelected)
    Next

    ' Modify and Delete need a row to act on, so they are enabled only when the list has rows.
    If lsv.Items.Count > 0 Then
      btnMod.Enabled = True
      btnDel.Enabled = True
    Else
      btnMod.Enabled = False
      btnDel.Enabled = False
    End If
  End Sub

  ''' <summary>
  ''' The dialog stays open when Save returns False, so the user can correct the highlighted field.
  ''' </summary>
  Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
    If Me.Save Then
      mi_Id = mo_CoDpo.Id
      Me.DialogResult = DialogResult.OK
    End If
  End Sub

  ''' <summary>
  ''' Returns False without storing anything when a required field is missing. Fields gathered
  ''' before a failing direct-deposit check are already copied into mo_CoDpo at that point, although
  ''' mo_CoDpo.Save is not called.
  ''' </summary>
  Public Function Save() As Boolean
    Dim ls_Title As String, li_Index As Integer
    Dim lo_Line As clsCoDpoLine, lo_LineItem As ListViewItem

    ' check the mandatory data ===============================
    '
    ls_Title = Me.txtTitle.Text

    ' Only an empty string is rejected; a title of spaces passes.
    If ls_Title = "" Then
      erp.SetError(txtTitle, "Deposit Type Title")
      MessageBox.Show("The title cannot be blank.", "Missing Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Me.txtTitle.Focus()
      Return False
    End If

    ' gather info ===============================================
    mo_CoDpo.Title = ls_Title
    If Me.cboPayFrom.SelectedItem IsNot Nothing Then
      mo_CoDpo.IdCkAct = CType(Me.cboPayFrom.SelectedItem, cListItem).Id
    End If
    mo_CoDpo.Payee = Me.txtPayee.Text
    mo_CoDpo.Address.Street1 = Me.txtAddress1.Text
    mo_CoDpo.Address.Street2 = Me.txtAddress2.Text
    mo_CoDpo.Address.City = Me.txtCity.Text
    mo_CoDpo.Address.State = Me.usrState.Text
    mo_CoDpo.Address.PostalCode = Me.txtPostalCode.Text

    ' gather info in the techsupport fields
    '   these fields show only in tech support
    '   mode
    mo_CoDpo.Status = CType(txtStatus.Text, cEnum.Status)
    ' The tech-support text boxes are filled by Display even when hidden, so in normal mode these
    ' lines write back the values that were loaded.
    mo_CoDpo.RecordType = CType(txtRec.Text, cEnum.RecordType)
    mo_CoDpo.Anchor = CType(txtAnchor.Text, cEnum.DpoAnchor)
    mo_CoDpo.SAnchor = CType(txtSAnchor.Text, cEnum_Solvino.ppTTAnchor)
    mo_CoDpo.TaxDed = CType(txtTaxDed.Text, cEnum.TaxDed)
    mo_CoDpo.ProgramMode = CType(txtMode.Text, cEnum.ProgramMode)
    mo_CoDpo.TaxState = txtTaxState.Text

    ' update line item list 
    ' set the position value in LineAL list
    For Each lo_LineItem In Me.lsv.Items
      li_Index = CType(lo_LineItem.SubItems(1).Text, Integer)
      For Each lo_Line In mo_CoDpo.LineAL
        If lo_Line.Index = li_Index Then
          lo_Line.ListPosition = lo_LineItem.Index
          Exit For
        End If
      Next
    Next

    ' get the check memo info ===============================================
    '
    If optNone.Checked Then
      ' The option numbers match the ones Display reads: 0 none, 1 text, 2 EIN, 3 state UI, 4
      ' state WH.
      mo_CoDpo.CheckMemoOption = 0
    ElseIf optPrintText.Checked Then
      mo_CoDpo.CheckMemoOption = 1
    ElseIf optEIN.Checked Then
      mo_CoDpo.CheckMemoOption = 2
    ElseIf optStateUI.Checked Then
      mo_CoDpo.CheckMemoOption = 3
    ElseIf optStateWH.Checked Then
      mo_CoDpo.CheckMemoOption = 4
    End If
    mo_CoDpo.CheckMemo = txtMemo.Text
    mo_CoDpo.CheckMemoUI = cboUI.Text
    mo_CoDpo.CheckMemoWH = cboWH.Text

    ' get the message block =================================================
    '
    If rdoMsgBlank.Checked Then
      mo_CoDpo.MsgOption = 0
    ElseIf rdoMsgText.Checked Then
      mo_CoDpo.MsgOption = 1
    ElseIf rdoMsgFile.Checked Then
      mo_CoDpo.MsgOption = 2
    End If
    mo_CoDpo.MsgFile = txtMsgFile.Text

    ' get the direct deposit information ====================================
    '
    If chkInclude.Checked And cboBankACH.Text.Trim = "" Then
      erp.SetError(cboBankACH, "Blank Routing Number")
      MessageBox.Show("If you elect to include this item in direct deposit then the bank routing number cannot be blank.", "Blank Routing Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      ' Tab index 3 is taken to be the direct-deposit tab so the user sees the field at fault.
      Me.tbs.SelectedIndex = 3
      Me.cboBankACH.Focus()
      Return False

    ElseIf chkInclude.Checked And txtAccount.Text.Trim = "" Then
      erp.SetError(txtAccount, "Blank Account Number")
      MessageBox.Show("If you elect to include this item in direct deposit then the account number cannot be blank.", "Blank Account Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      tbs.SelectedIndex = 3
      Me.txtAccount.Focus()
      Return False

    Else
      ' Direct-deposit values are stored only when both checks pass; with chkInclude cleared,
      ' blank routing and account numbers are accepted.
      mo_CoDpo.DDIsActive = chkInclude.Checked
      mo_CoDpo.DDBankACH = cboBankACH.Text
      mo_CoDpo.DDAccount = txtAccount.Text
      If cboTransactionCode.SelectedItem IsNot Nothing Then
        ' The selected item's id is the raw code, as set up in Display.
        mo_CoDpo.DDTransactionCode = CType(CType(cboTransactionCode.SelectedItem, cListItem).Id, cEnum.DDTransactionCode)
      End If
      mo_CoDpo.DDIdNumber = txtIdNumber.Text
      mo_CoDpo.DDUseAddenda = chkAddenda.Checked
      mo_CoDpo.DDRelatedInfo = txtAddenda.Text
    End If

    ' save ===============================================
    mo_CoDpo.Save()

    ' finish ==============================================
    mb_DirtyForm = False
    Return True

  End Function

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.DialogResult = DialogResult.Cancel
  End Sub

  ''' <summary>
  ''' The current title is copied into the object first so the advanced form sees what the user
  ''' typed; that form works on the same object.
  ''' </summary>
  Private Sub btnAdvanced_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
    Dim lo_Form As frmCoDpoModAdv

    mo_CoDpo.Title = Me.txtTitle.Text
    lo_Form = New frmCoDpoModAdv(mo_CoDpo)

    If lo_Form.ShowDialog(Me) = DialogResult.OK Then
      mb_DirtyForm = True
    End If
  End Sub

  ''' <summary>
  ''' Despite its name, this handler covers many fields but not the title, which
  ''' txtClearErp_TextChanged handles.
  ''' </summary>
  Private Sub txtTitle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMemo.TextChanged, usrState.TextChanged, txtPayee.TextChanged, txtAddress1.TextChanged, txtAddress2.TextChanged, txtCity.TextChanged, txtPostalCode.TextChanged, txtIdNumber.TextChanged, txtMsgFile.TextChanged, txtAddenda.TextChanged, cboTransactionCode.SelectedIndexChanged
    mb_DirtyForm = True
  End Sub

  ''' <summary>
  ''' Besides marking the form dirty, it clears any error mark on the field being edited.
  ''' </summary>
  Private Sub txtClearErp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged, txtAccount.TextChanged, cboBankACH.TextChanged
    mb_DirtyForm = True
    erp.SetError(CType(sender, Control), "")
  End Sub

  ''' <summary>
  ''' Enables the direct-deposit inputs only while the item is included; the addenda text also needs
  ''' chkAddenda.
  ''' </summary>
  Private Sub chkInclude_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInclude.CheckedChanged
    mb_DirtyForm = True
    lblBankACH.Enabled = chkInclude.Checked
    cboBankACH.Enabled = chkInclude.Checked
    lblAccount.Enabled = chkInclude.Checked
    txtAccount.Enabled = chkInclude.Checked
    lblTransactionCode.Enabled = chkInclude.Checked
    cboTransactionCode.Enabled = chkInclude.Checked
    lblIdNumber.Enabled = chkInclude.Checked
    txtIdNumber.Enabled = chkInclude.Checked
    chkAddenda.Enabled = chkInclude.Checked
    lblAddenda.Enabled = chkInclude.Checked And chkAddenda.Checked
    txtAddenda.Enabled = chkInclude.Checked And chkAddenda.Checked
  End Sub

  ''' <summary>
  ''' Uses the same rule as chkInclude_CheckedChanged so the two handlers cannot leave the addenda
  ''' fields out of step.
  ''' </summary>
  Private Sub chkAddenda_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAddenda.CheckedChanged
    lblAddenda.Enabled = chkInclude.Checked And chkAddenda.Checked
    txtAddenda.Enabled = chkInclude.Checked And chkAddenda.Checked
  End Sub

  Private Sub myKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
              Handles txtTitle.KeyPress, cboPayFrom.KeyPress, _
                      usrState.KeyPress, txtPayee.KeyPress, txtAddress1.KeyPress, txtAddress2.KeyPress, txtCity.KeyPress, txtPostalCode.KeyPress, _
                      optNone.KeyPress, optPrintText.KeyPress, optEIN.KeyPress, optStateUI.KeyPress, optStateWH.KeyPress, _
                      rdoMsgBlank.KeyPress, rdoMsgText.KeyPress, rdoMsgFile.KeyPress, txtMsgFile.KeyPress, _
                      txtIdNumber.KeyPress, _
                      cboTransactionCode.KeyPress, chkAddenda.KeyPress, txtAddenda.KeyPress, txtAccount.KeyPress, cboBankACH.KeyPress, _
                      chkInclude.KeyPress

    ' KeyChar 13 is compared with Keys.Enter; when the user setting is on, Enter moves to the next
    ' control and the key itself is discarded.
    If Convert.ToInt32(e.KeyChar) = Keys.Enter And go_User.Setting_TabOnEnter Then
      SendKeys.Send("{TAB}")
      e.Handled = True
    End If
  End Sub

  Private Sub myGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.GotFocus, txtPayee.GotFocus, txtAddress1.GotFocus, _
                                                                                     txtAddress2.GotFocus, txtCity.GotFocus, txtPostalCode.GotFocus
    ' Selecting the whole text on focus lets typing replace the field at once.
    CType(sender, TextBox).SelectAll()
  End Sub

  ''' <summary>
  ''' The new line is numbered only after the user confirms; with mi_IndexMax at 4 it becomes Index
  ''' 5. It is added to LineAL and shown at the end of the list.
  ''' </summary>
  Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
    Dim lo_Form As frmCoDpoLineMod
    Dim lo_Line As New clsCoDpoLine

    lo_Form = New frmCoDpoLineMod(mo_CoDpo.Title, lo_Line)

    lo_Form.ShowDialog()

    If lo_Form.DialogResult = DialogResult.OK Then
      mi_IndexMax += 1
      lo_Line.Index = mi_IndexMax
      mo_CoDpo.LineAL.Add(lo_Line)
      ' The row stores the new Index in its second column so Modify, Delete and Save can find the
      ' line again.
      lsv.Items.Add(lo_Line.Title).SubItems.Add(CType(lo_Line.Index, String))
      btnMod.Enabled = True
      btnDel.Enabled = True
    End If

  End Sub

  ''' <summary>
  ''' Also runs on a double-click of the list. The selected row's Index is matched to a line in
  ''' LineAL, and on OK only the title column is refreshed.
  ''' </summary>
  Private Sub btnMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMod.Click, lsv.DoubleClick
    Dim lo_Form As frmCoDpoLineMod
    Dim lo_Line As clsCoDpoLine
    Dim li_Index As Integer

    If lsv.SelectedItems.Count = 0 Then Exit Sub
    ' The second column holds the line's Index as text.
    li_Index = CType(lsv.SelectedItems(0).SubItems(1).Text, Integer)
    For Each lo_Line In mo_CoDpo.LineAL
      If lo_Line.Index = li_Index Then
        Exit For
      End If
    Next

    lo_Form = New frmCoDpoLineMod(mo_CoDpo.Title, lo_Line)

    lo_Form.ShowDialog()

    If lo_Form.DialogResult = DialogResult.OK Then
      lsv.SelectedItems(0).SubItems(0).Text = lo_Line.Title
    End If

  End Sub

  ''' <summary>
  ''' Looks up the line for the selected row, asks for confirmation when the line's RecordType is
  ''' not User, then lets the line delete itself.
  ''' </summary>
  Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
    Dim lo_Line As clsCoDpoLine
    Dim li_Index As Integer

    If lsv.SelectedItems.Count = 0 Then Exit Sub
    li_Index = CType(lsv.SelectedItems(0).SubItems(1).Text, Integer)
    For Each lo_Line In mo_CoDpo.LineAL
      If lo_Line.Index = li_Index Then
        Exit For
      End If
    Next

    ' prompt for delete if necessary
    If lo_Line.RecordType <> cEnum.RecordType.User Then
      ' No is the default button, so pressing Enter keeps the item.
      Dim ls_Msg As String = "This item will be difficult or impossible to replace if it is deleted.  " & _
        "THIS IS A BAD IDEA!  Do you still want to delete this item?"

      If MessageBox.Show(ls_Msg, "Delete Deposit Type Line Item", _
                     MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = _
                     DialogResult.No Then
        Exit Sub
      End If
    End If

    Dim ls_Msg2 As String
    ' Delete returns False when the line is still in use; the list and LineAL are then left
    ' unchanged.
    If lo_Line.Delete Then
      mo_CoDpo.LineAL.Remove(lo_Line)
      ' The row is removed in place, so rows the user moved keep their order.
      lsv.SelectedItems(0).Remove()
      btnMod.Enabled = (lsv.Items.Count > 0)
      btnDel.Enabled = (lsv.Items.Count > 0)
    Else
      ls_Msg2 = "Sorry, but this item cannot be deleted because it is used as the deposit type by at least one tax or deduction."
      MessageBox.Show(ls_Msg2, "Delete Deposit Type Line Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End If
  End Sub

  Private Sub txt_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
      Handles txtTitle.Validating, txtPayee.Validating, txtAddress1.Validating, txtAddress2.Validating, _
              txtCity.Validating
    ' Applies the user's automatic-capitalisation setting when the field is left.
    If go_User.Setting_AutoCapitals Then
      CType(sender, TextBox).Text = cGenB.ProperNoun(CType(sender, TextBox).Text)
    End If
  End Sub

  Private Sub txtPostalCode_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPostalCode.Validating
    Dim ls_PostalCode As String

    ' The text is reformatted first and then validated in its formatted form.
    ls_PostalCode = cGen.FormatString(txtPostalCode.Text, cEnum.ValidateDataType.Zip, False)

    ' Invalid text returns focus to the field without cancelling validation; valid text is
    ' replaced by its formatted version.
    If Not cGen.IsValid(ls_PostalCode, cEnum.ValidateDataType.Zip, True) Then
      txtPostalCode.Focus()
    Else
      txtPostalCode.Text = ls_PostalCode
    End If
  End Sub

  ''' <summary>
  ''' Runs for both the option being cleared and the option being set, so it reads all three states
  ''' each time and reloads from mo_CoDpo. As a result, unsaved memo text is lost when the option is
  ''' switched away and back.
  ''' </summary>
  Private Sub opt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optNone.CheckedChanged, optPrintText.CheckedChanged, _
                                                                                              optEIN.CheckedChanged, optStateUI.CheckedChanged, _
                                                                                              optStateWH.CheckedChanged
    txtMemo.Enabled = optPrintText.Checked
    cboUI.Enabled = optStateUI.Checked
    cboWH.Enabled = optStateWH.Checked

    If optPrintText.Checked Then
      txtMemo.Text = mo_CoDpo.CheckMemo
    Else
      txtMemo.Text = ""
    End If

    If optStateUI.Checked Then
      cboUI.Text = mo_CoDpo.CheckMemoUI
      ' If the stored state is not in the list, SelectedIndex stays -1 and the first state is
      ' chosen instead.
      If cboUI.SelectedIndex = -1 And cboUI.Items.Count > 0 Then
        cboUI.SelectedIndex = 0
      End If
    Else
      cboUI.SelectedIndex = -1
    End If

    If optStateWH.Checked Then
      cboWH.Text = mo_CoDpo.CheckMemoWH
      If cboWH.SelectedIndex = -1 And cboWH.Items.Count > 0 Then
        cboWH.SelectedIndex = 0
      End If
    Else
      cboWH.SelectedIndex = -1
    End If
  End Sub

  ''' <summary>
  ''' Valid only after OK; it holds the object's Id as it was after Save.
  ''' </summary>
  Public ReadOnly Property Id() As Integer
    Get
      Return mi_Id
    End Get
  End Property

  ''' <summary>
  ''' Moves the selected row up one place. For example, a row at position 2 is removed and
  ''' reinserted at 1, then reselected. At the top row it beeps. The new order reaches the object
  ''' only through Save.
  ''' </summary>
  Private Sub rptUp_Click() Handles rptUp.Click
    Dim li_Index As Integer
    Dim lo_Item As ListViewItem

    If lsv.SelectedItems.Count = 0 Then
      li_Index = -1
    Else
      li_Index = lsv.SelectedItems(0).Index
    End If


    If li_Index < 0 Then
      'if li_Index is invalid, do nothing

    Else
      'hold onto the current item (link of chain to move).
      lo_Item = lsv.SelectedItems(0)

      'calculate the new position for chain
      li_Index -= 1

      ' make the move if necessary
      If li_Index >= 0 Then
        ' The row is removed before it is inserted, so the insert position counts the list without
        ' it.
        lsv.Items.RemoveAt(lsv.SelectedItems(0).Index)
        lsv.Items.Insert(li_Index, lo_Item)
        lsv.Items(li_Index).Selected = True
      Else
        Beep()
      End If

      Me.mb_DirtyForm = True
    End If
  End Sub

  ''' <summary>
  ''' Works like rptUp_Click in the other direction and beeps on the last row.
  ''' </summary>
  Private Sub rptDown_Click() Handles rptDown.Click
    Dim li_Index As Integer
    Dim lo_Item As ListViewItem

    If lsv.SelectedItems.Count = 0 Then
      li_Index = -1
    Else
      li_Index = lsv.SelectedItems(0).Index
    End If

    If li_Index < 0 Then
      'if li_Index is invalid, do nothing

    Else
      'hold onto the current item (link of chain to move).
      lo_Item = lsv.SelectedItems(0)

      'calculate the new position for chain
      li_Index += 1

      ' make the move if necessary
      If li_Index <= lsv.Items.Count - 1 Then
        lsv.Items.RemoveAt(lsv.SelectedItems(0).Index)
        lsv.Items.Insert(li_Index, lo_Item)
        lsv.Items(li_Index).Selected = True
      Else
        Beep()
      End If

      Me.mb_DirtyForm = True
    End If
  End Sub

  Private Sub cboPayFrom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPayFrom.SelectedIndexChanged
    Dim li_IdCkStyle As Integer
    Dim lo_Style As Check.cCkStyle

    ' The auxiliary id of the pay-from item is the account's check style Id; a value of 0 means no
    ' style to load.
    li_IdCkStyle = CType(cboPayFrom.SelectedItem, cListItem).IdAux
    If li_IdCkStyle > 0 Then
      lo_Style = New Check.cCkStyle(go_Program.Connection, li_IdCkStyle)
    End If
    Me.mb_DirtyForm = True
  End Sub

  Private Sub rdoMsgFile_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoMsgFile.CheckedChanged
    lblMsgFile.Enabled = rdoMsgFile.Checked
    txtMsgFile.Enabled = rdoMsgFile.Checked
    btnMsgBrowse.Enabled = rdoMsgFile.Checked
  End Sub

  Private Sub rdoMsgText_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoMsgText.CheckedChanged
    btnMsg.Enabled = rdoMsgText.Checked
  End Sub

  Private Sub btnMsgBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMsgBrowse.Click
    Dim lo_Dialog As OpenFileDialog
    Dim ls_Path As String
    Dim ls_File As String

    Try
      ' If the current text is not a usable path, these calls throw and the browser starts in the
      ' program folder with words.txt as the suggested file.
      ls_Path = IO.Path.GetDirectoryName(txtMsgFile.Text)
      ls_File = IO.Path.GetFileName(txtMsgFile.Text)
    Catch
      ls_Path = IO.Path.GetDirectoryName(Windows.Forms.Application.ExecutablePath())
      ls_File = "words.txt"
    End Try


    Try
      lo_Dialog = New OpenFileDialog
      lo_Dialog.Title = "Check Message File"
      lo_Dialog.InitialDirectory = ls_Path
      lo_Dialog.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
      lo_Dialog.FilterIndex = 0
      lo_Dialog.FileName = ls_File
      lo_Dialog.DefaultExt = "txt"

      ' The path is copied only when the user confirms; errors from the dialog are ignored.
      If lo_Dialog.ShowDialog() = DialogResult.OK Then
        txtMsgFile.Text = lo_Dialog.FileName
      End If

    Catch
      'do nothing
    Finally
      lo_Dialog = Nothing
    End Try
  End Sub

  Private Sub btnMsg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMsg.Click
    Dim lo_Form As frmCkOptionsMsg

    ' Message text is edited per check family, chosen by whether this is a tax or a deduction
    ' type, and keyed by the deposit type's Id.
    If mo_CoDpo.TaxDed = cEnum.TaxDed.Tax Then

      lo_Form = New frmCkOptionsMsg(cEnumB.CkFamily.CoDpoTax, mo_CoDpo.Id)
    Else
      lo_Form = New frmCkOptionsMsg(cEnumB.CkFamily.CoDpoDed, mo_CoDpo.Id)
    End If
    lo_Form.ShowDialog()
  End Sub

  Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    Me.ShowHelp()
  End Sub

  Private Sub frmCoSel_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    hlpevent.Handled = True
    Me.ShowHelp()
  End Sub

  Private Sub ShowHelp()
    ' Picks the help topic from the name of the current tab; other tab names show no help.
    Select Case Me.tbs.SelectedTab.Name
      Case "tabAddress"
        cGenB.ShowHelpTopic(fMain, "CoDpoMod_Payee")
      Case "tabLineItems"
        cGenB.ShowHelpTopic(fMain, "CoDpoMod_LineItems")
      Case "tabCheck"
        cGenB.ShowHelpTopic(fMain, "CoDpoMod_Check")
      Case "tabDD"
        cGenB.ShowHelpTopic(fMain, "CoDpoMod_DD")
    End Select
  End Sub

  'Handles routing number validation
  Private Sub cboBankACH_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboBankACH.Validating
    ' Cancelling validation keeps focus in the combo until the routing number passes cGen.IsValid.
    If cGen.IsValid(cboBankACH.Text, cEnum.ValidateDataType.CoRouteNo, True) = False Then
      e.Cancel = True
      Me.erp.SetError(cboBankACH, "Invalid Bank Routing Number")
      MessageBox.Show("The bank routing number is invalid", "Invalid Bank Routing Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End If
  End Sub

#End Region

End Class
