' Marks the WA computer field dirty when edited, saves its text as a program setting, and shows
' the none panel at the form's shared location and size.
Imports RenbeTix.modMain

Partial Public Class frmMMSubmitterState
    Inherits System.Windows.Forms.Form

    Private Sub WA_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWA_Computer.TextChanged
        mb_DirtyWA = True
    End Sub

    Private Sub SaveWA()
        go_Program.SaveSetting("Mag Media Submitter", "WA Computer", txtWA_Computer.Text)
    End Sub

    Private Sub ActivateNONE()
        lblState.Text = CType(lst.SelectedItem, cListItem).Display
        ' Reparents the panel to the form so the stored location and size apply in form
        ' coordinates.
        pnlNone.Parent = Me
        pnlNone.Location = mo_Location
        pnlNone.Size = mo_Size
        pnlNone.Visible = True
    End Sub

End Class
