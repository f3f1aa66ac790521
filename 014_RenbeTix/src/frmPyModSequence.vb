' Asks the user how to continue a payroll sequence for one employee, showing the employee's name
' and an old and a new date in the company's formats. Each of the four action buttons stores a
' cEnumB.PayrollSequence choice in me_Result and closes the form. The caller then reads that
' choice back through the DialogResult property. Both the Help button and F1 lead to one shared
' help routine.
#Region "Imports"

Imports System.ComponentModel
Imports System.Drawing.Color
Imports VB = Microsoft.VisualBasic
Imports RenbeTix.Support
Imports Cursor = System.Windows.Forms.Cursor

#End Region

Partial Public Class frmPyModSequence
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Passing ab_IsFirst as True disables Back and its labels, so GoBack can only be chosen when
    ''' an earlier prompt exists for this employee.
    ''' </summary>
    Public Sub New(ByVal ai_IdEm As Integer, ByVal ad_OldDate As Date, ByVal ad_NewDate As Date, ByVal ab_IsFirst As Boolean)
        MyBase.New()
        InitializeComponent()

        txtEmployee.Text = clsEm.GetName(ai_IdEm, go_Company.NameFormat)
        txtLastDate.Text = Format(ad_OldDate, go_Company.DateFormat)
        txtNewDate.Text = Format(ad_NewDate, go_Company.DateFormat)

        'Disable Back button if a first prompt for given employee
        If ab_IsFirst = True Then
            btnBack.Enabled = False
            lblBack.Enabled = False
            lblBackArrow.Enabled = False
        End If

    End Sub

#End Region


    ''' <summary>
    ''' This hides the base form's DialogResult, so the choice is only reached through a reference
    ''' typed as this form.
    ''' </summary>
    Public Property DialogResult() As cEnumB.PayrollSequence
        Get
            Return me_Result
        End Get
        Set(ByVal Value As cEnumB.PayrollSequence)
            me_Result = Value
        End Set
    End Property

    'Module level variables
    Dim me_Result As cEnumB.PayrollSequence

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = cEnumB.PayrollSequence.Cancel
        Me.Close()
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Me.DialogResult = cEnumB.PayrollSequence.GoNext
        Me.Close()
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.DialogResult = cEnumB.PayrollSequence.GoBack
        Me.Close()
    End Sub

    Private Sub btnContinue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        Me.DialogResult = cEnumB.PayrollSequence.Proceed
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the request handled stops the default F1 help processing from also running.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        '** Shows the help topic associated with this form.
        cGenB.ShowHelpTopic(fMain, "PyModSequence")
    End Sub
End Class
