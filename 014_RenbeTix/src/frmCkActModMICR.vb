Option Strict Off
Option Explicit On
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumR
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cGenB
Partial Public Class frmCkActModMICR
    Private mo_CkAct As Check.cCkAct        'private object reference to primary class
    Private WithEvents erp As New System.Windows.Forms.ErrorProvider

#Region " General Routines "
    Friend Sub New(ByVal ao_CkAct As Check.cCkAct)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        mo_CkAct = ao_CkAct                    'set reference to primary class object
        ' Display runs after InitializeComponent so the controls exist. Setting chkPrintBank here
        ' raises CheckedChanged, which enables pnlBank; pnlBank starts disabled, so it stays
        ' disabled when the bit is clear.
        Display()

    End Sub

    Private Sub Display()
        ' Purpose  : Displays the Bank account information on the form
        '    Tables: CkAct,Ab
        '   Columns: *
        '    Params: none
        Const MSN As String = "Display"       'Module Name (for error trapping)

        ' Set starting values
        ' Populate combo boxes
        cboSignatureLines.Items.Add("Don't Print Any Signature Lines")
        ' The item order must match the stored count, because SelectedIndex is the number of
        ' signature lines: 0 is none, 1 is one, 2 is two.
        cboSignatureLines.Items.Add("Print One Signature Line")
        cboSignatureLines.Items.Add("Print Two Signature Lines")

        ' Display the information
        txtAccountName.Text = mo_CkAct.Title
        ' MICR Setup
        txtBankName.Text = mo_CkAct.MICRBankName
        txtStreet1.Text = mo_CkAct.MICRBankAddress.Street1
        txtStreet2.Text = mo_CkAct.MICRBankAddress.Street2
        txtCity.Text = mo_CkAct.MICRBankAddress.City
        usrState.Text = mo_CkAct.MICRBankAddress.State
        txtPostalCode.Text = mo_CkAct.MICRBankAddress.PostalCode
        txtABAFraction.Text = mo_CkAct.MICRABAFraction
        ' Values outside 0 to 2 make SelectedIndex throw ArgumentOutOfRangeException, since only
        ' three items exist.
        cboSignatureLines.SelectedIndex = mo_CkAct.MICRSignatureLines
        ' Bit 7 drives the bank option and bit 8 the stub address option. btnOK_Click must write
        ' back the same positions.
        chkPrintBank.Checked = BitCheck(mo_CkAct.Options, 7)
        chkPrintCoAddress.Checked = BitCheck(mo_CkAct.Options, 8)
    End Sub
#End Region

#Region " Control Handlers "
    ''' <summary>
    ''' Only this handler copies form values to mo_CkAct. Cancel or closing the form leaves the
    ''' object as it was.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Purpose  : Saves the values on the form to their associated classes
        ' Modification history:
        '
        Const MSN As String = "btnOK_Click"       'Module Name (for error trapping)
        Dim ls_String As String

        ' Assign information to current cCkAct object
        ' MICR Setup
        mo_CkAct.MICRBankName = txtBankName.Text
        mo_CkAct.MICRBankAddress.Street1 = txtStreet1.Text
        mo_CkAct.MICRBankAddress.Street2 = txtStreet2.Text
        mo_CkAct.MICRBankAddress.City = txtCity.Text
        mo_CkAct.MICRBankAddress.State = usrState.Text
        mo_CkAct.MICRBankAddress.PostalCode = txtPostalCode.Text
        ' The list is DropDownList and an item is selected in Display, so this stores 0, 1 or 2.
        mo_CkAct.MICRSignatureLines = cboSignatureLines.SelectedIndex
        mo_CkAct.MICRABAFraction = txtABAFraction.Text
        ' Options is read back from the object so that only bits 7 and 8 are set or reset here.
        ls_String = mo_CkAct.Options
        If chkPrintBank.Checked = True Then
            ls_String = BitSet(ls_String, 7)
        Else
            ls_String = BitReset(ls_String, 7)
        End If
        If chkPrintCoAddress.Checked = True Then
            ls_String = BitSet(ls_String, 8)
        Else
            ls_String = BitReset(ls_String, 8)
        End If
        mo_CkAct.Options = ls_String

        ' Inform caller about the OK button
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ' DialogResult is set before Close so the caller can read OK after ShowDialog returns.
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Inform caller about the Cancel button
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBankName.KeyPress, txtCity.KeyPress, txtStreet1.KeyPress, txtStreet2.KeyPress, txtPostalCode.KeyPress, usrState.KeyPress, chkPrintCoAddress.KeyPress, chkPrintBank.KeyPress, cboSignatureLines.KeyPress, txtABAFraction.KeyPress
        ' Purpose  : Looks for the Enter key and sends a tab
        ' Params   : (enter) 	e 		System.Windows.Forms.KeyPressEventArgs
        '                   	.KeyChar()	Contains the ascii code of the key pressed
        '                   	.Handled	Specify if the key was captured
        ' Comments : All handlers for changes use this handler. It sends an
        '          :  artificial tab when enter is pressed. This will give the
        '          :  individual Validations a chance to act on the tab.
        Const MSN As String = "Control_KeyPress"       'Module Name (for error trapping)

        ' 13 is the Enter key. Replacing it with a Tab moves focus, which raises Validating on the
        ' control being left. Handled stops the Enter itself from reaching the control.
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter = True Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' This handler is shared by four text boxes and casts sender to TextBox. Any control added to
    ''' the Handles list must be a TextBox.
    ''' </summary>
    Private Sub txtBankName_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtBankName.Validating, txtCity.Validating, txtStreet1.Validating, txtStreet2.Validating
        ' Purpose  : Auto proper noun
        ' Comments :
        ' Modification history:
        '
        Const MSN As String = "txtBankName_Validating"       'Module Name (for error trapping)

        ' Auto proper noun
        If go_User.Setting_AutoCapitals = True Then
            CType(sender, TextBox).Text = cGenB.ProperNoun(CType(sender, TextBox).Text)
        End If
    End Sub

    Private Sub txtPostalCode_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPostalCode.Validating
        ' Purpose  : Ensure that postal code is in the correct format
        ' Comments :
        ' Modification history:
        '
        Const MSN As String = "txtPostalCode_Validating"       'Module Name (for error trapping)

        ' Insure correct entry
        txtPostalCode.Text = FormatString(txtPostalCode.Text, ValidateDataType.AddressPostalCode, False)
        ' The text is formatted first, so IsValid checks the corrected form.
        AddressPostalCode_Validator(e)
    End Sub

    Private Sub AddressPostalCode_Validator(ByVal e As System.ComponentModel.CancelEventArgs)
        ' Purpose  : Validates data in field, optionally corrects it if invalid, optionally gives switch to user, optionally sets error provider on
        ' Comments : Should Be called from control's parent form. Does not do tabOn
        ' Modification history:
        '
        ' Const data input boolean DB 0=false
        Const mbYN_Optional As Boolean = True          ' DB 0=Required
        Const PSN As String = "AddressPostalCode_Validator"       ' Procedure Name (for error trapping)

        ' Validate (postal code)
        If IsValid(txtPostalCode.Text, ValidateDataType.AddressPostalCode, mbYN_Optional) = False Then
            ' Cancelling keeps focus in the postal code box until it passes. btnHelp has
            ' CausesValidation off, so help still opens.
            e.Cancel = True                 ' Cancel exit
            Me.erp.SetError(txtPostalCode, "Invalid Postal Code")
            MessageBox.Show("Enter a valid postal code.", "Invalid Postal Code", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            e.Cancel = False                ' OK to exit
            Me.erp.SetError(txtPostalCode, "")
        End If
    End Sub

    Private Sub txtPostalCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPostalCode.TextChanged
        ' Purpose  : Clear the error provider flag
        ' Params   : (enter) sender 	Object       	Control sending event
        '                   	.		System.EventArgs	Event that occured
        ' Comments : This code should be present for any control that can set up the
        '          :  error provider. It is fired when the control changes
        ' Modification history:
        '
        Const MSN As String = "txtPostalCode_TextChanged"       'Module Name (for error trapping)

        ' Any edit clears the error mark. The next Validating sets it again if the text is still
        ' invalid.
        Me.erp.SetError(txtPostalCode, "")
    End Sub

    Private Sub btnAdvanced_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
        ' The sub-dialog gets the same mo_CkAct reference as this form.
        Dim lfrm_Temp As New frmCkActModMICRAdv(mo_CkAct)
        lfrm_Temp.ShowDialog()
        lfrm_Temp.Dispose()
    End Sub

    Private Sub chkPrintBank_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrintBank.CheckedChanged
        pnlBank.Enabled = chkPrintBank.Checked
    End Sub

    Private Sub btnFonts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFonts.Click
        Dim lfrm_Temp As New frmCkActModMICRFonts(mo_CkAct)
        lfrm_Temp.ShowDialog()
        lfrm_Temp.Dispose()
    End Sub

    Private Sub btnAlignment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAlignment.Click
        ' The test page is built from mo_CkAct. Edits made on this form are not on it yet, because
        ' only btnOK_Click copies them.
        go_RpController = New clsRpController(RpIdentifier.cnCkActModMICR, "**", 0, mo_CkAct)
        go_RpController.ItemIndex = 0
        go_RpController.Items.Clear()             ' clear item collection
        go_RpController.ItemFamily = 5
        go_RpController.IdItem = 0
        go_RpController.PrintAll = True
        go_RpController.Generate()
        go_RpController.PrintOnPaper()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Purpose  : Launch context-sensitive help
        ' Params   : (enter) sender   Object       	Control sending event
        '          : (enter) hlpEvent	HelpEventArgs	Event that occured
        ' Modification history:
        '
        Const MSN As String = "FormHelpRequested"       'Module Name (for error trapping)

        ' Handled stops the help request from passing to parent controls.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        Const MSN As String = "ShowHelp"              'Module Name (for error trapping)
        ShowHelpTopic(fMain, "CkActModMICR")
    End Sub
#End Region

End Class
