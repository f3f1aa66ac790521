' Shows a name looked up from the given id and records which way the user chose to move through a
' payroll sequence. Each of the Cancel, Next and Back buttons stores a PayrollSequence value in
' the shadowed DialogResult and then closes the form, so the value is there to read once the form
' has closed. The Help button and the form's help request both open the same help topic.
Option Strict On
Option Explicit On

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnumB

Public Class frmPaModPermission

#Region "Variables, Classes, and Properties"
    '==========================================================================
    Private me_Result As PayrollSequence
    ''' <summary>
    ''' Shadows hides Form.DialogResult, so setting this does not close the form; each button must
    ''' call Close itself, and a caller holding the form as a plain Form sees the base property
    ''' instead.
    ''' </summary>
    Public Shadows Property DialogResult() As PayrollSequence
        Get
            Return me_Result
        End Get
        Set(ByVal ab_Value As PayrollSequence)
            me_Result = ab_Value
        End Set
    End Property
#End Region

#Region "Constructors"
    '==========================================================================
    Public Sub New(ByVal ai_IdRc As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        txtName.Text = clsRc.GetName(ai_IdRc, modMain.go_Company.NameFormat)
    End Sub

#End Region

#Region "Control Events"
    '==========================================================================
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = PayrollSequence.Cancel
        Me.Close()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        DialogResult = PayrollSequence.NextRc
        Me.Close()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        DialogResult = PayrollSequence.BackRc
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops it being passed on to parent controls.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' Use to initiate context sensitive help.
        cGenB.ShowHelpTopic(modMain.fMain, "SysUserMod")
    End Sub

#End Region

End Class
