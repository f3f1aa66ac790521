' Lets the user attach a shift differential to one income by picking a base income from the same
' collection and giving either a multiply factor or an add amount. The constructor stores the
' edited income, the collection and a modify flag, then calls Display, which lists the other
' incomes with hourly or piece calculations and loads any existing shift settings. Checking the
' box enables the group and selects the stored base income, and picking a base shows its rate. OK
' writes the base id, method and rate into the income object passed to the constructor; Cancel
' writes nothing.
Imports RenbeTix.Support

Partial Public Class frmEmIncModShift
  Inherits System.Windows.Forms.Form

  Private WithEvents erp As System.Windows.Forms.ErrorProvider = New System.Windows.Forms.ErrorProvider

  ''' <summary>
  ''' When False, Display disables the checkbox, labels and OK, and chk_CheckedChanged keeps the
  ''' group disabled, so the dialog only shows the settings.
  ''' </summary>
  Private mb_CanModify As Boolean
  Private mo_EmInc As clsEmInc
  Private mo_EmIncS As clsEmIncArray

  'General Procedures

  Friend Sub New(ByVal ao_EmInc As clsEmInc, ByVal ao_EmIncS As clsEmIncArray, ByVal ab_CanModify As Boolean)

    ' This call is required by the Windows Form Designer.
    MyBase.New()
    InitializeComponent()
    mb_CanModify = ab_CanModify

    ' Add any initialization after the InitializeComponent() call
    mo_EmInc = ao_EmInc
    mo_EmIncS = ao_EmIncS
    ' Display must run after both fields are set, since it reads mo_EmInc and mo_EmIncS.
    Me.Display()
  End Sub

  Private Sub Display()
    Dim lo_EmInc As clsEmInc

    Me.Top = CInt(fMain.Top + 100)
    Me.Left = CInt(fMain.Left + 200)
    Me.txtThisIncome.Text = mo_EmInc.Title

    Me.cbo.DisplayMember = "Display"
    Me.cbo.Items.Clear()
    For Each lo_EmInc In mo_EmIncS
      ' The edited income is left out so it cannot be its own base.
      If lo_EmInc.IdCoInc <> mo_EmInc.IdCoInc Then
        ' The empty cases fall through to the Add below; any other calculation type skips the
        ' income through Continue For.
        Select Case lo_EmInc.Calculation
          Case cEnum.IncCalculation.Calculation_Hourly
          Case cEnum.IncCalculation.Calculation_Piece
          Case cEnum.IncCalculation.Calculation_PieceDay
          Case cEnum.IncCalculation.Calculation_PieceWeek
          Case Else
            Continue For
        End Select
        Me.cbo.Items.Add(New cListItem(lo_EmInc.Title, lo_EmInc.IdCoInc))
      End If
    Next lo_EmInc
    ' With no eligible base income, only Cancel and help stay usable.
    If Me.cbo.Items.Count = 0 Then
      MessageBox.Show("Shift differentials must be based on incomes calculated with hourly or piece rates.  There aren't any such incomes in this case.", "No Base Income", MessageBoxButtons.OK, MessageBoxIcon.Warning)
      Me.chk.Enabled = False
      Me.lbl.Enabled = False
      Me.lblThisIncome.Enabled = False
      Me.txtThisIncome.Enabled = False
      Me.btnOK.Enabled = False
    Else
      ' A nonzero ShiftIdCoInc marks an existing differential; checking the box raises
      ' chk_CheckedChanged, which selects the matching base income.
      If mo_EmInc.ShiftIdCoInc <> 0 Then
        Me.chk.Checked = True
        If mo_EmInc.ShiftMethod = cEnum.ShiftMethod.Multiply Then
          Me.rdoMultiply.Checked = True
          ' The factor keeps up to six decimals (1.5 shows as 1.50, 1.125 as 1.125), while the add
          ' amount below is shown with two.
          Me.txtMultiply.Text = Format(mo_EmInc.ShiftRate, "0.00####")
        Else
          Me.rdoAdd.Checked = True
          Me.txtAdd.Text = Format(mo_EmInc.ShiftRate, "0.00")
        End If
      Else
        Me.chk.Checked = False
      End If

      ' The group box is not set here; chk_CheckedChanged enables it.
      Me.chk.Enabled = mb_CanModify
      Me.lbl.Enabled = mb_CanModify
      Me.lblThisIncome.Enabled = mb_CanModify
      Me.txtThisIncome.Enabled = mb_CanModify
      Me.btnOK.Enabled = mb_CanModify
    End If
  End Sub


  'Event Procedures

  Private Sub cbo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo.SelectedIndexChanged
    Dim lo_EmInc As clsEmInc

    If Me.cbo.SelectedIndex = -1 Then
      Me.txtRate.Text = ""
    Else
      For Each lo_EmInc In mo_EmIncS
        ' The combo item holds only the title and id, so the full income is found again by id to
        ' show its rate.
        If lo_EmInc.IdCoInc = CType(Me.cbo.SelectedItem, cListItem).Id() Then
          Me.txtRate.Text = Format(lo_EmInc.Rate, "0.00####")
        End If
      Next lo_EmInc
    End If
    ' Clears the error that btnOK_Click sets when no base is chosen.
    Me.erp.SetError(Me.cbo, "")
  End Sub

  Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk.CheckedChanged
    Dim lo_Item As cListItem

    Me.grp.Enabled = Me.chk.Checked And mb_CanModify
    If Me.chk.Checked Then
      If Me.cbo.Items.Count > 0 Then
        ' Selects the first item as a default; the loop then selects the stored base if it is
        ' listed, otherwise the first item stays.
        Me.cbo.SelectedIndex = 0
      End If
      For Each lo_Item In Me.cbo.Items
        If lo_Item.Id = mo_EmInc.ShiftIdCoInc Then
          Me.cbo.SelectedItem = lo_Item
          Exit For
        End If
      Next lo_Item
    Else
      ' Clearing the selection raises cbo_SelectedIndexChanged, which blanks txtRate.
      Me.cbo.SelectedIndex = -1
    End If
  End Sub


  Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

    If Me.chk.Checked Then

      ' The form stays open so the user can choose a base.
      If Me.cbo.SelectedIndex = -1 Then
        Me.erp.SetError(Me.cbo, "Select one.")
        MessageBox.Show("You must select a base income", "No Base Income", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Me.cbo.Focus()
      Else
        mo_EmInc.ShiftIdCoInc = CType(Me.cbo.SelectedItem, cListItem).Id()

        If Me.rdoMultiply.Checked Then
          mo_EmInc.ShiftMethod = cEnum.ShiftMethod.Multiply
          ' do not change this or shift incomes will not recalculate!
          ' in program must check: mo_EmInc.ShiftRate = 0 -> shift.rate = 1
          If IsNumeric(Me.txtMultiply.Text) Then
            mo_EmInc.ShiftRate = CType(Me.txtMultiply.Text, Decimal)
          Else
            mo_EmInc.ShiftRate = 0.0D
          End If
        Else
          mo_EmInc.ShiftMethod = cEnum.ShiftMethod.Add
          If IsNumeric(Me.txtAdd.Text) Then
            mo_EmInc.ShiftRate = CType(Me.txtAdd.Text, Decimal)
          Else
            mo_EmInc.ShiftRate = 0.0D
          End If
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
      End If

    Else
      ' Unchecked clears all three shift fields, so a ShiftIdCoInc of 0 again means no
      ' differential, matching the test in Display.
      mo_EmInc.ShiftIdCoInc = 0
      mo_EmInc.ShiftMethod = cEnum.ShiftMethod.Unknown
      mo_EmInc.ShiftRate = 0.0D

      Me.DialogResult = DialogResult.OK
      Me.Close()
    End If

  End Sub


  Private Sub rdoMultiply_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoMultiply.CheckedChanged
    If Me.rdoMultiply.Checked Then
      Me.lblMultiply.Enabled = True
      Me.txtMultiply.Enabled = True
      Me.lblAdd.Enabled = False
      Me.txtAdd.Enabled = False
    Else
      Me.lblMultiply.Enabled = False
      Me.txtMultiply.Enabled = False
      Me.lblAdd.Enabled = True
      Me.txtAdd.Enabled = True
    End If
  End Sub

  Private Sub chk_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbo.KeyPress, rdoAdd.KeyPress, chk.KeyPress, rdoMultiply.KeyPress, txtMultiply.KeyPress, txtAdd.KeyPress
    ' Enter (character 13) moves focus like Tab when the user setting is on; Handled stops the
    ' default Enter handling.
    If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
      SendKeys.Send("{TAB}")
      e.Handled = True
    End If
  End Sub

  Private Sub txtMultiply_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMultiply.Validating
    ' Setting e.Cancel keeps focus in the box until the text is a valid decimal; blank text also
    ' fails.
    If cGen.IsValid(Me.txtMultiply.Text, cEnum.ValidateDataType.IsDecimal, False) = False Then
      e.Cancel = True
      Me.erp.SetError(Me.txtMultiply, "Must be numeric.")
      Dim ls_Msg As String
      If Me.txtMultiply.Text.Trim = "" Then
        ls_Msg = "This entry cannot be left blank."
      Else
        ls_Msg = "This entry must be numeric."
      End If
      MessageBox.Show(ls_Msg, "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    Else
      ' Valid text is reformatted to the same pattern Display uses.
      Me.txtMultiply.Text = Format(CType(Me.txtMultiply.Text, System.Decimal), "0.00####")
    End If
  End Sub

  Private Sub txtAdd_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAdd.Validating
    If cGen.IsValid(Me.txtAdd.Text, cEnum.ValidateDataType.IsDecimal, False) = False Then
      e.Cancel = True
      Me.erp.SetError(Me.txtAdd, "Must be numeric.")
      Dim ls_Msg As String
      If Me.txtAdd.Text.Trim = "" Then
        ls_Msg = "This entry cannot be left blank."
      Else
        ls_Msg = "This entry must be numeric."
      End If
      MessageBox.Show(ls_Msg, "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    Else
      ' The add amount is rounded to two decimals, so 0.756 becomes 0.76.
      Me.txtAdd.Text = Format(CType(Me.txtAdd.Text, System.Decimal), "0.00")
    End If
  End Sub

  Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' No income field has been changed on this path.
    Me.DialogResult = DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub txtAdd_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAdd.TextChanged
    ' Any edit clears the error left by the Validating handler.
    Me.erp.SetError(Me.txtAdd, "")
  End Sub

  Private Sub txtMultiply_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMultiply.TextChanged
    Me.erp.SetError(Me.txtMultiply, "")
  End Sub

  Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    Me.ShowHelp()
  End Sub

  Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
    ' Marking the event handled stops the default help behavior; the button and the help key both
    ' use ShowHelp.
    hlpevent.Handled = True
    Me.ShowHelp()
  End Sub

  Private Sub ShowHelp()
    cGenB.ShowHelpTopic(fMain, "EmIncShift")
  End Sub

End Class
