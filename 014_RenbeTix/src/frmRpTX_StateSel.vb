' Lists the state reports for one state or for all of the company's states, and runs, lays out or
' sets up the chosen report. Load fills the state combo from aCoState and restores the saved
' choice; that selection raises cboShow_SelectedIndexChanged, which calls Fill to build the report
' list, and selecting a list item sets which buttons are enabled. The buttons dispatch by report
' identifier: TX_941_Coefficients goes to cRxTX_ME_941C1, and every other identifier goes through
' a clsRpController kept in go_RpController. Running or laying out a report first pushes this form
' onto a form stack, and closing the form pops go_FormStack and saves the combo key.
Option Strict On
Option Explicit On


Public Class frmRpTX_StateSel

#Region " Windows Form Designer generated code "

	''' <summary>
	''' Makes the form an MDI child of fMain, so it opens inside the main window.
	''' </summary>
	Public Sub New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		Me.MdiParent = fMain

	End Sub

#End Region

#Region " Form Events "
	Private Sub frmRpTX_StateSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim lcmd_Sel As New OleDb.OleDbCommand
		Dim lo_Reader As OleDb.OleDbDataReader
		Dim ls_State As String
		Dim lSelect As Integer

		' Uses the company's shared connection, and closes the reader before any combo selection
		' below raises the event that calls Fill.
		lcmd_Sel.Connection = go_Company.Connection
		lcmd_Sel.CommandText = "SELECT Abbreviation FROM aCoState ORDER BY Abbreviation"
		lo_Reader = lcmd_Sel.ExecuteReader
		cboShow.Items.Clear()
		' Each cListItem shows its Display text, while its Key keeps the state abbreviation that
		' Fill and the saved setting compare against.
		cboShow.DisplayMember = "Display"
		Do While lo_Reader.Read
			cboShow.Items.Add(New cListItem(RenbeTix.Support.cGenB.StateName(CStr(lo_Reader.Item("Abbreviation"))), CStr(lo_Reader.Item("Abbreviation"))))
		Loop
		lo_Reader.Close()

		' The count is taken before "All States" is added, so that entry appears only for two or
		' more states. Its key "**" is the marker Fill treats as every state, and with zero or one
		' state the combo is disabled.
		If (cboShow.Items.Count > 1) Then
			cboShow.Items.Add(New cListItem("All States", "**"))
		Else
			lblShow.Enabled = False
			cboShow.Enabled = False
		End If

		' Setting SelectedIndex raises cboShow_SelectedIndexChanged, so each branch that selects
		' something also fills the list. For example, if the saved key is "TX" but TX is no longer
		' in aCoState, the first loop leaves SelectedIndex at -1 and the second loop falls back to
		' "**".
		If (cboShow.Items.Count > 0) Then
			If (cboShow.Items.Count > 1) Then
				ls_State = go_Company.GetSetting("Report:General", "Default State Report List", "**")
				For lSelect = 0 To cboShow.Items.Count - 1
					If CType(cboShow.Items(lSelect), cListItem).Key = ls_State Then
						cboShow.SelectedIndex = lSelect
						Exit For
					End If
				Next lSelect
				If (cboShow.SelectedIndex = -1) Then
					For lSelect = 0 To cboShow.Items.Count - 1
						If (CType(cboShow.Items(lSelect), cListItem).Key = "**") Then
							cboShow.SelectedIndex = lSelect
							Exit For
						End If
					Next lSelect
				End If
			Else
				' With only one state, it is selected directly; the combo is disabled but the list
				' is still filled through the event.
				cboShow.SelectedIndex = 0
			End If
		Else
			' With no states no event fires, so the list stays empty and all three actions are
			' disabled.
			btnOK.Enabled = False
			btnLayout.Enabled = False
			btnSetup.Enabled = False
		End If

	End Sub
#End Region

#Region " Class Functions "
	''' <summary>
	''' Rebuilds lst for one state key, or for every state in the combo when the key is "**". Each
	''' report item carries the state in Key, the setup-allowed result in Flag and the identifier in
	''' Id.
	''' </summary>
	Private Sub Fill(ByVal as_State As String)
		Dim ldb_ok As Boolean
		Dim ldb_cansetup As Boolean
		Dim ldb_canfinish As Boolean
		Dim lIds() As Support.cEnumR.RpIdentifier
		Dim lId As Support.cEnumR.RpIdentifier
		Dim ls_State As String
		Dim ls_Detail As String
		Dim i As Integer
		Dim j As Integer

		' Permission checks are read once and reused for every identifier tested below.
		ldb_cansetup = go_Permissions.Checked(Support.cEnumB.UserPermission.ReportSetupChange)
		ldb_canfinish = go_Permissions.Checked(Support.cEnumB.UserPermission.ReportFinishChange)

		lst.Items.Clear()
		lst.DisplayMember = "Display"

		' Loops over the combo's own entries and skips the "**" entry, so "All States" covers
		' exactly the states loaded in Load.
		If (as_State = "**") Then
			For i = 0 To (cboShow.Items.Count - 1)
				ls_State = CType(cboShow.Items(i), cListItem).Key
				If (ls_State <> "**") Then
					lIds = clsRpTX_State.GetIdentifiers(ls_State)
					If Not IsNothing(lIds) Then
						' Each state's group after the first gets a blank spacer line built with
						' the three-argument constructor; the selection handlers treat items whose
						' Id is 0 as not selectable.
						If (i <> 0) Then
							lst.Items.Add(New cListItem(" ", "**", 0))
						End If
						For j = 0 To lIds.GetUpperBound(0)
							lId = lIds(j)
							' TX_941_Coefficients takes its title and permission from cRxBase.
							' Other identifiers need both a setup button from clsRpController and
							' SetupPermitted under the user's setup and finish permissions before
							' Flag is True.
							If (lId = Support.cEnumR.RpIdentifier.TX_941_Coefficients) Then
								ls_Detail = cRxBase.GetTitle(lIds(j))
								ldb_ok = cRxBase.HasPermission(lIds(j))
							Else
								ls_Detail = clsRpController.GetTitle(lIds(j), ls_State, 0)
								Select Case lIds(j)
									' These identifiers get the " (Generic)" suffix, so they stand
									' apart from reports tied to a named state.
									Case Support.cEnumR.RpIdentifier.TX_State_UI, Support.cEnumR.RpIdentifier.TX_State_UIList, Support.cEnumR.RpIdentifier.TX_State_WH
										ls_Detail &= " (Generic)"
									Case Else
								End Select
								ldb_ok = clsRpController.GetSetupButton(lIds(j))
								ldb_ok = (ldb_ok And clsRpController.SetupPermitted(lIds(j), ldb_cansetup, ldb_canfinish))
							End If
							lst.Items.Add(New cListItem(ls_Detail, ls_State, ldb_ok, lIds(j)))
						Next j
					End If
				End If
			Next i
		Else
			' Same per-identifier logic as above for a single state, with no spacer lines.
			lIds = clsRpTX_State.GetIdentifiers(as_State)
			If Not IsNothing(lIds) Then
				For i = 0 To lIds.GetUpperBound(0)
					lId = lIds(i)
					If (lId = Support.cEnumR.RpIdentifier.TX_941_Coefficients) Then
						ls_Detail = cRxBase.GetTitle(lIds(i))
						ldb_ok = cRxBase.HasPermission(lIds(i))
					Else
						ls_Detail = clsRpController.GetTitle(lIds(i), as_State, 0)
						Select Case lIds(i)
							Case Support.cEnumR.RpIdentifier.TX_State_UI, Support.cEnumR.RpIdentifier.TX_State_UIList, Support.cEnumR.RpIdentifier.TX_State_WH
								ls_Detail &= " (Generic)"
							Case Else
						End Select
						ldb_ok = clsRpController.GetSetupButton(lIds(i))
						ldb_ok = (ldb_ok And clsRpController.SetupPermitted(lIds(i), ldb_cansetup, ldb_canfinish))
					End If
					lst.Items.Add(New cListItem(ls_Detail, as_State, ldb_ok, lIds(i)))
				Next i
			End If
		End If

		' Selecting the first item raises lst_SelectedIndexChanged, which sets the buttons. If
		' that item is a spacer with Id 0, the selection moves to the second item.
		If (lst.Items.Count > 0) Then
			lst.SelectedIndex = 0
			If (CType(lst.SelectedItem, cListItem).Id = 0) Then
				lst.SelectedIndex = 1
			End If
		Else
			btnOK.Enabled = False
			btnLayout.Enabled = False
			btnSetup.Enabled = False
		End If

	End Sub
#End Region

#Region " Control Events "
	''' <summary>
	''' The choice is saved only when the combo offered more than one entry, so a company with a
	''' single state never overwrites the stored default. The form stack is popped on every close.
	''' </summary>
	Private Sub frmRpTX_StateSel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		Dim ls_State As String

		If (cboShow.Items.Count > 1 And cboShow.SelectedIndex <> -1) Then
			ls_State = CType(cboShow.SelectedItem, cListItem).Key
			go_Company.SaveSetting("Report:General", "Default State Report List", ls_State)
		End If

		go_FormStack.Pop()

	End Sub
	''' <summary>
	''' Wired to btnClose despite its name; closing runs the Closing handler above.
	''' </summary>
	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
		Me.Close()
	End Sub
	''' <summary>
	''' Also runs when Load sets SelectedIndex, and this is how the list is first filled.
	''' </summary>
	Private Sub cboShow_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboShow.SelectedIndexChanged
		Dim ls_Name As String

		ls_Name = CType(cboShow.SelectedItem, cListItem).Key
		Call Fill(ls_Name)

	End Sub

	''' <summary>
	''' With no selection or a spacer, every action is disabled. Otherwise Run and Layout are
	''' enabled, and Setup follows the Flag that Fill computed.
	''' </summary>
	Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
		If (lst.SelectedIndex = -1 OrElse CType(lst.SelectedItem, cListItem).Id = 0) Then
			btnOK.Enabled = False
			btnLayout.Enabled = False
			btnSetup.Enabled = False
		Else
			btnOK.Enabled = True
			btnLayout.Enabled = True
			btnSetup.Enabled = CType(lst.SelectedItem, cListItem).Flag
		End If
	End Sub

	''' <summary>
	''' A double-click on the list also comes here, so the spacer and no-selection guard below is
	''' needed even though btnOK may be disabled.
	''' </summary>
	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst.DoubleClick, btnOK.Click
		Dim lId As Support.cEnumR.RpIdentifier
		Dim ls_State As String
		Dim lo_ME_941C1 As cRxTX_ME_941C1

		If (lst.SelectedIndex = -1 OrElse CType(lst.SelectedItem, cListItem).Id = 0) Then Exit Sub

		lId = CType(CType(lst.SelectedItem, cListItem).Id, RenbeTix.Support.cEnumR.RpIdentifier)
		ls_State = CType(lst.SelectedItem, cListItem).Key

		Select Case (lId)
			' The 941 coefficients path hides this form and pushes it onto gu_Core.FormStack
			' before processing.
			Case Support.cEnumR.RpIdentifier.TX_941_Coefficients
				lo_ME_941C1 = New cRxTX_ME_941C1()
				gu_Core.FormStack.Push(Me)
				Me.Visible = False
				lo_ME_941C1.Process()

			Case Else
				' Other reports get a new clsRpController in the global go_RpController for the
				' item's identifier and state. The form is pushed onto go_FormStack before Process
				' runs.
				go_RpController = New clsRpController(lId, ls_State, 0, Nothing)
				go_FormStack.Push(Me)
				go_RpController.Process()
		End Select

	End Sub

	''' <summary>
	''' Has no spacer guard and depends on btnLayout being enabled only while a report item is
	''' selected.
	''' </summary>
	Private Sub btnLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLayout.Click
		Dim lId As Support.cEnumR.RpIdentifier
		Dim ls_State As String
		Dim lo_Form As frmRpLayout
		Dim lo_ME_941C1 As cRxTX_ME_941C1

		lId = CType(CType(lst.SelectedItem, cListItem).Id, RenbeTix.Support.cEnumR.RpIdentifier)
		ls_State = CType(lst.SelectedItem, cListItem).Key

		Select Case (lId)
			Case Support.cEnumR.RpIdentifier.TX_941_Coefficients
				lo_ME_941C1 = New cRxTX_ME_941C1()
				gu_Core.FormStack.Push(Me)
				Me.Visible = False
				lo_ME_941C1.EditLayout()

			Case Else
				go_RpController = New clsRpController(lId, ls_State, 0, Nothing)
				' The layout dialog gets the controller built for this identifier and state, and
				' opens modally.
				lo_Form = New frmRpLayout(go_RpController, True)
				go_FormStack.Push(Me)
				lo_Form.ShowDialog()
		End Select

	End Sub

	''' <summary>
	''' Opens the setup dialog that matches the selected report. Identifiers not named in the inner
	''' Select open nothing, and each dialog is disposed after it closes.
	''' </summary>
	Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
		Dim lId As Support.cEnumR.RpIdentifier
		Dim ls_State As String
		Dim l_Select As Support.cEnumR.RpIdentifier
		Dim l_Dates As frmRpDates
		Dim l_UI As frmRpTX_StateUI_Setup
		Dim l_UIList As frmRpTX_StateWageList_Setup
		Dim l_WH As frmRpTX_StateWH_Setup
		Dim lo_ME_941C1 As cRxTX_ME_941C1

		lId = CType(CType(lst.SelectedItem, cListItem).Id, RenbeTix.Support.cEnumR.RpIdentifier)
		ls_State = CType(lst.SelectedItem, cListItem).Key

		Select Case (lId)
			Case Support.cEnumR.RpIdentifier.TX_941_Coefficients
				lo_ME_941C1 = New cRxTX_ME_941C1()
				lo_ME_941C1.Setup()

			Case Else
				go_RpController = New clsRpController(lId, ls_State, 0, Nothing)
				' The dialog is chosen by the identifier the controller reports, not directly by
				' the list item's Id.
				l_Select = go_RpController.Identifier

				Select Case l_Select
					Case Support.cEnumR.RpIdentifier.TX_State_UI
						' Asks for dates first and opens the UI setup only if that dialog returns
						' OK. The date form is disposed either way.
						l_Dates = New frmRpDates()
						If (l_Dates.ShowDialog() = DialogResult.OK) Then
							l_UI = New frmRpTX_StateUI_Setup()
							l_UI.ShowDialog()
							l_UI.Dispose()
						End If
						l_Dates.Dispose()

					Case Support.cEnumR.RpIdentifier.TX_State_UIList
						l_UIList = New frmRpTX_StateWageList_Setup()
						l_UIList.ShowDialog()
						l_UIList.Dispose()

					Case Support.cEnumR.RpIdentifier.TX_State_WH
						l_WH = New frmRpTX_StateWH_Setup()
						l_WH.ShowDialog()
						l_WH.Dispose()

					' These state UI reports share the date-first flow used for TX_State_UI.
					Case Support.cEnumR.RpIdentifier.TX_CA_UI, _
					     Support.cEnumR.RpIdentifier.TX_CT_UI, _
					     Support.cEnumR.RpIdentifier.TX_CO_UI, _
					     Support.cEnumR.RpIdentifier.TX_CO_UIList, _
					     Support.cEnumR.RpIdentifier.TX_DE_UI, _
					     Support.cEnumR.RpIdentifier.TX_GA_UI, _
					     Support.cEnumR.RpIdentifier.TX_HI_UI, _
					     Support.cEnumR.RpIdentifier.TX_ID_UI, _
					     Support.cEnumR.RpIdentifier.TX_IL_UI, _
					     Support.cEnumR.RpIdentifier.TX_IA_UI, _
					     Support.cEnumR.RpIdentifier.TX_MD_UI, _
					     Support.cEnumR.RpIdentifier.TX_MA_UI, _
					     Support.cEnumR.RpIdentifier.TX_MS_UI, _
					     Support.cEnumR.RpIdentifier.TX_MO_UI, _
					     Support.cEnumR.RpIdentifier.TX_NE_UI, _
					     Support.cEnumR.RpIdentifier.TX_NV_UI, _
					     Support.cEnumR.RpIdentifier.TX_NM_UI, _
					     Support.cEnumR.RpIdentifier.TX_NY_UI, _
					     Support.cEnumR.RpIdentifier.TX_ND_UI, _
					     Support.cEnumR.RpIdentifier.TX_OH_UI, _
					     Support.cEnumR.RpIdentifier.TX_OK_UI, _
					     Support.cEnumR.RpIdentifier.TX_PA_UI, _
					     Support.cEnumR.RpIdentifier.TX_RI_UI, _
					     Support.cEnumR.RpIdentifier.TX_RI_UIList, _
					     Support.cEnumR.RpIdentifier.TX_SD_UI, _
					     Support.cEnumR.RpIdentifier.TX_TN_UI, _
					     Support.cEnumR.RpIdentifier.TX_TX_UI, _
					     Support.cEnumR.RpIdentifier.TX_UT_UI, _
					     Support.cEnumR.RpIdentifier.TX_UT_UIList, _
					     Support.cEnumR.RpIdentifier.TX_VT_UI, _
					     Support.cEnumR.RpIdentifier.TX_WA_UI, _
					     Support.cEnumR.RpIdentifier.TX_WY_UI, _
					     Support.cEnumR.RpIdentifier.TX_WY_UIList, _
					     Support.cEnumR.RpIdentifier.TX_PR_UI, _
					     Support.cEnumR.RpIdentifier.TX_PR_UIList
						l_Dates = New frmRpDates()
						If (l_Dates.ShowDialog() = DialogResult.OK) Then
							l_UI = New frmRpTX_StateUI_Setup()
							l_UI.ShowDialog()
							l_UI.Dispose()
						End If
						l_Dates.Dispose()

					' This identifier opens the UI setup with no date prompt.
					Case Support.cEnumR.RpIdentifier.TX_CO_UIFile
						l_UI = New frmRpTX_StateUI_Setup()
						l_UI.ShowDialog()
						l_UI.Dispose()
				End Select
		End Select

	End Sub

	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		Me.ShowHelp()
	End Sub
	''' <summary>
	''' Marks the help request handled so it is not passed on, and shows the same topic as the Help
	''' button.
	''' </summary>
	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		hlpevent.Handled = True
		Me.ShowHelp()
	End Sub
	''' <summary>
	''' Opens the "RpTX_State" help topic with fMain as the owner window.
	''' </summary>
	Private Sub ShowHelp()
		Support.cGenB.ShowHelpTopic(fMain, "RpTX_State")
	End Sub
#End Region

End Class
