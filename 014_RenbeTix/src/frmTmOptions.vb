''' <summary>
''' Options of timesheet processing (frmTmProcess): skip employees who already have payroll for
''' the period (setting "Timesheet", "Skip Existing Payroll") and warn when the period exceeds one
''' week ("Timesheet", "Week Limit Warning"). OK saves both.
''' </summary>
Public Class frmTmOptions
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub frmTmOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The defaults are the ones frmTmProcess reads with.
        chkSkipExisting.Checked = CBool(go_Company.GetSetting("Timesheet", "Skip Existing Payroll", "1"))
        chkWeekLimit.Checked = CBool(go_Company.GetSetting("Timesheet", "Week Limit Warning", CStr(go_Program.Feature(cEnumB.ProgramFeature.CertPayroll))))
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        go_Company.SaveSetting("Timesheet", "Skip Existing Payroll", CStr(chkSkipExisting.Checked))
        go_Company.SaveSetting("Timesheet", "Week Limit Warning", CStr(chkWeekLimit.Checked))
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
