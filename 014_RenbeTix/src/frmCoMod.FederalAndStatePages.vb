' Provides the Federal and State pages of the company settings form. On the Federal page, edits to
' the type, round and EIN controls set mb_DirtyFederal. The EIN box is checked as an SSN or an EIN
' depending on mb_FederalAdvUseSSAN. SaveFederal writes the settings, retitles the deposit record,
' sets the SST/MED payer and clears the flag. On the State page, FillState loads the combo and
' lays out the grid. Each combo selection first calls SaveState for the state shown so far, then
' loads the new one into mo_CoState, the labels, the text boxes and grdState, and edits set
' mb_DirtyState. The add and remove buttons change the state's tax records and refill the combo.
Imports System.ComponentModel
Imports System.Data.Oledb
Imports RenbeTix.Controls
Imports RenbeTix.Support

Partial Public Class frmCoMod
  Inherits System.Windows.Forms.Form

#Region " Federal Load Code "

#Region " Federal Events "

  ''' <summary>
  ''' Shared by the type combo and the round checkbox, so either change marks the Federal page
  ''' dirty. Reading the type requires a selected item, because Id is read from the selected
  ''' cListItem.
  ''' </summary>
  Private Sub FederalChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFederalType.SelectedIndexChanged, chkFederalRound.CheckedChanged
    Dim c As cEnumB.CoType

    c = CType(CType(cboFederalType.SelectedItem, cListItem).Id, cEnumB.CoType)
    If c = cEnumB.CoType.ScheduleH Then
      grpFederal.Visible = True
    Else
      ' Types other than Schedule H hide the payer choice: the employee's SST and MED are
      ' withheld from the employee, and SaveFederal sets the employee as their payer.
      grpFederal.Visible = False
      rdoFederalEmPays.Checked = True
    End If

    mb_DirtyFederal = True
  End Sub

  ''' <summary>
  ''' Clears any error left by an earlier failed validation as soon as the text changes. The
  ''' formatting done in FederalEIN_Validator also raises this event.
  ''' </summary>
  Private Sub FederalEINChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFederalEIN.TextChanged
    erp.SetError(txtFederalEIN, "")
    mb_DirtyFederal = True
  End Sub

  Private Sub rdoFederalEmPays_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoFederalEmPays.CheckedChanged
    mb_DirtyFederal = True
  End Sub

  Private Sub txtFederalEIN_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtFederalEIN.Validating
    ' When mb_ValidationOn is False, the text is left unformatted and unchecked.
    If mb_ValidationOn Then
      FederalEIN_Validator(e)
    End If
  End Sub

  ''' <summary>
  ''' Formats the text first and then validates the formatted text. mb_FederalAdvUseSSAN, which
  ''' SaveFederal stores as "Use SSAN", chooses the SSN rules or the EIN rules. Setting e.Cancel
  ''' keeps focus in the box until the value passes.
  ''' </summary>
  Private Sub FederalEIN_Validator(ByVal e As System.ComponentModel.CancelEventArgs)

    If mb_FederalAdvUseSSAN Then
      txtFederalEIN.Text = cGen.FormatString(txtFederalEIN.Text, cEnum.ValidateDataType.SocSecNum, False)
      If Not cGen.IsValid(txtFederalEIN.Text, cEnum.ValidateDataType.SocSecNum, True) Then
        e.Cancel = True
        erp.SetError(txtFederalEIN, "Invalid Social Security Number")
        MessageBox.Show("The social security number is not valid.", _
          "Invalid Social Security Number", MessageBoxButtons.OK, MessageBoxIcon.Warning)
      End If
    Else
      txtFederalEIN.Text = cGen.FormatString(txtFederalEIN.Text, cEnum.ValidateDataType.EIN, False)
      If Not cGen.IsValid(txtFederalEIN.Text, cEnum.ValidateDataType.EIN, True) Then
        e.Cancel = True
        erp.SetError(txtFederalEIN, "Invalid Federal EIN")
        MessageBox.Show("The federal employer identification number is not valid.", _
          "Invalid Federal EIN", MessageBoxButtons.OK, MessageBoxIcon.Warning)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Saves every Federal setting and its dependent records, then marks the page clean.
  ''' </summary>
  Private Sub SaveFederal()
    Dim at_Type As cEnumB.CoType
    Dim al_Id As Integer
    Dim lo_CoDpo As clsCoDpo
    Dim lo_CoDed As clsCoDed

    at_Type = CType(CType(cboFederalType.SelectedItem, cListItem).Id, cEnumB.CoType)
    ' Settings are stored as strings: the company type as its numeric enum value, and the round
    ' flag and the SSAN flag as "True" or "False".
    go_Company.SaveSetting("Federal", "Company Type", CStr(at_Type))
    go_Company.SaveSetting("Federal", "EIN", txtFederalEIN.Text)
    go_Company.SaveSetting("Federal", "Round", CStr(chkFederalRound.Checked))
    go_Company.SaveSetting("Federal", "Use SSAN", CStr(mb_FederalAdvUseSSAN))

    ' The deposit record anchored on Amt with "**" is the one whose title follows the company
    ' type. A type outside the four cases leaves the title unchanged, because the Select has no
    ' Case Else.
    al_Id = clsCoDpo.GetId(cEnum.DpoAnchor.Amt, "**")
    lo_CoDpo = New clsCoDpo(al_Id)
    Select Case at_Type
      Case cEnumB.CoType.Type941
        lo_CoDpo.Title = "Form 941 Taxes"
      Case cEnumB.CoType.Type943
        lo_CoDpo.Title = "Form 943 Taxes"
      Case cEnumB.CoType.ScheduleH
        lo_CoDpo.Title = "Schedule H Taxes"
      Case cEnumB.CoType.Type944
        lo_CoDpo.Title = "Form 944 Taxes"
    End Select
    lo_CoDpo.Save()

    ' Household Payer is stored as 1 when the employee's SST and MED are withheld from the
    ' employee and 2 when the company pays them. The SST and MED deductions receive the matching
    ' payer.
    If rdoFederalEmPays.Checked Then
      go_Company.SaveSetting("Federal", "Household Payer", CStr(1))
      lo_CoDed = New clsCoDed(clsCoDed.GetId(cEnum.DedAnchor.EE_SST, "**"))
      lo_CoDed.Payer = cEnum.DedPayer.Employee
      lo_CoDed.Save()
      lo_CoDed = New clsCoDed(clsCoDed.GetId(cEnum.DedAnchor.EE_MED, "**"))
      lo_CoDed.Payer = cEnum.DedPayer.Employee
      lo_CoDed.Save()
    Else
      go_Company.SaveSetting("Federal", "Household Payer", CStr(2))
      lo_CoDed = New clsCoDed(clsCoDed.GetId(cEnum.DedAnchor.EE_SST, "**"))
      lo_CoDed.Payer = cEnum.DedPayer.Employer
      lo_CoDed.Save()
      lo_CoDed = New clsCoDed(clsCoDed.GetId(cEnum.DedAnchor.EE_MED, "**"))
      lo_CoDed.Payer = cEnum.DedPayer.Employer
      lo_CoDed.Save()
    End If

    ' Cleared only after all settings and records above are written, so a failure part way leaves
    ' the page dirty.
    mb_DirtyFederal = False

    ' Called last, after every setting and record has been saved.
    clsPMain.Init()
  End Sub

  Private Sub cboFederalType_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFederalEIN.KeyPress, cboFederalType.KeyPress, chkFederalRound.KeyPress
    ' Enter (character code 13) becomes a Tab when the user's TabOnEnter setting is on. Marking
    ' the key handled stops the Enter from reaching the control itself.
    If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
      SendKeys.Send("{TAB}")
      e.Handled = True
    End If
  End Sub

#End Region

#End Region

#Region " State Load Code "

  ''' <summary>
  ''' Runs its body only while mb_FilledState is False.
  ''' </summary>
  Private Sub FillState()

    ' Fill the state combo and set up the grid columns.
    If Not mb_FilledState Then
      FillStateCombo()
      If cboState.Items.Count > 0 Then
        ' Selecting the first state fires cboState_SelectedIndexChanged, which loads that state's
        ' rows before the column layout below is applied.
        cboState.SelectedIndex = 0
      End If

      ' The widths add up to 492 (176 + 4 × 60 + 76). ColumnCalc runs after the widths are set,
      ' and Refresh runs last.
      grdState.Column(0).Width = 176
      grdState.Column(0).Alignment = System.Drawing.ContentAlignment.MiddleLeft
      grdState.Column(0).Text = "Tax"
      grdState.Column(1).Width = 60
      grdState.Column(1).Alignment = System.Drawing.ContentAlignment.MiddleRight
      grdState.Column(1).Text = "1 Qtr Rate"
      grdState.Column(2).Width = 60
      grdState.Column(2).Alignment = System.Drawing.ContentAlignment.MiddleRight
      grdState.Column(2).Text = "2 Qtr Rate"
      grdState.Column(3).Width = 60
      grdState.Column(3).Alignment = System.Drawing.ContentAlignment.MiddleRight
      grdState.Column(3).Text = "3 Qtr Rate"
      grdState.Column(4).Width = 60
      grdState.Column(4).Alignment = System.Drawing.ContentAlignment.MiddleRight
      grdState.Column(4).Text = "4 Qtr Rate"
      grdState.Column(5).Width = 76
      grdState.Column(5).Alignment = System.Drawing.ContentAlignment.MiddleRight
      grdState.Column(5).Text = "Wagebase"
      grdState.ColumnCalc()
      grdState.Refresh()

    End If

  End Sub

  ''' <summary>
  ''' Rebuilds the state combo from aCoState and enables or disables the State page controls.
  ''' </summary>
  Private Sub FillStateCombo()
    Dim lc_Command As OleDbCommand
    Dim lo_DataReader As OleDbDataReader

    Dim ls_State As String

    ls_State = "SELECT Id, Abbreviation FROM aCoState"
    lc_Command = New OleDbCommand(ls_State, go_Company.Connection)
    ' Reads on the shared company connection. The reader is closed before anything else uses that
    ' connection.
    lo_DataReader = lc_Command.ExecuteReader
    cboState.DisplayMember = "Display"

    cboState.Items.Clear()
    While lo_DataReader.Read
      ' An abbreviation for which StateName returns "" is skipped, so such a row never appears in
      ' the combo.
      ls_State = cGenB.StateName(CStr(lo_DataReader("Abbreviation")))
      If ls_State <> "" Then
        cboState.Items.Add(New cListItem(ls_State, CInt(lo_DataReader("Id"))))
      End If
    End While
    lo_DataReader.Close()

    ' With at least one state, editing follows mb_CanModify. With none, every State control is
    ' disabled whatever that flag says.
    If cboState.Items.Count > 0 Then
      btnStateRemove.Enabled = mb_CanModify
      cboState.Enabled = mb_CanModify
      txtStateUI.Enabled = mb_CanModify
      txtStateWH.Enabled = mb_CanModify
      grdState.Enabled = mb_CanModify
      chkState.Enabled = mb_CanModify
    Else
      btnStateRemove.Enabled = False
      cboState.Enabled = False
      txtStateUI.Enabled = False
      txtStateWH.Enabled = False
      grdState.Enabled = False
      chkState.Enabled = False
    End If

  End Sub

  ''' <summary>
  ''' Asks for a state, refuses one the company already has, then adds the state and its taxes and
  ''' selects it.
  ''' </summary>
  Private Sub btnStateAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStateAdd.Click
    Dim lo_Point As Point
    Dim lo_StateSelect As frmStateSel
    Dim ls_State As String
    Dim ls_Abbr As String
    Dim ll_Loop As Integer

    Dim lo_CheckCon As OleDbConnection

    ' The selection dialog opens 150 pixels right of and 200 pixels below the main form's corner.
    lo_Point = New Point(0, 0)
    lo_Point.X = fMain.Location.X + 150
    lo_Point.Y = fMain.Location.Y + 200

    lo_StateSelect = New frmStateSel(lo_Point)
    ls_State = lo_StateSelect.GetState(cEnumB.StateSet.Company_Level)

    ' Processes pending window messages after the dialog closes and before the database work
    ' starts.
    System.Windows.Forms.Application.DoEvents()

    If ls_State = "CANCEL" Then Exit Sub

    ' The dialog returns "CANCEL" or a string whose first two characters are the abbreviation and
    ' whose text from index 3 is the display name. For a result "AB Name", ls_Abbr is "AB" and the
    ' combo match below compares "Name".
    ls_Abbr = ls_State.Substring(0, 2)
    lo_CheckCon = go_Company.Connection
    If clsCoState.Check(ls_Abbr, lo_CheckCon) Then
      MessageBox.Show("State is already in this company's list of taxation states.", _
      "State Already in List", MessageBoxButtons.OK, MessageBoxIcon.Information)
      Exit Sub
    End If

    ' The state row is added before its taxes, and both are added before the combo is refilled, so
    ' the new state is in the list.
    go_Company.AddState(ls_State.Substring(0, 2))
    Database.cDbCompany.AddStateTaxes(go_Company.Connection, ls_Abbr)

    ' load the new state properties
    Call FillStateCombo()

    ' Matches on display text, because the combo holds the names made by StateName. Setting
    ' SelectedIndex fires the selection handler, which saves the previous state and loads this
    ' one.
    For ll_Loop = 0 To cboState.Items.Count - 1
      If CType(cboState.Items(ll_Loop), cListItem).Display = ls_State.Substring(3) Then
        cboState.SelectedIndex = ll_Loop
        txtStateUI.Focus()
        Exit For
      End If
    Next
  End Sub

  ''' <summary>
  ''' Removes the selected state only if no blocking reference exists. Tax and deposit rows that
  ''' inactive records still use are marked inactive rather than deleted.
  ''' </summary>
  Private Sub btnStateRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStateRemove.Click
    Dim ls_Msg As String

    Dim lc_Command As OleDbCommand
    Dim ll_CoSt_aCoDed As Integer
    Dim ll_CoRc_aRcTax As Integer
    Dim ll_CoQu_aPaTax As Integer
    Dim ll_CoQu_aCoDed As Integer
    Dim ll_CoQu_aPyDed As Integer
    Dim ll_CoPyDx_APyDed As Integer
    Dim ll_CoRcDx_ARcTax As Integer

    ' Needs a selected state. mo_CoState is replaced here, so it now points at the state being
    ' removed.
    mo_CoState = New clsCoState(CType(cboState.SelectedItem, cListItem).Id)

    ' check for this state in Payroll

    lc_Command = New OleDbCommand
    lc_Command.Connection = go_Company.Connection
    ' The one parameter serves every query below, since each has a single ? placeholder. OleDb
    ' binds parameters by position, so its name does not matter.
    lc_Command.Parameters.AddWithValue("@TaxState", mo_CoState.Abbreviation)

    ' Check if state taxes exist in employee setup records
    lc_Command.CommandText = "SELECT COUNT(*) AS Total " & _
      "FROM aCoDed INNER JOIN aEmDed ON aCoDed.Id = aEmDed.IdCoDed " & _
      "WHERE aCoDed.TaxState = ?"
    ll_CoSt_aCoDed = CInt(lc_Command.ExecuteScalar())

    ' Check if state taxes exist in active employee payroll records
    lc_Command.CommandText = "SELECT COUNT(*) AS Total " & _
      "FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy " & _
      "WHERE aCoDed.TaxState = ? " & _
      "AND aPy.Status = " & CStr(cEnumB.RcPaStatus.Active)
    ll_CoQu_aPyDed = CInt(lc_Command.ExecuteScalar())

    ' Check if state taxes exist in inactive employee payroll records
    lc_Command.CommandText = "SELECT COUNT(*) AS Total " & _
      "FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy " & _
      "WHERE aCoDed.TaxState = ? " & _
      "AND aPy.Status = " & CStr(cEnumB.RcPaStatus.Inactive)
    ll_CoPyDx_APyDed = CInt(lc_Command.ExecuteScalar())

    '  Check if state taxes exist in recipient setup records

    lc_Command.CommandText = "SELECT COUNT(*) AS Total " & _
      "FROM aCoTax INNER JOIN aRcTax ON aCoTax.Id = aRcTax.IdCoTax " & _
      "WHERE aCoTax.TaxState = ?"
    ll_CoRc_aRcTax = CInt(lc_Command.ExecuteScalar())

    ' Check if state taxes exist in active Form 1099 payroll records
    lc_Command.CommandText = "SELECT COUNT(*) AS Total " & _
      "FROM aPa INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) ON aPa.Id = aPaTax.IdPa " & _
      "WHERE aCoTax.TaxState = ? " & _
      "AND aPa.Status = " & CStr(cEnumB.RcPaStatus.Active)
    ll_CoQu_aPaTax = CInt(lc_Command.ExecuteScalar())

    ' Check if state taxes exist in inactive Form 1099 payroll records
    lc_Command.CommandText = "SELECT COUNT(*) AS Total " & _
      "FROM aPa INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) ON aPa.Id = aPaTax.IdPa " & _
      "WHERE aCoTax.TaxState = ? " & _
      "AND aPa.Status = " & CStr(cEnumB.RcPaStatus.Inactive)
    ll_CoRcDx_ARcTax = CInt(lc_Command.ExecuteScalar())

    ' *************************************************************************************************
    ' Check if state taxes exist in active pending deposits
    lc_Command.CommandText = "SELECT COUNT(*) AS Total " & _
      "FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
      "WHERE aCoDpo.TaxState = ? " & _
      "AND aPmt.Status = " & CStr(cEnumB.PmtDpoStatus.Active)
    ' Despite its name, ll_CoQu_aCoDed holds the count of active pending deposits.
    ll_CoQu_aCoDed = CInt(lc_Command.ExecuteScalar())

    ' *************************************************************************************************
    ' Now do action on these conditions
    ' *************************************************************************************************

    If ll_CoSt_aCoDed > 0 Then
      ls_Msg = "You cannot delete " & cGenB.StateName(mo_CoState.Abbreviation) & _
        " because taxes associated with this state are present in at least one employee setup."
      MessageBox.Show(ls_Msg, "Delete State", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    ElseIf ll_CoQu_aPyDed > 0 Then
      ls_Msg = "You cannot delete " & cGenB.StateName(mo_CoState.Abbreviation) & _
        " because taxes associated with this state are present in active payroll records."
      MessageBox.Show(ls_Msg, "Delete State", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    ElseIf ll_CoRc_aRcTax > 0 Then
      ls_Msg = "You cannot delete " & cGenB.StateName(mo_CoState.Abbreviation) & _
        " because taxes associated with this state are present in at least one recipient setup."
      MessageBox.Show(ls_Msg, "Delete State", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    ElseIf ll_CoQu_aPaTax > 0 Then
      ls_Msg = "You cannot delete " & cGenB.StateName(mo_CoState.Abbreviation) & _
        " because taxes associated with this state are present in active Form 1099 payroll records."
      MessageBox.Show(ls_Msg, "Delete State", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    ElseIf ll_CoQu_aCoDed > 0 Then
      ls_Msg = "You cannot delete " & cGenB.StateName(mo_CoState.Abbreviation) & _
        " because you have entered tax deposits associated with at least one of the taxes of this state."
      MessageBox.Show(ls_Msg, "Delete State", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    Else
      ' Deduction rows are deleted only when no inactive payroll record joins to them. Otherwise
      ' they are set Inactive, so those records still find their aCoDed rows.
      If ll_CoPyDx_APyDed = 0 Then
        lc_Command.CommandText = "DELETE FROM aCoDed WHERE TaxState = ?"
      Else
        lc_Command.CommandText = "UPDATE aCoDed " & _
          "SET Status = " & cEnumB.RcPaStatus.Inactive & " WHERE TaxState = ?"
      End If
      lc_Command.ExecuteNonQuery()

      ' The same rule for recipient taxes, driven by the inactive Form 1099 count.
      If ll_CoRcDx_ARcTax = 0 Then
        lc_Command.CommandText = "DELETE FROM aCoTax WHERE TaxState = ?"
      Else
        lc_Command.CommandText = "UPDATE aCoTax " & _
          "SET Status = " & cEnumB.RcPaStatus.Inactive & " WHERE TaxState = ?"
      End If
      lc_Command.ExecuteNonQuery()

      ' Quarterly deposit records follow the payroll count, and annual ones follow the Form 1099
      ' count. Example: with 3 inactive payroll rows and 0 inactive 1099 rows, the aCoDed rows and
      ' quarterly deposits become Inactive, while the aCoTax rows and annual deposits are deleted.
      If ll_CoPyDx_APyDed = 0 Then
        lc_Command.CommandText = "DELETE FROM aCoDpo " & _
          "WHERE TaxState = ? AND ProgramMode = " & CStr(cEnumB.PayProgramMode.Quarterly)
      Else
        lc_Command.CommandText = "UPDATE aCoDpo " & _
          "SET Status = " & cEnumB.RcPaStatus.Inactive & _
          " WHERE TaxState = ? AND ProgramMode = " & CStr(cEnumB.PayProgramMode.Quarterly)
      End If
      lc_Command.ExecuteNonQuery()

      If ll_CoRcDx_ARcTax = 0 Then
        lc_Command.CommandText = "DELETE FROM aCoDpo " & _
          "WHERE TaxState = ? AND ProgramMode = " & CStr(cEnumB.PayProgramMode.Annual)
      Else
        lc_Command.CommandText = "UPDATE aCoDpo " & _
          "SET Status = " & cEnumB.RcPaStatus.Inactive & _
          " WHERE TaxState = ? AND ProgramMode = " & CStr(cEnumB.PayProgramMode.Annual)
      End If
      lc_Command.ExecuteNonQuery()

      mo_CoState.Delete()

      ' Cleared before the combo is refilled, since selecting index 0 fires SaveState while
      ' mo_CoState still holds the removed state.
      mo_CoState.Abbreviation = ""
      grdState.Clear()
      FillStateCombo()
      If cboState.Items.Count > 0 Then
        cboState.SelectedIndex = 0
      End If
    End If
  End Sub

  Private Sub btnStateAdditional_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStateAdditional.Click
    Dim lo_CoStateAdditional As frmCoModStateAdditional

    ' Opens for the state in mo_CoState. The button is enabled only for CA, IL, LA, NJ, OH, SC and
    ' TX.
    lo_CoStateAdditional = New frmCoModStateAdditional(mo_CoState.Abbreviation)
    lo_CoStateAdditional.ShowDialog()
  End Sub

  ''' <summary>
  ''' On OK, copies the three rates from the Texas calculator into all four quarter cells of the
  ''' matching grid rows.
  ''' </summary>
  Private Sub btnState_TX_UICalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnState_TX_UICalc.Click
    Dim lo_UICalc As New frmCoModState_TX_UICalc()

    If lo_UICalc.ShowDialog() = DialogResult.OK Then
      Dim ll_Loop As Integer
      Dim ll_ETAId As Integer
      ' The rows are found by the Id of the TX deductions anchored on ER_SUI, TX_ETA and TX_UIO. A
      ' row whose Id matches none of them is left unchanged.
      Dim ll_UIId As Integer = clsCoDed.GetId(cEnum.DedAnchor.ER_SUI, "TX")
      ll_ETAId = clsCoDed.GetId(cEnum.DedAnchor.TX_ETA, "TX")
      Dim ll_UIOId As Integer = clsCoDed.GetId(cEnum.DedAnchor.TX_UIO, "TX")
      Dim ls_Rate As String

      For ll_Loop = 0 To grdState.Rows - 1
        If grdState.Row(ll_Loop).Id = ll_UIId Then
          ' Only the percent sign is stripped: "2.7%" becomes "2.7". The text is not reformatted
          ' to 0.00#### as EditComplete would do.
          ls_Rate = lo_UICalc.txtUIRate.Text.Replace("%", "")
          grdState.Row(ll_Loop).Cell(1).Text = ls_Rate
          grdState.Row(ll_Loop).Cell(2).Text = ls_Rate
          grdState.Row(ll_Loop).Cell(3).Text = ls_Rate
          grdState.Row(ll_Loop).Cell(4).Text = ls_Rate
        End If
        If grdState.Row(ll_Loop).Id = ll_ETAId Then
          ls_Rate = lo_UICalc.txtETARate.Text.Replace("%", "")
          grdState.Row(ll_Loop).Cell(1).Text = ls_Rate
          grdState.Row(ll_Loop).Cell(2).Text = ls_Rate
          grdState.Row(ll_Loop).Cell(3).Text = ls_Rate
          grdState.Row(ll_Loop).Cell(4).Text = ls_Rate
        End If
        If grdState.Row(ll_Loop).Id = ll_UIOId Then
          ls_Rate = lo_UICalc.txtUIORate.Text.Replace("%", "")
          grdState.Row(ll_Loop).Cell(1).Text = ls_Rate
          grdState.Row(ll_Loop).Cell(2).Text = ls_Rate
          grdState.Row(ll_Loop).Cell(3).Text = ls_Rate
          grdState.Row(ll_Loop).Cell(4).Text = ls_Rate
        End If
      Next
    End If

  End Sub

  Private Sub cboState_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboState.SelectedIndexChanged
    Dim lc_Command As OleDbCommand
    Dim lo_DataReader As OleDbDataReader = Nothing

    Dim ls_WageBase As String
    Dim ll_Row As Integer

    ' Must come before mo_CoState is replaced, so the edits go to the state that was shown.
    SaveState()

    mo_CoState = New clsCoState(CType(cboState.SelectedItem, cListItem).Id)
    ' Washington uses its own account labels. Texas alone shows the UI calculator and hides the
    ' round checkbox. The listed states, plus TX, enable the additional-settings button.
    Select Case mo_CoState.Abbreviation
      Case "WA"
        lblStateWH.Text = "UBI Number:"
        lblStateUI.Text = "ES Reference Number"
        btnStateAdditional.Enabled = False
        btnState_TX_UICalc.Visible = False
        chkState.Visible = True

      Case "CA", "IL", "LA", "NJ", "OH", "SC"
        lblStateWH.Text = "Income Tax Account Number:"
        lblStateUI.Text = "Unemployment Insurance Account Number:"
        btnStateAdditional.Enabled = True
        btnState_TX_UICalc.Visible = False
        chkState.Visible = True

      Case "TX"
        lblStateWH.Text = "Income Tax Account Number:"
        lblStateUI.Text = "Unemployment Insurance Account Number:"
        btnStateAdditional.Enabled = True
        btnState_TX_UICalc.Visible = True
        chkState.Visible = False

      Case Else
        lblStateWH.Text = "Income Tax Account Number:"
        lblStateUI.Text = "Unemployment Insurance Account Number:"
        btnStateAdditional.Enabled = False
        btnState_TX_UICalc.Visible = False
        chkState.Visible = True
    End Select

    txtStateWH.Text = mo_CoState.AccountWH
    txtStateUI.Text = mo_CoState.AccountUI
    chkState.Checked = mo_CoState.Round

    grdState.Clear()

    Try
      lc_Command = New OleDbCommand
      lc_Command.Connection = go_Company.Connection
      ' Only active taxes flagged for state setup are loaded, in list-position order.
      lc_Command.CommandText = "SELECT Id, Title, Rate0, Rate1, Rate2, Rate3, Wagebase FROM aCoDed " & _
        "WHERE TaxState = ? AND Status = " & CStr(cEnumB.RcPaStatus.Active) & _
        " AND StateSetup <> 0 " & _
        "ORDER BY ListPosition"
      lc_Command.Parameters.AddWithValue("@TaxState", mo_CoState.Abbreviation)

      lo_DataReader = lc_Command.ExecuteReader

      ll_Row = -1
      While lo_DataReader.Read
        ll_Row += 1
        ' The grid grows by one row for each record read, so zero records leave it empty after the
        ' Clear above.
        grdState.Rows = ll_Row + 1
        grdState.Row(ll_Row).Id = CInt(lo_DataReader("Id"))
        grdState.Row(ll_Row).Cell(0).Text = CStr(lo_DataReader("Title"))
        ' Rates show at least two and at most six decimals: 0.5 shows as "0.50" and 0.034 as
        ' "0.034".
        grdState.Row(ll_Row).Cell(1).Text = Format(CDbl(lo_DataReader("Rate0")), "0.00####")
        grdState.Row(ll_Row).Cell(1).EditStatus = cEnumB.EditStatus.Immutable
        grdState.Row(ll_Row).Cell(2).Text = Format(CDbl(lo_DataReader("Rate1")), "0.00####")
        grdState.Row(ll_Row).Cell(2).EditStatus = cEnumB.EditStatus.Immutable
        grdState.Row(ll_Row).Cell(3).Text = Format(CDbl(lo_DataReader("Rate2")), "0.00####")
        grdState.Row(ll_Row).Cell(3).EditStatus = cEnumB.EditStatus.Immutable
        grdState.Row(ll_Row).Cell(4).Text = Format(CDbl(lo_DataReader("Rate3")), "0.00####")
        grdState.Row(ll_Row).Cell(4).EditStatus = cEnumB.EditStatus.Immutable
        ' A stored wagebase of -1 means no limit and is shown as "None". EditComplete accepts that
        ' word back.
        If CDec(lo_DataReader("Wagebase")) = -1 Then
          ls_WageBase = "None"
        Else
          ls_WageBase = Format(CDec(lo_DataReader("Wagebase")), "0.00")
        End If
        grdState.Row(ll_Row).Cell(5).Text = ls_WageBase
        grdState.Row(ll_Row).Cell(5).EditStatus = cEnumB.EditStatus.Immutable
      End While
      lo_DataReader.Close()
      grdState.Refresh()
    Catch lo_Exception As Exception
      ' most likely would get a table doesn't exist error
      ' go along any way
    Finally
      If lo_DataReader IsNot Nothing AndAlso Not lo_DataReader.IsClosed Then
        lo_DataReader.Close()
      End If
    End Try

    ' Loading the state's values above fires StateChanged and the grid's DataChanged. The edits of
    ' the state shown before were saved at the top, so the section starts clean.
    mb_DirtyState = False

  End Sub

  Private Sub StateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStateUI.TextChanged, txtStateWH.TextChanged, chkState.CheckedChanged
    mb_DirtyState = True
  End Sub

  Private Sub grdState_DataChanged() Handles grdState.DataChanged
    mb_DirtyState = True
  End Sub

  ''' <summary>
  ''' Normalises an edited cell. Rates (columns 1–4) and wagebase (column 5) are formatted, and
  ''' other columns are left alone.
  ''' </summary>
  Private Sub grdState_EditComplete(ByVal Row As Integer, ByVal Column As Integer) Handles grdState.EditComplete
    ' Static, so the zero-wagebase warning appears at most once for this form instance.
    Static mb_WageBase_Zero_Warning As Boolean = False
    Dim lc_Decimal As Decimal
    Dim ls_Value As String
    Dim ll_Loop As Integer

    Select Case Column
      Case 1, 2, 3, 4
        ls_Value = grdState.Row(Row).Cell(Column).Text
        ' Text that is not numeric becomes 0.
        If IsNumeric(ls_Value) Then
          lc_Decimal = CDec(ls_Value)
        Else
          lc_Decimal = 0D
        End If
        grdState.Row(Row).Cell(Column).Text = Format(lc_Decimal, "0.00####")

        ' A first-quarter entry also fills every later quarter that is still zero. Entering 2.7
        ' with quarters 2–4 at "0.00" sets all four to "2.70"; a quarter already at 3.1 keeps its
        ' value.
        If Column = 1 Then
          For ll_Loop = 2 To 4
            If Val(grdState.Row(Row).Cell(ll_Loop).Text) = 0 Then
              grdState.Row(Row).Cell(ll_Loop).Text = Format(lc_Decimal, "0.00####")
            End If
          Next
          grdState.Refresh()
        End If

      Case 5
        ls_Value = grdState.Row(Row).Cell(Column).Text
        ' "none" in any letter case is stored as "None". Anything else is formatted to two
        ' decimals, with non-numeric text becoming "0.00".
        If ls_Value.ToUpper = "NONE" Then
          grdState.Row(Row).Cell(Column).Text = "None"
        Else
          If IsNumeric(ls_Value) Then
            lc_Decimal = CDec(ls_Value)
          Else
            lc_Decimal = 0D
          End If
          grdState.Row(Row).Cell(Column).Text = Format(lc_Decimal, "0.00")

          If lc_Decimal = 0 And Not mb_WageBase_Zero_Warning Then
            MessageBox.Show("A wagebase of zero is almost never appropriate so you " & _
              "should check this entry.  If there is no wagebase limit then enter the " & _
              "word 'None'.", "Check Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            mb_WageBase_Zero_Warning = True
          End If
        End If
    End Select


  End Sub

#End Region

End Class
