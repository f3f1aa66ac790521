' Handles the events of the default invoice options form. Some handlers enable, disable or relabel
' dependent controls, some buttons open the suffix, global numbering and help dialogs, and one
' browses for the txtEHFile path. Nearly every handler sets the shared mb_frmDirty flag to mark
' unsaved edits, and many controls are wired to a catch-all handler that does only that. Changing
' a control in code raises its events too, so cascades such as chkModInvRO checking the four
' read-only boxes also run the catch-all handler. mb_LoadDone gates the informational messages so
' they appear only once it is True.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support

Partial Public Class frmDefaultInvOpt
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

	''' <summary>
	''' Checking this box forces all four per-field read-only boxes on and locks them so none can be
	''' unchecked individually. Unchecking it clears and unlocks all four. Each Checked assignment
	''' also raises frm_CheckedChanged.
	''' </summary>
	Private Sub chkModInvRO_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkModInvRO.CheckedChanged
        If chkModInvRO.Checked = True Then
            chkInvDateRO.Checked = True
            chkTermsMemoRO.Checked = True
            chkInvNumRO.Checked = True
            chkInvGridRO.Checked = True
            chkInvDateRO.Enabled = False
            chkTermsMemoRO.Enabled = False
            chkInvNumRO.Enabled = False
            chkInvGridRO.Enabled = False
        Else
            chkInvDateRO.Checked = False
            chkTermsMemoRO.Checked = False
            chkInvNumRO.Checked = False
            chkInvGridRO.Checked = False
            chkInvDateRO.Enabled = True
            chkTermsMemoRO.Enabled = True
            chkInvNumRO.Enabled = True
            chkInvGridRO.Enabled = True
        End If
        mb_frmDirty = True
	End Sub

    Private Sub chkPntTerm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPntTerm.CheckedChanged
		' The terms label and box are enabled only while chkPntTerm is checked. Disabling them
		' keeps whatever text is already in the box.
		If chkPntTerm.Checked = True Then
			lblTerms.Enabled = True
            txtTerms.Enabled = True
		Else
			lblTerms.Enabled = False
            txtTerms.Enabled = False
		End If

		mb_frmDirty = True
	End Sub

    Private Sub btnSuffix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuffix.Click

        Dim lfrm_Suffix As frmSuffix = New frmSuffix

        ' The dialog is shown modally and then disposed explicitly, because a form closed after
        ' ShowDialog is hidden rather than disposed.
        lfrm_Suffix.ShowDialog()
        lfrm_Suffix.Dispose()

	End Sub

    Private Sub rbUseCoInvNum_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbUseCoInvNum.CheckedChanged
        ' Selecting this option hides btnGlobal; deselecting it does nothing in this handler.
        If rbUseCoInvNum.Checked = True Then
            btnGlobal.Visible = False
        End If
    End Sub

    Private Sub rbNoInvNum_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbNoInvNum.CheckedChanged
        If rbNoInvNum.Checked = True Then
            btnGlobal.Visible = False
        End If
    End Sub

    Private Sub btnGlobal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGlobal.Click
        Dim lfrm_NumMod As New frmGlbNumMod
        ' Same modal-then-dispose pattern as the suffix dialog.
        lfrm_NumMod.ShowDialog()
        lfrm_NumMod.Dispose()
    End Sub

    Private Sub chkIncCoEmail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncCoEmail.CheckedChanged
        ' While chkIncCoEmail is checked, the two editable address boxes are labelled as
        ' recipients 2 and 3 instead of 1 and 2.
        If chkIncCoEmail.Checked = True Then
            lblEMail1.Text = "Recipient 2:"
            lblEmail2.Text = "Recipient 3:"
        Else
            lblEMail1.Text = "Recipient 1:"
            lblEmail2.Text = "Recipient 2:"
        End If
        mb_frmDirty = True
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim lFileOpen As OpenFileDialog = New OpenFileDialog
        Dim lfrmOpen As New frmCoOpen_SQL

        lFileOpen.Title = "Open File"
        ' Browsing starts in the JET common folder held in the program's persisted settings.
        lFileOpen.InitialDirectory = go_Program.Persisted.JETCommonFolder
        lFileOpen.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        lFileOpen.FilterIndex = 0
        lFileOpen.DefaultExt = "txt"
        If lFileOpen.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim lSFile As String = lFileOpen.FileName
            ' Only an OK result with a non-empty name updates the path. Assigning txtEHFile.Text
            ' raises TextChanged, which marks the form dirty through frm_CheckedChanged.
            If lSFile <> "" Then
                txtEHFile.Text = lSFile
            End If
        End If
    End Sub

    ''' <summary>
    ''' This is the catch-all for controls whose change only marks the form dirty. Some of them,
    ''' such as rbUseCoInvNum, rbNoInvNum and the four read-only boxes, also have their own
    ''' handlers, and both handlers run on each change.
    ''' </summary>
    Private Sub frm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                    Handles chkInvDateRO.CheckedChanged, _
                    chkInvNumRO.CheckedChanged, _
                    chkInvGridRO.CheckedChanged, _
                    chkTermsMemoRO.CheckedChanged, _
                    txtMemo.TextChanged, _
                    txtTerms.TextChanged, _
                    txtCoNum.TextChanged, _
                    cmbSort.SelectedIndexChanged, _
                    chkOntheFly.CheckedChanged, _
                    txtSymbol.TextChanged, _
                    chkPreQtyRO.CheckedChanged, _
                    chkUseSerBur.CheckedChanged, _
                    chkUseLSuffix.CheckedChanged, _
                    txtEmail1.TextChanged, _
                    txtEMail2.TextChanged, _
                    txtDPDSymbol.TextChanged, _
                    txtSubMsg.TextChanged, _
                    rbMsgNumDate.CheckedChanged, _
                    rbNumDate.CheckedChanged, _
                    rbMsgNum.CheckedChanged, _
                    rbMsgDate.CheckedChanged, _
                    rbMsg.CheckedChanged, _
                    chkRFCount.CheckedChanged, _
                    dpkTrnNote.ValueChanged, _
                    txtDPDNote.TextChanged, _
                    txtEHFile.TextChanged, _
                    rbUseCoInvNum.CheckedChanged, _
                    rbUseGlbInvNum.CheckedChanged, _
                    rbNoInvNum.CheckedChanged

        mb_frmDirty = True

    End Sub

    ''' <summary>
    ''' Same purpose for the name, address and ID text fields. txtSymbol is listed here and in
    ''' frm_CheckedChanged, so each change sets the flag twice with the same result.
    ''' </summary>
    Private Sub frm2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                    Handles txtName.TextChanged, _
                    txtCity.TextChanged, _
                    txtStreet1.TextChanged, _
                    txtStreet2.TextChanged, _
                    txtPostal.TextChanged, _
                    txtState.TextChanged, _
                    txtSymbol.TextChanged, _
                    txtACoId.TextChanged, _
                    txtClntNum.TextChanged

        mb_frmDirty = True

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Setting Handled stops the default help processing, so F1 and the Help button both end up
        ' showing only the topic below.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' Both help paths end here, opening the "InvDefInvOpt" topic and passing fMain.
        RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "InvDefInvOpt")
    End Sub


    Private Sub chkEHFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEHFile.CheckedChanged
        ' The file path box, browse button and symbol fields are usable only while chkEHFile is
        ' checked. ReadOnly and Enabled on the path box change together.
        If chkEHFile.Checked = True Then
            txtEHFile.ReadOnly = False
            txtEHFile.Enabled = True
            btnBrowse.Enabled = True
            lblSymbol.Enabled = True
            txtSymbol.Enabled = True
        Else
            txtEHFile.ReadOnly = True
            txtEHFile.Enabled = False
            btnBrowse.Enabled = False
            lblSymbol.Enabled = False
            txtSymbol.Enabled = False
        End If
        mb_frmDirty = True
    End Sub

    Private Sub chkUseDPD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseDPD.CheckedChanged
        ' Same pattern for the DPD note and symbol fields under chkUseDPD.
        If chkUseDPD.Checked = True Then
            txtDPDNote.ReadOnly = False
            lblDPDNote.Enabled = True
            txtDPDNote.Enabled = True
            lblDPDSymbol.Enabled = True
            txtDPDSymbol.Enabled = True
        Else
            txtDPDNote.ReadOnly = True
            lblDPDNote.Enabled = False
            txtDPDNote.Enabled = False
            lblDPDSymbol.Enabled = False
            txtDPDSymbol.Enabled = False
        End If
        mb_frmDirty = True
    End Sub

    Private Sub AlwaysDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAlwaysDefOpt.CheckedChanged
        If chkAlwaysDefOpt.Checked = True Then
            ' The notice appears only when the box becomes checked while mb_LoadDone is True;
            ' unchecking shows nothing. The dirty flag is set either way.
            If mb_LoadDone = True Then
                Dim ls_Msg As String = "Each company's options will remain the same until a new invoice is added for the particular company.  Once the button "
                ls_Msg = ls_Msg & "to add a new invoice is clicked, the company's options will be replaced with the default options." & vbNewLine & vbNewLine
                ls_Msg = ls_Msg & "Note: Each company's account number, option to use company email address, and middle email recipient box will remain unchanged."
                MessageBox.Show(ls_Msg, "Save", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        mb_frmDirty = True
    End Sub

    Private Sub chkAlwaysDefItm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAlwaysDefItm.CheckedChanged
        If chkAlwaysDefItm.Checked = True Then
            ' Same rule as AlwaysDefault_CheckedChanged, applied to the default invoice items
            ' notice.
            If mb_LoadDone = True Then
                Dim ls_Msg As String = "Each company's invoice items will remain the same until a new invoice is added for the particular company.  Once the button "
                ls_Msg = ls_Msg & "to add a new invoice is clicked, the company's invoice items will be replaced with the items from the Default Invoice Setup."
                MessageBox.Show(ls_Msg, "Save", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        mb_frmDirty = True
    End Sub

    Private Sub chkUseMasterOnly_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkUseMasterOnly.CheckedChanged

        mb_frmDirty = True

    End Sub
End Class
