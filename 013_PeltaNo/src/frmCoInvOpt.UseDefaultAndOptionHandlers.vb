Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports RenbeTix.Support

''' <summary>
''' The event handlers of the company invoice options form that follow the default invoice options form
''' (frmDefaultInvOpt.OptionHandlers.vb), and the copy of the service bureau's default options into the company's.
''' </summary>
Partial Public Class frmCoInvOpt

    ''' <summary>
    ''' Copies the service bureau's default invoice options (aInvOpt of the common database) into the
    ''' company's options held by the form; they are written when the form saves. The company's account
    ''' number is kept while mb_KeepAccountNo is set.
    ''' </summary>
    Private Sub Fill_UseDefault()
        Dim lb_Close As Boolean = (go_Program.Connection.State = ConnectionState.Closed)
        Dim lo_ComCmd As OleDbCommand
        Dim lo_DtRdr As OleDbDataReader

        If lb_Close Then go_Program.Connection.Open()
        lo_ComCmd = New OleDbCommand("SELECT * FROM aInvOpt", go_Program.Connection)
        lo_DtRdr = lo_ComCmd.ExecuteReader
        Do While lo_DtRdr.Read
            mo_CoInOptions.IncludeMemo = CBool(lo_DtRdr.Item("IncludeMemo"))
            mo_CoInOptions.InvMemo = CStr(lo_DtRdr.Item("InvMemo"))
            mo_CoInOptions.IncludeTerms = CBool(lo_DtRdr.Item("IncludeTerms"))
            mo_CoInOptions.InvTerms = CStr(lo_DtRdr.Item("InvTerms"))
            mo_CoInOptions.EMail2 = CStr(lo_DtRdr.Item("EmailAddress2"))
            mo_CoInOptions.ESubMsg = CStr(lo_DtRdr.Item("ESubMsg"))
            mo_CoInOptions.ClientName = CStr(lo_DtRdr.Item("ClientName"))
            mo_CoInOptions.ClientNo = CStr(lo_DtRdr.Item("ClientNumber"))
            mo_CoInOptions.Street1 = CStr(lo_DtRdr.Item("CltStreet1"))
            mo_CoInOptions.Street2 = CStr(lo_DtRdr.Item("CltStreet2"))
            mo_CoInOptions.City = CStr(lo_DtRdr.Item("CltCity"))
            mo_CoInOptions.State = CStr(lo_DtRdr.Item("CltState"))
            mo_CoInOptions.Postal = CStr(lo_DtRdr.Item("CltPostalCode"))
            mo_CoInOptions.DPDNote = CStr(lo_DtRdr.Item("DPDNote"))
            mo_CoInOptions.UseMasterOnly = CBool(lo_DtRdr.Item("UseMasterOnly"))
            mo_CoInOptions.DPDSymbol = CStr(lo_DtRdr.Item("DPDSymbol"))
            mo_CoInOptions.TrnNoteDate = CDate(lo_DtRdr.Item("TrnNoteDate"))
            If Not mb_KeepAccountNo Then mo_CoInOptions.CoNum = CStr(lo_DtRdr.Item("CompanyNumber"))
            mo_CoInOptions.SurSymbol = CStr(lo_DtRdr.Item("SurSymbol"))
            mo_CoInOptions.IncludeCoNum = CBool(lo_DtRdr.Item("PrintCoNum"))
            mo_CoInOptions.AlterInfo = CBool(lo_DtRdr.Item("PrintAlterInfo"))
            mo_CoInOptions.BasicInfo = CBool(lo_DtRdr.Item("PrintBasic"))
            mo_CoInOptions.UseLSuffix = CBool(lo_DtRdr.Item("UseLSuffix"))
            mo_CoInOptions.UseEHFile = CBool(lo_DtRdr.Item("UseEHFile"))
            mo_CoInOptions.EHFile = CStr(lo_DtRdr.Item("EHFile"))
            mo_CoInOptions.UseSerBur = CBool(lo_DtRdr.Item("UseSerBur"))
            mo_CoInOptions.UseDPD = CBool(lo_DtRdr.Item("UseDPD"))
            mo_CoInOptions.ROInvDate = CBool(lo_DtRdr.Item("ROInvDate"))
            mo_CoInOptions.ROInvGrid = CBool(lo_DtRdr.Item("ROInvGrid"))
            mo_CoInOptions.ROInvNum = CBool(lo_DtRdr.Item("ROInvNum"))
            mo_CoInOptions.ROModInv = CBool(lo_DtRdr.Item("ROModInv"))
            mo_CoInOptions.OntheFly = CBool(lo_DtRdr.Item("OntheFly"))
            mo_CoInOptions.ROPreQty = CBool(lo_DtRdr.Item("ROPreQty"))
            mo_CoInOptions.RFCount = CBool(lo_DtRdr.Item("RFCount"))
            mo_CoInOptions.ROTermsMemo = CBool(lo_DtRdr.Item("ROTermsMemo"))
            mo_CoInOptions.InvSort = CInt(lo_DtRdr.Item("InvSort"))
            mo_CoInOptions.GlbNumUse = CInt(lo_DtRdr.Item("GlbNumUse"))
            mo_CoInOptions.ESubject = CInt(lo_DtRdr.Item("ESubject"))
        Loop
        lo_DtRdr.Close()
        If lb_Close Then go_Program.Connection.Close()
    End Sub

    ''' <summary>
    ''' Replaces the company's choices on the form with the service bureau's defaults, keeping the
    ''' company's account number. Nothing is written until the form is saved.
    ''' </summary>
    Private Sub btnUseDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUseDefault.Click
        If MessageBox.Show("Replace this company's invoice options with the default invoice options?", "Use Default Options", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
        mb_KeepAccountNo = True
        Fill_UseDefault()
        Fill()
        mb_frmDirty = True
    End Sub

    ''' <summary>
    ''' Checking the whole-invoice read-only box forces the four detail read-only boxes on and locks them;
    ''' unchecking clears and unlocks them.
    ''' </summary>
    Private Sub chkModInvRO_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkModInvRO.CheckedChanged
        chkInvDateRO.Checked = chkModInvRO.Checked
        chkTermsMemoRO.Checked = chkModInvRO.Checked
        chkInvNumRO.Checked = chkModInvRO.Checked
        chkInvGridRO.Checked = chkModInvRO.Checked
        chkInvDateRO.Enabled = Not chkModInvRO.Checked
        chkTermsMemoRO.Enabled = Not chkModInvRO.Checked
        chkInvNumRO.Enabled = Not chkModInvRO.Checked
        chkInvGridRO.Enabled = Not chkModInvRO.Checked
        mb_frmDirty = True
    End Sub

    ''' <summary>
    ''' The terms box and its label can be used only while printing terms is checked.
    ''' </summary>
    Private Sub chkPntTerm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPntTerm.CheckedChanged
        lblTerms.Enabled = chkPntTerm.Checked
        txtTerms.Enabled = chkPntTerm.Checked
        mb_frmDirty = True
    End Sub

    Private Sub btnSuffix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuffix.Click
        Dim lfrm_Suffix As frmSuffix = New frmSuffix
        lfrm_Suffix.ShowDialog()
        lfrm_Suffix.Dispose()
    End Sub

    ''' <summary>
    ''' The global numbering button shows only while global numbering is chosen.
    ''' </summary>
    Private Sub InvNum_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles rbUseCoInvNum.CheckedChanged, rbUseGlbInvNum.CheckedChanged, rbNoInvNum.CheckedChanged
        btnGlobal.Visible = rbUseGlbInvNum.Checked
        mb_frmDirty = True
    End Sub

    Private Sub btnGlobal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGlobal.Click
        Dim lfrm_NumMod As New frmGlbNumMod
        lfrm_NumMod.ShowDialog()
        lfrm_NumMod.Dispose()
    End Sub

    Private Sub btnSerBur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSerBur.Click
        Dim lo_Service As New frmSevBurSetup(cEnumB.InvFrmRtn.CoInvSetup)
        lo_Service.ShowDialog()
        lo_Service.Dispose()
    End Sub

    ''' <summary>
    ''' With the company address included, the two boxes act as the second and third recipients.
    ''' </summary>
    Private Sub chkIncCoEmail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncCoEmail.CheckedChanged
        If chkIncCoEmail.Checked = True Then
            lblEMail1.Text = "Recipient 2:"
            lblEmail2.Text = "Recipient 3:"
        Else
            lblEMail1.Text = "Recipient 1:"
            lblEmail2.Text = "Recipient 2:"
        End If
        mb_frmDirty = True
    End Sub

    ''' <summary>
    ''' If the dialog is cancelled or returns an empty name, the current path is kept.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim lFileOpen As OpenFileDialog = New OpenFileDialog
        lFileOpen.Title = "Open File"
        lFileOpen.InitialDirectory = go_Program.Persisted.JETCommonFolder
        lFileOpen.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        lFileOpen.DefaultExt = "txt"
        If lFileOpen.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If lFileOpen.FileName <> "" Then txtEHFile.Text = lFileOpen.FileName
        End If
    End Sub

    ''' <summary>
    ''' The header file path, its browse button and the symbol box can be used only while this option is
    ''' checked.
    ''' </summary>
    Private Sub chkEHFile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEHFile.CheckedChanged
        txtEHFile.ReadOnly = Not chkEHFile.Checked
        txtEHFile.Enabled = chkEHFile.Checked
        btnBrowse.Enabled = chkEHFile.Checked
        lblSymbol.Enabled = chkEHFile.Checked
        txtSymbol.Enabled = chkEHFile.Checked
        mb_frmDirty = True
    End Sub

    ''' <summary>
    ''' The deposit note and its symbol can be used only while this option is checked.
    ''' </summary>
    Private Sub chkUseDPD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseDPD.CheckedChanged
        txtDPDNote.ReadOnly = Not chkUseDPD.Checked
        lblDPDNote.Enabled = chkUseDPD.Checked
        txtDPDNote.Enabled = chkUseDPD.Checked
        lblDPDSymbol.Enabled = chkUseDPD.Checked
        txtDPDSymbol.Enabled = chkUseDPD.Checked
        mb_frmDirty = True
    End Sub

    ''' <summary>
    ''' The two "include company number" boxes (basic and alternative information) mirror each other; the
    ''' number box of the visible mode can be edited while it is checked.
    ''' </summary>
    Private Sub chkIncCoNum_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncCoNum.CheckedChanged
        chkAIncNum.Checked = chkIncCoNum.Checked
        txtCoNum.Enabled = chkIncCoNum.Checked And chkBasicInfo.Enabled
        lblCoId.Enabled = txtCoNum.Enabled
        mb_frmDirty = True
    End Sub

    Private Sub chkAIncNum_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAIncNum.CheckedChanged
        chkIncCoNum.Checked = chkAIncNum.Checked
        txtACoId.Enabled = chkAIncNum.Checked And chkABasicInfo.Enabled
        lblACoId.Enabled = txtACoId.Enabled
        mb_frmDirty = True
    End Sub

    ''' <summary>
    ''' Keeps both company-number boxes equal; assigning the same text raises no further TextChanged.
    ''' </summary>
    Private Sub txtCoNum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCoNum.TextChanged
        txtACoId.Text = txtCoNum.Text
        mb_frmDirty = True
    End Sub

    Private Sub txtACoId_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtACoId.TextChanged
        txtCoNum.Text = txtACoId.Text
        mb_frmDirty = True
    End Sub

    ''' <summary>
    ''' Any of these edits only marks the form dirty.
    ''' </summary>
    Private Sub frm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                    Handles chkInvDateRO.CheckedChanged, chkInvNumRO.CheckedChanged, chkInvGridRO.CheckedChanged, _
                    chkTermsMemoRO.CheckedChanged, txtMemo.TextChanged, txtTerms.TextChanged, cmbSort.SelectedIndexChanged, _
                    chkOntheFly.CheckedChanged, txtSymbol.TextChanged, chkPreQtyRO.CheckedChanged, chkUseSerBur.CheckedChanged, _
                    chkUseLSuffix.CheckedChanged, chkRFCount.CheckedChanged, chkUseMasterOnly.CheckedChanged, _
                    txtEmail1.TextChanged, txtEMail2.TextChanged, txtDPDSymbol.TextChanged, txtDPDNote.TextChanged, _
                    txtSubMsg.TextChanged, txtEHFile.TextChanged, dpkTrnNote.ValueChanged, _
                    rbMsgNumDate.CheckedChanged, rbNumDate.CheckedChanged, rbMsgNum.CheckedChanged, rbMsgDate.CheckedChanged, _
                    rbMsg.CheckedChanged, txtName.TextChanged, txtCity.TextChanged, txtStreet1.TextChanged, _
                    txtStreet2.TextChanged, txtState.TextChanged, txtClntNum.TextChanged
        mb_frmDirty = True
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Setting Handled stops the help request from going on to the parent.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "InvCoInvOpt")
    End Sub

End Class
