Imports System.Management

Imports RenbeTix.Support.cGenB
Imports N06DB = N06_Db.MainModule
Imports N06CO = N06_Co.MainModule

Public Class frmCoModAdvFederal

#Region "Declares"
    '   ******************************************************************************
    '   Parameters
    '   ******************************************************************************
    Private mb_CanModify As Boolean
#End Region

#Region "Form Events"
#Region "Initialization"
    ''' <summary>
    ''' The permission is only kept here and takes effect when the form loads.
    ''' </summary>
    Public Sub New(ByVal ab_CanModify As Boolean)
        '   ******************************************************************************
        '   This call is required by the Windows Form Designer.
        '   ******************************************************************************
        InitializeComponent()

        '   ******************************************************************************
        '   Copy parameters to declared variables.
        '   @see [Parameters]
        '   ******************************************************************************
        mb_CanModify = ab_CanModify
    End Sub
#End Region

    ''' <summary>
    ''' The checkbox state is not stored by this form; it remains on the form after it closes with
    ''' OK.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        '   ******************************************************************************
        '   Close the dialog with OK.
        '   ******************************************************************************
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Escape also lands here, because this button is the form's CancelButton.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        '   ******************************************************************************
        '   Close the dialog with CANCEL.
        '   ******************************************************************************
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ControlKeyPress(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles chkSSAN.KeyPress
        '   ******************************************************************************
        '   Capture ENTER key on a control
        '   | note: this generic event handler covers all ENTER key events
        '   On Entry:
        '       | sender
        '           object
        '       | e
        '           KeyPressEventArgs object
        '   ******************************************************************************
        '   Provokes a "TAB" response on ENTER keypress
        '   ******************************************************************************
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And go_User.Setting_TabOnEnter Then
            ' Enter arrives as character 13, which equals Keys.Enter (13). Sending TAB moves focus
            ' to the next control, and marking the key handled keeps the Enter from reaching the
            ' checkbox.
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If

    End Sub

#End Region

#Region "Controls Events"
    Private Sub frmCoModAdvFederal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        '   ******************************************************************************
        '   Load object data to the screen
        '   on_entry [Parameters]
        '   ******************************************************************************
        grpSSAN.Enabled = mb_CanModify
        ' Without permission both the checkbox group and OK are disabled, so the dialog can only
        ' be left through Cancel or Escape.
        btnOK.Enabled = mb_CanModify
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        '   ******************************************************************************
        '   Provide help.
        '   | NOTE: This generic callback handles all help request events for this form.
        '   Cancel:
        '       | [Subs]  btnHelp_Click
        '               FormHelpRequested
        '               ShowHelp
        '   ******************************************************************************
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, _
                                  ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        '   ******************************************************************************
        '   Provide help.
        '   | NOTE: This generic callback handles all help request events for this form.
        '   Cancel:
        '       | [Subs]  btnHelp_Click
        '               FormHelpRequested
        '               ShowHelp
        '   ******************************************************************************
        hlpevent.Handled = True
        ' Marking the request handled keeps F1 from being passed on to a parent, so the topic
        ' opens once.
        ShowHelp()
    End Sub

    ''' <summary>
    ''' F1 and the Help button both come here, so the topic name lives in one place.
    ''' </summary>
    Private Sub ShowHelp()
        '   ******************************************************************************
        '   Provide help.
        '   ******************************************************************************
        ShowHelpTopic(fMain, "CoMod_Federal")

    End Sub

#End Region

End Class
