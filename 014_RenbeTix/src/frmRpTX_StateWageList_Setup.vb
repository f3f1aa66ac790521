' Lets the user pick the columns, name format, sort order, line spacing and other options for a
' state wage list report, and keeps those choices in go_Company settings. The settings section key
' is built from the report state. The Load handler reads each setting, falling back to a default,
' and restores the checkboxes and combo selections. OK writes every choice back through Save and
' then closes with an OK result. Cancel closes without writing anything. The Help button and F1
' both open the same help topic.
Option Explicit On 
Option Strict On

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Public Class frmRpTX_StateWageList_Setup

  Private Sub frmRpTX_StateWageList_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim section As String
    Dim formatType As FormatName
    Dim i, j As Int32
    Dim item_id_line_spacing, item_id_sort_order As Int32

    ' The section key depends on go_RpController.State, so each state keeps its own options; for a
    ' state "CA" the keys live under "Reports:TX_CA_StateWageList". Save builds the key the same
    ' way, and the two must stay identical or saved options won't be found on the next load.
    section = "TX_" + go_RpController.State + "_StateWageList"

    Me.Text = " " + go_RpController.Title

    ' Flags are stored as the strings "1" and "0", and CBool turns a numeric string into True or
    ' False. The third argument is the default used when the key is absent; among these column
    ' flags only Subject Wages defaults to checked.
    chkTotalWages.Checked = CBool(go_Company.GetSetting("Reports:" + section, "Include Total Wages", "0"))
    chkExcessWages.Checked = CBool(go_Company.GetSetting("Reports:" + section, "Include Excess Wages", "0"))
    chkSubjectWages.Checked = CBool(go_Company.GetSetting("Reports:" + section, "Include Subject Wages", "1"))
    chkExcessSubjectWages.Checked = CBool(go_Company.GetSetting("Reports:" + section, "Include Excess Subject Wages", "0"))
    chkTaxableWages.Checked = CBool(go_Company.GetSetting("Reports:" + section, "Include Taxable Wages", "0"))
    chkExemptWages.Checked = CBool(go_Company.GetSetting("Reports:" + section, "Include Exempt Wages", "0"))
    chkHours.Checked = CBool(go_Company.GetSetting("Reports:" + section, "Include Hours", "0"))
    chkWeeks.Checked = CBool(go_Company.GetSetting("Reports:" + section, "Include Weeks", "0"))

    ' Each entry is a cListItem: the combo shows its Display property, and its Id carries the
    ' value that gets stored.
    cboNameFormat.DisplayMember = "Display"
    cboNameFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(FormatName.LastFirstInitial), FormatName.LastFirstInitial))
    cboNameFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(FormatName.FirstInitialLast), FormatName.FirstInitialLast))
    cboNameFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(FormatName.LastFirstNoComma), FormatName.LastFirstNoComma))
    cboNameFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(FormatName.LastFirstNoCommaComplete), FormatName.LastFirstNoCommaComplete))
    cboNameFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(FormatName.LastFirstNoCommaCompleteWithTitle), FormatName.LastFirstNoCommaCompleteWithTitle))
    cboNameFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(FormatName.LastFirst), FormatName.LastFirst))
    cboNameFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(FormatName.FirstLast), FormatName.FirstLast))
    cboNameFormat.Items.Add(New cListItem(cGenB.FormatNameAsString(FormatName.ProperCase), FormatName.ProperCase))

    ' Name Format is stored as the enum's integer value in text form, defaulting to
    ' LastFirstInitial. The loop selects the entry whose Id equals it; if none match, the combo is
    ' left with no selection.
    formatType = CType(CInt(go_Company.GetSetting("Reports:" + section, "Name Format", CStr(CInt(FormatName.LastFirstInitial)))), FormatName)
    For i = 0 To cboNameFormat.Items.Count - 1
      If (CType(cboNameFormat.Items(i), cListItem).Id = formatType) Then
        cboNameFormat.SelectedIndex = i
        Exit For
      End If
    Next

    cboSortOrder.DisplayMember = "Display"
    cboSortOrder.Items.Add(New cListItem("By Last Name", 1))
    cboSortOrder.Items.Add(New cListItem("By First Name", 2))
    cboSortOrder.Items.Add(New cListItem("By Social Security Number", 3))
    cboSortOrder.Items.Add(New cListItem("By User-defined Order", 4))

    ' Sort order Ids run 1 to 4, and the default of 1 selects "By Last Name". The selection works
    ' the same way as for the name format.
    item_id_sort_order = CInt(go_Company.GetSetting("Reports:" + section, "Sort Order", "1"))
    For i = 0 To cboSortOrder.Items.Count - 1
      If CType(cboSortOrder.Items(i), cListItem).Id = item_id_sort_order Then
        cboSortOrder.SelectedIndex = i
        Exit For
      End If
    Next

    cboLineSpacing.DisplayMember = "Display"
    cboLineSpacing.Items.Add(New cListItem("Single Line Spacing", 1))
    cboLineSpacing.Items.Add(New cListItem("Double Line Spacing", 2))
    cboLineSpacing.Items.Add(New cListItem("Triple Line Spacing", 3))

    ' The default of 2 selects double line spacing when no setting has been saved.
    item_id_line_spacing = CInt(go_Company.GetSetting("Reports:" + section, "Line Spacing", "2"))
    For i = 0 To cboLineSpacing.Items.Count - 1
      If CType(cboLineSpacing.Items(i), cListItem).Id = item_id_line_spacing Then
        cboLineSpacing.SelectedIndex = i
        Exit For
      End If
    Next

    chkIncludeFEIN.Checked = CBool(go_Company.GetSetting("Reports:" + section, "Include Federal EIN", "0"))
    chkIncludeAccountNumber.Checked = CBool(go_Company.GetSetting("Reports:" + section, "Include Account Number", "1"))
    chkRound.Checked = CBool(go_Company.GetSetting("Reports:" + section, "Round", "0"))

  End Sub

  ''' <summary>
  ''' Writes the same keys under the same section that the Load handler reads, so any key renamed
  ''' here must also be renamed there.
  ''' </summary>
  Private Sub Save()
    Dim section As String
    Dim data As String

    section = "TX_" + go_RpController.State + "_StateWageList"

    ' Each checkbox is written as "1" or "0", the same form the Load handler converts back with
    ' CBool.
    If chkTotalWages.Checked Then data = "1" Else data = "0"
    go_Company.SaveSetting("Reports:" + section, "Include Total Wages", data)
    If chkExcessWages.Checked Then data = "1" Else data = "0"
    go_Company.SaveSetting("Reports:" + section, "Include Excess Wages", data)
    If chkSubjectWages.Checked Then data = "1" Else data = "0"
    go_Company.SaveSetting("Reports:" + section, "Include Subject Wages", data)
    If chkExcessSubjectWages.Checked Then data = "1" Else data = "0"
    go_Company.SaveSetting("Reports:" + section, "Include Excess Subject Wages", data)
    If chkTaxableWages.Checked Then data = "1" Else data = "0"
    go_Company.SaveSetting("Reports:" + section, "Include Taxable Wages", data)
    If chkExemptWages.Checked Then data = "1" Else data = "0"
    go_Company.SaveSetting("Reports:" + section, "Include Exempt Wages", data)
    If chkHours.Checked Then data = "1" Else data = "0"
    go_Company.SaveSetting("Reports:" + section, "Include Hours", data)
    If chkWeeks.Checked Then data = "1" Else data = "0"
    go_Company.SaveSetting("Reports:" + section, "Include Weeks", data)

    ' Storing the combo's Id rather than its display text lets the Load handler find the same
    ' entry again by comparing Ids.
    data = CStr(CType(cboNameFormat.SelectedItem, cListItem).Id)
    go_Company.SaveSetting("Reports:" + section, "Name Format", data)
    data = CStr(CType(cboSortOrder.SelectedItem, cListItem).Id)
    go_Company.SaveSetting("Reports:" + section, "Sort Order", data)

    data = CStr(CType(cboLineSpacing.SelectedItem, cListItem).Id)
    go_Company.SaveSetting("Reports:" + section, "Line Spacing", data)

    If chkIncludeFEIN.Checked Then data = "1" Else data = "0"
    go_Company.SaveSetting("Reports:" + section, "Include Federal EIN", data)
    If chkIncludeAccountNumber.Checked Then data = "1" Else data = "0"
    go_Company.SaveSetting("Reports:" + section, "Include Account Number", data)
    If chkRound.Checked Then data = "1" Else data = "0"
    go_Company.SaveSetting("Reports:" + section, "Round", data)
  
  End Sub

  ''' <summary>
  ''' Save runs before the dialog closes, so the settings are already written when the caller sees
  ''' the OK result.
  ''' </summary>
  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Save()
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  ''' <summary>
  ''' Nothing is saved here, so any edits made in the dialog are discarded.
  ''' </summary>
  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub

  ''' <summary>
  ''' Setting Handled to True marks the F1 request as dealt with, so no other help handling runs
  ''' after this topic is shown.
  ''' </summary>
  Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
    hlpevent.Handled = True
    ShowHelp()
  End Sub


  ''' <summary>
  ''' The Help button and F1 both use this single topic key.
  ''' </summary>
  Private Sub ShowHelp()
    cGenB.ShowHelpTopic(fMain, "RpTX_StateWageList_Setup")
  End Sub

End Class
