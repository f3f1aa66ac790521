' Modal password check that reports its outcome through DialogResult: Yes when the entry matches,
' and No on Cancel or once the tries run out. The constructor stores the password kind, the
' expected value and a prompt. The Load handler builds the heading from them. The OK handler
' encrypts the entry, compares it with the expected value and counts down the tries.
#Region " Imports "
Imports RenbeTix.Support.cEnumB
#End Region

Public Class frmMainPassword
    Inherits System.Windows.Forms.Form

    Friend Sub New(ByVal ae_PasswordType As PasswordType, _
                   ByVal as_Password As String, _
                   Optional ByVal as_Prompt As String = "")
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        me_PasswordType = ae_PasswordType
        ms_Password = as_Password
        ms_Prompt = as_Prompt

    End Sub

#Region " Declarations "
    ''' <summary>
    ''' Tries left before the dialog closes with No; starting at 3, the third wrong entry brings it
    ''' to 0 and closes the form.
    ''' </summary>
    Private mi_AttemptsLeft As Int32 = 3
    Private me_PasswordType As PasswordType
    Private ms_Prompt As String
    ''' <summary>
    ''' Compared with the output of EncryptString, so it holds the encrypted form of the password,
    ''' not the typed text.
    ''' </summary>
    Private ms_Password As String
#End Region

#Region " Form Event Procedures "
    Private Sub MainPassword_Load _
       (ByVal sender As Object, _
        ByVal e As System.EventArgs) _
    Handles MyBase.Load
        With Me
            ' Any other PasswordType leaves the heading at its designer text; the prompt only
            ' appears for Company.
            Select Case .me_PasswordType
                Case PasswordType.System
                    .lblHeading.Text = "Enter the system password."
                Case PasswordType.Company
                    .lblHeading.Text = "Enter the company password for" & ControlChars.CrLf & _
                        .ms_Prompt
            End Select
        End With
    End Sub
    Private Sub btnOK_Click _
       (ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
    Handles btnOK.Click
        With Me

            ' Guard so a click after the count has reached zero closes the form again instead of
            ' checking another entry.
            If mi_AttemptsLeft <= 0 Then
                .DialogResult = Windows.Forms.DialogResult.No
                .Close()

            Else
                ' Case-insensitive, so "help", "Help" and "HELP" all show the stored value and
                ' clear the box without using up a try.
                If .txt.Text.ToUpper = "HELP" Then
                    MessageBox.Show("Pass this code to RenbeTix Technical Support --> " & _
                                    .ms_Password & " <--", _
                                    "Password Code", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Information)
                    .txt.Text = ""
                    .txt.Focus()

                ElseIf Support.cGenB.EncryptString(.txt.Text) = .ms_Password Then
                    .DialogResult = Windows.Forms.DialogResult.Yes
                    .Close()

                Else

                    Dim ls_Message As String = _
                        "The password you entered is incorrect. " & _
                        " Please enter the correct password."

                    MessageBox.Show(ls_Message, _
                                    "Invalid Password", _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Error)

                    ' Only a wrong entry costs a try; HELP and a match do not.
                    mi_AttemptsLeft -= 1
                    If mi_AttemptsLeft <= 0 Then
                        .DialogResult = Windows.Forms.DialogResult.No
                        .Close()
                    Else
                        .txt.Text = ""
                        .txt.Focus()
                    End If
                End If
            End If

        End With
    End Sub
    Private Sub txt_KeyPress _
       (ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles txt.KeyPress
        ' Enter arrives as character 13, equal to Keys.Enter, and is turned into a Tab so focus
        ' moves on and the key does not reach the text box.
        If Convert.ToInt32(e.KeyChar) = System.Windows.Forms.Keys.Enter Then
            ' For the return key treat it is a Tab and set it to handled.
            System.Windows.Forms.SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub
    Private Sub btnCancel_Click _
       (ByVal sender As Object, _
        ByVal e As System.EventArgs) _
    Handles btnCancel.Click
        With Me
            ' Cancel reports No, the same result as running out of tries, so callers cannot tell
            ' the two apart.
            .DialogResult = Windows.Forms.DialogResult.No
            .Close()
        End With
    End Sub
#End Region

End Class
