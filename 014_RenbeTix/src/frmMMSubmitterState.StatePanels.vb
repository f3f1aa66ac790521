' Lets the user edit per-state magnetic media submitter settings. The state list comes from the
' company's aCoState abbreviations, and picking an entry hides every state panel and shows the
' chosen one. A state's Activate routine fills its controls from the program settings under the
' "Mag Media Submitter" section and lays its panel over the shared mo_Location and mo_Size. Its
' Changed handler sets that state's mb_Dirty flag, and its Save routine writes the controls back.
' The dirty flags tie these together: they stop a revisited panel from being reloaded over unsaved
' edits, and on OK only flagged states are saved.
Option Strict On
Option Explicit On

Imports RenbeTix.Support
Imports RenbeTix.Forms
Imports dztools.File
Imports dztools.View.ImportExport
Imports dztools.View.StringField

Partial Public Class frmMMSubmitterState
  Inherits System.Windows.Forms.Form

#Region " State Independent Routines "

  ''' <summary>
  ''' Builds the state list from aCoState. Each row's Abbreviation becomes the item key, and
  ''' cGenB.StateName of it becomes the text shown. Rows with an empty abbreviation are skipped, so
  ''' a table holding "" and "TX" yields one item.
  ''' </summary>
  Private Sub frmMMSubmitterState_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim lo_Cmd As New OleDb.OleDbCommand
    Dim lo_DR As OleDb.OleDbDataReader
    Dim ls_State As String

    ' The company connection must already be open, because this command never opens it.
    lo_Cmd.Connection = modMain.go_Company.Connection
    lo_Cmd.CommandText = "SELECT Abbreviation FROM aCoState"
    lo_DR = lo_Cmd.ExecuteReader

    ' Items are shown through their Display property. The list is cleared first so rows never pile
    ' onto earlier entries.
    lst.DisplayMember = "Display"
    lst.Items.Clear()

    Do While lo_DR.Read
      ls_State = CStr(lo_DR.Item("Abbreviation"))
      If ls_State <> "" Then
        lst.Items.Add(New cListItem(cGenB.StateName(ls_State), ls_State))
      End If
    Loop

    ' The reader is closed before the command is disposed. Closing a plain OleDb reader leaves the
    ' shared company connection open for other callers.
    lo_DR.Close()
    lo_Cmd.Dispose()

    ' Setting SelectedIndex raises SelectedIndexChanged, which activates the first state's panel.
    ' With no states there is nothing to edit, so OK is disabled and no panel is shown.
    If lst.Items.Count > 0 Then
      lst.SelectedIndex = 0
    Else
      btnOK.Enabled = False
    End If
  End Sub

  ''' <summary>
  ''' Saves only states whose dirty flag was set by an edit, so a state never opened, or opened
  ''' without changes, keeps its stored settings untouched. Panels edited earlier are saved too,
  ''' even when another state is currently shown.
  ''' </summary>
  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                      Handles btnOK.Click
    If mb_DirtyAL Then SaveAL()
    If mb_DirtyAZ Then SaveAZ()
    If mb_DirtyCA Then SaveCA()
    If mb_DirtyDC Then SaveDC()
    If mb_DirtyFL Then SaveFL()
    If mb_DirtyGA Then SaveGA()
    If mb_DirtyIA Then SaveIA()
    If mb_DirtyIL Then SaveIL()
    If mb_DirtyKY Then SaveKY()
    If mb_DirtyLA Then SaveLA()
    If mb_DirtyMD Then SaveMD()
    If mb_DirtyMO Then SaveMO()
    If mb_DirtyNC Then SaveNC()
    If mb_DirtyNJ Then SaveNJ()
    If mb_DirtyNY Then SaveNY()
    If mb_DirtyOH Then SaveOH()
    If mb_DirtyPA Then SavePA()
    If mb_DirtySC Then SaveSC()
    If mb_DirtyTN Then SaveTN()
    If mb_DirtyTX Then SaveTX()
    If mb_DirtyVA Then SaveVA()
    If mb_DirtyWA Then SaveWA()
    ' The OK result is set before closing so the caller can tell a save from a cancel.
    DialogResult = DialogResult.OK
    Me.Close()
  End Sub

  ''' <summary>
  ''' Closes without calling any Save routine, so all edits made in the panels are dropped; stored
  ''' settings are only written by btnOK_Click.
  ''' </summary>
  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                          Handles btnCancel.Click
    Me.Close()
  End Sub

  Private Sub lst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                   Handles lst.SelectedIndexChanged
    ' Overview:
    '   This subroutine is called whenever a different state has been selected from the
    '   list. It hides all state-specific panels and calls the subroutine that
    '   activates the current state. It also disables the OK button when a state that
    '   has no setup variables is displayed.

    ' Hide all state-specific panels and re-enable the OK button.
    pnlAL.Visible = False
    pnlAZ.Visible = False
    pnlCA.Visible = False
    pnlDC.Visible = False
    pnlFL.Visible = False
    pnlGA.Visible = False
    pnlKY.Visible = False
    pnlIA.Visible = False
    pnlIL.Visible = False
    pnlLA.Visible = False
    pnlMD.Visible = False
    pnlMO.Visible = False
    pnlNC.Visible = False
    pnlNJ.Visible = False
    pnlNY.Visible = False
    pnlOH.Visible = False
    pnlPA.Visible = False
    pnlSC.Visible = False
    pnlTN.Visible = False
    pnlTX.Visible = False
    pnlVA.Visible = False
    pnlWA.Visible = False
    pnlNone.Visible = False
    ' OK is re-enabled here because a previous selection that fell through to ActivateNONE left it
    ' disabled.
    btnOK.Enabled = True

    ' Call state activation subroutine.
    Select Case CType(lst.SelectedItem, cListItem).Key
      ' Keys are the abbreviations read in the Load handler; each abbreviation that has its own
      ' panel has a matching case.
      Case "AL" : ActivateAL()
      Case "AZ" : ActivateAZ()
      Case "CA" : ActivateCA()
      Case "DC" : ActivateDC()
      Case "FL" : ActivateFL()
      Case "GA" : ActivateGA()
      Case "IA" : ActivateIA()
      Case "IL" : ActivateIL()
      Case "KY" : ActivateKY()
      Case "LA" : ActivateLA()
      Case "MD" : ActivateMD()
      Case "MO" : ActivateMO()
      Case "NC" : ActivateNC()
      Case "NJ" : ActivateNJ()
      Case "NY" : ActivateNY()
      Case "OH" : ActivateOH()
      Case "PA" : ActivatePA()
      Case "SC" : ActivateSC()
      Case "TN" : ActivateTN()
      Case "VA" : ActivateVA()
      Case "TX" : ActivateTX()
      Case "WA" : ActivateWA()
      ' Any other abbreviation from aCoState lands here; for example, a key of "OR" shows pnlNone.
      ' OK stays disabled until a state with a panel is picked, but edits already made in other
      ' panels are kept and are saved once OK is pressed.
      Case Else
          ActivateNONE()
          btnOK.Enabled = False
    End Select
  End Sub

  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                        Handles btnHelp.Click
    ShowHelp()
  End Sub

  ''' <summary>
  ''' Handles F1 on the form. Marking the event handled stops it from being passed on to parent
  ''' controls, so only this form's topic opens.
  ''' </summary>
  Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
                            Handles Me.HelpRequested
    hlpevent.Handled = True
    ShowHelp()
  End Sub

  ''' <summary>
  ''' The Help button and F1 both open the same "MMSubmitter" topic, with fMain passed to
  ''' cGenB.ShowHelpTopic.
  ''' </summary>
  Private Sub ShowHelp()
    cGenB.ShowHelpTopic(fMain, "MMSubmitter")
  End Sub

  ''' <summary>
  ''' Fills the AL controls from settings only while no unsaved AL edit is pending, so switching
  ''' away and back keeps what was typed.
  ''' </summary>
  Private Sub ActivateAL()
    If mb_DirtyAL = False Then
      txtAL_Account.Text = go_Program.GetSetting("Mag Media Submitter", "AL Account", "")
      txtAL_Computer.Text = go_Program.GetSetting("Mag Media Submitter", "AL Computer", "")
      ' CBool turns a stored "0" or "1" into False or True. When nothing is stored, the default
      ' "0" leaves the box clear.
      chkAL_Test.Checked = CBool(go_Program.GetSetting("Mag Media Submitter", "AL Test", "0"))
      ' Assigning the controls above raises their change events, which set the flag to True.
      ' Clearing it here keeps a mere load from counting as an edit, so OK does not rewrite
      ' unchanged values.
      mb_DirtyAL = False
    End If
    ' Each panel is reparented to the form and given the common location and size, so all state
    ' panels occupy one area and visibility alone decides which one is seen.
    pnlAL.Parent = Me
    pnlAL.Location = mo_Location
    pnlAL.Size = mo_Size
    pnlAL.Visible = True
  End Sub

  ''' <summary>
  ''' One handler covers every AL control, so any keystroke or check change marks the whole AL group
  ''' for saving.
  ''' </summary>
  Private Sub AL_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                     Handles txtAL_Account.TextChanged, txtAL_Computer.TextChanged, chkAL_Test.CheckedChanged
    mb_DirtyAL = True
  End Sub

  Private Sub SaveAL()
    Dim test As String
    go_Program.SaveSetting("Mag Media Submitter", "AL Account", txtAL_Account.Text)
    go_Program.SaveSetting("Mag Media Submitter", "AL Computer", txtAL_Computer.Text)
    ' The check box is stored as "1" or "0", the form that ActivateAL reads back with CBool.
    If chkAL_Test.Checked Then test = "1" Else test = "0"
    go_Program.SaveSetting("Mag Media Submitter", "AL Test", test)
  End Sub

  ''' <summary>
  ''' Follows the same load-once pattern as AL, with a single account field; an empty string is
  ''' shown when no AZ account is stored.
  ''' </summary>
  Private Sub ActivateAZ()
    If mb_DirtyAZ = False Then
      txtAZ_Account.Text = go_Program.GetSetting("Mag Media Submitter", "AZ Account", "")
      mb_DirtyAZ = False
    End If
    pnlAZ.Parent = Me
    pnlAZ.Location = mo_Location
    pnlAZ.Size = mo_Size
    pnlAZ.Visible = True
  End Sub
  Private Sub AZ_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAZ_Account.TextChanged
    mb_DirtyAZ = True
  End Sub
  Private Sub SaveAZ()
    go_Program.SaveSetting("Mag Media Submitter", "AZ Account", txtAZ_Account.Text)
  End Sub

  Private Sub ActivateCA()
    If mb_DirtyCA = False Then
      ' Only an exact "CDR" selects the CDR button. Any other stored value, including the "Disk"
      ' default, selects Disk.
      If go_Program.GetSetting("Mag Media Submitter", "CA Media", "Disk") = "CDR" Then rdoCA_CDR.Checked = True Else rdoCA_Disk.Checked = True
      chkCA_Test.Checked = CBool(go_Program.GetSetting("Mag Media Submitter", "CA Test", "0"))
      mb_DirtyCA = False
    End If
    pnlCA.Parent = Me
    pnlCA.Location = mo_Location
    pnlCA.Size = mo_Size
    pnlCA.Visible = True
  End Sub
  Private Sub CA_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                     Handles rdoCA_CDR.CheckedChanged, rdoCA_Disk.CheckedChanged, chkCA_Test.CheckedChanged
    mb_DirtyCA = True
  End Sub
  Private Sub SaveCA()
    Dim media As String
    Dim test As String
    ' Writes "CDR" or "Disk", the two values that ActivateCA tells apart.
    If rdoCA_CDR.Checked Then media = "CDR" Else media = "Disk"
    go_Program.SaveSetting("Mag Media Submitter", "CA Media", media)
    If chkCA_Test.Checked Then test = "1" Else test = "0"
    go_Program.SaveSetting("Mag Media Submitter", "CA Test", test)
  End Sub

  Private Sub ActivateDC()
    If mb_DirtyDC = False Then
      txtDC_Account.Text = go_Program.GetSetting("Mag Media Submitter", "DC Account", "")
      txtDC_Computer.Text = go_Program.GetSetting("Mag Media Submitter", "DC Computer", "")
      ' The test is the reverse of CA: only "Disk" selects Disk. Any other stored text, for
      ' example "CDR", selects the CD button.
      If go_Program.GetSetting("Mag Media Submitter", "DC Media", "Disk") = "Disk" Then rdoDC_Disk.Checked = True Else rdoDC_CD.Checked = True
      chkDC_Test.Checked = CBool(go_Program.GetSetting("Mag Media Submitter", "DC Test", "0"))
      mb_DirtyDC = False
    End If
    pnlDC.Parent = Me
    pnlDC.Location = mo_Location
    pnlDC.Size = mo_Size
    pnlDC.Visible = True
  End Sub
  Private Sub DC_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                     Handles txtDC_Account.TextChanged, txtDC_Computer.TextChanged, _
                             rdoDC_Disk.CheckedChanged, rdoDC_CD.CheckedChanged, chkDC_Test.CheckedChanged
    mb_DirtyDC = True
  End Sub
  Private Sub SaveDC()
    Dim media As String
    Dim test As String
    go_Program.SaveSetting("Mag Media Submitter", "DC Account", txtDC_Account.Text)
    go_Program.SaveSetting("Mag Media Submitter", "DC Computer", txtDC_Computer.Text)
    ' Stored as "Disk" or "CD"; together with the account, computer and test values, four DC keys
    ' are written.
    If rdoDC_Disk.Checked Then media = "Disk" Else media = "CD"
    go_Program.SaveSetting("Mag Media Submitter", "DC Media", media)
    If chkDC_Test.Checked Then test = "1" Else test = "0"
    go_Program.SaveSetting("Mag Media Submitter", "DC Test", test)
  End Sub

  Private Sub ActivateFL()
    If mb_DirtyFL = False Then
      txtFL_AgentId.Text = go_Program.GetSetting("Mag Media Submitter", "FL Agent Id", "")
      mb_DirtyFL = False
    End If
    pnlFL.Parent = Me
    pnlFL.Location = mo_Location
    pnlFL.Size = mo_Size
    pnlFL.Visible = True
  End Sub
  Private Sub FL_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFL_AgentId.TextChanged
    mb_DirtyFL = True
  End Sub
  Private Sub SaveFL()
    go_Program.SaveSetting("Mag Media Submitter", "FL Agent Id", txtFL_AgentId.Text)
  End Sub

  Private Sub ActivateGA()
    If mb_DirtyGA = False Then
      ' The media is free text, and "Floppy" is shown when nothing is stored.
      txtGA_UI_Media.Text = go_Program.GetSetting("Mag Media Submitter", "GA UI Media", "Floppy")
      ' CBool accepts both "0"/"1" and the "True"/"False" text that SaveGA stores, so values
      ' written either way read back correctly.
      chkGA_UI_Test.Checked = CBool(go_Program.GetSetting("Mag Media Submitter", "GA UI Test", "0"))
      mb_DirtyGA = False
    End If
    pnlGA.Parent = Me
    pnlGA.Location = mo_Location
    pnlGA.Size = mo_Size
    pnlGA.Visible = True
  End Sub
  Private Sub GA_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                     Handles txtGA_UI_Media.TextChanged, chkGA_UI_Test.CheckedChanged
    mb_DirtyGA = True
  End Sub
  Private Sub SaveGA()
    go_Program.SaveSetting("Mag Media Submitter", "GA UI Media", txtGA_UI_Media.Text)
    ' Unlike the other states, this stores CStr of the Boolean, which is "True" or "False" rather
    ' than "1" or "0".
    go_Program.SaveSetting("Mag Media Submitter", "GA UI Test", CStr(chkGA_UI_Test.Checked))
  End Sub

  ''' <summary>
  ''' Loads the IA account and computer fields under the same dirty-flag rule as AL.
  ''' </summary>
  Private Sub ActivateIA()
      If mb_DirtyIA = False Then
          txtIA_Account.Text = go_Program.GetSetting("Mag Media Submitter", "IA Account", "")
          txtIA_Computer.Text = go_Program.GetSetting("Mag Media Submitter", "IA Computer", "")
          mb_DirtyIA = False
      End If
      pnlIA.Parent = Me
      pnlIA.Location = mo_Location
      pnlIA.Size = mo_Size
      pnlIA.Visible = True
  End Sub
  Private Sub IA_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                     Handles txtIA_Account.TextChanged, txtIA_Computer.TextChanged
      mb_DirtyIA = True
  End Sub
  Private Sub SaveIA()
      go_Program.SaveSetting("Mag Media Submitter", "IA Account", txtIA_Account.Text)
      go_Program.SaveSetting("Mag Media Submitter", "IA Computer", txtIA_Computer.Text)
  End Sub

  Private Sub ActivateIL()
    If mb_DirtyIL = False Then
      txtIL_Account.Text = go_Program.GetSetting("Mag Media Submitter", "IL Account", "")
      ' The two radio pairs are independent. Filing type selects Modem only for an exact "Modem",
      ' and employer type selects Reimbursable only for an exact "Reimbursable"; anything else
      ' falls back to Disk and Taxable.
      If go_Program.GetSetting("Mag Media Submitter", "IL Filing Type", "Disk") = "Modem" Then rdoIL_Modem.Checked = True Else rdoIL_Disk.Checked = True
      If go_Program.GetSetting("Mag Media Submitter", "IL Employer Type", "Taxable") = "Reimbursable" Then rdoIL_Reimbursable.Checked = True Else rdoIL_Taxable.Checked = True
      mb_DirtyIL = False
    End If
    pnlIL.Parent = Me
    pnlIL.Location = mo_Location
    pnlIL.Size = mo_Size
    pnlIL.Visible = True
  End Sub
  Private Sub IL_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                     Handles txtIL_Account.TextChanged, rdoIL_Disk.CheckedChanged, rdoIL_Modem.CheckedChanged, _
                             rdoIL_Reimbursable.CheckedChanged, rdoIL_Taxable.CheckedChanged
    mb_DirtyIL = True
  End Sub
  Private Sub SaveIL()
    Dim type As String
    go_Program.SaveSetting("Mag Media Submitter", "IL Account", txtIL_Account.Text)
    ' The same variable carries both values in turn, and each is written before it is overwritten.
    If rdoIL_Modem.Checked Then type = "Modem" Else type = "Disk"
    go_Program.SaveSetting("Mag Media Submitter", "IL Filing Type", type)
    If rdoIL_Reimbursable.Checked Then type = "Reimbursable" Else type = "Taxable"
    go_Program.SaveSetting("Mag Media Submitter", "IL Employer Type", type)
  End Sub

  Private Sub ActivateKY()
    If mb_DirtyKY = False Then
      txtKY_Account.Text = go_Program.GetSetting("Mag Media Submitter", "KY Account", "")
      mb_DirtyKY = False
    End If
    pnlKY.Parent = Me
    pnlKY.Location = mo_Location
    pnlKY.Size = mo_Size
    pnlKY.Visible = True
  End Sub
  Private Sub KY_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKY_Account.TextChanged
    mb_DirtyKY = True
  End Sub
  Private Sub SaveKY()
    go_Program.SaveSetting("Mag Media Submitter", "KY Account", txtKY_Account.Text)
  End Sub

  Private Sub ActivateLA()
    If mb_DirtyLA = False Then
      txtLA_Account.Text = go_Program.GetSetting("Mag Media Submitter", "LA Account", "")
      mb_DirtyLA = False
    End If
    pnlLA.Parent = Me
    pnlLA.Location = mo_Location
    pnlLA.Size = mo_Size
    pnlLA.Visible = True
  End Sub
  Private Sub LA_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLA_Account.TextChanged
    mb_DirtyLA = True
  End Sub
  Private Sub SaveLA()
    go_Program.SaveSetting("Mag Media Submitter", "LA Account", txtLA_Account.Text)
  End Sub

  Private Sub ActivateMD()
    If mb_DirtyMD = False Then
      txtMD_Account.Text = go_Program.GetSetting("Mag Media Submitter", "MD Account", "")
      ' The corrected flag uses the same "0"/"1" storage as the AL test flag.
      chkMD_Corrected.Checked = CBool(go_Program.GetSetting("Mag Media Submitter", "MD Corrected", "0"))
      mb_DirtyMD = False
    End If
    pnlMD.Parent = Me
    pnlMD.Location = mo_Location
    pnlMD.Size = mo_Size
    pnlMD.Visible = True
  End Sub
  Private Sub MD_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                     Handles txtMD_Account.TextChanged, chkMD_Corrected.CheckedChanged
    mb_DirtyMD = True
  End Sub
  Private Sub SaveMD()
    Dim correct As String
    go_Program.SaveSetting("Mag Media Submitter", "MD Account", txtMD_Account.Text)
    If chkMD_Corrected.Checked Then correct = "1" Else correct = "0"
    go_Program.SaveSetting("Mag Media Submitter", "MD Corrected", correct)
  End Sub

  Private Sub ActivateMO()
    If mb_DirtyMO = False Then
      txtMO_TransmitterNo.Text = go_Program.GetSetting("Mag Media Submitter", "MO Transmitter No", "")
      mb_DirtyMO = False
    End If
    pnlMO.Parent = Me
    pnlMO.Location = mo_Location
    pnlMO.Size = mo_Size
    pnlMO.Visible = True
  End Sub
  Private Sub MO_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMO_TransmitterNo.TextChanged
    mb_DirtyMO = True
  End Sub
  Private Sub SaveMO()
    go_Program.SaveSetting("Mag Media Submitter", "MO Transmitter No", txtMO_TransmitterNo.Text)
  End Sub

  Private Sub ActivateNC()
    If mb_DirtyNC = False Then
      ' Unlike the other text fields, NC shows a fixed non-empty default when no remitter is
      ' stored. Pressing OK without editing does not write that default, because the reset flag
      ' keeps NC clean.
      txtNC_Remitter.Text = go_Program.GetSetting("Mag Media Submitter", "NC Remitter", "999996")
      mb_DirtyNC = False
    End If
    pnlNC.Parent = Me
    pnlNC.Location = mo_Location
    pnlNC.Size = mo_Size
    pnlNC.Visible = True
  End Sub
  Private Sub NC_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNC_Remitter.TextChanged
    mb_DirtyNC = True
  End Sub
  Private Sub SaveNC()
    go_Program.SaveSetting("Mag Media Submitter", "NC Remitter", txtNC_Remitter.Text)
  End Sub

  Private Sub ActivateNJ()
    If mb_DirtyNJ = False Then
      txtNJ_Mag.Text = go_Program.GetSetting("Mag Media Submitter", "NJ Magnetic Authorization", "")
      mb_DirtyNJ = False
    End If
    pnlNJ.Parent = Me
    pnlNJ.Location = mo_Location
    pnlNJ.Size = mo_Size
    pnlNJ.Visible = True
  End Sub
  Private Sub NJ_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNJ_Mag.TextChanged
    mb_DirtyNJ = True
  End Sub
  Private Sub SaveNJ()
    ' Text is stored upper-cased; for example, "ab12" is saved as "AB12", while the text box keeps
    ' what was typed.
    go_Program.SaveSetting("Mag Media Submitter", "NJ Magnetic Authorization", txtNJ_Mag.Text.ToUpper)
  End Sub

  Private Sub ActivateNY()
    If mb_DirtyNY = False Then
      Dim ls_Temp As String
      ls_Temp = go_Program.GetSetting("Mag Media Submitter", "NY Media", "Disk")
      ' Only "CD" selects the CD button; the "Disk" default and any other value select Disk.
      If ls_Temp = "CD" Then rdoNY_CD.Checked = True Else rdoNY_Disk.Checked = True
      chkNY_Test.Checked = CBool(go_Program.GetSetting("Mag Media Submitter", "NY Test", "0"))
      mb_DirtyNY = False
    End If
    pnlNY.Parent = Me
    pnlNY.Location = mo_Location
    pnlNY.Size = mo_Size
    pnlNY.Visible = True
  End Sub
  Private Sub NY_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                     Handles rdoNY_Disk.CheckedChanged, rdoNY_CD.CheckedChanged, chkNY_Test.CheckedChanged
    mb_DirtyNY = True
  End Sub
  Private Sub SaveNY()
    Dim ls_Temp As String
    ' The variable is reused for the test flag after the media value has been written.
    If rdoNY_CD.Checked Then ls_Temp = "CD" Else ls_Temp = "Disk"
    go_Program.SaveSetting("Mag Media Submitter", "NY Media", ls_Temp)
    If chkNY_Test.Checked Then ls_Temp = "1" Else ls_Temp = "0"
    go_Program.SaveSetting("Mag Media Submitter", "NY Test", ls_Temp)
  End Sub

  Private Sub ActivateOH()
    If mb_DirtyOH = False Then
      txtOH_Account.Text = go_Program.GetSetting("Mag Media Submitter", "OH Account", "")
      mb_DirtyOH = False
    End If
    pnlOH.Parent = Me
    pnlOH.Location = mo_Location
    pnlOH.Size = mo_Size
    pnlOH.Visible = True
  End Sub
  Private Sub OH_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOH_Account.TextChanged
    mb_DirtyOH = True
  End Sub
  Private Sub SaveOH()
    go_Program.SaveSetting("Mag Media Submitter", "OH Account", txtOH_Account.Text)
  End Sub

  Private Sub ActivatePA()
    If mb_DirtyPA = False Then
      txtPA_Account.Text = go_Program.GetSetting("Mag Media Submitter", "PA Account", "")
      mb_DirtyPA = False
    End If
    pnlPA.Parent = Me
    pnlPA.Location = mo_Location
    pnlPA.Size = mo_Size
    pnlPA.Visible = True
  End Sub
  Private Sub PA_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPA_Account.TextChanged
    mb_DirtyPA = True
  End Sub
  Private Sub SavePA()
    go_Program.SaveSetting("Mag Media Submitter", "PA Account", txtPA_Account.Text)
  End Sub

  Private Sub ActivateSC()
    If mb_DirtySC = False Then
      txtSC_Account.Text = go_Program.GetSetting("Mag Media Submitter", "SC Account", "")
      mb_DirtySC = False
    End If
    pnlSC.Parent = Me
    pnlSC.Location = mo_Location
    pnlSC.Size = mo_Size
    pnlSC.Visible = True
  End Sub
  Private Sub SC_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSC_Account.TextChanged
    mb_DirtySC = True
  End Sub
  Private Sub SaveSC()
    go_Program.SaveSetting("Mag Media Submitter", "SC Account", txtSC_Account.Text)
  End Sub

  Private Sub ActivateTN()
    If mb_DirtyTN = False Then
      txtTN_Account.Text = go_Program.GetSetting("Mag Media Submitter", "TN Account", "")
      mb_DirtyTN = False
    End If
    pnlTN.Parent = Me
    pnlTN.Location = mo_Location
    pnlTN.Size = mo_Size
    pnlTN.Visible = True
  End Sub
  Private Sub TN_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTN_Account.TextChanged
    mb_DirtyTN = True
  End Sub
  Private Sub SaveTN()
    go_Program.SaveSetting("Mag Media Submitter", "TN Account", txtTN_Account.Text)
  End Sub

  ''' <summary>
  ''' VA keeps only a media choice, read and saved as "CD" or "Disk".
  ''' </summary>
  Private Sub ActivateVA()
    If mb_DirtyVA = False Then
      Dim ls_Temp As String
      ls_Temp = go_Program.GetSetting("Mag Media Submitter", "VA Media", "Disk")
      If ls_Temp = "CD" Then rdoVA_CD.Checked = True Else rdoVA_Disk.Checked = True
      mb_DirtyVA = False
    End If
    pnlVA.Parent = Me
    pnlVA.Location = mo_Location
    pnlVA.Size = mo_Size
    pnlVA.Visible = True
  End Sub
  Private Sub VA_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                     Handles rdoVA_CD.CheckedChanged, rdoVA_Disk.CheckedChanged
    mb_DirtyVA = True
  End Sub
  Private Sub SaveVA()
    Dim ls_Temp As String
    If rdoVA_CD.Checked Then ls_Temp = "CD" Else ls_Temp = "Disk"
    go_Program.SaveSetting("Mag Media Submitter", "VA Media", ls_Temp)
  End Sub

  ''' <summary>
  ''' Loads computer, account and media. The media follows the NY rule, where only "CD" selects the
  ''' CD button.
  ''' </summary>
  Private Sub ActivateTX()
    If mb_DirtyTX = False Then
      Dim ls_Temp As String
      txtTX_Computer.Text = go_Program.GetSetting("Mag Media Submitter", "TX Computer", "")
      txtTX_Account.Text = go_Program.GetSetting("Mag Media Submitter", "TX Account", "")
      ls_Temp = go_Program.GetSetting("Mag Media Submitter", "TX Media", "Disk")
      If ls_Temp = "CD" Then rdoTX_CD.Checked = True Else rdoTX_Disk.Checked = True
      mb_DirtyTX = False
    End If
    pnlTX.Parent = Me
    pnlTX.Location = mo_Location
    pnlTX.Size = mo_Size
    pnlTX.Visible = True
  End Sub
  Private Sub TX_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                       Handles txtTX_Computer.TextChanged, txtTX_Account.TextChanged, _
                              rdoTX_CD.CheckedChanged, rdoTX_Disk.CheckedChanged
    mb_DirtyTX = True
  End Sub
  Private Sub SaveTX()
    Dim ls_Media As String
    go_Program.SaveSetting("Mag Media Submitter", "TX Computer", txtTX_Computer.Text)
    go_Program.SaveSetting("Mag Media Submitter", "TX Account", txtTX_Account.Text)
    If rdoTX_CD.Checked Then ls_Media = "CD" Else ls_Media = "Disk"
    go_Program.SaveSetting("Mag Media Submitter", "TX Media", ls_Media)
  End Sub

  ''' <summary>
  ''' Loads the WA computer field under the same load-once rule, then shows pnlWA in the common
  ''' area.
  ''' </summary>
  Private Sub ActivateWA()
    If mb_DirtyWA = False Then
      txtWA_Computer.Text = go_Program.GetSetting("Mag Media Submitter", "WA Computer", "")
      mb_DirtyWA = False
    End If
    pnlWA.Parent = Me
    pnlWA.Location = mo_Location
    pnlWA.Size = mo_Size
    pnlWA.Visible = True
  End Sub
#End Region

End Class
