''' <summary>
''' Loads the settings for the LV_Details report into four check boxes, then writes them back when
''' the user clicks OK. The settings live in the shared modMain.go_RpController, which the Load
''' handler creates and the OK handler saves. MiscIntA, MiscIntC and MiscIntD each hold a 0 or 1
''' flag, and MiscIntB packs two flags into bits. Cancel closes the form without saving, and both
''' the Help button and F1 open the same help topic.
''' </summary>
Public Class frmRpLV_Details_Setup

  '----- CheckBox Summary ---------------------------------------------------------

  Private Sub frmRpLV_Details_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    ' Every later handler reads and writes this same controller instance, so the form depends on
    ' Load running first.
    modMain.go_RpController = New clsRpController(Support.cEnumR.RpIdentifier.LV_Details, "**", 0, Nothing)

    Me.chkSummary.Checked = modMain.go_RpController.MiscIntA <> 0
    ' The &H2 bit of MiscIntB holds the accrue-date flag and the &H1 bit holds the use-or-lose
    ' flag, so a value of 3 checks both boxes.
    Me.chkAccrueDate.Checked = (modMain.go_RpController.MiscIntB And &H2) <> 0
    Me.chkUseOrLose.Checked = (modMain.go_RpController.MiscIntB And &H1) <> 0
    Me.chkEarned.Checked = modMain.go_RpController.MiscIntC <> 0
    Me.chkUsed.Checked = modMain.go_RpController.MiscIntD <> 0

  End Sub

  Private Sub chkSummary_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSummary.CheckedChanged

    ' This handler runs only when Checked actually changes value.
    Me.chkAccrueDate.Enabled = Me.chkSummary.Checked
    Me.chkUseOrLose.Enabled = Me.chkSummary.Checked

  End Sub

  '----- Buttons ------------------------------------------------------------------

  Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

    If Me.chkSummary.Checked Then

      modMain.go_RpController.MiscIntA = 1

    Else

      modMain.go_RpController.MiscIntA = 0

    End If

    ' These branches rebuild the bit mask that Load reads: both boxes give 3, accrue-date alone
    ' gives 2, and use-or-lose alone gives 1. The values are stored even when the boxes are
    ' disabled.
    If Me.chkAccrueDate.Checked And Me.chkUseOrLose.Checked Then

      modMain.go_RpController.MiscIntB = 3


    ElseIf Me.chkAccrueDate.Checked And Not Me.chkUseOrLose.Checked Then

      modMain.go_RpController.MiscIntB = 2


    ElseIf Not Me.chkAccrueDate.Checked And Me.chkUseOrLose.Checked Then

      modMain.go_RpController.MiscIntB = 1

    Else

      modMain.go_RpController.MiscIntB = 0


    End If

    If Me.chkEarned.Checked Then

      modMain.go_RpController.MiscIntC = 1

    Else

      modMain.go_RpController.MiscIntC = 0

    End If

    If Me.chkUsed.Checked Then

      modMain.go_RpController.MiscIntD = 1

    Else

      modMain.go_RpController.MiscIntD = 0

    End If

    ' Nothing is saved until all four fields are set.
    modMain.go_RpController.Save()
    Me.Close()

  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

    Me.Close()

  End Sub

  Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

    Me.ShowHelp()

  End Sub

  '----- Form ---------------------------------------------------------------------

  Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

    ' Marking the event handled stops further processing of F1, so only this topic is shown.
    hlpevent.Handled = True
    Me.ShowHelp()

  End Sub

  Private Sub ShowHelp()

    Support.cGenB.ShowHelpTopic(modMain.fMain, "RpLV_Details")

  End Sub

End Class
