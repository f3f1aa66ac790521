' Shows an invoice report preview as a child window of fMain and offers print, email, help and
' close buttons, with print and email handed to the report controller given to the constructor.
' Closing the form pops the form stack when popping is active, resets the global report controller
' and re-enables three of fMain's menu items.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support

Public Class frmInvReport

  Private mo_RpController As clsRpInvCont
#If Not PopStackOff Then
  Private mb_PopActive As Boolean = True                                           'if stack pop active
#End If

  Public Sub New(ByVal ao_RpController As clsRpInvCont)
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    'Add any initialization after the InitializeComponent() call
    Me.MdiParent = fMain
    Me.mo_RpController = ao_RpController
    btnFile.Visible = False
  End Sub


#If Not Full Then
  Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
    ' Close raises the Closing handler, which already resets the global controller, so it is reset
    ' twice on this path.
    Close()
    go_RpController.ReSet()
  End Sub

  Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrint.Click
    mo_RpController.PrintAll = False
    ' Page measuring is skipped and the print dialog is shown before printing; the global
    ' controller is then reset.
    mo_RpController.MeasurePages = False                                           ' save time
    mo_RpController.ShowDialog = True
    mo_RpController.PrintOnPaper()
    go_RpController.ReSet()
  End Sub

  Private Sub frmReport_Closing(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
#If Not PopStackOff Then
    ' Nothing shown sets the flag false, so the pop happens on every close unless PopStackOff is
    ' defined.
    If mb_PopActive Then go_FormStack.Pop()
#End If
    go_RpController.ReSet()
    fMain.mnuGlbInvNum.Enabled = True
    fMain.mnuCoInvNum.Enabled = True
    fMain.mnuCoNotes.Enabled = True
  End Sub

  Private Sub btnEmail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEmail.Click
    mo_RpController.SendEmail(True)
  End Sub

  Private Sub frmReport_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    Dim ln_Zoom As Double
    Dim lsz_ClientSize As System.Drawing.Size

    Me.Location = New System.Drawing.Point(1, 30)
    With lsz_ClientSize
      .Width = fMain.ClientSize.Width - 8
      .Height = fMain.ClientSize.Height - 70
      Me.Size = lsz_ClientSize
    End With

    ' Zoom scales with width against 860 and is clamped to 0.8 through 1; for example, 774 gives
    ' 0.9, and 1720 gives 1.
    ln_Zoom = lsz_ClientSize.Width / 860
    If ln_Zoom > 1 Then ln_Zoom = 1
    If ln_Zoom < 0.8 Then ln_Zoom = 0.8
    ppv.Zoom = ln_Zoom
    ppv.UseAntiAlias = go_User.Setting_UseAntiAlias

  End Sub
#End If

#If Not Full Then
  Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
    ShowHelp()
  End Sub

  Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    ' Marking the event handled keeps default help processing from running as well as the topic
    ' shown.
    hlpevent.Handled = True
    ShowHelp()
  End Sub

  Private Sub ShowHelp()
    cGenB.ShowHelpTopic(fMain, "InvReports")
  End Sub
#End If

  Private Sub ppv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ppv.Click

  End Sub
End Class
