' Loads the Form 944 report setup from settings read through clsRpTX_Form944.GetSetting into the
' form's controls, and writes them back through go_Company only when OK is pressed. Load and Save
' use the same strings: checkboxes map to "Yes"/"No" and the overpayment radio buttons to their
' option text, so a value Load does not match falls to the unchecked or Refund side. Some settings
' go through SaveSettingYear, while the voucher and overpayment choices are also copied to
' "Default …" keys with SaveSetting. The checkbox handlers chain enabling: Voucher enables
' Fill-in, which in turn enables Balance.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support

Public Class frmRpTX_Form944_Setup
    Inherits System.Windows.Forms.Form
#Region " Private Variables "
    Dim mb_Dirty As Boolean
#End Region

#Region " Form Code Constants "
#End Region

#Region " Form Load "
    Private Sub frmRpTX_Form944_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ls_Value As String
        Dim ld_Amount As Decimal

        'Options
        If clsRpTX_Form944.GetSetting("Overpayment Option") = "Apply to Next Return" Then
            ' Only the exact text "Apply to Next Return" selects this option, so an empty or
            ' unexpected stored value shows as Refund.
            rdoNextReturn.Checked = True
        Else
            rdoRefund.Checked = True
        End If

        ' Setting Checked below raises CheckedChanged, so the final-date controls are enabled to
        ' match the stored closed flag.
        usrOptionsState.Text = clsRpTX_Form944.GetSetting("Deposit State")
        If clsRpTX_Form944.GetSetting("Business Closed") = "Yes" Then
            chkOptionsClosed.Checked = True
            ' The final date is parsed with the same "MM/dd/yyyy" pattern that Save uses to write
            ' it, so a value in any other shape throws here.
            dtpOptionsFinalDate.Value = Date.ParseExact(clsRpTX_Form944.GetSetting("Final Date"), "MM/dd/yyyy", System.Globalization.CultureInfo.CurrentCulture)
        Else
            chkOptionsClosed.Checked = False
            ' When the business is not closed, the picker is given a fixed date of 1/1/1753, and
            ' Save still writes that date out as the final date.
            dtpOptionsFinalDate.Value = #1/1/1753#
        End If

        If clsRpTX_Form944.GetSetting("Not Subject to SS") = "Yes" Then
            chkNoSS.Checked = True
        Else
            chkNoSS.Checked = False
        End If

        If clsRpTX_Form944.GetSetting("Print Designee") = "Yes" Then
            chkPrintDesignee.Checked = True
        Else
            chkPrintDesignee.Checked = False
        End If

        If clsRpTX_Form944.GetSetting("Print Preparer") = "Yes" Then
            chkPrintPreparer.Checked = True
        Else
            chkPrintPreparer.Checked = False
        End If

        'Adjustments
        ls_Value = clsRpTX_Form944.GetSetting("AdjWithholding")
        ' An empty or non-numeric stored amount shows as 0.00. For example, "12.5" is shown as
        ' "12.50".
        If IsNumeric(ls_Value) Then
            ld_Amount = CDec(ls_Value)
        Else
            ld_Amount = 0.0@
        End If
        txtAdjustWithholding.Text = Format(ld_Amount, "0.00")
        ls_Value = clsRpTX_Form944.GetSetting("AdjWithholding Date")
        ' Unlike the amount, the date is converted directly with CDate, so the stored text must
        ' already be a date that CDate can read.
        dtpAdjustWithholding.Value = CDate(ls_Value)

        ls_Value = clsRpTX_Form944.GetSetting("AdjSSMed")
        If IsNumeric(ls_Value) Then
            ld_Amount = CDec(ls_Value)
        Else
            ld_Amount = 0.0@
        End If
        txtAdjustSSMed.Text = Format(ld_Amount, "0.00")
        ls_Value = clsRpTX_Form944.GetSetting("AdjSSMed Date")
        ' Each of the four adjustments follows the same pattern: an amount defaulting to zero and
        ' a date read straight from settings.
        dtpAdjustSSMed.Value = CDate(ls_Value)

        ls_Value = clsRpTX_Form944.GetSetting("AdjSpcIncomeTax")
        If IsNumeric(ls_Value) Then
            ld_Amount = CDec(ls_Value)
        Else
            ld_Amount = 0.0@
        End If
        txtAdjustSpecialIncomeTax.Text = Format(ld_Amount, "0.00")
        ls_Value = clsRpTX_Form944.GetSetting("AdjSpcIncomeTax Date")
        dtpAdjustSpecialIncomeTax.Value = CDate(ls_Value)

        ls_Value = clsRpTX_Form944.GetSetting("AdjSpcSSMed")
        If IsNumeric(ls_Value) Then
            ld_Amount = CDec(ls_Value)
        Else
            ld_Amount = 0.0@
        End If
        txtAdjustSpecialSSMed.Text = Format(ld_Amount, "0.00")
        ls_Value = clsRpTX_Form944.GetSetting("AdjSpcSSMed Date")
        dtpAdjustSpecialSSMed.Value = CDate(ls_Value)

        'Voucher
        If clsRpTX_Form944.GetSetting("Include Voucher") = "Yes" Then
            ' Checking Voucher here fires the chain that enables Fill-in, which then decides
            ' whether Balance is enabled.
            chkVoucher.Checked = True
        Else
            chkVoucher.Checked = False
        End If

        If clsRpTX_Form944.GetSetting("Fill-in Voucher") = "Yes" Then
            chkVoucherFillin.Checked = True
        Else
            chkVoucherFillin.Checked = False
        End If

        If clsRpTX_Form944.GetSetting("Balance on Voucher") = "Yes" Then
            chkVoucherAmount.Checked = True
        Else
            chkVoucherAmount.Checked = False
        End If

        ' The dirty flag is cleared only after every control has been filled, so the changes made
        ' during loading are not kept in it.
        mb_Dirty = False

    End Sub
#End Region

#Region " Button Handlers "
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Settings are written before the dialog closes with OK, while Cancel closes without
        ' writing anything.
        Save()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region " Private Functions "
    ''' <summary>
    ''' The overpayment option and the three voucher flags are each written twice, once under their
    ''' own key and once under a "Default …" key. Amounts are stored as the raw text box text, not
    ''' reformatted, and Load later falls back to zero if that text is not numeric.
    ''' </summary>
    Private Sub Save()
        Dim ls_Setting As String

        'Voucher Panel
        If rdoNextReturn.Checked Then
            ls_Setting = "Apply to Next Return"
        Else
            ls_Setting = "Refund"
        End If
        ' The overpayment option goes through SaveSettingYear, but its default copy goes through
        ' SaveSetting.
        go_Company.SaveSettingYear("Report:TX_Form944", "Overpayment Option", ls_Setting)
        go_Company.SaveSetting("Report:TX_Form944", "Default Overpayment Option", ls_Setting)

        If chkVoucher.Checked Then
            ls_Setting = "Yes"
        Else
            ls_Setting = "No"
        End If
        go_Company.SaveSetting("Report:TX_Form944", "Include Voucher", ls_Setting)
        go_Company.SaveSetting("Report:TX_Form944", "Default Include Voucher", ls_Setting)

        If chkVoucherFillin.Checked Then
            ls_Setting = "Yes"
        Else
            ls_Setting = "No"
        End If
        go_Company.SaveSetting("Report:TX_Form944", "Fill-in Voucher", ls_Setting)
        go_Company.SaveSetting("Report:TX_Form944", "Default Fill-in Voucher", ls_Setting)

        If chkVoucherAmount.Checked Then
            ls_Setting = "Yes"
        Else
            ls_Setting = "No"
        End If
        go_Company.SaveSetting("Report:TX_Form944", "Balance on Voucher", ls_Setting)
        go_Company.SaveSetting("Report:TX_Form944", "Default Balance on Voucher", ls_Setting)

        'Options
        If chkPrintDesignee.Checked Then
            ls_Setting = "Yes"
        Else
            ls_Setting = "No"
        End If
        go_Company.SaveSetting("Report:TX_Form944", "Print Designee", ls_Setting)

        If chkPrintPreparer.Checked Then
            ls_Setting = "Yes"
        Else
            ls_Setting = "No"
        End If
        go_Company.SaveSetting("Report:TX_Form944", "Print Preparer", ls_Setting)

        'Adjustments
        go_Company.SaveSettingYear("Report:TX_Form944", "AdjWithholding", txtAdjustWithholding.Text)
        ' The date is turned into text with CStr and read back in Load with CDate, so both
        ' conversions rely on the same current culture.
        go_Company.SaveSettingYear("Report:TX_Form944", "AdjWithholding Date", CStr(dtpAdjustWithholding.Value))

        go_Company.SaveSettingYear("Report:TX_Form944", "AdjSSMed", txtAdjustSSMed.Text)
        go_Company.SaveSettingYear("Report:TX_Form944", "AdjSSMed Date", CStr(dtpAdjustSSMed.Value))

        go_Company.SaveSettingYear("Report:TX_Form944", "AdjSpcIncomeTax", txtAdjustSpecialIncomeTax.Text)
        go_Company.SaveSettingYear("Report:TX_Form944", "AdjSpcIncomeTax Date", CStr(dtpAdjustSpecialIncomeTax.Value))

        go_Company.SaveSettingYear("Report:TX_Form944", "AdjSpcSSMed", txtAdjustSpecialSSMed.Text)
        go_Company.SaveSettingYear("Report:TX_Form944", "AdjSpcSSMed Date", CStr(dtpAdjustSpecialSSMed.Value))

        'Options Item
        go_Company.SaveSettingYear("Report:TX_Form944", "Deposit State", usrOptionsState.Text)
        If chkOptionsClosed.Checked Then
            ls_Setting = "Yes"
        Else
            ls_Setting = "No"
        End If
        go_Company.SaveSettingYear("Report:TX_Form944", "Business Closed", ls_Setting)
        ' The final date is written even when the business is not marked closed, so the 1/1/1753
        ' value from Load is stored as "01/01/1753".
        ls_Setting = Format(dtpOptionsFinalDate.Value, "MM/dd/yyyy")
        go_Company.SaveSettingYear("Report:TX_Form944", "Final Date", ls_Setting)

        If chkNoSS.Checked Then
            ls_Setting = "Yes"
        Else
            ls_Setting = "No"
        End If
        go_Company.SaveSettingYear("Report:TX_Form944", "Not Subject to SS", ls_Setting)

    End Sub
#End Region

#Region " Control Handlers "
    Private Sub chkOptionsClosed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOptionsClosed.CheckedChanged
        ' The label and picker are enabled only while the business is marked closed.
        lblOptionsFinalDate.Enabled = chkOptionsClosed.Checked
        dtpOptionsFinalDate.Enabled = chkOptionsClosed.Checked
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops further help processing, so F1 shows the same topic as
        ' the Help button.
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        ' Both help paths open the one topic key "RpTX_Form944_Setup" with fMain as the owner.
        cGenB.ShowHelpTopic(fMain, "RpTX_Form944_Setup")
    End Sub
#End Region

#Region " Contols "
    Private Sub chkVoucher_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVoucher.CheckedChanged
        ' Fill-in is available only while a voucher is included. Changing its Enabled value raises
        ' EnabledChanged, which the handler below also listens to.
        chkVoucherFillin.Enabled = chkVoucher.Checked
    End Sub

    ''' <summary>
    ''' This handles EnabledChanged as well as CheckedChanged, so that unchecking Voucher also
    ''' disables Balance. For example, Voucher off disables Fill-in, which then disables Balance
    ''' even if Fill-in is still checked.
    ''' </summary>
    Private Sub chkVoucherFillin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVoucherFillin.CheckedChanged, chkVoucherFillin.EnabledChanged
        If chkVoucherFillin.Enabled Then
            ' While Fill-in is enabled, Balance is available only when Fill-in is checked.
            chkVoucherAmount.Enabled = chkVoucherFillin.Checked
        Else
            chkVoucherAmount.Enabled = False
        End If
    End Sub
#End Region

End Class
