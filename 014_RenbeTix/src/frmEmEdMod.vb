' Shows one clsEmEd record's course, start, complete and expiry dates and stop-pay flag for
' viewing or editing, offering the distinct courses already in the aEmEd table as choices. The
' constructor stores the record and the modify flag, then Display fills the controls from them. OK
' validates the inputs and writes every value back into the same clsEmEd object, then closes with
' DialogResult.OK; Cancel closes without touching it. The date 1/1/1753 marks "no expiration": the
' checkbox handler writes it and the OK check tests for it.
Imports System.Data.OleDb

Public Class frmEmEdMod

#Region " Local Class Variables "

    Private WithEvents erp As New System.Windows.Forms.ErrorProvider
    Private mo_EmEd As clsEmEd
    Private mb_CanModify As Boolean
#End Region

#Region " Initialization "
    Friend Sub New(ByVal as_EmName As String, ByVal ao_EmEd As clsEmEd, ByVal ab_CanModify As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Both fields must be set before Display runs, because Display reads them.
        mo_EmEd = ao_EmEd
        mb_CanModify = ab_CanModify

        Me.txtEmployee.Text = as_EmName
        Me.Display()
    End Sub
#End Region

#Region " Screen Control "
#Region " Initialization "

    Private Sub Display()

        Me.Left = modMain.fMain.Left + 100
        Me.Top = modMain.fMain.Top + 200

        Dim lo_Command As New OleDbCommand
        Dim lo_Read As OleDbDataReader

        ' ExecuteReader is called without opening the connection, so the shared company connection
        ' must already be open.
        lo_Command.Connection = modMain.go_Company.Connection

        lo_Command.CommandText = "SELECT DISTINCT Course FROM aEmEd ORDER BY Course"
        lo_Read = lo_Command.ExecuteReader
        Do Until lo_Read.Read = False
            Me.cboCourse.Items.Add(CStr(lo_Read("Course")))
        Loop
        lo_Read.Close()

        ' When mb_CanModify is False, each editing control and the OK button are disabled, leaving
        ' the form read-only.
        Me.lblEmployee.Enabled = Me.mb_CanModify
        Me.txtEmployee.Enabled = Me.mb_CanModify

        'The course name box
        Me.cboCourse.Text = Me.mo_EmEd.Course
        Me.lblCourse.Enabled = Me.mb_CanModify
        Me.cboCourse.Enabled = Me.mb_CanModify


        'Start date
        Me.dtpStart.Value = Me.mo_EmEd.DateStart
        Me.lblStart.Enabled = Me.mb_CanModify
        Me.dtpStart.Enabled = Me.mb_CanModify

        'complete date
        Me.dtpComplete.Value = Me.mo_EmEd.DateComplete
        Me.lblComplete.Enabled = Me.mb_CanModify
        Me.dtpComplete.Enabled = Me.mb_CanModify

        'expire check box
        Me.chkExpire.Checked = Me.mo_EmEd.DoesExpire
        Me.chkExpire.Enabled = Me.mb_CanModify

        'expire date
        Me.dtpExpire.Value = Me.mo_EmEd.DateExpire
        Me.chkStopPay.Checked = Me.mo_EmEd.StopPay

        ' The guards only turn off controls that are still enabled, so an expiry field disabled
        ' because expiry is off stays disabled even when editing is allowed.
        If Me.lblExpire.Enabled = True Then Me.lblExpire.Enabled = Me.mb_CanModify
        If Me.dtpExpire.Enabled = True Then Me.dtpExpire.Enabled = Me.mb_CanModify
        If Me.chkStopPay.Enabled = True Then Me.chkStopPay.Enabled = Me.mb_CanModify
        If Me.lblStopPay.Enabled = True Then Me.lblStopPay.Enabled = Me.mb_CanModify


        'Only show OK Button if yoou can modify
        Me.btnOK.Enabled = Me.mb_CanModify

    End Sub

#End Region

#Region " OK / Cancel Button Clicks "

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If Me.cboCourse.Text.Trim = "" Then
            erp.SetError(Me.cboCourse, "Blank Course Name")
            MessageBox.Show("The course name cannot be left blank.", "Blank Course Name", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' An expiring record still at the 1/1/1753 marker means no real date was picked; for
        ' example, ticking the box and leaving the picker at that value stops the save here.
        If Me.chkExpire.Checked And Me.dtpExpire.Value = #1/1/1753# Then
            erp.SetError(Me.dtpExpire, "No Expiration Date")
            MessageBox.Show("You need to specify an expiration date.", "No Expiration Date", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Values are copied only after both checks pass, so a rejected OK leaves the record
        ' unchanged.
        Me.mo_EmEd.Course = Me.cboCourse.Text
        Me.mo_EmEd.DateStart = Me.dtpStart.Value
        Me.mo_EmEd.DateComplete = Me.dtpComplete.Value
        Me.mo_EmEd.DoesExpire = Me.chkExpire.Checked
        Me.mo_EmEd.DateExpire = Me.dtpExpire.Value
        Me.mo_EmEd.StopPay = Me.chkStopPay.Checked

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub


#End Region

#Region " User Interface "

    Private Sub chkExpire_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkExpire.CheckedChanged

        Me.lblExpire.Enabled = Me.chkExpire.Checked
        Me.dtpExpire.Enabled = Me.chkExpire.Checked
        Me.chkStopPay.Enabled = Me.chkExpire.Checked
        Me.lblStopPay.Enabled = Me.chkExpire.Checked

        ' Unchecking resets the date to the no-expiry marker and clears stop pay, so no stale
        ' expiry data is saved with a non-expiring record.
        If Me.chkExpire.Checked = False Then
            Me.dtpExpire.Value = #1/1/1753#
            Me.chkStopPay.Checked = False
        End If

    End Sub

    Private Sub cboCourse_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCourse.TextChanged
        ' Any edit clears the blank-course error icon set by the OK check.
        erp.SetError(Me.cboCourse, "")
    End Sub

#End Region

#Region " Auto Tab "

    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtpComplete.KeyPress, dtpExpire.KeyPress, dtpStart.KeyPress, cboCourse.KeyPress, chkStopPay.KeyPress, chkExpire.KeyPress

        ' Chr(13) is Enter; when the user's setting is on it becomes a Tab to the next control,
        ' and Handled stops the Enter from being processed further.
        If e.KeyChar = Chr(13) And modMain.go_User.Setting_TabOnEnter = True Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If

    End Sub

#End Region

#Region " Autocapitalization "

    Private Sub cboCourse_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cboCourse.Validating

        If modMain.go_User.Setting_AutoCapitals = True Then
            ' Validating runs as focus leaves the box, so the capitalized text is what OK later
            ' saves.
            CType(sender, ComboBox).Text = Support.cGenB.ProperNoun(CType(sender, ComboBox).Text)
        End If

    End Sub

#End Region

#Region " Expire Date has been typed in "

    Private Sub dtpExpire_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpExpire.ValueChanged
        erp.SetError(Me.dtpExpire, "")
    End Sub

#End Region

#Region " HELP "
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        Me.ShowHelp()

    End Sub

    'Show Form-Level help when user presses F1
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the event handled stops default help processing, so only the form's own topic
        ' opens.
        hlpevent.Handled = True
        Me.ShowHelp()

    End Sub

    Private Sub ShowHelp()

        ' Opens the "EmEdMod" topic with the main form as owner, shared by the Help button and F1.
        Support.cGenB.ShowHelpTopic(modMain.fMain, "EmEdMod")

    End Sub
#End Region

#End Region '  End of Screen Control

End Class
