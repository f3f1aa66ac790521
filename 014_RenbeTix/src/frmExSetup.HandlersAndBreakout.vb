' Implements the export setup dialog's buttons, check boxes and breakout editor, storing choices
' as named settings on mo_Ex. Save is the shared step: it writes the settings for the current
' export identifier plus the four include flags. The buttons that open account forms, print or
' close run Save or mo_Ex.Save before they act. For the multi-job and job-code report exports, the
' breakout list lives in go_RpController.BreakoutAL. Fill, PullList and the add, remove and move
' handlers keep that list, lstBreakout and the shared field mi_MaxIndex in step.
Imports RenbeTix.Support

Partial Public Class frmExSetup
  Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

  Private Sub btnDpoTax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDpoTax.Click


    ' Only unsaved tax-deposit changes are written before the account form opens; Cancel is
    ' relabelled Close because the changes it would abandon are already stored.
    If mo_Ex.IsDirty_DpoTax Then
      mo_Ex.Save()
      btnCancel.Text = "Close"
    End If

    Dim lo_Form As frmExAccounts
    ' Money and Quicken pass the Id of the item chosen in their data combo as the account form's
    ' modifier; every other export opens with no modifier.
    Select Case mo_Ex.Identifier
      Case cEnumB.ExIdentifier.Money
        lo_Form = New frmExAccounts(mo_Ex, cEnumB.ExCategory.DpoTax, CType(CType(cboMoney_Data.SelectedItem, cListItem).Id, cEnumB.ExModifier))
      Case cEnumB.ExIdentifier.Quicken
        lo_Form = New frmExAccounts(mo_Ex, cEnumB.ExCategory.DpoTax, CType(CType(cboQuicken_Data.SelectedItem, cListItem).Id, cEnumB.ExModifier))
      Case Else
        lo_Form = New frmExAccounts(mo_Ex, cEnumB.ExCategory.DpoTax, cEnumB.ExModifier.None)
    End Select
    lo_Form.ShowDialog()
  End Sub

  Private Sub btnDpoDed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDpoDed.Click

    ' Works like the tax-deposit button, but checks and saves the deduction-payment changes
    ' instead.
    If mo_Ex.IsDirty_DpoDed Then
      mo_Ex.Save()
      btnCancel.Text = "Close"
    End If

    Dim lo_Form As frmExAccounts
    Select Case mo_Ex.Identifier
      Case cEnumB.ExIdentifier.Money
        lo_Form = New frmExAccounts(mo_Ex, cEnumB.ExCategory.DpoDed, CType(CType(cboMoney_Data.SelectedItem, cListItem).Id, cEnumB.ExModifier))
      Case cEnumB.ExIdentifier.Quicken
        lo_Form = New frmExAccounts(mo_Ex, cEnumB.ExCategory.DpoDed, CType(CType(cboQuicken_Data.SelectedItem, cListItem).Id, cEnumB.ExModifier))
      Case Else
        lo_Form = New frmExAccounts(mo_Ex, cEnumB.ExCategory.DpoDed, cEnumB.ExModifier.None)
    End Select
    lo_Form.ShowDialog()
  End Sub

  Private Sub btnPa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPa.Click
    ' The whole setup is saved first, so the CMi_MultiJob modifier read from "Export Job" below
    ' reflects the breakout list as Save just recorded it.
    Save()
    btnCancel.Text = "Close"

    Select Case mo_Ex.Identifier
      Case cEnumB.ExIdentifier.Charter
        Dim lo_Form As New frmExAccounts(mo_Ex, cEnumB.ExCategory.Pa, CType(CType(cboCharter.SelectedItem, cListItem).Id, cEnumB.ExModifier))
        lo_Form.ShowDialog()
      Case cEnumB.ExIdentifier.CMi
        Dim lo_Form As New frmExAccountSetup_CMi(mo_Ex, cEnumB.ExCategory.Pa, CType(CType(cboCMi_Allocate.SelectedItem, cListItem).Id, cEnumB.ExModifier), Me.Location)
        lo_Form.ShowDialog()
      Case cEnumB.ExIdentifier.CMi_MultiJob
        Save()
        ' Multi-job setup needs at least one breakout. Save rewrites "Export Job" from the last
        ' active breakout, and the setup form gets that value, falling back to CMi_Job when the
        ' setting is absent.
        If go_RpController.BreakoutAL.Count > 0 Then
          Dim lo_Form As New frmExAccountSetup_CMi(mo_Ex, cEnumB.ExCategory.Pa, CType(mo_Ex.GetSetting("Export Job", CStr(cEnumB.ExModifier.CMi_Job)), cEnumB.ExModifier), Me.Location)
          lo_Form.ShowDialog()
        Else
          MessageBox.Show("You must add at least one item to the breakout list.", "No Breakout", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
      Case cEnumB.ExIdentifier.GL_Report_JobCode
        Save()
        ' The job-code ledger report opens its own setup form, again only once the breakout list
        ' has an entry.
        If go_RpController.BreakoutAL.Count > 0 Then
          Dim lo_Form As New frmRpPD_GLDept_Setup(mo_Ex, cEnumB.ExCategory.Pa)
          lo_Form.ShowDialog()
        Else
          MessageBox.Show("You must add at least one item to the breakout list.", "No Breakout", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
      Case cEnumB.ExIdentifier.Money
        Dim lo_Form As New frmExAccounts(mo_Ex, cEnumB.ExCategory.Pa, CType(CType(cboMoney_Data.SelectedItem, cListItem).Id, cEnumB.ExModifier))
        lo_Form.ShowDialog()
      Case cEnumB.ExIdentifier.Quicken
        Dim lo_Form As New frmExAccounts(mo_Ex, cEnumB.ExCategory.Pa, CType(CType(cboQuicken_Data.SelectedItem, cListItem).Id, cEnumB.ExModifier))
        lo_Form.ShowDialog()
      Case Else
        Dim lo_Form As New frmExAccounts(mo_Ex, cEnumB.ExCategory.Pa, cEnumB.ExModifier.None)
        lo_Form.ShowDialog()
    End Select
  End Sub

  ''' <summary>
  ''' Each include check box only enables or disables the button that opens that category's account
  ''' setup; the check state itself is stored by Save.
  ''' </summary>
  Private Sub chkPy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPy.CheckedChanged
    btnPy.Enabled = chkPy.Checked
  End Sub

  Private Sub chkDpoTax_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDpoTax.CheckedChanged
    btnDpoTax.Enabled = chkDpoTax.Checked
  End Sub

  Private Sub chkDpoDed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDpoDed.CheckedChanged
    btnDpoDed.Enabled = chkDpoDed.Checked
  End Sub

  Private Sub chkPa_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPa.CheckedChanged
    btnPa.Enabled = chkPa.Checked
  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    ' Save runs before the breakout check, so settings are stored even when closing is refused.
    Save()

    ' The job code ledger report, whose setup shows the breakout list, cannot be closed with OK
    ' until at least one breakout exists.
    If mo_Ex.Identifier = cEnumB.ExIdentifier.GL_Report_JobCode Then
      If go_RpController.BreakoutAL.Count = 0 Then
        MessageBox.Show("You must add at least one item to the breakout list", "No Breakout", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Exit Sub
      End If
    End If

    Me.Close()
  End Sub

  Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
    Save()
    Select Case mo_Ex.Identifier
      Case cEnumB.ExIdentifier.GL_Report_JobCode
        ' The job-code report is generated locally with its own controller, leaving
        ' go_RpController and its breakout list alone.
        Dim lo_RpController As New clsRpController(cEnumR.RpIdentifier.P021, "**", 0, Nothing)
        lo_RpController.Generate(lo_RpController, Nothing)

        ' The page estimate assumes 50 records a page, and CInt rounds halves to even. For
        ' example, 560 records gives 11.2, then 11 pages, which prompts; 525 gives 10.5, then 10,
        ' which prints without asking.
        Dim li_Pages As Integer = CInt(lo_RpController.RecordCount / 50)
        If li_Pages > 10 Then
          If MessageBox.Show("This report will require about " & li_Pages & " pages.  Do you really want to print it?", "Long Report", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            lo_RpController.PrintOnPaper()
          Else
            Exit Sub
          End If
        Else
          lo_RpController.PrintOnPaper()
        End If

      Case cEnumB.ExIdentifier.CMi, cEnumB.ExIdentifier.CMi_MultiJob
        ' The global controller holds the breakout list these exports use, so it is set aside
        ' while an export controller is generated and printed, then put back.
        Dim lo_SaveController As clsRpController = go_RpController
        go_RpController = New clsRpController(cEnumR.RpIdentifier.Export, "**", 0, Nothing)
        go_RpController.Generate(mo_Ex)
        go_RpController.PrintOnPaper()
        go_RpController = lo_SaveController

      Case Else
        ' Other exports replace go_RpController with the export controller and leave it there
        ' after printing.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.Export, "**", 0, Nothing)
        go_RpController.Generate(mo_Ex)
        go_RpController.PrintOnPaper()
    End Select

  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.Close()
  End Sub

  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub

  ''' <summary>
  ''' Marking the event handled stops Windows Forms from passing the F1 request on to other help
  ''' handling, so only the export's own setup help appears.
  ''' </summary>
  Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
    hlpevent.Handled = True
    ShowHelp()
  End Sub
  Private Sub ShowHelp()
    mo_Ex.ShowHelp_Setup()
  End Sub

  ''' <summary>
  ''' Writes the current export's control values as named settings on mo_Ex. The keys are shared
  ''' across exports, so the same key such as "Name Format" is written from whichever combo belongs
  ''' to the active identifier.
  ''' </summary>
  Private Sub Save()
    Dim le_NameFormat As cEnum.FormatName

    Select Case mo_Ex.Identifier

      Case cEnumB.ExIdentifier.Charter
        mo_Ex.SaveSetting("Export Data", CStr(CType(cboCharter.SelectedItem, cListItem).Id))

      ' RenbeTix and CompUFloor_Store share the company and store number boxes.
      Case cEnumB.ExIdentifier.RenbeTix, cEnumB.ExIdentifier.CompUFloor_Store
        mo_Ex.SaveSetting("Company Number", txtCompUFloor_CompanyNumber.Text)
        mo_Ex.SaveSetting("Store Number", txtCompUFloor_StoreNumber.Text)

      Case cEnumB.ExIdentifier.Custom
        mo_Ex.SaveSetting("Append Data", CStr(rdoCustom_Append.Checked))

        ' Date format is stored as the combo's position, not an item Id, so reordering the combo's
        ' items changes what stored values mean.
        mo_Ex.SaveSetting("Date Format", CStr(cboCustom_Date.SelectedIndex))
        mo_Ex.SaveSetting("Reversing", CStr(chkCustom_Reversing.Checked))

        mo_Ex.SaveSetting("Include Name", CStr(chkCustom_Name.Checked))
        le_NameFormat = CType(CType(cboCustom_Name.SelectedItem, cListItem).Id, cEnum.FormatName)
        mo_Ex.SaveSetting("Name Format", CStr(le_NameFormat))

        mo_Ex.SaveSetting("Include SSAN", CStr(chkCustom_SSAN.Checked))
        mo_Ex.SaveSetting("Include Number", CStr(chkCustom_Number.Checked))
        mo_Ex.SaveSetting("Include Net", CStr(chkCustom_Net.Checked))

      Case cEnumB.ExIdentifier.CMi
        mo_Ex.SaveSetting("Export Job", CStr(CType(cboCMi_Allocate.SelectedItem, cListItem).Id))
        mo_Ex.SaveSetting("Append Data", CStr(rdoCMi_Append.Checked))
        mo_Ex.SaveSetting("Reversing", CStr(chkCMi_Reversing.Checked))
        mo_Ex.SaveSetting("Include Name", CStr(rdoCMi_Name.Checked))
        mo_Ex.SaveSetting("No Job", txtCMi_NoJob.Text)
        ' The name format is written only when names are chosen; choosing numbers leaves any
        ' earlier "Name Format" value in place.
        If rdoCMi_Name.Checked Then
          le_NameFormat = CType(CType(cboCMi_Name.SelectedItem, cListItem).Id, cEnum.FormatName)
          mo_Ex.SaveSetting("Name Format", CStr(le_NameFormat))
        End If

      Case cEnumB.ExIdentifier.CMi_MultiJob
        mo_Ex.SaveSetting("Append Data", CStr(rdoExpand_Append.Checked))
        mo_Ex.SaveSetting("Reversing", CStr(chkExpand_Reversing.Checked))
        mo_Ex.SaveSetting("Include Header", CStr(chkExpand_IncludeHeader.Checked))

        Dim lo_Breakout As clsRpBreakout
        ' After Fill, active breakouts are numbered 1 to mi_MaxIndex in list order, so this picks
        ' the last active breakout and maps its kind to the "Export Job" modifier. With no active
        ' breakouts, mi_MaxIndex is 0, nothing matches and the setting is left unchanged.
        For Each lo_Breakout In go_RpController.BreakoutAL
          If lo_Breakout.Status = cEnum.Status.Active And lo_Breakout.Index = mi_MaxIndex Then
            Select Case lo_Breakout.Breakout
              Case cEnumB.Breakout.Department
                mo_Ex.SaveSetting("Export Job", CStr(cEnumB.ExModifier.CMi_Department))
              Case cEnumB.Breakout.JobClass
                mo_Ex.SaveSetting("Export Job", CStr(cEnumB.ExModifier.CMi_Class))
              Case cEnumB.Breakout.JobCategory
                mo_Ex.SaveSetting("Export Job", CStr(cEnumB.ExModifier.CMi_Category))
              Case Else
                mo_Ex.SaveSetting("Export Job", CStr(cEnumB.ExModifier.CMi_Job))
            End Select
          End If
        Next

        ' The breakout list is saved through the report controller and then reloaded with
        ' FillBreakout.
        go_RpController.Save()
        go_RpController.FillBreakout()
      Case cEnumB.ExIdentifier.GL_Report_JobCode
        go_RpController.Save()
        go_RpController.FillBreakout()
      Case cEnumB.ExIdentifier.Money
        mo_Ex.SaveSetting("Export Data", CStr(CType(cboMoney_Data.SelectedItem, cListItem).Id))
        le_NameFormat = CType(CType(cboMoney_NameFormat.SelectedItem, cListItem).Id, cEnum.FormatName)
        mo_Ex.SaveSetting("Name Format", CStr(le_NameFormat))
        mo_Ex.SaveSetting("Date Format", CStr(cboMoney_DateFormat.SelectedIndex))

      Case cEnumB.ExIdentifier.P21_Acclaim
        mo_Ex.SaveSetting("Branch Number", txtP21_Acclaim.Text)
        mo_Ex.SaveSetting("Include Branch", CStr(chkP21_Acclaim.Checked))
        mo_Ex.SaveSetting("Debits Negative", CStr(rdoP21_Acclaim_Negative.Checked))

      Case cEnumB.ExIdentifier.QuickBooks
        le_NameFormat = CType(CType(cboQuickBooks_NameFormat.SelectedItem, cListItem).Id, cEnum.FormatName)
        mo_Ex.SaveSetting("Name Format", CStr(le_NameFormat))
        mo_Ex.SaveSetting("Reversing", CStr(chkQuickBooks_Reversing.Checked))

      Case cEnumB.ExIdentifier.Quicken
        mo_Ex.SaveSetting("Export Data", CStr(CType(cboQuicken_Data.SelectedItem, cListItem).Id))
        le_NameFormat = CType(CType(cboQuicken_NameFormat.SelectedItem, cListItem).Id, cEnum.FormatName)
        mo_Ex.SaveSetting("Name Format", CStr(le_NameFormat))
        mo_Ex.SaveSetting("Date Format", CStr(cboQuicken_DateFormat.SelectedIndex))

    End Select

    ' The four include flags are written for every export identifier, after its own settings.
    mo_Ex.SaveSetting("Include Payroll", CStr(chkPy.Checked))
    mo_Ex.SaveSetting("Include Form 1099", CStr(chkPa.Checked))
    mo_Ex.SaveSetting("Include Tax Deposits", CStr(chkDpoTax.Checked))
    mo_Ex.SaveSetting("Include Deduction Payments", CStr(chkDpoDed.Checked))
    ' CMi and CMi_MultiJob fall into an empty case, so mo_Ex.Save runs here only for the other
    ' identifiers.
    Select Case mo_Ex.Identifier
      Case cEnumB.ExIdentifier.CMi, cEnumB.ExIdentifier.CMi_MultiJob

      Case Else
        mo_Ex.Save()
    End Select
  End Sub

  Private Sub chkCustom_Name_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCustom_Name.CheckedChanged
    lblCustom_Name.Enabled = chkCustom_Name.Checked
    cboCustom_Name.Enabled = chkCustom_Name.Checked
  End Sub

#Region "Breakout"
  ''' <summary>
  ''' Rebuilds both list boxes from BreakoutAL. Available shows each of the four breakout kinds that
  ''' has no active entry. The breakout list shows the active entries, renumbering ListPosition from
  ''' 0 and Index from 1. For example, [Department active, Job inactive, Class active] offers Job
  ''' Code and Job Category, and lists Department (position 0, index 1) and Class (position 1, index
  ''' 2), with mi_MaxIndex 2.
  ''' </summary>
  Private Sub Fill()
    lstAvailable.Items.Clear()
    lstAvailable.DisplayMember = "Display"

    Dim lb_Include As Boolean
    Dim lo_Breakout As clsRpBreakout

    lb_Include = True
    For Each lo_Breakout In go_RpController.BreakoutAL
      If lo_Breakout.Breakout = cEnumB.Breakout.Department And lo_Breakout.Status = cEnum.Status.Active Then
        lb_Include = False
        Exit For
      End If
    Next
    If lb_Include Then
      lstAvailable.Items.Add(New cListItem("Department", cEnumB.Breakout.Department))
    End If

    lb_Include = True
    For Each lo_Breakout In go_RpController.BreakoutAL
      If lo_Breakout.Breakout = cEnumB.Breakout.JobNumber And lo_Breakout.Status = cEnum.Status.Active Then
        lb_Include = False
        Exit For
      End If
    Next
    If lb_Include Then
      lstAvailable.Items.Add(New cListItem("Job Code", cEnumB.Breakout.JobNumber))
    End If

    lb_Include = True
    For Each lo_Breakout In go_RpController.BreakoutAL
      If lo_Breakout.Breakout = cEnumB.Breakout.JobClass And lo_Breakout.Status = cEnum.Status.Active Then
        lb_Include = False
        Exit For
      End If
    Next
    If lb_Include Then
      lstAvailable.Items.Add(New cListItem("Job Class", cEnumB.Breakout.JobClass))
    End If

    lb_Include = True
    For Each lo_Breakout In go_RpController.BreakoutAL
      If lo_Breakout.Breakout = cEnumB.Breakout.JobCategory And lo_Breakout.Status = cEnum.Status.Active Then
        lb_Include = False
        Exit For
      End If
    Next
    If lb_Include Then
      lstAvailable.Items.Add(New cListItem("Job Category", cEnumB.Breakout.JobCategory))
    End If

    ' With every kind in use there is nothing to add, so Add is disabled rather than left with no
    ' selection.
    If lstAvailable.Items.Count = 0 Then
      btnAdd.Enabled = False
    Else
      lstAvailable.SelectedIndex = 0
      btnAdd.Enabled = True
    End If

    lstBreakout.Items.Clear()
    lstBreakout.DisplayMember = "TabTitle"

    Dim li_Cnt As Integer = 0
    ' mi_MaxIndex ends equal to the number of active breakouts, which both btnAdd and Save's
    ' multi-job branch rely on.
    mi_MaxIndex = 0
    For Each lo_Breakout In go_RpController.BreakoutAL
      If lo_Breakout.Status = cEnum.Status.Active Then
        lo_Breakout.ListPosition = li_Cnt
        mi_MaxIndex += 1
        lo_Breakout.Index = mi_MaxIndex
        li_Cnt += 1
        lstBreakout.Items.Add(lo_Breakout)
      End If
    Next

    If lstBreakout.Items.Count = 0 Then
      btnRemove.Enabled = False
    Else
      lstBreakout.SelectedIndex = 0
      btnRemove.Enabled = True
    End If
  End Sub

  ''' <summary>
  ''' The new breakout's ListPosition and Index are provisional: Fill renumbers every active entry
  ''' straight after it is added to BreakoutAL.
  ''' </summary>
  Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
    Dim lo_ListItem As cListItem = CType(lstAvailable.SelectedItem, cListItem)
    Dim lo_Breakout As New clsRpBreakout(cEnumB.BreakoutFamily.Report, CInt(go_RpController.Identifier), CType(lo_ListItem.Id, cEnumB.Breakout))
    lo_Breakout.ListPosition = lstBreakout.Items.Count + 1
    mi_MaxIndex += 1
    lo_Breakout.Index = mi_MaxIndex
    lo_Breakout.Status = cEnum.Status.Active
    go_RpController.BreakoutAL.Add(lo_Breakout)
    Fill()
  End Sub

  Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
    Dim lo_Breakout As clsRpBreakout
    ' Removal only marks matching entries inactive, so they stay in BreakoutAL and are skipped by
    ' Fill and PullList.
    Dim li_Index As Integer = CType(lstBreakout.SelectedItem, clsRpBreakout).Index
    For Each lo_Breakout In go_RpController.BreakoutAL
      If lo_Breakout.Index = li_Index Then lo_Breakout.Status = cEnum.Status.InActive
    Next
    Fill()
  End Sub

  ''' <summary>
  ''' Moves the selected breakout up one row in lstBreakout, beeping at the top. PullList then
  ''' copies the new row order into BreakoutAL, and Fill rebuilds the display from that list.
  ''' </summary>
  Private Sub rptUp_Fire() Handles rptUp.Click
    Dim li_BreakoutIndex As Integer = lstBreakout.SelectedIndex
    If li_BreakoutIndex < 0 Then Exit Sub
    Dim lo_Breakout As clsRpBreakout = CType(lstBreakout.Items(lstBreakout.SelectedIndex), clsRpBreakout)
    li_BreakoutIndex -= 1
    If li_BreakoutIndex < 0 Then
      Beep()
      Exit Sub
    End If
    lstBreakout.Items.RemoveAt(lstBreakout.SelectedIndex)
    lstBreakout.Items.Insert(li_BreakoutIndex, lo_Breakout)

    PullList()
    Fill()
    lstBreakout.SelectedIndex = li_BreakoutIndex
  End Sub

  ''' <summary>
  ''' The same as moving up, but one row down, beeping when the selection is already last.
  ''' </summary>
  Private Sub rptDown_Fire() Handles rptDown.Click
    Dim li_BreakoutIndex As Integer = lstBreakout.SelectedIndex
    If li_BreakoutIndex < 0 Then Exit Sub
    Dim lo_Breakout As clsRpBreakout = CType(lstBreakout.Items(lstBreakout.SelectedIndex), clsRpBreakout)
    li_BreakoutIndex += 1
    If li_BreakoutIndex > lstBreakout.Items.Count - 1 Then
      Beep()
      Exit Sub
    End If
    lstBreakout.Items.RemoveAt(lstBreakout.SelectedIndex)
    lstBreakout.Items.Insert(li_BreakoutIndex, lo_Breakout)

    PullList()
    Fill()
    lstBreakout.SelectedIndex = li_BreakoutIndex
  End Sub

  ''' <summary>
  ''' Walks lstBreakout in display order and, for each row, finds the active BreakoutAL entry with
  ''' the same Index, giving it the next ListPosition from 0. The list is then sorted so Fill, which
  ''' reads BreakoutAL in its stored order, shows the new order.
  ''' </summary>
  Private Sub PullList()
    Dim i As Integer
    Dim j As Integer
    Dim li_Index As Integer
    Dim lo_Breakout As clsRpBreakout
    Dim li_Position As Integer

    li_Position = 0
    For i = 0 To lstBreakout.Items.Count - 1
      li_Index = CType(lstBreakout.Items(i), clsRpBreakout).Index
      For j = 0 To go_RpController.BreakoutAL.Count - 1
        lo_Breakout = CType(go_RpController.BreakoutAL(j), clsRpBreakout)
        If lo_Breakout.Index = li_Index And lo_Breakout.Status = cEnum.Status.Active Then
          lo_Breakout.ListPosition = li_Position

          li_Position += 1

          go_RpController.BreakoutAL(j) = lo_Breakout
          Exit For
        End If
      Next
    Next
    go_RpController.BreakoutAL.Sort()
  End Sub
#End Region


  ''' <summary>
  ''' Both radio buttons are wired here, so the name-format combo and label follow rdoCMi_Name
  ''' whichever button changed.
  ''' </summary>
  Private Sub rdoCMi_Name_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCMi_Name.CheckedChanged, rdoCMi_Number.CheckedChanged
    If rdoCMi_Name.Checked Then
      cboCMi_Name.Enabled = True
      lblCMi_Name.Enabled = True
    Else
      cboCMi_Name.Enabled = False
      lblCMi_Name.Enabled = False
    End If
  End Sub

  Private Sub btnExpand_FileMarker_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExpand_FileMarker.Click
    Dim lo_Form As New frmExFileMarker_Expand(mo_Ex, Me.Location)
    lo_Form.ShowDialog()
  End Sub

End Class
