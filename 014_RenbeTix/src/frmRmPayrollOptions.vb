''' <summary>
''' Dialog that shows six remote payroll options as check boxes, loading them from the Payroll
''' settings when it opens and writing them back only on OK, while Cancel closes without saving. A
''' caller using ShowDialog can read DialogResult to learn which button closed it.
''' </summary>
Public Class frmRmPayrollOptions

#Region "Events"

    Private Sub frmRmPayrollOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each setting defaults to "1" when absent, which CBool reads as True, so every box starts
        ' checked.
        chkSelect.Checked = CBool(gu_Core.Co.GetSetting("Payroll", "Remote Select All", "1"))
        chkIncludeBeginDate.Checked = CBool(gu_Core.Co.GetSetting("Payroll", "Remote Include Begin Date", "1"))
        chkIncludeEndDate.Checked = CBool(gu_Core.Co.GetSetting("Payroll", "Remote Include End Date", "1"))
        chkIncludeLvEarned.Checked = CBool(gu_Core.Co.GetSetting("Payroll", "Remote Include Leave Earned", "1"))
        chkIncludeLvUsed.Checked = CBool(gu_Core.Co.GetSetting("Payroll", "Remote Include Leave Used", "1"))
        chkIncludeDp.Checked = CBool(gu_Core.Co.GetSetting("Payroll", "Remote Include Departments", "1"))
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' CStr of a Boolean stores "True" or "False", which CBool in the Load handler reads back
        ' unchanged.
        gu_Core.Co.SaveSetting("Payroll", "Remote Select All", CStr(chkSelect.Checked))
        gu_Core.Co.SaveSetting("Payroll", "Remote Include Begin Date", CStr(chkIncludeBeginDate.Checked))
        gu_Core.Co.SaveSetting("Payroll", "Remote Include End Date", CStr(chkIncludeEndDate.Checked))
        gu_Core.Co.SaveSetting("Payroll", "Remote Include Leave Earned", CStr(chkIncludeLvEarned.Checked))
        gu_Core.Co.SaveSetting("Payroll", "Remote Include Leave Used", CStr(chkIncludeLvUsed.Checked))
        gu_Core.Co.SaveSetting("Payroll", "Remote Include Departments", CStr(chkIncludeDp.Checked))
        ' All six settings are already saved before OK is reported.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

End Class
