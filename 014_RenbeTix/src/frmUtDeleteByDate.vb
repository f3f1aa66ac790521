' Lets the user retire payroll records by pay date. Fill lists each distinct pay date that still
' has active aPy records, and selecting dates enables OK. btnOK_Click warns when a later date
' would keep active records, then for each selected date marks every permitted employee's active
' record either Voided or Inactive and locks its linked aTm rows. It then reports the counts and
' calls Fill again so the list shows what is left. Rows are updated through go_Company.Connection
' rather than removed.
#Region " Imports "

Imports System.Data.OleDb

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

#End Region

Public Class frmUtDeleteByDate
  Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

  Public Sub New()
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call
  End Sub

#End Region

#Region " Form Events "

  Private Sub frmUtDeleteByDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim sl As String

    sl = "This will delete all of the payroll records for all employees for the date or dates you select.  This process is NOT reversable." + ControlChars.CrLf + ControlChars.CrLf
    sl += "If you are absolutely certain this is what you want to do, then select the dates you want to delete and click the OK button."
    lblVerbiage.Text = sl

    Fill()
  End Sub

  ''' <summary>
  ''' Marking the request handled keeps the default F1 processing from also running, so F1 and the
  ''' Help button open the same topic.
  ''' </summary>
  Private Sub FormHelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    hlpevent.Handled = True
    ShowHelp()
  End Sub

#End Region

#Region " Fill "

  ''' <summary>
  ''' Rebuilds the date list from scratch, oldest first. It is called on load and again after each
  ''' OK, so dates with no remaining active records drop out.
  ''' </summary>
  Private Sub Fill()
    Dim oCommand As OleDbCommand
    Dim da As OleDbDataReader

    oCommand = New OleDbCommand
    oCommand.Connection = go_Company.Connection
    oCommand.CommandText = "SELECT DISTINCT PayDate FROM aPy WHERE Status = " & CStr(Status.Active) & " ORDER BY PayDate"

    da = oCommand.ExecuteReader()

    lst.DisplayMember = "Display"
    lst.Items.Clear()
    While da.Read()
      lst.Items.Add(New cListDate(CDate(da("PayDate")), go_Company.DateFormat))
    End While

    da.Close()

    ' The final -1 leaves no date selected, which through lst_SelectedIndexChanged disables OK
    ' until the user picks one.
    If lst.Items.Count > 0 Then lst.SelectedIndex = lst.Items.Count - 1
    lst.SelectedIndex = -1

  End Sub

#End Region

#Region " Control Events "

  Private Sub lst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lst.SelectedIndexChanged
    ' OK is enabled only while at least one date is selected.
    If lst.SelectedIndex > -1 Then btnOK.Enabled = True Else btnOK.Enabled = False
  End Sub

#End Region

#Region " Button Events "

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Dim l As Integer
    Dim SelectedActive As Boolean = False
    Dim lActiveRecords As Integer = 0
    Dim oCommand As OleDbCommand
    Dim da As OleDbDataAdapter
    Dim dt As DataTable
    Dim row As DataRow
    Dim IdEm As Int32
    Dim CheckNumber As Int32
    Dim Status As cEnum.Status
    Dim lDeleted As Integer
    Dim lVoided As Integer
    Dim Switches As String
    Dim sl As String

    If lst.SelectedItems.Count = 0 Then Exit Sub

    ' Dates are in ascending order, so an unselected item after a selected one means a later date
    ' keeps its active records. Example: with dates A, B, C, selecting A and C warns at B, while
    ' selecting B and C never warns.
    For l = 0 To lst.Items.Count - 1
      If lst.GetSelected(l) Then
        SelectedActive = True
      Else
        If SelectedActive Then
          sl = "You are about to delete payroll data, but leave active records on a subsequent pay date.  You can do this, but tax and deduction calculations for the remaining records may no longer be correct." + ControlChars.CrLf + ControlChars.CrLf
          sl += "In general this is not a good idea.  Are you absolutely certain that you want to delete these pay records?"
          ' No is the default button. A Yes answer ends the scan, so the warning appears at most
          ' once.
          If MessageBox.Show(sl, "Delete Records Out of Sequence", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then Exit Sub
          Exit For
        End If
      End If
    Next l

    oCommand = New OleDbCommand
    oCommand.Connection = go_Company.Connection
    da = New OleDbDataAdapter

    lDeleted = 0
    lVoided = 0

    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

    For l = 0 To lst.Items.Count - 1
      If lst.GetSelected(l) Then
        ' The command is reused, so its parameters are cleared before each date. The query picks
        ' up only records still Active on that date.
        oCommand.CommandText = "SELECT Id, IdEm, CheckNumber, Switches FROM aPy WHERE Status = " & CStr(Status.Active) & " AND PayDate = ?"
        oCommand.Parameters.Clear()
        oCommand.Parameters.Add("@PayDate", OleDbType.Date).Value = CType(lst.Items(l), cListDate).ListDate
        da.SelectCommand = oCommand

        dt = New DataTable
        da.Fill(dt)

        For Each row In dt.Rows
          IdEm = CType(row.Item("IdEm"), Int32)
          ' Rows whose employee group lacks the delete permission are skipped and counted in
          ' neither total, which is why the zero-count message mentions permissions.
          If clsCMain.IsPermissionGranted(go_Permissions, clsEm.GetGroup(IdEm), cEnumB.UserPermission.PayrollRecord_Delete) Then
            CheckNumber = CType(row.Item("CheckNumber"), Int32)
            Switches = CType(row.Item("Switches"), String)
            ' With chk checked, a record that has a check number of zero or more, or any of
            ' Switches bits 0 to 2 set, is voided instead. All other records, and every record
            ' when chk is clear, become Inactive.
            If Me.chk.Checked Then
              If CheckNumber >= 0 Or cGen.BitCheck(Switches, 0) Or cGen.BitCheck(Switches, 1) Or cGen.BitCheck(Switches, 2) Then
                Status = Status.Voided
                lVoided += 1
                ' A voided record has bit 2 of Switches flipped, and the changed value is written
                ' back in the UPDATE.
                If cGen.BitCheck(Switches, 2) Then Switches = cGen.BitReset(Switches, 2) Else Switches = cGen.BitSet(Switches, 2)
              Else
                Status = Status.Inactive
                lDeleted += 1
              End If
            Else
              Status = Status.Inactive
              lDeleted += 1
            End If

            oCommand.Parameters.Clear()
            ' "Deleting" here means setting Status, so the row stays in aPy.
            oCommand.CommandText = "UPDATE aPy SET Status = " & CStr(Status) & ", Switches = " & Switches & " WHERE Id = " + CType(row.Item("Id"), String)
            oCommand.ExecuteNonQuery()
            ' Time rows tied to this payroll record through IdPy are set to InactiveLocked.
            oCommand.CommandText = "UPDATE aTm SET Status = " & CStr(Status.InactiveLocked) & " WHERE IdPy = " & CType(row.Item("Id"), String)
            oCommand.ExecuteNonQuery()
          End If
        Next row
      End If
    Next l

    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    ' Builds singular or plural wording from the two totals. Example: lVoided = 1 and lDeleted = 3
    ' gives "One record was marked as void, and 3 records were deleted."
    If lDeleted = 0 And lVoided = 0 Then
      sl = "No payroll records were found on the selected dates.  No records have been deleted or marked as void. (You may not have permission to delete payroll records, check with your system administrator)."
    Else
      If lDeleted = 0 Then
        sl = "No records were deleted.  "
        If lVoided = 1 Then sl += "One record was " Else sl += CStr(lVoided) + " records were "
        sl += "marked as void."
      ElseIf lVoided = 0 Then
        sl = "No records were marked as void.  "
        If lDeleted = 1 Then sl += "One record was " Else sl += CStr(lDeleted) + " records were "
        sl += "deleted."
      Else
        If lVoided = 1 Then sl = "One record was " Else sl = CStr(lVoided) + " records were "
        sl += "marked as void, and "
        If lDeleted = 1 Then sl += "one record was " Else sl += CStr(lDeleted) + " records were "
        sl += "deleted."
      End If
    End If

    MessageBox.Show(sl, "Delete Payroll by Employee", MessageBoxButtons.OK, MessageBoxIcon.Information)

    Fill()

  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Close()
  End Sub

  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub

#End Region

#Region " Help "

  Private Sub ShowHelp()
    cGenB.ShowHelpTopic(fMain, "UtPyDeleteByDate")
  End Sub

#End Region

End Class
