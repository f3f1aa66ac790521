''' <summary>
''' A settings dialog for the TX Form 943 report. On load, Fill reads each stored value through
''' clsRpTX_Form943.GetSetting and sets the matching radio button, check box, text box or date
''' picker. On OK, Save writes the control states back through go_Company: deposit, overpayment,
''' heading, designee and voucher options go through SaveSetting, while the adjustment, date, state
''' code, address and no-future flags go through SaveSettingYear. Voucher check boxes form a chain:
''' amount depends on fill-in, which depends on include-voucher.
''' </summary>
Public Class frmRpTX_Form943_Setup

    Private Sub frmRpTX_Form943_Setup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Fill()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Save()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Fill()
        ' Only the exact string "Semiweekly" selects that option. Any other stored value,
        ' including an empty one, falls to Monthly, so the second radio button of each pair acts
        ' as the default.
        If clsRpTX_Form943.GetSetting("Deposit Schedule") = "Semiweekly" Then
            rdoSemiweekly.Checked = True
        Else
            rdoMonthly.Checked = True
        End If
        If clsRpTX_Form943.GetSetting("Overpayment Option") = "Apply to Next Return" Then
            rdoNextReturn.Checked = True
        Else
            rdoRefund.Checked = True
        End If
        ' Yes/No flags check their box only on an exact "Yes". Save writes "Yes" or "No", so a
        ' saved value round-trips.
        If clsRpTX_Form943.GetSetting("Print Company Name") = "Yes" Then
            chkHeading.Checked = True
        Else
            chkHeading.Checked = False
        End If
        If clsRpTX_Form943.GetSetting("Print Designee") = "Yes" Then
            chkPrintDesignee.Checked = True
        Else
            chkPrintDesignee.Checked = False
        End If
        ' Changing chkVoucher.Checked raises chkVoucher_CheckedChanged, which sets whether fill-in
        ' is enabled. That in turn decides whether the amount box is enabled.
        If clsRpTX_Form943.GetSetting("Include Voucher") = "Yes" Then
            chkVoucher.Checked = True
        Else
            chkVoucher.Checked = False
        End If
        If clsRpTX_Form943.GetSetting("Fill-in Voucher") = "Yes" Then
            chkVoucherFillin.Checked = True
        Else
            chkVoucherFillin.Checked = False
        End If
        If clsRpTX_Form943.GetSetting("Balance on Voucher") = "Yes" Then
            chkVoucherAmount.Checked = True
        Else
            chkVoucherAmount.Checked = False
        End If


        Dim dValue As Decimal
        Dim sValue As String
        sValue = clsRpTX_Form943.GetSetting("Adjustment")
        ' A non-numeric or empty stored adjustment shows as zero. For example, "12.5" displays
        ' "12.50" and "abc" displays "0.00".
        If IsNumeric(sValue) Then
            dValue = CDec(sValue)
        Else
            dValue = 0
        End If
        txtAdjustment.Text = Format(dValue, "0.00")
        sValue = clsRpTX_Form943.GetSetting("Adjustment Date")
        ' Expects the stored value to be a date string that CDate can parse. Save stores it with
        ' CStr, so both sides use the same current-culture conversion.
        dtpAdjustment.Value = CDate(sValue)
        txtStateCode.Text = clsRpTX_Form943.GetSetting("State Code")
        If clsRpTX_Form943.GetSetting("Different Address") = "Yes" Then
            chkDifferentAddress.Checked = True
        Else
            chkDifferentAddress.Checked = False
        End If
        If clsRpTX_Form943.GetSetting("No Future") = "Yes" Then
            chkNoFuture.Checked = True
        Else
            chkNoFuture.Checked = False
        End If
    End Sub

    Private Sub Save()
        Dim sSetting As String
        If rdoSemiweekly.Checked Then
            sSetting = "Semiweekly"
        Else
            sSetting = "Monthly"
        End If
        ' Every value is written under the "Report:TX_Form943" section, using the same key names
        ' that Fill reads.
        go_Company.SaveSetting("Report:TX_Form943", "Deposit Schedule", sSetting)


        If rdoNextReturn.Checked Then
            sSetting = "Apply to Next Return"
        Else
            sSetting = "Refund"
        End If
        go_Company.SaveSetting("Report:TX_Form943", "Overpayment Option", sSetting)

        If chkHeading.Checked Then
            sSetting = "Yes"
        Else
            sSetting = "No"
        End If
        go_Company.SaveSetting("Report:TX_Form943", "Print Company Name", sSetting)


        If chkPrintDesignee.Checked Then
            sSetting = "Yes"
        Else
            sSetting = "No"
        End If
        go_Company.SaveSetting("Report:TX_Form943", "Print Designee", sSetting)

        If chkVoucher.Checked Then
            sSetting = "Yes"
        Else
            sSetting = "No"
        End If
        go_Company.SaveSetting("Report:TX_Form943", "Include Voucher", sSetting)

        If chkVoucherFillin.Checked Then
            sSetting = "Yes"
        Else
            sSetting = "No"
        End If
        go_Company.SaveSetting("Report:TX_Form943", "Fill-in Voucher", sSetting)

        If chkVoucherAmount.Checked Then
            sSetting = "Yes"
        Else
            sSetting = "No"
        End If
        go_Company.SaveSetting("Report:TX_Form943", "Balance on Voucher", sSetting)


        'save these as an annual setting for the report year only!
        go_Company.SaveSettingYear("Report:TX_Form943", "Adjustment", txtAdjustment.Text)
        ' The date is stored as text via CStr, which is the form that CDate in Fill reads back.
        go_Company.SaveSettingYear("Report:TX_Form943", "Adjustment Date", CStr(dtpAdjustment.Value))
        go_Company.SaveSettingYear("Report:TX_Form943", "State Code", txtStateCode.Text)
        If chkDifferentAddress.Checked Then
            sSetting = "Yes"
        Else
            sSetting = "No"
        End If
        go_Company.SaveSettingYear("Report:TX_Form943", "Different Address", sSetting)
        If chkNoFuture.Checked Then
            sSetting = "Yes"
        Else
            sSetting = "No"
        End If
        go_Company.SaveSettingYear("Report:TX_Form943", "No Future", sSetting)


    End Sub

    Private Sub txtadjustment_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim dAmount As Decimal
        If Not IsNumeric(txtAdjustment.Text) Then
            dAmount = 0
        Else
            dAmount = CDec(txtAdjustment.Text)
        End If
        txtAdjustment.Text = Format(dAmount, "0.00")

    End Sub

    ''' <summary>
    ''' Character code 13 is Enter. In these controls it is turned into a Tab, so focus moves to the
    ''' next control. Setting Handled stops the control from processing the Enter character itself.
    ''' </summary>
    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles rdoMonthly.KeyPress, rdoSemiweekly.KeyPress, rdoRefund.KeyPress, rdoNextReturn.KeyPress, chkNoFuture.KeyPress, chkDifferentAddress.KeyPress, chkVoucher.KeyPress, txtStateCode.KeyPress
        If Convert.ToInt32(e.KeyChar) = 13 Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkVoucher_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVoucher.CheckedChanged
        ' The fill-in option can only be changed while a voucher is included.
        chkVoucherFillin.Enabled = chkVoucher.Checked
    End Sub

    ''' <summary>
    ''' This also runs on EnabledChanged, so disabling fill-in reaches the amount box. For example,
    ''' unchecking the voucher disables fill-in, and then the amount is disabled even if fill-in
    ''' stays checked. The amount is enabled only when fill-in is both enabled and checked.
    ''' </summary>
    Private Sub chkVoucherFillin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVoucherFillin.CheckedChanged, chkVoucherFillin.EnabledChanged
        If chkVoucherFillin.Enabled Then
            chkVoucherAmount.Enabled = chkVoucherFillin.Checked
        Else
            chkVoucherAmount.Enabled = False
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled stops the default help processing. F1 then opens the same
        ' topic as the Help button.
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        ' Opens the "RpTX_Form943_Setup" help topic with fMain passed as the owner.
        Support.cGenB.ShowHelpTopic(fMain, "RpTX_Form943_Setup")
    End Sub

End Class
