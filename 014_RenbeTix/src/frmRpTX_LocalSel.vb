' Lets the user pick a local tax and then one of its tax reports to run, lay out or set up. On
' load the combo is filled from the active local tax rows, and setting its selection raises
' cboShow_SelectedIndexChanged, which calls Fill to rebuild the report list; Fill then selects the
' first report, whose handler sets the buttons. Each button builds a clsRpController in
' go_RpController from the selected row's Id and IdAux with the group fixed at "**". The combo
' choice is saved as a company setting on closing and looked up again on the next load, and
' go_FormStack is pushed before a report runs or its layout opens and popped when this form
' closes.
Option Strict Off
Option Explicit On
Imports RenbeTix.Support
Public Class frmRpTX_LocalSel
	Inherits System.Windows.Forms.Form
	Private Sub frmRpTX_LocalSel_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim lo_Com As New System.Data.OleDb.OleDbCommand
		Dim lo_DataReader As System.Data.OleDb.OleDbDataReader
		Dim li_Id As Integer
		lo_Com.Connection = go_Company.Connection
		' Only rows with IsLocalTax nonzero and Status 1 are listed, in LISTPOSITION order; each
		' becomes a combo item carrying its Id.
		lo_Com.CommandText = "SELECT Id, Title" & _
		" FROM aCoDed" & " WHERE IsLocalTax <> 0" & " AND Status = " & 1 & " ORDER BY LISTPOSITION"
		lo_DataReader = lo_Com.ExecuteReader
		Me.cboShow.Items.Clear()
		Me.cboShow.DisplayMember = "Display"
		Do While lo_DataReader.Read
			li_Id = lo_DataReader.Item("Id")
			Me.cboShow.Items.Add(New cListItem(lo_DataReader.Item("Title"), li_Id))
		Loop 
		lo_DataReader.Close()

		' A single row leaves one fixed choice, so the combo and its label are disabled; two or
		' more rows also get the "All Local Taxes" entry, so Count > 1 below means at least three
		' items.
		If Me.cboShow.Items.Count > 1 Then
			' Se for maior que 1 Adiciona a opção ** - Todos os Impostos Locais
			Me.cboShow.Items.Add(New cListItem("All Local Taxes", "**"))
		Else
			Me.lblShow.Enabled = False
			Me.cboShow.Enabled = False
		End If
		If Me.cboShow.Items.Count > 0 Then
			' Pelo menos um imposto local
			Me.btnOK.Enabled = False
			' Buttons stay off until a report row is selected; setting SelectedIndex below raises
			' cboShow_SelectedIndexChanged, which runs Fill, and Fill's own selection turns them
			' back on through lst_SelectedIndexChanged.
			Me.btnLayout.Enabled = False
			If Me.cboShow.Items.Count > 1 Then
				' The saved id is written by the Closing handler; when no setting exists the
				' default "0" makes this first pass look for an item with Id 0, the same target as
				' the fallback pass.
				Dim Cod As Integer = CInt(go_Company.GetSetting("Report:General", "Default Local Report List", "0"))
				Dim li_Pos As Integer
				For li_Pos = 0 To Me.cboShow.Items.Count - 1
					If CType(Me.cboShow.Items.Item(li_Pos), cListItem).id = Cod Then
						Me.cboShow.SelectedIndex = li_Pos
						Exit For
					End If
				Next 
				If Me.cboShow.SelectedIndex = -1 Then
					' Sem valor salvo, assume o item de Id 0 como default
					For li_Pos = 0 To Me.cboShow.Items.Count - 1
						If CType(Me.cboShow.Items.Item(li_Pos), cListItem).id = 0 Then
							Me.cboShow.SelectedIndex = li_Pos
							Exit For
						End If
					Next 
				End If
			Else
				' With exactly one local tax its only item is selected, so Fill still runs for it
				' even though the combo is disabled.
				Me.cboShow.SelectedIndex = 0
			End If
		Else
			' Nada??
			Me.btnOK.Enabled = False
			' No active local tax rows, so nothing can be chosen and every report button stays
			' off.
			Me.btnSetup.Enabled = False
			Me.btnLayout.Enabled = False
		End If
	End Sub
	''' <summary>
	''' An Id of 0 gives the combined report followed by a block per local tax: a blank separator
	''' row, then the workorder, tax and "with Addresses" reports. A nonzero Id gives only those
	''' three reports for that tax. Only the workorder rows take Flag from SetupPermitted with the
	''' user's setup-reports and setup-printing rights; the other rows pass False, so Setup stays
	''' disabled for them.
	''' </summary>
	Private Sub Fill(ByVal ai_IdLocal As Integer)
		' Fill the Local List of Reports and Forms
		Dim li_Pos As Integer
		Dim lb_Setup As Boolean = go_Permissions.Checked(cEnumB.UserPermission.UP_SETUP_REPORTS)
		Dim lb_Layout As Boolean = go_Permissions.Checked(cEnumB.UserPermission.UP_SETUP_PRINTING)
		Dim le_Identifier As cEnumR.RpIdentifier

		' Report List
		Dim li_Id As Integer
		Dim ls_Title As String
		Me.lst.Items.Clear()
		Me.lst.DisplayMember = "Display"
		If ai_IdLocal = 0 Then
			ls_Title = clsRpController.GetTitle(cEnumR.RpIdentifier.RpTX_LocalAll, "**", 0)
			' --------------------------------------------------- 
			Me.lst.Items.Add(New cListItem(ls_Title, False, cEnumR.RpIdentifier.RpTX_LocalAll, 1))
			For li_Pos = 0 To Me.cboShow.Items.Count - 1
				li_Id = CType(Me.cboShow.Items.Item(li_Pos), cListItem).Id
				' Combo items with Id 0 get no per-tax block.
				If Not li_Id = 0 Then
					' Separator row; its zero is what lst_SelectedIndexChanged checks to turn
					' every button off when this row is picked.
					Me.lst.Items.Add(New cListItem(" ", "**", 0))
					ls_Title = clsRpController.GetTitle(cEnumR.RpIdentifier.RpTX_LocalWH, "**", li_Id)
					le_Identifier = cEnumR.RpIdentifier.RpTX_LocalWH
					Me.lst.Items.Add(New cListItem(ls_Title, clsRpController.SetupPermitted(le_Identifier, lb_Setup, lb_Layout), le_Identifier, li_Id))
					ls_Title = clsRpController.GetTitle(cEnumR.RpIdentifier.RpTX_LocalTax, "**", li_Id)
					le_Identifier = cEnumR.RpIdentifier.RpTX_LocalTax
					Me.lst.Items.Add(New cListItem(ls_Title, False, le_Identifier, li_Id))

					ls_Title = clsRpController.GetTitle(cEnumR.RpIdentifier.RpTX_LocalTaxA, "**", li_Id) & " with Addresses"
					le_Identifier = cEnumR.RpIdentifier.RpTX_LocalTaxA
					Me.lst.Items.Add(New cListItem(ls_Title, False, le_Identifier, li_Id))
				End If
			Next
		ElseIf Not ai_IdLocal = 0 Then
			' Taxes by Workhorder
			ls_Title = clsRpController.GetTitle(cEnumR.RpIdentifier.RpTX_LocalWH, "**", ai_IdLocal)
			le_Identifier = cEnumR.RpIdentifier.RpTX_LocalWH
			Me.lst.Items.Add(New cListItem(ls_Title, clsRpController.SetupPermitted(le_Identifier, lb_Setup, lb_Layout), le_Identifier, ai_IdLocal))

			ls_Title = clsRpController.GetTitle(cEnumR.RpIdentifier.RpTX_LocalTax, "**", ai_IdLocal)
			le_Identifier = cEnumR.RpIdentifier.RpTX_LocalTax
			Me.lst.Items.Add(New cListItem(ls_Title, False, le_Identifier, ai_IdLocal))

			' Taxes by Tickets and Address
			ls_Title = clsRpController.GetTitle(cEnumR.RpIdentifier.RpTX_LocalTaxA, "**", ai_IdLocal) & " with Addresses"
			le_Identifier = cEnumR.RpIdentifier.RpTX_LocalTaxA
			Me.lst.Items.Add(New cListItem(ls_Title, False, le_Identifier, ai_IdLocal))
		End If
		' ------------------------------------------------------------------- 
		' -------------------------------------------------------------------
		If Me.lst.Items.Count > 0 Then
			' Selecting the first row raises lst_SelectedIndexChanged, which sets the buttons for
			' that report.
			Me.lst.SelectedIndex = 0
		Else
			Me.btnOK.Enabled = False
			Me.btnLayout.Enabled = False
			Me.btnSetup.Enabled = False
		End If
	End Sub
	''' <summary>
	''' go_FormStack is popped on every close, matching the Push done before a report runs or its
	''' layout opens.
	''' </summary>
	Private Sub frmRpTX_LocalSel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' -------------------------------------------------------------------- 
		If Me.cboShow.Items.Count > 1 And Not Me.cboShow.SelectedIndex = -1 Then
			Dim li_Id As Integer = CType(Me.cboShow.SelectedItem, cListItem).Id
			go_Company.SaveSetting("Report:General", "Default Local Report List", CStr(li_Id))
		End If
		' -------------------------------------------------------------------- 


		go_FormStack.Pop()
	End Sub
	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
		Me.Close()
	End Sub
	Private Sub cboShow_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboShow.SelectedIndexChanged
		' Every combo change rebuilds the report list, whether it comes from the user or from Load
		' setting SelectedIndex.
		Dim li_Id As Integer = CType(Me.cboShow.SelectedItem, cListItem).Id
		Fill(li_Id)
	End Sub
	Private Sub lst_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lst.SelectedIndexChanged
		' TX Report is Activated when
		' Filtro e Grupo estão selecionados

		If Me.lst.SelectedIndex = -1 OrElse CType(Me.lst.SelectedItem, cListItem).IdAux = 0 Then
			Me.btnOK.Enabled = False
			Me.btnLayout.Enabled = False
			Me.btnSetup.Enabled = False
		ElseIf Not CType(Me.lst.SelectedItem, cListItem).IdAux = 0 Then
			Me.btnOK.Enabled = True
			Me.btnLayout.Enabled = True
			Me.btnSetup.Enabled = CType(Me.lst.SelectedItem, cListItem).Flag
		End If
	End Sub

	Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
		Dim li_Identifier As cEnumR.RpIdentifier
		Dim ls_Group As String
		Dim li_IdLocal As Integer
		' The row's Id is the report identifier and IdAux the local tax id.
		li_Identifier = CType(Me.lst.SelectedItem, cListItem).Id
		li_IdLocal = CType(Me.lst.SelectedItem, cListItem).IdAux
		ls_Group = "**"
		' -------------------------------------------------------- 
		go_RpController = New clsRpController(li_Identifier, ls_Group, li_IdLocal, Nothing)
		go_FormStack.Push(Me)
		go_RpController.Process()
	End Sub

	Private Sub btnLayout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLayout.Click
		' -------------------------------------------------------------------- 
		Dim li_Identifier As cEnumR.RpIdentifier
		Dim ls_Group As String
		Dim lo_Form As frmRpLayout
		Dim li_IdLocal As Integer
		li_Identifier = CType(Me.lst.SelectedItem, cListItem).Id
		li_IdLocal = CType(Me.lst.SelectedItem, cListItem).IdAux
		ls_Group = "**"
		' -------------------------------------------------------------------- 
		go_RpController = New clsRpController(li_Identifier, ls_Group, li_IdLocal, Nothing)
		' The layout dialog is modal and works on the controller just built.
		lo_Form = New frmRpLayout(go_RpController, True)
		go_FormStack.Push(Me)
		lo_Form.ShowDialog()
	End Sub
	Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
		Dim li_Identifier As cEnumR.RpIdentifier
		Dim ls_Group As String
		Dim lo_Form As frmRpTX_StateWH_Setup
		' -------------------------------------------------------------------- 
		Dim li_IdLocal As Integer
		li_Identifier = CType(Me.lst.SelectedItem, cListItem).Id
		li_IdLocal = CType(Me.lst.SelectedItem, cListItem).IdAux
		ls_Group = "**"
		' -------------------------------------------------------------------- 
		go_RpController = New clsRpController(li_Identifier, ls_Group, li_IdLocal, Nothing)
		' Only the workorder report opens a setup form; any other identifier builds the controller
		' and shows nothing, which fits Fill giving setup rights only to that report.
		Select Case go_RpController.Identifier
			Case cEnumR.RpIdentifier.RpTX_LocalWH
				' -----------------------------------------------------------------------
				lo_Form = New frmRpTX_StateWH_Setup
				lo_Form.ShowDialog()
		End Select
	End Sub
	Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
		Call ShowHelp()
	End Sub
	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the event handled stops the default help handling, so both F1 and the Help
		' button lead to the "RpTX_Local" topic.
		hlpevent.Handled = True : Call ShowHelp()
	End Sub
	Private Sub ShowHelp()
		Call cGenB.ShowHelpTopic(fMain, "RpTX_Local")
	End Sub
End Class
