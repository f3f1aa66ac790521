' Provides a dialog for editing one recipient's tax or deduction record, and can copy chosen
' settings to the same company tax on every other recipient. The constructor stores the caller's
' clsRcTax and the modify flag. Display then builds the calculation list and calls Fill to load
' the current values, and changing the calculation shows or hides the rate/amount box. On OK, Save
' checks the input and writes it into the caller's object without calling that object's Save. Only
' the other recipients' records, loaded fresh by Id, are saved here.
Option Explicit On
Option Strict On

Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGenB

Public Class frmRcTaxMod

  Private mb_CanModify As Boolean

  Private mo_RcTax As clsRcTax
  Private mo_RcTaxAL As ArrayList
  Private me_RcFormType As Form1099Type

  Friend Sub New(ByVal as_RcName As String, ByVal ao_RcTax As clsRcTax, ByVal ao_RcTaxAL As ArrayList, ByVal ae_RcFormType As Form1099Type, ByVal ab_CanModify As Boolean)
    MyBase.New()

    Me.InitializeComponent()

    mb_CanModify = ab_CanModify
    ' Without modify rights the values are still shown, but OK stays disabled, so Save can never
    ' run.
    Me.btnOK.Enabled = ab_CanModify
    mo_RcTax = ao_RcTax
    me_RcFormType = ae_RcFormType
    mo_RcTaxAL = ao_RcTaxAL

    Me.txtRecipient.Text = as_RcName

    Me.Display()
  End Sub

  Private Sub Display()

    'set the position of the form
    Me.Top = modMain.fMain.Top + 100
    Me.Left = modMain.fMain.Left + 100
    ' 192 is the collapsed height. chkAdvanced_CheckedChanged grows the form to 350 or 428 and
    ' restores 192.
    Me.Size = New Size(432, 192)

    'populate the calculation list
    With Me.cboCalculation
      .DisplayMember = "Display"
      ' OPA and ToBox9 are offered only for basic-rent forms. Other forms get Percentage, Amount,
      ' ToBox10 and Pct.
      If Me.me_RcFormType = Form1099Type.RB_BasicRent Then
        .Items.Add(New cListItem(TaxCalculationAsString(TaxCalculation.OPA), TaxCalculation.OPA))
        .Items.Add(New cListItem(TaxCalculationAsString(TaxCalculation.ToBox9), TaxCalculation.ToBox9))
      End If
      .Items.Add(New cListItem(TaxCalculationAsString(TaxCalculation.Percentage), TaxCalculation.Percentage))
      .Items.Add(New cListItem(TaxCalculationAsString(TaxCalculation.Amount), TaxCalculation.Amount))
      .Items.Add(New cListItem(TaxCalculationAsString(TaxCalculation.ToBox10), TaxCalculation.ToBox10))
      .Items.Add(New cListItem(TaxCalculationAsString(TaxCalculation.Pct), TaxCalculation.Pct))
    End With

    If Me.mo_RcTax.TaxDed = TaxDed.Tax Then
      Me.Text = " Modify Tax"
      Me.lblTitle.Text = "Tax:"
    Else
      Me.Text = " Modify Deduction"
      Me.lblTitle.Text = "Deduction:"
    End If

    Me.txtTitle.Text = Me.mo_RcTax.Title

    Me.Fill()
  End Sub

  Private Sub Fill()
    'find the current calculation in the list
    For lc_Ctr As Integer = 0 To Me.cboCalculation.Items.Count - 1
      ' Matches the list item's Id against the stored calculation. Setting SelectedIndex raises
      ' SelectedIndexChanged, which sets the rate label and visibility.
      If CType(Me.cboCalculation.Items.Item(lc_Ctr), cListItem).Id = Me.mo_RcTax.Calculation Then
        Me.cboCalculation.SelectedIndex = lc_Ctr
        Exit For
      End If
    Next
    'not in the list, add it
    If Me.cboCalculation.SelectedIndex = -1 Then
      ' A stored calculation not offered for this form type, such as OPA on a non-basic-rent form,
      ' is appended. The combo then always has a selection, which Save's cast of SelectedItem
      ' depends on.
      Me.cboCalculation.Items.Add(New cListItem(TaxCalculationAsString(Me.mo_RcTax.Calculation), Me.mo_RcTax.Calculation))
      Me.cboCalculation.SelectedIndex = Me.cboCalculation.Items.Count - 1
    End If

    ' One text box serves both Rate and Basis. A rate of 0.0725 shows as "0.0725" and 5 shows as
    ' "5.00", while a basis of 12.5 shows as "12.50".
    Select Case Me.mo_RcTax.Calculation
      Case TaxCalculation.Percentage, TaxCalculation.Pct
        Me.txtRate.Text = Format(Me.mo_RcTax.Rate, "0.00####")
      Case Else
        Me.txtRate.Text = Format(Me.mo_RcTax.Basis, "0.00")
    End Select

    Me.chkCutoff.Checked = Me.mo_RcTax.UseCutoff
    Me.txtCutoff.Text = Format(Me.mo_RcTax.Cutoff, "0.00")
    Me.chkCarryForward.Checked = Me.mo_RcTax.CarryForward

  End Sub

  Private Sub cboCalculation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCalculation.SelectedIndexChanged
    Select Case CType(Me.cboCalculation.SelectedItem, cListItem).Id
      Case TaxCalculation.Percentage, TaxCalculation.Pct
        Me.lblRate.Text = "Rate:"
        Me.lblRate.Visible = True
        Me.txtRate.Visible = True
      Case TaxCalculation.OPA, TaxCalculation.ToBox9
        Me.lblRate.Visible = False
        Me.txtRate.Visible = False
      Case Else
        Me.lblRate.Text = "Amount:"
        Me.lblRate.Visible = True
        Me.txtRate.Visible = True
    End Select
  End Sub

  Private Sub chkAdvanced_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAdvanced.CheckedChanged
    If Me.chkAdvanced.Checked Then
      Me.chkAdvanced.Text = "Advanced <<"
      Me.grpApply.Visible = True
      ' For a tax the cutoff group stays hidden and the apply group moves into its place, so the
      ' form needs less height.
      If Me.mo_RcTax.TaxDed = TaxDed.Tax Then
        Me.grpCutoff.Visible = False
      Else
        Me.grpCutoff.Visible = True
      End If
      If Me.mo_RcTax.TaxDed = TaxDed.Tax Then
        Me.grpApply.Location = Me.grpCutoff.Location
        Me.Size = New Size(432, 350)
      Else
        Me.Size = New Size(432, 428)
      End If
    Else
      Me.chkAdvanced.Text = "Advanced >>"
      Me.grpCutoff.Visible = False
      Me.grpApply.Visible = False
      Me.Size = New Size(432, 192)
    End If
  End Sub

  Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
    If Me.Save Then
      Me.DialogResult = DialogResult.OK
      Me.Close()
    End If
  End Sub

  Private Function Save() As Boolean

    ' The check applies even when the box is hidden for OPA or ToBox9. Fill put the basis there,
    ' so it passes unless the user cleared it first.
    If Not IsNumeric(Me.txtRate.Text) Then
      MessageBox.Show("Please enter a number.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
      Me.txtRate.Focus()
      Return False
    End If

    Me.mo_RcTax.Calculation = CType(CType(Me.cboCalculation.SelectedItem, cListItem).Id, TaxCalculation)

    ' Only one of Rate or Basis is updated, and the other keeps its previous value.
    Select Case Me.mo_RcTax.Calculation
      Case TaxCalculation.Percentage, TaxCalculation.Pct
        Me.mo_RcTax.Rate = CDec(Me.txtRate.Text)
      Case Else
        Me.mo_RcTax.Basis = CDec(Me.txtRate.Text)
    End Select
    Me.mo_RcTax.UseCutoff = Me.chkCutoff.Checked
    ' A blank or non-numeric cutoff is stored as 0 rather than rejected.
    If IsNumeric(Me.txtCutoff.Text) Then
      Me.mo_RcTax.Cutoff = CDec(Me.txtCutoff.Text)
    Else
      Me.mo_RcTax.Cutoff = 0
    End If
    Me.mo_RcTax.CarryForward = Me.chkCarryForward.Checked

    'If we are modifying for all recipients
    If Me.rdoAll.Checked Then

      Cursor.Current = Cursors.WaitCursor


      ' put a query together to get the IDs
      Dim lo_Cmd As New OleDb.OleDbCommand
      lo_Cmd.Connection = modMain.go_Company.Connection
      ' Picks every aRcTax row for the same company tax that belongs to a different recipient. The
      ' recipient being edited is excluded because its values are already in mo_RcTax.
      lo_Cmd.CommandText = "SELECT Id FROM aRcTax WHERE IdCoTax = " & CStr(Me.mo_RcTax.IdCoTax) & " AND IdRc <> " & CStr(Me.mo_RcTax.IdRc)
      Dim lo_Da As New OleDb.OleDbDataAdapter
      lo_Da.SelectCommand = lo_Cmd
      Dim lo_Dt As New DataTable
      lo_Da.Fill(lo_Dt)

      Dim lo_Row As DataRow
      Dim lo_RcTax As clsRcTax
      For Each lo_Row In lo_Dt.Rows
        ' Each record is loaded by Id, and only the groups ticked in the apply section overwrite
        ' its values.
        lo_RcTax = New clsRcTax(CInt(lo_Row("Id")))

        If Me.chkAllCalculation.Checked Then
          lo_RcTax.Calculation = Me.mo_RcTax.Calculation
        End If

        If Me.chkAllRate.Checked Then
          ' Rate and Basis are copied together, whatever calculation the target record uses.
          lo_RcTax.Rate = Me.mo_RcTax.Rate
          lo_RcTax.Basis = Me.mo_RcTax.Basis
        End If

        If Me.chkAllCutoff.Checked Then
          lo_RcTax.UseCutoff = Me.mo_RcTax.UseCutoff
          lo_RcTax.Cutoff = Me.mo_RcTax.Cutoff
          lo_RcTax.CarryForward = Me.mo_RcTax.CarryForward
        End If

        lo_RcTax.Save()

      Next lo_Row

    End If

    ' Runs whether or not the all-recipients branch ran.
    Cursor.Current = Cursors.Default

    Return True


  End Function

  Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' Closes without writing to mo_RcTax, since only Save changes it.
    Me.Close()
  End Sub

  Private Sub rdoAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoAll.CheckedChanged
    ' The per-field apply boxes can be used only while the all-recipients option is selected.
    Me.chkAllCalculation.Enabled = Me.rdoAll.Checked
    Me.chkAllRate.Enabled = Me.rdoAll.Checked
    Me.chkAllCutoff.Enabled = Me.rdoAll.Checked
  End Sub

  Private Sub chkCutoff_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCutoff.CheckedChanged
    ' The cutoff amount and carry-forward can be edited only while the cutoff is turned on.
    Me.lblCutoff.Enabled = Me.chkCutoff.Checked
    Me.txtCutoff.Enabled = Me.chkCutoff.Checked
    Me.chkCarryForward.Enabled = Me.chkCutoff.Checked
  End Sub

  Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub

  Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    ' Marking the event handled stops the default help handling after the topic is shown.
    hlpevent.Handled = True
    ShowHelp()
  End Sub

  Private Sub ShowHelp()

    ' Taxes and deductions open different help topics. Any other TaxDed value shows nothing.
    Select Case Me.mo_RcTax.TaxDed
      Case TaxDed.Tax
        ShowHelpTopic(modMain.fMain, "RcTaxMod")
      Case TaxDed.Ded
        ShowHelpTopic(modMain.fMain, "RcDedMod")
    End Select

  End Sub


End Class
