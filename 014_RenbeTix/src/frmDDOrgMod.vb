' Shows a record object in text boxes, lets the user edit and check it, and saves it when OK is
' pressed. The constructor stores the object and calls Display, which copies each property into
' its box. Validating handlers tidy the name boxes and check the routing numbers and the FEIN on
' leave, marking bad boxes with erp. OK copies the boxes back, converts SId and Status and calls
' Save. Advanced opens frmDDOrgModAdv and writes the option and header settings straight onto the
' object, which changes both the FEIN label and whether the FEIN is checked.
#Region " Imports "

Imports System.ComponentModel
Imports RenbeTix.Support

#End Region

Public Class frmDDOrgMod

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Set once in the constructor, read by Display and the FEIN check, and written by btnOK_Click
    ''' and btnAdvanced_Click.
    ''' </summary>
    Private mo_DDOrg As clsDDOrg
    ''' <summary>
    ''' Marks the ACH and FEIN boxes that failed their checks; Control_KeyPress clears these marks.
    ''' </summary>
    Private WithEvents erp As New System.Windows.Forms.ErrorProvider

    Public Sub New(ByVal ao_DDOrg As clsDDOrg, _
                   ByVal ao_Location As Point)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mo_DDOrg = ao_DDOrg
        ' The form opens just above and left of the given point, so a point of (300, 200) gives
        ' Left 250 and Top 180.
        Top = ao_Location.Y - 20
        Left = ao_Location.X - 50
        ' This must follow the mo_DDOrg assignment, since Display reads every field from it.
        Display()
    End Sub

#End Region

#Region " Display "

    Private Sub Display()

        txtOriginatorName.Text = mo_DDOrg.OriginatorName
        txtOriginatorACH.Text = mo_DDOrg.OriginatorACH
        txtOriginatorFEIN.Text = mo_DDOrg.OriginatorFEIN
        ' The FEIN label depends on OriginatorOption, so it is set with the originator fields.
        SetOptionLabel()

        txtDestinationName.Text = mo_DDOrg.DestinationName
        txtDestinationACH.Text = mo_DDOrg.DestinationACH

        ' Id is displayed only; btnOK_Click never copies it back to the object.
        txtId.Text = mo_DDOrg.Id
        txtSId.Text = mo_DDOrg.SId
        txtStatus.Text = mo_DDOrg.Status

        'Check if TECH SUPPORT
        grpTech.Visible = go_Program.TechSupport

        txtOriginatorName.Focus()

    End Sub

#End Region

#Region " btnOK_Click "

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        mo_DDOrg.OriginatorName = txtOriginatorName.Text
        mo_DDOrg.OriginatorACH = txtOriginatorACH.Text
        mo_DDOrg.OriginatorFEIN = txtOriginatorFEIN.Text
        mo_DDOrg.DestinationName = txtDestinationName.Text
        mo_DDOrg.DestinationACH = txtDestinationACH.Text

        ' CInt raises an exception on empty or non-numeric text, so SId and Status must hold whole
        ' numbers or the handler stops before Save.
        mo_DDOrg.SId = CInt(txtSId.Text)
        mo_DDOrg.Status = CInt(txtStatus.Text)

        ' Save runs before DialogResult is set, so if Save throws, the form stays open.
        mo_DDOrg.Save(go_Program.Connection)

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

#End Region

#Region " btnCancel_Click "

    ''' <summary>
    ''' Only the text boxes are dropped here; changes already made through the Advanced dialog stay
    ''' on the object.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region " Standard Events "

    Private Sub Control_KeyPress(ByVal sender As Object, _
                                 ByVal e As KeyPressEventArgs) _
                             Handles txtOriginatorName.KeyPress, _
                                     txtDestinationName.KeyPress, _
                                     txtDestinationACH.KeyPress, _
                                     txtOriginatorACH.KeyPress, _
                                     txtOriginatorFEIN.KeyPress

        'Clear errors
        erp.SetError(txtOriginatorACH, "")
        ' Any key in any of the five boxes clears all three error marks, not just the one for the
        ' box being typed in.
        erp.SetError(txtDestinationACH, "")
        erp.SetError(txtOriginatorFEIN, "")

        'If tab on enter get next control
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then
            ' Character 13 is Enter; sending Tab moves focus to the next control, and Handled
            ' stops the Enter key from being processed further.
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If

    End Sub

#End Region

#Region " Validating "

    Private Sub txtOriginatorName_Validating(ByVal sender As Object, _
                                             ByVal e As CancelEventArgs) _
                                         Handles txtOriginatorName.Validating

        ' ProperNoun runs only when the user's AutoCapitals setting is on, and only as the box
        ' loses focus.
        If go_User.Setting_AutoCapitals Then txtOriginatorName.Text = cGenB.ProperNoun(txtOriginatorName.Text)

    End Sub

    Private Sub txtDestinationName_Validating(ByVal sender As Object, _
                                              ByVal e As CancelEventArgs) _
                                          Handles txtDestinationName.Validating

        If go_User.Setting_AutoCapitals Then txtDestinationName.Text = cGenB.ProperNoun(txtDestinationName.Text)

    End Sub

    Private Sub txtOriginatorACH_Validating(ByVal sender As Object, _
                                            ByVal e As CancelEventArgs) _
                                        Handles txtOriginatorACH.Validating

        ' Setting e.Cancel keeps focus in the box, so the user cannot leave it until the routing
        ' number passes.
        If cGen.IsValid(txtOriginatorACH.Text, cEnum.ValidateDataType.e_RoutingTransitNo, True) = False Then
            e.Cancel = True
            erp.SetError(txtOriginatorACH, "Invalid Bank Routing Number")
            MessageBox.Show("The originator's bank routing number is not valid.", _
                            "Invalid Bank Routing Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub txtDestinationACH_Validating(ByVal sender As Object, _
                                             ByVal e As CancelEventArgs) _
                                         Handles txtDestinationACH.Validating

        If cGen.IsValid(txtDestinationACH.Text, cEnum.ValidateDataType.e_RoutingTransitNo, True) = False Then
            e.Cancel = True
            erp.SetError(txtDestinationACH, "Invalid Bank Routing Number")
            MessageBox.Show("The destinations's bank routing number is not valid.", _
                            "Invalid Bank Routing Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub txtOriginatorFEIN_Validating(ByVal sender As Object, _
                                                ByVal e As CancelEventArgs) _
                                            Handles txtOriginatorFEIN.Validating

        ' Under the Right9 option the box holds a company ID, so it is neither formatted nor
        ' checked as an EIN here.
        If mo_DDOrg.OriginatorOption <> cEnumB.DDOriginatorOption.e_Right9 Then

            ' The text is reformatted before the check, so IsValid sees the formatted value and
            ' the user sees it too.
            txtOriginatorFEIN.Text = cGen.FormatString(txtOriginatorFEIN.Text, cEnum.ValidateDataType.e_EIN, False)

            If cGen.IsValid(txtOriginatorFEIN.Text, cEnum.ValidateDataType.e_EIN, True) = False Then
                e.Cancel = True
                erp.SetError(txtOriginatorFEIN, "Invalid Federal Employer Identification Number")
                MessageBox.Show("The originator's federal employer identification number is invalid", _
                                "Invalid Federal Employer Identification Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

    End Sub

#End Region

#Region " btnAdvanced_Click "

    Private Sub btnAdvanced_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click

        Dim lo_Adv As New frmDDOrgModAdv
        Dim le_DDOriginatorOption As cEnumB.DDOriginatorOption

        'Position right before showing.
        lo_Adv.Top = Me.Top + 80
        ' The advanced dialog opens 80 pixels right of and below this form.
        lo_Adv.Left = Me.Left + 80

        'Set values in the form into pieces.
        Select Case mo_DDOrg.OriginatorOption
            ' The radio button matching the current option is checked before the dialog is shown.
            Case cEnumB.DDOriginatorOption.e_ACH
                lo_Adv.rdoACH.Checked = True
            Case cEnumB.DDOriginatorOption.e_FEIN_LeftSpace
                lo_Adv.rdoFEIN_LeftSpace.Checked = True
            Case cEnumB.DDOriginatorOption.e_FEIN_Right1
                lo_Adv.rdoFEIN_Right1.Checked = True
            Case cEnumB.DDOriginatorOption.e_FEIN_RightSpace
                lo_Adv.rdoFEIN_RightSpace.Checked = True
            Case cEnumB.DDOriginatorOption.e_Right9
                lo_Adv.rdoFEIN_Right9.Checked = True
        End Select

        lo_Adv.chkUseHeader.Checked = mo_DDOrg.UseHeaderFile
        lo_Adv.txtHeaderFileSpec.Text = mo_DDOrg.HeaderFileSpec

        'Save the current option
        le_DDOriginatorOption = mo_DDOrg.OriginatorOption

        ' Settings are copied back only when the advanced dialog returns OK; otherwise the object
        ' is unchanged.
        If lo_Adv.ShowDialog = DialogResult.OK Then

            'put values back in object.
            mo_DDOrg.UseHeaderFile = lo_Adv.chkUseHeader.Checked
            mo_DDOrg.HeaderFileSpec = lo_Adv.txtHeaderFileSpec.Text

            If lo_Adv.rdoACH.Checked Then
                mo_DDOrg.OriginatorOption = cEnumB.DDOriginatorOption.e_ACH
            ElseIf lo_Adv.rdoFEIN_LeftSpace.Checked Then
                mo_DDOrg.OriginatorOption = cEnumB.DDOriginatorOption.e_FEIN_LeftSpace
            ElseIf lo_Adv.rdoFEIN_Right1.Checked Then
                mo_DDOrg.OriginatorOption = cEnumB.DDOriginatorOption.e_FEIN_Right1
            ElseIf lo_Adv.rdoFEIN_RightSpace.Checked Then
                mo_DDOrg.OriginatorOption = cEnumB.DDOriginatorOption.e_FEIN_RightSpace
            Else
                ' Right9 is also the fallback when none of the four earlier radio buttons is
                ' checked.
                mo_DDOrg.OriginatorOption = cEnumB.DDOriginatorOption.e_Right9
                'Check if federal ein too large only if changed to 9 digit option
                If txtOriginatorFEIN.Text.Length > 9 Then
                    ' Unlike the Validating handlers, this only warns and moves focus; for
                    ' example, a 10-character value such as "12-3456789" is flagged, but nothing
                    ' is cancelled.
                    erp.SetError(txtOriginatorFEIN, "Invalid ID Number")
                    txtOriginatorFEIN.Focus()
                    MessageBox.Show("The originator's ID number is too long.  It cannot be more than 9 characters.", _
                                    "Invalid ID Number", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If

            ' The label is refreshed because the option may have moved into or out of Right9.
            SetOptionLabel()

            'Check if option changed - if so jump to employee id field for expansion capabilities.
            If mo_DDOrg.OriginatorOption <> le_DDOriginatorOption Then
                ' Moving focus to the FEIN box means its Validating handler runs under the new
                ' option when the user leaves it.
                txtOriginatorFEIN.Focus()
            End If

        End If

        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' its values have been read.
        lo_Adv.Dispose()

    End Sub

#End Region

#Region " SetOptionLabel "

    Private Sub SetOptionLabel()
        If mo_DDOrg.OriginatorOption = cEnumB.DDOriginatorOption.e_Right9 Then
            'The right 9 option uses a company ID.
            lblOriginatorFEIN.Text = "Company ID:"

        Else
            lblOriginatorFEIN.Text = "Federal EIN:"
        End If

    End Sub

#End Region

#Region " Help "

    Private Sub btnHelp_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                          Handles btnHelp.Click

        ShowHelp()

    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, _
                                  ByVal hlpevent As HelpEventArgs) _
                              Handles Me.HelpRequested

        ' Marking the event handled stops the default help handling from also running.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        ' Both the Help button and the form's help request end up here and open the same
        ' "DDOriginator" topic.
        cGenB.ShowHelpTopic(fMain, "DDOriginator")

    End Sub

#End Region

End Class
