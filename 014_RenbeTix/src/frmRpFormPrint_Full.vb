' A modal dialog for choosing how a form-style report prints (form, blank, fill-in or
' pre-addressed fill-in), with page offsets, shading and a page-pause option. The controller
' passed to the constructor is shared state: Load reads its identifier, title, tag, option and
' pause flag, and OK writes the option and pause back and calls its Save. Load first disables
' options and removes tabs according to the report identifier, then fills the controls from
' per-report company settings. OK stores the offsets and shade under the same keys. Cancel closes
' without writing anything.
#Region " imports "
Imports System.Windows.Forms
Imports RenbeTix.Support
#End Region

Friend Class frmRpFormPrint_Full
    Inherits System.Windows.Forms.Form

#Region " Class Data "
    ''' <summary>
    ''' Controller supplied by the caller; it is only changed when OK is pressed.
    ''' </summary>
    Private mo_RpCtrl As clsRpController
#End Region

#Region "Constructors"
    Public Sub New(ByVal ao_RpCtrl As clsRpController)
        MyBase.New()
        InitializeComponent()
        mo_RpCtrl = ao_RpCtrl
    End Sub
#End Region

#Region " Private Sub frmRpFormPrint_Load "
    Private Sub frmRpFormPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = " " & mo_RpCtrl.Title

        ' Identifiers not listed here keep every option and every tab. Removing a tab page takes
        ' it out of the tab control, so the user cannot reach it.
        Select Case mo_RpCtrl.Identifier
            Case cEnumR.RpIdentifier.PAY_TX_Parnt_W2
                rdoFillPreAddressed.Enabled = False
                rdoBlank.Enabled = False
                tbs.Controls.Remove(tabShade)
            Case cEnumR.RpIdentifier.PAY_PY_Parnt_W4, _
                cEnumR.RpIdentifier.PAY_PY_Parnt_W4P, _
                cEnumR.RpIdentifier.PAY_PY_Form040, _
                cEnumR.RpIdentifier.PAY_PY_Form041, _
                cEnumR.RpIdentifier.PAY_PY_Form080, _
                cEnumR.RpIdentifier.PAY_PY_Form089, _
                cEnumR.RpIdentifier.PAY_PY_Form083, _
                cEnumR.RpIdentifier.PAY_PY_Form100, _
                cEnumR.RpIdentifier.PAY_TX_Form943, _
                cEnumR.RpIdentifier.PAY_QT_Form01
                'supports filling in form but not blank forms
                rdoBlank.Enabled = False
                tbs.Controls.Remove(tabShade)
            Case cEnumR.RpIdentifier.INV_IN_Laser, _
                cEnumR.RpIdentifier.PO_PO_Laser, _
                cEnumR.RpIdentifier.SA_SO_Laser, _
                cEnumR.RpIdentifier.SA_QT_Laser, _
                cEnumR.RpIdentifier.INV_IN_FORM_Laser, _
                cEnumR.RpIdentifier.PO_PO_FORM_Laser, _
                cEnumR.RpIdentifier.SA_SO_FORM_Laser, _
                cEnumR.RpIdentifier.SA_QT_FORM_Laser
                rdoFillPreAddressed.Enabled = False
                tbs.Controls.Remove(tabShade)
            Case cEnumR.RpIdentifier.INV_IN_Listing1G, _
                cEnumR.RpIdentifier.GL_J_FORM_SalesJournalTaxCode, _
                cEnumR.RpIdentifier.GL_J_FORM_Form100
                'implies probably also on other cases of continuous forms
                tbs.Controls.Remove(tabShade)
            Case cEnumR.RpIdentifier.PAY_TX_Form941, _
                cEnumR.RpIdentifier.PAY_TX_FORM941CT
                'implies probably also on other cases of pre-printed forms
                rdoBlank.Enabled = False
                rdoFillin.Enabled = False
                rdoFillPreAddressed.Enabled = False
                ' For these identifiers every option except rdoForm is disabled, and both the form
                ' and shade tabs are removed.
                tbs.Controls.Remove(tabForm)
                tbs.Controls.Remove(tabShade)
        End Select

        ' Each value is read from a section named "Report:" plus the controller's Tag. Offsets
        ' default to "0" and shade to "100". CInt throws on stored text that is not numeric. A
        ' NumericUpDown throws when it is given a value outside its Minimum to Maximum range.
        nudFormUD.Value = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag, "Form Up/Down Offset", "0"))
        nudFormLR.Value = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag, "Form Left/Right Offset", "0"))
        nudDataUD.Value = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag, "Data Up/Down Offset", "0"))
        nudDataLR.Value = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag, "Data Left/Right Offset", "0"))
        nudShade.Value = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag, "Form Relative Shade", "100"))
        chkPause.Checked = mo_RpCtrl.PagePause

        ' Any unrecognised option falls back to Form. Changing a radio's Checked raises
        ' CheckedChanged, so rdoFillin_CheckedChanged then sets the panel and pause states for
        ' this choice.
        Select Case mo_RpCtrl.FormOption
            Case cEnumB.RpFormOption.Form : rdoForm.Checked = True
            Case cEnumB.RpFormOption.Blank : rdoBlank.Checked = True
            Case cEnumB.RpFormOption.Fillin : rdoFillin.Checked = True
            Case cEnumB.RpFormOption.FillPreAddressed : rdoFillPreAddressed.Checked = True
            Case Else : rdoForm.Checked = True
        End Select
        ' Index 0 is the first page still present after the removals above.
        tbs.SelectedIndex = 0
        Refresh()
    End Sub
#End Region

#Region " Private Sub btnOK_Click "
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The final Else branch runs only if no radio is checked. It falls back to Form with pause
        ' turned off.
        If rdoForm.Checked Then
            mo_RpCtrl.FormOption = cEnumB.RpFormOption.Form
            mo_RpCtrl.PagePause = chkPause.Checked
        ElseIf rdoBlank.Checked Then
            mo_RpCtrl.FormOption = cEnumB.RpFormOption.Blank
            mo_RpCtrl.PagePause = chkPause.Checked
        ElseIf rdoFillin.Checked Then
            mo_RpCtrl.FormOption = cEnumB.RpFormOption.Fillin
            mo_RpCtrl.PagePause = chkPause.Checked
        ElseIf rdoFillPreAddressed.Checked Then
            mo_RpCtrl.FormOption = cEnumB.RpFormOption.FillPreAddressed
            mo_RpCtrl.PagePause = chkPause.Checked
        Else
            mo_RpCtrl.FormOption = cEnumB.RpFormOption.Form
            mo_RpCtrl.PagePause = False
        End If

        ' The setting keys must match those read in Load, or saved offsets will not come back.
        ' Values are stored as the text of the decimal control values.
        mo_RpCtrl.Save()
        go_Company.SaveSetting("Report:" & mo_RpCtrl.Tag, "Form Up/Down Offset", CStr(nudFormUD.Value))
        go_Company.SaveSetting("Report:" & mo_RpCtrl.Tag, "Form Left/Right Offset", CStr(nudFormLR.Value))
        go_Company.SaveSetting("Report:" & mo_RpCtrl.Tag, "Data Up/Down Offset", CStr(nudDataUD.Value))
        go_Company.SaveSetting("Report:" & mo_RpCtrl.Tag, "Data Left/Right Offset", CStr(nudDataLR.Value))
        go_Company.SaveSetting("Report:" & mo_RpCtrl.Tag, "Form Relative Shade", CStr(nudShade.Value))

        ' Setting DialogResult before Close lets the caller's ShowDialog return OK.
        DialogResult = DialogResult.OK
        Close()
    End Sub
#End Region

#Region " Private Sub btnCancel_Click "
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub
#End Region

#Region " Private Sub btnHelp_Click "
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
#End Region

#Region " Private Sub FormHelpRequested "
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help processing, so only ShowHelp responds
        ' to F1.
        hlpevent.Handled = True
        ShowHelp()
    End Sub
#End Region

#Region " Private Sub ShowHelp "
    Private Sub ShowHelp()
        ' Only PAY_TX_Form941_1 has a help topic here; every other identifier shows nothing.
        Select Case mo_RpCtrl.Identifier
            Case cEnumR.RpIdentifier.PAY_TX_Form941_1 : cGenB.ShowHelpTopic(fMain, "RpTX_Form941")
        End Select
    End Sub
#End Region

#Region " Private Sub rdoFillin_CheckedChanged "
    ''' <summary>
    ''' A single handler serves all four radios, so every option change re-applies these rules. For
    ''' W-4 and Form 040 reports, pause is forced on and locked.
    ''' </summary>
    Private Sub rdoFillin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoFillin.CheckedChanged, rdoForm.CheckedChanged, rdoBlank.CheckedChanged, rdoFillPreAddressed.CheckedChanged
        Select Case mo_RpCtrl.Identifier
            Case cEnumR.RpIdentifier.PAY_PY_Parnt_W4, _
                cEnumR.RpIdentifier.PAY_PY_Form040
                chkPause.Checked = True
                chkPause.Enabled = False
            Case Else : chkPause.Enabled = True
        End Select
        ' Example: choosing Fill-in enables pnlData and disables pnlForm and pnlShade. Choosing
        ' Blank does the reverse: pnlForm and pnlShade are enabled and pnlData is disabled.
        pnlData.Enabled = rdoForm.Checked Or rdoFillin.Checked Or rdoFillPreAddressed.Checked
        pnlForm.Enabled = rdoForm.Checked Or rdoBlank.Checked
        pnlShade.Enabled = rdoForm.Checked Or rdoBlank.Checked
    End Sub
#End Region

End Class
