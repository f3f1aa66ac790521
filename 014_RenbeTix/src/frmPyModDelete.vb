' Shows the caller's message and lets the user pick Cancel, Void or Delete All; the choice goes
' into a PayrollSequence value and the form closes. Callers pass the message to the constructor,
' show the form, then read DialogResult after it closes. The Help button and F1 open the same help
' topic.
Option Strict On

Public Class frmPyModDelete

    Private me_Result As Support.cEnumB.PayrollSequence
    ''' <summary>
    ''' Hides Form's own DialogResult, so the handlers set this PayrollSequence value rather than
    ''' the standard one, and Close is what ends the dialog.
    ''' </summary>
    Public Property DialogResult() As Support.cEnumB.PayrollSequence
        Get
            Return me_Result
        End Get
        Set(ByVal Value As Support.cEnumB.PayrollSequence)
            me_Result = Value
        End Set
    End Property

    Public Sub New(ByVal as_Text As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.lblVerbiage.Text = as_Text

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Support.cEnumB.PayrollSequence.Cancelled
        Me.Close()
    End Sub

    Private Sub btnVoid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoid.Click
        Me.DialogResult = Support.cEnumB.PayrollSequence.Voided
        Me.Close()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Me.DialogResult = Support.cEnumB.PayrollSequence.DeleteAll
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As System.Object, _
                 ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
                 Handles MyBase.HelpRequested
        ' Marking the request handled stops default help processing, so only this topic opens.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Support.cGenB.ShowHelpTopic(fMain, "PySelExisting")
    End Sub

End Class
