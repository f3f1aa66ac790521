' Loads six invoice heading texts from a clsDefOptSerBur object built on the program connection,
' lets the user edit them, and writes them back with Save on that same connection. Load fills the
' boxes and then clears the dirty flag. Any later edit sets the flag again. OK saves and closes,
' Cancel discards, and closing while the flag is set asks Yes, No or Cancel. Shared key and
' validation handlers add Enter-as-Tab and automatic capitals when the user settings turn them on.
Option Strict Off
Option Explicit On
Imports RenbeTix.Support.cGenB
Imports System.ComponentModel
Public Class frmDefInvHeader
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private mo_DefOptSerBur As clsDefOptSerBur
    ''' <summary>
    ''' Set by any text change, cleared after loading, saving or cancelling; frm_Closing reads it to
    ''' decide whether to prompt.
    ''' </summary>
    Private mb_frmDirty As Boolean = False

    Private Sub AddressKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInvTitle.KeyPress, _
        txtInvNo.KeyPress, txtInvDate.KeyPress, txtAcctNo.KeyPress, _
        txtClientHead.KeyPress, txtCoHead.KeyPress
        ' Character code 13 is Enter; with the setting on it is turned into a Tab so focus moves
        ' to the next control, and marking it handled keeps the box from processing the key
        ' further.
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    Private Sub AddressTextValidating(ByVal sender As Object, _
          ByVal e As CancelEventArgs) Handles txtInvTitle.Validating, txtInvNo.Validating, txtInvDate.Validating, _
          txtAcctNo.Validating, txtClientHead.Validating, txtCoHead.Validating
        ' Runs as focus leaves a box; if ProperNoun changes the text, the assignment raises
        ' TextChanged and marks the form dirty.
        If go_User.Setting_AutoCapitals Then
            CType(sender, TextBox).Text = ProperNoun(CType(sender, TextBox).Text)
        End If
    End Sub

    Private Sub frm_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        Dim dr As DialogResult

        If mb_frmDirty Then
            dr = MessageBox.Show("Would you like to save changes?", "Save", _
               MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            ' Cleared before the choice so that Me.Close in the Yes and No branches re-enters this
            ' handler without prompting a second time.
            mb_frmDirty = False
            Select Case dr
                Case DialogResult.Yes
                    mo_DefOptSerBur.ReportTitle = txtInvTitle.Text
                    mo_DefOptSerBur.InvDateHead = txtInvDate.Text
                    mo_DefOptSerBur.InvNoHead = txtInvNo.Text
                    mo_DefOptSerBur.AcctNo = txtAcctNo.Text
                    mo_DefOptSerBur.ClientHead = txtClientHead.Text
                    mo_DefOptSerBur.CompanyHead = txtCoHead.Text
                    mo_DefOptSerBur.Save(go_Program.Connection)
                    mb_frmDirty = False
                    Me.Close()
                Case DialogResult.No
                    Me.Close()
                ' Cancel, or closing the message box, restores the flag and cancels the close so
                ' the user's edits stay on screen.
                Case Else
                    mb_frmDirty = True
                    e.Cancel = True
            End Select
        End If
    End Sub

    Private Sub frmDefInvHeader_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mo_DefOptSerBur = New clsDefOptSerBur(go_Program.Connection)

        txtInvTitle.Text = mo_DefOptSerBur.ReportTitle
        txtInvDate.Text = mo_DefOptSerBur.InvDateHead
        txtInvNo.Text = mo_DefOptSerBur.InvNoHead
        txtAcctNo.Text = mo_DefOptSerBur.AcctNo
        txtClientHead.Text = mo_DefOptSerBur.ClientHead
        txtCoHead.Text = mo_DefOptSerBur.CompanyHead
        ' Assigning Text above fires TextChanged, which sets the flag; resetting it here lets an
        ' unedited form close without a prompt.
        mb_frmDirty = False
    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCompanyHead.Click

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Clearing the flag first makes the Closing handler skip its prompt, so edits are
        ' discarded.
        mb_frmDirty = False
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Same field mapping as the Yes branch in frm_Closing; both must change together if a
        ' heading is added.
        mo_DefOptSerBur.ReportTitle = txtInvTitle.Text
        mo_DefOptSerBur.InvDateHead = txtInvDate.Text
        mo_DefOptSerBur.InvNoHead = txtInvNo.Text
        mo_DefOptSerBur.AcctNo = txtAcctNo.Text
        mo_DefOptSerBur.ClientHead = txtClientHead.Text
        mo_DefOptSerBur.CompanyHead = txtCoHead.Text
        mo_DefOptSerBur.Save(go_Program.Connection)
        mb_frmDirty = False
        Me.Close()
    End Sub

    Private Sub txtInvTitle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtInvTitle.TextChanged, txtInvDate.TextChanged, txtInvNo.TextChanged, txtAcctNo.TextChanged, txtClientHead.TextChanged, txtCoHead.TextChanged
        mb_frmDirty = True
    End Sub


    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event handled stops the default help processing from also running.
        hlpevent.Handled = True
        ShowHelp()

    End Sub
    Private Sub ShowHelp()
        ' Opens the "InvHeader" help topic with fMain as the owner window.
        ShowHelpTopic(fMain, "InvHeader")
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub lblInvDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblInvDate.Click

    End Sub

    Private Sub lblClientHead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClientHead.Click

    End Sub

    Private Sub lblInvTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblInvTitle.Click

    End Sub

    Private Sub lblInvNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblInvNo.Click

    End Sub
End Class
