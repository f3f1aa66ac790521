''' <summary>
''' Dialog that lets the user choose which employees and which measures the TM summary report
''' includes, kept as company settings under "Report:TM_Summary". Loading restores the saved
''' choices, OK writes them back and closes, Cancel closes without saving, and F1 opens its help
''' topic.
''' </summary>
Public Class frmRpTM_Summary_Setup
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub frmRpTM_Summary_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Saved choice is stored as a list index, so these four items must stay in this order.
        cboInclude.Items.Clear()
        cboInclude.Items.Add("All Active Employees")
        cboInclude.Items.Add("Employees with Timesheet Data")
        cboInclude.Items.Add("Employees with Unprocessed Data")
        cboInclude.Items.Add("Employees with Processed Data")

        ' Default "1" selects the second item, "Employees with Timesheet Data".
        cboInclude.SelectedIndex = CInt(go_Company.GetSetting("Report:TM_Summary", "Include Employees", "1"))
        ' CBool turns the default "1" into checked and "0" into unchecked.
        chkHours.Checked = CBool(go_Company.GetSetting("Report:TM_Summary", "Include Hours", "1"))
        chkPieces.Checked = CBool(go_Company.GetSetting("Report:TM_Summary", "Include Pieces", "0"))
        chkSales.Checked = CBool(go_Company.GetSetting("Report:TM_Summary", "Include Sales", "0"))
        chkAmount.Checked = CBool(go_Company.GetSetting("Report:TM_Summary", "Include Amount", "0"))
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        go_Company.SaveSetting("Report:TM_Summary", "Include Employees", CStr(cboInclude.SelectedIndex))
        ' CStr of a Boolean writes "True" or "False", which CBool reads back on the next load.
        go_Company.SaveSetting("Report:TM_Summary", "Include Hours", CStr(chkHours.Checked))
        go_Company.SaveSetting("Report:TM_Summary", "Include Pieces", CStr(chkPieces.Checked))
        go_Company.SaveSetting("Report:TM_Summary", "Include Sales", CStr(chkSales.Checked))
        go_Company.SaveSetting("Report:TM_Summary", "Include Amount", CStr(chkAmount.Checked))

        Me.Close()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help handling from also running.
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        Support.cGenB.ShowHelpTopic(fMain, "RpTM_Summary_Setup")
    End Sub

End Class
