' Edits several tabs of one company's setup: state tax accounts and rates, direct deposit file
' options, department and job lists, retirement plan contact details, and notes. Most tabs follow
' one cycle: a Fill routine loads values once, guarded by an mb_Filled flag; change handlers set
' an mb_Dirty flag; a Save routine writes back through go_Company and clears the flag. Fill
' routines clear their dirty flag last, because filling controls raises the same change events
' that users trigger. The job tab is the exception. It keeps one dirty flag per list type and
' saves the edited order of the type last shown whenever FillJobList reloads. Direct deposit
' values edited in the advanced dialog live in ms_DD and me_DD fields until SaveDirectDeposit
' writes them out.
Imports RenbeTix.Support

Partial Public Class frmCoMod : Inherits System.Windows.Forms.Form

#Region " State "

  Private Sub SaveState()
    ' Nothing is saved and mb_DirtyState stays set when the state abbreviation is blank or only
    ' spaces.
    If mo_CoState.Abbreviation.Trim <> "" Then
      mo_CoState.AccountWH = Me.txtStateWH.Text
      mo_CoState.AccountUI = Me.txtStateUI.Text
      mo_CoState.Round = Me.chkState.Checked
      mo_CoState.Save()
      ' Each grid row maps to one clsCoDed by its row Id. Columns 1 to 4 hold the four rates and
      ' column 5 holds the wage base. Rows are saved one at a time, so text that CDec cannot
      ' convert raises an exception that leaves earlier rows saved and later rows not.
      For i As Integer = 0 To Me.grdState.Rows - 1
        Dim clsCoDed As New clsCoDed(Me.grdState.Row(i).Id)
        clsCoDed.Rate0 = CDec(Me.grdState.Row(i).Cell(1).Text)
        clsCoDed.Rate1 = CDec(Me.grdState.Row(i).Cell(2).Text)
        clsCoDed.Rate2 = CDec(Me.grdState.Row(i).Cell(3).Text)
        clsCoDed.Rate3 = CDec(Me.grdState.Row(i).Cell(4).Text)
        ' Any case or spacing of the word none, such as " None ", stores -1 as the wage base. Any
        ' other text must convert to a decimal.
        If Me.grdState.Row(i).Cell(5).Text.ToUpper.Trim = "NONE" Then
          clsCoDed.Wagebase = -1
        Else
          clsCoDed.Wagebase = CDec(Me.grdState.Row(i).Cell(5).Text)
        End If
        clsCoDed.Save()
      Next i
      mb_DirtyState = False
    End If
  End Sub

  Private Sub cboState_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
      Handles cboState.KeyPress, _
              txtStateUI.KeyPress, _
              txtStateWH.KeyPress, _
              chkState.KeyPress

    ' Keys.Enter is 13, the value of the carriage return character. When the user's tab-on-enter
    ' setting is on, Enter is swallowed and replaced by a Tab keystroke, which moves focus to the
    ' next control.
    If Convert.ToInt32(e.KeyChar) = Keys.Enter And go_User.Setting_TabOnEnter = True Then
      SendKeys.Send("{TAB}")
      e.Handled = True
    End If
  End Sub

#End Region

#Region " Direct Deposit "

  Private Sub FillDirectDeposit()
    If Not mb_FilledDirectDeposit Then
      ' The stored setting is a byte value in text form and defaults to Balance. A stored value
      ' that matches none of the cases leaves every option unchecked, and SaveDirectDeposit then
      ' falls through to Balance.
      Select Case CType(go_Company.GetSetting("Direct Deposit", "File Balance Option", CType(cEnumB.DDFileBalanceOption.Balance, Byte).ToString), Byte)
        Case cEnumB.DDFileBalanceOption.Balance : rdoDDBalanced.Checked = True
        Case cEnumB.DDFileBalanceOption.CompanyZero : rdoDDCompanyZero.Checked = True
        Case cEnumB.DDFileBalanceOption.OmitCompany : rdoDDOmitCompany.Checked = True
      End Select
      ' VB's Boolean conversion accepts both the "0"/"1" defaults and the "True"/"False" text that
      ' SaveDirectDeposit writes, so either form reads back correctly.
      mb_DDIntercept = CType(go_Company.GetSetting("Direct Deposit", "Format for Intercept", "0"), Boolean)
      Me.chkDDIntercept.Checked = mb_DDIntercept
      Me.chkDDIncludeSSAN.Checked = CType(go_Company.GetSetting("Direct Deposit", "Include SSAN", "1"), Boolean)

      ms_DDEntryClass_Tax = go_Company.GetSetting("Direct Deposit", "Entry Class Tax", "PPD")
      ms_DDEntryClass_Ded = go_Company.GetSetting("Direct Deposit", "Entry Class Ded", "PPD")
      ms_DDEntryClass_MISC = go_Company.GetSetting("Direct Deposit", "Entry Class MISC", "PPD")

      ' Each description default is padded with trailing spaces to ten characters.
      ms_DDDescription_Payroll = go_Company.GetSetting("Direct Deposit", "Description Payroll", "DIRECT PAY")
      ms_DDDescription_Tax = go_Company.GetSetting("Direct Deposit", "Description Tax", "DEPOSIT   ")
      ms_DDDescription_Ded = go_Company.GetSetting("Direct Deposit", "Description Ded", "PAYMENT   ")
      ms_DDDescription_MISC = go_Company.GetSetting("Direct Deposit", "Description MISC", "PAYMENT   ")
      ms_DDDescription_DIV = go_Company.GetSetting("Direct Deposit", "Description DIV", "DIVIDEND  ")
      ms_DDDescription_INT = go_Company.GetSetting("Direct Deposit", "Description INT", "INTEREST  ")
      ms_DDDescription_R = go_Company.GetSetting("Direct Deposit", "Description R", "PENSION   ")

      ' Company id details are kept only in fields here. They are shown and edited in the advanced
      ' dialog.
      me_DDCompanyIdOption = CType(go_Company.GetSetting("Direct Deposit", "Company Id Option", CType(cEnumB.DDCompanyIdOption.UseEIN_TIN, Byte).ToString), cEnumB.DDCompanyIdOption)
      ms_DDDuns = go_Company.GetSetting("Direct Deposit", "Company Id DUNS", "")
      ms_DDAssigned = go_Company.GetSetting("Direct Deposit", "Company Id Assigned", "")

      ' Setting the options above raised rdoDD_CheckedChanged, so the dirty flag is cleared only
      ' after every control is filled.
      mb_DirtyDirectDeposit = False
      mb_FilledDirectDeposit = True
    End If
  End Sub

  Private Sub btnOrgSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrgSetup.Click
    ' The current form is pushed onto the shared form stack before the organisation selection
    ' dialog opens modally.
    go_FormStack.Push(Me)
    Dim frmDDOrgSel As New frmDDOrgSel
    frmDDOrgSel.ShowDialog()
  End Sub

  Private Sub rdoDD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
      rdoDDOmitCompany.CheckedChanged, _
      rdoDDCompanyZero.CheckedChanged, _
      rdoDDBalanced.CheckedChanged, _
      chkDDIntercept.CheckedChanged, _
      chkDDIncludeSSAN.CheckedChanged
    mb_DirtyDirectDeposit = True
  End Sub

  Private Sub SaveDirectDeposit()
    Dim le_FileBalanceOption As cEnumB.DDFileBalanceOption
    ' Omit Company wins over Company Zero. Anything else, including no option checked, is saved as
    ' Balance.
    If rdoDDOmitCompany.Checked Then
      le_FileBalanceOption = cEnumB.DDFileBalanceOption.OmitCompany
    ElseIf rdoDDCompanyZero.Checked Then
      le_FileBalanceOption = cEnumB.DDFileBalanceOption.CompanyZero
    Else
      le_FileBalanceOption = cEnumB.DDFileBalanceOption.Balance
    End If
    go_Company.SaveSetting("Direct Deposit", "File Balance Option", CType(le_FileBalanceOption, Byte).ToString)
    ' Checkbox values are stored as "True"/"False" text, which FillDirectDeposit's conversion
    ' reads back.
    go_Company.SaveSetting("Direct Deposit", "Format for Intercept", Me.chkDDIntercept.Checked.ToString)
    go_Company.SaveSetting("Direct Deposit", "Include SSAN", Me.chkDDIncludeSSAN.Checked.ToString)
    go_Company.SaveSetting("Direct Deposit", "Entry Class Tax", ms_DDEntryClass_Tax)
    go_Company.SaveSetting("Direct Deposit", "Entry Class Ded", ms_DDEntryClass_Ded)
    go_Company.SaveSetting("Direct Deposit", "Entry Class MISC", ms_DDEntryClass_MISC)
    go_Company.SaveSetting("Direct Deposit", "Description Payroll", ms_DDDescription_Payroll)
    go_Company.SaveSetting("Direct Deposit", "Description Tax", ms_DDDescription_Tax)
    go_Company.SaveSetting("Direct Deposit", "Description Ded", ms_DDDescription_Ded)
    go_Company.SaveSetting("Direct Deposit", "Description MISC", ms_DDDescription_MISC)
    go_Company.SaveSetting("Direct Deposit", "Description DIV", ms_DDDescription_DIV)
    go_Company.SaveSetting("Direct Deposit", "Description INT", ms_DDDescription_INT)
    go_Company.SaveSetting("Direct Deposit", "Description R", ms_DDDescription_R)
    go_Company.SaveSetting("Direct Deposit", "Company Id Option", CType(me_DDCompanyIdOption, Byte).ToString)
    go_Company.SaveSetting("Direct Deposit", "Company Id DUNS", ms_DDDuns)
    go_Company.SaveSetting("Direct Deposit", "Company Id Assigned", ms_DDAssigned)

    mb_DirtyDirectDeposit = False
  End Sub

  Private Sub btnDDAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles btnDDAdvanced.Click

    Dim frmCoModAdvDD As New frmCoModAdvDD(mb_CanModify)

    ' Only the exact text "PPD" selects index 0. Any other stored class shows as index 1.
    If ms_DDEntryClass_Tax = "PPD" Then
      frmCoModAdvDD.cboClassTax.SelectedIndex = 0
    Else
      frmCoModAdvDD.cboClassTax.SelectedIndex = 1
    End If
    If ms_DDEntryClass_Ded = "PPD" Then
      frmCoModAdvDD.cboClassDed.SelectedIndex = 0
    Else
      frmCoModAdvDD.cboClassDed.SelectedIndex = 1
    End If
    If ms_DDEntryClass_MISC = "PPD" Then
      frmCoModAdvDD.cboClassMISC.SelectedIndex = 0
    Else
      frmCoModAdvDD.cboClassMISC.SelectedIndex = 1
    End If

    frmCoModAdvDD.txtPayroll.Text = ms_DDDescription_Payroll
    frmCoModAdvDD.txtTax.Text = ms_DDDescription_Tax
    frmCoModAdvDD.txtDed.Text = ms_DDDescription_Ded
    frmCoModAdvDD.txt1099MISC.Text = ms_DDDescription_MISC
    frmCoModAdvDD.txt1099DIV.Text = ms_DDDescription_DIV
    frmCoModAdvDD.txt1099INT.Text = ms_DDDescription_INT
    frmCoModAdvDD.txt1099R.Text = ms_DDDescription_R

    Select Case me_DDCompanyIdOption
      Case cEnumB.DDCompanyIdOption.UseEIN_TIN : frmCoModAdvDD.rdoUseEIN.Checked = True
      ' The DUNS and assigned id boxes are filled only when their option is the current one, so
      ' the other box opens empty.
      Case cEnumB.DDCompanyIdOption.UseDUNS : frmCoModAdvDD.rdoUseDUNS.Checked = True : frmCoModAdvDD.txtDUNS.Text = ms_DDDuns
      Case cEnumB.DDCompanyIdOption.UseAssigned : frmCoModAdvDD.rdoUseAssigned.Checked = True : frmCoModAdvDD.txtAssigned.Text = ms_DDAssigned
    End Select

    Dim lb_CanDDModify As Boolean = mb_CanModify
    frmCoModAdvDD.grpCompanyId.Enabled = lb_CanDDModify
    ' Intercept format locks the entry class and description groups even for users who may modify.
    ' The company id group follows only the modify permission.
    frmCoModAdvDD.grpClass.Enabled = Not chkDDIntercept.Checked And lb_CanDDModify
    frmCoModAdvDD.grpDescription.Enabled = Not chkDDIntercept.Checked And lb_CanDDModify
    frmCoModAdvDD.btnOK.Enabled = lb_CanDDModify

    ' Without the Misc program feature, the 1099 descriptions and the MISC entry class are shown
    ' but cannot be edited.
    Dim lb_HasMisc As Boolean = go_Program.Feature(cEnumB.ProgramFeature.Misc)
    frmCoModAdvDD.lblClassMISC.Enabled = lb_HasMisc
    frmCoModAdvDD.cboClassMISC.Enabled = lb_HasMisc
    frmCoModAdvDD.lbl1099MISC.Enabled = lb_HasMisc
    frmCoModAdvDD.txt1099MISC.Enabled = lb_HasMisc
    frmCoModAdvDD.lbl1099DIV.Enabled = lb_HasMisc
    frmCoModAdvDD.txt1099DIV.Enabled = lb_HasMisc
    frmCoModAdvDD.lbl1099INT.Enabled = lb_HasMisc
    frmCoModAdvDD.txt1099INT.Enabled = lb_HasMisc
    frmCoModAdvDD.lbl1099R.Enabled = lb_HasMisc
    frmCoModAdvDD.txt1099R.Enabled = lb_HasMisc

    If frmCoModAdvDD.ShowDialog(Me) = DialogResult.OK Then
      ' Only the id for the chosen option is copied back. For example, choosing UseDUNS leaves
      ' ms_DDAssigned holding its earlier value.
      If frmCoModAdvDD.rdoUseEIN.Checked Then
        me_DDCompanyIdOption = cEnumB.DDCompanyIdOption.UseEIN_TIN
      ElseIf frmCoModAdvDD.rdoUseDUNS.Checked Then
        me_DDCompanyIdOption = cEnumB.DDCompanyIdOption.UseDUNS
        ms_DDDuns = frmCoModAdvDD.txtDUNS.Text
      Else
        me_DDCompanyIdOption = cEnumB.DDCompanyIdOption.UseAssigned
        ms_DDAssigned = frmCoModAdvDD.txtAssigned.Text
      End If
    ' Index 0 maps back to "PPD" and any other index maps to "CCD".
    If frmCoModAdvDD.cboClassTax.SelectedIndex = 0 Then
      ms_DDEntryClass_Tax = "PPD"
    Else
      ms_DDEntryClass_Tax = "CCD"
    End If
    If frmCoModAdvDD.cboClassDed.SelectedIndex = 0 Then
      ms_DDEntryClass_Ded = "PPD"
    Else
      ms_DDEntryClass_Ded = "CCD"
    End If
    If frmCoModAdvDD.cboClassMISC.SelectedIndex = 0 Then
      ms_DDEntryClass_MISC = "PPD"
    Else
      ms_DDEntryClass_MISC = "CCD"
    End If
    ms_DDDescription_Payroll = frmCoModAdvDD.txtPayroll.Text
    ms_DDDescription_Tax = frmCoModAdvDD.txtTax.Text
    ms_DDDescription_Ded = frmCoModAdvDD.txtDed.Text
    ms_DDDescription_MISC = frmCoModAdvDD.txt1099MISC.Text
    ms_DDDescription_DIV = frmCoModAdvDD.txt1099DIV.Text
    ms_DDDescription_INT = frmCoModAdvDD.txt1099INT.Text
    ms_DDDescription_R = frmCoModAdvDD.txt1099R.Text
    ' The fields are only marked dirty here. Nothing reaches company settings until
    ' SaveDirectDeposit runs.
    mb_DirtyDirectDeposit = True
    End If
    ' The dialog is disposed whether it was accepted or cancelled.
    frmCoModAdvDD.Dispose()
    frmCoModAdvDD = Nothing
  End Sub

#End Region

#Region " Jobs "

  Private Sub FillJobs()
    ' Checking the Department option can raise rdoJob_CheckedChanged and load the list. The four
    ' dirty flags are cleared afterwards, so that load leaves no pending save.
    Me.rdoJobDp.Checked = True
    me_CurrentJobType = cEnum.JobType.Department

    mb_DirtyJobDp = False
    mb_DirtyJobJ1 = False
    mb_DirtyJobJ2 = False
    mb_DirtyJobJ3 = False

    ' The job count label is shown only in tech support mode.
    Me.lblJobCount.Visible = go_Program.TechSupport
    Me.chkJob.Enabled = mb_CanModify

  End Sub

  Private Sub btnJobAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJobAdd.Click

    Dim lo_CoJob As clsCoJob
    ' The new record's job type follows whichever list option is checked.
    If rdoJobDp.Checked Then
      lo_CoJob = New clsCoJob(cEnum.JobType.Department)
    ElseIf rdoJobJ1.Checked Then
      lo_CoJob = New clsCoJob(cEnum.JobType.Job1)
    ElseIf rdoJobJ2.Checked Then
      lo_CoJob = New clsCoJob(cEnum.JobType.Job2)
    ElseIf rdoJobJ3.Checked Then
      lo_CoJob = New clsCoJob(cEnum.JobType.Job3)
    End If

    Dim frmCoJobMod As New frmCoJobMod(lo_CoJob, mb_CanModify)
    If frmCoJobMod.ShowDialog(Me) = DialogResult.OK Then
      ' The new record's Id is remembered so FillJobList selects it after reloading.
      mi_IdSelected = frmCoJobMod.Id
      FillJobList()
      ' FillJobList runs before the flag is set, so it reloads without saving. Setting the flag
      ' afterwards makes the next list switch write the positions of the list now shown.
      If rdoJobDp.Checked Then
        mb_DirtyJobDp = True
      ElseIf rdoJobJ1.Checked Then
        mb_DirtyJobJ1 = True
      ElseIf rdoJobJ2.Checked Then
        mb_DirtyJobJ2 = True
      ElseIf rdoJobJ3.Checked Then
        mb_DirtyJobJ3 = True
      End If
    End If
  End Sub

  Private Sub btnJobDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJobDelete.Click
    Dim lo_CoJob As clsCoJob
    Dim lo_ListItem As cListItem = CType(lstJob.SelectedItem, cListItem)
    ' If the deletion succeeds, the stored Id no longer matches any row, and FillJobList falls
    ' back to selecting the first item.
    mi_IdSelected = lo_ListItem.Id
    If rdoJobDp.Checked Then
      lo_CoJob = New clsCoJob(lo_ListItem.Id, cEnum.JobType.Department)
    ElseIf rdoJobJ1.Checked Then
      lo_CoJob = New clsCoJob(lo_ListItem.Id, cEnum.JobType.Job1)
    ElseIf rdoJobJ2.Checked Then
      lo_CoJob = New clsCoJob(lo_ListItem.Id, cEnum.JobType.Job2)
    ElseIf rdoJobJ3.Checked Then
      lo_CoJob = New clsCoJob(lo_ListItem.Id, cEnum.JobType.Job3)
    End If
    If lo_CoJob.Delete(False) Then
      CurrentDirty()
      FillJobList()
    End If
  End Sub

  Private Sub FillJobList()

    mb_SuspendUpdateEvents = True

    ' Here me_CurrentJobType still names the type the list box is showing. Its edited order must
    ' be saved now, before the box is cleared and refilled with another type below.
    Select Case me_CurrentJobType
      Case cEnum.JobType.Department : If mb_DirtyJobDp Then Me.SaveJob(cEnum.JobType.Department)
      Case cEnum.JobType.Job1 : If mb_DirtyJobJ1 Then Me.SaveJob(cEnum.JobType.Job1)
      Case cEnum.JobType.Job2 : If mb_DirtyJobJ2 Then Me.SaveJob(cEnum.JobType.Job2)
      Case cEnum.JobType.Job3 : If mb_DirtyJobJ3 Then Me.SaveJob(cEnum.JobType.Job3)
    End Select

    Dim ls_FromTable As String
    Dim ls_OptionField As String
    Dim ls_Listposlist As String

    If rdoJobDp.Checked Then
      ls_FromTable = "aDp"
      Me.lblJob.Text = "Departments:"
      me_CurrentJobType = cEnum.JobType.Department
      ls_OptionField = "Company Department List"
    ElseIf rdoJobJ1.Checked Then
      ls_FromTable = "aJ1"
      Me.lblJob.Text = "Job Codes:"
      me_CurrentJobType = cEnum.JobType.Job1
      ls_OptionField = "Company Job Code List"
    ElseIf rdoJobJ2.Checked Then
      ls_FromTable = "aJ2"
      Me.lblJob.Text = "Job Classes:"
      me_CurrentJobType = cEnum.JobType.Job2
      ls_OptionField = "Company Job Class List"
    Else
      ls_FromTable = "aJ3"
      Me.lblJob.Text = "Job Categories:"
      me_CurrentJobType = cEnum.JobType.Job3
      ls_OptionField = "Company Job Category List"
    End If

    ' The sort setting defaults to "1", which means alphabetical order. Setting the checkbox
    ' raises chkJob_CheckedChanged, but mb_SuspendUpdateEvents keeps that handler from reloading
    ' the list again.
    Me.chkJob.Checked = CType(go_Company.GetSetting("Program", ls_OptionField, "1"), Boolean)

    ls_Listposlist = "SELECT Id, Title FROM " & ls_FromTable & " "
    ' Tech support sees every row. Other users see only active rows that are not locked.
    If Not go_Program.TechSupport Then
      ls_Listposlist &= "WHERE RecordType <> " & CInt(cEnum.RecordType.Locked).ToString & " "
      ls_Listposlist &= "AND Status = " & CInt(cEnum.RecordStatus.Active).ToString & " "
    End If
    ' A checked box sorts by Title. Otherwise rows come in the stored ListPosition order that
    ' SaveJob writes.
    If Me.chkJob.Checked Then
      ls_Listposlist &= "ORDER BY Title"
    Else
      ls_Listposlist &= "ORDER BY ListPosition"
    End If

    Try
      Dim com_Listposlist As New System.Data.OleDb.OleDbCommand(ls_Listposlist, go_Company.Connection)
      Dim reader_Listposlist As System.Data.OleDb.OleDbDataReader = com_Listposlist.ExecuteReader()
      Me.lstJob.DisplayMember = "Display"
      Me.lstJob.Items.Clear()
      While reader_Listposlist.Read
        ' Each row becomes a cListItem holding the title and the Id, and the list box displays the
        ' item's Display member.
        Me.lstJob.Items.Add(New cListItem(CStr(reader_Listposlist.Item("Title")), CInt(reader_Listposlist.Item("Id"))))
      End While
      reader_Listposlist.Close()
    Catch ex As System.Exception
    End Try

    If Me.lstJob.Items.Count > 0 Then
      ' With no remembered Id, the first row is selected. Otherwise the row whose Id matches is
      ' selected.
      If mi_IdSelected = 0 Then
        Me.lstJob.SelectedIndex = 0
      Else
        For i As Integer = 0 To Me.lstJob.Items.Count - 1
          If CType(Me.lstJob.Items.Item(i), cListItem).Id = mi_IdSelected Then
            Me.lstJob.SelectedIndex = i
            Exit For
          End If
        Next i
      End If
      ' Items.Clear left the selection at -1. If the remembered Id was not found, for example
      ' after a delete, the first row is selected.
      If Me.lstJob.SelectedIndex = -1 Then
        Me.lstJob.SelectedIndex = 0
      End If
      Me.lstJob.Enabled = True
      Me.btnJobAdd.Enabled = mb_CanModify
      Me.btnJobDelete.Enabled = mb_CanModify
      Me.btnJobModify.Enabled = True
      If mb_CanModify Then
        Me.btnJobModify.Text = "Modify..."
      Else
        Me.btnJobModify.Text = "View..."
      End If
    Else
      ' An empty list disables everything except Add, which still depends on the modify
      ' permission.
      Me.lstJob.Enabled = False
      Me.rptJobUp.Enabled = False
      Me.rptJobDown.Enabled = False
      Me.btnJobAdd.Enabled = mb_CanModify
      Me.btnJobDelete.Enabled = False
      Me.btnJobModify.Enabled = False
    End If

    Me.lblJobCount.Text = Me.lstJob.Items.Count
    mb_SuspendUpdateEvents = False

  End Sub

  ''' <summary>
  ''' Both the option turned off and the option turned on raise this event, so FillJobList can run
  ''' more than once per switch. Each run saves only what the type last shown still has pending.
  ''' </summary>
  Private Sub rdoJob_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
      Handles rdoJobJ3.CheckedChanged, rdoJobJ2.CheckedChanged, rdoJobJ1.CheckedChanged, rdoJobDp.CheckedChanged
    If Not mb_SuspendUpdateEvents Then
      FillJobList()
    End If
  End Sub

  Private Sub chkJob_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkJob.CheckedChanged
    ' The current type is marked dirty before reloading. FillJobList then runs SaveJob, which
    ' stores the new checkbox value before the setting is read back; without this step the reload
    ' would restore the old value.
    If Not mb_SuspendUpdateEvents Then
      CurrentDirty()
      FillJobList()
    End If
    ' Manual up and down moves are enabled only for ListPosition order and only when the user may
    ' modify.
    If Me.chkJob.Checked Then
      Me.rptJobUp.Enabled = False
      Me.rptJobDown.Enabled = False
    Else
      Me.rptJobUp.Enabled = mb_CanModify
      Me.rptJobDown.Enabled = mb_CanModify
    End If
    CurrentDirty()
  End Sub

  ' this just moves data around in the list box
  Private Sub rptJobUp_Click() Handles rptJobUp.Click
    ' For example, with index 2 selected, the item is removed and reinserted at index 1 and stays
    ' selected. At index 0 the handler only beeps. The move becomes permanent when SaveJob writes
    ' each item's index as its ListPosition.
    Dim li_Current As Integer = Me.lstJob.SelectedIndex
    If li_Current < 0 Then Exit Sub
    Dim Temp As cListItem = CType(Me.lstJob.Items.Item(Me.lstJob.SelectedIndex), cListItem)
    li_Current -= 1
    If li_Current >= 0 Then
      Me.lstJob.Items.RemoveAt(Me.lstJob.SelectedIndex)
      Me.lstJob.Items.Insert(li_Current, Temp)
      Me.lstJob.SelectedIndex = li_Current
    Else
      Beep()
    End If
    CurrentDirty()
  End Sub

  ' this just moves data around in the list box
  Private Sub rptJobDown_Click() Handles rptJobDown.Click
    ' The item at the last index cannot move down. It beeps instead of moving, and the list is
    ' still marked dirty.
    Dim li_Current As Integer = Me.lstJob.SelectedIndex
    If li_Current < 0 Then Exit Sub
    Dim Temp As cListItem = CType(Me.lstJob.Items.Item(Me.lstJob.SelectedIndex), cListItem)
    li_Current += 1
    If li_Current <= Me.lstJob.Items.Count - 1 Then
      Me.lstJob.Items.RemoveAt(Me.lstJob.SelectedIndex)
      Me.lstJob.Items.Insert(li_Current, Temp)
      Me.lstJob.SelectedIndex = li_Current
    Else
      Beep()
    End If
    CurrentDirty()
  End Sub

  Private Sub SaveJob(ByVal ae_JobType As cEnum.JobType)

    Dim ls_FromTable As String
    Dim ls_OptionField As String

    ' Clears the flag for the type being saved, whichever type that is. The caller must make sure
    ' lstJob still holds that type's items.
    Select Case ae_JobType
      Case cEnum.JobType.Department : ls_OptionField = "Company Department List" : ls_FromTable = "aDp" : mb_DirtyJobDp = False
      Case cEnum.JobType.Job1 : ls_OptionField = "Company Job Code List" : ls_FromTable = "aJ1" : mb_DirtyJobJ1 = False
      Case cEnum.JobType.Job2 : ls_OptionField = "Company Job Class List" : ls_FromTable = "aJ2" : mb_DirtyJobJ2 = False
      Case cEnum.JobType.Job3 : ls_OptionField = "Company Job Category List" : ls_FromTable = "aJ3" : mb_DirtyJobJ3 = False
    End Select

    go_Company.SaveSetting("Program", ls_OptionField, Me.chkJob.Checked.ToString)

    ' so now the list has only active job in current order
    ' resave them
    Try
      ' The list index becomes ListPosition. For example, three items listed as C, A, B get
      ' positions 0, 1 and 2 in that order.
      For i As Integer = 0 To Me.lstJob.Items.Count - 1
        Dim sqlListposition As String = "UPDATE " & ls_FromTable & "  SET ListPosition = " & _
           i.ToString & _
           " WHERE Id =" & CType(Me.lstJob.Items.Item(i), cListItem).Id.ToString
        Dim commListposition As New System.Data.OleDb.OleDbCommand(sqlListposition, go_Company.Connection)
        commListposition.ExecuteNonQuery()
      Next i
    Catch ex As System.Exception
    End Try

  End Sub

  Private Sub JobModify(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles btnJobModify.Click, lstJob.DoubleClick

    Dim lo_CoJob As clsCoJob
    ' Double-clicking the list and the Modify button share this handler. The selected Id is kept
    ' so FillJobList can reselect that row after a save.
    Dim lo_ListItem As cListItem = CType(Me.lstJob.SelectedItem, cListItem)
    Me.mi_IdSelected = lo_ListItem.Id
    If rdoJobDp.Checked Then
      lo_CoJob = New clsCoJob(lo_ListItem.Id, cEnum.JobType.Department)
    ElseIf rdoJobJ1.Checked Then
      lo_CoJob = New clsCoJob(lo_ListItem.Id, cEnum.JobType.Job1)
    ElseIf rdoJobJ2.Checked Then
      lo_CoJob = New clsCoJob(lo_ListItem.Id, cEnum.JobType.Job2)
    ElseIf rdoJobJ3.Checked Then
      lo_CoJob = New clsCoJob(lo_ListItem.Id, cEnum.JobType.Job3)
    End If

    Dim frmCoJobMod As New frmCoJobMod(lo_CoJob, mb_CanModify)
    If frmCoJobMod.ShowDialog(Me) = DialogResult.OK Then
      ' Accepted edits mark the current type dirty, and the reload first stores the current list
      ' order through SaveJob.
      CurrentDirty()
      FillJobList()
    End If

  End Sub

  Private Sub CurrentDirty()
    ' Maps me_CurrentJobType to its own dirty flag, so the other types are left alone.
    Select Case me_CurrentJobType
      Case cEnum.JobType.Department : mb_DirtyJobDp = True
      Case cEnum.JobType.Job1 : mb_DirtyJobJ1 = True
      Case cEnum.JobType.Job2 : mb_DirtyJobJ2 = True
      Case cEnum.JobType.Job3 : mb_DirtyJobJ3 = True
    End Select
  End Sub

#End Region

#Region " Retire "

  Private Sub FillRetire()
    If Not mb_FilledRetire Then
      txtRetireName.Text = go_Company.GetSetting("Retire", "Name", "")
      txtRetireAccount.Text = go_Company.GetSetting("Retire", "Account", "")
      txtRetireAdministrator.Text = go_Company.GetSetting("Retire", "Administrator", "")
      txtRetirePhone.Text = go_Company.GetSetting("Retire", "Phone", "")
      ' Filling the text boxes raised RetireChanged, so the flag is cleared afterwards.
      mb_DirtyRetire = False
      mb_FilledRetire = True
    End If
  End Sub

  Private Sub Retire_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
      Handles txtRetireName.KeyPress, txtRetireAccount.KeyPress, txtRetireAdministrator.KeyPress, txtRetirePhone.KeyPress
    If Convert.ToInt32(e.KeyChar) = Keys.Enter And go_User.Setting_TabOnEnter = True Then
      SendKeys.Send("{TAB}")
      e.Handled = True
    End If
  End Sub

  Private Sub RetireTxt_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) _
      Handles txtRetireName.Validating, txtRetireAccount.Validating, txtRetireAdministrator.Validating
    ' Name, account and administrator are reformatted by ProperNoun only while validation is on
    ' and the user's auto-capitals setting is set. The phone box has its own handler below.
    If mb_ValidationOn AndAlso go_User.Setting_AutoCapitals Then
      CType(sender, System.Windows.Forms.TextBox).Text = cGenB.ProperNoun(CType(sender, System.Windows.Forms.TextBox).Text)
    End If
  End Sub

  Private Sub RetirePhoneValidating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) _
      Handles txtRetirePhone.Validating
    If mb_ValidationOn AndAlso go_User.Setting_AutoTelephone Then
      ' The phone box is reformatted as a telephone number only when the user's auto-telephone
      ' setting is on.
      CType(sender, System.Windows.Forms.TextBox).Text = cGen.FormatString(CType(sender, System.Windows.Forms.TextBox).Text, cEnum.ValidateDataType.Telephone, False)
    End If
  End Sub

  Private Sub RetireChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
      txtRetireName.TextChanged, _
      txtRetireAccount.TextChanged, _
      txtRetireAdministrator.TextChanged, _
      txtRetirePhone.TextChanged
    mb_DirtyRetire = True
  End Sub

  Private Sub SaveRetire()
    go_Company.SaveSetting("Retire", "Name", Me.txtRetireName.Text)
    go_Company.SaveSetting("Retire", "Account", Me.txtRetireAccount.Text)
    go_Company.SaveSetting("Retire", "Administrator", Me.txtRetireAdministrator.Text)
    go_Company.SaveSetting("Retire", "Phone", Me.txtRetirePhone.Text)
    mb_DirtyRetire = False
  End Sub

#End Region

#Region " Notes "

  Private Sub FillNotes()
    If Not mb_FilledNotes Then
      ' The notes are stored as a memo rather than a setting. Loading them raised NotesChanged,
      ' hence the reset below.
      txtNotes.Text = go_Company.GetMemo("Company Setup", "Notes", "")
      mb_DirtyNotes = False
      mb_FilledNotes = True
    End If
  End Sub

  Private Sub btnNotesNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNotesNew.Click
    ' SendKeys types into the focused control, so the notes box must have focus first. For
    ' existing text, Ctrl+End moves the caret to the end and Ctrl+Enter starts a new line. Today's
    ' date is then typed as two-digit month and day and a four-digit year, followed by a colon and
    ' a space.
    Me.txtNotes.Focus()
    If Me.txtNotes.Text <> "" Then SendKeys.Send("^({END})^({ENTER})")
    SendKeys.Send(Format(Today, "MM/dd/yyyy") & ": ")
  End Sub

  Private Sub btnNotesPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNotesPrint.Click
    ' The notes are saved before the CoNotes report is generated, so the stored memo matches what
    ' is on screen. The shared report controller is replaced with a new one for this report.
    SaveNotes()
    go_RpController = New clsRpController(cEnumR.RpIdentifier.CoNotes, "**", 0, Nothing)
    go_RpController.PrintAll = True
    go_RpController.MeasurePages = True
    go_RpController.Generate()
    go_RpController.PrintOnPaper()
  End Sub

  Private Sub NotesChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNotes.TextChanged
    mb_DirtyNotes = True
  End Sub

  Private Sub SaveNotes()
    ' Surrounding whitespace is trimmed, and each apostrophe is doubled before the memo goes to
    ' SaveMemo, so it's becomes it''s.
    Dim ls_Memo As String = Me.txtNotes.Text.Trim
    ls_Memo = ls_Memo.Replace("'", "''")
    go_Company.SaveMemo("Company Setup", "Notes", ls_Memo)
    mb_DirtyNotes = False
  End Sub

#End Region

  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub

  ''' <summary>
  ''' Setting Handled stops the help request from being passed on to parent controls after ShowHelp
  ''' runs.
  ''' </summary>
  Private Sub frmCoMod_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
    ShowHelp()
    hlpevent.Handled = True
  End Sub

End Class
