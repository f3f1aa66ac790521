' Loads the company's "Summary Options" settings into the form's controls, and writes them back
' when OK is pressed. On Load each checkbox and offset box is filled from go_Company.GetSetting,
' which takes a default string; OK saves every value as a string through SaveSetting and then
' closes, while Cancel closes without saving anything. The same AF_1099 feature test guards the
' 1099 tab in Load, the removal of that tab, and its save block, so this form reads and writes
' those settings only when the feature is on. The mode given to the constructor only picks the tab
' that opens first.
Imports RenbeTix.Support

Public Class frmCkOptionsSummaries
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set once by the constructor and read only in Load, where AccountsPayable selects tab index
    ''' 1.
    ''' </summary>
    Private me_Mode As cEnum.ProgramMode

    ''' <summary>
    ''' InitializeComponent runs before the mode is stored, but the mode is read only at Load, so
    ''' this order has no effect on it.
    ''' </summary>
    Friend Sub New(ByVal ae_Mode As cEnum.ProgramMode)
        MyBase.New()
        InitializeComponent()
        me_Mode = ae_Mode
    End Sub

#Region " Load Options "

    ''' <summary>
    ''' Settings come back as strings and are turned into controls with CBool and CInt. The defaults
    ''' "0" and "1" become False and True. btnOK writes CStr(Boolean), which is "True" or "False",
    ''' and CBool reads those back, so saved values round-trip.
    ''' </summary>
    Private Sub frmCkOptionsSummaries_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Get settings
        chkPyAssign.Checked = CBool(go_Company.GetSetting("Summary Options", "Assign Numbers", "0"))
        chkPyAssignEmail.Checked = CBool(go_Company.GetSetting("Summary Options", "Assign Numbers Email", "0"))
        chkPyWindow.Checked = CBool(go_Company.GetSetting("Summary Options", "Format for Envelope", "0"))
        ' The stored offset must lie between the NumericUpDown's Minimum and Maximum, because
        ' Value rejects anything outside that range. A saved "3" reads back as 3.
        nupUpDown.Value = CInt(go_Company.GetSetting("Summary Options", "Up/Down Offset", "0"))
        nupLeftRight.Value = CInt(go_Company.GetSetting("Summary Options", "Left/Right Offset", "0"))

        ' Only the visibility of the department and job checkboxes depends on the feature. Their
        ' Checked values are still loaded below and saved in btnOK whether or not they are shown.
        If go_Program.Feature(cEnumB.ProgramFeature.Department) Then
            chkPyDepartment.Visible = True
            chkPyJob.Visible = True
        Else
            chkPyDepartment.Visible = False
            chkPyJob.Visible = False
        End If

        chkPyBeginning.Checked = CBool(go_Company.GetSetting("Summary Options", "Payroll Include Beginning", "0"))
        chkPyEnding.Checked = CBool(go_Company.GetSetting("Summary Options", "Payroll Include Ending", "0"))
        ' Leave, CoDed and DD Account default to included ("1"); the other payroll items default
        ' to off. If this assignment changes Checked, chkPyLeave_CheckedChanged runs and enables
        ' or disables the Use-or-Lose box.
        chkPyLeave.Checked = CBool(go_Company.GetSetting("Summary Options", "Payroll Include Leave", "1"))
        chkPyUseOrLose.Checked = CBool(go_Company.GetSetting("Summary Options", "Payroll Include Use-or-Lose", "0"))
        chkPySSAN.Checked = CBool(go_Company.GetSetting("Summary Options", "Payroll Include SSAN", "0"))
        chkPyEmNumber.Checked = CBool(go_Company.GetSetting("Summary Options", "Payroll Include Em Number", "0"))
        chkPyCoFEIN.Checked = CBool(go_Company.GetSetting("Summary Options", "Payroll Include Co FEIN", "0"))
        chkPyCoDed.Checked = CBool(go_Company.GetSetting("Summary Options", "Payroll Include CoDed", "1"))
        chkPyDepartment.Checked = CBool(go_Company.GetSetting("Summary Options", "Payroll Include Department", "0"))
        chkPyJob.Checked = CBool(go_Company.GetSetting("Summary Options", "Payroll Include Job", "0"))
        chkPyDDAccount.Checked = CBool(go_Company.GetSetting("Summary Options", "Payroll Include DD Account", "1"))
        chkPyMemo.Checked = CBool(go_Company.GetSetting("Summary Options", "Payroll Include Memo", "0"))
        chkPyMessage.Checked = CBool(go_Company.GetSetting("Summary Options", "Payroll Include Message", "0"))

        If go_Program.Feature(cEnumB.ProgramFeature.AF_1099) Then
            chkPaBeginning.Checked = CBool(go_Company.GetSetting("Summary Options", "Form 1099 Include Beginning", "0"))
            chkPaEnding.Checked = CBool(go_Company.GetSetting("Summary Options", "Form 1099 Include Ending", "0"))
            chkPaFEIN.Checked = CBool(go_Company.GetSetting("Summary Options", "Form 1099 Include Federal EIN", "0"))
            chkPaSSAN.Checked = CBool(go_Company.GetSetting("Summary Options", "Form 1099 Include SSAN", "0"))
            chkPaCoFEIN.Checked = CBool(go_Company.GetSetting("Summary Options", "Form 1099 Include Co FEIN", "0"))
            chkPaDepartment.Checked = CBool(go_Company.GetSetting("Summary Options", "Form 1099 Include Department", "0"))
            chkPaJob.Checked = CBool(go_Company.GetSetting("Summary Options", "Form 1099 Include Job", "0"))
            chkPaDDAccount.Checked = CBool(go_Company.GetSetting("Summary Options", "Form 1099 Include DD Account", "1"))
            chkPaMemo.Checked = CBool(go_Company.GetSetting("Summary Options", "Form 1099 Include Memo", "0"))
            chkPaMessage.Checked = CBool(go_Company.GetSetting("Summary Options", "Form 1099 Include Message", "0"))

            ' AccountsPayable mode opens on the tab at index 1; every other mode opens on index 0.
            If me_Mode = cEnum.ProgramMode.AccountsPayable Then
                tbs.SelectedIndex = 1
            Else
                tbs.SelectedIndex = 0
            End If
        Else
            ' Removing the page shifts the tab indices, and leaves its checkboxes without the
            ' values loaded above.
            tbs.Controls.Remove(tabPa)
        End If

        ' Payment options are loaded whatever features are enabled.
        chkPmtMemo.Checked = CBool(go_Company.GetSetting("Summary Options", "Payment Include Memo", "0"))
        chkPmtMessage.Checked = CBool(go_Company.GetSetting("Summary Options", "Payment Include Message", "0"))
    End Sub

#End Region

#Region " Buttons Actions "

    ''' <summary>
    ''' No value is validated before it is written; each control's current state is stored under the
    ''' same key Load reads it from.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'Save settings
        go_Company.SaveSetting("Summary Options", "Assign Numbers", CStr(chkPyAssign.Checked))
        go_Company.SaveSetting("Summary Options", "Assign Numbers Email", CStr(chkPyAssignEmail.Checked))
        go_Company.SaveSetting("Summary Options", "Format for Envelope", CStr(chkPyWindow.Checked))
        go_Company.SaveSetting("Summary Options", "Up/Down Offset", CStr(nupUpDown.Value))
        go_Company.SaveSetting("Summary Options", "Left/Right Offset", CStr(nupLeftRight.Value))

        go_Company.SaveSetting("Summary Options", "Payroll Include Beginning", CStr(chkPyBeginning.Checked))
        go_Company.SaveSetting("Summary Options", "Payroll Include Ending", CStr(chkPyEnding.Checked))
        go_Company.SaveSetting("Summary Options", "Payroll Include Leave", CStr(chkPyLeave.Checked))
        go_Company.SaveSetting("Summary Options", "Payroll Include Use-or-Lose", CStr(chkPyUseOrLose.Checked))
        go_Company.SaveSetting("Summary Options", "Payroll Include SSAN", CStr(chkPySSAN.Checked))
        go_Company.SaveSetting("Summary Options", "Payroll Include Em Number", CStr(chkPyEmNumber.Checked))
        go_Company.SaveSetting("Summary Options", "Payroll Include Co FEIN", CStr(chkPyCoFEIN.Checked))
        go_Company.SaveSetting("Summary Options", "Payroll Include CoDed", CStr(chkPyCoDed.Checked))
        go_Company.SaveSetting("Summary Options", "Payroll Include Department", CStr(chkPyDepartment.Checked))
        go_Company.SaveSetting("Summary Options", "Payroll Include Job", CStr(chkPyJob.Checked))
        go_Company.SaveSetting("Summary Options", "Payroll Include DD Account", CStr(chkPyDDAccount.Checked))
        go_Company.SaveSetting("Summary Options", "Payroll Include Memo", CStr(chkPyMemo.Checked))
        go_Company.SaveSetting("Summary Options", "Payroll Include Message", CStr(chkPyMessage.Checked))

        ' This mirrors the guard in Load. Without it, the checkboxes on the removed 1099 tab,
        ' which were never loaded, would overwrite the stored 1099 settings with their designer
        ' states.
        If go_Program.Feature(cEnumB.ProgramFeature.AF_1099) Then
            go_Company.SaveSetting("Summary Options", "Form 1099 Include Beginning", CStr(chkPaBeginning.Checked))
            go_Company.SaveSetting("Summary Options", "Form 1099 Include Ending", CStr(chkPaEnding.Checked))
            go_Company.SaveSetting("Summary Options", "Form 1099 Include Federal EIN", CStr(chkPaFEIN.Checked))
            go_Company.SaveSetting("Summary Options", "Form 1099 Include SSAN", CStr(chkPaSSAN.Checked))
            go_Company.SaveSetting("Summary Options", "Form 1099 Include Co FEIN", CStr(chkPaCoFEIN.Checked))
            go_Company.SaveSetting("Summary Options", "Form 1099 Include Department", CStr(chkPaDepartment.Checked))
            go_Company.SaveSetting("Summary Options", "Form 1099 Include Job", CStr(chkPaJob.Checked))
            go_Company.SaveSetting("Summary Options", "Form 1099 Include DD Account", CStr(chkPaDDAccount.Checked))
            go_Company.SaveSetting("Summary Options", "Form 1099 Include Memo", CStr(chkPaMemo.Checked))
            go_Company.SaveSetting("Summary Options", "Form 1099 Include Message", CStr(chkPaMessage.Checked))
        End If

        go_Company.SaveSetting("Summary Options", "Payment Include Memo", CStr(chkPmtMemo.Checked))
        go_Company.SaveSetting("Summary Options", "Payment Include Message", CStr(chkPmtMessage.Checked))

        ' Closing only after all saves means a failing SaveSetting leaves the form open.
        Close()
    End Sub

    ''' <summary>
    ''' Nothing is written until OK, so closing here discards every edit made on the form.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

#End Region

#Region "Link Actions "

    ''' <summary>
    ''' Replaces the shared go_RpController with a new controller for the PY_Checks report, then
    ''' opens the layout dialog on it modally. Any controller held there before is no longer
    ''' referenced by that global.
    ''' </summary>
    Private Sub lnk_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnk.LinkClicked
        ' The "**" and 0 arguments are passed to the controller as they stand.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PY_Checks, "**", 0, Nothing)
        Dim lo_Form As New frmRpLayout(go_RpController, True)
        lo_Form.ShowDialog()
    End Sub

#End Region

#Region "Disable/Enable Actions "

    ''' <summary>
    ''' The offsets matter only when the envelope format is checked, so they can be edited only
    ''' then. Disabled offsets are still saved with their current values.
    ''' </summary>
    Private Sub chkPyWindow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPyWindow.CheckedChanged
        lblUpDown.Enabled = chkPyWindow.Checked
        nupUpDown.Enabled = chkPyWindow.Checked
        lblLeftRight.Enabled = chkPyWindow.Checked
        nupLeftRight.Enabled = chkPyWindow.Checked
    End Sub

#End Region

#Region "Common Help Necessities"

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    ''' <summary>
    ''' Setting Handled stops the default help processing, so F1 and the Help button both reach only
    ''' ShowHelp.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' Both help paths share this one topic key, shown with fMain as the owner.
        cGenB.ShowHelpTopic(fMain, "CkSummaryOptions")
    End Sub

#End Region

    ''' <summary>
    ''' Use-or-Lose can be changed only while Leave is included. Its checked state is kept and saved
    ''' even while it is disabled.
    ''' </summary>
    Private Sub chkPyLeave_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPyLeave.CheckedChanged
        chkPyUseOrLose.Enabled = chkPyLeave.Checked
    End Sub
End Class
