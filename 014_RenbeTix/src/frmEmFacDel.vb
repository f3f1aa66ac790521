' Asks the user to confirm deleting one or more payroll factors of a given kind. The constructor
' stores the factor kind, sets the window caption and field label from that kind and from whether
' several items are affected, and shows the passed name and title in two text boxes. The buttons
' set DialogResult to OK or Cancel and close the form, so the caller decides from that result
' whether to delete. The stored kind is read again later to choose the help topic.
Option Strict On
Option Explicit On

Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cGenB
Public Class frmEmFacDel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Kept from the constructor so that ShowHelp can pick the help topic for the same factor kind.
    ''' </summary>
    Private me_Factor As PayrollFactor


    Public Sub New(ByVal ae_Factor As PayrollFactor, ByVal as_Name As String, ByVal as_Title As String, ByVal ab_Multiple As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        me_Factor = ae_Factor

        ' A factor kind outside these four cases leaves the designer's caption and label
        ' unchanged.
        Select Case ae_Factor
            Case PayrollFactor.Income
                If ab_Multiple = True Then
                    Me.Text = " Delete Incomes"
                Else
                    Me.Text = " Delete Income"
                End If
                lblFactor.Text = "Income:"
            Case PayrollFactor.Leave
                If ab_Multiple = True Then
                    Me.Text = " Delete Leave Types"
                Else
                    Me.Text = " Delete Leave type"
                End If
                lblFactor.Text = "Leave Type:"
            Case PayrollFactor.Tax
                If ab_Multiple = True Then
                    Me.Text = " Delete Taxes"
                Else
                    Me.Text = " Delete Tax"
                End If
                lblFactor.Text = "Tax:"
            Case PayrollFactor.Deduction
                If ab_Multiple = True Then
                    Me.Text = " Delete Deductions"
                Else
                    Me.Text = " Delete Deduction"
                End If
                lblFactor.Text = "Deduction:"
        End Select

        'give the controls their initial values
        txtName.Text = as_Name
        txtFactor.Text = as_Title


    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' DialogResult is set before Close so that a caller using ShowDialog reads OK after the
        ' form shuts.
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help handling, so F1 shows only the topic
        ' chosen here.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        ' A factor kind outside these four cases shows no help at all.
        Select Case me_Factor
            Case PayrollFactor.Income
                ShowHelpTopic(fMain, "EmIncDel")
            Case PayrollFactor.Tax
                ShowHelpTopic(fMain, "EmTaxDel")
            Case PayrollFactor.Deduction
                ShowHelpTopic(fMain, "EmDedDel")
            Case PayrollFactor.Leave
                ShowHelpTopic(fMain, "EmLvDel")
        End Select

    End Sub
End Class
