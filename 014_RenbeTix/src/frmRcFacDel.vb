' Confirmation dialog for deleting a payroll factor: it shows the given name and title, sets its
' caption and label by factor kind, and returns OK or Cancel to the caller through DialogResult.
' The constructor stores the factor, which ShowHelp later uses to choose a help topic for both the
' Help button and F1.
Option Strict On
Option Explicit On

Imports RenbeTix.Support

Public Class frmRcFacDel

#Region " Global Variables "

    ''' <summary>
    ''' Set only in the constructor; ShowHelp reads it to pick the help topic.
    ''' </summary>
    Private me_Factor As cEnumB.PayrollFactor

#End Region

#Region " Subs & Functions "

    Public Sub New(ByVal ae_Factor As cEnumB.PayrollFactor, ByVal as_Name As String, ByVal as_Title As String, ByVal ab_Multiple As Boolean)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        me_Factor = ae_Factor

        ' A factor outside these three cases, such as Wage, keeps the designer's caption and
        ' label, though both text boxes are still filled.
        Select Case ae_Factor

            Case cEnumB.PayrollFactor.Compensation
                ' ab_Multiple only switches the caption to plural wording; the label stays
                ' singular.
                If ab_Multiple Then
                    Text = " Delete Compensations"
                Else
                    Text = " Delete Compensation"
                End If
                lblFactor.Text = "Compensation:"

            Case cEnumB.PayrollFactor.Tax
                If ab_Multiple Then
                    Text = " Delete Taxes"
                Else
                    Text = " Delete Tax"
                End If
                lblFactor.Text = "Tax:"

            Case cEnumB.PayrollFactor.Deduction
                If ab_Multiple Then
                    Text = " Delete Deductions"
                Else
                    Text = " Delete Deduction"
                End If
                lblFactor.Text = "Deduction:"

        End Select

        txtName.Text = as_Name
        txtFactor.Text = as_Title

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' The caller reads this after ShowDialog returns, and only OK confirms the deletion.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the event handled stops further processing, so F1 shows our topic only.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        Select Case me_Factor

            ' Compensation-related factors share one topic; a factor in no case shows no help.
            Case cEnumB.PayrollFactor.Compensation, cEnumB.PayrollFactor.CompensationAmount, _
                  cEnumB.PayrollFactor.Hour, cEnumB.PayrollFactor.Wage
                cGenB.ShowHelpTopic(modMain.fMain, "RcCmpDel")

            Case cEnumB.PayrollFactor.Tax
                cGenB.ShowHelpTopic(modMain.fMain, "RcTaxDel")

            Case cEnumB.PayrollFactor.Deduction
                cGenB.ShowHelpTopic(modMain.fMain, "RcDedDel")

        End Select

    End Sub

#End Region

End Class
