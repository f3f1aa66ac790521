' Builds new payroll records for a list of employees by copying each one's posted pay record from
' an earlier pay date the user picks. The constructor stores the employee list and the new pay,
' begin and end dates. Load restores the cloning options and fills the base-date list from posted
' payroll. OK saves the options and runs DoCloning, which works through the employees one at a
' time: it checks permission, loads the posted records for the base date, clears their Ids,
' applies the new dates and the leave and direct deposit options, recalculates and saves. It then
' reports how many records were added and how many employees were skipped.
Imports System.Runtime.InteropServices
Imports RenbeTix.Support

Public Class frmPyClone
    Inherits System.Windows.Forms.Form

#Region " Variable Declarations "

    ''' <summary>
    ''' Each item must be a cListItem whose Id is an employee Id, because DoCloning casts every
    ''' entry that way.
    ''' </summary>
    Private mo_ToPayAL As ArrayList
    ''' <summary>
    ''' Every cloned record gets these three dates in place of the ones copied from the base date.
    ''' </summary>
    Private md_PayDate, md_BeginDate, md_EndDate As Date

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Only stores the arguments; the database is not read until Load and DoCloning.
    ''' </summary>
    Public Sub New(ByVal ao_ToPayAL As ArrayList, ByVal ad_PayDate As Date, ByVal ad_BeginDate As Date, ByVal ad_EndDate As Date)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        mo_ToPayAL = ao_ToPayAL
        md_PayDate = ad_PayDate
        md_BeginDate = ad_BeginDate
        md_EndDate = ad_EndDate

    End Sub

#End Region

#Region " Form Events "

    Private Sub frmPyClone_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_DR As OleDb.OleDbDataReader

        'Offer direct deposit only if the program feature is enabled
        chkDD.Visible = go_Program.Feature(cEnumB.ProgramFeature.PY04All)

        'Display the pay date
        txtPayDate.Text = Format(md_PayDate, go_Company.DateFormat)

        'Load settings
        chkLeaveEarned.Checked = CBool(go_Company.GetSetting("Payroll Cloning Option", "Include Leave Earned", "1"))
        ' Each option falls back to its default when no saved value exists, so on first use earned
        ' leave and direct deposit are included and used leave is not.
        chkLeaveUsed.Checked = CBool(go_Company.GetSetting("Payroll Cloning Option", "Include Leave Used", "0"))
        chkDD.Checked = CBool(go_Company.GetSetting("Payroll Cloning Option", "Include Direct Deposit Data", "1"))

        'Load the combo box
        lo_Cmd.Connection = go_Company.Connection
        ' Only posted payroll can be a source. Ascending order puts the latest pay date last in
        ' the list.
        lo_Cmd.CommandText = _
            "SELECT DISTINCT PayDate FROM aPy WHERE Status = " & cEnum.PyStatus.Posted & " ORDER BY PayDate"
        lo_DR = lo_Cmd.ExecuteReader
        cboBaseDate.DisplayMember = "Display"
        While lo_DR.Read
            cboBaseDate.Items.Add(New cListDate(lo_DR("PayDate"), go_Company.DateFormat))
        End While
        ' The reader is closed before the form does anything else on the shared company
        ' connection.
        lo_DR.Close()

        'Set conditions depending on whether we found posted payroll
        If cboBaseDate.Items.Count > 0 Then
            btnOK.Enabled = True
            ' Preselects the most recent posted pay date.
            cboBaseDate.SelectedIndex = cboBaseDate.Items.Count - 1
        Else
            ' DoCloning reads the selected item, so OK stays disabled when there is nothing to
            ' select and only Cancel can close the form.
            btnOK.Enabled = False
            MessageBox.Show("There are no previous pay dates to use.  You have " _
                & "to enter at least one payroll before you can use the clone feature.", _
                "No Pay Dates", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    ''' <summary>
    ''' Options are saved before cloning, so the next Load shows the same choices.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        'Save settings
        go_Company.SaveSetting("Payroll Cloning Option", "Include Leave Earned", chkLeaveEarned.Checked)
        go_Company.SaveSetting("Payroll Cloning Option", "Include Leave Used", chkLeaveUsed.Checked)
        go_Company.SaveSetting("Payroll Cloning Option", "Include Direct Deposit Data", chkDD.Checked)

        'Do the cloning
        DoCloning()

        'Close the form
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'Close the form
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help handling, so F1 opens the same topic as
        ' the Help button.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

#End Region

#Region " Helper Methods "

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "PyClone")
    End Sub

    Private Sub DoCloning()
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_DA As OleDb.OleDbDataAdapter
        Dim lo_DT As DataTable
        Dim lo_DR As DataRow
        Dim lo_Py As clsPy
        Dim lo_PyDD As clsPyDD
        Dim lo_PyDed As clsPyDed
        Dim lo_PyInc As clsPyInc
        Dim lo_PyJb As clsPyJb
        Dim lo_PyLv As clsPyLv
        Dim li_IdEm As Integer
        ' li_Count is the number of employees selected, li_Skipped1 counts those with no posted
        ' record on the base date, li_Skipped2 counts those denied permission, and li_ItemNum
        ' counts records saved. One employee can give more than one record. For example, with 5
        ' selected, 1 denied, 1 without a record and 1 of the rest having two records, the counts
        ' are 5, 1, 1 and 4.
        Dim li_Count As Integer = 0
        Dim li_Skipped1 As Integer = 0
        Dim li_Skipped2 As Integer = 0
        Dim li_ItemNum As Integer = 0
        Dim ld_BaseDate As Date
        Dim i As Integer
        Dim ls_Msg As String

        'Set the wait cursor
        Cursor.Current = Cursors.WaitCursor

        'Get the base date
        ld_BaseDate = CType(cboBaseDate.SelectedItem, cListDate).ListDate

        'Show the progress window
        fMain.ProgressStart("Cloning Payroll from: " & Format(ld_BaseDate, go_Company.DateFormat), mo_ToPayAL.Count)

        'Create a command to read payroll data
        lo_Cmd = New OleDb.OleDbCommand
        ' One command is reused for every employee. Its parameters are cleared before each query
        ' so that only the single date placeholder is bound.
        lo_Cmd.Connection = go_Company.Connection

        'Initialize
        li_Count = mo_ToPayAL.Count

        'Loop through the ArrayList
        For i = 0 To mo_ToPayAL.Count - 1

            'Update the progress window
            fMain.ProgressUpdate(i, "")

            'Get the employee ID
            li_IdEm = CType(mo_ToPayAL.Item(i), cListItem).Id

            'Make sure the user has permission
            If Not clsCMain.IsPermissionGranted(go_Permissions, clsEm.GetGroup(li_IdEm), cEnumB.UserPermission.PY) Then
                ' Permission is checked against the employee's group, so a refused employee adds
                ' nothing and is only counted.
                li_Skipped2 += 1 '...skip this one
            Else
                'Get the posted pay data on the base date
                lo_Cmd.CommandText = _
                    "SELECT Id FROM aPy WHERE PayDate = ?" _
                    & " AND Status = " & cEnum.PyStatus.Posted & " AND IdEm = " & CType(li_IdEm, String)
                ' The base date goes in as a typed parameter. Status and employee Id are integers
                ' built into the SQL text.
                lo_Cmd.Parameters.Clear()
                lo_Cmd.Parameters.Add("PayDate", OleDb.OleDbType.Date).Value = ld_BaseDate
                lo_DA = New OleDb.OleDbDataAdapter
                lo_DA.SelectCommand = lo_Cmd
                lo_DT = New DataTable
                lo_DA.Fill(lo_DT)

                'Check for our pay record
                If lo_DT.Rows.Count > 0 Then
                    ' Each posted record on the base date is cloned separately.
                    For Each lo_DR In lo_DT.Rows
                        'Create the pay object from the pay record
                        lo_Py = New clsPy(CType(lo_DR("Id"), Integer), False)

                        'Load and update YTD balances
                        lo_Py.GetYTD()

                        'Reload/update the pay-by-jobs, if necessary
                        lo_Py.LoadJobs(False)

                        'Reset values
                        lo_Py.Id = 0
                        ' The pay Id was zeroed above, and the Ids of the income, deduction,
                        ' leave, direct deposit and job rows are zeroed below, so nothing saved
                        ' carries an Id from the source records.
                        lo_Py.IdUser = go_User.Id
                        lo_Py.PayDate = md_PayDate
                        lo_Py.BeginDate = md_BeginDate
                        lo_Py.EndDate = md_EndDate
                        lo_Py.CheckNumber = -1
                        lo_Py.Switches = "00"
                        For Each lo_PyInc In lo_Py.IncAL
                            lo_PyInc.Id = 0
                        Next
                        For Each lo_PyDed In lo_Py.DedAL
                            lo_PyDed.Id = 0
                        Next
                        For Each lo_PyLv In lo_Py.LvAL
                            'Remove earned leave, if necessary
                            lo_PyLv.Id = 0
                            ' Leave rows are kept whatever the option. Only their Amount is set to
                            ' zero when that kind of leave is excluded.
                            If lo_PyLv.UseEarn = cEnum.LvUseEarn.Earn And chkLeaveEarned.Checked = False Then
                                lo_PyLv.Amount = 0
                            End If
                            'Remove used leave, if necessary
                            If lo_PyLv.UseEarn = cEnum.LvUseEarn.Used And chkLeaveUsed.Checked = False Then
                                lo_PyLv.Amount = 0
                            End If
                        Next

                        'Remove direct deposit data, if necessary
                        If chkDD.Checked = True Then
                            For Each lo_PyDD In lo_Py.DDAL
                                lo_PyDD.Id = 0
                            Next
                        Else
                            ' When direct deposit is excluded the rows are removed rather than
                            ' zeroed. The saved option still applies when the checkbox was hidden
                            ' because the feature is off.
                            lo_Py.DDAL.Clear()
                        End If

                        'Reset the job IDs
                        If lo_Py.PayByJob Then
                            ' Job rows are reset only for pay-by-job records, matching the
                            ' LoadJobs call above.
                            For Each lo_PyJb In lo_Py.JbAL
                                lo_PyJb.Id = 0
                            Next
                        End If

                        'Calculate
                        lo_Py.Calculate(False)

                        'Save the new payroll record
                        lo_Py.Save()
                        ' Calculate runs after every reset and before Save, so it works on the
                        ' edited copy, not the source values.
                        li_ItemNum += 1

                    Next
                Else
                    li_Skipped1 += 1
                End If

            End If

        Next

        'Close the progress window
        fMain.ProgressEnd()

        'Restore the default cursor
        Cursor.Current = Cursors.Default

        'Create a message
        If li_Count = 1 Then
            ' The wording switches between singular and plural for each count, and blank lines
            ' separate each part of the message.
            ls_Msg = "You selected one employee."
        Else
            ls_Msg = "You selected " & CType(li_Count, String) & " employees."
        End If
        ls_Msg = ls_Msg & vbCrLf & vbCrLf
        ' For example, 3 records saved for a new pay date give "3 new payroll records were added
        ' for" followed by that date in the company format.
        If li_ItemNum = 0 Then
            ls_Msg = ls_Msg & "No new payroll records were added."
        ElseIf li_ItemNum = 1 Then
            ls_Msg = ls_Msg & "One new payroll record was added for " & Format(md_PayDate, go_Company.DateFormat) & "."
        Else
            ls_Msg = ls_Msg & CType(li_ItemNum, String) & " new payroll records were added for " _
                & Format(md_PayDate, go_Company.DateFormat) & "."
        End If

        'Add any skipped employees
        If li_Skipped1 > 0 Then
            ls_Msg = ls_Msg & vbCrLf & vbCrLf
            If li_Skipped1 = 1 Then
                ' The base date is named here because these employees had no posted record on it.
                ls_Msg = ls_Msg & "One employee was skipped because there were no payroll records on " & Format(ld_BaseDate, go_Company.DateFormat) & "."
            Else
                ls_Msg = ls_Msg & CType(li_Skipped1, String) & " employees were skipped because they had no payroll records on " & Format(ld_BaseDate, go_Company.DateFormat) & "."
            End If
        End If
        If li_Skipped2 > 0 Then
            ls_Msg = ls_Msg & vbCrLf & vbCrLf
            If li_Skipped2 = 1 Then
                ' Reported separately from missing records, since these employees were never
                ' queried.
                ls_Msg = ls_Msg & "One employee was skipped because you do not have permission to enter payroll data."
            Else
                ls_Msg = ls_Msg & CType(li_Skipped2, String) & " employees were skipped because you do not have permission to enter payroll data."
            End If
        End If

        'Show a message
        MessageBox.Show(ls_Msg, "Clone Payroll", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

#End Region


End Class
