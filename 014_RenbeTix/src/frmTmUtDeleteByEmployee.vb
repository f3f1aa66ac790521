' Lets the user delete timesheet punches from table aTm that are not yet processed, for chosen
' employees and calendar days. Fill loads both lists from aTm joined to aEm and filters by
' employee status, and the checkbox widens that filter. Choosing items in both lists enables OK.
' OK asks for confirmation, runs one DELETE for each employee–date pair, and then calls Fill
' again. Every query runs on the shared go_Company.Connection.
#Region "Imports"
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.modMain
#End Region

Public Class frmTmUtDeleteByEmployee
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

#Region "Control Events"
    ''' <summary>
    ''' Loads the employee and date lists as soon as the form opens.
    ''' </summary>
    Private Sub frmTmUtDeleteByEmployee_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Fill()
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lc_Command As OleDbCommand
        Dim ls_Message As String
        Dim lc_item As cListItem
        Dim ldt_item As cListDate

        ' Build Delete Prompt Message
        ls_Message = "Are you absolutely sure you want to delete the timesheet data for the selected " & _
                     "employees and dates?"

        ' Only a Yes answer deletes anything, but Fill runs afterwards either way, which clears
        ' both selections and disables OK.
        If MessageBox.Show(ls_Message, "Delete Timesheet Data", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

            Cursor.Current = Cursors.WaitCursor
            ' Make a command object
            lc_Command = New OleDbCommand

            ' The command uses the company-wide connection and does not open or close it here.
            lc_Command.Connection = go_Company.Connection

            ' Walk selected employees
            For Each lc_item In lstEmployees.SelectedItems

                ' Walk selected dates
                For Each ldt_item In lstDates.SelectedItems

                    ' DateValue drops the time part of PunchIn, so every unprocessed punch on that
                    ' calendar day for the employee matches, whatever its time.
                    lc_Command.CommandText = "DELETE FROM aTm " & _
                                              "WHERE DateValue(PunchIn) = ?" & _
                                              " AND IdEm = ?" & _
                                              " AND Status <> " & cEnum.TimesheetStatus.Processed
                    ' The same command object is reused for every pair, so old parameters are
                    ' removed first. OleDb binds the ? placeholders by position, so the date
                    ' parameter must be added before the employee Id. For example, 2 employees and
                    ' 3 dates run 6 DELETE statements.
                    lc_Command.Parameters.Clear()
                    lc_Command.Parameters.Add("@PunchIn", OleDbType.Date).Value = ldt_item.ListDate
                    lc_Command.Parameters.Add("@IdEm", OleDbType.Integer).Value = lc_item.Id

                    lc_Command.ExecuteNonQuery()

                Next

            Next

            Cursor.Current = Cursors.Default

        End If

        ' Refresh screen
        Call Fill()

    End Sub
    ''' <summary>
    ''' One handler serves both lists, so OK is enabled only while each list has at least one
    ''' selection.
    ''' </summary>
    Private Sub lstEmployees_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstEmployees.SelectedIndexChanged, lstDates.SelectedIndexChanged

        If lstEmployees.SelectedItems.Count > 0 _
           And lstDates.SelectedItems.Count > 0 Then

            btnOK.Enabled = True

        Else

            btnOK.Enabled = False

        End If

    End Sub
    ''' <summary>
    ''' Changing the status filter reloads both lists, which drops any current selections.
    ''' </summary>
    Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk.CheckedChanged
        Call Fill()
    End Sub
    Private Sub lnkSelect_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelect.LinkClicked

        Dim loc_Point As Point
        Dim lsp_Select As clsSpSelect

        ' Location
        loc_Point.X = fMain.Left + 300
        loc_Point.Y = fMain.Top + 100

        lsp_Select = New clsSpSelect(lnkSelect, lstEmployees, loc_Point, RenbeTix.Support.cEnum.ProgramMode.TimeSheets)

    End Sub
#End Region

#Region "Other Events"
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call ShowHelp()
    End Sub
    ''' <summary>
    ''' Marking the event handled stops the default help handling, so only the help topic opens.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        Call ShowHelp()
    End Sub
#End Region

#Region "Misc Routines"
    ''' <summary>
    ''' The date list holds distinct days across all listed employees, not days for each employee,
    ''' so a selected pair may match no rows and delete nothing.
    ''' </summary>
    Private Sub Fill()

        Dim lc_Command As OleDbCommand
        Dim lc_Reader As OleDbDataReader
        Dim ll_Id As Integer
        Dim ls_name As String
        Dim ls_sql As String

        lc_Command = New OleDbCommand
        lc_Command.Connection = go_Company.Connection

        ' Build filling Sql
        ls_sql = "SELECT DISTINCT aEm.Id, Prefix, LastName, FirstName, MiddleName, Suffix, " & _
                 "ListPosition FROM aEm INNER JOIN aTm ON aEm.Id = aTm.IdEm WHERE aTm.Status <> " & cEnum.TimesheetStatus.Processed & " "

        ' When checked, employees whose status is 1 or 2 are listed. Otherwise only Active
        ' employees are listed.
        If chk.Checked Then
            ls_sql += "AND (aEm.Status = 1 OR aEm.Status = 2) "
        Else
            ls_sql += "AND aEm.Status = " & cEnum.EmployeeStatus.Active & " "
        End If

        ls_sql += "ORDER BY ListPosition"

        ' Set up Command
        lc_Command.CommandText = ls_sql

        ' Get Reader
        lc_Reader = lc_Command.ExecuteReader()

        lstEmployees.Items.Clear()
        lstEmployees.DisplayMember = "Display"

        Do While lc_Reader.Read
            ll_Id = lc_Reader("Id")
            ' Convert.ToString turns DBNull in the optional name parts into empty strings. First
            ' and last names are passed through as read.
            ls_name = cGen.FormatName(go_Company.NameFormat, lc_Reader("FirstName"), Convert.ToString(lc_Reader("MiddleName")), lc_Reader("LastName"), Convert.ToString(lc_Reader("Prefix")), Convert.ToString(lc_Reader("Suffix")))
            lstEmployees.Items.Add(New cListItem(ls_name, ll_Id))
        Loop

        ' The reader must be closed before the same connection runs the next query.
        lc_Reader.Close()

        ' Build filling Sql
        ls_sql = "SELECT DISTINCT DateValue(aTm.PunchIn) as TimesheetDate FROM aEm " & _
                 "INNER JOIN aTm ON aEm.Id = aTm.IdEm WHERE aTm.Status <> " & cEnum.TimesheetStatus.Processed & " "
        If chk.Checked Then
            ls_sql += "AND (aEm.Status = 1 OR aEm.Status = 2) "
        Else
            ls_sql += "AND aEm.Status = " & cEnum.EmployeeStatus.Active & " "
        End If

        ls_sql += "ORDER BY DateValue(PunchIn)"

        ' Set up Command
        lc_Command.CommandText = ls_sql

        ' Get Reader
        lc_Reader = lc_Command.ExecuteReader()

        lstDates.Items.Clear()
        lstDates.DisplayMember = "Display"

        Do While lc_Reader.Read
            ' Each day is shown in the company's date format.
            lstDates.Items.Add(New cListDate(CDate(lc_Reader("TimesheetDate")), go_Company.DateFormat))
        Loop

        lc_Reader.Close()

        ' The reloaded lists have no selection, so OK must start disabled.
        btnOK.Enabled = False

        Return

    End Sub
    Private Sub ShowHelp()

        cGenB.ShowHelpTopic(fMain, "UtTmDeleteByEmployee")

    End Sub

#End Region

End Class
