''' <summary>
''' Edits one deposit line object handed in by the caller, showing the caller's title in txtDeposit.
''' On load it places itself relative to the main window, widens to show the technical-support group
''' when go_Program.TechSupport is set, and copies the object's values to the controls. OK checks
''' the title and parses the technical values, then writes every field back into the same object and
''' closes with DialogResult.OK. Because clsCoDpoLine is a class, the caller sees the changes
''' through its own reference. Cancel closes without touching the object.
''' </summary>
Public Class frmCoDpoLineMod
    Inherits System.Windows.Forms.Form

    ' object for error provider object
    Private WithEvents erp As New ErrorProvider

    ''' <summary>
    ''' Shared with the caller and changed in place by btnOK_Click, so the caller reads results from
    ''' its own reference after OK.
    ''' </summary>
    Private mo_CoDpoLine As clsCoDpoLine

    Friend Sub New(ByVal as_Title As String, _
                    ByVal ao_CoDpoLine As clsCoDpoLine)

        'Last line includes the next statement (required by Windows Form Designer)
        InitializeComponent()

        ' copy the calling parameters
        txtDeposit.Text = as_Title
        mo_CoDpoLine = ao_CoDpoLine

    End Sub

    Private Sub frmCoDpoLineMod_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Offsets the dialog 75 pixels right and 100 down from the main window's corner.
        Location = New Point(modMain.fMain.Left + 75, modMain.fMain.Top + 100)
        If go_Program.TechSupport Then
            Me.Size = New Size(608, 216)
            grpTechSupport.Visible = True
        Else
            Me.Size = New Size(460, 216)
            grpTechSupport.Visible = False
        End If

        ' Constant lines stay editable for everyone, while other record types are editable only in
        ' tech-support mode. Outside that mode OK is disabled too, so only Cancel can close.
        If Not (mo_CoDpoLine.RecordType = Support.cEnum.RecordType.Constant) Then
            lblTitle.Enabled = go_Program.TechSupport
            txtTitle.Enabled = go_Program.TechSupport
            chkApplyToLiability.Enabled = go_Program.TechSupport
            chkIsRefund.Enabled = go_Program.TechSupport
            btnOK.Enabled = go_Program.TechSupport
        End If

        ' copy the line object to screen properties
        txtTitle.Text = mo_CoDpoLine.Title
        chkApplyToLiability.Checked = mo_CoDpoLine.ApplyToLiability
        chkIsRefund.Checked = mo_CoDpoLine.IsRefund

        ' show the hidden technical support values
        txtId.Text = CStr(mo_CoDpoLine.Id)
        txtIdCoDpo.Text = CStr(mo_CoDpoLine.IdCoDpo)
        txtStatus.Text = CStr(mo_CoDpoLine.Status)
        txtRecordType.Text = CStr(mo_CoDpoLine.RecordType)
        txtAnchor.Text = CStr(mo_CoDpoLine.Anchor)
        ' ReportIfZero is shown as text, "1" for True and "0" for False, and read back the same
        ' way in btnOK_Click.
        If mo_CoDpoLine.ReportIfZero Then
            txtZero.Text = "1"
        Else
            txtZero.Text = "0"
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Trim rejects a title of only spaces. The error icon stays until txtTitle_TextChanged
        ' clears it.
        If txtTitle.Text.Trim = "" Then
            erp.SetError(txtTitle, "Enter Line Item")
            MessageBox.Show("You must enter a line item name.", "Line Item Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtTitle.Focus()
        Else
            ' everything is OK

            ' read the tech support values first, so nothing is changed if one is not a number
            Dim li_IdCoDpo As Integer
            Dim le_Status As Support.cEnum.Status
            Dim le_RecordType As Support.cEnum.RecordType
            Dim le_Anchor As Support.cEnum.DpoLineAnchor
            ' All four values are parsed before any is assigned, so one bad entry leaves the
            ' object untouched. Text such as "abc" raises InvalidCastException and a number too
            ' big for Integer raises OverflowException. A number that matches no enum member is
            ' still accepted.
            Try
                li_IdCoDpo = CInt(txtIdCoDpo.Text)
                le_Status = CType(txtStatus.Text, Support.cEnum.Status)
                le_RecordType = CType(txtRecordType.Text, Support.cEnum.RecordType)
                le_Anchor = CType(txtAnchor.Text, Support.cEnum.DpoLineAnchor)
            Catch ex As InvalidCastException
                MessageBox.Show("The technical support values must be numbers.", "Technical Support", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            Catch ex As OverflowException
                MessageBox.Show("The technical support values must be numbers.", "Technical Support", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End Try

            ' copy the screen propertes to object
            mo_CoDpoLine.Title = txtTitle.Text
            mo_CoDpoLine.ApplyToLiability = chkApplyToLiability.Checked
            mo_CoDpoLine.IsRefund = chkIsRefund.Checked

            ' tech support features
            mo_CoDpoLine.IdCoDpo = li_IdCoDpo
            mo_CoDpoLine.Status = le_Status
            mo_CoDpoLine.RecordType = le_RecordType
            mo_CoDpoLine.Anchor = le_Anchor
            ' Only the exact text "0" gives False. Any other text, including an empty box, gives
            ' True.
            If txtZero.Text = "0" Then
                mo_CoDpoLine.ReportIfZero = False
            Else
                mo_CoDpoLine.ReportIfZero = True
            End If

            ' all done
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub txtTitle_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating
        ' Runs when focus leaves the title box, so the capitalised form is what btnOK_Click saves.
        If go_User.Setting_AutoCapitals Then
            CType(sender, TextBox).Text = RenbeTix.Support.cGenB.ProperNoun(CType(sender, TextBox).Text)
        End If
    End Sub

    Private Sub txtTitle_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTitle.KeyPress, chkApplyToLiability.KeyPress
        ' Character 13 is Enter. It is turned into a Tab so Enter moves to the next control. The
        ' title box and the liability checkbox share this handler.
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter = True Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub frmCoSel_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True ' don't do the standard
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' Both the Help button and F1 end here.
        Support.cGenB.ShowHelpTopic(fMain, "CoDpoMod_LineItems") 'help key
    End Sub

    Private Sub txtTitle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged
        ' Clears the icon set by btnOK_Click as soon as the user edits the title.
        erp.SetError(txtTitle, "") ' To Remove Icon
    End Sub

End Class
