' Shows one employee's leave settings held in a clsEmLv, lets the user edit them, and can copy
' chosen values to every other employee record that shares the same IdCoLv. The constructor stores
' the object and the modify flag, then Display fills the controls from the object and disables
' them when editing is not allowed. On OK, the control values are written back into that same
' object, the anniversary date is checked, and, if "all" is chosen, each matching record is
' loaded, changed and saved. This form never calls Save on the edited object itself; the caller
' only receives DialogResult.OK.
Imports RenbeTix.Code
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Public Class frmEmLvMod

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Both fields must be set before Display runs, because Display reads them and also raises
    ''' TextChanged events that read mb_CanModify.
    ''' </summary>
    Friend Sub New(ByVal as_EmName As String, ByVal ao_EmLv As clsEmLv, ByVal ab_CanModify As Boolean)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mb_CanModify = ab_CanModify

        mo_EmLv = ao_EmLv

        txtEmployee.Text = as_EmName

        Display()
    End Sub

#End Region

    ''' <summary>
    ''' The height of 284 matches the collapsed size used when chkAdvanced is unchecked. Because the
    ''' form is placed relative to the main form, it opens offset from it.
    ''' </summary>
    Private Sub Display()
        'sizing and placement
        Top = modMain.fMain.Top + 100
        Left = modMain.fMain.Left + 50
        Size = New Size(436, 284)


        txtTitle.Text = mo_EmLv.Title


        ' The calculation type sets the wording of the amount caption and the copy checkbox. None
        ' disables amount entry. Only AnniversaryDate shows the date picker and the option to copy
        ' the date.
        Select Case mo_EmLv.Calculation
            Case LvEarnCalculation.None
                txtAccrue.Text = "Not Accrued"
                lblAmount.Text = "Amount:"
                lblAmount.Enabled = False
                txtAmount.Enabled = False
                chkAccrueDate.Visible = False

                lblOn.Visible = False
                dtp.Visible = False

            Case LvEarnCalculation.PayPeriod
                txtAccrue.Text = "By Pay Period"
                lblAmount.Text = "Earned Per Period:"
                chkEarn.Text = "Apply amount per period to all employees."
                chkAccrueDate.Visible = False

                lblOn.Visible = False
                dtp.Visible = False

            Case LvEarnCalculation.HoursWorked
                txtAccrue.Text = "By Hours Worked"
                lblAmount.Text = "Earned Per Hour:"
                chkEarn.Text = "Apply amount per hour to all employees."
                chkAccrueDate.Visible = False

                lblOn.Visible = False
                dtp.Visible = False

            Case LvEarnCalculation.Percentage
                txtAccrue.Text = "As a Percentage of Income"
                lblAmount.Text = "Percentage:"
                chkEarn.Text = "Apply percentage to all employees."
                chkAccrueDate.Visible = False

                lblOn.Visible = False
                dtp.Visible = False

            Case LvEarnCalculation.AnniversaryDate
                txtAccrue.Text = "On Anniversary Date"
                lblAmount.Text = "Increase By:"
                chkEarn.Text = "Apply amount of increase to all employees."
                chkAccrueDate.Visible = True

                dtp.Value = mo_EmLv.AccrueDate
                lblOn.Visible = True
                dtp.Visible = True

        End Select


        ' Magnitudes below 0.000001 are set to exactly zero in the object itself, not only on
        ' screen. The format shows two to six decimals, e.g. 1.5 gives "1.50" and 0.1234567 gives
        ' "0.123457".
        If Math.Abs(mo_EmLv.BeginningBalance) < 0.000001D Then mo_EmLv.BeginningBalance = 0
        txtBeginningBalance.Text = Format(mo_EmLv.BeginningBalance, "0.00####")

        If Math.Abs(mo_EmLv.Rate) < 0.000001D Then mo_EmLv.Rate = 0
        txtAmount.Text = Format(mo_EmLv.Rate, "0.00####")

        ' An active record shows the Active box only to tech support. An inactive record always
        ' shows it, still unchecked.
        If mo_EmLv.Status = Status.Active Then
            chkActive.Checked = True
            chkActive.Visible = modMain.go_Program.TechSupport
        Else
            chkActive.Checked = False
            chkActive.Visible = True
        End If


        ' -1 means no limit and is shown as "Unlimited". btnOK turns that text back into -1.
        If mo_EmLv.MaxBalance = -1 Then
            txtMaxBalance.Text = "Unlimited"
        Else
            If Math.Abs(mo_EmLv.MaxBalance) < 0.000001D Then mo_EmLv.MaxBalance = 0
            txtMaxBalance.Text = Format(mo_EmLv.MaxBalance, "0.00####")
        End If


        If mo_EmLv.MaxCarryOver = -1 Then
            txtMaxCarryOver.Text = "Unlimited"
        Else
            If Math.Abs(mo_EmLv.MaxCarryOver) < 0.000001D Then mo_EmLv.MaxCarryOver = 0
            txtMaxCarryOver.Text = Format(mo_EmLv.MaxCarryOver, "0.00####")
        End If


        ' NumericUpDown throws if the stored adjustment lies outside the control's Minimum and
        ' Maximum.
        nud.Value = mo_EmLv.UseOrLoseAdjustment

        'enabled property control
        lblEmployee.Enabled = mb_CanModify
        txtEmployee.Enabled = mb_CanModify

        lblTitle.Enabled = mb_CanModify
        txtTitle.Enabled = mb_CanModify

        lblAccrue.Enabled = mb_CanModify
        txtAccrue.Enabled = mb_CanModify

        lblBeginningBalance.Enabled = mb_CanModify
        ' AND-ing with the current state keeps any earlier disablement, such as txtAmount under
        ' LvEarnCalculation.None, so read-only mode cannot turn it back on.
        txtBeginningBalance.Enabled = txtBeginningBalance.Enabled And mb_CanModify

        lblAmount.Enabled = mb_CanModify
        txtAmount.Enabled = txtAmount.Enabled And mb_CanModify

        lblMaxBalance.Enabled = mb_CanModify
        txtMaxBalance.Enabled = txtMaxBalance.Enabled And mb_CanModify

        lblMaxCarryOver.Enabled = mb_CanModify
        txtMaxCarryOver.Enabled = txtMaxCarryOver.Enabled And mb_CanModify

        grpAdvanced.Enabled = mb_CanModify

        btnOK.Enabled = mb_CanModify

        lblOn.Enabled = mb_CanModify
        dtp.Enabled = mb_CanModify

    End Sub


    ''' <summary>
    ''' Both are set once in the constructor. mo_EmLv is the caller's object and is changed in
    ''' place.
    ''' </summary>
    Private mb_CanModify As Boolean
    Private mo_EmLv As clsEmLv


    'control events

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim loDataAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim loTable As DataTable
        Dim lo_EmLv As clsEmLv
        Dim loRow As DataRow

        ' Fields are written into mo_EmLv one by one, so if the date check below exits, the
        ' earlier values have already been changed while the form stays open.
        If chkActive.Checked Then
            mo_EmLv.Status = Status.Active
        Else
            mo_EmLv.Status = Status.Inactive
        End If

        ' Non-numeric text becomes 0. The conversion follows the current culture's number format.
        If IsNumeric(txtBeginningBalance.Text) Then
            mo_EmLv.BeginningBalance = CType(txtBeginningBalance.Text, Decimal)
        Else
            mo_EmLv.BeginningBalance = 0
        End If

        If IsNumeric(txtAmount.Text) Then
            mo_EmLv.Rate = CType(txtAmount.Text, Decimal)
        Else
            mo_EmLv.Rate = 0
        End If

        ' Blank, "None", "Unlimited" or any other non-numeric text all become -1 (unlimited). For
        ' example, "abc" gives -1 and "40" gives 40.
        If txtMaxBalance.Text.ToUpper.Trim = "NONE" Or txtMaxBalance.Text.ToUpper.Trim = "UNLIMITED" Or Not IsNumeric(txtMaxBalance.Text) Then
            mo_EmLv.MaxBalance = -1
        Else
            mo_EmLv.MaxBalance = CType(txtMaxBalance.Text, Decimal)
        End If

        If txtMaxCarryOver.Text.ToUpper.Trim = "NONE" Or txtMaxCarryOver.Text.ToUpper.Trim = "UNLIMITED" Or Not IsNumeric(txtMaxCarryOver.Text) Then
            mo_EmLv.MaxCarryOver = -1
        Else
            mo_EmLv.MaxCarryOver = CType(txtMaxCarryOver.Text, Decimal)
        End If

        mo_EmLv.UseOrLoseAdjustment = CType(nud.Value, Int32)

        ' 1753-01-01 serves as the "no date" value. It blocks OK only when the rate is non-zero,
        ' so a zero increase may keep that date.
        If mo_EmLv.Calculation = LvEarnCalculation.AnniversaryDate Then
            If dtp.Value = (New Date(1753, 1, 1)) And mo_EmLv.Rate <> 0 Then
                MessageBox.Show("You must assign a date when the leave balance will be increased.", "No Date", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                dtp.Focus()
                Exit Sub
            Else
                mo_EmLv.AccrueDate = CType(dtp.Value, Date)
            End If
        End If


        'apply to all employees
        If rdoAll.Checked Then

            ' The "all" branch touches only other employees' rows for this same company leave,
            ' because the query excludes the current IdEm.
            Cursor.Current = Cursors.WaitCursor

            'build the SQL statement
            Dim ls_Sql As String = "SELECT Id FROM aEmLv WHERE IdCoLv = " & mo_EmLv.IdCoLv & " AND IdEm <> " & mo_EmLv.IdEm

            'create the data adapter & change its select command to our command & add the data to the table
            loDataAdapter = New System.Data.OleDb.OleDbDataAdapter()
            ' The IDs are concatenated into the SQL as numbers, and the rows are read through the
            ' company connection into a fresh DataTable.
            loDataAdapter.SelectCommand = New System.Data.OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
            loTable = New DataTable
            loDataAdapter.Fill(loTable)

            'loop through the rows
            For Each loRow In loTable.Rows

                'create clsEmLv for ID
                lo_EmLv = New clsEmLv(CType(loRow.Item("Id"), Integer))

                ' Each record is loaded by its Id, and only the fields whose copy checkbox is
                ' ticked overwrite its own values.
                If chkBeginningBalance.Checked Then
                    lo_EmLv.BeginningBalance = mo_EmLv.BeginningBalance
                End If

                If chkEarn.Checked Then
                    lo_EmLv.Rate = mo_EmLv.Rate
                End If

                If chkMaxBalance.Checked Then
                    lo_EmLv.MaxBalance = mo_EmLv.MaxBalance
                End If

                ' Copying carry-over also copies the use-or-lose adjustment, since the two are
                ' edited together.
                If chkMaxCarryOver.Checked Then
                    lo_EmLv.MaxCarryOver = mo_EmLv.MaxCarryOver
                    lo_EmLv.UseOrLoseAdjustment = mo_EmLv.UseOrLoseAdjustment
                End If

                If chkAccrueDate.Checked Then
                    lo_EmLv.AccrueDate = mo_EmLv.AccrueDate
                End If

                ' Each record is saved on its own, so a failure partway leaves the earlier ones
                ' already saved.
                lo_EmLv.Save()

            Next

        End If

        ' This reset runs even when the wait cursor was never set, which is harmless.
        Cursor.Current = Cursors.Default

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Expanding the form to height 456 reveals the advanced group and the adjustment spinner.
    ''' Collapsing it restores the 284 height used by Display.
    ''' </summary>
    Private Sub chkAdvanced_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAdvanced.CheckedChanged
        If chkAdvanced.Checked Then
            grpAdvanced.Visible = True
            lblAdjust.Visible = True
            nud.Visible = True
            chkAdvanced.Text = "Advanced <<"
            Size = New Size(436, 456)
        Else
            grpAdvanced.Visible = False
            lblAdjust.Visible = False
            nud.Visible = False
            chkAdvanced.Text = "Advanced >>"
            Size = New Size(436, 284)
        End If

    End Sub

    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
      nud.KeyPress, txtAmount.KeyPress, txtBeginningBalance.KeyPress, txtMaxBalance.KeyPress, txtMaxCarryOver.KeyPress, _
      dtp.KeyPress, chkAccrueDate.KeyPress, chkEarn.KeyPress, chkMaxBalance.KeyPress, chkMaxCarryOver.KeyPress, rdoAll.KeyPress, _
      rdoOne.KeyPress, chkActive.KeyPress, chkBeginningBalance.KeyPress

        ' Keys.Enter equals 13, the carriage-return character. When the user's setting is on,
        ' Enter moves focus like Tab, and Handled stops the control from also acting on the key.
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And modMain.go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The copy-field checkboxes only matter when applying to all, so they are enabled only then.
    ''' </summary>
    Private Sub rdoAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoAll.CheckedChanged
        chkBeginningBalance.Enabled = rdoAll.Checked
        chkEarn.Enabled = rdoAll.Checked
        chkMaxBalance.Enabled = rdoAll.Checked
        chkMaxCarryOver.Enabled = rdoAll.Checked
        chkAccrueDate.Enabled = rdoAll.Checked
    End Sub

    ''' <summary>
    ''' The adjustment only applies to a numeric carry-over limit, so "Unlimited" disables it.
    ''' Setting the text in Display also fires this handler.
    ''' </summary>
    Private Sub txtMaxCarryOver_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMaxCarryOver.TextChanged
        If IsNumeric(txtMaxCarryOver.Text) Then
            lblAdjust.Enabled = mb_CanModify
            nud.Enabled = mb_CanModify
        Else
            lblAdjust.Enabled = False
            nud.Enabled = False
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Marking the event handled stops the default help handling, so only the topic below opens.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    ''' <summary>
    ''' "EmLvMod" is the help topic key, shown over the main form.
    ''' </summary>
    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(modMain.fMain, "EmLvMod")
    End Sub
End Class
