' Runs a three-page activation wizard: the activation code page, then either the reference number
' page or the trial page, depending on the edition the code unlocks. The pages are panels that
' share one location and size and are swapped by ShowAct, ShowRef and ShowTrial. Each of those
' sets mi_State, and btnNext_Click uses that state to choose what Next or Finish does. Accepted
' values go into go_Program.Persisted and are written with SavePersistedData. Closing the form
' pops go_FormStack.
Option Strict Off
Option Explicit On
Imports System.ComponentModel
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Public Class frmActivation
    ''' <summary>
    ''' Current page: 1 is activation, 2 is reference and 3 is trial. Only the Show methods set it,
    ''' and btnNext_Click branches on it.
    ''' </summary>
    Dim mi_State As Int32
    Dim mo_Location As Point
    Dim mo_Size As Size

    Private Sub frmActivation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'logic for activation entry
        ' Every page takes the place and size the designer gives the activation page.
        mo_Location = pnlAct.Location
        mo_Size = pnlAct.Size
        ' The wizard always starts on the activation page, so the state is 1.
        Me.ShowAct()
    End Sub

    Private Sub frmActivation_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        ' Runs on every close, whether from Cancel, Finish or the window's close box, so the stack
        ' is popped exactly once for each time the form closes.
        go_FormStack.Pop()
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim s_Mesg As String
        'handle the activation based on state
        Select Case mi_State
            Case 1
                ' The code is upper-cased before it is validated and stored, so "abc" and "ABC"
                ' count as the same code. A rejected code leaves Edition as Invalid.
                go_Program.ValidateActivation(txtAct.Text.ToUpper)
                If Not go_Program.Edition = ProgramEdition.Invalid Then
                    go_Program.Persisted.Authentication.Activation = txtAct.Text.ToUpper
                    ' The code is saved before the next page is chosen, so it stays persisted even
                    ' if the user then cancels on the reference page.
                    go_Program.SavePersistedData()
                    If go_Program.Demo Then
                        'trial edition
                        Me.ShowTrial()
                    Else
                        'show reference number
                        Me.ShowRef()
                    End If
                Else
                    s_Mesg = "The activation code you entered does not seem to be correct! "
                    s_Mesg &= "Please check and re-enter it."
                    MessageBox.Show(s_Mesg, _
                        "Invalid Activation Code", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Warning _
                        )
                    txtAct.Focus()
                End If

            Case 2
                ' The reference is stored before the check because go_Program.CustomerNumber is
                ' judged from it. An empty result means it was rejected, and then nothing is saved
                ' to disk.
                go_Program.Persisted.Authentication.Reference = Me.txtRef.Text
                If go_Program.CustomerNumber = "" Then
                    s_Mesg = "You have not entered a valid reference number.  "
                    s_Mesg &= "Please check your packing list for the correct number."
                    MessageBox.Show(s_Mesg, _
                        "Invalid Reference Number", _
                        MessageBoxButtons.OK, _
                        MessageBoxIcon.Warning _
                        )
                    Me.txtRef.Focus()
                Else
                    go_Program.SavePersistedData()
                    Me.Close()
                End If
            Case 3
                ' On the trial page there is nothing left to save, because the code was already
                ' persisted on the activation page.
                Me.Close()
        End Select
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        ' Previous is disabled on the activation page, so this is only reached from the reference
        ' or trial page.
        Me.ShowAct()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub ShowAct()
        Me.pnlRef.Visible = False
        Me.pnlTrial.Visible = False
        Me.pnlAct.Location = mo_Location
        Me.pnlAct.Size = mo_Size
        Me.pnlAct.Visible = True
        ' The text box is refilled from the persisted value, so going back shows the last code
        ' that was saved.
        Me.txtAct.Text = go_Program.Persisted.Authentication.Activation
        Me.btnPrevious.Enabled = False
        Me.btnNext.Text = "Next"
        Me.txtAct.Focus()

        mi_State = 1
    End Sub

    Private Sub ShowRef()
        Me.pnlAct.Visible = False
        Me.pnlTrial.Visible = False
        Me.pnlRef.Location = mo_Location
        Me.pnlRef.Size = mo_Size
        Me.pnlRef.Visible = True
        Me.txtRef.Text = go_Program.Persisted.Authentication.Reference
        Me.btnPrevious.Enabled = True
        Me.btnNext.Text = "Finish"
        Me.txtRef.Focus()
        mi_State = 2
    End Sub

    Private Sub ShowTrial()
        Me.pnlAct.Visible = False
        Me.pnlRef.Visible = False
        Me.pnlTrial.Location = mo_Location
        Me.pnlTrial.Size = mo_Size
        Me.pnlTrial.Visible = True
        Me.btnPrevious.Enabled = True
        Me.btnNext.Text = "Finish"
        mi_State = 3
    End Sub

    ''' <summary>
    ''' Serves both text boxes. Enter (character 13) is turned into a Tab that moves focus, and the
    ''' key press itself is marked handled so it is not processed further.
    ''' </summary>
    Private Sub txtAct_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAct.KeyPress, txtRef.KeyPress
        'trap ENTER key
        If Convert.ToInt32(e.KeyChar) = 13 Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    Private Sub FormHelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs)
        ' Marking the event handled stops any further handling of the help request.
        hlpevent.Handled = True
        cGenB.ShowHelpTopic(fMain, "SysActivationCode")
    End Sub

End Class
