Public Class frmCkEdit_BlockLayoutAdv

    Private mo_CkStyle As cCkStyle

    Friend Sub New(ByVal ao_CkStyle As cCkStyle)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mo_CkStyle = ao_CkStyle ' Put on Form scope

    End Sub

    Private Sub frmBlockLayoutAdv_Load(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles MyBase.Load

        txtTitle.Text = mo_CkStyle.Title
        txtBlock0.Text = mo_CkStyle.Slot0
        txtBlock1.Text = mo_CkStyle.Slot1
        txtBlock2.Text = mo_CkStyle.Slot2

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' All three boxes are converted before any slot is assigned; if any conversion fails,
        ' no slot changes and the form stays open.
        Dim li_Slot0, li_Slot1, li_Slot2 As Integer
        Try
            li_Slot0 = CInt(txtBlock0.Text)
            li_Slot1 = CInt(txtBlock1.Text)
            li_Slot2 = CInt(txtBlock2.Text)
        Catch ex As InvalidCastException
            Exit Sub
        Catch ex As OverflowException
            Exit Sub
        End Try
        mo_CkStyle.Slot0 = li_Slot0
        mo_CkStyle.Slot1 = li_Slot1
        mo_CkStyle.Slot2 = li_Slot2
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As System.Object, _
                ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
                            Handles Me.HelpRequested

        ' Marking the request handled stops it reaching parent controls, so F1 opens only this
        ' topic.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        RenbeTix.Support.cGenB.ShowHelpTopic(fo_Core.fPrimary, "CkStyleMod")

    End Sub

End Class
