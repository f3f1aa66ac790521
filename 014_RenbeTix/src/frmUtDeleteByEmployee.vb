' Lets a user retire the active payroll records of one employee on chosen pay dates, marking each
' record as deleted or void. On load, the form fills an employee list (active employees, plus
' inactive ones when the checkbox is ticked) and a list of distinct pay dates that still have
' active records. OK is enabled only while both lists have a selection. The OK handler warns when
' a later pay date would stay active. It then updates every matching record the user's permissions
' allow, resets that record's linked time entries, reports the counts and reloads the dates. All
' queries run on the shared company connection.
Imports System.Data.OleDb
Imports System.Globalization
Imports RenbeTix.Support

Public Class frmUtDeleteByEmployee

    Private Sub frmUtDeleteByEmployee_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim lsVerbiage As String

        lsVerbiage = "This will delete all of the payroll records for a single employee for the date or dates you select.  This process is NOT reversable." & vbCrLf & vbCrLf
        lsVerbiage &= "If you are absolutely certain this is what you want to do, then select the dates you want to delete and click the OK button."
        lblVerbiage.Text = lsVerbiage
        FillEmployees()
        FillDates()
    End Sub

    Private Sub FillEmployees()
        Dim lo_Command As OleDbCommand
        Dim lo_Result As OleDbDataReader
        Dim ls_Sql As String
        Dim ls_Name As String

        ' Status codes are appended as numbers. With the checkbox ticked the filter becomes
        ' "Status = active OR Status = inactive", and ListPosition sets the display order.
        ls_Sql = "SELECT Id, Prefix, LastName, FirstName, MiddleName, Suffix FROM aEm WHERE Status =" & cEnum.Status.Active & " "
        If chkInactive.Checked Then ls_Sql &= "OR Status = " & cEnum.Status.Inactive & " "
        ls_Sql &= "ORDER BY ListPosition"

        lo_Command = New OleDbCommand()
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = ls_Sql
        lo_Result = lo_Command.ExecuteReader

        lstEmployees.DisplayMember = "Display"
        lstEmployees.Items.Clear()
        Do While lo_Result.Read
            ls_Name = cGen.FormatName(go_Company.NameFormat, CStr(lo_Result("FirstName")), CStr(lo_Result("MiddleName")), CStr(lo_Result("LastName")), CStr(lo_Result("Prefix")), CStr(lo_Result("Suffix")))
            ' The Id stored on each item is the employee key that the OK handler reads back.
            lstEmployees.Items.Add(New cListItem(ls_Name, True, CInt(lo_Result("Id")), 0))
        Loop
        lo_Result.Close()

    End Sub

    Private Sub FillDates()
        Dim lo_Command As OleDbCommand
        Dim lo_Result As OleDbDataReader

        lo_Command = New OleDbCommand()
        lo_Command.Connection = go_Company.Connection
        ' Ascending order matters: the OK handler's out-of-sequence check assumes later list
        ' positions are later pay dates.
        lo_Command.CommandText = "SELECT DISTINCT PayDate FROM aPy WHERE Status = " & cEnum.Status.Active & " ORDER BY PayDate"
        lo_Result = lo_Command.ExecuteReader

        lstDates.DisplayMember = "Display"
        lstDates.Items.Clear()
        Do While lo_Result.Read
            lstDates.Items.Add(New cListDate(CDate(lo_Result("PayDate")), go_Company.DateFormat))
        Loop
        lo_Result.Close()

        If lstDates.Items.Count > 0 Then lstDates.SelectedIndex = lstDates.Items.Count - 1
        ' The form ends with no date selected, so the user must pick dates explicitly and the
        ' selection handler keeps OK disabled.
        lstDates.SelectedIndex = -1

    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        ' Clearing and refilling the list drops any current employee selection.
        FillEmployees()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim li_Index As Integer
        Dim lb_HasSelected As Boolean
        Dim ld_Date As Date
        Dim li_Employee As Integer
        Dim li_Status As cEnum.Status
        Dim lo_Command As OleDbCommand
        Dim lo_Adapter As OleDbDataAdapter
        Dim li_CheckNumber As Integer
        Dim li_Deleted As Integer
        Dim li_Void As Integer
        Dim ls_Switches As String
        Dim lt_Table As DataTable
        Dim ls_Message As String
        Dim lr_Row As DataRow

        If lstEmployees.SelectedItems.Count = 0 Then Exit Sub
        If lstDates.SelectedItems.Count = 0 Then Exit Sub

        ' Warns if any unselected date follows a selected one. For example, with dates A, B and C
        ' where A and B are selected, reaching C triggers the prompt. Selecting only C, or B and
        ' C, does not.
        For li_Index = 0 To lstDates.Items.Count - 1
            If lstDates.GetSelected(li_Index) Then
                lb_HasSelected = True
            Else
                If lb_HasSelected Then
                    ls_Message = "You are about to delete payroll data, but leave active records on a subsequent pay date.  You can do this, but tax and deduction calculations for the remaining records may no longer be correct." & vbCrLf & vbCrLf
                    ls_Message &= "In general this is not a good idea.  Are you absolutely certain that you want to delete these pay records?"
                    ' Button2 (No) is the default, so pressing Enter cancels. Answering Yes skips
                    ' the rest of the scan.
                    If MessageBox.Show(ls_Message, "Delete Records Out of Sequence", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Exit Sub
                    Exit For
                End If
            End If
        Next

        ' Only the single SelectedItem is used as the employee for every selected date.
        li_Employee = CType(lstEmployees.SelectedItem, cListItem).Id

        lo_Command = New OleDbCommand()
        lo_Command.Connection = go_Company.Connection
        lo_Adapter = New OleDbDataAdapter
        li_Deleted = 0
        li_Void = 0

        Cursor.Current = Cursors.WaitCursor

        For li_Index = 0 To lstDates.Items.Count - 1
            If lstDates.GetSelected(li_Index) Then
                ld_Date = CType(lstDates.Items(li_Index), cListDate).ListDate
                ' The date is written in invariant "yyyy-MM-dd HH:mm:ss" form between DTCHAR
                ' delimiters, so it matches the stored PayDate exactly. The text is rebuilt on
                ' each date because the UPDATEs below overwrite it on the shared command.
                lo_Command.CommandText = "SELECT Id, IdEm, CheckNumber, Switches FROM aPy WHERE Status = " & cEnum.Status.Active & " AND IdEm = " & li_Employee & " AND PayDate = " & DTCHAR & ld_Date.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & DTCHAR
                lo_Adapter.SelectCommand = lo_Command
                lt_Table = New DataTable
                ' The rows are loaded into a DataTable before updating, so the connection is free
                ' to run the UPDATE commands inside the loop.
                lo_Adapter.Fill(lt_Table)
                For Each lr_Row In lt_Table.Rows
                    li_Employee = CInt(lr_Row("IdEm"))
                    ' Permission is checked per record against the employee's group. Skipped
                    ' records are not counted, which is why the zero-count message mentions
                    ' permissions.
                    If Not clsCMain.IsPermissionGranted(go_Permissions, clsEm.GetGroup(li_Employee), cEnumB.UserPermission.UpdateAndDelete) Then
                        ' skip this one ...
                    Else
                        li_CheckNumber = CInt(lr_Row("CheckNumber"))
                        ls_Switches = CStr(lr_Row("Switches"))
                        ' With the checkbox ticked, a record that has a check number of 0 or more,
                        ' or that has switch bit 0, 1 or 2 set, is voided instead of deleted, and
                        ' bit 2 is toggled. For example, CheckNumber 1005 gives Void. CheckNumber
                        ' -1 with none of those bits set gives Deleted.
                        If chk.Checked Then
                            If li_CheckNumber >= 0 Or cGen.BitCheck(ls_Switches, 0) Or cGen.BitCheck(ls_Switches, 1) Or cGen.BitCheck(ls_Switches, 2) Then
                                li_Status = cEnum.Status.Void
                                li_Void += 1
                                If cGen.BitCheck(ls_Switches, 2) Then
                                    ls_Switches = cGen.BitReset(ls_Switches, 2)
                                Else
                                    ls_Switches = cGen.BitSet(ls_Switches, 2)
                                End If
                            Else
                                li_Status = cEnum.Status.Deleted
                                li_Deleted += 1
                            End If
                        Else
                            li_Status = cEnum.Status.Deleted
                            li_Deleted += 1
                        End If
                        ' Status and switches are written together, keyed by the record's Id. The
                        ' record then drops out of the Active queries used by this form.
                        lo_Command.CommandText = "UPDATE aPy SET Status = " & li_Status & ", Switches = " & ls_Switches & " WHERE Id = " & CStr(lr_Row("Id"))
                        lo_Command.ExecuteNonQuery()
                        ' Time entries linked to this pay record through IdPy are set to
                        ' TimeDistributed status.
                        lo_Command.CommandText = "UPDATE aTm SET Status = " & cEnum.Status.TimeDistributed & " WHERE IdPy = " & CStr(lr_Row("Id"))
                        lo_Command.ExecuteNonQuery()
                    End If
                Next
            End If
        Next

        Cursor.Current = Cursors.Default

        ' The message wording depends on which counts are zero. For example, Void 1 and Deleted 2
        ' give "One record was marked as void, and 2 records were deleted."
        If li_Deleted = 0 And li_Void = 0 Then
            ls_Message = "No payroll records were found for the selected employee on the selected dates.  No records have been deleted or marked as void. (You may not have permission to delete payroll records, check with your system administrator)."
        Else
            If li_Deleted = 0 Then
                ls_Message = "No records were deleted.  "
                If li_Void = 1 Then
                    ls_Message &= "One record was "
                Else
                    ls_Message &= li_Void & " records were "
                End If
                ls_Message &= "marked as void."
            Else
                If li_Void = 0 Then
                    ls_Message = "No records were marked as void.  "
                    If li_Deleted = 1 Then
                        ls_Message &= "One record was "
                    Else
                        ls_Message &= li_Deleted & " records were "
                    End If
                    ls_Message &= "deleted."
                Else
                    If li_Void = 1 Then
                        ls_Message = "One record was "
                    Else
                        ls_Message = li_Void & " records were "
                    End If
                    ls_Message &= "marked as void, and "
                    If li_Deleted = 1 Then
                        ls_Message &= "one record was "
                    Else
                        ls_Message &= li_Deleted & " records were "
                    End If
                    ls_Message &= "deleted."
                End If
            End If
        End If

        MessageBox.Show(ls_Message, "Delete Payroll by Employee", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' Reloading removes pay dates that no longer have any active records.
        FillDates()
    End Sub

    Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstEmployees.SelectedIndexChanged, lstDates.SelectedIndexChanged
        ' OK is enabled only while each list has at least one selected item.
        If lstDates.SelectedIndex > -1 And lstEmployees.SelectedIndex > -1 Then
            btnOK.Enabled = True
        Else
            btnOK.Enabled = False
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled suppresses the default help behavior before the form's own
        ' topic is shown.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "UtPyDeleteByEm")
    End Sub
End Class
