' Shows a modal choice for an employee or Form 1099 recipient whose status is inactive or
' archived, and hands the user's pick back through DialogResult. The constructor stores the
' status, name and program mode, then calls Display, which picks the caption, wording and default
' choice from those values. Clicking OK maps the selected radio button to a DialogResult code, and
' the caller must decode it: OK for active, Retry for inactive, Abort for archive, and Cancel for
' remove.
Option Strict Off
Option Explicit On

Imports RenbeTix
Imports RenbeTix.Support

Public Class frmWizardEmInactive
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These three fields are set once in the constructor and read only by Display to choose the
    ''' wording.
    ''' </summary>
    Dim me_ProgramMode As cEnum.ProgramMode
    Dim me_EmType As cEnum.Status
    Dim ms_Name As String

#Region " Windows Form Designer generated code "

    Friend Sub New(ByVal ae_EmType As cEnum.Status, ByVal as_Name As String, ByVal ae_Mode As cEnum.ProgramMode)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        me_EmType = ae_EmType
        ms_Name = as_Name
        me_ProgramMode = ae_Mode
        ' Display needs the controls that InitializeComponent creates, so it must come after that
        ' call; running it here sets the text before the form is shown.
        Display()

    End Sub

#End Region


    Private Sub Display()
        ' Offsets the dialog 200 pixels right and down from fMain, so fMain at (100, 50) puts it
        ' at (300, 250).
        Me.Left = fMain.Left + 200
        Me.Top = fMain.Top + 200
        txtName.Text = ms_Name
        ' Any mode other than Employee gets the recipient wording.
        If me_ProgramMode = cEnum.ProgramMode.Employee Then
            lblName.Text = "Employee Name:"
            ' Only Inactive and Archive are handled, so any other status leaves the designer's
            ' text and default selection unchanged.
            Select Case me_EmType
                Case cEnum.Status.Inactive
                    Me.Text = " Inactive Employee"
                    lblVerbiage.Text = "This employee is marked as inactive.  What would you like to do?"
                    rdoActive.Text = "Make this employee active in 2006."
                    rdoInactive.Text = "Leave this employee inactive in 2006."
                    ' Preselects the current status, so pressing OK without changing anything
                    ' keeps the record as it is.
                    rdoInactive.Checked = True
                    rdoArchive.Text = "Put this employee in the archive for 2006."
                    rdoRemove.Text = "Remove this employee for 2006."

                Case cEnum.Status.Archive
                    Me.Text = " Archived Employee"
                    lblVerbiage.Text = "This employee is archived.  What would you like to do?"
                    rdoActive.Text = "Make this employee active in 2006."
                    rdoInactive.Text = "Make this employee inactive in 2006."
                    rdoArchive.Text = "Leave this employee in the archive for 2006."
                    rdoArchive.Checked = True
                    rdoRemove.Text = "Remove this employee for 2006."

            End Select
        Else
            lblName.Text = "Recipient Name:"
            Select Case me_EmType
                Case cEnum.Status.Inactive
                    Me.Text = " Inactive Form 1099 Recipient"
                    lblVerbiage.Text = "This recipient is marked as inactive.  What would yo like to do?"
                    rdoActive.Text = "Make this recipient active in 2006."
                    rdoInactive.Text = "Leave this recipient inactive in 2006."
                    rdoInactive.Checked = True
                    rdoArchive.Text = "Put this recipient in the archive for 2006."
                    rdoRemove.Text = "Remove this recipient for 2006."

                Case cEnum.Status.Archive
                    Me.Text = " Archived Form 1099 Recipient"
                    lblVerbiage.Text = "This recipient is archived.  What would you like to do?"
                    rdoActive.Text = "Make this recipient active in 2006."
                    rdoInactive.Text = "Make this recipient inactive in 2006."
                    rdoArchive.Text = "Leave this recipient in the archive for 2006."
                    rdoArchive.Checked = True
                    rdoRemove.Text = "Remove this recipient for 2006."

            End Select
        End If
    End Sub


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Remove falls through to Cancel, and so does the case where no button is checked, so the
        ' caller cannot tell those two apart.
        If rdoActive.Checked = True Then
            Me.DialogResult = DialogResult.OK
        ElseIf rdoInactive.Checked = True Then
            Me.DialogResult = DialogResult.Retry
        ElseIf rdoArchive.Checked = True Then
            Me.DialogResult = DialogResult.Abort
        Else
            Me.DialogResult = DialogResult.Cancel
        End If
        Me.Close()

    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Setting Handled stops further processing of the help request after the EmInactive topic
        ' is shown with fMain as its parent.
        hlpevent.Handled = True
        cGenB.ShowHelpTopic(fMain, "EmInactive")
    End Sub

End Class
