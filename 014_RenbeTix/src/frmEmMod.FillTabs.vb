' Loads the tabs of the employee modify form from the employee object mo_Em and from company-level
' definitions. Most Fill routines are guarded by an mb_Filled flag, so their controls load only
' the first time, and they clear the matching mb_Dirty flag so the freshly loaded tab counts as
' unedited. The Refill routines rebuild list views from the employee's collections and can run
' again after edits; each row keeps its company-level id in the last subitem and is preselected
' when that id equals mi_IdSelected. mb_CanModify decides throughout whether editing controls are
' enabled. RefillTaxes also saves pending status edits and clears the status and employment filled
' flags, so those tabs are rebuilt when they are next filled.
Imports System.Data.OleDb
Imports RenbeTix.Controls
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Partial Public Class frmEmMod
    Inherits System.Windows.Forms.Form

#Region "Declarations & Events"

#End Region

#Region "P&P"
    ''' <summary>
    ''' Loads the pay frequency, pay-from account and check memo only once; the flag is set only at
    ''' the end, so a call that fails partway is simply rerun, and the Items.Clear calls keep a
    ''' rerun from adding duplicates.
    ''' </summary>
    Private Sub FillPay()
        If mb_FilledPay = False Then
            cboPayFrequency.Items.Clear()
            ' The order of these items must match the SelectedIndex mapping below, so reordering
            ' or adding a frequency means changing both lists together.
            cboPayFrequency.Items.Add(cGenB.FrequencyAsString(RenbeTix.Support.cEnum.Frequency.Daily))
            cboPayFrequency.Items.Add(cGenB.FrequencyAsString(RenbeTix.Support.cEnum.Frequency.Weekly))
            cboPayFrequency.Items.Add(cGenB.FrequencyAsString(RenbeTix.Support.cEnum.Frequency.BiWeekly))
            cboPayFrequency.Items.Add(cGenB.FrequencyAsString(RenbeTix.Support.cEnum.Frequency.SemiMonthly))
            cboPayFrequency.Items.Add(cGenB.FrequencyAsString(RenbeTix.Support.cEnum.Frequency.Monthly))
            cboPayFrequency.Items.Add(cGenB.FrequencyAsString(RenbeTix.Support.cEnum.Frequency.Quarterly))
            cboPayFrequency.Items.Add(cGenB.FrequencyAsString(RenbeTix.Support.cEnum.Frequency.SemiAnnually))
            cboPayFrequency.Items.Add(cGenB.FrequencyAsString(RenbeTix.Support.cEnum.Frequency.Annually))

            ' A frequency value not listed here leaves the combo with no selection.
            Select Case mo_Em.Frequency
                Case Frequency.Daily : cboPayFrequency.SelectedIndex = 0
                Case Frequency.Weekly : cboPayFrequency.SelectedIndex = 1
                Case Frequency.BiWeekly : cboPayFrequency.SelectedIndex = 2
                Case Frequency.SemiMonthly : cboPayFrequency.SelectedIndex = 3
                Case Frequency.Monthly : cboPayFrequency.SelectedIndex = 4
                Case Frequency.Quarterly : cboPayFrequency.SelectedIndex = 5
                Case Frequency.SemiAnnually : cboPayFrequency.SelectedIndex = 6
                Case Frequency.Annually : cboPayFrequency.SelectedIndex = 7
            End Select

            Dim lo_Command As New OleDbCommand
            lo_Command.Connection = go_Company.Connection
            ' Only accounts whose RecordType equals the Deposit enum value are offered; that value
            ' is appended to the SQL as its number.
            lo_Command.CommandText = "SELECT Id, Title FROM aCkAct WHERE RecordType=" & RenbeTix.Support.cEnumB.CkAct.Deposit
            ' The reader runs on the shared company connection, which must already be open, and is
            ' closed as soon as the rows are read so the connection is free for later commands.
            Dim lo_Reader As OleDbDataReader = lo_Command.ExecuteReader

            ' The combo shows each cListItem through its Display property, while the Id stays with
            ' the item for matching and saving.
            cboPayPayFrom.DisplayMember = "Display"
            cboPayPayFrom.Items.Clear()
            Do While lo_Reader.Read
                cboPayPayFrom.Items.Add(New cListItem(CType(lo_Reader.Item("Title"), String), CType(lo_Reader.Item("Id"), Integer)))
            Loop
            lo_Reader.Close()
            Dim i As Integer
            ' Linear search by Id: with accounts listed as ids 3 and 7 and IdCkAct 7, index 1 is
            ' selected; an IdCkAct that matches no account leaves nothing selected.
            For i = 0 To cboPayPayFrom.Items.Count - 1
                If CType(cboPayPayFrom.Items(i), cListItem).Id = mo_Em.IdCkAct Then
                    cboPayPayFrom.SelectedIndex = i
                    Exit For
                End If
            Next

            txtPayCkMemo.Text = mo_Em.CkMemo

            lblPayFrequency.Enabled = mb_CanModify
            cboPayFrequency.Enabled = mb_CanModify
            lblPayPayFrom.Enabled = mb_CanModify
            cboPayPayFrom.Enabled = mb_CanModify
            lblPayCkMemo.Enabled = mb_CanModify
            txtPayCkMemo.Enabled = mb_CanModify

            mb_FilledPay = True
        End If
    End Sub
#End Region

#Region "Incomes"

    ''' <summary>
    ''' The filled and dirty flags are reset even when the tab was already filled, so a repeated
    ''' call marks the tab clean without rebuilding it.
    ''' </summary>
    Private Sub FillIncomes()
        If mb_FilledIncomes = False Then
            RefillIncomes()

            ' Add is disabled only here, while RefillIncomes already bases Delete on mb_CanModify.
            If mb_CanModify = False Then
                btnIncAdd.Enabled = False
                btnIncDelete.Enabled = False
            End If
        End If
        mb_FilledIncomes = True
        mb_DirtyIncomes = False
    End Sub

    ''' <summary>
    ''' Rebuilds lsvInc from the active records in mo_Em.IncAL, with three columns per row: title,
    ''' amount, and IdCoInc as text for mapping a row back to its income.
    ''' </summary>
    Private Sub RefillIncomes()

        Dim lo_LvItem As ListViewItem
        Dim lo_EmInc As clsEmInc

        lsvInc.Items.Clear()

        For Each lo_EmInc In mo_Em.IncAL

            If lo_EmInc.Status = RenbeTix.Support.cEnum.Status.Active Then
                lo_LvItem = New ListViewItem
                lo_LvItem.SubItems(0).Text = lo_EmInc.Title
                Select Case lo_EmInc.Calculation
                    ' Rate-based calculations show Rate with two to six decimals, for example
                    ' 0.1234567 becomes "0.123457"; all other calculations show Basis with exactly
                    ' two.
                    Case IncCalculation.Decimal, IncCalculation.DeptProjects, IncCalculation.Jobs, IncCalculation.JobProjects
                        ' A magnitude below 0.000001 is written back to the record as exactly
                        ' zero, so the employee's stored value changes, not only its display.
                        If Math.Abs(lo_EmInc.Rate) < 0.000001D Then
                            lo_EmInc.Rate = 0D
                        End If
                        lo_LvItem.SubItems.Add(Format(lo_EmInc.Rate, "0.00####"))
                    Case Else
                        If Math.Abs(lo_EmInc.Basis) < 0.000001D Then
                            lo_EmInc.Basis = 0D
                        End If
                        lo_LvItem.SubItems.Add(Format(lo_EmInc.Basis, "0.00"))
                End Select
                lo_LvItem.SubItems.Add(CStr(lo_EmInc.IdCoInc))
                lsvInc.Items.Add(lo_LvItem).Selected = (lo_EmInc.IdCoInc = mi_IdSelected)
            End If
        Next

        ' More than nine rows widens the list from 284 to 302 pixels.
        If lsvInc.Items.Count > 9 Then
            lsvInc.Width = 302
        Else
            lsvInc.Width = 284
        End If

        ' Modify stays enabled whenever rows exist, even without edit rights, while Delete follows
        ' mb_CanModify; if no row matched mi_IdSelected, the first row is selected.
        If lsvInc.Items.Count > 0 Then
            btnIncModify.Enabled = True
            btnIncDelete.Enabled = mb_CanModify
            If lsvInc.SelectedItems.Count = 0 Then
                lsvInc.Items(0).Selected = True
            End If
        Else
            btnIncModify.Enabled = False
            btnIncDelete.Enabled = False
        End If

    End Sub

#End Region

#Region "Deductions"

    Private Sub FillDeductions()
        If mb_FilledDeductions = False Then
            RefillDeductions()
            If mb_CanModify = False Then
                btnDedAdd.Enabled = False
                btnDedDelete.Enabled = False
            End If
        End If
        mb_FilledDeductions = True
        mb_DirtyDeductions = False
    End Sub

    ''' <summary>
    ''' Rebuilds lsvDed from the same DedAL that RefillTaxes reads, taking only active records
    ''' marked Deduct, so no record appears in both lists.
    ''' </summary>
    Private Sub RefillDeductions()

        Dim lo_LvItem As ListViewItem
        Dim lo_EmDed As clsEmDed

        lsvDed.Items.Clear()
        For Each lo_EmDed In mo_Em.DedAL
            If lo_EmDed.Status = RenbeTix.Support.cEnum.Status.Active And lo_EmDed.TaxDed = RenbeTix.Support.cEnum.TaxDed.Deduct Then
                lo_LvItem = New ListViewItem
                lo_LvItem.SubItems(0).Text = lo_EmDed.Title
                Select Case lo_EmDed.Calculation
                    ' Decimal and Percentage both show the raw Rate without a percent sign.
                    Case DedCalculation.Decimal, DedCalculation.Percentage
                        If Math.Abs(lo_EmDed.Rate) < 0.000001D Then
                            lo_EmDed.Rate = 0D
                        End If
                        lo_LvItem.SubItems.Add(Format(lo_EmDed.Rate, "0.00####"))
                    ' The escaped "\%" prints a literal percent sign without multiplying by 100,
                    ' so a Rate of 5.25 shows as "5.25%".
                    Case DedCalculation.SimpleTax, DedCalculation.AdditionalTax, DedCalculation.PercentageTax, DedCalculation.PercentageGross
                        If Math.Abs(lo_EmDed.Rate) < 0.000001D Then
                            lo_EmDed.Rate = 0D
                        End If
                        lo_LvItem.SubItems.Add(Format(lo_EmDed.Rate, "#0.00####\%"))
                    Case DedCalculation.FixedRate, DedCalculation.BasisRate, DedCalculation.FixedAmount
                        If Math.Abs(lo_EmDed.Basis) < 0.000001D Then
                            lo_EmDed.Basis = 0D
                        End If
                        lo_LvItem.SubItems.Add(Format(lo_EmDed.Basis, "0.00"))
                    ' Department and job rates have no single value on the employee record, so a
                    ' label takes the amount column's place.
                    Case DedCalculation.DeptRate, DedCalculation.DeptProjRate
                        lo_LvItem.SubItems.Add("Dept Rate")
                    Case DedCalculation.JobRate, DedCalculation.JobDeptRate, DedCalculation.JobOtherRate, DedCalculation.JobProjRate, DedCalculation.JobDeptProjRate, DedCalculation.JobOtherProjRate
                        lo_LvItem.SubItems.Add("Job Rate")
                    ' Calculations not listed still get an empty column, so IdCoDed always sits in
                    ' the third subitem.
                    Case Else
                        lo_LvItem.SubItems.Add("")
                End Select
                lo_LvItem.SubItems.Add(CStr(lo_EmDed.IdCoDed))
                lsvDed.Items.Add(lo_LvItem).Selected = (lo_EmDed.IdCoDed = mi_IdSelected)
            End If
        Next

        If lsvDed.Items.Count > 9 Then
            lsvDed.Width = 302
        Else
            lsvDed.Width = 284
        End If

        If lsvDed.Items.Count > 0 Then
            btnDedModify.Enabled = True
            btnDedDelete.Enabled = mb_CanModify
            If lsvDed.SelectedItems.Count = 0 Then
                lsvDed.Items(0).Selected = True
            End If
        Else
            btnDedModify.Enabled = False
            btnDedDelete.Enabled = False
        End If

    End Sub

#End Region

#Region "Taxes"
    ''' <summary>
    ''' The three tax checkboxes come from separate bits of mo_Em.Switches, tested with
    ''' cGen.BitCheck.
    ''' </summary>
    Private Sub FillTaxes()

        If mb_FilledTaxes = False Then
            chkTaxFederal.Checked = cGen.BitCheck(mo_Em.Switches, cEnumB.Switches.TaxFederal)
            chkTaxState.Checked = cGen.BitCheck(mo_Em.Switches, cEnumB.Switches.TaxState)
            chkTaxLocal.Checked = cGen.BitCheck(mo_Em.Switches, cEnumB.Switches.TaxLocal)

            RefillTaxes()

            ' The whole tax group is disabled for users without edit rights, along with Add and
            ' Delete.
            grpTax.Enabled = mb_CanModify
            If mb_CanModify = False Then
                btnTaxAdd.Enabled = False
                btnTaxDelete.Enabled = False
            End If
        End If
        mb_FilledTaxes = True
        mb_DirtyTaxes = False

    End Sub

    ''' <summary>
    ''' Lists the active DedAL records marked Tax; the second column is always blank so IdCoDed
    ''' stays in the third position, as in the other lists.
    ''' </summary>
    Private Sub RefillTaxes()

        Dim lo_LvItem As ListViewItem
        Dim lo_EmDed As clsEmDed

        lsvTax.Items.Clear()
        For Each lo_EmDed In mo_Em.DedAL
            If (lo_EmDed.Status = RenbeTix.Support.cEnum.Status.Active) And (lo_EmDed.TaxDed = RenbeTix.Support.cEnum.TaxDed.Tax) Then
                lo_LvItem = New ListViewItem
                lo_LvItem.SubItems(0).Text = lo_EmDed.Title
                lo_LvItem.SubItems.Add("")
                lo_LvItem.SubItems.Add(CStr(lo_EmDed.IdCoDed))
                lsvTax.Items.Add(lo_LvItem).Selected = (lo_EmDed.IdCoDed = mi_IdSelected)
            End If
        Next

        If lsvTax.Items.Count > 9 Then
            lsvTax.Width = 302
        Else
            lsvTax.Width = 284
        End If

        If lsvTax.Items.Count > 0 Then
            btnTaxModify.Enabled = True
            btnTaxDelete.Enabled = mb_CanModify
            If lsvTax.SelectedItems.Count = 0 Then
                lsvTax.Items(0).Selected = True
            End If
        Else
            btnTaxModify.Enabled = False
            btnTaxDelete.Enabled = False
        End If

        ' ReFillStatus builds the status tab from the same DedAL records, so pending status edits
        ' are saved first and the tab is marked unfilled so it reloads on its next fill; the
        ' employment tab is marked unfilled too.
        If mb_DirtyStatus Then
            SaveStatus()
        End If
        mb_FilledStatus = False

        mb_FilledEmployment = False

    End Sub

#End Region

#Region "Status"

    Private Sub FillStatus()
        If mb_FilledStatus = False Then
            ReFillStatus()
            mb_FilledStatus = True
            mb_DirtyStatus = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the status tab from active DedAL records: the federal-anchored record sets filing
    ''' status and exemptions, and each state-base record adds one state entry.
    ''' </summary>
    Private Sub ReFillStatus()

        Dim lo_EmDed As clsEmDed
        Dim lb_ExistsFedFiling As Boolean
        Dim lo_SetInfo As clsSpStateTaxInfo

        ' The flag stays false while the state combo is cleared and refilled, and turns true only
        ' just before the final selection, so code that checks it can tell when the rebuild is
        ' complete.
        mb_RefillStatus = False

        Me.cboStatusState.DisplayMember = "StateName"
        Me.cboStatusState.Items.Clear()

        lb_ExistsFedFiling = False

        For Each lo_EmDed In mo_Em.DedAL
            If lo_EmDed.Status = RenbeTix.Support.cEnum.Status.Active Then
                Select Case lo_EmDed.Anchor
                    Case DedAnchor.TaxFed
                        ' MaritalStatus is used directly as the combo index, so the filing-status
                        ' items must be in the same order as those values; if several federal
                        ' records exist, the last one wins.
                        Me.cboStatusFedFiling.SelectedIndex = lo_EmDed.MaritalStatus
                        Me.txtStatusFedExemptions.Text = CStr(lo_EmDed.ExemptionsA)
                        lb_ExistsFedFiling = True
                    Case DedAnchor.TaxStateBase
                        lo_SetInfo = New clsSpStateTaxInfo(lo_EmDed.TaxState)
                        Me.cboStatusState.Items.Add(lo_SetInfo)
                End Select
            End If
        Next

        ' With no federal record, the federal group is disabled whatever the user's rights.
        If lb_ExistsFedFiling Then
            grpStatusFederal.Enabled = mb_CanModify
        Else
            grpStatusFederal.Enabled = lb_ExistsFedFiling
        End If

        ' An empty state list gets a placeholder built from an empty state, which guarantees that
        ' SelectedIndex = 0 below has an item to select.
        If cboStatusState.Items.Count = 0 Then

            lo_SetInfo = New clsSpStateTaxInfo("")
            cboStatusState.Items.Add(lo_SetInfo)
            grpStatusState.Enabled = False
        Else
            grpStatusState.Enabled = mb_CanModify

        End If
        mb_RefillStatus = True
        cboStatusState.SelectedIndex = 0

    End Sub

#End Region

#Region "Custom"

    ''' <summary>
    ''' Eight custom slots, 0 to 7, take their label title and input mode from the company's
    ''' employee custom-field definitions, then their values from the employee.
    ''' </summary>
    Private Sub FillCustom()

        Dim lo_CoCustom As clsCoCustom

        If mb_FilledCustom = False Then
            lo_CoCustom = New clsCoCustom(cEnumB.EmRc.Employee, 0)
            lblCustom0.Text = lo_CoCustom.Title
            inp0.Mode = lo_CoCustom.FieldType
            lo_CoCustom = New clsCoCustom(cEnumB.EmRc.Employee, 1)
            lblCustom1.Text = lo_CoCustom.Title
            inp1.Mode = lo_CoCustom.FieldType
            lo_CoCustom = New clsCoCustom(cEnumB.EmRc.Employee, 2)
            lblCustom2.Text = lo_CoCustom.Title
            inp2.Mode = lo_CoCustom.FieldType
            lo_CoCustom = New clsCoCustom(cEnumB.EmRc.Employee, 3)
            lblCustom3.Text = lo_CoCustom.Title
            inp3.Mode = lo_CoCustom.FieldType
            lo_CoCustom = New clsCoCustom(cEnumB.EmRc.Employee, 4)
            lblCustom4.Text = lo_CoCustom.Title
            inp4.Mode = lo_CoCustom.FieldType
            lo_CoCustom = New clsCoCustom(cEnumB.EmRc.Employee, 5)
            lblCustom5.Text = lo_CoCustom.Title
            inp5.Mode = lo_CoCustom.FieldType
            lo_CoCustom = New clsCoCustom(cEnumB.EmRc.Employee, 6)
            lblCustom6.Text = lo_CoCustom.Title
            inp6.Mode = lo_CoCustom.FieldType
            lo_CoCustom = New clsCoCustom(cEnumB.EmRc.Employee, 7)
            lblCustom7.Text = lo_CoCustom.Title
            inp7.Mode = lo_CoCustom.FieldType

            ' The employee's custom values are fetched only when not already available, so repeat
            ' fills don't reload them.
            If mo_Em.CustomAvailable = False Then
                mo_Em.GetCustom()
            End If

            inp0.Text = mo_Em.Custom0
            inp1.Text = mo_Em.Custom1
            inp2.Text = mo_Em.Custom2
            inp3.Text = mo_Em.Custom3
            inp4.Text = mo_Em.Custom4
            inp5.Text = mo_Em.Custom5
            inp6.Text = mo_Em.Custom6
            inp7.Text = mo_Em.Custom7
        End If

        ' Enabling runs on every call, outside the guard, so a change to mb_CanModify shows up the
        ' next time this tab is filled.
        lblCustom0.Enabled = mb_CanModify
        inp0.Enabled = mb_CanModify
        lblCustom1.Enabled = mb_CanModify
        inp1.Enabled = mb_CanModify
        lblCustom2.Enabled = mb_CanModify
        inp2.Enabled = mb_CanModify
        lblCustom3.Enabled = mb_CanModify
        inp3.Enabled = mb_CanModify
        lblCustom4.Enabled = mb_CanModify
        inp4.Enabled = mb_CanModify
        lblCustom5.Enabled = mb_CanModify
        inp5.Enabled = mb_CanModify
        lblCustom6.Enabled = mb_CanModify
        inp6.Enabled = mb_CanModify
        lblCustom7.Enabled = mb_CanModify
        inp7.Enabled = mb_CanModify

        mb_FilledCustom = True
        mb_DirtyCustom = False

    End Sub

#End Region

#Region "Notes"

    ''' <summary>
    ''' The notes text loads once, but enabling is reapplied on every call.
    ''' </summary>
    Private Sub FillNotes()
        If mb_FilledNotes = False Then
            txtNotes.Text = mo_Em.Notes
            mb_FilledNotes = True
            mb_DirtyNotes = False
        End If
        txtNotes.Enabled = mb_CanModify
        btnNotesNew.Enabled = mb_CanModify
    End Sub

#End Region

#Region "Leave"
    ''' <summary>
    ''' Unlike the other tabs, there is no filled flag here, so the list is rebuilt on every call.
    ''' </summary>
    Private Sub FillLeave()

        RefillLeave()

        If mb_CanModify = False Then
            btnLvAdd.Enabled = False
            btnLvDelete.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Lists both active and inactive leave records; inactive rows get an " (Inactive)" title and
    ''' blank columns, and only active rows are counted in li_Loop.
    ''' </summary>
    Private Sub RefillLeave()

        Dim lo_LvItem As ListViewItem
        Dim li_Loop As Integer
        Dim lo_EmLv As clsEmLv

        lsvLv.Items.Clear()
        li_Loop = 0
        For Each lo_EmLv In mo_Em.LvAL
            If lo_EmLv.Status = RenbeTix.Support.cEnum.Status.Active Or lo_EmLv.Status = RenbeTix.Support.cEnum.Status.Inactive Then
                lo_LvItem = New ListViewItem
                If lo_EmLv.Status = Support.cEnum.Status.Inactive Then
                    lo_LvItem.SubItems(0).Text = lo_EmLv.Title & " (Inactive)"
                    lo_LvItem.SubItems.Add("")
                    lo_LvItem.SubItems.Add("")
                Else
                    lo_LvItem.SubItems(0).Text = lo_EmLv.Title
                    Select Case lo_EmLv.Calculation

                        Case LvEarnCalculation.None
                            lo_LvItem.SubItems.Add("Not Accrued")

                        Case LvEarnCalculation.PerPeriod
                            lo_LvItem.SubItems.Add("Earn Per Period")

                        Case LvEarnCalculation.PerHour
                            lo_LvItem.SubItems.Add("Earn Per Hour")

                        Case LvEarnCalculation.Percentage
                            lo_LvItem.SubItems.Add("Percentage")

                        Case LvEarnCalculation.OnDate
                            ' The date #1/1/1753# is treated as no accrual date and shown as "No
                            ' Date".
                            If lo_EmLv.AccrueDate = #1/1/1753# Then
                                lo_LvItem.SubItems.Add("No Date")
                            Else
                                ' This date uses the fixed MM/dd/yyyy pattern rather than the
                                ' company date format that the retirement tab uses.
                                lo_LvItem.SubItems.Add("On: " & Format(lo_EmLv.AccrueDate, "MM/dd/yyyy"))
                            End If

                        Case Else
                            lo_LvItem.SubItems.Add("Not Accrued")
                    End Select
                    If Math.Abs(lo_EmLv.Rate) < 0.000001D Then
                        lo_EmLv.Rate = 0D
                    End If
                    Select Case lo_EmLv.Calculation
                        Case LvEarnCalculation.Percentage
                            ' Percentage leave shows Rate with a literal percent sign, so 2.5
                            ' becomes "2.50%"; all other calculations show the bare rate.
                            lo_LvItem.SubItems.Add(Format(lo_EmLv.Rate, "#0.00####\%"))
                        Case Else
                            lo_LvItem.SubItems.Add(Format(lo_EmLv.Rate, "0.00####"))
                    End Select
                    li_Loop += 1
                End If
                lo_LvItem.SubItems.Add(CStr(lo_EmLv.IdCoLv))
                lsvLv.Items.Add(lo_LvItem).Selected = (lo_EmLv.IdCoLv = mi_IdSelected)
            End If
        Next

        ' More than nine rows widens this list from 376 to 394 pixels.
        If lsvLv.Items.Count > 9 Then
            lsvLv.Width = 394
        Else
            lsvLv.Width = 376
        End If

        If lsvLv.Items.Count > 0 Then
            btnLvModify.Enabled = True
            ' Delete needs at least one active row: a list of two inactive rows leaves Modify
            ' enabled but Delete disabled.
            If li_Loop > 0 Then
                btnLvDelete.Enabled = mb_CanModify
            Else
                btnLvDelete.Enabled = False
            End If
            If lsvLv.SelectedItems.Count = 0 Then
                lsvLv.Items(0).Selected = True
            End If
        Else
            btnLvModify.Enabled = False
            btnLvDelete.Enabled = False
        End If
        ' Add is disabled here as well as in FillLeave, so the rule also holds when RefillLeave is
        ' called on its own.
        If Not mb_CanModify Then
            btnLvAdd.Enabled = False
        End If

    End Sub

#End Region

#Region "Retirement"

    ''' <summary>
    ''' Fills the retirement account and dates once, and applies the company date format to both
    ''' pickers.
    ''' </summary>
    Private Sub FillRetire()

        If mb_FilledRetire = False Then

            dtpRetireEligible.CustomFormat = go_Company.DateFormat
            dtpRetireEnrollment.CustomFormat = go_Company.DateFormat

            txtRetireAccount.Text = mo_Em.RetireAccount
            ' A DateTimePicker throws if the assigned date falls outside its MinDate to MaxDate
            ' range, so the employee dates must lie within it.
            dtpRetireEligible.Value = mo_Em.RetireDateEligible
            dtpRetireEnrollment.Value = mo_Em.RetireDateEnrollment

            lblRetireAccount.Enabled = mb_CanModify
            txtRetireAccount.Enabled = mb_CanModify
            lblRetireEligible.Enabled = mb_CanModify
            dtpRetireEligible.Enabled = mb_CanModify
            lblRetireEnrollment.Enabled = mb_CanModify
            dtpRetireEnrollment.Enabled = mb_CanModify

            mb_DirtyRetire = False
            mb_FilledRetire = True
        End If

    End Sub

#End Region

End Class
