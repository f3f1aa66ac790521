' Uploads a direct deposit ACH file for the organization passed to the constructor and reports the
' result. When the form becomes visible it reads the file's first record to fill the run date/time
' and modifier fields, and it enables Transmit only if that record parses. Load restores the user
' name, password, proxy, URL and timeout settings, and Closing writes them back and pops
' go_FormStack. Transmit validates the inputs, checks every record of the file, and hands the text
' to clsAchIntercept. It then turns that object's results into caption/data rows, which the report
' controller generates and displays.
#Region "Imports..."
Imports RenbeTix.Support
#End Region

Public Class frmDDIntercept

#Region "Variables..."

	''' <summary>
	''' Supplies OriginatorName and DDFileSpec, which Load, VisibleChanged and Transmit read; it is
	''' set once, in the constructor.
	''' </summary>
	Private mo_DDOrg As clsDDOrg

#End Region

	''' <summary>
	''' The starting height of 208 is the same height chkAdvanced_CheckedChanged uses when the
	''' advanced fields are hidden.
	''' </summary>
	Public Sub New(ByVal ao_DDOrg As clsDDOrg)

		' This call is required by the Windows Form Designer.
		InitializeComponent()

		'Initialize form.
		Me.Height = 208

		'Initialize variables
		mo_DDOrg = ao_DDOrg

	End Sub

#Region "Event Procedures..."

	Private Sub frmDDIntercept_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

		'Get data from original ACH file and insert in field
		txtOriginator.Text = mo_DDOrg.OriginatorName
		txtFile.Text = mo_DDOrg.DDFileSpec

		'Get saved settings and insert in fields
		txtUserName.Text = go_Program.GetSetting("Intercept", "User Name", "")
		' Closing saves the flag as CStr(Boolean), so a stored value reads back through CBool; the
		' defaults make Remember Password on and Use Proxy off when nothing is saved yet.
		chkPassword.Checked = CBool(go_Program.GetSetting("Intercept", "Remember Password", "1"))
		' The stored password is restored only while Remember Password is checked; otherwise the
		' box starts blank.
		If chkPassword.Checked = True Then
			txtPassword.Text = go_Program.GetSetting("Intercept", "Password", "")
		Else
			txtPassword.Text = ""
		End If
		chkProxy.Checked = CBool(go_Program.GetSetting("Intercept", "Use Proxy", "0"))
		txtProxyName.Text = go_Program.GetSetting("Intercept", "Proxy Name", "")
		txtProxyPort.Text = go_Program.GetSetting("Intercept", "Proxy Port", "")
		txtURL.Text = go_Program.GetSetting("Intercept", "URL", "https://www.interceptcorporation.com/uploadach.icp")
		' The timeout is kept as text here and is only parsed to a number when Transmit runs.
		txtTimeOut.Text = go_Program.GetSetting("Intercept", "Time Out", "30")

	End Sub

	''' <summary>
	''' Settings are saved on every close, whatever closed the form; when Remember Password is
	''' unchecked the stored password is overwritten with an empty string, so any earlier one is
	''' cleared.
	''' </summary>
	Private Sub frmDDIntercept_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

		'Save settings.
		go_Program.SaveSetting("Intercept", "User Name", txtUserName.Text)
		go_Program.SaveSetting("Intercept", "Remember Password", CStr(chkPassword.Checked))
		If chkPassword.Checked = True Then
			go_Program.SaveSetting("Intercept", "Password", txtPassword.Text)
		Else
			go_Program.SaveSetting("Intercept", "Password", "")
		End If
		go_Program.SaveSetting("Intercept", "Use Proxy", CStr(chkProxy.Checked))
		go_Program.SaveSetting("Intercept", "Proxy Name", txtProxyName.Text)
		go_Program.SaveSetting("Intercept", "Proxy Port", txtProxyPort.Text)
		go_Program.SaveSetting("Intercept", "URL", txtURL.Text)
		go_Program.SaveSetting("Intercept", "Time Out", txtTimeOut.Text)

		'Pop form off stack.
		go_FormStack.Pop()

	End Sub

	''' <summary>
	''' Checks run in order (user name, password, then proxy name and port, only when a proxy is
	''' used). The first failing check shows a message, focuses its field and stops. Checking
	''' chkAdvanced fires its handler, which expands the form so the proxy group is visible before
	''' focus moves there.
	''' </summary>
	Private Sub btnTransmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransmit.Click

		'Validate input.
		'User name missing.
		If txtUserName.Text.Trim = "" Then
			MessageBox.Show("Please Enter A User Name", "User Name Missing", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			txtUserName.Focus()

			'Password missing.
		ElseIf txtPassword.Text.Trim = "" Then
			MessageBox.Show("Please Enter A Password", "Password Missing", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			txtPassword.Focus()

			'Valid so lets transmit.
		Else

			'Proxy server has been selected but server name has not been entered.
			If chkProxy.Checked = True Then
				If txtProxyName.Text.Trim = "" Then
					MessageBox.Show("You have elected to use a proxy server but have not specified the server name.", _
					 "Proxy Server Missing", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					chkAdvanced.Checked = True
					txtProxyName.Focus()
					Return

					'Proxy server port has been selected but number has not been entered.
				ElseIf txtProxyPort.Text.Trim = "" Then
					MessageBox.Show("You have elected to use a proxy server but have not specified the port.", _
					 "Proxy Port Missing", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					chkAdvanced.Checked = True
					txtProxyPort.Focus()
					Return
				End If
			End If

			'Open the ACH file and read the records into a string.
			Dim sr As System.IO.StreamReader
			Dim lo_StrBuild As System.Text.StringBuilder
			Dim lb_BadData As Boolean
			Dim lb_BadRecord As Boolean
			' ReadLine returns Nothing at end of file, which ends the loop; every other line must
			' be exactly 94 characters. A blank line has length 0 and also fails, so a file with a
			' trailing empty line is rejected.
			Try
				sr = New System.IO.StreamReader(mo_DDOrg.DDFileSpec)

				lo_StrBuild = New System.Text.StringBuilder
				lb_BadData = False
				lb_BadRecord = False
				Dim ls_Record As String
				Do
					ls_Record = sr.ReadLine
					If Not IsNothing(ls_Record) Then
						' The loop stops at the first bad line, so only one of the two flags can
						' be set. Lines already read are kept, but they are never sent because the
						' error branch below runs instead.
						If ls_Record.Length <> 94 Then
							lb_BadRecord = True
							Exit Do
						Else

							'If this is a type 5 record check for invalid data.
							If ls_Record.Substring(0, 1) = "5" Then
								' In a record that starts with "5", text from index 20 must begin
								' with one of three values. "PAYROLL" is compared over 7
								' characters, so anything after it passes; the other two are
								' compared over 10.
								If Not (ls_Record.Substring(20, 7) = "PAYROLL") And _
								 Not (ls_Record.Substring(20, 10) = "TAXIMPOUND") And _
								 Not (ls_Record.Substring(20, 10) = "VENDORPYMT") Then
									lb_BadData = True
									Exit Do
								End If
							End If

							'Append record to output and end with a CR/LF.
							lo_StrBuild.Append(ls_Record + vbCrLf)
						End If
					End If
				Loop Until ls_Record Is Nothing

			Catch ex As System.IO.IOException
				' Both handlers return before anything is transmitted; the Finally still closes
				' the reader, and sr stays Nothing when the StreamReader constructor itself threw.
				Dim ls_Message As String
				ls_Message = "ACH File: " + txtFile.Text + vbCrLf + vbCrLf
				ls_Message = ls_Message + "The ACH file could not be opened or read. This could be " + _
				 "because there is no disk in the drive or because the drive is not ready.  " + _
				 "Check the drive and try again."
				MessageBox.Show(ls_Message, "Drive Not Ready", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				Return
			Catch ex As Exception
				MessageBox.Show(ex.ToString)
				Return
			Finally
				If Not IsNothing(sr) Then sr.Close()
			End Try

			'Check that the file was a proper ACH file.
			If lb_BadRecord = True Then
				MessageBox.Show("The file is not a proper ACH file.", "Invalid File Format", _
				 MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

				'The file contains records that were not processed with the correct setting.
			ElseIf lb_BadData = True Then
				MessageBox.Show("The ACH file contains records that were not processed with the correct Intercept setting.  " _
				 + "Check the company's direct deposit setup (advanced).", _
				 "Invalid Records", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

				'Valid ACH file.
			Else

				'Build proxy server string.
				Dim ls_ProxyServer As String
				' Gives "name:port" with both parts trimmed, for example "proxy1:8080"; with no
				' proxy the string is just ":".
				If chkProxy.Checked Then
					ls_ProxyServer = txtProxyName.Text.Trim + ":" + txtProxyPort.Text.Trim
				Else
					ls_ProxyServer = ":"
				End If

				'Transmit ACH file.
				Cursor.Current = Cursors.WaitCursor
				' Falls back to 30 when the text is not numeric, for example when it is blank;
				' "45" gives 45, and CInt rounds a decimal such as "12.7" to 13.
				Dim li_TimeOut As Integer = 30
				If IsNumeric(txtTimeOut.Text) Then li_TimeOut = CInt(txtTimeOut.Text)
				' Constructing clsAchIntercept is the only call made before its ErrCode and count
				' properties are read. The wait cursor is shown only around this step.
				Dim lo_Ach As New clsAchIntercept(lo_StrBuild.ToString, txtUserName.Text, txtPassword.Text, _
				 mo_DDOrg.DDFileSpec, ls_ProxyServer, txtURL.Text, li_TimeOut)
				Cursor.Current = Cursors.Default

				'Report transmission data.
				'Add header data to report collection.
				Dim lo_RpData As clsRpMC_DDIntercept.RpDataType
				' Rows are caption/data pairs, listed in the order added: three header rows and a
				' blank row, then either two failure rows or eight success rows.
				Dim la_RpData As New ArrayList
				lo_RpData = New clsRpMC_DDIntercept.RpDataType
				With lo_RpData
					.Caption = "ACH File:"
					.Data = mo_DDOrg.DDFileSpec
				End With
				la_RpData.Add(lo_RpData)
				lo_RpData = New clsRpMC_DDIntercept.RpDataType
				With lo_RpData
					.Caption = "Date/Time:"
					.Data = txtDateTime.Text
				End With
				la_RpData.Add(lo_RpData)
				lo_RpData = New clsRpMC_DDIntercept.RpDataType
				With lo_RpData
					.Caption = "Modifier Id:"
					.Data = txtModifierId.Text
				End With
				la_RpData.Add(lo_RpData)

				'Add blank line.
				lo_RpData = New clsRpMC_DDIntercept.RpDataType
				With lo_RpData
					.Caption = ""
					.Data = ""
				End With
				la_RpData.Add(lo_RpData)

				'Add transmission results.
				'Transmission failed.
				If lo_Ach.ErrCode <> "0" Then
					lo_RpData = New clsRpMC_DDIntercept.RpDataType
					With lo_RpData
						.Caption = "Transmission Failed!"
						.Data = ""
					End With
					la_RpData.Add(lo_RpData)
					lo_RpData = New clsRpMC_DDIntercept.RpDataType
					With lo_RpData
						.Caption = lo_Ach.ErrMsg
						.Data = ""
					End With
					la_RpData.Add(lo_RpData)

					'Transmission successful.
				Else
					lo_RpData = New clsRpMC_DDIntercept.RpDataType
					With lo_RpData
						.Caption = "Transmission Successful."
						.Data = ""
					End With
					la_RpData.Add(lo_RpData)
					lo_RpData = New clsRpMC_DDIntercept.RpDataType
					With lo_RpData
						.Caption = "Batch Count:"
						.Data = lo_Ach.BatchCount
					End With
					la_RpData.Add(lo_RpData)
					lo_RpData = New clsRpMC_DDIntercept.RpDataType
					With lo_RpData
						.Caption = "Debit Count:"
						.Data = lo_Ach.DebitCount
					End With
					la_RpData.Add(lo_RpData)
					lo_RpData = New clsRpMC_DDIntercept.RpDataType
					With lo_RpData
						.Caption = "Credit Count:"
						.Data = lo_Ach.CreditCount
					End With
					la_RpData.Add(lo_RpData)
					lo_RpData = New clsRpMC_DDIntercept.RpDataType
					With lo_RpData
						.Caption = "Debit Amount:"
						.Data = lo_Ach.DebitAmount
					End With
					la_RpData.Add(lo_RpData)
					lo_RpData = New clsRpMC_DDIntercept.RpDataType
					With lo_RpData
						.Caption = "Credit Amount:"
						.Data = lo_Ach.CreditAmount
					End With
					la_RpData.Add(lo_RpData)
					lo_RpData = New clsRpMC_DDIntercept.RpDataType
					With lo_RpData
						.Caption = "File Size:"
						.Data = lo_Ach.FileSize
					End With
					la_RpData.Add(lo_RpData)
					lo_RpData = New clsRpMC_DDIntercept.RpDataType
					With lo_RpData
						.Caption = "Reference Number:"
						.Data = lo_Ach.RefNumber
					End With
					la_RpData.Add(lo_RpData)
				End If
				' Replaces whatever report controller the global held before; Generate must
				' receive the rows before Display is called.
				go_RpController = New clsRpController(cEnumR.RpIdentifier.DDIntercept, "**", 0, Nothing)
				go_RpController.Generate(la_RpData)
				go_RpController.Display()

				'Push form onto stack.
				go_FormStack.Push(Me)
			End If

		End If

	End Sub

	Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
		'Close form.
		Me.Close()
	End Sub

	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		'Show help topic.
		Me.ShowHelp()
	End Sub

	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		'Ignore help request and show topic.
		hlpevent.Handled = True
		Me.ShowHelp()
	End Sub

	Private Sub ShowHelp()
		'Show help topic.
		cGenB.ShowHelpTopic(fMain, "DDIntercept")
	End Sub

	''' <summary>
	''' This also fires when Load sets chkProxy.Checked to a value different from its current one,
	''' so the enabled state follows the restored setting.
	''' </summary>
	Private Sub chkProxy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProxy.CheckedChanged

		'Enable or disable related controls.
		lblProxyName.Enabled = chkProxy.Checked
		txtProxyName.Enabled = chkProxy.Checked
		lblProxyPort.Enabled = chkProxy.Checked
		txtProxyPort.Enabled = chkProxy.Checked

	End Sub

	''' <summary>
	''' There are three layouts: 208 with all advanced fields hidden, 320 with the proxy group only,
	''' and 372 with the proxy group plus URL and timeout when TechSupport is set. Hidden URL and
	''' timeout values are still saved and used.
	''' </summary>
	Private Sub chkAdvanced_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAdvanced.CheckedChanged

		'Expand form to show advanced fields.
		If chkAdvanced.Checked Then
			If go_Program.TechSupport Then
				'Advanced settings including intercept URL.
				Me.Height = 372
				grpProxy.Visible = True
				lblURL.Visible = True
				txtURL.Visible = True
				lblTimeOut.Visible = True
				txtTimeOut.Visible = True

			Else
				'Don't include the intercept URL.
				Me.Height = 320
				grpProxy.Visible = True
				lblURL.Visible = False
				txtURL.Visible = False
				lblTimeOut.Visible = False
				txtTimeOut.Visible = False
			End If
		Else
			'Hide advanced fields.
			Me.Height = 208
			grpProxy.Visible = False
			lblURL.Visible = False
			txtURL.Visible = False
			lblTimeOut.Visible = False
			txtTimeOut.Visible = False
		End If

	End Sub

	''' <summary>
	''' VisibleChanged fires on both show and hide; the file is read only when the form becomes
	''' visible, but the cursor reset below runs either way.
	''' </summary>
	Private Sub frmDDIntercept_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged

		'Extract date from direct deposit file and populate fields.
		If Me.Visible = True Then
			' Processes pending window messages so the form can paint before the file read.
			Application.DoEvents()
			Cursor.Current = Cursors.WaitCursor
			If System.IO.File.Exists(mo_DDOrg.DDFileSpec) Then
				Dim sr As New System.IO.StreamReader(mo_DDOrg.DDFileSpec)
				Dim ls_Record As String = sr.ReadLine
				sr.Close()
				' Only the first record is read, and it needs at least 34 characters because the
				' last field used is the single character at index 33.
				If IsNothing(ls_Record) OrElse ls_Record.Length < 34 Then
					MessageBox.Show("The file is not a proper ACH file.", "Invalid File Format", _
					 MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					btnTransmit.Enabled = False
				Else
					' The year is 2000 plus the two digits at index 23, the month comes from index
					' 25 and the day from index 27. Digits "1430" at index 29 are shown as
					' "14:30".
					Dim ldt_RunDate As New Date(2000 + CInt(ls_Record.Substring(23, 2)), _
					 CInt(ls_Record.Substring(25, 2)), CInt(ls_Record.Substring(27, 2)))
					txtDateTime.Text = Format(ldt_RunDate, go_Company.DateFormat) + " " + _
					 ls_Record.Substring(29, 2) + ":" + ls_Record.Substring(31, 2)
					txtModifierId.Text = ls_Record.Substring(33, 1)
					btnTransmit.Enabled = True
				End If
			Else
				MessageBox.Show("The direct deposit file could not be found.", "File Not Found", _
				 MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				btnTransmit.Enabled = False
			End If
		End If
		Cursor.Current = Cursors.Default

	End Sub

#End Region

End Class
