''' <summary>
''' Lists the payroll data sets of the company named by the "Remote GUID" setting and lets the user
''' refresh, add, process or delete one. On load it copies the picture from a throwaway sign-in
''' form, fills the list through FillPy, and counts employee data sets with Availability 1 and
''' Status 8, showing that count in red when above zero. Opening the add or process form pushes this
''' form onto gu_Core.FormStack, and closing this form pops the stack. Activation refills the list
''' only while UpdatePyFlag is set, and FillPy clears that flag every time it finishes, success or
''' not.
''' </summary>
Public Class frmRmPayrollSel
    Inherits System.Windows.Forms.Form

    Private Sub frmRmPayrollSel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The sign-in form is built only to borrow its image and is disposed straight after.
        Dim frmUserSignIn As New frmRmUserSignIn
        pic.Image = frmUserSignIn.pic.Image
        frmUserSignIn.Dispose()
        Call FillPy()
        Try
            ' The empty Catch means any service or conversion error leaves the label as it was;
            ' UpdateEmFlag is cleared either way.
            Dim ds As DataSet = Service.EmSetList_GetByCoGUID(New Guid(gu_Core.Co.GetSetting("Identification", "Remote GUID", "")))
            Dim dt As DataTable = ds.Tables(0)
            Dim rRow As DataRow
            Dim iEmPendingData As Integer = 0
            For Each rRow In dt.Rows
                ' And evaluates both sides, so both columns are converted on every row; rows
                ' (1,8), (1,3), (2,8) give a count of 1.
                If CInt(rRow("Availability")) = 1 And CInt(rRow("Status")) = 8 Then
                    iEmPendingData += 1
                End If
            Next
            lblEmPendingData.Text = iEmPendingData
            If iEmPendingData > 0 Then
                lblEmPendingData.ForeColor = Color.Red
            Else
                lblEmPendingData.ForeColor = SystemColors.WindowText
            End If
        Catch
        Finally
            UpdateEmFlag = False
        End Try
    End Sub

    Private Sub frmRmDataPayroll_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Pops whatever is on top, without checking which form pushed it.
        gu_Core.FormStack.Pop()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPyNew.Click
        Dim frmRmPayrollAdd As New frmRmPayrollAdd

        frmRmPayrollAdd.MdiParent = gu_Core.fPrimary
        frmRmPayrollAdd.Show()

        ' Unlike processing, this form stays visible while the add form is open.
        gu_Core.FormStack.Push(Me)
    End Sub

    Private Sub FillPy()
        Dim lviItem As ListViewItem
        Dim rRow As DataRow
        Try
            ' If this throws, the list keeps its previous items and the buttons keep their state.
            Dim ds As DataSet = Service.PySetList_GetByCoGUID(New Guid(gu_Core.Co.GetSetting("Identification", "Remote GUID", "")))
            Dim dt As DataTable = ds.Tables(0)
            lsvPy.Items.Clear()
            For Each rRow In dt.Rows
                lviItem = New ListViewItem
                ' Column 0 holds the Id that the process and delete handlers parse back as the
                ' integer key; columns 1 and 2 are later passed on as pay date and title.
                lviItem.SubItems(0).Text = rRow("Id")
                lviItem.SubItems.Add(Format(rRow("PayDate"), "MM/dd/yyyy"))
                lviItem.SubItems.Add(rRow("Title"))
                lviItem.SubItems.Add(AvailabilityAsString(rRow("Availability")))
                lviItem.SubItems.Add(StatusAsString(rRow("Status")))
                lsvPy.Items.Add(lviItem)
            Next
            If lsvPy.Items.Count > 0 Then
                ' Selecting the first row gives Process and Delete a target at once; both buttons
                ' are enabled only when a row exists.
                lsvPy.Items(0).Selected = True
                btnPyProcess.Enabled = True
                btnPyDelete.Enabled = True
            Else
                btnPyProcess.Enabled = False
                btnPyDelete.Enabled = False
            End If
        Catch e As Exception
            'do nothing, just return the previously existing data set list
        Finally
            UpdatePyFlag = False
        End Try
    End Sub

    Private Sub btnPyProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPyProcess.Click
        If lsvPy.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        Dim iPyId As Integer = lsvPy.SelectedItems(0).SubItems(0).Text
        ' Availability and status are re-read from the service instead of the list text, which may
        ' be stale.
        Dim eAvailability As VELRIVIK.Availability = Service.PySet_GetAvailability(iPyId)
        Dim eStatus As VELRIVIK.Status = Service.PySet_GetStatus(iPyId)
        ' Unknown or LockedByClient blocks processing; every other availability continues.
        If eAvailability = VELRIVIK.Availability.Unknown Or eAvailability = VELRIVIK.Availability.LockedByClient Then
            Dim sMessage As String = "The payroll data set is not available for processing."
            MessageBox.Show(sMessage, "Payroll Data Set Locked", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' WorkInProgress or ReadyForEdit is rejected; any other status goes on to processing.
        If eStatus = VELRIVIK.Status.WorkInProgress Or eStatus = VELRIVIK.Status.ReadyForEdit Then
            Dim sMessage As String = "The payroll data set is not ready to be processed."
            MessageBox.Show(sMessage, "Payroll Data Set Not Complete", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim sPayDate As String = lsvPy.SelectedItems(0).SubItems(1).Text
        Dim sTitle As String = lsvPy.SelectedItems(0).SubItems(2).Text

        ' The form is hidden and pushed before the process form opens with the selected id, date
        ' and title.
        Me.Visible = False
        gu_Core.FormStack.Push(Me)
        Dim frmRmPayrollProcess As New frmRmPayrollProcess(iPyId, sPayDate, sTitle)
        frmRmPayrollProcess.MdiParent = gu_Core.fPrimary
        frmRmPayrollProcess.Show()
    End Sub

    Private Sub btnPyDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPyDelete.Click
        If lsvPy.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        Dim iPyId As Integer = lsvPy.SelectedItems(0).SubItems(0).Text
        Dim eAvailability As VELRIVIK.Availability = Service.PySet_GetAvailability(iPyId)
        If eAvailability = VELRIVIK.Availability.Unknown Or eAvailability = VELRIVIK.Availability.LockedByClient Then
            Dim sMessage As String = "The payroll data set is not available for deleting."
            MessageBox.Show(sMessage, "Payroll Data Set Locked", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The status is captured before the set is marked Suspended and LockedByProcessor, so a
        ' failed delete can restore both it and the availability read above.
        Dim eStatus As VELRIVIK.Status = Service.PySet_GetStatus(iPyId)
        Service.PySet_SetStatusAndAvailability(iPyId, VELRIVIK.Status.Suspended, VELRIVIK.Availability.LockedByProcessor)
        Dim sFullName As String = Support.cGen.FormatName(Support.cEnum.FormatName.Full, CurrentUser.FirstName, "", CurrentUser.LastName, "", "")
        If Service.PySet_Delete(iPyId, sFullName) = VELRIVIK.Result.OK Then
            Dim sMessage As String = "The payroll data set was successfully deleted."
            MessageBox.Show(sMessage, "Delete Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Call FillPy()
        Else
            ' Puts back the status and availability seen before the delete attempt.
            Service.PySet_SetStatusAndAvailability(iPyId, eStatus, eAvailability)
            Dim sMessage As String = "The payroll data set could not be deleted."
            MessageBox.Show(sMessage, "Delete Data", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub frmRmPayrollSel_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Set elsewhere; only then is the service queried again on activation.
        If UpdatePyFlag Then
            Call FillPy()
        End If
    End Sub

    Private Sub lnkPyRefresh_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPyRefresh.LinkClicked
        ' A manual refresh ignores UpdatePyFlag and clears it through FillPy.
        Call FillPy()
    End Sub
End Class
