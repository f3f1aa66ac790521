' A setup dialog for the 1099 reports. The constructor records which form type it is for. On load,
' that type picks a settings section, a default minimum amount and a caption. Load then fills the
' name-format list and reads the saved minimum and name format from the company settings.
' Validation keeps the limit numeric and shown to two decimals. OK writes both values back under
' the same section, and Cancel closes without writing. Save depends on the section string that
' Load sets, so Load must run before Save.
#Region " Imports "

Imports RenbeTix.Support
Imports System.ComponentModel
#End Region
Public Class frmRpTX_Form1099_Setup
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The form type is only stored here. It is read in Load to choose the settings section,
    ''' caption and default minimum.
    ''' </summary>
    Friend Sub New(ByVal ae_FormType As cEnum.Form1099Type)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        me_FormType = ae_FormType
    End Sub

#End Region

#Region " Data Members "

    ''' <summary>
    ''' Shows the error icon that Validating sets on the limit box. TextChanged clears the icon on
    ''' the next edit.
    ''' </summary>
    Private WithEvents erp As New ErrorProvider

    Private me_FormType As cEnum.Form1099Type
    ''' <summary>
    ''' Set only by the Select Case in Load for the four handled form types. Both reading and saving
    ''' use it as the settings section name.
    ''' </summary>
    Private ms_Section As String

#End Region

#Region " Event Handlers "

    Private Sub frmRpTX_Form1099_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The default minimum is 600 for 1099-MISC and 10 for DIV, INT and R. It is used only when
        ' no saved value exists.
        Const ki_MinCompensationDefault As Decimal = 600
        Const ki_MinCompensationDefault1099DIV As Decimal = 10
        ' This is the fallback name-format Id. It is matched against the Id of the combo items
        ' below.
        Const ki_NameFormatDefault As Integer = 4

        Dim li_NameFormat As Integer
        Dim ls_MinCompensation As String

        Select Case me_FormType
            Case cEnum.Form1099Type.Form1099_MISC
                ms_Section = "Report:TX_Form1099_MISC"
                ' The Decimal is implicitly converted to a string, for example "600". The
                ' formatting step after the settings read turns it into "600.00".
                ls_MinCompensation = ki_MinCompensationDefault
                Me.Text = " Form 1099-MISC Setup"
            Case cEnum.Form1099Type.Form1099_DIV
                ms_Section = "Report:TX_Form1099_DIV"
                ls_MinCompensation = ki_MinCompensationDefault1099DIV
                Me.Text = " Form 1099-DIV Setup"
            Case cEnum.Form1099Type.Form1099_INT
                ms_Section = "Report:TX_Form1099_INT"
                ls_MinCompensation = ki_MinCompensationDefault1099DIV
                Me.Text = " Form 1099-INT Setup"
            Case cEnum.Form1099Type.Form1099_R
                ms_Section = "Report:TX_Form1099_R"
                ls_MinCompensation = ki_MinCompensationDefault1099DIV
                Me.Text = " Form 1099-R Setup"
        End Select


        'Reporting limit - Load setting from registry.
        With cboNameFormat
            .DisplayMember = "Display"
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.Business), cEnum.FormatName.Business))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.BusinessDBA), cEnum.FormatName.BusinessDBA))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.Name), cEnum.FormatName.Name))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.NameMidLast), cEnum.FormatName.NameMidLast))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.LastFirst), cEnum.FormatName.LastFirst))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.LastFirstMid), cEnum.FormatName.LastFirstMid))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.NameExtra), cEnum.FormatName.NameExtra))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.NameOtherExtra), cEnum.FormatName.NameOtherExtra))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.NameOtherCompanyExtra), cEnum.FormatName.NameOtherCompanyExtra))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.CustomerContractor), cEnum.FormatName.CustomerContractor))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.CustomerContractorForm1099), cEnum.FormatName.CustomerContractorForm1099))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.SubContractorForm1099), cEnum.FormatName.SubContractorForm1099))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.OwnerEmployee), cEnum.FormatName.OwnerEmployee))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(cEnum.FormatName.OwnerEmployeeAlpha), cEnum.FormatName.OwnerEmployeeAlpha))
        End With
        ' The saved setting wins over the default. The default is passed only as the fallback
        ' value.
        ls_MinCompensation = go_Company.GetSetting(ms_Section, "Minimum Compensation", ls_MinCompensation)
        ' A numeric value is normalised, so "10" becomes "10.00". Anything non-numeric, such as
        ' "abc", is replaced by "0.00".
        If IsNumeric(ls_MinCompensation) Then
            ls_MinCompensation = Format(CDec(ls_MinCompensation), "0.00")
        Else
            ls_MinCompensation = "0.00"
        End If
        txtLimit.Text = ls_MinCompensation

        'Name format - Load setting from registry.
        li_NameFormat = go_Company.GetSetting(ms_Section, "Name Format", ki_NameFormatDefault)
        ' Selects the first item whose Id equals the stored format. If nothing matches, the combo
        ' stays unselected, and Save then skips the name format.
        For li_Index As Integer = 0 To cboNameFormat.Items.Count - 1
            If CType(cboNameFormat.Items(li_Index), cListItem).Id = li_NameFormat Then
                cboNameFormat.SelectedIndex = li_Index
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Writes the limit text as shown and the selected item's Id under the section chosen in Load.
    ''' With no selection, the stored name format is left unchanged.
    ''' </summary>
    Private Sub Save()

        'Reporting limit.
        go_Company.SaveSetting(ms_Section, "Minimum Compensation", txtLimit.Text)

        'Name format.
        If cboNameFormat.SelectedItem IsNot Nothing Then go_Company.SaveSetting(ms_Section, "Name Format", CStr(CType(cboNameFormat.SelectedItem, cListItem).Id))

    End Sub

    Private Sub txtLimit_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLimit.Validating
        ' On success the text is rewritten to two decimals, so "12.5" becomes "12.50".
        If cGen.IsValid(txtLimit.Text, cEnum.ValidateDataType.NumericNullZeroOK, False) Then
            txtLimit.Text = Format(CDec(txtLimit.Text), "0.00")
        Else
            'Invalid entry.
            e.Cancel = True
            ' Cancelling the event keeps focus in the limit box until the entry passes the check.
            erp.SetError(txtLimit, "Must be numeric.")
            Dim ls_Message As String
            ' A blank entry gets its own message; any other failing text is reported as
            ' non-numeric.
            If txtLimit.Text.Trim = "" Then
                ls_Message = "This entry cannot be left blank."
            Else
                ls_Message = "This entry must be numeric."
            End If
            MessageBox.Show(ls_Message, "Invalid Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub txtLimit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLimit.TextChanged
        erp.SetError(txtLimit, "")
    End Sub

    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLimit.KeyPress, cboNameFormat.KeyPress
        ' Character 13 is Enter. When the user's tab-on-enter setting is on, Enter moves focus to
        ' the next control and the key is marked handled.
        If Convert.ToInt32(e.KeyChar) = 13 And go_User.Setting_TabOnEnter Then SendKeys.Send("{TAB}") : e.Handled = True
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Saving happens before closing. Cancel only closes, so nothing is written.
        Save()
        Me.Close()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ' The F1 help request is marked handled and then opens the help topic for this dialog.
        cGenB.ShowHelpTopic(fMain, "RpTX1099_Form1099_Setup")
    End Sub

#End Region

End Class
