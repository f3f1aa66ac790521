' Collects the edited employee profile from the form's tabs into mo_Em, checks it, and stores it.
' It also wires the change and validation events that feed that save. Each tab has a dirty flag:
' event handlers set it, and the matching SaveXxx routine clears it after copying that tab's
' controls into mo_Em, so Save runs only the routines whose flag is set. Save then checks group
' membership, refuses to archive an employee with status-1 rows in aPy, and calls FlagCheck, which
' compares each income's tax bits with the company deduction structures in aCoDed. Only then does
' it call mo_Em.Save() and update the default-employee setting.
Imports RenbeTix.Support
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cGenB
Imports RenbeTix.Support.cEnum

Partial Public Class frmEmMod

  Inherits System.Windows.Forms.Form

  '********************************************************************************
  '*** Save All Pages of The Employee Profile
  '********************************************************************************
  Private Function Save() As Boolean

    Dim l_c_Command As System.Data.OleDb.OleDbCommand
    Dim lb_AtLeastOneGroup As Boolean
    Dim ls_Msg As String

    '' Check that the Employee has at Least a Last Name
    If txtLastName.Text = "" Then

      'Name is invalid
      erp.SetError(txtLastName, "Enter Last Name")
      ' Only an exactly empty string is rejected here; a last name made only of spaces passes this
      ' test. Returning False at this point leaves every dirty flag and mo_Em untouched.
      ls_Msg = "You must enter at least a last name for the employee."
      MessageBox.Show(ls_Msg, "No Name", MessageBoxButtons.OK, MessageBoxIcon.Warning)
      txtLastName.Focus()

      'Reject the Save (Stay in Edit Screen)
      Save = False
      Exit Function

    End If

    'Save Each Tab's Information if its Dirty Flag is Set
    If mb_DirtyName Then SaveName()
    ' Like SaveName above, each routine copies one tab into mo_Em and clears its own flag, so an
    ' untouched tab keeps the values mo_Em already holds. These copies run before the group,
    ' archive and tax checks below, so a save rejected by those checks still leaves the copied
    ' values in mo_Em with their flags cleared.
    If mb_DirtyAddress Then SaveAddress()
    If mb_DirtyPersonal Then SavePersonal()
    If mb_DirtyEmployment Then SaveEmployment()
    If mb_DirtyPay Then SavePay()
    If mb_DirtyIncomes Then SaveIncomes()
    If mb_DirtyTaxes Then SaveTaxes()
    If mb_DirtyStatus Then SaveStatus()
    If mb_DirtyDeductions Then SaveDeductions()
    If mb_DirtyLeaves Then SaveLeaves()
    If mb_DirtyDirectDeposit Then SaveDirectDeposit()
    If mb_DirtyJobs Then SaveJobs()
    If mb_DirtyCustom Then SaveCustom()
    If mb_DirtyNotes Then SaveNotes()
    If mb_DirtyEducation Then SaveEducation()
    If mb_DirtyRetire Then SaveRetire()


    ' If Auto Increment Employee Number is selected, then Store the
    ' Latest Employee Number
    If mo_Em.Id = 0 AndAlso CBool(go_Company.GetSetting("Employees", "Auto Increment Em Number", "0")) AndAlso IsNumeric(mo_Em.EmNumber) Then
      ' Runs only for a new record (Id 0), with the company's auto-increment setting on and a
      ' numeric number. Going through Double drops leading zeros and formatting, so an EmNumber of
      ' "000124" is stored as Last Em Number "124". The setting is written before the checks
      ' below, so it is kept even when the save is later rejected.
      Dim ll_Number As Double = CDbl(mo_Em.EmNumber)
      go_Company.SaveSetting("Employees", "Last Em Number", CStr(ll_Number))
    End If


    '' Collect the Group Status of the Employee From the Screen.  
    '' Does the Employee belong to at least one group?  All
    '' Activated Groups Must Pass

    lb_AtLeastOneGroup = True
    ' The flag stays True only when all eight group boxes are enabled, and in that case no box
    ' needs to be checked. If any box is disabled, at least one enabled box must be checked.
    ' Example: A and B enabled, C to H disabled, only B checked passes; all eight disabled always
    ' fails.
    If Not Me.chkGroupA.Enabled Then lb_AtLeastOneGroup = False
    If Not Me.chkGroupB.Enabled Then lb_AtLeastOneGroup = False
    If Not Me.chkGroupC.Enabled Then lb_AtLeastOneGroup = False
    If Not Me.chkGroupD.Enabled Then lb_AtLeastOneGroup = False
    If Not Me.chkGroupE.Enabled Then lb_AtLeastOneGroup = False
    If Not Me.chkGroupF.Enabled Then lb_AtLeastOneGroup = False
    If Not Me.chkGroupG.Enabled Then lb_AtLeastOneGroup = False
    If Not Me.chkGroupH.Enabled Then lb_AtLeastOneGroup = False

    If lb_AtLeastOneGroup = False Then
      If Me.chkGroupA.Enabled And Me.chkGroupA.Checked Then lb_AtLeastOneGroup = True
      If Me.chkGroupB.Enabled And Me.chkGroupB.Checked Then lb_AtLeastOneGroup = True
      If Me.chkGroupC.Enabled And Me.chkGroupC.Checked Then lb_AtLeastOneGroup = True
      If Me.chkGroupD.Enabled And Me.chkGroupD.Checked Then lb_AtLeastOneGroup = True
      If Me.chkGroupE.Enabled And Me.chkGroupE.Checked Then lb_AtLeastOneGroup = True
      If Me.chkGroupF.Enabled And Me.chkGroupF.Checked Then lb_AtLeastOneGroup = True
      If Me.chkGroupG.Enabled And Me.chkGroupG.Checked Then lb_AtLeastOneGroup = True
      If Me.chkGroupH.Enabled And Me.chkGroupH.Checked Then lb_AtLeastOneGroup = True
    End If

    ' Reaching here means some group box was disabled and no enabled box was checked.
    If Not lb_AtLeastOneGroup Then

      'Permission Mask is not valid
      ls_Msg = "You must assign this employee to at least one of " & _
               "the available groups."

      Call MessageBox.Show(ls_Msg, "Permission Requirement", MessageBoxButtons.OK, MessageBoxIcon.Warning)

      'Reject the Save (Stay in Edit Screen)
      Save = False
      Exit Function

    End If

    'Check the Employee Status to see if its an Employee with Payroll Transaction(s)
    'before Trying to Archive.
    If mo_Em.Status = cEnum.Status.Archived Then

      ' When the name tab was dirty, SaveName above set mo_Em.Status from cboStatus, so the copies
      ' must run first for this test to see the new status. The query counts this employee's aPy
      ' rows whose Status is 1.
      l_c_Command = New System.Data.OleDb.OleDbCommand()
      l_c_Command.Connection = go_Company.Connection
      l_c_Command.CommandText = "SELECT COUNT(Id) AS RecordCount FROM aPy WHERE IdEm = " & _
                                mo_Em.Id & _
                                " AND Status = " & _
                                1

      ' ExecuteScalar returns the single COUNT value; any count above zero blocks archiving.
      Dim l_Num As Integer = CType(l_c_Command.ExecuteScalar(), Integer)

      If l_Num > 0 Then

        'Employee has Active Payroll Records: Cannot Archive
        erp.SetError(Me.cboStatus, "Can't Archive")
        ls_Msg = "This employee has active payroll records.  Employees with " & _
                 "payroll records cannot be archived.  If you must archive " & _
                 "this employee you must first delete all of the payroll records."

        Call MessageBox.Show(ls_Msg, "Can't Archive", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        cboStatus.Focus()
        ' Dropping the status list open lets the user pick another status straight away after the
        ' warning.
        cboStatus.DroppedDown = True

        'Reject the Save (Stay in Edit Screen)
        Save = False
        Exit Function

      End If

    End If


    '' If the Form Flag Passes, then Actually Store Changed Information in
    '' DataBase
    If FlagCheck() Then


      'Save the Employee
      mo_Em.Save()

      'Make this employee the currently selected employee
      clsPMain.IdSelected = mo_Em.Id

      'Reset the Permanent Selection
      'If the user wants this employee to be the permanent default
      'employee, then make it so.  If the user does not want
      'the currently saved employee to be the default, then
      'reset the default to nothing.

      Dim l_EmIdDefault As Integer
      ' The current default is read before any change, so it can be compared with this employee's
      ' Id. The text is converted to Integer, and "0" is used when no setting exists.
      l_EmIdDefault = CType(go_Company.GetSetting("Employees", _
                                                  "Id Default", _
                                                  "0"), _
                                                Integer)

      ' Example: the default is 12. Saving employee 15 with the box checked stores 15. Saving
      ' employee 12 unchecked stores "0". Saving employee 15 unchecked leaves 12. The Id is read
      ' after mo_Em.Save(), so the stored value is whatever Id the save leaves.
      If Me.chkDefaultEm.Checked Then

        'The User Wants the Currently Selected Employee to be the Default
        go_Company.SaveSetting("Employees", "Id Default", CStr(mo_Em.Id))

      ElseIf l_EmIdDefault = mo_Em.Id Then

        'The User Does NOT Want this Employee to be the Default
        'Unset the Default Employee Selection
        go_Company.SaveSetting("Employees", "Id Default", "0")

      End If

      'Change the Cancel Button to Display "Close"
      btnCancel.Text = "Close"
      ' True is returned only on this path, after mo_Em.Save() has been called.
      Return True

    End If

    'The Form Flag is Invalid: Reject the Save
    tbs.SelectedIndex = 4
    ' FlagCheck selects tab index 3 when it fails; this line then selects index 4, which is the
    ' tab left showing.
    Return False

  End Function

#Region "Save Procedures"

  '' SaveName
  Private Sub SaveName()

    '' ***********************************************************************
    '''' Save Name Tab
    '' ***********************************************************************
    mo_Em.Name.Prefix = Me.cboPrefix.Text
    mo_Em.Name.Last = Me.txtLastName.Text
    mo_Em.Name.First = Me.txtFirstName.Text
    mo_Em.Name.Middle = Me.txtMiddleName.Text
    mo_Em.Name.Suffix = Me.cboSuffix.Text
    ' Bit 7 of the shared Switches word mirrors chkSuffix. SaveEmployment and SaveTaxes set other
    ' bits of the same word, so each BitSetAs call must take the current Switches value rather
    ' than a fresh one.
    mo_Em.Switches = BitSetAs(mo_Em.Switches, 7, Me.chkSuffix.Checked)
    mo_Em.EmNumber = txtEmNumber.Text
    mo_Em.SSAN = txtSSAN.Text


    '' *****************************************************
    '' Process the Status of Employee
    '' *****************************************************
    '' Set Indexes of drop down box to match levels
    '' of the Employee Status Enumeration

    Select Case cboStatus.SelectedIndex
      ' List index 0, 1 and 2 become status 1, 2 and 3. Any other index, such as -1 with nothing
      ' selected, leaves mo_Em.Status as it was.
      Case 0
        mo_Em.Status = 1
      Case 1
        mo_Em.Status = 2
      Case 2
        mo_Em.Status = 3
    End Select

    ' When the company does not use employee groups, mo_Em.Group is not touched, even though Save
    ' still runs its group check on the boxes.
    If go_Company.UseEmGroups Then
      mo_Em.Group(0) = chkGroupA.Checked
      mo_Em.Group(1) = chkGroupB.Checked
      mo_Em.Group(2) = chkGroupC.Checked
      mo_Em.Group(3) = chkGroupD.Checked
      mo_Em.Group(4) = chkGroupE.Checked
      mo_Em.Group(5) = chkGroupF.Checked
      mo_Em.Group(6) = chkGroupG.Checked
      mo_Em.Group(7) = chkGroupH.Checked
    End If


    ' Clearing the flag means a later Save copies this tab again only after another change event
    ' sets it.
    mb_DirtyName = False
    Return

  End Sub

  '' SaveAddress
  Private Sub SaveAddress()

    '' **********************************************************************
    '''' Save Address Tab
    '' **********************************************************************
    mo_Em.Address.Street1 = txtAddressStreet1.Text
    ' The state comes from the Text of usrAddressState, not from a selected index.
    mo_Em.Address.Street2 = txtAddressStreet2.Text
    mo_Em.Address.City = txtAddressCity.Text
    mo_Em.Address.State = usrAddressState.Text
    mo_Em.Address.PostalCode = txtAddressPostalCode.Text

    ' Edits made through the advanced address dialog reach this routine only because that dialog's
    ' OK result sets this flag.
    mb_DirtyAddress = False
    Return

  End Sub

  '' SavePersonal
  Private Sub SavePersonal()
    '' Save Personal Tab

    mo_Em.DateOfBirth = dtpPersonalDateOfBirth.Value

    'Assign Sex
    If rdoPersonalSexMale.Checked Then
      ' The two radio buttons give "M" or "F".
      mo_Em.Sex = "M"
    ElseIf rdoPersonalSexFemale.Checked Then
      mo_Em.Sex = "F"
    Else
      ' With neither radio button checked, the stored sex is an empty string.
      mo_Em.Sex = ""
    End If

    mo_Em.HomePhone = txtPersonalHomePhone.Text
    mo_Em.SpouseName = txtPersonalSpouseName.Text
    mo_Em.EmergencyPhone = txtPersonalEmergencyPhone.Text
    mo_Em.ContactName = txtPersonalContactName.Text
    mo_Em.MobilePhone = txtPersonalMobilePhone.Text
    mo_Em.EMailAddress = txtPersonalEmailAddress.Text
    mo_Em.Race = txtPersonalRace.Text

    mb_DirtyPersonal = False
    Return

  End Sub

  '' SaveEmployment
  Private Sub SaveEmployment()

    '' Save Employment Tab

    mo_Em.JobTitle = txtEmployJobTitle.Text
    mo_Em.Badge = txtEmployBadge.Text

    ' The picker values are copied as they are, whether or not the user changed them.
    mo_Em.DateHired = dtpEmployHired.Value
    mo_Em.DateRehired = dtpEmployRehired.Value
    mo_Em.DateRaise = dtpEmployRaise.Value
    mo_Em.DateEval = dtpEmployEval.Value

    'Set Employee Switches
    mo_Em.Switches = BitSetAs(mo_Em.Switches, cEnum.EmSwitch.Statutory, chkEmployStatutory.Checked)
    mo_Em.Switches = BitSetAs(mo_Em.Switches, cEnum.EmSwitch.Officer, chkEmployOfficer.Checked)
    mo_Em.Switches = BitSetAs(mo_Em.Switches, cEnum.EmSwitch.FamilyMember, chkEmployFamily.Checked)
    mo_Em.Switches = BitSetAs(mo_Em.Switches, cEnum.EmSwitch.Seasonal, chkEmploySeasonal.Checked)

    mo_Em.IsTerminated = Me.chkEmployTerminated.Checked
    ' The termination date and reason are copied even when the Terminated box is unchecked and
    ' their controls are disabled.
    mo_Em.DateTerminated = dtpEmployTerminated.Value
    mo_Em.TerminationReason = txtEmployTerminationReason.Text

    mb_DirtyEmployment = False
    Return

  End Sub

  '' SavePay
  Private Sub SavePay()

    '' Save Pay Tab (Val of BudgetCk stored in Switches)

    Select Case cboPayFrequency.SelectedIndex
      ' The trailing numbers are pay periods per year for each choice. An index outside 0 to 7
      ' leaves mo_Em.Frequency unchanged.
      Case 0 : mo_Em.Frequency = cEnum.Frequency.Daily          '' 365
      Case 1 : mo_Em.Frequency = cEnum.Frequency.Weekly         ''  52
      Case 2 : mo_Em.Frequency = cEnum.Frequency.BiWeekly       ''  26
      Case 3 : mo_Em.Frequency = cEnum.Frequency.Bi_SemiMonthly ''  24
      Case 4 : mo_Em.Frequency = cEnum.Frequency.Monthly        ''  12
      Case 5 : mo_Em.Frequency = cEnum.Frequency.Quarterly      ''   4
      Case 6 : mo_Em.Frequency = cEnum.Frequency.Semiannually   ''   2
      Case 7 : mo_Em.Frequency = cEnum.Frequency.Annually       ''   1
    End Select

    ' A pay-from account must be selected. A Nothing SelectedItem makes the .Id access throw, and
    ' any item that is not a cListItem makes DirectCast throw.
    mo_Em.IdCkAct = DirectCast(cboPayPayFrom.SelectedItem, cListItem).Id
    mo_Em.CkMemo = txtPayCkMemo.Text

    mb_DirtyPay = False
    Return

  End Sub

  '' SaveIncomes
  Private Sub SaveIncomes()

    ' Nothing is copied from the screen here; the routine only clears the incomes flag.
    mb_DirtyIncomes = False
    Return

  End Sub

  '' SaveTaxes
  Private Sub SaveTaxes()

    '' Save Taxes Tab
    mo_Em.Switches = BitSetAs(mo_Em.Switches, 0, chkTaxFederal.Checked)
    ' Bits 0, 1 and 2 of Switches hold the federal, state and local tax checks.
    mo_Em.Switches = BitSetAs(mo_Em.Switches, 1, chkTaxState.Checked)
    mo_Em.Switches = BitSetAs(mo_Em.Switches, 2, chkTaxLocal.Checked)

    ' Clearing the flag prevents a repeat copy on the next Save unless the tax boxes change again.
    mb_DirtyTaxes = False
    Return

  End Sub

  '' SaveStatus
  Private Sub SaveStatus()

    '' Save Status Tab

    Dim l_o_EmDed As clsEmDed

    ' Only the first deduction anchored to Federal_And_State_Filing_Status is updated; Exit For
    ' skips any later one with the same anchor.
    For Each l_o_EmDed In mo_Em.DedAL
      If l_o_EmDed.Anchor = cEnum.DedAnchor.Federal_And_State_Filing_Status Then
        If IsNumeric(txtStatusFedExemptions.Text) Then
          ' Text that is not numeric stores 0 exemptions. Numeric text with a fraction is rounded
          ' by the Integer conversion, for example "3.6" becomes 4.
          l_o_EmDed.ExemptionsA = CType(txtStatusFedExemptions.Text, Integer)
        Else
          l_o_EmDed.ExemptionsA = 0
        End If
        ' The filing list index is stored directly as MaritalStatus, so an empty selection stores
        ' -1.
        l_o_EmDed.MaritalStatus = cboStatusFedFiling.SelectedIndex
        Exit For
      End If
    Next

    'Using SaveCurrentState route to avoid duplicate code
    SaveCurrentState()

    ' SaveCurrentState runs before the flag is cleared, so the whole status tab is handled in one
    ' pass.
    mb_DirtyStatus = False
    Return

  End Sub

  '' SaveDeductions
  Private Sub SaveDeductions()

    '' Save Deductions Screen


    mb_DirtyDeductions = False
    ' Nothing is copied from the screen here; the routine only clears the deductions flag.
    Return

  End Sub

  '' SaveLeaves
  Private Sub SaveLeaves()

    ' Nothing is copied from the screen here; the routine only clears the leaves flag.
    mb_DirtyLeaves = False
    Return

  End Sub

  '' SaveDirectDeposit
  Private Sub SaveDirectDeposit()

    '' Save the Direct Deposit Setup

    Dim l_o_Item As ListViewItem
    Dim l_Id As Integer
    Dim l_o_EmDD As clsEmDD
    Dim ll_ListPosition As Integer
    ' Each list row is matched to the direct-deposit entry whose Index equals the number in the
    ' row's first column. The entry then records the row's zero-based position, so the on-screen
    ' order is kept.
    For Each l_o_Item In Me.lsvDD.Items
      ' Column 0 must hold integer text; any other text makes CType throw.
      l_Id = CType(l_o_Item.SubItems(0).Text, Integer)
      For Each l_o_EmDD In mo_Em.DDAL
        If l_o_EmDD.Index = l_Id Then
          ll_ListPosition = l_o_Item.Index
          ' Example: a row at position 2 whose first column reads "5" gives the entry with Index 5
          ' a ListPosition of 2. Entries with no matching row keep their old position.
          l_o_EmDD.ListPosition = ll_ListPosition
          Exit For
        End If
      Next
    Next

    ' Rows with no matching entry in DDAL are skipped without error.
    mb_DirtyDirectDeposit = False
    Return

  End Sub


  '' SaveJobs
  Private Sub SaveJobs()

    '' Save Jobs Screen Setup

    mo_Em.IdDp = DirectCast(Me.cboJobDp.SelectedItem, cListItem).Id
    mo_Em.PayByJob = Me.chkJob.Checked
    ' Each of the four job combos must have a cListItem selected; a Nothing SelectedItem makes its
    ' .Id access throw.
    mo_Em.IdJ1 = DirectCast(Me.cboJobJ1.SelectedItem, cListItem).Id
    mo_Em.IdJ2 = DirectCast(Me.cboJobJ2.SelectedItem, cListItem).Id
    mo_Em.IdJ3 = DirectCast(Me.cboJobJ3.SelectedItem, cListItem).Id

    mb_DirtyJobs = False
    Return

  End Sub


  '' SaveCustom
  Private Sub SaveCustom()

    '' Save Custom Screen Setup

    mo_Em.Custom0 = Me.inp0.Text
    ' The eight custom inputs map one-to-one onto Custom0 to Custom7.
    mo_Em.Custom1 = Me.inp1.Text
    mo_Em.Custom2 = Me.inp2.Text
    mo_Em.Custom3 = Me.inp3.Text
    mo_Em.Custom4 = Me.inp4.Text
    mo_Em.Custom5 = Me.inp5.Text
    mo_Em.Custom6 = Me.inp6.Text
    mo_Em.Custom7 = Me.inp7.Text

    mb_DirtyCustom = False
    Return

  End Sub

  '' SaveNotes
  Private Sub SaveNotes()

    '' Save Notes Setup So Far

    mo_Em.Notes = txtNotes.Text
    ' The notes text replaces the stored notes as a whole.
    mb_DirtyNotes = False
    Return

  End Sub


  '' SaveEducation
  Private Sub SaveEducation()

    '' Save the Employee Education Information.

    Dim l_o_Item As ListViewItem
    Dim l_IdTemp As Integer
    Dim l_o_EmEd As clsEmEd
    Dim ll_ListPosition As Integer
    For Each l_o_Item In Me.lsvEd.Items
      ' Column 3 of each education row carries the entry's IdTemp and must hold integer text.
      ' Matching sets ListPosition to the row's zero-based index, as in SaveDirectDeposit.
      l_IdTemp = CType(l_o_Item.SubItems(3).Text, Integer)
      For Each l_o_EmEd In mo_Em.EdAL
        If l_o_EmEd.IdTemp = l_IdTemp Then
          ll_ListPosition = l_o_Item.Index
          l_o_EmEd.ListPosition = ll_ListPosition
          Exit For
        End If
      Next
    Next

    ' Education entries with no matching list row keep their previous ListPosition.
    mb_DirtyEducation = False
    Return

  End Sub


  '' SaveRetire
  Private Sub SaveRetire()

    ' Both retirement dates are copied from the pickers as shown.
    mo_Em.RetireAccount = Me.txtRetireAccount.Text
    mo_Em.RetireDateEligible = Me.dtpRetireEligible.Value
    mo_Em.RetireDateEnrollment = Me.dtpRetireEnrollment.Value

    mb_DirtyRetire = False
    Return

  End Sub

#End Region


#Region "Check Flag"

  ''
  'Check Permission to Save Form
  Private Function FlagCheck() As Boolean

    Dim l_c_Command As System.Data.OleDb.OleDbCommand
    Dim l_r_Reader As System.Data.OleDb.OleDbDataReader
    ' There are 281 slots, 0 to 280, indexed by a deduction's Hook. Each slot gathers the primary,
    ' secondary and additional company deductions that share that Hook. Later the front slots are
    ' reused as a packed list of the structures actually in use.
    Dim l_r_CoDedStatus(280) As DedCheckType
    Dim l_o_EmDed As clsEmDed
    Dim l_o_EmInc As clsEmInc
    Dim l_Id As Integer
    Dim l_Hook As Integer
    Dim ll_MaxRows As Integer
    Dim ls_Title As String
    Dim lb_TaxError As Boolean
    Dim lb_Temp1 As Boolean
    Dim lb_Add As Boolean
    Dim lb_Pri As Boolean
    Dim lb_Sec As Boolean

    '' ********************************************************************
    ''' Initialize Each To-Be-Taxed Entry
    '' ********************************************************************
    l_c_Command = New System.Data.OleDb.OleDbCommand()
    l_c_Command.Connection = go_Company.Connection
    ' Only company deductions with Status 1 are read, so every other deduction takes no part in
    ' the tax check. A Hook above 280 would fall outside the array and throw.
    l_c_Command.CommandText = "SELECT Id, IdHook, IsPaired, Title FROM " & _
                               "aCoDed WHERE Status = " & _
                               1

    l_r_Reader = l_c_Command.ExecuteReader()

    Try
    Do While l_r_Reader.Read()

      l_Id = CType(l_r_Reader("Id"), Integer)
      ' IdHook names the structure this deduction belongs to, and IsPaired tells primary/secondary
      ' rows from additional ones.
      l_Hook = CType(l_r_Reader("IdHook"), Integer)

      ' Each row fills the slot of its Hook. A paired row whose Id equals its Hook is the primary,
      ' a paired row with another Hook is the secondary, and an unpaired row with another Hook is
      ' the additional one. An unpaired row whose Id equals its Hook fills no slot. The table starts
      ' empty, so a pairing read earlier is kept.
      If CType(l_r_Reader("IsPaired"), Boolean) Then

        'If this Id is the same as its Hook Then This is Primary
        If l_Id = l_Hook Then
          l_r_CoDedStatus(l_Hook).IdPri = l_Id
          l_r_CoDedStatus(l_Hook).PriStatus = True
          l_r_CoDedStatus(l_Hook).PriTitle = CType(l_r_Reader("Title"), String)

          'Otherwise Secondary
        Else
          l_r_CoDedStatus(l_Hook).IdSec = l_Id
          l_r_CoDedStatus(l_Hook).SecStatus = True
          l_r_CoDedStatus(l_Hook).SecTitle = CType(l_r_Reader("Title"), String)
        End If

        'Otherwise its an Additional Deduction
      ElseIf l_Id <> l_Hook Then
        l_r_CoDedStatus(l_Hook).IdAdd = l_Id
        l_r_CoDedStatus(l_Hook).AddStatus = True
        l_r_CoDedStatus(l_Hook).AddTitle = CType(l_r_Reader("Title"), String)
      End If

    Loop
    Finally
      ' Closing in Finally releases the reader even if a conversion inside the loop throws, so the
      ' shared company connection can run the next command.
      l_r_Reader.Close()
    End Try


    '' *********************************************************************
    '''Create an Array of All Deductions Existing or Active for this employee
    '' Look at all of the Co Necessary Deduction Structures and

    ll_MaxRows = 0
    ' Only slots 1 to 280 are scanned, so a row whose Hook is 0 is filled above but never checked.
    For l_Id = 1 To 280

      ' Only slots with at least one company deduction are examined.
      If l_r_CoDedStatus(l_Id).IdPri <> 0 Or _
         l_r_CoDedStatus(l_Id).IdAdd <> 0 Or _
         l_r_CoDedStatus(l_Id).IdSec <> 0 Then

        lb_Pri = False
        lb_Add = False
        lb_Sec = False


        For Each l_o_EmDed In mo_Em.DedAL
          If l_o_EmDed.Status <> cEnum.Status.Void Then

            If l_o_EmDed.IdCoDed = l_r_CoDedStatus(l_Id).IdPri Then lb_Pri = True
            If l_o_EmDed.IdCoDed = l_r_CoDedStatus(l_Id).IdAdd Then lb_Add = True
            If l_o_EmDed.IdCoDed = l_r_CoDedStatus(l_Id).IdSec Then lb_Sec = True
          End If
        Next

        ' The status fields filled while reading are replaced here. Each becomes True only when
        ' the employee has a non-void deduction whose IdCoDed matches that company Id. Example:
        ' primary 5 and secondary 6, with the employee holding only deduction 5, leaves PriStatus
        ' True and SecStatus False.
        l_r_CoDedStatus(l_Id).PriStatus = lb_Pri
        l_r_CoDedStatus(l_Id).AddStatus = lb_Add
        l_r_CoDedStatus(l_Id).SecStatus = lb_Sec

      End If

      If l_r_CoDedStatus(l_Id).IdPri <> 0 Or _
         l_r_CoDedStatus(l_Id).IdAdd <> 0 Or _
         l_r_CoDedStatus(l_Id).IdSec <> 0 Then

        ll_MaxRows = ll_MaxRows + 1
        ' ll_MaxRows never exceeds l_Id, so this write only overwrites a slot that has already
        ' been visited. Example: if only hooks 3 and 9 are used, slot 1 receives hook 3's data and
        ' slot 2 hook 9's, and ll_MaxRows ends at 2.
        l_r_CoDedStatus(ll_MaxRows) = l_r_CoDedStatus(l_Id)
      End If

    Next

    '' ******************************************************************
    ''' Check Incomes
    '' ******************************************************************
    lb_TaxError = True

    ' Each company deduction Id is used as a bit position in an income's Flags. Every income is
    ' compared against every packed structure.
    For Each l_o_EmInc In mo_Em.IncAL

      ' The ElseIf chain acts on at most one case per structure. A secondary the employee lacks
      ' has its bit cleared from the income. Otherwise, a primary the employee lacks has its bit
      ' cleared. Otherwise, an income with both primary and secondary bits set is an error.
      ' Cleared bits change the income in place, with no message.
      For l_Id = 1 To ll_MaxRows

        'If a Secondary Plan Exists But is Not Active for the Employee,
        'the Income Cannot be Subject to It
        If l_r_CoDedStatus(l_Id).IdSec <> 0 And _
           Not l_r_CoDedStatus(l_Id).SecStatus Then

          'Invalid: Just change to not Subject to Secondary
          l_o_EmInc.Flags = BitReset(l_o_EmInc.Flags, l_r_CoDedStatus(l_Id).IdSec)


        ElseIf l_r_CoDedStatus(l_Id).IdPri <> 0 And _
               Not l_r_CoDedStatus(l_Id).PriStatus Then

          'Invalid: Just change to Subject to Secondary only
          l_o_EmInc.Flags = BitReset(l_o_EmInc.Flags, l_r_CoDedStatus(l_Id).IdPri)


        ElseIf l_r_CoDedStatus(l_Id).IdPri <> 0 And _
               l_r_CoDedStatus(l_Id).IdSec <> 0 AndAlso _
               BitCheck(l_o_EmInc.Flags, l_r_CoDedStatus(l_Id).IdPri) And _
               BitCheck(l_o_EmInc.Flags, l_r_CoDedStatus(l_Id).IdSec) Then

          'At least one emincome or emincols is set to be taxed both Pri and Sec 
          ls_Title = "At least one income, '" & l_o_EmInc.Title & _
                    "', is set to be subject to both '" & _
                     l_r_CoDedStatus(l_Id).PriTitle & _
                    "' and '" & l_r_CoDedStatus(l_Id).SecTitle & "'." & vbCrLf & vbCrLf
          ls_Title = ls_Title & "You can set it subject to one or the other, BUT NOT BOTH."

          ' The income and both deduction titles are named in the warning, and the taxes tab is
          ' shown.
          Call MessageBox.Show(ls_Title, "Invalid Tax Configuration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
          tbs.SelectedIndex = 3

          lb_TaxError = False
          ' Exit For leaves the structure loop at once, skipping the additional-tax test for this
          ' structure. The test after the loop then stops the income loop too, so only the first
          ' problem is reported.
          Exit For

        End If

        'Check is Subject to the Additional Tax (Add + Pri or Sec)
        'Logic: An income subject to an Additional Tax must also be subject
        'to the Primary or the Secondary Tax of the same structure.

        If l_r_CoDedStatus(l_Id).IdAdd <> 0 And _
           l_r_CoDedStatus(l_Id).AddStatus = True Then

          ' The additional-tax test runs only when the structure has an additional deduction that
          ' the employee holds and the income's bit for it is set.
          If BitCheck(l_o_EmInc.Flags, l_r_CoDedStatus(l_Id).IdAdd) Then

            ' lb_Temp1 is True when the income is not subject to a primary, either because none
            ' exists or because its bit is clear.
            If l_r_CoDedStatus(l_Id).IdPri = 0 Then
              lb_Temp1 = True
            ElseIf Not BitCheck(l_o_EmInc.Flags, l_r_CoDedStatus(l_Id).IdPri) Then
              lb_Temp1 = True
            Else
              lb_Temp1 = False
            End If

            ' lb_Sec is reused here and is True when the income is not subject to a secondary. Its
            ' earlier use as a found-flag ended with the structure scan.
            If l_r_CoDedStatus(l_Id).IdSec = 0 Then
              lb_Sec = True
            ElseIf Not BitCheck(l_o_EmInc.Flags, l_r_CoDedStatus(l_Id).IdSec) Then
              lb_Sec = True
            Else
              lb_Sec = False
            End If

            ' Example: primary 5, secondary 6, additional 7. Flags with only bit 7 set make both
            ' values True and raise the error. Bits 5 and 7 set make lb_Temp1 False, so the income
            ' passes.
            If lb_Temp1 And lb_Sec Then

              'At least one emincome or emincols is set to have its additional tax selected
              ls_Title = "At least one income, '" & l_o_EmInc.Title & _
                        "', is set to be subject to '" & l_r_CoDedStatus(l_Id).AddTitle & _
                        "'. " & vbCrLf & vbCrLf
              ls_Title = ls_Title & "For this to be valid it must also be subject to either '" & _
                         l_r_CoDedStatus(l_Id).PriTitle & "' or '" & _
                         l_r_CoDedStatus(l_Id).SecTitle & "'." & vbCrLf & vbCrLf
              ls_Title = ls_Title & "It cannot be set as subject to '" & l_r_CoDedStatus(l_Id).AddTitle & "' alone."

              Call MessageBox.Show(ls_Title, "Invalid Tax Configuration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
              tbs.SelectedIndex = 3

              lb_TaxError = False
              Exit For

            End If

          End If
        End If

      Next l_Id

      ' A failure found in the inner loop ends the scan of the remaining incomes.
      If Not lb_TaxError Then Exit For
    Next


    ' True when no income failed. That includes an employee with no incomes and a company with no
    ' active deduction structures.
    Return lb_TaxError

  End Function
#End Region


#Region "Event Trap Procedures"

  '' Name_TextChanged
  '' Name_KeyPress
  '' Name_Validating
  '' NameCombo_Validating
  '' txtSSAN_Validating
  '' SSAN_Validator
  '' txtEmNumber_Validating

#Region "Name Events"

  '' Name_TextChanged
  Private Sub Name_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFirstName.TextChanged, _
                                                                                             txtMiddleName.TextChanged, _
                                                                                             txtLastName.TextChanged, _
                                                                                             cboPrefix.TextChanged, _
                                                                                             cboSuffix.TextChanged, _
                                                                                             txtSSAN.TextChanged, _
                                                                                             txtEmNumber.TextChanged, _
                                                                                             cboStatus.SelectedIndexChanged
    ' Clears the three error markers that Save and SSAN_Validator set, so any edit on the name tab
    ' removes them. The handler also fires when a Validating handler rewrites the text.
    erp.SetError(txtLastName, "")
    erp.SetError(txtSSAN, "")
    erp.SetError(cboStatus, "")
    mb_DirtyName = True

  End Sub

  '' chkGroup_CheckedChanged
  Private Sub chkGroup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkGroupA.CheckedChanged, _
                                                                                                  chkGroupB.CheckedChanged, _
                                                                                                  chkGroupC.CheckedChanged, _
                                                                                                  chkGroupD.CheckedChanged, _
                                                                                                  chkGroupE.CheckedChanged, _
                                                                                                  chkGroupF.CheckedChanged, _
                                                                                                  chkGroupG.CheckedChanged, _
                                                                                                  chkGroupH.CheckedChanged

    ' A group box change marks the name tab dirty because SaveName copies the group checks.
    mb_DirtyName = True
  End Sub

  '' chkSuffix_CheckedChanged
  Private Sub chkSuffix_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSuffix.CheckedChanged
    ' The suffix box is stored in Switches by SaveName, so it marks the same tab dirty.
    mb_DirtyName = True

  End Sub

  '' Name_Keypress
  Private Sub Name_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFirstName.KeyPress, _
                                                                                                               txtMiddleName.KeyPress, _
                                                                                                               txtLastName.KeyPress, _
                                                                                                               cboPrefix.KeyPress, _
                                                                                                               cboSuffix.KeyPress, _
                                                                                                               chkSuffix.KeyPress, _
                                                                                                               txtSSAN.KeyPress, _
                                                                                                               txtEmNumber.KeyPress, _
                                                                                                               cboStatus.KeyPress, _
                                                                                                               chkDefaultEm.KeyPress


    'Tab on Enter
    If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
      ' Character 13 is Enter. SendKeys moves focus as a Tab key would, and e.Handled stops the
      ' Enter from reaching the control.
      SendKeys.Send("{TAB}")
      e.Handled = True
    End If

  End Sub

  '' Name_Validating
  Private Sub Name_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLastName.Validating, _
                                                                                                                txtFirstName.Validating, _
                                                                                                                txtMiddleName.Validating

    If mb_ValidationOn Then
      If go_User.Setting_AutoCapitals Then
        ' The name is recased only when both the form's validation switch and the user's
        ' auto-capitals setting are on.
        DirectCast(sender, TextBox).Text = ProperNoun(DirectCast(sender, TextBox).Text)
      End If
    End If

  End Sub

  '' NameCombo_Validating
  Private Sub NameCombo_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboPrefix.Validating, _
                                                                                                                     cboSuffix.Validating

    If mb_ValidationOn Then
      If go_User.Setting_AutoCapitals Then
        ' Prefix and suffix combos get the same recasing as the name text boxes.
        DirectCast(sender, ComboBox).Text = ProperNoun(DirectCast(sender, ComboBox).Text)
      End If
    End If

  End Sub

  '' SSAN_Validating
  Private Sub txtSSAN_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSSAN.Validating

    '' Validate the SSAN
    '' Format String
    txtSSAN.Text = FormatString(txtSSAN.Text, ValidateDataType.SSN, False)
    ' The text is always reformatted, even with validation off. The reformat fires
    ' Name_TextChanged, which clears the SSAN error before SSAN_Validator may set it again, so
    ' this order keeps a fresh error visible.
    If mb_ValidationOn Then SSAN_Validator(e)

  End Sub
  '' SSAN_Validator
  Private Sub SSAN_Validator(ByVal e As System.ComponentModel.CancelEventArgs)

    Dim l_c_Command As System.Data.OleDb.OleDbCommand
    Dim ls_Msg As String

    ' An invalid number cancels validation, which keeps focus in the box until it is corrected.
    If Not IsValid(txtSSAN.Text, cEnum.ValidateDataType.SSN, True) Then

      e.Cancel = True
      erp.SetError(txtSSAN, "Invalid Social Security Number")
      ls_Msg = "The social security number is invalid"
      MessageBox.Show(ls_Msg, "Invalid Social Security Number", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    Else

      '' Make sure the SSAN is not a duplicate
      If txtSSAN.Text.Length > 0 Then
        ' The duplicate check runs only for non-empty text, so a blank SSAN is never compared with
        ' other employees.
        l_c_Command = New System.Data.OleDb.OleDbCommand()
        l_c_Command.Connection = go_Company.Connection
        ' Excluding this employee's own Id stops the record from matching itself. A new record
        ' with Id 0 is compared against every stored employee.
        l_c_Command.CommandText = "SELECT COUNT(*) FROM aEm WHERE SSAN = ?" & _
                                  " AND Id <> " & mo_Em.Id
        ' The SSAN text is passed as the positional ? parameter.
        l_c_Command.Parameters.AddWithValue("@SSAN", txtSSAN.Text)

        ' A match on another employee cancels validation and marks the box. A valid, unique number
        ' leaves e.Cancel and the error marker as they are.
        If CType(l_c_Command.ExecuteScalar(), Integer) > 0 Then
          e.Cancel = True
          erp.SetError(txtSSAN, "Duplicate Social Security Number")
          ls_Msg = "The social security number is already in another employee's setup"
          MessageBox.Show(ls_Msg, "Duplicate Social Security Number", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
      End If

    End If

  End Sub

  '' txtEmNumber_Validating
  Private Sub txtEmNumber_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEmNumber.Validating

    ' Padding runs whether or not mb_ValidationOn is set.
    If CBool(go_Company.GetSetting("Employees", "Auto Pad Em Number", "0")) Then
      Dim l_Digits As Integer
      l_Digits = CType(go_Company.GetSetting("Employees", "Digits in Em Number", "6"), Integer)
      ' Example: with 6 digits, "42" becomes "000042". PadLeft never shortens text, so "1234567"
      ' stays as it is. The change fires Name_TextChanged, which marks the name tab dirty.
      txtEmNumber.Text = txtEmNumber.Text.PadLeft(l_Digits, "0"c)
    End If

  End Sub

#End Region

#Region "Address Events"

  '' Address_TextChanged
  '' Address_Keypress
  '' Address_Validating
  '' txtAddressPostalCode_Validating
  '' PostalCode_Validator

  '' Address_Changed
  Private Sub Address_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAddressStreet1.TextChanged, _
                                                                                               txtAddressStreet2.TextChanged, _
                                                                                               txtAddressCity.TextChanged, _
                                                                                               usrAddressState.TextChanged, _
                                                                                               txtAddressPostalCode.TextChanged

    ' Any address edit removes the postal-code error marker.
    erp.SetError(txtAddressPostalCode, "")
    mb_DirtyAddress = True

  End Sub

  '' Address_Keypress
  Private Sub Address_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAddressStreet1.KeyPress, _
                                                                                                                  txtAddressStreet2.KeyPress, _
                                                                                                                  txtAddressCity.KeyPress, _
                                                                                                                  usrAddressState.KeyPress, _
                                                                                                                  txtAddressPostalCode.KeyPress

    'Tab on Enter
    If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
      ' Character 13 is Enter; it is turned into a Tab press as on the name tab.
      SendKeys.Send("{TAB}")
      e.Handled = True
    End If

  End Sub

  '' Address_Validating
  Private Sub Address_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAddressStreet1.Validating, _
                                                                                                                   txtAddressStreet2.Validating, _
                                                                                                                   txtAddressCity.Validating

    If mb_ValidationOn Then
      If go_User.Setting_AutoCapitals Then
        ' The two street lines and the city are recased only when both validation and
        ' auto-capitals are on.
        DirectCast(sender, TextBox).Text = ProperNoun(DirectCast(sender, TextBox).Text)
      End If
    End If

  End Sub

  '' txtAddressPostalCode_Validating
  Private Sub txtAddressPostalCode_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAddressPostalCode.Validating

    ' As with the SSAN, the postal code is reformatted before the optional check, so the
    ' TextChanged clearing happens first.
    txtAddressPostalCode.Text = FormatString(txtAddressPostalCode.Text, ValidateDataType.PostalCode, False)
    If mb_ValidationOn Then PostalCode_Validator(e)

  End Sub

  '' PostalCode_Validator
  Private Sub PostalCode_Validator(ByVal e As System.ComponentModel.CancelEventArgs)

    Dim ls_Msg As String

    If Not IsValid(txtAddressPostalCode.Text, cEnum.ValidateDataType.PostalCode, True) Then

      e.Cancel = True
      erp.SetError(txtAddressPostalCode, "Invalid Postal Code")
      ls_Msg = "The postal code is invalid"
      MessageBox.Show(ls_Msg, "Invalid Postal Code", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    Else
      ' Unlike SSAN_Validator, a passing postal code explicitly clears both the cancel flag and
      ' the error marker.
      e.Cancel = False
      erp.SetError(txtAddressPostalCode, "")
    End If

  End Sub

#End Region

#Region "Advanced Address (Phone Numbers, E-Mail)"
  'btnAddressAdvanced_Click

  Private Sub btnAddressAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddressAdvanced.Click

    Dim l_frm_Adv As frmEmModAdvAddress

    ' The dialog receives the same mo_Em object and the modify permission.
    l_frm_Adv = New frmEmModAdvAddress(mo_Em, mb_CanModify)

    ' Only an OK result marks the address tab dirty, so the save path then runs SaveAddress.
    If l_frm_Adv.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

      mb_DirtyAddress = True

    End If

    ' The dialog is disposed after ShowDialog returns, whatever the result.
    l_frm_Adv.Dispose()
    l_frm_Adv = Nothing


  End Sub

#End Region

#Region "Personal Events"

  '' Personal_TextChanged
  '' Personal_Keypress
  '' Personal_Validating
  '' Personal_PhoneValidating

  '' Personal_Changed
  Private Sub Personal_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPersonalHomePhone.TextChanged, _
                                                                                                txtPersonalContactName.TextChanged, _
                                                                                                txtPersonalEmailAddress.TextChanged, _
                                                                                                rdoPersonalSexMale.CheckedChanged, _
                                                                                                rdoPersonalSexFemale.CheckedChanged, _
                                                                                                txtPersonalSpouseName.TextChanged, _
                                                                                                txtPersonalEmergencyPhone.TextChanged, _
                                                                                                dtpPersonalDateOfBirth.ValueChanged, _
                                                                                                txtPersonalRace.TextChanged, _
                                                                                                txtPersonalMobilePhone.TextChanged
    ' Radio, date and text changes all mark the personal tab dirty, so SavePersonal recopies every
    ' personal field.
    mb_DirtyPersonal = True

  End Sub

  '' Personal_KeyPress
  Private Sub Personal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPersonalHomePhone.KeyPress, _
                                                                                                                  txtPersonalContactName.KeyPress, _
                                                                                                                  txtPersonalEmailAddress.KeyPress, _
                                                                                                                  rdoPersonalSexMale.KeyPress, _
                                                                                                                  rdoPersonalSexFemale.KeyPress, _
                                                                                                                  txtPersonalSpouseName.KeyPress, _
                                                                                                                  txtPersonalEmergencyPhone.KeyPress, _
                                                                                                                  dtpPersonalDateOfBirth.KeyPress, _
                                                                                                                  txtPersonalRace.KeyPress, _
                                                                                                                  txtPersonalMobilePhone.KeyPress
    'Tab on Enter
    If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
      ' Character 13 is Enter; it is turned into a Tab press as on the other tabs.
      SendKeys.Send("{TAB}")
      e.Handled = True
    End If

  End Sub

  '' Personal_TextValidating
  Private Sub Personal_TextValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPersonalContactName.Validating, _
                                                                                                                        txtPersonalSpouseName.Validating, _
                                                                                                                        txtPersonalRace.Validating

    If mb_ValidationOn Then
      If go_User.Setting_AutoCapitals Then
        ' Contact name, spouse name and race are recased only when validation and auto-capitals
        ' are both on.
        DirectCast(sender, TextBox).Text = ProperNoun(DirectCast(sender, TextBox).Text)
      End If
    End If

  End Sub


  '' Personal_PhoneValidating
  Private Sub Personal_PhoneValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPersonalHomePhone.Validating, _
                                                                                                                        txtPersonalEmergencyPhone.Validating, _
                                                                                                                        txtPersonalMobilePhone.Validating


    If mb_ValidationOn Then
      If go_User.Setting_AutoTelephone Then
        ' Phone numbers are reformatted only when validation and the user's auto-telephone setting
        ' are both on. Unlike the SSAN and postal code handlers, this never cancels the focus
        ' change.
        DirectCast(sender, TextBox).Text = FormatString(DirectCast(sender, TextBox).Text, ValidateDataType.PhoneNumber, False)
      End If
    End If

  End Sub

#End Region

#Region "Employment Events"

  '' chkEmployTermination_CheckedChanged
  Private Sub chkEmployTermination_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEmployTerminated.CheckedChanged

    ' The termination date, reason and their labels are enabled only while the Terminated box is
    ' checked.
    lblEmployTerminated.Enabled = chkEmployTerminated.Checked
    dtpEmployTerminated.Enabled = chkEmployTerminated.Checked
    lblEmployTerminationReason.Enabled = chkEmployTerminated.Checked
    txtEmployTerminationReason.Enabled = chkEmployTerminated.Checked

  End Sub

  '' Employment_Changed
  Private Sub Employment_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmployJobTitle.TextChanged, _
                                                                                              txtEmployBadge.TextChanged, _
                                                                                              dtpEmployRehired.ValueChanged, _
                                                                                              dtpEmployEval.ValueChanged, _
                                                                                              chkEmployStatutory.CheckedChanged, _
                                                                                              chkEmployOfficer.CheckedChanged, _
                                                                                              chkEmployFamily.CheckedChanged, _
                                                                                              chkEmploySeasonal.CheckedChanged, _
                                                                                              txtEmployTerminationReason.TextChanged
    ' Only the controls listed above set this flag. The Terminated box and the hired, raise and
    ' terminated date pickers are not among them.
    mb_DirtyEmployment = True

  End Sub

#End Region

#End Region

End Class
