''' <summary>
''' Edits the W-2 settings of one employee, held in a clsEmW2 record that the constructor loads by
''' employee id. On Load the record's amounts are copied into text boxes as two-decimal strings, and
''' its override codes are shown as radio buttons. Editing is allowed only when the current user has
''' the EditEmDetail permission for the employee's group. On OK every control is parsed back into
''' the record, any amount that is not numeric is stored as 0, the record is saved and the dialog
''' returns OK. Cancel closes the dialog without writing anything. A checkbox grows the form to show
''' the sick pay adjustment panel or shrinks it to hide the panel.
''' </summary>
Public Class frmRpTx_FormW2_Setup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Record created in the constructor, read by Load, and changed and saved only by btnOK_Click.
    ''' </summary>
    Dim mo_EmW2 As clsEmW2

    ''' <summary>
    ''' These four flags are set only in the constructor, and Load uses each one to lock the
    ''' matching txtOther box. A True flag makes its box read-only but still shows the stored text.
    ''' </summary>
    Dim mb_IsHard0 As Boolean
    Dim mb_IsHard1 As Boolean
    Dim mb_IsHard2 As Boolean
    Dim mb_IsHard3 As Boolean

    ''' <summary>
    ''' The flags must be stored here because Load runs later, when the form is shown, and reads
    ''' them then.
    ''' </summary>
    Public Sub New(ByVal ai_IdEm As Integer, ByVal ab_IsHard0 As Boolean, ByVal ab_IsHard1 As Boolean, ByVal ab_IsHard2 As Boolean, ByVal ab_Ishard3 As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        mo_EmW2 = New clsEmW2(ai_IdEm)

        mb_IsHard0 = ab_IsHard0
        mb_IsHard1 = ab_IsHard1
        mb_IsHard2 = ab_IsHard2
        mb_IsHard3 = ab_Ishard3

    End Sub

    Private Sub frmRpTX_FormW2_Mod_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim lb_Yes As Boolean

        ' Starts in the collapsed layout (252). The form reaches the expanded layout only through
        ' chkAdjustments_CheckedChanged.
        Me.Height = 252
        grpAdjustments.Visible = False
        ' CBool turns the stored string into a Boolean, so the default "0" gives False. Assigning
        ' Checked raises CheckedChanged only when the box's state actually changes, and that
        ' handler then sets the height, panel visibility and caption.
        chkAdjustments.Checked = CBool(go_Company.GetSetting("Reports:Form W-2", "Sick Pay Adjustments", "0"))

        txtEmployee.Text = clsEm.GetName(mo_EmW2.IdEm, go_Company.NameFormat)
        txtAllocatedTips.Text = Format(mo_EmW2.AllocatedTips, "0.00")
        txtNonQualPlans.Text = Format(mo_EmW2.NonQualPlans, "0.00")

        ' Code 0 selects "check" and 1 selects "don't check". Any other value, such as the 2 that
        ' btnOK writes, selects Default.
        Select Case mo_EmW2.OverrideRetirement
            Case 0
                rdoRetirementCheck.Checked = True
            Case 1
                rdoRetirementDontCheck.Checked = True
            Case Else
                rdoRetirementDefault.Checked = True
        End Select

        Select Case mo_EmW2.OverrideSickPay
            Case 0
                rdoSickPayCheck.Checked = True
            Case 1
                rdoSickPayDontCheck.Checked = True
            Case Else
                rdoSickPayDefault.Checked = True
        End Select

        ' The permission is checked against the employee's group. When it is denied, every editing
        ' area and OK are disabled, which leaves Cancel as the only way to close the dialog.
        lb_Yes = clsCMain.IsPermissionGranted(go_Permissions, clsEm.GetGroup(mo_EmW2.IdEm), _
                                             RenbeTix.Support.cEnumB.UserPermission.EditEmDetail)

        lblAllocatedTips.Enabled = lb_Yes
        txtAllocatedTips.Enabled = lb_Yes
        lblNonQualPlans.Enabled = lb_Yes
        txtNonQualPlans.Enabled = lb_Yes
        grpOverrides.Enabled = lb_Yes
        grpOther.Enabled = lb_Yes
        grpAdjustments.Enabled = lb_Yes
        btnOK.Enabled = lb_Yes

        ' Each box's enabled state follows its constructor flag, and its stored text is loaded
        ' either way. btnOK writes the text back, so a locked box saves the value it was loaded
        ' with.
        txtOther0.Enabled = Not mb_IsHard0
        txtOther0.Text = mo_EmW2.Other0
        txtOther1.Enabled = Not mb_IsHard1
        txtOther1.Text = mo_EmW2.Other1
        txtOther2.Enabled = Not mb_IsHard2
        txtOther2.Text = mo_EmW2.Other2
        txtOther3.Enabled = Not mb_IsHard3
        txtOther3.Text = mo_EmW2.Other3

        ' The sick pay boxes are filled even while their panel is hidden. OK therefore saves these
        ' loaded values unchanged when the user never opens the panel. For example, 12.5 is shown
        ' as "12.50".
        txtSickFedWages.Text = Format(mo_EmW2.SickFedWages, "0.00")
        txtSickFedTax.Text = Format(mo_EmW2.SickFedTax, "0.00")
        txtSickSSWages.Text = Format(mo_EmW2.SickSSWages, "0.00")
        txtSickSSTax.Text = Format(mo_EmW2.SickSSTax, "0.00")
        txtSickMedWages.Text = Format(mo_EmW2.SickMedWages, "0.00")
        txtSickMedTax.Text = Format(mo_EmW2.SickMedTax, "0.00")
        txtSickStateWages0.Text = Format(mo_EmW2.SickStateWages0, "0.00")
        txtSickStateTax0.Text = Format(mo_EmW2.SickStateTax0, "0.00")
        txtSickLocalWages0.Text = Format(mo_EmW2.SickLocalWages0, "0.00")
        txtSickLocalTax0.Text = Format(mo_EmW2.SickLocalTax0, "0.00")
        txtSickStateWages1.Text = Format(mo_EmW2.SickStateWages1, "0.00")
        txtSickStateTax1.Text = Format(mo_EmW2.SickStateTax1, "0.00")
        txtSickLocalWages1.Text = Format(mo_EmW2.SickLocalWages1, "0.00")
        txtSickLocalTax1.Text = Format(mo_EmW2.SickLocalTax1, "0.00")

    End Sub

    ''' <summary>
    ''' Checked gives the expanded height of 512, shows the panel and sets a "&lt;&lt;" caption.
    ''' Unchecked gives 252, hides the panel and sets "&gt;&gt;". Only the form's layout changes
    ''' here.
    ''' </summary>
    Private Sub chkAdjustments_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAdjustments.CheckedChanged
        If chkAdjustments.Checked Then
            Me.Height = 512
            grpAdjustments.Visible = True
            chkAdjustments.Text = "Sick Pay <<"
        Else
            Me.Height = 252
            grpAdjustments.Visible = False
            chkAdjustments.Text = "Sick Pay >>"
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Setting DialogResult before Close lets the caller tell a cancel from a save. mo_EmW2 is
        ' left unsaved.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Every amount follows the same pattern: IsNumeric first, then CDec, and anything that
        ' fails the check becomes 0. For example, "abc" or an empty box stores 0, while "7.5"
        ' stores 7.5.
        If IsNumeric(txtAllocatedTips.Text) Then
            mo_EmW2.AllocatedTips = CDec(txtAllocatedTips.Text)
        Else
            mo_EmW2.AllocatedTips = 0
        End If

        If IsNumeric(txtNonQualPlans.Text) Then
            mo_EmW2.NonQualPlans = CDec(txtNonQualPlans.Text)
        Else
            mo_EmW2.NonQualPlans = 0
        End If

        ' This is the reverse of Load's mapping. "Check" gives 0, "don't check" gives 1 and
        ' Default gives 2.
        If rdoRetirementCheck.Checked Then
            mo_EmW2.OverrideRetirement = 0
        ElseIf rdoRetirementDontCheck.Checked Then
            mo_EmW2.OverrideRetirement = 1
        Else
            mo_EmW2.OverrideRetirement = 2
        End If
        If rdoSickPayCheck.Checked Then
            mo_EmW2.OverrideSickPay = 0
        ElseIf rdoSickPayDontCheck.Checked Then
            mo_EmW2.OverrideSickPay = 1
        Else
            mo_EmW2.OverrideSickPay = 2
        End If

        ' These are free text and are copied without validation, including from locked boxes.
        mo_EmW2.Other0 = txtOther0.Text
        mo_EmW2.Other1 = txtOther1.Text
        mo_EmW2.Other2 = txtOther2.Text
        mo_EmW2.Other3 = txtOther3.Text

        If IsNumeric(txtSickFedWages.Text) Then
            mo_EmW2.SickFedWages = CDec(txtSickFedWages.Text)
        Else
            mo_EmW2.SickFedWages = 0
        End If
        If IsNumeric(txtSickFedTax.Text) Then
            mo_EmW2.SickFedTax = CDec(txtSickFedTax.Text)
        Else
            mo_EmW2.SickFedTax = 0
        End If
        If IsNumeric(txtSickSSWages.Text) Then
            mo_EmW2.SickSSWages = CDec(txtSickSSWages.Text)
        Else
            mo_EmW2.SickSSWages = 0
        End If
        If IsNumeric(txtSickSSTax.Text) Then
            mo_EmW2.SickSSTax = CDec(txtSickSSTax.Text)
        Else
            mo_EmW2.SickSSTax = 0
        End If
        If IsNumeric(txtSickMedWages.Text) Then
            mo_EmW2.SickMedWages = CDec(txtSickMedWages.Text)
        Else
            mo_EmW2.SickMedWages = 0
        End If
        If IsNumeric(txtSickMedTax.Text) Then
            mo_EmW2.SickMedTax = CDec(txtSickMedTax.Text)
        Else
            mo_EmW2.SickMedTax = 0
        End If
        If IsNumeric(txtSickStateWages0.Text) Then
            mo_EmW2.SickStateWages0 = CDec(txtSickStateWages0.Text)
        Else
            mo_EmW2.SickStateWages0 = 0
        End If
        If IsNumeric(txtSickStateTax0.Text) Then
            mo_EmW2.SickStateTax0 = CDec(txtSickStateTax0.Text)
        Else
            mo_EmW2.SickStateTax0 = 0
        End If
        If IsNumeric(txtSickLocalWages0.Text) Then
            mo_EmW2.SickLocalWages0 = CDec(txtSickLocalWages0.Text)
        Else
            mo_EmW2.SickLocalWages0 = 0
        End If
        If IsNumeric(txtSickLocalTax0.Text) Then
            mo_EmW2.SickLocalTax0 = CDec(txtSickLocalTax0.Text)
        Else
            mo_EmW2.SickLocalTax0 = 0
        End If
        If IsNumeric(txtSickStateWages1.Text) Then
            mo_EmW2.SickStateWages1 = CDec(txtSickStateWages1.Text)
        Else
            mo_EmW2.SickStateWages1 = 0
        End If
        If IsNumeric(txtSickStateTax1.Text) Then
            mo_EmW2.SickStateTax1 = CDec(txtSickStateTax1.Text)
        Else
            mo_EmW2.SickStateTax1 = 0
        End If
        If IsNumeric(txtSickLocalWages1.Text) Then
            mo_EmW2.SickLocalWages1 = CDec(txtSickLocalWages1.Text)
        Else
            mo_EmW2.SickLocalWages1 = 0
        End If
        If IsNumeric(txtSickLocalTax1.Text) Then
            mo_EmW2.SickLocalTax1 = CDec(txtSickLocalTax1.Text)
        Else
            mo_EmW2.SickLocalTax1 = 0
        End If

        ' Save runs only after every field has been assigned. DialogResult.OK is set afterward, so
        ' the caller sees OK only if Save returns normally.
        mo_EmW2.Save()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' This one handler serves the text boxes and radio buttons. When the user setting is on, Enter
    ''' (character 13) moves focus to the next control.
    ''' </summary>
    Private Sub Control_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles txtSickLocalTax0.KeyPress, txtSickLocalWages0.KeyPress, txtSickStateTax0.KeyPress, txtSickStateWages0.KeyPress, _
    txtSickMedTax.KeyPress, txtSickMedWages.KeyPress, txtSickSSTax.KeyPress, txtSickSSWages.KeyPress, txtSickFedTax.KeyPress, _
    txtSickFedWages.KeyPress, txtOther3.KeyPress, txtOther2.KeyPress, txtOther1.KeyPress, txtOther0.KeyPress, _
    rdoSickPayDontCheck.KeyPress, rdoSickPayDefault.KeyPress, rdoSickPayCheck.KeyPress, rdoRetirementDontCheck.KeyPress, _
    rdoRetirementDefault.KeyPress, rdoRetirementCheck.KeyPress, _
    txtSickStateTax1.KeyPress, txtSickStateWages1.KeyPress, txtSickLocalTax1.KeyPress, txtSickLocalWages1.KeyPress, _
    txtAllocatedTips.KeyPress, txtNonQualPlans.KeyPress

        'TabOnEnter
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            ' Marking the key as handled stops Enter from reaching the control itself.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' When focus leaves an amount box, its text is rewritten in the same "0.00" form Load uses.
    ''' For example, "7" becomes "7.00" and "x" becomes "0.00". The event is never cancelled, so
    ''' focus always moves on. The Other boxes are not listed here because they hold free text.
    ''' </summary>
    Private Sub txtControll_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles txtSickLocalTax0.Validating, txtSickLocalWages0.Validating, txtSickStateTax0.Validating, txtSickStateWages0.Validating, _
    txtSickMedTax.Validating, txtSickMedWages.Validating, txtSickSSTax.Validating, txtSickSSWages.Validating, txtSickFedTax.Validating, _
    txtSickFedWages.Validating, _
    txtSickStateTax1.Validating, txtSickStateWages1.Validating, txtSickLocalTax1.Validating, txtSickLocalWages1.Validating, _
    txtAllocatedTips.Validating, txtNonQualPlans.Validating
        Dim lo_Ctl As TextBox

        lo_Ctl = CType(sender, TextBox)
        If IsNumeric(lo_Ctl.Text) Then
            lo_Ctl.Text = Format(CDec(lo_Ctl.Text), "0.00")
        Else
            lo_Ctl.Text = "0.00"
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the F1 request as handled stops further help processing, so ShowHelp opens the
        ' only topic.
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    ''' <summary>
    ''' The help button and F1 both come here and open the same topic, with fMain passed in.
    ''' </summary>
    Private Sub ShowHelp()
        RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "RpTX_FormW2_Setup")
    End Sub

End Class
