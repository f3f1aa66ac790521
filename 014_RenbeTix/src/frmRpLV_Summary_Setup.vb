' Setup dialog for a report's options, kept as integers on the shared go_RpController. On load,
' MiscIntA through MiscIntD set the radio buttons and check boxes. OK writes the control states
' back as 0/1 values and calls Save. Cancel closes without writing anything. Any close runs the
' Closing handler, which pops go_FormStack. The Help button and the form's help request both open
' the same topic.
Imports System.ComponentModel

Public Class frmRpLV_Summary_Setup

#Region " Shared Data "
#End Region

#Region " Form Data "
#End Region

#Region " Class Overrides "

#Region " Form Methods "

    Private Sub frmRpLV_Summary_Setup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '+  Initialize form data
        txtTitle.Text = go_RpController.Title
        ' A MiscIntA of 0 selects All and any other value selects Limit, while B through D count
        ' as checked only when exactly 1.
        If go_RpController.MiscIntA = 0 Then rdoAll.Checked = True Else rdoLimit.Checked = True
        If go_RpController.MiscIntB = 1 Then chkInactive.Checked = True Else chkInactive.Checked = False
        If go_RpController.MiscIntC = 1 Then chkUseOrLose.Checked = True Else chkUseOrLose.Checked = False
        If go_RpController.MiscIntD = 1 Then chkAccrueDate.Checked = True Else chkAccrueDate.Checked = False

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        '+  Save report data
        If rdoAll.Checked = True Then go_RpController.MiscIntA = 0 Else go_RpController.MiscIntA = 1
        If chkInactive.Checked = True Then go_RpController.MiscIntB = 1 Else go_RpController.MiscIntB = 0
        If chkUseOrLose.Checked = True Then go_RpController.MiscIntC = 1 Else go_RpController.MiscIntC = 0
        If chkAccrueDate.Checked = True Then go_RpController.MiscIntD = 1 Else go_RpController.MiscIntD = 0
        ' Save follows the four writes so it persists the new values; Cancel skips both.
        go_RpController.Save()

        '+  Shut down
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

#End Region

#Region " Form controls "

    ''' <summary>
    ''' OK, Cancel and the window's close box all arrive here, so each closing pops go_FormStack
    ''' once.
    ''' </summary>
    Private Sub frmRpLV_Summary_Setup_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        '+  This only happens when the form is closed by clicking on the X,
        '|  selecting Close/Exit from the form system menu, or by calling Me.Close().
        go_FormStack.Pop()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    Private Sub FormHelpRequested( _
        ByVal sender As Object, _
        ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
            Handles MyBase.HelpRequested
        ' Marking the request handled stops default help processing, leaving only ShowHelp's
        ' topic.
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        Support.cGenB.ShowHelpTopic(fMain, "RpLV_Summary_Setup")
    End Sub

#End Region

#End Region

End Class
