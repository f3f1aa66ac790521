' Lets the user edit the cover-page flags of one report stack. Load copies each flag of
' CoverOptions into a checkbox, and OK writes the checkboxes back one flag at a time before
' closing, while Cancel closes without touching the stack. The stack object passed to the
' constructor is changed in place; this form does not save it. The layout link and the help
' handlers open other windows without changing the stack.
Imports RenbeTix.Support

Partial Public Class frmRpStackCover

    ''' <summary>
    ''' Same object the caller holds, so changes made by OK are visible to the caller after the form
    ''' closes.
    ''' </summary>
    Private mo_RpStack As clsRpStack

    Public Sub New(ByVal ao_RpStack As clsRpStack)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        mo_RpStack = ao_RpStack

    End Sub

    Private Sub frmRpStackCover_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtStackName.Text = mo_RpStack.Name
        chkIncludeCompany.Checked = cGen.BitCheck(mo_RpStack.CoverOptions, cEnumR.StackCoverOptions.COMPANY)
        chkIncludeAddress.Checked = cGen.BitCheck(mo_RpStack.CoverOptions, cEnumR.StackCoverOptions.ADDRESS)
        chkIncludeStack.Checked = cGen.BitCheck(mo_RpStack.CoverOptions, cEnumR.StackCoverOptions.STACKNAME)
        chkIncludePeriod.Checked = cGen.BitCheck(mo_RpStack.CoverOptions, cEnumR.StackCoverOptions.PERIOD)
        chkIncludeList.Checked = cGen.BitCheck(mo_RpStack.CoverOptions, cEnumR.StackCoverOptions.STACKLIST)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Each BitSetAs call starts from the value the previous line stored and sets or clears
        ' only its own flag, so the five calls together leave any other bits of CoverOptions as
        ' they were.
        mo_RpStack.CoverOptions = cGen.BitSetAs(mo_RpStack.CoverOptions, cEnumR.StackCoverOptions.COMPANY, chkIncludeCompany.Checked)
        mo_RpStack.CoverOptions = cGen.BitSetAs(mo_RpStack.CoverOptions, cEnumR.StackCoverOptions.ADDRESS, chkIncludeAddress.Checked)
        mo_RpStack.CoverOptions = cGen.BitSetAs(mo_RpStack.CoverOptions, cEnumR.StackCoverOptions.STACKNAME, chkIncludeStack.Checked)
        mo_RpStack.CoverOptions = cGen.BitSetAs(mo_RpStack.CoverOptions, cEnumR.StackCoverOptions.PERIOD, chkIncludePeriod.Checked)
        mo_RpStack.CoverOptions = cGen.BitSetAs(mo_RpStack.CoverOptions, cEnumR.StackCoverOptions.STACKLIST, chkIncludeList.Checked)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub lnkLayout_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLayout.LinkClicked
        ' Replaces the global controller with one for the report layout before opening the layout
        ' dialog, so whatever controller was global before is no longer reachable through
        ' go_RpController.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.REPORT_LAYOUT, "**", 0, Nothing)
        Using lt_Frm As New frmRpLayout(go_RpController, True)
            lt_Frm.ShowDialog()
        End Using
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help behaviour, so F1 and the help button
        ' show the same topic.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "RpStack_Setup")
    End Sub
End Class
