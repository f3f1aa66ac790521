''' <summary>
''' Asks whether to process an employee whose timesheet period is longer than the pay frequency
''' allows. Result is the answer: Yes, Yes to All, No, No to All or Cancel (also on closing).
''' </summary>
Public Class frmTmProcessDialog
    Inherits System.Windows.Forms.Form

    Private me_Result As frmTmProcess.ppProcessContinue = frmTmProcess.ppProcessContinue.Cancel

    Friend Sub New(ByVal as_Employee As String, ByVal as_Frequency As String, ByVal as_Period As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        lblMessage.Text = "The period " & as_Period & " is longer than the pay frequency (" & as_Frequency & ") of " _
            & as_Employee & "." & ControlChars.CrLf & ControlChars.CrLf & "Process this employee anyway?"
    End Sub

    Public ReadOnly Property Result() As frmTmProcess.ppProcessContinue
        Get
            Return me_Result
        End Get
    End Property

    Private Sub Answer(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnYes.Click, btnYesToAll.Click, btnNo.Click, btnNoToAll.Click, btnCancel.Click
        If sender Is btnYes Then
            me_Result = frmTmProcess.ppProcessContinue.Yes
        ElseIf sender Is btnYesToAll Then
            me_Result = frmTmProcess.ppProcessContinue.YesToAll
        ElseIf sender Is btnNo Then
            me_Result = frmTmProcess.ppProcessContinue.No
        ElseIf sender Is btnNoToAll Then
            me_Result = frmTmProcess.ppProcessContinue.NoToAll
        Else
            me_Result = frmTmProcess.ppProcessContinue.Cancel
        End If
        Me.Close()
    End Sub

End Class
