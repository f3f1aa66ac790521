' Collects the report settings for one certified project, fills them in from that project and the
' company settings, saves them back and then opens the record-selection form. The Load handler
' fills the fields and reads the pay-date list from finalized payroll records. OK writes the
' fields back to the project, saves it, shows the next form as an MDI child and pushes this form
' onto the shared form stack. The Closing handler pops that stack on every close. A toggle
' switches between a compact layout and a taller one that shows the certification options.
Imports RenbeTix.Support

Public Class frmRpTM_Certified_Leadin

    Private mo_Project As clsCertifiedProject

    ''' <summary>
    ''' Centers the form across the main window, 20 pixels from the top; with fMain 1000 wide and
    ''' this form 400 wide, the left edge lands at 300.
    ''' </summary>
    Public Sub New(ByVal ao_Project As clsCertifiedProject)
        MyBase.New()
        InitializeComponent()
        '********************************************************
        ' Setup variables
        '********************************************************
        mo_Project = ao_Project

        '********************************************************
        ' Setup Form
        '********************************************************
        Me.Location = New System.Drawing.Point((fMain.Width / 2) - (Me.Width / 2), 20)

    End Sub

    Private Sub frmRpTM_Certified_Leadin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Starts in the compact height, which matches the cleared state of chkCertButton.
        Me.Height = 204  'Original size of the form

        Dim lo_Command As New OleDb.OleDbCommand
        Dim lo_Reader As OleDb.OleDbDataReader

        lo_Command.Connection = go_Company.Connection

        txtTitle.Text = mo_Project.Title

        dtpDateOfReport.Value = Today

        ' Returns each finalized pay date once, oldest first, so the last list item is the latest
        ' date.
        lo_Command.CommandText = "SELECT DISTINCT PayDate " & _
                                    "FROM aPy " & _
                                    "WHERE Status = " & Status.PayrollFinalized & _
                                    " ORDER BY PayDate"
        lo_Reader = lo_Command.ExecuteReader
        Me.cboPayDate.Items.Clear()
        Me.cboPayDate.DisplayMember = "Display"
        Do While lo_Reader.Read
            Me.cboPayDate.Items.Add(New cListDate(lo_Reader.Item("PayDate"), go_Company.DateFormat))
        Loop
        lo_Reader.Close()
        ' Preselects the latest pay date; with no finalized payrolls OK stays disabled, because
        ' btnOK_Click reads the selected item as a cListDate.
        If Me.cboPayDate.Items.Count > 0 Then
            Me.cboPayDate.SelectedIndex = Me.cboPayDate.Items.Count - 1
            Me.btnOK.Enabled = True
        Else
            Me.btnOK.Enabled = False
        End If

        ' Falls back to today's date written as MM/dd/yyyy when no end date is stored, which CDate
        ' turns back into a date.
        Me.dtpWeekEnding.Value = CDate(go_Company.GetSetting("Payroll", "End Date", Format(Today, "MM/dd/yyyy")))

        ' Suggests the next payroll number; a last payroll of 7 shows 8.
        txtNumber.Text = CStr(mo_Project.LastPayroll + 1)
        chkFinal.Checked = mo_Project.FinalPayroll

        chkIncludeCertification.Checked = mo_Project.IncludeCertification
        chkFringeProgram.Checked = mo_Project.FringeProgram
        chkFringeCash.Checked = mo_Project.FringeCash
        txtSignatoryName.Text = mo_Project.SignatoryName
        txtSignatoryTitle.Text = mo_Project.SignatoryTitle

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmRpTM_Certified_Leadin_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        go_FormStack.Pop()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lo_Form As frmRpTM_Certified_RecSel

        'Save Certified Project info to the database
        '----------------------------------------------------
        mo_Project.DateOfReport = dtpDateOfReport.Value
        ' An item is always selected here, because OK is only enabled when the list has entries
        ' and Load selects one.
        mo_Project.PayDate = CType(cboPayDate.SelectedItem, cListDate).ListDate
        mo_Project.WeekEnding = dtpWeekEnding.Value
        mo_Project.FinalPayroll = chkFinal.Checked
        mo_Project.IncludeCertification = chkIncludeCertification.Checked
        mo_Project.FringeProgram = chkFringeProgram.Checked
        mo_Project.FringeCash = chkFringeCash.Checked
        mo_Project.SignatoryName = txtSignatoryName.Text
        mo_Project.SignatoryTitle = txtSignatoryTitle.Text
        mo_Project.Save()

        'Update Last Used Payroll Number
        '----------------------------------------------------
        mo_Project.LastPayroll = CInt(txtNumber.Text)

        'Show next form
        '----------------------------------------------------
        lo_Form = New frmRpTM_Certified_RecSel(mo_Project)
        ' This form stays open behind the next one, and pushing it lets later code find it on the
        ' stack.
        lo_Form.MdiParent = fMain
        lo_Form.Show()
        go_FormStack.Push(Me)

    End Sub

    ''' <summary>
    ''' Switches between the 456-pixel layout with the certification group and the 204-pixel compact
    ''' one; the arrows on the button show which way it will go.
    ''' </summary>
    Private Sub chkCertButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCertButton.CheckedChanged
        If chkCertButton.Checked Then
            Me.Height = 456  'Full size of the from
            Me.grpCertify.Visible = True
            Me.chkCertButton.Text = "Certification <<"
        Else
            Me.Height = 204  'Original small size of the from
            Me.grpCertify.Visible = False
            Me.chkCertButton.Text = "Certification >>"
        End If
    End Sub

    Private Sub chkIncludeCertification_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeCertification.CheckedChanged
        ' The fringe and signatory options only apply while certification is included; this also
        ' runs when Load sets the checkbox from the project.
        Me.grpFringe.Enabled = chkIncludeCertification.Checked
        Me.grpSignatory.Enabled = chkIncludeCertification.Checked
    End Sub

    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
            Handles dtpWeekEnding.KeyPress, chkFinal.KeyPress, chkIncludeCertification.KeyPress, chkFringeProgram.KeyPress, chkFringeCash.KeyPress, txtSignatoryName.KeyPress, txtSignatoryTitle.KeyPress, cboPayDate.KeyPress, txtNumber.KeyPress, dtpDateOfReport.KeyPress
        ' When the user's setting allows, Enter (character 13) moves focus like Tab, and marking
        ' the key handled stops the Enter from reaching the control.
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    Private Sub Control_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtSignatoryName.Validating, txtSignatoryTitle.Validating
        ' Capitalizes the signatory name and title as the user leaves each box, if auto-capitals
        ' is on.
        If go_User.Setting_AutoCapitals Then
            CType(sender, TextBox).Text = cGenB.ProperNoun(CType(sender, TextBox).Text)
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marks F1 as handled so that only this form's help topic is shown, the same one the Help
        ' button opens.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Call cGenB.ShowHelpTopic(fMain, "RpTM_Certified_Param")
    End Sub

End Class
