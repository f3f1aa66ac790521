' Dialog that edits the education report's options in program settings under "Reports:Education":
' three include flags for start, complete and expire dates, and a sort order. Load copies the
' stored values into the check boxes and radio buttons. OK writes them back and closes, while
' Cancel closes without saving. The Help button and F1 both open the same help topic.
Option Strict Off
Option Explicit On
Public Class frmRpMN_Education_Setup

  Private Sub frmRpMN_Education_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    ' Values are stored as text and read with CBool. By default only Include Complete is on.
    chkIncludeStart.Checked = CBool(go_Program.GetSetting("Reports:Education", "Include Start", "0"))
    chkIncludeComplete.Checked = CBool(go_Program.GetSetting("Reports:Education", "Include Complete", "1"))
    chkIncludeExpire.Checked = CBool(go_Program.GetSetting("Reports:Education", "Include Expire", "0"))

    ' The stored number is cast to the sort enum. A value matching no case leaves this Select
    ' checking no radio button.
    Select Case CType(go_Program.GetSetting("Reports:Education", "Sort Option", 1), clsRpMN_Education.ppEducationSort)
      Case clsRpMN_Education.ppEducationSort.Employee
        rdoSortEmployee.Checked = True
      Case clsRpMN_Education.ppEducationSort.Course
        rdoSortCourse.Checked = True
      Case clsRpMN_Education.ppEducationSort.Start
        rdoSortStart.Checked = True
      Case clsRpMN_Education.ppEducationSort.Complete
        rdoSortComplete.Checked = True
      Case clsRpMN_Education.ppEducationSort.Expire
        rdoSortExpire.Checked = True
    End Select

  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

    Me.Close()

  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

    ' CStr on a Boolean writes "True" or "False", which CBool on load reads back.
    go_Program.SaveSetting("Reports:Education", "Include Start", CStr(chkIncludeStart.Checked))
    go_Program.SaveSetting("Reports:Education", "Include Complete", CStr(chkIncludeComplete.Checked))
    go_Program.SaveSetting("Reports:Education", "Include Expire", CStr(chkIncludeExpire.Checked))

    Dim lnSortOption As clsRpMN_Education.ppEducationSort
    If rdoSortCourse.Checked Then
      lnSortOption = clsRpMN_Education.ppEducationSort.Course
    ElseIf rdoSortStart.Checked Then
      lnSortOption = clsRpMN_Education.ppEducationSort.Start
    ElseIf rdoSortComplete.Checked Then
      lnSortOption = clsRpMN_Education.ppEducationSort.Complete
    ElseIf rdoSortExpire.Checked Then
      lnSortOption = clsRpMN_Education.ppEducationSort.Expire
    Else
      ' Employee is the fallback, so it is saved whenever none of the other four buttons is
      ' checked.
      lnSortOption = clsRpMN_Education.ppEducationSort.Employee
    End If
    ' CStr of the enum stores its numeric value, which the CType on load turns back into the enum.
    go_Program.SaveSetting("Reports:Education", "Sort Option", CStr(lnSortOption))

    Me.Close()

  End Sub

#Region " Help "

  Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click

    ShowHelp()

  End Sub

  Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

    ' Marking the event handled stops the default help processing after the topic is shown.
    hlpevent.Handled = True
    ShowHelp()

  End Sub

  Private Sub ShowHelp()

    Support.cGenB.ShowHelpTopic(fMain, "RpMN_Education_Setup")

  End Sub

#End Region

End Class
