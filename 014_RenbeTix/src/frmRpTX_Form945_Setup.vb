' Shows a dialog for the options of the Form 945 report: radio buttons, check boxes, text boxes
' and two date pickers. On load, Fill reads each value through clsRpTX_Form945.GetSetting. On OK,
' Save writes each value back through modMain.go_Company.SaveSetting under the "Report:TX_Form945"
' section and then closes with OK. Check boxes are stored as "Yes"/"No" and radio choices as fixed
' phrases. CheckedChanged handlers enable dependent controls only while their controlling box
' allows them, and Cancel closes without saving anything.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Public Class frmRpTX_Form945_Setup
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
  
	Private Sub frmRpTX_Form941_Setup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		' Insert code to fill the form
		Fill()
		
	End Sub
	
	''' <summary>
	''' Save runs before DialogResult is set, so the settings are already written when the caller
	''' sees OK.
	''' </summary>
	Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
		
		' Save the info
		Save()
		
		' Close the form
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
		
	End Sub
	
	
	Private Sub Fill()
		
		Dim sTemp As String
		Dim cTemp As Decimal
		
		' Load the check box schedule
		If clsRpTX_Form945.GetSetting("Deposit Schedule") = "Semiweekly" Then
			rdoSemiweekly.Checked = True
		Else
			rdoMonthly.Checked = True
		End If
		
		' Load the overpayment option
		If clsRpTX_Form945.GetSetting("Overpayment Option") = "Apply to Next Return" Then
			rdoNextReturn.Checked = True
		Else
			rdoRefund.Checked = True
		End If
		
		' Load the print heading
		If clsRpTX_Form945.GetSetting("Print Company Name") = "Yes" Then
			chkHeading.Checked = True
		Else
			chkHeading.Checked = False
        End If

        ' Load the print designee
        If clsRpTX_Form945.GetSetting("Print Designee") = "Yes" Then
            chkPrintDesignee.Checked = True
        Else
            chkPrintDesignee.Checked = False
        End If
		
		' Load the include voucher data
		If clsRpTX_Form945.GetSetting("Include Voucher") = "Yes" Then
			chkVoucher.Checked = True
		Else
			chkVoucher.Checked = False
		End If
		
		' Load the fill-in voucher data
		If clsRpTX_Form945.GetSetting("Fill-in Voucher") = "Yes" Then
			chkVoucherFillin.Checked = True
		Else
			chkVoucherFillin.Checked = False
		End If
		
		' Load the balance due as the balance on the voucher
		If clsRpTX_Form945.GetSetting("Balance on Voucher") = "Yes" Then
			chkVoucherAmount.Checked = True
		Else
			chkVoucherAmount.Checked = False
		End If
		
		sTemp = clsRpTX_Form945.GetSetting("Adjustment")
		' A stored value that is not numeric falls back to zero. For example, "12.5" shows as
		' "12.50" and "abc" shows as "0.00".
		If IsNumeric(sTemp) Then
			cTemp = CDec(sTemp)
		Else
			cTemp = 0
		End If
		Me.txtAdjustment.Text = Format(cTemp, "0.00")
		
		sTemp = clsRpTX_Form945.GetSetting("Adjustment Date")
		' With Option Strict Off, the string is converted to a Date implicitly using the current
		' culture, so a stored value that cannot be converted raises an error during load.
		dtpAdjustment.Value = sTemp
		
		' Load state cod
		txtStateCode.Text = clsRpTX_Form945.GetSetting("State Code")

		' Load the different address flag
		If clsRpTX_Form945.GetSetting("Different Address") = "Yes" Then
			chkDifferentAddress.Checked = True
		Else
			chkDifferentAddress.Checked = False
		End If
		
		' load no future data
		If clsRpTX_Form945.GetSetting("No Future") = "Yes" Then
			
			' Load the no future check box
			chkNoFuture.Checked = True
			
			' Load the final date
			sTemp = clsRpTX_Form945.GetSetting("Final Date")
			' The value must match MM/dd/yyyy exactly, which is the format Save writes. Any other
			' text makes ParseExact throw.
			dtpFinalDate.Value = Date.ParseExact(sTemp, "MM/dd/yyyy", System.Globalization.CultureInfo.CurrentCulture)
		Else
			chkNoFuture.Checked = False
			' When No Future is off, the picker is set to its default minimum date as a
			' placeholder.
			dtpFinalDate.Value = #1/1/1753#
		End If
		
		
	End Sub
	
	Private Sub Save()
		
		Dim sTemp As String
		
		' Get the check box schedule
		If rdoSemiweekly.Checked Then
			sTemp = "Semiweekly"
		Else
			sTemp = "Monthly"
        End If
        ' Each key name written here must match the key read in Fill, or the value will not
        ' round-trip between sessions.
        modMain.go_Company.SaveSetting("Report:TX_Form945", "Deposit Schedule", sTemp)
		
		' Get the overpayment option
		If rdoNextReturn.Checked Then
			sTemp = "Apply to Next Return"
		Else
			sTemp = "Refund"
        End If
        modMain.go_Company.SaveSetting("Report:TX_Form945", "Overpayment Option", sTemp)
		
		' Get the print heading
		If chkHeading.Checked Then
			sTemp = "Yes"
		Else
			sTemp = "No"
        End If
        modMain.go_Company.SaveSetting("Report:TX_Form945", "Print Company Name", sTemp)

        ' Get the print designee
        If chkPrintDesignee.Checked Then
            sTemp = "Yes"
        Else
            sTemp = "No"
        End If
        modMain.go_Company.SaveSetting("Report:TX_Form945", "Print Designee", sTemp)

		
		' Get the include voucher data
		If chkVoucher.Checked Then
			sTemp = "Yes"
		Else
			sTemp = "No"
        End If
        modMain.go_Company.SaveSetting("Report:TX_Form945", "Include Voucher", sTemp)
		
		' Get the fill-in voucher data
		If chkVoucherFillin.Checked Then
			sTemp = "Yes"
		Else
			sTemp = "No"
        End If
        modMain.go_Company.SaveSetting("Report:TX_Form945", "Fill-in Voucher", sTemp)
		
		' Get the balance due as the balance on the voucher
		If chkVoucherAmount.Checked Then
			sTemp = "Yes"
		Else
			sTemp = "No"
        End If
        modMain.go_Company.SaveSetting("Report:TX_Form945", "Balance on Voucher", sTemp)
		
		' The text is stored as typed. The Validating handler normally reformats it to two
		' decimals when focus leaves the box, and Fill checks it again with IsNumeric.
		sTemp = Me.txtAdjustment.Text
        modMain.go_Company.SaveSetting("Report:TX_Form945", "Adjustment", sTemp)
		' Implicit Date-to-String conversion uses the current culture's format, unlike the fixed
		' format used for Final Date. Fill reads the value back with the same implicit conversion.
		sTemp = dtpAdjustment.Value
        modMain.go_Company.SaveSetting("Report:TX_Form945", "Adjustment Date", sTemp)
		
		' Save the state code
		sTemp = txtStateCode.Text
        modMain.go_Company.SaveSetting("Report:TX_Form945", "State Code", sTemp)
		
		' Get the different address flag
		If chkDifferentAddress.Checked Then
			sTemp = "Yes"
		Else
			sTemp = "No"
        End If
        modMain.go_Company.SaveSetting("Report:TX_Form945", "Different Address", sTemp)
		
		' Get the No Future flag
		If chkNoFuture.Checked Then
			sTemp = "Yes"
		Else
			sTemp = "No"
        End If
        modMain.go_Company.SaveSetting("Report:TX_Form945", "No Future", sTemp)
		
		' Get the final date
		sTemp = Format(dtpFinalDate.Value, "MM/dd/yyyy")
        modMain.go_Company.SaveSetting("Report:TX_Form945", "Final Date", sTemp)

    End Sub

	Private Sub chkNoFuture_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkNoFuture.CheckedChanged
		
		' The final date can be edited only while No Future is checked.
		Me.lblFinalDate.Enabled = chkNoFuture.Checked
		Me.dtpFinalDate.Enabled = chkNoFuture.Checked

    End Sub
	
	''' <summary>
	''' The handler never sets Cancel, so invalid input such as "abc" becomes "0.00" instead of
	''' keeping focus in the box.
	''' </summary>
	Private Sub txtadjustment_Validating(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles txtAdjustment.Validating
		Dim cTemp As Decimal
		
		If IsNumeric(txtAdjustment.Text) = False Then
			cTemp = 0
		Else
			cTemp = CDec(txtAdjustment.Text)
		End If
		txtAdjustment.Text = Format(cTemp, "0.00")
		
    End Sub

	Private Sub Control_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAdjustment.KeyPress, txtStateCode.KeyPress, chkNoFuture.KeyPress, dtpFinalDate.KeyPress, rdoSemiweekly.KeyPress, chkDifferentAddress.KeyPress, rdoRefund.KeyPress, rdoMonthly.KeyPress, rdoNextReturn.KeyPress, chkVoucher.KeyPress
		' Enter (character 13) moves focus to the next control as Tab would. Setting Handled keeps
		' the key from reaching the control. This applies only to the controls listed in Handles.
		If Convert.ToInt32(eventArgs.KeyChar) = 13 Then
			System.Windows.Forms.SendKeys.Send("{TAB}")
			eventArgs.Handled = True
		End If
    End Sub
	
	
	Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
	End Sub
	
	Private Sub chkVoucher_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkVoucher.CheckedChanged
		
		' Changing Enabled here raises EnabledChanged on chkVoucherFillin, which in turn updates
		' chkVoucherAmount.
		chkVoucherFillin.Enabled = chkVoucher.Checked
		
	End Sub
	
	''' <summary>
	''' Handling EnabledChanged as well as CheckedChanged lets the state cascade. Unchecking Include
	''' Voucher disables Fill-in, which disables Balance on Voucher, even while Fill-in stays
	''' checked. Disabled boxes keep their checked state and are still saved.
	''' </summary>
	Private Sub chkVoucherFillin_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkVoucherFillin.CheckedChanged, chkVoucherFillin.EnabledChanged
		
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
        ' Marking the event handled stops the default help processing, so F1 and the Help button
        ' show the same topic.
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        RenbeTix.Support.cGenB.ShowHelpTopic(modMain.fMain, "RpTX1099_Form945_Setup")
    End Sub

End Class
