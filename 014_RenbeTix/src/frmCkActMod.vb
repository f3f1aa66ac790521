' Edits one checking-account object handed in by the caller: the constructor stores it, and
' Display fills the controls from it and locks them when the user lacks modify permission. Edits
' to watched controls set a dirty flag. Save checks the fields, copies them back into the object,
' calls the object's own Save and clears the flag. OK, Advanced and Test all call Save first, so
' each goes ahead only on valid input. Closing with unsaved changes asks whether to save. A style
' whose list item has Flag set is treated as a MICR style: it enables MICR setup and requires bank
' numbers.
Option Strict On

Imports RenbeTix.Support

Public Class frmCkActMod
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' The account object must be stored before Display runs, because Display reads every field from
  ''' it. InitializeComponent must come first because Display touches the controls it creates.
  ''' </summary>
  Friend Sub New(ByVal ao_CkAct As Check.cCkAct)
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call

    mo_CkAct = ao_CkAct
    Me.Display()
  End Sub

#Region " Modue Variables and Properties "

  ''' <summary>
  ''' Marks the offending field when Save or routing validation fails. The TextChanged handlers
  ''' below clear the mark as soon as the user edits that field.
  ''' </summary>
  Private WithEvents erp As New System.Windows.Forms.ErrorProvider

  Private mb_IsMicrFlag As Boolean
  ''' <summary>
  ''' Set by the change handlers and cleared at the end of Display and after a successful Save. The
  ''' Closing handler reads it to decide whether to prompt.
  ''' </summary>
  Private mb_DirtyForm As Boolean
  ''' <summary>
  ''' Taken from the File_Modify permission in Display. It is also passed to the advanced form so
  ''' that form can apply the same restriction.
  ''' </summary>
  Private mb_CanModify As Boolean
  Private mo_CkAct As Check.cCkAct
  ''' <summary>
  ''' Filled by the OK button from the saved object, so the caller can read the account's Id after
  ''' the dialog closes, including for an account that was just added.
  ''' </summary>
  Public Id As Integer

#End Region

  Public Sub Display()
    Dim lo_CkStyle As cListItem
    Dim li_ChcStyles As New ArrayList
    Dim li_Count As Integer

    ' The direct-deposit group sits at the bottom of the form. The 68-pixel difference between
    ' heights 476 and 408 shows or hides it.
    If go_Program.Feature(cEnumB.ProgramFeature.DirectDeposit) Then
      Me.Size = New System.Drawing.Size(552, 476)
      grpDD.Visible = True
    Else
      Me.Size = New System.Drawing.Size(552, 408)
      grpDD.Visible = False
    End If

    ' This one permission check drives the Enabled state of every edit control below and of OK.
    ' Cancel, Help, Advanced and Test stay usable.
    mb_CanModify = go_Permissions.Checked(cEnumB.UserPermission.File_Modify)

    lblTitle.Enabled = mb_CanModify
    txtTitle.Enabled = mb_CanModify
    lblNextNumber.Enabled = mb_CanModify
    txtNextNumber.Enabled = mb_CanModify

    grpAccountInfo.Enabled = mb_CanModify

    lblStyle.Enabled = mb_CanModify
    cboStyle.Enabled = mb_CanModify

    lblPrinter.Enabled = mb_CanModify
    cboPrinter.Enabled = mb_CanModify

    lblFont.Enabled = mb_CanModify
    txtFont.Enabled = mb_CanModify
    btnFont.Enabled = mb_CanModify

    lblUpDown.Enabled = mb_CanModify
    nupUpDown.Enabled = mb_CanModify

    lblLeftRight.Enabled = mb_CanModify
    nupLeftRight.Enabled = mb_CanModify

    btnOK.Enabled = mb_CanModify


    ' An Id of 0 means the object has not been saved yet, so the form is adding a new account.
    If mo_CkAct.Id = 0 Then
      Me.Text = " Add a New Checking Account"
    Else
      Me.Text = " Modify a Checking Account"
    End If

    'load check style information
    li_ChcStyles = cGenB.StyleNames(go_Program.Connection, True)
    ' This placeholder always comes first, with Id 0 and Flag False. An account whose IdCkStyle is
    ' 0 therefore selects it, and style 0 later disables the Test button.
    lo_CkStyle = New cListItem("<None Selected>", False, 0)
    cboStyle.DisplayMember = "Display"
    cboStyle.Items.Add(lo_CkStyle)
    For Each lo_CkStyle In li_ChcStyles
      ' Non-flagged styles are always listed. Flagged (MICR) styles appear only when the HPCp6xx
      ' feature is on.
      If Not lo_CkStyle.Flag Or go_Program.Feature(cEnumB.ProgramFeature.HPCp6xx) Then
        cboStyle.Items.Add(lo_CkStyle)
      End If
    Next

    'load printer information
    For li_Count = 0 To System.Drawing.Printing.PrinterSettings.InstalledPrinters.Count - 1
      cboPrinter.Items.Add(System.Drawing.Printing.PrinterSettings.InstalledPrinters.Item(li_Count).ToString)
    Next

    'Account Information
    txtTitle.Text = mo_CkAct.Title
    ' The object keeps the last number used, but the form shows the next one. For example, 1500 is
    ' shown as 1501, and Save subtracts 1 again.
    txtNextNumber.Text = CStr(mo_CkAct.LastCheckNumber + 1)
    txtRoutingNumber.Text = mo_CkAct.BankACH
    txtAccountNumber.Text = mo_CkAct.Account

    ' Setting SelectedIndex raises cboStyle_SelectedIndexChanged. Because the Ids match here,
    ' Options is left alone, but the handler still sets the dirty flag. If no item matches,
    ' nothing is selected.
    For li_Count = 0 To cboStyle.Items.Count - 1
      If CType(cboStyle.Items.Item(li_Count), cListItem).Id = mo_CkAct.IdCkStyle Then
        cboStyle.SelectedIndex = li_Count
        Exit For
      End If
    Next

    'Printer Setup
    If mo_CkAct.PrintSetup.PrinterName = "" Then
      ' A new PrinterSettings reports the system default printer, so an account with no printer
      ' starts on the default one.
      mo_CkAct.PrintSetup.PrinterName = (New System.Drawing.Printing.PrinterSettings).PrinterName
    End If

    For li_Count = 0 To cboPrinter.Items.Count - 1
      If CStr(cboPrinter.Items.Item(li_Count)) = mo_CkAct.PrintSetup.PrinterName Then
        cboPrinter.SelectedIndex = li_Count
        Exit For
      End If
    Next

    txtFont.Font = mo_CkAct.PrintSetup.Font
    txtFont.Text = cGenB.FontDescription(mo_CkAct.PrintSetup.Font, False)

    ' A NumericUpDown throws if Value lies outside its Minimum and Maximum, so stored offsets must
    ' fit the controls' ranges.
    nupUpDown.Value = CType(mo_CkAct.PrintSetup.UpDown, Decimal)
    nupLeftRight.Value = CType(mo_CkAct.PrintSetup.LeftRight, Decimal)

    ' Six fixed direct-deposit codes are listed. Each item's Id holds the enum value, so the loop
    ' below can match it against the account's TransactionCode.
    cboDDTransactionCode.Items.Clear()
    cboDDTransactionCode.DisplayMember = "Display"
    cboDDTransactionCode.Items.Add(New cListItem(cGenB.DDTrasactionCodeAsString(Support.cEnum.DDTransactionCode.CheckingPayment), Support.cEnum.DDTransactionCode.CheckingPayment))
    cboDDTransactionCode.Items.Add(New cListItem(cGenB.DDTrasactionCodeAsString(Support.cEnum.DDTransactionCode.CheckingPaymentPrenote), Support.cEnum.DDTransactionCode.CheckingPaymentPrenote))
    cboDDTransactionCode.Items.Add(New cListItem(cGenB.DDTrasactionCodeAsString(Support.cEnum.DDTransactionCode.SavingsPayment), Support.cEnum.DDTransactionCode.SavingsPayment))
    cboDDTransactionCode.Items.Add(New cListItem(cGenB.DDTrasactionCodeAsString(Support.cEnum.DDTransactionCode.SavingsPaymentPrenote), Support.cEnum.DDTransactionCode.SavingsPaymentPrenote))
    cboDDTransactionCode.Items.Add(New cListItem(cGenB.DDTrasactionCodeAsString(Support.cEnum.DDTransactionCode.GeneralLedgerPayment), Support.cEnum.DDTransactionCode.GeneralLedgerPayment))
    cboDDTransactionCode.Items.Add(New cListItem(cGenB.DDTrasactionCodeAsString(Support.cEnum.DDTransactionCode.GeneralLedgerPaymentPrenote), Support.cEnum.DDTransactionCode.GeneralLedgerPaymentPrenote))

    For li_Count = 0 To cboDDTransactionCode.Items.Count - 1
      If CType(cboDDTransactionCode.Items(li_Count), cListItem).Id = mo_CkAct.TransactionCode Then
        cboDDTransactionCode.SelectedIndex = li_Count
        Exit For
      End If
    Next

    ' Filling the controls above raises TextChanged and SelectedIndexChanged, which set the flag.
    ' Resetting it here keeps a freshly opened form clean.
    mb_DirtyForm = False
  End Sub

  ''' <summary>
  ''' Yes saves and keeps the form open if Save fails validation, No closes without saving the
  ''' fields, and Cancel keeps the form open. Changes that the font, style and MICR handlers already
  ''' wrote into the shared object stay in that object either way.
  ''' </summary>
  Private Sub frmCkActMod_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    Dim ls_Title As String
    Dim li_Return As DialogResult

    ' When nothing has changed, e.Cancel is left untouched and the close proceeds.
    If mb_DirtyForm Then
      ls_Title = "Do you want to save the changes?"

      li_Return = MessageBox.Show(ls_Title, "Checking Account Setup", _
       MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
      If li_Return = DialogResult.Yes Then
        If Save() Then
          e.Cancel = False
        Else
          e.Cancel = True
        End If
      ElseIf li_Return = DialogResult.No Then
        e.Cancel = False
      ElseIf li_Return = DialogResult.Cancel Then
        e.Cancel = True
      End If
    End If

  End Sub

  ''' <summary>
  ''' The chosen font is written straight into the object's print setup. The form is marked dirty
  ''' only when that font differs from the current one.
  ''' </summary>
  Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click
    Dim lo_Dialog As New FontDialog

    lo_Dialog.ShowEffects = False
    lo_Dialog.Font = mo_CkAct.PrintSetup.Font
    lo_Dialog.ShowDialog()

    If Not (lo_Dialog.Font.Equals(mo_CkAct.PrintSetup.Font)) Then
      mo_CkAct.PrintSetup.Font = lo_Dialog.Font
      txtFont.Font = mo_CkAct.PrintSetup.Font
      txtFont.Text = cGenB.FontDescription(mo_CkAct.PrintSetup.Font, False)
      mb_DirtyForm = True
    End If
  End Sub

  ''' <summary>
  ''' Saving first means the advanced form works on a stored account, for example one that already
  ''' has an Id. It also means a failed validation blocks the advanced form.
  ''' </summary>
  Private Sub btnAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
    Dim lo_Form As frmCkActModAdv
    Dim ls_Options As String

    If Save() Then
      lo_Form = New frmCkActModAdv(mo_CkAct, mb_CanModify)

      ' This snapshot lets the code tell afterwards whether the advanced form changed the options.
      ls_Options = mo_CkAct.Options

      If lo_Form.ShowDialog() = DialogResult.OK Then
        'The advanced form changes the information in the passed
        'check account object.  So here we copy that information
        'back to the property bag.
        mo_CkAct = lo_Form.mo_CkAct

        ' The form becomes dirty only when the options string actually differs, so opening and
        ' closing the advanced form without changes does not trigger a save prompt.
        If mo_CkAct.Options <> ls_Options Then
          mb_DirtyForm = True
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Save clears the dirty flag, so setting DialogResult closes the modal form without the save
  ''' prompt.
  ''' </summary>
  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    If Save() Then
      Me.Id = mo_CkAct.Id
      Me.DialogResult = DialogResult.OK
    End If
  End Sub

  ''' <summary>
  ''' If the form is dirty, the Closing handler still asks about saving. After a successful save the
  ''' button reads Close.
  ''' </summary>
  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.DialogResult = DialogResult.Cancel
    Me.Close()
  End Sub

  ''' <summary>
  ''' Runs when focus leaves the title, so the user's auto-capitals setting reshapes the name before
  ''' Save reads it.
  ''' </summary>
  Private Sub txtTitle_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating
    If go_User.Setting_AutoCapitals Then
      txtTitle.Text = cGenB.ProperNoun(txtTitle.Text)
    End If
  End Sub

  ''' <summary>
  ''' Checks run in a fixed order: title, MICR routing number, account number by style, then next
  ''' check number. The first failure warns the user, focuses the field and returns False, writing
  ''' nothing. Only when all pass are the values copied and the object saved.
  ''' </summary>
  Private Function Save() As Boolean
    Dim ls_String As String
    Dim ls_AcctNumber As String
    Dim li_ValidateType As Support.cEnum.ValidateDataType
    Dim ll_AllowEmptyStrings As Boolean

    ls_AcctNumber = txtTitle.Text
    If ls_AcctNumber = "" Then
      erp.SetError(txtTitle, "No Account Name")
      MessageBox.Show("The account name cannot be blank.", "Missing Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
      txtTitle.Focus()
      Return False

    ElseIf CType(cboStyle.SelectedItem, cListItem).Flag AndAlso txtRoutingNumber.Text = "" Then
      erp.SetError(txtRoutingNumber, "No Routing Number")
      MessageBox.Show("For MICR check styles you must enter a valid routing number.", "Missing Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
      txtRoutingNumber.Focus()
      Return False

    ElseIf CType(cboStyle.SelectedItem, cListItem).Flag AndAlso txtAccountNumber.Text = "" AndAlso txtRoutingNumber.Text = "" Then
      erp.SetError(txtAccountNumber, "No Account Number")
      MessageBox.Show("For MICR check styles you must enter an account number.", "Missing Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
      txtAccountNumber.Focus()
      Return False

    Else
      ' Upper-casing lets a typed lowercase 'a' count as the 'A' that stands for the On-Us symbol,
      ' both for validation and when stored.
      ls_AcctNumber = txtAccountNumber.Text.ToUpper

      ' MICR styles need a non-empty value in Account format. Other styles accept any string,
      ' including an empty one.
      If CType(cboStyle.SelectedItem, cListItem).Flag Then
        li_ValidateType = Support.cEnum.ValidateDataType.Account
        ll_AllowEmptyStrings = False
      Else
        li_ValidateType = Support.cEnum.ValidateDataType.String
        ll_AllowEmptyStrings = True
      End If

      If Not cGen.IsValid(ls_AcctNumber, li_ValidateType, ll_AllowEmptyStrings) Then
        erp.SetError(txtAccountNumber, "Invalid Account Number")

        ls_String = "The account number can contain spaces and dashes as well as the digits from zero to nine."

        If CType(cboStyle.SelectedItem, cListItem).Flag Then
          ls_String &= "  For MICR check styles the account number cannot be blank and it must also contain an 'On-Us' symbol.  " & _
           "This symbol looks like two small vertical lines and a little box printed slightly higher than the vertical lines.  " & _
           "When entering the account number use an upper case 'A' to represent the 'On-Us' symbol."
        End If

        MessageBox.Show(ls_String, "Invalid or Missing Account Number", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        txtAccountNumber.Focus()
        Return False
      End If

      If Not IsNumeric(txtNextNumber.Text) Then
        MessageBox.Show("The next check number must be a number.", "Invalid Next Number", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        txtNextNumber.Focus()
        Return False
      End If

      'Now save the changed values appropriately in the check account object.
      mo_CkAct.Title = txtTitle.Text
      ' Converts the shown next number back to the last number used. For example, 1501 is stored
      ' as 1500.
      mo_CkAct.LastCheckNumber = CInt(txtNextNumber.Text) - 1
      mo_CkAct.BankACH = txtRoutingNumber.Text
      mo_CkAct.Account = txtAccountNumber.Text.ToUpper
      mo_CkAct.IdCkStyle = CType(cboStyle.SelectedItem, cListItem).Id

      ' The combo's text is stored as the printer name, so whatever the combo shows becomes the
      ' print target.
      mo_CkAct.PrintSetup.PrinterName = cboPrinter.Text
      mo_CkAct.PrintSetup.UpDown = CInt(nupUpDown.Value)
      mo_CkAct.PrintSetup.LeftRight = CInt(nupLeftRight.Value)

      mo_CkAct.TransactionCode = CType(CType(cboDDTransactionCode.SelectedItem, cListItem).Id, Support.cEnum.DDTransactionCode)

      ' Persists the object. Callers such as Advanced and Test rely on this having happened when
      ' Save returns True.
      mo_CkAct.Save()
      mb_DirtyForm = False
      ' The changes are now stored, so the button no longer discards anything and is relabelled.
      btnCancel.Text = "Close"

      Return True
    End If
  End Function

  ''' <summary>
  ''' Shared handler for the plain field controls. Style, font and MICR changes set the flag in
  ''' their own handlers.
  ''' </summary>
  Private Sub myTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged, txtNextNumber.TextChanged,
    cboPrinter.SelectedIndexChanged, nupLeftRight.TextChanged, nupUpDown.TextChanged, txtAccountNumber.TextChanged, txtRoutingNumber.TextChanged
    mb_DirtyForm = True
  End Sub

  Private Sub txtTitle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged
    ' Passing an empty message removes the error icon once the user starts correcting the field.
    erp.SetError(txtTitle, "")
  End Sub

  Private Sub txtRoutingNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRoutingNumber.TextChanged
    erp.SetError(txtRoutingNumber, "")
  End Sub

  Private Sub txtAccountNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAccountNumber.TextChanged
    erp.SetError(txtAccountNumber, "")
  End Sub

  ''' <summary>
  ''' Enables MICR setup only for flagged styles and otherwise shows a link that explains why it is
  ''' off. The Test button needs a real style, meaning any Id other than the placeholder's 0.
  ''' </summary>
  Private Sub cboStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStyle.SelectedIndexChanged
    Dim li_StyleID As Integer
    Dim ll_Flag As Boolean

    ll_Flag = CType(cboStyle.SelectedItem, cListItem).Flag
    li_StyleID = CType(cboStyle.SelectedItem, cListItem).Id

    If ll_Flag Then
      btnMICR.Enabled = True
      lnkMICR_NotEnabled.Visible = False
    Else
      btnMICR.Enabled = False
      lnkMICR_NotEnabled.Visible = True
    End If

    ' When the style really changes, it is written into the object at once, and the CkActMICR and
    ' CkActDirty option bits are set or cleared together to match the style's flag.
    If li_StyleID <> mo_CkAct.IdCkStyle Then
      mo_CkAct.IdCkStyle = li_StyleID

      'set the options bit based on whether or not the check is micr
      If ll_Flag Then
        mo_CkAct.Options = cGen.BitSet(mo_CkAct.Options, cEnumB.BitOption.CkActMICR)
        mo_CkAct.Options = cGen.BitSet(mo_CkAct.Options, cEnumB.BitOption.CkActDirty)
      Else
        mo_CkAct.Options = cGen.BitReset(mo_CkAct.Options, cEnumB.BitOption.CkActMICR)
        mo_CkAct.Options = cGen.BitReset(mo_CkAct.Options, cEnumB.BitOption.CkActDirty)
      End If
    End If

    If li_StyleID = 0 Then
      btnTest.Enabled = False
      lnkTest_NotEnabled.Visible = True
    Else
      btnTest.Enabled = True
      lnkTest_NotEnabled.Visible = False
    End If

    mb_DirtyForm = True
  End Sub

  Private Sub txtRoutingNumber_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRoutingNumber.Validating
    ' An empty routing number passes here (True). Cancelling the event keeps focus in the field
    ' until the number is valid or cleared.
    If Not cGen.IsValid(txtRoutingNumber.Text, Support.cEnum.ValidateDataType.BankAccount, True) Then
      e.Cancel = True
      erp.SetError(txtRoutingNumber, "Invalid Routing Number")
      MessageBox.Show("The bank routing number is not valid", "Invalid Routing Number", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End If
  End Sub

  Private Sub control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTitle.KeyPress,
   cboStyle.KeyPress, txtRoutingNumber.KeyPress, txtAccountNumber.KeyPress, cboPrinter.KeyPress, txtNextNumber.KeyPress, nupUpDown.KeyPress,
   nupLeftRight.KeyPress
    ' The Enter key's character code, 13, equals Keys.Return. When the user's TabOnEnter setting
    ' is on, Enter moves to the next control, and marking the key handled stops it from reaching
    ' the control.
    If Convert.ToInt32(e.KeyChar) = Keys.Return And go_User.Setting_TabOnEnter Then
      SendKeys.Send("{TAB}")
      e.Handled = True
    End If
  End Sub

#Region " Button Handlers - Test Check, MICR, and Advanced "

  Private Sub btnMICR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMICR.Click
    Dim lo_Form As frmCkActModMICR

    ' The MICR form edits the same account object directly. The form is marked dirty afterwards
    ' whether or not anything changed.
    lo_Form = New frmCkActModMICR(mo_CkAct)
    lo_Form.ShowDialog()

    mb_DirtyForm = True
  End Sub

  Private Sub lnkMICR_NotEnabled_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMICR_NotEnabled.LinkClicked
    Dim ls_String As String
    ls_String = "The MICR setup is only appropriate if you have selected a MICR capable check style."

    MessageBox.Show(ls_String, "MICR Setup Is Not Available", MessageBoxButtons.OK, MessageBoxIcon.Information)
    cboStyle.Focus()
  End Sub

  Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click
    Dim lo_Doc As System.Drawing.Printing.PrintDocument
    Dim lo_PrinterSettings As System.Drawing.Printing.PrinterSettings

    ' A test print uses the saved values, so an invalid form prints nothing.
    If Save() Then
      lo_Doc = New System.Drawing.Printing.PrintDocument
      lo_PrinterSettings = lo_Doc.PrinterSettings

      ' Assigning the name and then checking IsValid confirms the stored printer is actually
      ' installed before any report is built.
      lo_PrinterSettings.PrinterName = mo_CkAct.PrintSetup.PrinterName

      If lo_PrinterSettings.IsValid Then
        ' Replaces the shared global report controller with one built for this account and prints
        ' every item straight to paper.
        go_RpController = New clsRpController(Support.cEnumR.RpIdentifier.Check1_Normal_Laser, "**", 0, mo_CkAct)
        go_RpController.ItemFamily = cEnumR.RpItemFamily.Check
        go_RpController.IdItem = mo_CkAct.Id
        go_RpController.PrintAll = True
        go_RpController.Generate()
        go_RpController.PrintOnPaper()

      Else
        MessageBox.Show("The selected printer is invalid", "Invalid Printer", MessageBoxButtons.OK, MessageBoxIcon.Warning)
      End If

    End If
  End Sub

  Private Sub lnkTest_NotEnabled_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTest_NotEnabled.LinkClicked
    Dim ls_String As String
    ls_String = "You must select a check style before you can print a test check."

    MessageBox.Show(ls_String, "Print Test Check Is Not Available", MessageBoxButtons.OK, MessageBoxIcon.Information)
    cboStyle.Focus()
  End Sub

#End Region

#Region " Context Sensitive Help "

  Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub

  ''' <summary>
  ''' Handling F1 here and marking it handled keeps the default help from also running. Both F1 and
  ''' the Help button open the same topic.
  ''' </summary>
  Private Sub frmCoSel_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    hlpevent.Handled = True
    ShowHelp()
  End Sub
  Private Sub ShowHelp()
    cGenB.ShowHelpTopic(fMain, "CkActMod")
  End Sub

#End Region

End Class
