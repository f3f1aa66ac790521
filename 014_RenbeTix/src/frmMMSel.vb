' Lets the user choose whether magnetic media processing covers only the current company or
' several checked companies, then opens the processing form. Load restores the last choice from a
' program setting and fills a checklist with the active companies the user may view, pre-checking
' those flagged for inclusion. OK writes the choice and the inclusion flags to the company table,
' then shows the processing form as an MDI child and pushes this form onto the form stack. The
' Closing handler pops one entry from that stack.
Option Explicit On

Imports RenbeTix.Support

Public Class frmMMSel

	''' <summary>
	''' Gates FillList: it stays False until Load has set the company option, so a fill requested
	''' before then returns without touching the list.
	''' </summary>
	Private mb_FlagFill As Boolean

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

		'Set Form title
		Me.Text = " Magnetic Media - " & go_RpController.Title

	End Sub

	'
	' Private declarations
	'
	Private Sub frmMMSel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		go_FormStack.Pop()
	End Sub

	Private Sub frmMMSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		mb_FlagFill = False

		txtCoName.Text = go_Company.Name

		' A stored value of 1 selects the single-company option; any other value selects the
		' multi-company one.
		If CInt(go_Program.GetSetting("Magnetic Media", "Company Option", 1)) = 1 Then
			rdoOne.Checked = True
		Else
			rdoMany.Checked = True
		End If

		mb_FlagFill = True

		FillList()
	End Sub
	Private Sub FillList()
		Dim lo_Cmd As OleDb.OleDbCommand
		Dim lo_Da As OleDb.OleDbDataAdapter
		Dim lo_Dt As DataTable
		Dim lo_row As DataRow
		Dim lo_Perm As Common.cPermissions
		Dim lb_FlagSel As Boolean

		If Not mb_FlagFill Then Exit Sub

		lst.Items.Clear()

		go_Program.Connection.Open()

		lo_Cmd = New OleDb.OleDbCommand
		lo_Cmd.Connection = go_Program.Connection
		' Only rows with Status 1 are read, and the list follows their ListPosition order.
		lo_Cmd.CommandText = "SELECT Id, Name, MMInclude FROM aCompany WHERE Status = " & CStr(1) & " ORDER BY ListPosition"

		lo_Da = New OleDb.OleDbDataAdapter
		lo_Da.SelectCommand = lo_Cmd
		lo_Dt = New DataTable
		lo_Da.Fill(lo_Dt)

		If go_Program.Connection.State = ConnectionState.Open Then go_Program.Connection.Close()

		lst.DisplayMember = "Display"

		' Each company is shown only if the current user holds the ReportProcessView permission
		' for it, so the list can hold fewer companies than the query returned.
		For Each lo_row In lo_Dt.Rows
			'
			' Check if user has file permission
			'
			lo_Perm = New Common.cPermissions(go_Program.Connection, CInt(lo_row("Id")), go_User.Id)

			' Add company to list if permission exists
			If lo_Perm.Checked(cEnumB.UserPermission.ReportProcessView) Then
				' The stored MMInclude flag decides whether the company starts out checked.
				If CBool(lo_row("MMInclude")) Then lb_FlagSel = True Else lb_FlagSel = False

				lst.Items.Add(New cListItem(CStr(lo_row("Name")), CInt(lo_row("Id"))), lb_FlagSel)
			End If
		Next

		' Refreshes OK so it reflects the items that were pre-checked.
		SetButtons()
	End Sub

	''' <summary>
	''' In single mode only the current company is set to 1, and other companies keep their flags.
	''' In multi mode every listed company is written 1 or 0 to match its check box, and companies
	''' left out of the list are not changed. Finally closes the connection even if an update
	''' throws.
	''' </summary>
	Private Sub Save()
		Dim lo_Cmd As New OleDb.OleDbCommand
		Dim li_Cnt As Int32

		lo_Cmd.Connection = go_Program.Connection

		Try
		If rdoOne.Checked Then
			go_Program.SaveSetting("Magnetic Media", "Company Option", "1")

			go_Program.Connection.Open()

			lo_Cmd.CommandText = "UPDATE aCompany SET MMInclude = 1 WHERE Id = ?"
			lo_Cmd.Parameters.AddWithValue("@Id", go_Company.Id)
			lo_Cmd.ExecuteNonQuery()
		Else
			go_Program.SaveSetting("Magnetic Media", "Company Option", "2")

			go_Program.Connection.Open()

			For li_Cnt = 0 To lst.Items.Count - 1
				If lst.GetItemCheckState(li_Cnt) = CheckState.Checked Then
					lo_Cmd.CommandText = "UPDATE aCompany SET MMInclude = 1 WHERE Id = ?"
				Else
					lo_Cmd.CommandText = "UPDATE aCompany SET MMInclude = 0 WHERE Id = ?"
				End If
				' The same command is reused on each pass, so the previous Id must be removed or
				' parameters would pile up.
				lo_Cmd.Parameters.Clear()
				lo_Cmd.Parameters.AddWithValue("@Id", CType(lst.Items(li_Cnt), cListItem).Id)
				lo_Cmd.ExecuteNonQuery()
			Next
		End If

		Finally
		If go_Program.Connection.State = ConnectionState.Open Then go_Program.Connection.Close()
		End Try
	End Sub

	''' <summary>
	''' Handles both radio buttons: single mode enables the name box, while multi mode enables the
	''' list and its clear/check links.
	''' </summary>
	Private Sub rdoOne_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoOne.CheckedChanged, rdoMany.CheckedChanged
		If rdoOne.Checked Then
            txtCoName.Enabled = True
            lst.Enabled = False
            lnkClear.Enabled = False
            lnkCheck.Enabled = False
        Else
			txtCoName.Enabled = False
            lst.Enabled = True
            lnkClear.Enabled = True
            lnkCheck.Enabled = True
        End If

		SetButtons()
	End Sub

	''' <summary>
	''' In single mode OK is always enabled; in multi mode it needs at least one checked company, so
	''' after Clear, with zero checked, it is disabled.
	''' </summary>
	Private Sub SetButtons()
		If rdoOne.Checked Then
			btnOK.Enabled = True
		ElseIf lst.CheckedItems.Count > 0 Then
			btnOK.Enabled = True
		Else
			btnOK.Enabled = False
		End If
	End Sub

	''' <summary>
	''' Runs on mouse up, so the OK state follows clicks on the list's check boxes.
	''' </summary>
	Private Sub lst_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
	Handles lst.MouseUp
		SetButtons()
	End Sub

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		Dim Form As frmMMProcess

		' Stores the option and flags before the processing form is created.
		Save()

		If rdoOne.Checked Then
			Form = New frmMMProcess(cEnumB.MMCoOption.SingleCo)
		Else
			Form = New frmMMProcess(cEnumB.MMCoOption.MultiCo)
		End If

		Form.MdiParent = fMain
		Form.Show()

		go_FormStack.Push(Me)
	End Sub

	Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
		Me.Close()
	End Sub

	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub

	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
			Handles MyBase.HelpRequested
		' Marks the request handled so it does not propagate further once the topic is shown.
		hlpevent.Handled = True
		ShowHelp()
	End Sub

	Private Sub ShowHelp()
		cGenB.ShowHelpTopic(fMain, "MMProcessing")
	End Sub

	Private Sub lnkClear_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkClear.LinkClicked
		Dim li_cnt As Int32

		For li_cnt = 0 To lst.Items.Count - 1
			lst.SetItemChecked(li_cnt, False)
		Next

		SetButtons()
	End Sub

	Private Sub lnkCheck_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCheck.LinkClicked
		Dim li_cnt As Int32

		For li_cnt = 0 To lst.Items.Count - 1
			lst.SetItemChecked(li_cnt, True)
		Next

		SetButtons()
	End Sub

End Class
