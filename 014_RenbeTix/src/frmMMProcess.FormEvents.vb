' Collects the output options for a magnetic-media report run and keeps them between sessions. On
' load, the form reads saved settings keyed by the report identifier in modMain.go_RpController:
' disk drive, file name, and, for rp1120 only, the state and local-tax choices. Save writes the
' same keys back. It runs from Create and Labels and again in Closing, so Create saves twice. Load
' copies the global controller's identifier, state and dates into mu_W2Controller, and Closing
' copies the state and dates back. Journal and Labels push this form onto go_FormStack, and
' Closing pops it once on every close.
Partial Public Class frmMMProcess
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

	Private Sub btnCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreate.Click
		' Settings are written before Process runs. Close then raises Closing, which calls Save a
		' second time and restores the global controller.
		Save()
		Process()
		Close()
	End Sub

	Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
		Dim ls_FileName As String
		Select Case mu_W2Controller.Identifier
			Case Support.cEnumR.RpIdentifier.rp1260
				' For rp1260 the viewer opens the text file in the common folder rather than the
				' file named on the form. That default form name is a ZIP, which Notepad cannot
				' show.
				ls_FileName = modMain.go_Program.Persisted.JETCommonFolder & "\UIWAGES.TXT"
			Case Else
				' Drive and name are joined directly. GetLogicalDrives entries end in a backslash,
				' so "C:\" and "W2REPORT" give "C:\W2REPORT".
				ls_FileName = Me.cboDisk.Text & Me.txtFile.Text
		End Select
		Try
			Dim go_Viewer As New System.Diagnostics.Process()
			go_Viewer.StartInfo.FileName = "Notepad"
			go_Viewer.StartInfo.WindowStyle = ProcessWindowStyle.Normal
			go_Viewer.StartInfo.Arguments = ls_FileName
			go_Viewer.Start()
		Catch ex As Exception
			MessageBox.Show("Unable to run the viewer.", "Invalid Viewer File Name", MessageBoxButtons.OK, MessageBoxIcon.Warning)
		End Try
	End Sub

	Private Sub btnJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJournal.Click
		' The form goes on the stack before the report is shown. Closing later pops the stack.
		modMain.go_FormStack.Push(Me)

		' When the Specific option is chosen, the rp2015 journal report gets the selected state's
		' key, for example "AL", in MiscText. Otherwise it gets an empty string.
		Dim lo_RpController As New clsRpController(Support.cEnumR.RpIdentifier.rp2015, "", 0, Nothing)
		If rdoStateSpecific.Checked Then
			lo_RpController.MiscText = CType(cboStateSpecific.SelectedItem, cListItem).Key
		Else
			lo_RpController.MiscText = ""
		End If
		lo_RpController.Generate(lo_RpController)
		lo_RpController.Display()
	End Sub

	Private Sub btnLabel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLabel.Click
		' Current choices are persisted before the labels form opens, so they are kept even though
		' this form stays open.
		Save()
		modMain.go_FormStack.Push(Me)

		Dim lo_Form As New frmMMLabels
		' The labels form is a non-modal MDI child of the main window, so this handler returns
		' immediately.
		lo_Form.MdiParent = modMain.fMain
		lo_Form.Show()
	End Sub

	Private Sub btnSubmitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSubmitter.Click
		Dim lo_MagMediaSubmitter As New frmMMSubmitter
		If lo_MagMediaSubmitter.ShowDialog() = DialogResult.OK Then
			Dim ls_Temp As String
			' Only rp1366 reacts to the submitter dialog. The file name is rebuilt from the
			' authorization setting just saved, for example "12345" gives "WR12345.TXT". Other
			' reports keep their current name.
			Select Case modMain.go_RpController.Identifier
				Case Support.cEnumR.RpIdentifier.rp1366
					ls_Temp = modMain.go_Program.GetSetting("Mag Media Submitter", "NJ Magnetic Authorization", "")
					ls_Temp = "WR" & ls_Temp & ".TXT"
					txtFile.Text = ls_Temp
			End Select
		End If
	End Sub

	Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
		Me.Close()
	End Sub

	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub

	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
		' Marking the event handled stops the default help processing, so the topic opens only
		' once.
		hlpevent.Handled = True
		ShowHelp()
	End Sub

	Private Sub ShowHelp()
		Support.cGenB.ShowHelpTopic(modMain.fMain, "MMProcessing")
	End Sub

	Private Sub frmMMProcess_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim lo_Command As OleDb.OleDbCommand
		Dim lo_Read As OleDb.OleDbDataReader
		Dim X As Integer
		Dim ls_DiskDrive, ls_Temp, ls_State As String
		Dim lx_IdLocal As Integer

		Cursor.Current = Cursors.WaitCursor

		' Changes to state or dates are made on this copy and only reach the global controller
		' when the form closes.
		mu_W2Controller = New clsRpTX_FormW2.W2ControllerType
		mu_W2Controller.Identifier = modMain.go_RpController.Identifier
		mu_W2Controller.State = modMain.go_RpController.State
		mu_W2Controller.DateStart = modMain.go_RpController.DateStart
		mu_W2Controller.DateEnd = modMain.go_RpController.DateEnd

		txtReport.Text = modMain.go_RpController.Title
		txtPeriod.Text = modMain.go_RpController.DateString

		' The saved drive must match a GetLogicalDrives entry exactly, including the trailing
		' backslash, for it to be preselected.
		ls_DiskDrive = modMain.go_Program.GetSetting("Mag Media Submitter", "Disk Drive", "A:\")

		For X = 0 To System.IO.Directory.GetLogicalDrives.GetUpperBound(0)
			Me.cboDisk.Items.Add(System.IO.Directory.GetLogicalDrives(X))
			If System.IO.Directory.GetLogicalDrives(X) = ls_DiskDrive Then Me.cboDisk.SelectedIndex = X
		Next
		' If the saved drive is no longer present, the first drive is selected. If no drives
		' exist, the combo stays empty.
		If Me.cboDisk.Items.Count > 0 Then
			If Me.cboDisk.SelectedIndex = -1 Then Me.cboDisk.SelectedIndex = 0
		End If

		' Each report identifier has its own settings key and default name, matching the key Save
		' writes. Unlisted identifiers share the plain "File Name" key.
		Select Case modMain.go_RpController.Identifier
			Case Support.cEnumR.RpIdentifier.rp1216
				Me.txtFile.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "AL UI File Name", "ALAWAGES")
			Case Support.cEnumR.RpIdentifier.rp1226
				Me.txtFile.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "AZ UI File Name", "W2REPORT")
			Case Support.cEnumR.RpIdentifier.rp1230
				Me.txtFile.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "CA File Name", "MMREF")
			Case Support.cEnumR.RpIdentifier.rp1245
				Me.txtFile.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "DC UI File Name", "DCWAGE.TXT")
			Case Support.cEnumR.RpIdentifier.rp1255
				Me.txtFile.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "FL File Name", "W2REPORT.txt")
			Case Support.cEnumR.RpIdentifier.rp1260
				Me.txtFile.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "GA UI File Name", "UIWAGES.ZIP")
			Case Support.cEnumR.RpIdentifier.rp1270
				Me.txtFile.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "IA UI File Name", "UIWAGES.TXT")
			Case Support.cEnumR.RpIdentifier.rp1280
				' The IL name is built rather than read from settings. Account "12-34567-8"
				' becomes "1234567" after removing hyphens and keeping seven characters. It then
				' becomes "L1234567." plus the last two digits of DateEnd's year.
				ls_DiskDrive = clsCoState.GetAccountUI("IL").Trim.Replace("-", "")
				If ls_DiskDrive.Length > 7 Then ls_DiskDrive = ls_DiskDrive.Substring(0, 7)
				ls_DiskDrive = "L" & ls_DiskDrive & "." & modMain.go_RpController.DateEnd.Year.ToString.Substring(2, 2)
				' Quarter's result plus one is appended, so a Quarter result of 2 ends the name
				' with "3".
				ls_DiskDrive &= CSng(Support.cGen.Quarter(modMain.go_RpController.DateEnd) + 1)  'Quarter Number
				Me.txtFile.Text = ls_DiskDrive
			Case Support.cEnumR.RpIdentifier.rp1295
				Me.txtFile.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "KY UI File Name", "UIWAGES.TXT")
			Case Support.cEnumR.RpIdentifier.rp1308
				Me.txtFile.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "MA UI File Name", "QTRWAGE.TXT")
			Case Support.cEnumR.RpIdentifier.rp1311
				Me.txtFile.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "MD UI File Name", "UIWAGES.txt")
			Case Support.cEnumR.RpIdentifier.rp1320
				Me.txtFile.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "MI UI File Name", "UIA1017.txt")
			Case Support.cEnumR.RpIdentifier.rp1326
				Me.txtFile.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "MN UI File Name", "W2REPORT.txt")
			Case Support.cEnumR.RpIdentifier.rp1330
				Me.txtFile.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "MO UI File Name", "UIWAGE.TXT")
			Case Support.cEnumR.RpIdentifier.rp1345
				Me.txtFile.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "NC UI File Name", "W2REPORT")
			Case Support.cEnumR.RpIdentifier.rp1366
				ls_Temp = modMain.go_Program.GetSetting("Mag Media Submitter", "NJ Magnetic Authorization", "")
				ls_Temp = "WR" & ls_Temp & ".TXT"
				' The name derived from the authorization number is only the default. A stored NJ
				' file name takes precedence.
				Me.txtFile.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "NJ UI File Name", ls_Temp)
			Case Support.cEnumR.RpIdentifier.rp1375
				Me.txtFile.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "NY File Name", "NYWRFED.RPT")
			Case Support.cEnumR.RpIdentifier.rp1385
				Me.txtFile.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "OH UI File Name", "UIWAGE.TXT")
			Case Support.cEnumR.RpIdentifier.rp1390
				Me.txtFile.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "OK UI File Name", "W2REPORT")
			Case Support.cEnumR.RpIdentifier.rp1401
				Me.txtFile.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "PA UI File Name", "PAWAGES.DAT")
			Case Support.cEnumR.RpIdentifier.rp1415
				Me.txtFile.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "SC UI File Name", "SCReport")
			Case Support.cEnumR.RpIdentifier.rp21426
				Me.txtFile.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "TN UI File Name", "UIWAGE.TXT")
			Case Support.cEnumR.RpIdentifier.rp1430
				Me.txtFile.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "TX UI File Name", "TWCWAGES.ICE")
			Case Support.cEnumR.RpIdentifier.rp1441
				Me.txtFile.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "VA UI File Name", "W2REPORT")
			Case Support.cEnumR.RpIdentifier.rp1455
				' Because + binds tighter than &, the quarter is incremented before joining. A
				' Quarter result of 0 gives "ICESAWA 1_" followed by the program Year and ".ica".
				ls_Temp = "ICESAWA " & Support.cGen.Quarter(modMain.go_RpController.DateEnd) + 1 & "_" & modMain.go_Program.Year & ".ica"
				Me.txtFile.Text = ls_Temp
			Case Support.cEnumR.RpIdentifier.rp1120
				Me.txtFile.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "File Name", "W2REPORT")
			Case Else
				Me.txtFile.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "File Name", "W2REPORT")
		End Select

		' A second pass fills the fields specific to each report. CA and VA read the same
		' "Inventory Number" key.
		Select Case modMain.go_RpController.Identifier
			Case Support.cEnumR.RpIdentifier.rp1230
				Me.txtCA_DE166_Inventory.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "Inventory Number", "1")
			Case Support.cEnumR.RpIdentifier.rp1441
				Me.txtVA_VECMM001_Inventory.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "Inventory Number", "1")
			Case Support.cEnumR.RpIdentifier.rp1120
				' Save stores CStr of a Boolean ("True"/"False"). CBool accepts those strings as
				' well as the "0" default.
				Me.chkState.Checked = CBool(modMain.go_Program.GetSetting("Mag Media Submitter", "Include State", "0"))
				ls_State = modMain.go_Program.GetSetting("Mag Media Submitter", "State Option", "One")
				' A stored value other than One, All or Specific leaves none of the three radio
				' buttons checked.
				If ls_State = "One" Then
					Me.rdoStateOne.Checked = True
				ElseIf ls_State = "All" Then
					Me.rdoStateAll.Checked = True
				ElseIf ls_State = "Specific" Then
					Me.rdoStateSpecific.Checked = True
				End If
				' ls_DiskDrive is reused here for the company's address state. That state becomes
				' the default for both state settings.
				ls_DiskDrive = modMain.go_Company.GetSetting("Address", "State", "")
				Me.usrState.Text = modMain.go_Program.GetSetting("Mag Media Submitter", "Selected State", ls_DiskDrive)

				Me.cboStateSpecific.DisplayMember = "Display"
				Me.cboStateSpecific.Items.Clear()
				' The "<None>" entry at index 0 is the fallback when the saved key matches
				' nothing.
				Me.cboStateSpecific.Items.Add(New cListItem("<None>", "None"))
				Me.cboStateSpecific.Items.Add(New cListItem("Alabama", "AL"))
				Me.cboStateSpecific.Items.Add(New cListItem("Kentucky", "KY"))
				Me.cboStateSpecific.Items.Add(New cListItem("Louisiana", "LA"))
				Me.cboStateSpecific.Items.Add(New cListItem("New Jersey", "NJ"))
				Me.cboStateSpecific.Items.Add(New cListItem("Ohio", "OH"))
				Me.cboStateSpecific.Items.Add(New cListItem("Pennsylvania", "PA"))

				ls_DiskDrive = modMain.go_Program.GetSetting("Mag Media Submitter", "Specific State", ls_DiskDrive)
				' Keys are compared exactly. A company state not in this short list, for example
				' "TX", falls through to "<None>".
				For X = 0 To Me.cboStateSpecific.Items.Count - 1
					If CType(Me.cboStateSpecific.Items(X), cListItem).Key = ls_DiskDrive Then
						Me.cboStateSpecific.SelectedIndex = X
						Exit For
					End If
				Next
				If Me.cboStateSpecific.SelectedIndex = -1 Then Me.cboStateSpecific.SelectedIndex = 0

				lo_Command = New OleDb.OleDbCommand
				lo_Command.Connection = modMain.go_Company.Connection
				' Only local-tax deductions with Status 1 are listed. The Id is kept so the saved
				' choice can be matched by number.
				lo_Command.CommandText = "SELECT Id, Title FROM aCoDed WHERE IsLocalTax <> 0 AND Status = " & 1
				lo_Read = lo_Command.ExecuteReader
				Me.cboLocal.Items.Clear()
				Me.cboLocal.DisplayMember = "Display"
				Do While lo_Read.Read
					Me.cboLocal.Items.Add(New cListItem(CType(lo_Read("Title"), String), CType(lo_Read("Id"), Integer)))
				Loop
				lo_Read.Close()

				' A stored Id of 0 or a deleted Id matches nothing, so the first local is chosen
				' when any exist.
				lx_IdLocal = CInt(modMain.go_Program.GetSetting("Mag Media Submitter", "Selected IdLocal", "0"))
				For X = 0 To Me.cboLocal.Items.Count - 1
					If CType(Me.cboLocal.Items(X), cListItem).Id = lx_IdLocal Then
						Me.cboLocal.SelectedIndex = X
						Exit For
					End If
				Next
				If Me.cboLocal.Items.Count > 0 AndAlso Me.cboLocal.SelectedIndex = -1 Then Me.cboLocal.SelectedIndex = 0

				Me.chkLocal.Checked = CBool(modMain.go_Program.GetSetting("Mag Media Submitter", "Include Local", "0"))

				' The Combine option, or an empty local list, forces all locals and disables
				' choosing one. Exit Sub skips reading "Include One Local".
				If Me.me_CoOption = Support.cEnumB.MMCoOption.Combine Then
					Me.rdoLocalAll.Checked = True
					Me.rdoLocalOne.Enabled = False
					Exit Sub
				ElseIf Me.cboLocal.Items.Count = 0 Then
					Me.rdoLocalAll.Checked = True
					Me.rdoLocalOne.Enabled = False
					Exit Sub
				End If
				' The stored flag is CStr of rdoLocalOne.Checked from Save.
				If CBool(modMain.go_Program.GetSetting("Mag Media Submitter", "Include One Local", "0")) = True Then
					Me.rdoLocalOne.Checked = True
				Else
					Me.rdoLocalAll.Checked = True
				End If
		End Select

	End Sub

	Private Sub frmMMProcess_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
		' Settings are saved on every close path, including the Close button and Create.
		Save()

		' The identifier is not copied back. Only state and dates edited on the local copy return
		' to the global controller.
		modMain.go_RpController.State = mu_W2Controller.State
		modMain.go_RpController.DateStart = mu_W2Controller.DateStart
		modMain.go_RpController.DateEnd = mu_W2Controller.DateEnd

		' One Pop runs per close, matching the Push made by Journal or Labels.
		modMain.go_FormStack.Pop()

	End Sub

	Private Sub chkState_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkState.CheckedChanged
		Me.rdoStateAll.Enabled = Me.chkState.Checked
		Me.rdoStateOne.Enabled = Me.chkState.Checked
		' The state text box is usable only when state output is on and the One option is
		' selected. `And` evaluates both sides, which is harmless for Booleans.
		Me.usrState.Enabled = Me.chkState.Checked And Me.rdoStateOne.Checked
		Me.rdoStateSpecific.Enabled = Me.chkState.Checked
		Me.cboStateSpecific.Enabled = Me.chkState.Checked And Me.rdoStateSpecific.Checked
		Me.btnState.Enabled = Me.chkState.Checked
	End Sub

	Private Sub rdoStateOne_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoStateOne.CheckedChanged
		Me.usrState.Enabled = Me.chkState.Checked And Me.rdoStateOne.Checked
	End Sub

	Private Sub rdoStateSpecific_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoStateSpecific.CheckedChanged
		' The specific-state list follows the same rule, requiring both the checkbox and its radio
		' button.
		Me.cboStateSpecific.Enabled = Me.chkState.Checked And Me.rdoStateSpecific.Checked
	End Sub

	Private Sub chkLocal_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLocal.CheckedChanged
		Me.rdoLocalAll.Enabled = Me.chkLocal.Checked

		' Choosing a single local is allowed only when the company option is Separate and at least
		' one local exists. Otherwise both controls stay disabled regardless of the checkbox.
		If Me.me_CoOption = Support.cEnumB.MMCoOption.Separate Then
			If Me.cboLocal.Items.Count = 0 Then
				Me.rdoLocalOne.Enabled = False
				Me.cboLocal.Enabled = False
			Else
				Me.rdoLocalOne.Enabled = Me.chkLocal.Checked
				Me.cboLocal.Enabled = Me.chkLocal.Checked And Me.rdoLocalOne.Checked
			End If
		Else
			Me.rdoLocalOne.Enabled = False
			Me.cboLocal.Enabled = False
		End If

	End Sub

	Private Sub rdoLocalOne_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoLocalOne.CheckedChanged
		' The local list is enabled only while local output is on and the One option is selected.
		Me.cboLocal.Enabled = Me.chkLocal.Checked And Me.rdoLocalOne.Checked
	End Sub

	Private Sub Save()
		Dim lx_IdLocal As Integer
		Dim ls_State As String

		' The drive is saved for every report type. The remaining keys depend on the identifier,
		' mirroring Load.
		modMain.go_Program.SaveSetting("Mag Media Submitter", "Disk Drive", Me.cboDisk.Text)
		Select Case modMain.go_RpController.Identifier
			Case Support.cEnumR.RpIdentifier.rp1120
				modMain.go_Program.SaveSetting("Mag Media Submitter", "File Name", Me.txtFile.Text)

				modMain.go_Program.SaveSetting("Mag Media Submitter", "Include State", CStr(Me.chkState.Checked))
				' Any case that is neither All nor One is recorded as "Specific". This includes
				' the case where no radio button is checked.
				If Me.rdoStateAll.Checked Then
					ls_State = "All"
				ElseIf Me.rdoStateOne.Checked Then
					ls_State = "One"
				Else
					ls_State = "Specific"
				End If
				modMain.go_Program.SaveSetting("Mag Media Submitter", "State Option", ls_State)

				modMain.go_Program.SaveSetting("Mag Media Submitter", "Selected State", Me.usrState.Text)
				' SelectedItem is cast directly. For rp1120, Load always selects at least the
				' "<None>" entry.
				modMain.go_Program.SaveSetting("Mag Media Submitter", "Specific State", CType(Me.cboStateSpecific.SelectedItem, cListItem).Key)

				modMain.go_Program.SaveSetting("Mag Media Submitter", "Include Local", CStr(Me.chkLocal.Checked))
				modMain.go_Program.SaveSetting("Mag Media Submitter", "Include One Local", CStr(Me.rdoLocalOne.Checked))
				' With no selection, 0 is stored. On the next load, Load treats 0 as no match and
				' falls back to the first local.
				If Me.cboLocal.SelectedIndex = -1 Then
					lx_IdLocal = 0
				Else
					lx_IdLocal = CType(Me.cboLocal.SelectedItem, cListItem).Id
				End If
				modMain.go_Program.SaveSetting("Mag Media Submitter", "Selected IdLocal", CStr(lx_IdLocal))

			Case Support.cEnumR.RpIdentifier.rp1216
				modMain.go_Program.SaveSetting("Mag Media Submitter", "AL UI File Name", Me.txtFile.Text)
			Case Support.cEnumR.RpIdentifier.rp1226
				modMain.go_Program.SaveSetting("Mag Media Submitter", "AZ UI File Name", Me.txtFile.Text)
			Case Support.cEnumR.RpIdentifier.rp1230
				modMain.go_Program.SaveSetting("Mag Media Submitter", "CA File Name", Me.txtFile.Text)
				' CA and VA write the same "Inventory Number" key, so one report's value becomes
				' the other's default.
				modMain.go_Program.SaveSetting("Mag Media Submitter", "Inventory Number", Me.txtCA_DE166_Inventory.Text)
			Case Support.cEnumR.RpIdentifier.rp1245
				modMain.go_Program.SaveSetting("Mag Media Submitter", "DC UI File Name", Me.txtFile.Text)
			Case Support.cEnumR.RpIdentifier.rp1255
				modMain.go_Program.SaveSetting("Mag Media Submitter", "FL File Name", Me.txtFile.Text)
			Case Support.cEnumR.RpIdentifier.rp1260
				modMain.go_Program.SaveSetting("Mag Media Submitter", "GA UI File Name", Me.txtFile.Text)
			Case Support.cEnumR.RpIdentifier.rp1270
				modMain.go_Program.SaveSetting("Mag Media Submitter", "IA UI File Name", Me.txtFile.Text)
			Case Support.cEnumR.RpIdentifier.rp1280
				modMain.go_Program.SaveSetting("Mag Media Submitter", "IL UI File Name", Me.txtFile.Text)
			Case Support.cEnumR.RpIdentifier.rp1295
				modMain.go_Program.SaveSetting("Mag Media Submitter", "KY UI File Name", Me.txtFile.Text)
			Case Support.cEnumR.RpIdentifier.rp1308
				modMain.go_Program.SaveSetting("Mag Media Submitter", "MA UI File Name", Me.txtFile.Text)
			Case Support.cEnumR.RpIdentifier.rp1311
				modMain.go_Program.SaveSetting("Mag Media Submitter", "MD UI File Name", Me.txtFile.Text)
			Case Support.cEnumR.RpIdentifier.rp1320
				modMain.go_Program.SaveSetting("Mag Media Submitter", "MI UI File Name", Me.txtFile.Text)
			Case Support.cEnumR.RpIdentifier.rp1326
				modMain.go_Program.SaveSetting("Mag Media Submitter", "MN UI File Name", Me.txtFile.Text)
			Case Support.cEnumR.RpIdentifier.rp1330
				modMain.go_Program.SaveSetting("Mag Media Submitter", "MO UI File Name", Me.txtFile.Text)
			Case Support.cEnumR.RpIdentifier.rp1345
				modMain.go_Program.SaveSetting("Mag Media Submitter", "NC UI File Name", Me.txtFile.Text)
			Case Support.cEnumR.RpIdentifier.rp1366
				modMain.go_Program.SaveSetting("Mag Media Submitter", "NJ UI File Name", Me.txtFile.Text)
			Case Support.cEnumR.RpIdentifier.rp1375
				modMain.go_Program.SaveSetting("Mag Media Submitter", "NY File Name", Me.txtFile.Text)
			Case Support.cEnumR.RpIdentifier.rp1385
				modMain.go_Program.SaveSetting("Mag Media Submitter", "OH UI File Name", Me.txtFile.Text)
			Case Support.cEnumR.RpIdentifier.rp1390
				modMain.go_Program.SaveSetting("Mag Media Submitter", "OK UI File Name", Me.txtFile.Text)
			Case Support.cEnumR.RpIdentifier.rp1401
				modMain.go_Program.SaveSetting("Mag Media Submitter", "PA UI File Name", Me.txtFile.Text)
			Case Support.cEnumR.RpIdentifier.rp1415
				modMain.go_Program.SaveSetting("Mag Media Submitter", "SC UI File Name", Me.txtFile.Text)
			Case Support.cEnumR.RpIdentifier.rp21426
				modMain.go_Program.SaveSetting("Mag Media Submitter", "TN UI File Name", Me.txtFile.Text)
			Case Support.cEnumR.RpIdentifier.rp1430
				modMain.go_Program.SaveSetting("Mag Media Submitter", "TX UI File Name", Me.txtFile.Text)
			Case Support.cEnumR.RpIdentifier.rp1441
				modMain.go_Program.SaveSetting("Mag Media Submitter", "VA UI File Name", Me.txtFile.Text)
				modMain.go_Program.SaveSetting("Mag Media Submitter", "Inventory Number", Me.txtVA_VECMM001_Inventory.Text)
			Case Support.cEnumR.RpIdentifier.rp1455
				modMain.go_Program.SaveSetting("Mag Media Submitter", "WA UI File Name", Me.txtFile.Text)

			Case Else
				' Unlisted identifiers share the "File Name" key with rp1120.
				modMain.go_Program.SaveSetting("Mag Media Submitter", "File Name", Me.txtFile.Text)
		End Select

	End Sub

End Class
