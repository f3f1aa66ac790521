''' <summary>
''' Shows a subscription-renewal notice; the second label derives the next edition's year by adding
''' one to the current edition's year string. The link opens the renewal page through Process.Start,
''' and closing the form saves the checkbox state into go_Program.Persisted.SuppressRenewal.
''' </summary>
Public Class frmMainRenewal

    Private Sub frmMainRenewal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVerbiage1.Text = "This edition of RenbeTix Payroll Plus can only be used in 2006!"
        lblVerbiage2.Text = "The " & CStr(CInt("2006") + 1) & " edition will be shipped during the last two weeks of December.  Please renew your subscription by December 10."
    End Sub

    Private Sub lnk_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk.LinkClicked
        Process.Start("http://www.payroll-vendor.example/renewal.asp")
    End Sub

    Private Sub frmMainRenewal_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        go_Program.Persisted.SuppressRenewal = chk.Checked
    End Sub


End Class
