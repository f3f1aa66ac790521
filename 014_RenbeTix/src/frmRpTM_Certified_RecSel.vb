' Lets the user choose which payroll records on a certified project's pay date to report on. Load
' builds one parameterised query from the project's Records setting and fills lst with a formatted
' name for each row, keyed by employee id and payroll id. When nothing matches, Load shows a
' message explaining the empty filter instead. OK copies the chosen items into the shared
' go_RpController, runs its Generate and Generate_Final with the project, displays the report and
' pushes this form on go_FormStack. Closing the form pops that stack.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports RenbeTix.Support

Partial Public Class frmRpTM_Certified_RecSel
	Public Sub New(ByVal ao_Project As clsCertifiedProject)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
		mo_Project = ao_Project
	End Sub
	
	''' <summary>
	''' Set by the constructor before Load runs; Load and btnOK_Click both read it.
	''' </summary>
	Private mo_Project As clsCertifiedProject
	
	Private Sub frmRpTM_Certified_RecSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim lo_Cmd As New OleDbCommand
        Dim lo_DR As OleDbDataReader
        Dim lx_Where As String
		Dim lx_BlankMsg As String
		
		txtTitle.Text = mo_Project.Title
		lst.Tag = CStr(go_RpController.Identifier)
		
		lo_Cmd.Connection = go_Company.Connection
		' Every case keeps only payroll rows with aPy.Status = 1 on the project's PayDate; the
		' cases differ only in whether they filter by department or by one of the three job
		' columns of aPyJb.
		Select Case mo_Project.Records
			Case clsCertifiedProject.ppRecords.All
                lx_Where = "SELECT aEm.Id as IdEm, aPy.Id AS IdPy, Prefix, LastName, FirstName, MiddleName, Suffix " _
                           & "FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " _
                           & "WHERE PayDate = ?" _
                           & " AND aPy.Status =1" _
                           & " ORDER BY ListPosition"
				' OleDb fills the ? placeholders in the order the parameters are added, not by
				' name, so PayDate must be added before the id in every case.
				lo_Cmd.Parameters.Add("@PayDate", OleDbType.Date).Value = mo_Project.PayDate
				lx_BlankMsg = "There are no payroll records on " & Format(mo_Project.PayDate, go_Company.DateFormat)
			Case clsCertifiedProject.ppRecords.Department
                lx_Where = "SELECT aEm.Id as IdEm, aPy.Id AS IdPy, Prefix, LastName, FirstName, MiddleName, Suffix " _
                           & "FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " _
                           & "WHERE PayDate = ?" _
                           & " AND aPy.Status = 1" _
                           & " AND aPy.IdDp = ?" _
                           & " ORDER BY ListPosition"
				lo_Cmd.Parameters.Add("@PayDate", OleDbType.Date).Value = mo_Project.PayDate
				lo_Cmd.Parameters.Add("@IdDpJb", OleDbType.Integer).Value = mo_Project.IdDpJb
				lx_BlankMsg = "There are no payroll records on " & Format(mo_Project.PayDate, go_Company.DateFormat) & " that are based on department: " & clsCoJob.GetTitle(mo_Project.IdDpJb, cEnum.JobType.Department)
			Case clsCertifiedProject.ppRecords.JobCode
                ' Joining aPyJb can return several rows for one payroll record, so DISTINCT
                ' collapses them; ListPosition is selected because a DISTINCT query can be ordered
                ' only by columns it returns.
                lx_Where = "SELECT DISTINCT aEm.Id as IdEm, aPy.Id AS IdPy, Prefix, LastName, FirstName, MiddleName, Suffix, ListPosition " _
                           & "FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) INNER JOIN aPyJb ON aPy.Id = aPyJb.IdPy " _
                           & "WHERE PayDate = ?" _
                           & " AND aPy.Status = 1" _
                           & " AND aPyJb.IdJ1 = ?" _
                           & " ORDER BY ListPosition"
				lo_Cmd.Parameters.Add("@PayDate", OleDbType.Date).Value = mo_Project.PayDate
				lo_Cmd.Parameters.Add("@IdDpJb", OleDbType.Integer).Value = mo_Project.IdDpJb
				lx_BlankMsg = "There are no payroll records on " & Format(mo_Project.PayDate, go_Company.DateFormat) & " that are based on job code: " & clsCoJob.GetTitle(mo_Project.IdDpJb, cEnum.JobType.JobCode)
			Case clsCertifiedProject.ppRecords.JobClass
                lx_Where = "SELECT DISTINCT aEm.Id as IdEm, aPy.Id AS IdPy, Prefix, LastName, FirstName, MiddleName, Suffix, ListPosition " _
                           & "FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) INNER JOIN aPyJb ON aPy.Id = aPyJb.IdPy " _
                           & "WHERE PayDate = ?" _
                           & " AND aPy.Status = 1" _
                           & " AND aPyJb.IdJ2 = ?" _
                           & " ORDER BY ListPosition"
				lo_Cmd.Parameters.Add("@PayDate", OleDbType.Date).Value = mo_Project.PayDate
				lo_Cmd.Parameters.Add("@IdDpJb", OleDbType.Integer).Value = mo_Project.IdDpJb
				lx_BlankMsg = "There are no payroll records on " & Format(mo_Project.PayDate, go_Company.DateFormat) & " that are based on job class: " & clsCoJob.GetTitle(mo_Project.IdDpJb, cEnum.JobType.JobClass)
			Case clsCertifiedProject.ppRecords.JobCategory
                lx_Where = "SELECT DISTINCT aEm.Id as IdEm, aPy.Id AS IdPy, Prefix, LastName, FirstName, MiddleName, Suffix, ListPosition " _
                           & "FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) INNER JOIN aPyJb ON aPy.Id = aPyJb.IdPy " _
                           & "WHERE PayDate = ?" _
                           & " AND aPy.Status = 1" _
                           & " AND aPyJb.IdJ3 = ?" _
                           & " ORDER BY ListPosition"
				lo_Cmd.Parameters.Add("@PayDate", OleDbType.Date).Value = mo_Project.PayDate
				lo_Cmd.Parameters.Add("@IdDpJb", OleDbType.Integer).Value = mo_Project.IdDpJb
				lx_BlankMsg = "There are no payroll records on " & Format(mo_Project.PayDate, go_Company.DateFormat) & " that are based on job category: " & clsCoJob.GetTitle(mo_Project.IdDpJb, cEnum.JobType.JobCategory)
		End Select
		lo_Cmd.CommandText = lx_Where
		lo_DR = lo_Cmd.ExecuteReader
		' The Finally block closes the reader even if reading or name formatting throws.
		Try
		
		lst.Items.Clear()
		Dim lx_Name As String
        lst.DisplayMember = "Display" 'PropertyName of cListItem
		Do While lo_DR.Read
			' A null middle name, prefix or suffix is read as an empty string.
			lx_Name = cGen.FormatName(go_Company.NameFormat, CStr(lo_DR.Item("FirstName")), lo_DR.Item("MiddleName").ToString(), CStr(lo_DR.Item("LastName")), lo_DR.Item("Prefix").ToString(), lo_DR.Item("Suffix").ToString())
			' Each item carries the employee id and the payroll id; btnOK_Click later hands these
			' items to the report controller.
			lst.Items.Add(New cListItem(lx_Name, CInt(lo_DR.Item("IdEm")), CInt(lo_DR.Item("IdPy"))))
		Loop 
		
		Finally
			lo_DR.Close()
		End Try
		' Selecting the first row makes OK usable at once; with no rows OK stays disabled and the
		' message is shown in front of the list.
		If lst.Items.Count > 0 Then
			lst.SelectedIndex = 0
			btnOK.Enabled = True
			lblMessage.Visible = False
		Else
			lblMessage.Text = lx_BlankMsg
			lblMessage.Visible = True
			lblMessage.BringToFront()
			btnOK.Enabled = False
		End If
	End Sub
	
	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lo_LstItem As cListItem
		
		'Record Params in RpController Object
        go_RpController.ItemIndex = 0
        go_RpController.Items.Clear()
        ' The controller's item list is replaced with the current selection, and ItemIndex is
        ' reset to 0 alongside it.
        For Each lo_LstItem In lst.SelectedItems
        	go_RpController.Items.Add(lo_LstItem)
        Next 
		' This guard holds because OK is enabled only while something is selected; IdItem is taken
		' from the first chosen item's IdAux before the report is generated.
		If go_RpController.Items.Count > 0 Then
            go_RpController.IdItem = CType(go_RpController.Items.Item(0), cListItem).IdAux
            go_RpController.Generate(mo_Project)
            go_RpController.Generate_Final()
		
            go_RpController.Display()
            ' The form stays open behind the report and is recorded on the stack, which the
            ' Closing handler pops.
            go_FormStack.Push(Me)
        End If
	End Sub
	
	Private Sub frmRpTM_Certified_RecSel_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		go_FormStack.Pop()
	End Sub
	
	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Me.Close()
	End Sub
	
	Private Sub lnkSelect_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelect.LinkClicked
		Dim lo_Point As New Point
		
		'Specify Starting Location of Select Form (in screen coordinates). This
		'avoids conflict with positional requirements of the first listitem.
		lo_Point.X = fMain.Left + 300
		lo_Point.Y = fMain.Top + 100
		' The select helper is given the link, the list and a starting point in screen
		' coordinates; focus then goes back to the list.
		Dim lo_SpSelect As New clsSpSelect(lnkSelect, lst, lo_Point, cEnum.ProgramMode.Normal)
		lst.Select()
	End Sub
	
	Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
		' Keeps OK enabled exactly while at least one record is selected.
		If lst.SelectedItems.Count > 0 Then
			btnOK.Enabled = True
		Else
			btnOK.Enabled = False
		End If
	End Sub
	
	
	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub
	
	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the event handled stops the default help handling, so only the topic below is
		' shown.
		hlpevent.Handled = True
		ShowHelp()
	End Sub
	
	Private Sub ShowHelp()
		cGenB.ShowHelpTopic(fMain, "RpTM_Certified_Param")
	End Sub
	
End Class
