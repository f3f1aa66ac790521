Option Strict Off
Option Explicit On

Public Class frmIm_Payroll_Options
    Inherits System.Windows.Forms.Form

    Private mo_Im As clsIm


    Public Sub New(ByVal ao_Im As clsIm)
        MyBase.New()
        InitializeComponent()
        mo_Im = ao_Im
    End Sub

    Private Sub frmIm_Payroll_Options_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With mo_Im
            ' A missing setting reads as 1, and any value other than Doubleup falls to Skip, so
            ' exactly one option is always checked.
            Select Case CType(.GetSetting("Existing Record Option", 1), Support.cEnumB.ImExistingRecordOption)
                Case Support.cEnumB.ImExistingRecordOption.Doubleup
                    rdoExisting_Doubleup.Checked = True
                Case Else
                    rdoExisting_Skip.Checked = True
            End Select
            ' A missing setting defaults to checked; CBool accepts both numeric text and
            ' True/False text.
            chkZeroNet.Checked = CBool(.GetSetting("Zero Net Pay Option", "1"))
            chkNegativeNet.Checked = CBool(.GetSetting("Negative Net Pay Option", "1"))
        End With
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim intExistingRecordOption As Support.cEnumB.ImExistingRecordOption
        If rdoExisting_Doubleup.Checked Then
            intExistingRecordOption = Support.cEnumB.ImExistingRecordOption.Doubleup
        Else
            intExistingRecordOption = Support.cEnumB.ImExistingRecordOption.Skip
        End If
        ' Stored as an integer so Load can cast it back to the enum.
        mo_Im.SaveSetting("Existing Record Option", CInt(intExistingRecordOption))
        mo_Im.SaveSetting("Zero Net Pay Option", CBool(chkZeroNet.Checked))
        mo_Im.SaveSetting("Negative Net Pay Option", CBool(chkNegativeNet.Checked))
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking it handled keeps the default help from also running.
        hlpevent.Handled = True
        mo_Im.ShowHelp()
    End Sub
End Class
