' Lets the user pick which of the three optional columns the company list report includes, using
' the same setting keys and defaults that Generate reads. Load shows the saved values, OK saves
' the three checkbox states and closes, and Cancel closes without saving.
Imports RenbeTix.Support

Public Class frmRpOT_CoList_Setup

    Private Sub frmRpOT_CoList_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A hidden status checkbox still loads and saves its value, so a previously saved choice
        ' is kept.
        chkIncludeStatus.Visible = go_Program.Feature(cEnumB.ProgramFeature.CompanyStatus)
        ' The wording follows the data provider; any other provider keeps the label text set in
        ' the form designer.
        Select Case go_Program.Persisted.Provider
            Case cEnumB.Provider.JET
                chkIncludeDataBase.Text = "Include company data base file name."
            Case cEnumB.Provider.SQLServer
                chkIncludeDataBase.Text = "Include company data base name."
        End Select
        chkIncludeDataBase.Checked = CBool(go_Program.GetSetting("Reports:OT_CoList", "Include Data Base", "1"))
        chkIncludeStatus.Checked = CBool(go_Program.GetSetting("Reports:OT_CoList", "Include Status", "0"))
        chkIncludeId.Checked = CBool(go_Program.GetSetting("Reports:OT_CoList", "Include Id", "0"))
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' CStr of a Boolean saves "True" or "False", which CBool in Generate reads back as the
        ' same value.
        go_Program.SaveSetting("Reports:OT_CoList", "Include Data Base", CStr(chkIncludeDataBase.Checked))
        go_Program.SaveSetting("Reports:OT_CoList", "Include Status", CStr(chkIncludeStatus.Checked))
        go_Program.SaveSetting("Reports:OT_CoList", "Include Id", CStr(chkIncludeId.Checked))

        'In the end.
        Me.Close()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled replaces the default help behaviour with this report's own
        ' help topic.
        hlpevent.Handled = True
        cGenB.ShowHelpTopic(fMain, "RpOT_CoList")
    End Sub
End Class
