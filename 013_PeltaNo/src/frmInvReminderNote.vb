' Shows the company's reminder note for new invoices in a text box and writes the trimmed text
' back through a company options object. Any edit sets a dirty flag. OK saves and closes. Closing
' with unsaved edits asks whether to save, and Cancel drops the edits without asking. The Help
' button and F1 both open the same help topic.
Option Explicit On

Imports System.ComponentModel
Imports RenbeTix.Support.cGenB

Public Class frmInvReminderNote
    Inherits System.Windows.Forms.Form

#Region "Class Wide Declarations"
    ''' <summary>
    ''' Created once with the form. Display reads ReminderNote from it, and Save writes ReminderNote
    ''' and then saves through the company connection.
    ''' </summary>
    Private mo_CoInOptions As New clsCoInOptions(go_Company.Connection)
    ''' <summary>
    ''' Closing prompts only while this is true. It is cleared after loading, after a save, on a No
    ''' answer and by Cancel.
    ''' </summary>
    Private mb_frmDirty As Boolean = False
#End Region

    Private Sub AddressKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtReminder.KeyPress

        ' if return key pressed and set to use tab on enter then tab 
        ' pressing <Enter> = <Tab>

        If Convert.ToInt32(e.KeyChar) = Keys.Enter And go_User.Setting_TabOnEnter Then
            ' Enter acts as Tab only when the user's setting allows it, and marking the key
            ' handled stops the text box receiving it.
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If

    End Sub

    Private Sub AddressTextValidating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtReminder.Validating

        ' autocapitals on check

        If go_User.Setting_AutoCapitals Then CType(sender, TextBox).Text = ProperNoun(CType(sender, TextBox).Text)

    End Sub

    Private Sub frm_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        If mb_frmDirty = True Then
            Dim Message As DialogResult = MessageBox.Show("Would you like to save changes?", "Save", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If Message = DialogResult.No Then mb_frmDirty = False
            If Message = DialogResult.Yes Then
                Call Save()
            End If
            ' Any answer other than Yes or No cancels the close, so unsaved edits stay on screen.
            If Message <> DialogResult.Yes AndAlso Message <> DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmWrnUseDefInvItm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Display()
        ' Filling the text box in Display raises TextChanged and sets the flag, so it is reset
        ' here to avoid a save prompt when nothing was edited.
        mb_frmDirty = False

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'Saving the data after clicking the <OK> button

        Call Save()
        ' Save has already cleared the flag, so this close does not prompt.
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'Closing the form when clicking the <Cancel> button

        mb_frmDirty = False
        Me.Close()

    End Sub

    Private Sub Save()

        mo_CoInOptions.ReminderNote = txtReminder.Text.Trim
        mo_CoInOptions.Save(go_Company.Connection)
        mb_frmDirty = False

    End Sub

    Private Sub Display()

        Me.Text = go_Company.Name & " Reminder Note For New Invoices"
        txtReminder.Text = mo_CoInOptions.ReminderNote

    End Sub

    Private Sub txtReminder_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReminder.TextChanged
        mb_frmDirty = True
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops default help processing, so F1 opens the same topic as
        ' the Help button.
        hlpevent.Handled = True
        Call ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Call RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "InvReminderNote")
    End Sub
End Class
