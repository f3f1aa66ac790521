' Lets the user view and change the shared report controller's up-down offset, left-right offset
' and page-pause setting, which are loaded into the controls when the form opens and written back
' only when OK is pressed.
Option Strict On
Option Explicit On 

Imports RenbeTix.Support

Partial Public Class frmSpLabelsSetAdv

    Private Sub frmEmLabelsSetAdv_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = fMain.Top + 100
        Me.Left = fMain.Left + 100

        ' The title follows the active report identifier; any other identifier keeps the title set
        ' in the designer.
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.SpLS1
                Me.Text = "Company Labels Setup - Advanced Settings"
            Case cEnumR.RpIdentifier.EmLS1
                Me.Text = "Employee Labels Setup - Advanced Settings"
            Case cEnumR.RpIdentifier.RLS1
                Me.Text = "Recipient Labels Setup - Advanced Settings"
        End Select

        ' NumericUpDown.Value throws if the stored offset falls outside the control's Minimum and
        ' Maximum.
        nudUpDown.Value = CDec(go_RpController.UpDown)
        nudLeftRight.Value = CDec(go_RpController.LeftRight)
        chkPause.Checked = go_RpController.PagePause

        Me.Refresh()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' CInt rounds to the nearest integer, sending halves to even, so 2.5 becomes 2.
        go_RpController.UpDown = CInt(nudUpDown.Value)
        go_RpController.LeftRight = CInt(nudLeftRight.Value)
        go_RpController.PagePause = chkPause.Checked

        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing here discards the edits, because the controller is updated only in btnOK_Click.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Me.ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops further default help handling for F1.
        hlpevent.Handled = True
        Me.ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "SysLabelSetup")
    End Sub
End Class
