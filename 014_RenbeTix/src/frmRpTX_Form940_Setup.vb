' Setup dialog for the Form 940 and Form 940-EZ report options. The constructor picks which option
' group and wording to show from the report identifier. Load calls Fill, which reads each stored
' setting through clsRpTX_Form940.GetSetting into the controls. OK calls Save, which writes every
' value back through go_Company under the "Report:TX_Form940" section before closing; Cancel
' closes without writing anything. The CheckedChanged handlers keep dependent controls in step:
' question A gates B, B gates C, the voucher box gates fill-in and amount, and the designee boxes
' switch the name, phone and PIN fields between company and program-wide values.
Imports RenbeTix.Support

Partial Class frmRpTX_Form940_Setup
  Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

  ''' <summary>
  ''' Identifiers other than the four handled cases leave the designer's title, group visibility and
  ''' voucher caption as they are.
  ''' </summary>
  Friend Sub New(ByVal ai_Identifier As cEnumR.RpIdentifier)
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call
    Select Case ai_Identifier
      Case cEnumR.RpIdentifier.TX_Form940, cEnumR.RpIdentifier.TX_Form940_New
        Me.Text = " Form 940 Setup"
        Me.grp940EZ.Visible = False
        Me.grp940.Visible = True
        Me.chkVoucher.Text = "Include Form 940-V payment voucher."

      Case cEnumR.RpIdentifier.TX_Form940EZ, cEnumR.RpIdentifier.TX_Form940EZ_New
        Me.Text = " Form 940-EZ Setup"
        ' The EZ group is moved onto the 940 group's position so that whichever group is visible
        ' sits in the same place.
        Me.grp940EZ.Location = Me.grp940.Location
        Me.grp940.Visible = False
        Me.grp940EZ.Visible = True
        Me.chkVoucher.Text = "Include Form 940-EZ(V) payment voucher."
    End Select
  End Sub

#End Region

  Private Sub frmRpTX_Form940_Setup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' 240 is the collapsed height, the same value chkAdvanced_CheckedChanged uses when unchecked,
    ' so the form opens with the advanced tabs hidden.
    Me.Height = 240
    Me.Refresh()
    ' Fill sets Checked and SelectedIndex on controls, which fires their change handlers. The
    ' dependent enabling and clearing therefore runs during loading as each value is set.
    Fill()
  End Sub

  Private Sub Fill()
    ' ****************** QUESTIONS **********************
    If clsRpTX_Form940.GetSetting("Question A") = "Yes" Then
      Me.rdoQAYes.Checked = True
    ElseIf clsRpTX_Form940.GetSetting("Question A") = "No" Then
      Me.rdoQANo.Checked = True
    Else    ' "Neither" is the database value for a null (don't know) situation
      ' Leaving both radios unchecked is what Save later writes back as "Neither". Any stored
      ' value other than "Yes" or "No", including an empty one, ends up here.
      Me.rdoQAYes.Checked = False
      Me.rdoQANo.Checked = False
    End If

    If clsRpTX_Form940.GetSetting("Question B") = "Yes" Then
      Me.rdoQBYes.Checked = True
    ElseIf clsRpTX_Form940.GetSetting("Question B") = "No" Then
      Me.rdoQBNo.Checked = True
    Else    ' "Neither" is the database value for a null (don't know) situation
      Me.rdoQBYes.Checked = False
      Me.rdoQBNo.Checked = False
    End If

    If clsRpTX_Form940.GetSetting("Question C") = "Yes" Then
      Me.rdoQCYes.Checked = True
    ElseIf clsRpTX_Form940.GetSetting("Question C") = "No" Then
      Me.rdoQCNo.Checked = True
    Else    ' "Neither" is the database value for a null (don't know) situation
      Me.rdoQCYes.Checked = False
      Me.rdoQCNo.Checked = False
    End If

    If clsRpTX_Form940.GetSetting("Question D") = "Yes" Then
      Me.rdoQDYes.Checked = True
    ElseIf clsRpTX_Form940.GetSetting("Question D") = "No" Then
      Me.rdoQDNo.Checked = True
    Else    ' "Neither" is the database value for a null (don't know) situation
      Me.rdoQDYes.Checked = False
      Me.rdoQDNo.Checked = False
    End If


    ' ****************** STATE **********************
    Dim lo_Command As New OleDb.OleDbCommand
    Dim lo_Read As OleDb.OleDbDataReader
    Dim ls_State As String
    Dim li_IdState As Integer
    Dim i As Integer

    lo_Command.Connection = go_Company.Connection
    lo_Command.CommandText = "SELECT Id, Abbreviation FROM aCoState"
    ' The reader must be closed (below) before a state is selected. Selecting a state fires
    ' cboState_SelectedIndexChanged, which builds a clsCoState on the same company data.
    lo_Read = lo_Command.ExecuteReader

    ' The combo shows each cListItem through its Display member, while the numeric Id is kept for
    ' matching and saving.
    cboState.DisplayMember = "Display"
    cboState.Items.Clear()
    While lo_Read.Read
      ls_State = cGenB.StateName(CStr(lo_Read("Abbreviation")))
      ' Abbreviations for which cGenB.StateName returns an empty name are left out of the list.
      If ls_State <> "" Then cboState.Items.Add(New cListItem(ls_State, CInt(lo_Read("Id"))))
    End While
    lo_Read.Close()

    ' Save writes -1 when no state was chosen. That value matches no Id, so the combo stays
    ' unselected; for example, a stored "-1" leaves SelectedIndex at -1 after Items.Clear.
    li_IdState = CInt(clsRpTX_Form940.GetSetting("Id State"))
    If cboState.Items.Count > 0 Then
      For i = 0 To cboState.Items.Count - 1
        If CType(cboState.Items(i), cListItem).Id = li_IdState Then
          ' Setting SelectedIndex fires cboState_SelectedIndexChanged, which fills txtStateId with
          ' that state's account.
          cboState.SelectedIndex = i
          Exit For
        End If
      Next i
    Else
      ' With no states listed, nothing can be selected, so Save will store -1.
      cboState.Enabled = False
      txtStateId.Enabled = False
    End If


    ' ****************** OVERPAYMENT OPTION **********************
    If clsRpTX_Form940.GetSetting("Overpayment Option") = "Apply to Next Return" Then
      rdoNextReturn.Checked = True
    Else
      rdoRefund.Checked = True
    End If


    ' ****************** HEADING / VOUCHER **********************
    If clsRpTX_Form940.GetSetting("Print Company Name") = "Yes" Then
      chkHeading.Checked = True
    Else
      chkHeading.Checked = False
    End If

    If clsRpTX_Form940.GetSetting("Include Voucher") = "Yes" Then
      chkVoucher.Checked = True
    Else
      chkVoucher.Checked = False
    End If

    If clsRpTX_Form940.GetSetting("Fill-in Voucher") = "Yes" Then
      chkVoucherFillin.Checked = True
    Else
      chkVoucherFillin.Checked = False
    End If

    If clsRpTX_Form940.GetSetting("Balance on Voucher") = "Yes" Then
      chkVoucherAmount.Checked = True
    Else
      chkVoucherAmount.Checked = False
    End If


    ' ****************** DESIGNEE **********************
    If clsRpTX_Form940.GetSetting("Print Designee") = "Yes" Then
      chkPrintDesignee.Checked = True
    Else
      chkPrintDesignee.Checked = False
    End If

    ' When the program lacks the common-designee feature, the stored choice is ignored and company
    ' designee values are used.
    If go_Program.Feature(cEnumB.ProgramFeature.cfCommonDesignee) Then
      If clsRpTX_Form940.GetSetting("Use Common Designee") = "Yes" Then
        chkUseCommonDesignee.Checked = True
      Else
        chkUseCommonDesignee.Checked = False
      End If
    Else
      chkUseCommonDesignee.Checked = False
    End If

    ' Changing chkUseCommonDesignee.Checked already reloads the designee through
    ' chkDesignee_CheckedChanged. This explicit call covers the case where the box kept its
    ' designer value and no event fired.
    FillDesignee()


    ' ****************** EXPLAN OF EXEMPT PAYMENTS **********************
    txtExplain.Text = clsRpTX_Form940.GetSetting("Exempt Explanation")


    ' ****************** OTHER OPTIONS **********************
    If clsRpTX_Form940.GetSetting("No Future") = "Yes" Then
      chkNoFuture.Checked = True
    Else
      chkNoFuture.Checked = False
    End If

    If clsRpTX_Form940.GetSetting("Amended") = "Yes" Then
      chkAmended.Checked = True
    Else
      chkAmended.Checked = False
    End If
  End Sub


  ''' <summary>
  ''' Common values come from the program-wide "Reports" section and company values from this
  ''' report's section, each defaulting to "". This form shows the common values but never saves
  ''' them.
  ''' </summary>
  Private Sub FillDesignee()
    If chkUseCommonDesignee.Checked Then
      txtName.Text = go_Program.GetSetting("Reports", "3rd Party Name", "")
      txtPhone.Text = go_Program.GetSetting("Reports", "3rd Party Phone", "")
      txtPIN.Text = go_Program.GetSetting("Reports", "3rd Party PIN", "")
    Else
      txtName.Text = go_Company.GetSetting("Report:TX_Form940", "Designee Name", "")
      txtPhone.Text = go_Company.GetSetting("Report:TX_Form940", "Designee Phone", "")
      txtPIN.Text = go_Company.GetSetting("Report:TX_Form940", "Designee PIN", "")
    End If
  End Sub


  ''' <summary>
  ''' Each option is stored as a string in "Report:TX_Form940". Check boxes are written as
  ''' "Yes"/"No" and the question pairs as "Yes"/"No"/"Neither", which are the exact texts Fill
  ''' compares against.
  ''' </summary>
  Private Sub Save()
    Dim ls_Value As String
    Dim li_StateId As Integer


    ' ****************** QUESTIONS **********************
    If rdoQAYes.Checked Then
      ls_Value = "Yes"
    ElseIf rdoQANo.Checked Then
      ls_Value = "No"
    Else
      ' Both radios are unchecked when the user never answered, or when a higher question cleared
      ' this one. For example, answering A with No clears B, so B is saved as "Neither".
      ls_Value = "Neither"
    End If
    go_Company.SaveSetting("Report:TX_Form940", "Question A", ls_Value)

    If rdoQBYes.Checked Then
      ls_Value = "Yes"
    ElseIf rdoQBNo.Checked Then
      ls_Value = "No"
    Else
      ls_Value = "Neither"
    End If
    go_Company.SaveSetting("Report:TX_Form940", "Question B", ls_Value)

    If rdoQCYes.Checked Then
      ls_Value = "Yes"
    ElseIf rdoQCNo.Checked Then
      ls_Value = "No"
    Else
      ls_Value = "Neither"
    End If
    go_Company.SaveSetting("Report:TX_Form940", "Question C", ls_Value)

    If rdoQDYes.Checked Then
      ls_Value = "Yes"
    ElseIf rdoQDNo.Checked Then
      ls_Value = "No"
    Else
      ls_Value = "Neither"
    End If
    go_Company.SaveSetting("Report:TX_Form940", "Question D", ls_Value)


    ' ****************** STATE **********************
    If Me.cboState.SelectedIndex <> -1 Then
      li_StateId = CType(Me.cboState.SelectedItem, cListItem).Id
    Else
      ' -1 is written when nothing is selected; Fill then finds no matching Id and leaves the
      ' combo unselected.
      li_StateId = -1
    End If
    go_Company.SaveSetting("Report:TX_Form940", "Id State", CStr(li_StateId))


    ' ****************** OVERPAYMENT OPTION **********************
    If Me.rdoNextReturn.Checked Then
      ls_Value = "Apply to Next Return"
    Else
      ls_Value = "Refund"
    End If
    go_Company.SaveSetting("Report:TX_Form940", "Overpayment Option", ls_Value)

    ' ****************** HEADING **********************
    If Me.chkHeading.Checked Then
      ls_Value = "Yes"
    Else
      ls_Value = "No"
    End If
    go_Company.SaveSetting("Report:TX_Form940", "Print Company Name", ls_Value)


    ' ****************** PAYMENT VOUCHER **********************
    If Me.chkVoucher.Checked Then
      ls_Value = "Yes"
    Else
      ls_Value = "No"
    End If
    go_Company.SaveSetting("Report:TX_Form940", "Include Voucher", ls_Value)

    If Me.chkVoucherFillin.Checked Then
      ls_Value = "Yes"
    Else
      ls_Value = "No"
    End If
    go_Company.SaveSetting("Report:TX_Form940", "Fill-in Voucher", ls_Value)

    If Me.chkVoucherAmount.Checked Then
      ls_Value = "Yes"
    Else
      ls_Value = "No"
    End If
    go_Company.SaveSetting("Report:TX_Form940", "Balance on Voucher", ls_Value)


    ' ****************** DESIGNEE **********************
    If Me.chkPrintDesignee.Checked Then
      ls_Value = "Yes"
    Else
      ls_Value = "No"
    End If
    go_Company.SaveSetting("Report:TX_Form940", "Print Designee", ls_Value)

    If Me.chkUseCommonDesignee.Checked Then
      ls_Value = "Yes"
    Else
      ls_Value = "No"
    End If
    go_Company.SaveSetting("Report:TX_Form940", "Use Common Designee", ls_Value)

    ' The company designee is written only when a designee is printed and the common designee is
    ' not used. Otherwise the stored company values stay as they were, so common values shown in
    ' the boxes are never copied into the company settings.
    If Me.chkPrintDesignee.Checked And Not Me.chkUseCommonDesignee.Checked Then
      go_Company.SaveSetting("Report:TX_Form940", "Designee Name", Me.txtName.Text)
      go_Company.SaveSetting("Report:TX_Form940", "Designee Phone", Me.txtPhone.Text)
      go_Company.SaveSetting("Report:TX_Form940", "Designee PIN", Me.txtPIN.Text)
    End If


    ' ****************** EXPLAN OF EXEMPT PAYMENTS **********************
    go_Company.SaveMemo("Report:TX_Form940", "Exempt Explanation", Me.txtExplain.Text)


    ' ****************** OTHER OPTIONS **********************
    If Me.chkNoFuture.Checked Then
      ls_Value = "Yes"
    Else
      ls_Value = "No"
    End If
    go_Company.SaveSetting("Report:TX_Form940", "No Future", ls_Value)

    If Me.chkAmended.Checked Then
      ls_Value = "Yes"
    Else
      ls_Value = "No"
    End If
    go_Company.SaveSetting("Report:TX_Form940", "Amended", ls_Value)
  End Sub


  Private Sub chkAdvanced_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAdvanced.CheckedChanged
    If chkAdvanced.Checked Then
      ' 444 is the expanded height that makes room for the tabs shown below; 240 matches the
      ' height set on Load.
      Me.Height = 444
    Else
      Me.Height = 240
    End If
    Me.tbs.Visible = chkAdvanced.Checked
  End Sub

  Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' No settings are written; changes made in the dialog are discarded.
    Me.DialogResult = DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
    ' Save runs first, so an exception from it leaves the dialog open without an OK result.
    Save()
    Me.DialogResult = DialogResult.OK
    Me.Close()
  End Sub

  Private Sub chkVoucher_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVoucher.CheckedChanged
    ' Disabling fill-in fires its EnabledChanged, which chkVoucherFillin_CheckedChanged also
    ' handles, so the amount box follows as well.
    Me.chkVoucherFillin.Enabled = Me.chkVoucher.Checked
  End Sub

  ''' <summary>
  ''' Handling EnabledChanged makes the chain cascade. With the voucher unchecked, fill-in is
  ''' disabled and amount is disabled even if fill-in is checked. With the voucher checked and
  ''' fill-in checked, amount is enabled.
  ''' </summary>
  Private Sub chkVoucherFillin_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVoucherFillin.CheckedChanged, chkVoucherFillin.EnabledChanged
    If Me.chkVoucherFillin.Enabled Then
      Me.chkVoucherAmount.Enabled = Me.chkVoucherFillin.Checked
    Else
      Me.chkVoucherAmount.Enabled = False
    End If
  End Sub


  Private Sub cboState_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboState.SelectedIndexChanged
    ' This runs whenever the selection changes, including the SelectedIndex assignment in Fill.
    ' The state's account is looked up by the list item's Id.
    Dim lo_State As New clsCoState(CType(Me.cboState.SelectedItem, cListItem).Id)

    Me.txtStateId.Text = lo_State.AccountUI
  End Sub

  ''' <summary>
  ''' Printing controls whether the designee fields can be used at all. Using the common designee
  ''' makes them read-only and drops them from the tab order, so the program-wide values are shown
  ''' but not edited. FillDesignee then reloads the fields from whichever source applies.
  ''' </summary>
  Private Sub chkDesignee_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrintDesignee.CheckedChanged, chkUseCommonDesignee.CheckedChanged
    Me.lblName.Enabled = Me.chkPrintDesignee.Checked
    Me.lblPhone.Enabled = Me.chkPrintDesignee.Checked
    Me.lblPIN.Enabled = Me.chkPrintDesignee.Checked

    Me.txtName.Enabled = Me.chkPrintDesignee.Checked
    Me.txtPhone.Enabled = Me.chkPrintDesignee.Checked
    Me.txtPIN.Enabled = Me.chkPrintDesignee.Checked

    Me.txtName.ReadOnly = Me.chkUseCommonDesignee.Checked
    Me.txtPhone.ReadOnly = Me.chkUseCommonDesignee.Checked
    Me.txtPIN.ReadOnly = Me.chkUseCommonDesignee.Checked

    Me.txtName.TabStop = Not Me.chkUseCommonDesignee.Checked
    Me.txtPhone.TabStop = Not Me.chkUseCommonDesignee.Checked
    Me.txtPIN.TabStop = Not Me.chkUseCommonDesignee.Checked

    FillDesignee()
  End Sub


  Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles rdoQAYes.KeyPress, rdoQANo.KeyPress, rdoQBYes.KeyPress, rdoQBNo.KeyPress, _
                          rdoQCYes.KeyPress, rdoQCNo.KeyPress, rdoQDYes.KeyPress, rdoQDNo.KeyPress, _
                          cboState.KeyPress, txtStateId.KeyPress, _
                          chkHeading.KeyPress, chkVoucher.KeyPress, _
                          chkVoucherFillin.KeyPress, chkVoucherAmount.KeyPress, _
                          chkPrintDesignee.KeyPress, chkUseCommonDesignee.KeyPress, txtName.KeyPress, txtPhone.KeyPress, txtPIN.KeyPress, _
                          rdoNextReturn.KeyPress, rdoRefund.KeyPress, _
                          txtExplain.KeyPress, chkNoFuture.KeyPress, chkAmended.KeyPress
    ' Character 13 is Enter. It is turned into a Tab so Enter moves focus to the next control, and
    ' Handled stops the control from processing the Enter itself.
    If Convert.ToInt32(e.KeyChar) = 13 Then  ' Enter Key
      SendKeys.Send("{TAB}")
      e.Handled = True
    End If
  End Sub

  Private Sub txtName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtName.Validating
    ' Validating runs as focus leaves the box, so the name is reformatted only when the user's
    ' AutoCapitals setting is on.
    If go_User.Setting_AutoCapitals Then txtName.Text = cGenB.ProperNoun(txtName.Text)
  End Sub

  Private Sub txtPhone_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPhone.Validating
    ' The phone text is reformatted as a telephone number on leaving the box, only when the user's
    ' AutoTelephone setting is on.
    If go_User.Setting_AutoTelephone Then txtPhone.Text = cGen.FormatString(Me.txtPhone.Text, cEnum.ValidateDataType.Telephone, False)
  End Sub


  Private Sub rdoQA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoQANo.CheckedChanged, rdoQAYes.CheckedChanged
    ' Question B is answerable only after A is answered Yes. If B had an answer, clearing it fires
    ' rdoQB_CheckChanged, which in turn disables and clears C. Question D is not gated by any
    ' question.
    If Me.rdoQAYes.Checked Then
      Me.pnlQB.Enabled = True
    Else
      Me.pnlQB.Enabled = False
      Me.rdoQBYes.Checked = False
      Me.rdoQBNo.Checked = False
    End If
  End Sub

  Private Sub rdoQB_CheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoQBNo.CheckedChanged, rdoQBYes.CheckedChanged
    If Me.rdoQBYes.Checked Then
      Me.pnlQC.Enabled = True
    Else
      Me.pnlQC.Enabled = False
      Me.rdoQCYes.Checked = False
      Me.rdoQCNo.Checked = False
    End If
  End Sub


  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub

  Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
    ' Marking the event handled stops the default help processing, so only ShowHelp's topic opens
    ' when help is requested with the keyboard.
    hlpevent.Handled = True
    ShowHelp()
  End Sub

  Private Sub ShowHelp()
    ' The topic follows go_RpController.Identifier rather than the constructor argument.
    ' Identifiers outside these four cases open no help.
    Select Case go_RpController.Identifier
      Case cEnumR.RpIdentifier.TX_Form940, cEnumR.RpIdentifier.TX_Form940_New
        cGenB.ShowHelpTopic(Me, "RpTX_Form940_Setup")

      Case cEnumR.RpIdentifier.TX_Form940EZ, cEnumR.RpIdentifier.TX_Form940EZ_New
        cGenB.ShowHelpTopic(Me, "RpTX_Form940EZ_Setup")
    End Select
  End Sub

End Class
