' Lets the user pick which optional columns to include in one of two timesheet detail reports, and
' stores the picks as company settings. The constructor fixes the report identifier. Load and OK
' each map that identifier to the same settings heading. Load turns each stored value into a
' checkbox state, and OK writes every checkbox back before closing. Cancel closes without writing,
' and F1 opens this form's help topic.
Option Explicit On 

Imports RenbeTix.Support

Public Class frmRpTM_Detail_Setup

	''' <summary>
	''' Set once by the constructor and read by both Load and OK, so the same report's settings
	''' section is always read and written.
	''' </summary>
	Private me_Identifier As cEnumR.RpIdentifier

	''' <summary>
	''' Callers must pass the report identifier here, because the form has no other way to learn
	''' which report's settings it edits.
	''' </summary>
	Friend Sub New(ByVal ae_Identifier As cEnumR.RpIdentifier)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		me_Identifier = ae_Identifier
	End Sub

	Private Sub frmRpTM_Detail_Setup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		'##PRIVATE
		Dim ls_SettingHeading As String
		' ---------------------------------------------------------------
		'                                                      10/14/2003
		' Process Form Load for frmRp
		' ---------------------------------------------------------------

		Select Case me_Identifier
			' The daily report maps to heading "Report:TM_DailyDetail" and the employee report to
			' "Report:TM_EmployeeDetail". Only these two identifiers assign a heading.
			Case cEnumR.RpIdentifier.TM_DailyDetailReport_2401
				ls_SettingHeading = "Report:TM_DailyDetail"
				Me.Text = " Timesheet Daily Detail Report Setup"

			Case cEnumR.RpIdentifier.TM_EmployeeDetailReport_2402
				ls_SettingHeading = "Report:TM_EmployeeDetail"
				Me.Text = " Timesheet Detail by Employee Report Setup"
		End Select

		' Stored strings go through CBool, so a missing setting uses its default: "0" becomes
		' False and "1" becomes True. Values saved by OK are "True" or "False", which CBool also
		' accepts. With no saved settings, only Status and Hours start checked.
		chkMode.Checked = CBool(go_Company.GetSetting(ls_SettingHeading, "Include Mode", "0"))
		chkStatus.Checked = CBool(go_Company.GetSetting(ls_SettingHeading, "Include Status", "1"))
		chkPunchIn.Checked = CBool(go_Company.GetSetting(ls_SettingHeading, "Include PunchIn", "0"))
		chkPunchOut.Checked = CBool(go_Company.GetSetting(ls_SettingHeading, "Include PunchOut", "0"))
		chkHours.Checked = CBool(go_Company.GetSetting(ls_SettingHeading, "Include Hours", "1"))
		chkPieces.Checked = CBool(go_Company.GetSetting(ls_SettingHeading, "Include Pieces", "0"))
		chkSales.Checked = CBool(go_Company.GetSetting(ls_SettingHeading, "Include Sales", "0"))
		chkRate.Checked = CBool(go_Company.GetSetting(ls_SettingHeading, "Include Rate", "0"))
		chkAmount.Checked = CBool(go_Company.GetSetting(ls_SettingHeading, "Include Amount", "0"))
		chkIncome.Checked = CBool(go_Company.GetSetting(ls_SettingHeading, "Include Income", "0"))
		chkDp.Checked = CBool(go_Company.GetSetting(ls_SettingHeading, "Include Dp", "0"))
		chkJ1.Checked = CBool(go_Company.GetSetting(ls_SettingHeading, "Include J1", "0"))
		chkJ2.Checked = CBool(go_Company.GetSetting(ls_SettingHeading, "Include J2", "0"))
		chkJ3.Checked = CBool(go_Company.GetSetting(ls_SettingHeading, "Include J3", "0"))

	End Sub

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		'##PRIVATE
		Dim ls_SettingHeading As String
		' ---------------------------------------------------------------
		'                                                      10/14/2003
		' Save Setup Data on click of OK
		' ---------------------------------------------------------------

		Select Case me_Identifier
			' These heading strings must match the ones in Load exactly, or saved choices would
			' not be read back.
			Case cEnumR.RpIdentifier.TM_DailyDetailReport_2401
				ls_SettingHeading = "Report:TM_DailyDetail"

			Case cEnumR.RpIdentifier.TM_EmployeeDetailReport_2402
				ls_SettingHeading = "Report:TM_EmployeeDetail"
		End Select

		' Key names must match the Load keys one for one. Each Boolean is saved through CStr, so
		' the stored text is "True" or "False" rather than "1" or "0".
		go_Company.SaveSetting(ls_SettingHeading, "Include Mode", CStr(chkMode.Checked))
		go_Company.SaveSetting(ls_SettingHeading, "Include Status", CStr(chkStatus.Checked))
		go_Company.SaveSetting(ls_SettingHeading, "Include PunchIn", CStr(chkPunchIn.Checked))
		go_Company.SaveSetting(ls_SettingHeading, "Include PunchOut", CStr(chkPunchOut.Checked))
		go_Company.SaveSetting(ls_SettingHeading, "Include Hours", CStr(chkHours.Checked))
		go_Company.SaveSetting(ls_SettingHeading, "Include Pieces", CStr(chkPieces.Checked))
		go_Company.SaveSetting(ls_SettingHeading, "Include Sales", CStr(chkSales.Checked))
		go_Company.SaveSetting(ls_SettingHeading, "Include Rate", CStr(chkRate.Checked))
		go_Company.SaveSetting(ls_SettingHeading, "Include Amount", CStr(chkAmount.Checked))
		go_Company.SaveSetting(ls_SettingHeading, "Include Income", CStr(chkIncome.Checked))
		go_Company.SaveSetting(ls_SettingHeading, "Include Dp", CStr(chkDp.Checked))
		go_Company.SaveSetting(ls_SettingHeading, "Include J1", CStr(chkJ1.Checked))
		go_Company.SaveSetting(ls_SettingHeading, "Include J2", CStr(chkJ2.Checked))
		go_Company.SaveSetting(ls_SettingHeading, "Include J3", CStr(chkJ3.Checked))

		' The form closes only after all fourteen settings have been written.
		Me.Close()

	End Sub

	''' <summary>
	''' Closing here skips the save, so any checkbox changes made since Load are discarded.
	''' </summary>
	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		'##PRIVATE
		' ---------------------------------------------------------------
		'                                                      10/14/2003
		' Close form on click of Cancel
		' ---------------------------------------------------------------

		Me.Close()

	End Sub
	''' <summary>
	''' Setting Handled to True marks the F1 request as dealt with before this form's own topic is
	''' shown.
	''' </summary>
	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		'##PRIVATE
		' ---------------------------------------------------------------
		'                                                      06/01/2004
		' Process F1 Help event
		' ---------------------------------------------------------------

		hlpevent.Handled = True
		ShowHelp()

	End Sub
	''' <summary>
	''' Opens the "RpTM_Detail_Setup" topic through cGenB, passing fMain.
	''' </summary>
	Private Sub ShowHelp()
		'##PRIVATE
		' ---------------------------------------------------------------
		'                                                      06/01/2004
		' Show help for this form
		' ---------------------------------------------------------------

		cGenB.ShowHelpTopic(fMain, "RpTM_Detail_Setup")

	End Sub
End Class
