' Shows and edits the setup values for one quarter of the TX Form 941 report, with quarters
' indexed 0 to 3. The constructor stores the starting quarter. Load selects it in the quarter
' combo, and that combo's handler relabels the form and calls Fill, which reads each value through
' clsRpTX_Form941.GetSetting. Change events set a dirty flag that Fill clears, and the flag is
' read only when the user switches quarter, where it triggers a prompt to save the quarter being
' left. OK writes the shown quarter through Save and closes; Cancel closes without writing it.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Public Class frmRpTX_Form941_Setup
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Zero-based quarter index, matching the combo index and the label cases (0 is March, 3 is
	''' December). Fill reads with it and Save builds its key prefix from it. It still holds the
	''' quarter being left while the combo handler runs Save.
	''' </summary>
	Private mi_Quarter As Integer
	''' <summary>
	''' Set by Control_Changed and cleared at the end of Fill. Only the quarter combo handler reads
	''' it, to decide whether to prompt before switching.
	''' </summary>
	Private mb_Dirty As Boolean
	
	
	''' <summary>
	''' Only stores the quarter here; the controls are filled later through Load and the combo
	''' handler, once InitializeComponent has created them.
	''' </summary>
	Public Sub New(ByVal ai_Quarter As Integer)
		MyBase.New()
		

		'This call is required by the Windows Form Designer.
		InitializeComponent()
		mi_Quarter = ai_Quarter
	End Sub
	
    Private Sub frmRpTX_Form941_Setup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Setting the index raises SelectedIndexChanged when it changes the selection. That
        ' handler sets the label and calls Fill, so Load does not call Fill itself.
        cboQuarter.SelectedIndex = mi_Quarter

	End Sub
	
	''' <summary>
	''' Saves the shown quarter whether or not anything was marked dirty, then returns OK to the
	''' caller.
	''' </summary>
	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Save()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
	
	''' <summary>
	''' Maps each stored text to control state. Choices are matched exactly, so any other text,
	''' including an empty string, gives the second option or an unchecked box. For example, a
	''' "Deposit Schedule" of "Monthly" or "" both select Monthly.
	''' </summary>
	Private Sub Fill()
		
		Dim s_Value As String
		Dim c_Value As Decimal
		
		txtDay12.Text = clsRpTX_Form941.GetSetting(mi_Quarter, "Day 12 Employees")
		
		s_Value = clsRpTX_Form941.GetSetting(mi_Quarter, "Deposit Schedule")
		If s_Value = "Semiweekly" Then
			rdoSemiweekly.Checked = True
		Else
			rdoMonthly.Checked = True
		End If
		
		s_Value = clsRpTX_Form941.GetSetting(mi_Quarter, "Overpayment Option")
		If s_Value = "Apply to Next Return" Then
			rdoNextReturn.Checked = True
		Else
			rdoRefund.Checked = True
		End If
		
		s_Value = clsRpTX_Form941.GetSetting(mi_Quarter, "Include Voucher")
		If s_Value = "Yes" Then
			chkVoucher.Checked = True
		Else
			chkVoucher.Checked = False
		End If
		
		s_Value = clsRpTX_Form941.GetSetting(mi_Quarter, "Fill-in Voucher")
		If s_Value = "Yes" Then
			chkVoucherFillin.Checked = True
		Else
			chkVoucherFillin.Checked = False
		End If
		
		s_Value = clsRpTX_Form941.GetSetting(mi_Quarter, "Balance on Voucher")
		If s_Value = "Yes" Then
			chkVoucherAmount.Checked = True
		Else
			chkVoucherAmount.Checked = False
		End If
		
		s_Value = clsRpTX_Form941.GetSetting(mi_Quarter, "Print Designee")
		If s_Value = "Yes" Then
			chkPrintDesignee.Checked = True
		Else
			chkPrintDesignee.Checked = False
		End If
		
		s_Value = clsRpTX_Form941.GetSetting(mi_Quarter, "Print Preparer")
		If s_Value = "Yes" Then
			chkPrintPreparer.Checked = True
		Else
			chkPrintPreparer.Checked = False
		End If
		
		' A non-numeric stored amount falls back to zero and is shown with two decimals: "12.5"
		' becomes "12.50" and "" becomes "0.00", the same form the Validating handlers produce.
		s_Value = clsRpTX_Form941.GetSetting(mi_Quarter, "AdjTips")
		If IsNumeric(s_Value) Then
			c_Value = CDec(s_Value)
		Else
			c_Value = CDec("0.00")
		End If
		txtAdjustTips.Text = Format(c_Value, "0.00")
		s_Value = clsRpTX_Form941.GetSetting(mi_Quarter, "AdjTips Date")
		' Parsed with CDate under the current culture, matching the CStr used for these dates in
		' Save.
		dtpAdjustTips.Value = CDate(s_Value)
		
		s_Value = clsRpTX_Form941.GetSetting(mi_Quarter, "AdjWithholding")
		If IsNumeric(s_Value) Then
			c_Value = CDec(s_Value)
		Else
			c_Value = CDec("0.00")
		End If
		txtAdjustWithholding.Text = Format(c_Value, "0.00")
		s_Value = clsRpTX_Form941.GetSetting(mi_Quarter, "AdjWithholding Date")
		dtpAdjustWithholding.Value = CDate(s_Value)
		
		s_Value = clsRpTX_Form941.GetSetting(mi_Quarter, "AdjSSMed")
		If IsNumeric(s_Value) Then
			c_Value = CDec(s_Value)
		Else
			c_Value = CDec("0.00")
		End If
		txtAdjustSSMed.Text = Format(c_Value, "0.00")
		s_Value = clsRpTX_Form941.GetSetting(mi_Quarter, "AdjSSMed Date")
		dtpAdjustSSMed.Value = CDate(s_Value)
		
		s_Value = clsRpTX_Form941.GetSetting(mi_Quarter, "AdjSpcIncomeTax")
		If IsNumeric(s_Value) Then
			c_Value = CDec(s_Value)
		Else
			c_Value = CDec("0.00")
		End If
		txtAdjustSpecialIncomeTax.Text = Format(c_Value, "0.00")
		s_Value = clsRpTX_Form941.GetSetting(mi_Quarter, "AdjSpcIncomeTax Date")
		dtpAdjustSpecialIncomeTax.Value = CDate(s_Value)
		
		s_Value = clsRpTX_Form941.GetSetting(mi_Quarter, "AdjSpcSSMed")
		If IsNumeric(s_Value) Then
			c_Value = CDec(s_Value)
		Else
			c_Value = CDec("0.00")
		End If
		txtAdjustSpecialSSMed.Text = Format(c_Value, "0.00")
		s_Value = clsRpTX_Form941.GetSetting(mi_Quarter, "AdjSpcSSMed Date")
		dtpAdjustSpecialSSMed.Value = CDate(s_Value)
		
		usrOptionsState.Text = clsRpTX_Form941.GetSetting(mi_Quarter, "Deposit State")
		' The final date is parsed only when the business is marked closed, using the fixed
		' MM/dd/yyyy format that Save writes. Otherwise the picker gets 1/1/1753, the lowest date
		' a DateTimePicker accepts. Setting the checkbox raises its CheckedChanged, which enables
		' or disables the picker.
		s_Value = clsRpTX_Form941.GetSetting(mi_Quarter, "Business Closed")
		If s_Value = "Yes" Then
			chkOptionsClosed.Checked = True
			dtpOptionsFinalDate.Value = Date.ParseExact(clsRpTX_Form941.GetSetting(mi_Quarter, "Final Date"), "MM/dd/yyyy", System.Globalization.CultureInfo.CurrentCulture)
		Else
			chkOptionsClosed.Checked = False
			dtpOptionsFinalDate.Value = #1/1/1753#
		End If
		
		s_Value = clsRpTX_Form941.GetSetting(mi_Quarter, "Seasonal")
		If s_Value = "Yes" Then
			chkOptionsSeasonal.Checked = True
		Else
			chkOptionsSeasonal.Checked = False
		End If
		
		s_Value = clsRpTX_Form941.GetSetting(mi_Quarter, "Not Subject to SS")
		If s_Value = "Yes" Then
			chkNoSS.Checked = True
		Else
			chkNoSS.Checked = False
		End If
		
		s_Value = clsRpTX_Form941.GetSetting(mi_Quarter, "Include Sick Pay")
		If s_Value = "Yes" Then
			chkOptionsSickPay.Checked = True
		Else
			chkOptionsSickPay.Checked = False
		End If
		
		' Must come last: setting Text and Checked above raises Control_Changed, which sets the
		' flag. Without this, a freshly filled quarter would prompt on the next switch.
		mb_Dirty = False
		
	End Sub
	
	''' <summary>
	''' Writes every control's value under "Report:TX_Form941" with keys prefixed by "Qtr ", the
	''' index as stored, and a space. For example, index 2 gives "Qtr 2 Deposit Schedule". Yes/No
	''' boxes are written as "Yes" or "No", matching what Fill tests for.
	''' </summary>
	Private Sub Save()
		
		Dim s_Temp As String
		Dim s_Month As String
		
		s_Month = "Qtr " & CStr(mi_Quarter) & " "
		
        modMain.go_Company.SaveSettingYear("Report:TX_Form941", s_Month & "Day 12 Employees", txtDay12.Text)
		
		If rdoSemiweekly.Checked Then
			s_Temp = "Semiweekly"
		Else
			s_Temp = "Monthly"
		End If
		modMain.go_Company.SaveSettingYear("Report:TX_Form941", s_Month & "Deposit Schedule", s_Temp)
		' Also stored once, without a quarter prefix and through SaveSetting rather than
		' SaveSettingYear, as a "Default" key holding the most recently saved choice. The next
		' five choices get the same pairing.
		modMain.go_Company.SaveSetting("Report:TX_Form941", "Default Deposit Schedule", s_Temp)
		
		If rdoNextReturn.Checked Then
			s_Temp = "Apply to Next Return"
		Else
			s_Temp = "Refund"
		End If
        modMain.go_Company.SaveSettingYear("Report:TX_Form941", s_Month & "Overpayment Option", s_Temp)
		modMain.go_Company.SaveSetting("Report:TX_Form941", "Default Overpayment Option", s_Temp)
		
		If chkVoucher.Checked Then
			s_Temp = "Yes"
		Else
			s_Temp = "No"
		End If
        modMain.go_Company.SaveSettingYear("Report:TX_Form941", s_Month & "Include Voucher", s_Temp)
		modMain.go_Company.SaveSetting("Report:TX_Form941", "Default Include Voucher", s_Temp)
		
		If chkVoucherFillin.Checked Then
			s_Temp = "Yes"
		Else
			s_Temp = "No"
		End If
        modMain.go_Company.SaveSettingYear("Report:TX_Form941", s_Month & "Fill-in Voucher", s_Temp)
		modMain.go_Company.SaveSetting("Report:TX_Form941", "Default Fill-in Voucher", s_Temp)
		
		If chkVoucherAmount.Checked Then
			s_Temp = "Yes"
		Else
			s_Temp = "No"
		End If
        modMain.go_Company.SaveSettingYear("Report:TX_Form941", s_Month & "Balance on Voucher", s_Temp)
		modMain.go_Company.SaveSetting("Report:TX_Form941", "Default Balance on Voucher", s_Temp)
		
		If chkPrintDesignee.Checked Then
			s_Temp = "Yes"
		Else
			s_Temp = "No"
		End If
        modMain.go_Company.SaveSettingYear("Report:TX_Form941", s_Month & "Print Designee", s_Temp)
		modMain.go_Company.SaveSetting("Report:TX_Form941", "Default Print Designee", s_Temp)
		
		If chkPrintPreparer.Checked Then
			s_Temp = "Yes"
		Else
			s_Temp = "No"
		End If
        modMain.go_Company.SaveSettingYear("Report:TX_Form941", s_Month & "Print Preparer", s_Temp)
		modMain.go_Company.SaveSetting("Report:TX_Form941", "Default Print Preparer", s_Temp)
		
        ' Stores the box text as shown. The Validating handlers put it into 0.00 form when focus
        ' leaves each box.
        modMain.go_Company.SaveSettingYear("Report:TX_Form941", s_Month & "AdjTips", txtAdjustTips.Text)
        modMain.go_Company.SaveSettingYear("Report:TX_Form941", s_Month & "AdjTips Date", CStr(dtpAdjustTips.Value))
		
        modMain.go_Company.SaveSettingYear("Report:TX_Form941", s_Month & "AdjWithholding", txtAdjustWithholding.Text)
        modMain.go_Company.SaveSettingYear("Report:TX_Form941", s_Month & "AdjWithholding Date", CStr(dtpAdjustWithholding.Value))
		
        modMain.go_Company.SaveSettingYear("Report:TX_Form941", s_Month & "AdjSSMed", txtAdjustSSMed.Text)
        modMain.go_Company.SaveSettingYear("Report:TX_Form941", s_Month & "AdjSSMed Date", CStr(dtpAdjustSSMed.Value))
		
        modMain.go_Company.SaveSettingYear("Report:TX_Form941", s_Month & "AdjSpcIncomeTax", txtAdjustSpecialIncomeTax.Text)
        modMain.go_Company.SaveSettingYear("Report:TX_Form941", s_Month & "AdjSpcIncomeTax Date", CStr(dtpAdjustSpecialIncomeTax.Value))
		
        modMain.go_Company.SaveSettingYear("Report:TX_Form941", s_Month & "AdjSpcSSMed", txtAdjustSpecialSSMed.Text)
        modMain.go_Company.SaveSettingYear("Report:TX_Form941", s_Month & "AdjSpcSSMed Date", CStr(dtpAdjustSpecialSSMed.Value))
		
        modMain.go_Company.SaveSettingYear("Report:TX_Form941", s_Month & "Deposit State", usrOptionsState.Text)
		If chkOptionsClosed.Checked Then
			s_Temp = "Yes"
		Else
			s_Temp = "No"
		End If
        modMain.go_Company.SaveSettingYear("Report:TX_Form941", s_Month & "Business Closed", s_Temp)
		
        ' Written even when the business is not closed. The fixed MM/dd/yyyy format is what Fill's
        ' ParseExact expects.
        s_Temp = Format(dtpOptionsFinalDate.Value, "MM/dd/yyyy")
        modMain.go_Company.SaveSettingYear("Report:TX_Form941", s_Month & "Final Date", s_Temp)
		
		If chkOptionsSeasonal.Checked Then
			s_Temp = "Yes"
		Else
			s_Temp = "No"
		End If
        modMain.go_Company.SaveSettingYear("Report:TX_Form941", s_Month & "Seasonal", s_Temp)
		
		If chkNoSS.Checked Then
			s_Temp = "Yes"
		Else
			s_Temp = "No"
		End If
        modMain.go_Company.SaveSettingYear("Report:TX_Form941", s_Month & "Not Subject to SS", s_Temp)

        If chkOptionsSickPay.Checked Then
            s_Temp = "Yes"
        Else
            s_Temp = "No"
        End If
        modMain.go_Company.SaveSettingYear("Report:TX_Form941", "Include Sick Pay", s_Temp)
		
	End Sub
	
	''' <summary>
	''' Keeps the final-date label and picker enabled only while the closed box is checked. This
	''' also runs when Fill sets the box.
	''' </summary>
	Private Sub chkOptionsClosed_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOptionsClosed.CheckedChanged
		lblOptionsFinalDate.Enabled = chkOptionsClosed.Checked
		dtpOptionsFinalDate.Enabled = chkOptionsClosed.Checked
	End Sub
	
	''' <summary>
	''' The order matters here. The save prompt runs before mi_Quarter changes, so Save writes under
	''' the prefix of the quarter being left. Fill then reloads the new quarter, so answering No
	''' discards the old quarter's edits.
	''' </summary>
	Private Sub cboQuarter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboQuarter.SelectedIndexChanged
		
		Dim s_Quarter As String
		
		If mb_Dirty Then
			Select Case mi_Quarter
				Case 0 : s_Quarter = "1st Quarter"
				Case 1 : s_Quarter = "2nd Quarter"
				Case 2 : s_Quarter = "3rd Quarter"
				Case 3 : s_Quarter = "4th Quarter"
			End Select
			If MessageBox.Show("Do you want to save the changes to the " & s_Quarter & " setup?", "Save Changes", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
				Save()
			End If
		End If
		
		mi_Quarter = cboQuarter.SelectedIndex
		
		' The label names the 12th of the quarter's last month.
		Select Case mi_Quarter
			Case 0 : lblDay12.Text = "Number of employees on March 12th:"
			Case 1 : lblDay12.Text = "Number of employees on June 12th:"
			Case 2 : lblDay12.Text = "Number of employees on September 12th:"
			Case 3 : lblDay12.Text = "Number of employees on December 12th:"
		End Select
		
		Fill()
		
	End Sub
	
	''' <summary>
	''' Blanks non-numeric input instead of cancelling, so focus can always leave the box. A blank
	''' box is saved as empty text, and Fill shows it back unchanged.
	''' </summary>
	Private Sub txtday12_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDay12.Validating
		If Not IsNumeric(txtDay12.Text) Then
			txtDay12.Text = ""
		End If
	End Sub
	
    ''' <summary>
    ''' Only the controls listed in Handles mark the quarter dirty. Edits to the other controls are
    ''' written only when Save runs, either through OK or a Yes answer to the prompt.
    ''' </summary>
    Private Sub Control_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDay12.TextChanged, rdoSemiweekly.CheckedChanged, rdoMonthly.CheckedChanged, rdoNextReturn.CheckedChanged, rdoRefund.CheckedChanged, chkNoSS.CheckedChanged, chkOptionsClosed.CheckedChanged, chkOptionsSeasonal.CheckedChanged, dtpOptionsFinalDate.ValueChanged, txtAdjustTips.TextChanged
		mb_Dirty = True
	End Sub
	
    ''' <summary>
    ''' Normalises the amount to two decimals, and anything non-numeric becomes 0.00. For example,
    ''' "7" becomes "7.00". Validation is never cancelled.
    ''' </summary>
    Private Sub txtAdjustTips_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAdjustTips.Validating
        Dim c_Value As Decimal

        If Not IsNumeric(txtAdjustTips.Text) Then
            c_Value = CDec("0.00")
        Else
            c_Value = CDec(txtAdjustTips.Text)
        End If
        txtAdjustTips.Text = Format(c_Value, "0.00")
    End Sub

    ''' <summary>
    ''' Same normalisation as the tips amount, applied to the withholding box.
    ''' </summary>
    Private Sub txtAdjustWithholding_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAdjustWithholding.Validating
        Dim c_Value As Decimal

        If Not IsNumeric(txtAdjustWithholding.Text) Then
            c_Value = CDec("0.00")
        Else
            c_Value = CDec(txtAdjustWithholding.Text)
        End If
        txtAdjustWithholding.Text = Format(c_Value, "0.00")
    End Sub

    ''' <summary>
    ''' Same normalisation, applied to the social security and Medicare box.
    ''' </summary>
    Private Sub txtAdjustSSMed_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAdjustSSMed.Validating
        Dim c_Value As Decimal

        If Not IsNumeric(txtAdjustSSMed.Text) Then
            c_Value = CDec("0.00")
        Else
            c_Value = CDec(txtAdjustSSMed.Text)
        End If
        txtAdjustSSMed.Text = Format(c_Value, "0.00")
    End Sub

    ''' <summary>
    ''' Same normalisation, applied to the special income tax box.
    ''' </summary>
    Private Sub txtAdjustSpecialIncomeTax_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAdjustSpecialIncomeTax.Validating
        Dim c_Value As Decimal

        If Not IsNumeric(txtAdjustSpecialIncomeTax.Text) Then
            c_Value = CDec("0.00")
        Else
            c_Value = CDec(txtAdjustSpecialIncomeTax.Text)
        End If
        txtAdjustSpecialIncomeTax.Text = Format(c_Value, "0.00")
    End Sub

    ''' <summary>
    ''' Same normalisation, applied to the special social security and Medicare box.
    ''' </summary>
    Private Sub txtAdjustSpecialSSMed_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtAdjustSpecialSSMed.Validating
        Dim c_Value As Decimal

        If Not IsNumeric(txtAdjustSpecialSSMed.Text) Then
            c_Value = CDec("0.00")
        Else
            c_Value = CDec(txtAdjustSpecialSSMed.Text)
        End If
        txtAdjustSpecialSSMed.Text = Format(c_Value, "0.00")
    End Sub

    ''' <summary>
    ''' Turns Enter (character 13) into a Tab so focus moves to the next control. Marking the key
    ''' handled stops the control from also processing Enter.
    ''' </summary>
    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDay12.KeyPress, chkNoSS.KeyPress, chkVoucher.KeyPress, cboQuarter.KeyPress, rdoNextReturn.KeyPress, rdoRefund.KeyPress, chkOptionsClosed.KeyPress, chkOptionsSeasonal.KeyPress, rdoSemiweekly.KeyPress, rdoMonthly.KeyPress, dtpOptionsFinalDate.KeyPress, txtAdjustTips.KeyPress
        If Convert.ToInt32(e.KeyChar) = 13 Then
            System.Windows.Forms.SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Discards only the quarter on screen. Quarters saved by a Yes answer while switching stay
    ''' written.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enables fill-in only while the voucher is included. Its checked state is kept, not cleared.
    ''' </summary>
    Private Sub chkVoucher_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVoucher.CheckedChanged
        chkVoucherFillin.Enabled = chkVoucher.Checked
    End Sub

    ''' <summary>
    ''' Also handles EnabledChanged, so unchecking the voucher cascades. Fill-in becomes disabled,
    ''' which disables the amount box even if fill-in stays checked.
    ''' </summary>
    Private Sub chkVoucherFillin_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkVoucherFillin.CheckedChanged, chkVoucherFillin.EnabledChanged
        If chkVoucherFillin.Enabled Then
            chkVoucherAmount.Enabled = chkVoucherFillin.Checked
        Else
            chkVoucherAmount.Enabled = False
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Marking the event handled stops the default help processing, so only the form's own topic is
    ''' shown.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' The same topic is shown for the Help button and for F1.
        Support.cGenB.ShowHelpTopic(modMain.fMain, "RpTX_Form941_Setup")
    End Sub
End Class
