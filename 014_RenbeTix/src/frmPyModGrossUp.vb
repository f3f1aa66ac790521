''' <summary>
''' Modal dialog that takes a net amount in txtNet and a choice in cboInc, and closes with OK or
''' Cancel as its DialogResult while leaving the entered values in its controls. Enter can act as
''' Tab, the amount is normalized when the box is left, and both the Help button and F1 open the
''' same help topic.
''' </summary>
Public Class frmPyModGrossUp

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNet.KeyPress, cboInc.KeyPress
        ' Enter arrives as character 13, and when the user's setting is on it becomes a Tab so
        ' focus moves to the next control; Handled suppresses the default Enter processing.
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    Private Sub txtNet_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtNet.Validating
        Dim ls_Temp As String = Me.txtNet.Text
        ' Numeric text is reformatted to two decimals ("12.5" becomes "12.50"), and anything else,
        ' including empty text, resets to "0.00" instead of cancelling, so focus can always leave
        ' the box.
        If IsNumeric(ls_Temp) Then
            Me.txtNet.Text = Format(CDec(ls_Temp), "0.00")
        Else
            Me.txtNet.Text = "0.00"
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help processing, so only this topic opens.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Support.cGenB.ShowHelpTopic(fMain, "PyModGrossUp")
    End Sub

End Class
