' Converts the old company's Re table into clsRc records in the new company, and runs the wizard's
' progress log, log printing, help and single-file company selection. Convert_Recipients_Solvino
' reads two settings from the old company file, loads every Re row into a DataTable, picks a copy
' decision and status for each row, saves a clsRc, and then hands the old and new ids to
' clsConSolvino_Recipient to copy the child records. The txtCoConvert text box is the shared log:
' the conversion and ProgressMeter append to it, and PrintDoc prints it. mo_OldCNN is opened and
' closed inside the conversion, so it must be closed on entry.
Option Strict On
Option Explicit On

Imports RenbeTix
Imports cGen = RenbeTix.Support.cGen
Imports cGenEnums = RenbeTix.Support.cEnum

Imports System.Data.OleDb

Partial Public Class frmWizard
	Inherits System.Windows.Forms.Form

#Region " Data Elements "

#End Region

#Region " Private Methods "

	Private Sub Convert_Recipients_Solvino()

		Dim lb_CopyIt As Boolean
		' This is set only after the old table has been read. The Catch uses it to tell a missing
		' table, which is ignored, from a failure during copying, which is rethrown.
		Dim lb_Filled As Boolean = False
		Dim le_Status As cGenEnums.Status
		Dim lo_cmd As OleDbCommand
		Dim lo_dap As OleDbDataAdapter
		Dim lo_recipient As frmWizardEmInactive
		Dim ldt_termDate As Date
		Dim li_rc_cur As Int32 = 0

		Me.txtCoConvert.Text &= "Processing Form 1099 Recipients: "

		' This holds the log length just after the header. Each row cuts the text back to this
		' length and appends the running count, so after the third row the log ends in
		' "Recipients: 3".
		Dim li_length As Int32 = Me.txtCoConvert.Text.Length
		Dim li_id_rc_old As Int32
		Dim li_id_dy_def_old As Int32
		Dim li_id_ca_old As Int32
		Dim lo_Convt As clsConMdYr_OldEmRcIdToNewId
		Dim lo_Rc As clsRc
		Dim lo_row As DataRow
		Dim lo_dt As DataTable
		Dim ls_name As String
		Dim ldecr_temp As Short
		Dim ls_sql As String

		Dim ls_value As String

		Dim lo_excp As OleDb.OleDbException
		Dim lo_excp2 As OleDb.OleDbException
		Dim lo_excp3 As OleDb.OleDbException
		Dim lo_excp4 As OleDb.OleDbException

		Dim lo_ex As Exception

		' ---------------------------------------------------------
		' get the default rc
		' ---------------------------------------------------------
		li_id_dy_def_old = CInt(modConSolvino_OLDRoutines.fs_file_coRead("Identification", _
		  "Default Recipient", _
		  "0", _
		  Me.mo_Converter.OLD_CFileName))

		' ---------------------------------------------------------
		' get the checking account id, assign deflt to first acct
		' ---------------------------------------------------------
		li_id_ca_old = CInt(modConSolvino_OLDRoutines.fs_file_coRead("Check Setup", _
		  "Form 1099 Account", _
		  "1", _
		  Me.mo_Converter.OLD_CFileName))
		' The account number read from the old file, or 1 if none is stored, is passed to
		' cCkAct.GetId against the new company connection. The result is given to every copied
		' recipient.
		li_id_ca_old = RenbeTix.Check.cCkAct.GetId(go_Company.Connection, li_id_ca_old)

		Try
			Me.mo_OldCNN.Open()
			lo_cmd = New OleDbCommand
			lo_cmd.Connection = Me.mo_OldCNN
			lo_cmd.CommandText = "SELECT * FROM Re"
			lo_dap = New OleDbDataAdapter
			lo_dap.SelectCommand = lo_cmd
			lo_dt = New DataTable
			lo_dap.Fill(lo_dt)
			lb_Filled = True

			' =======================================================
			' copy each record from the old to the new
			' =======================================================
			For Each lo_row In lo_dt.Rows

				' ---------------------------------------------------------
				' determine whether this rc will be copied and his status
				' ---------------------------------------------------------
				ls_name = cGen.FormatName(cGenEnums.FormatName.LastSpaceFirstMI, _
				  CStr(lo_row("FirstName")).Trim, _
				  CStr(lo_row("MiddleInitial")).Trim, _
				  CStr(lo_row("LastName")).Trim, _
				  "", _
				  "")

				' lb_CopyIt and le_Status are not cleared between rows. Each branch below sets
				' them again for the current row.
				Select Case CInt(lo_row("Status"))

					Case 0	' active
						lb_CopyIt = True
						le_Status = cGenEnums.Status.Active

					Case 1	' inactive
						' The Inactive policy is chosen once for the whole conversion. StopAndAsk
						' opens a dialog for each row instead.
						Select Case Me.mo_Converter.Inactive

							Case SEnums.ppInactive.CopyActive
								lb_CopyIt = True
								le_Status = cGenEnums.Status.Active

							Case SEnums.ppInactive.CopyArchive
								lb_CopyIt = True
								le_Status = cGenEnums.Status.Archive

							Case SEnums.ppInactive.CopyInactive
								lb_CopyIt = True
								le_Status = cGenEnums.Status.Inactive

							Case SEnums.ppInactive.DontCopy
								lb_CopyIt = False

							Case SEnums.ppInactive.StopAndAsk
								' The dialog's result decides the outcome: OK gives Active, Retry
								' gives Inactive, Abort gives Archive, and Cancel skips the row.
								' Any other result copies the row as Inactive.
								lo_recipient = _
								  New frmWizardEmInactive(cGenEnums.Status.Inactive, ls_name, cGenEnums.ProgramMode.Convert)
								Select Case lo_recipient.ShowDialog(Me)
									Case System.Windows.Forms.DialogResult.OK
										lb_CopyIt = True
										le_Status = cGenEnums.Status.Active
									Case System.Windows.Forms.DialogResult.Retry
										lb_CopyIt = True
										le_Status = cGenEnums.Status.Inactive
									Case System.Windows.Forms.DialogResult.Abort
										lb_CopyIt = True
										le_Status = cGenEnums.Status.Archive
									Case System.Windows.Forms.DialogResult.Cancel
										lb_CopyIt = False
									Case Else
										lb_CopyIt = True
										le_Status = cGenEnums.Status.Inactive
								End Select
								lo_recipient.Dispose()
						End Select

					Case 2	' historical
						' Historical rows follow the separate Archive policy. They use the same
						' five choices and the same dialog mapping as inactive rows.
						Select Case Me.mo_Converter.Archive

							Case SEnums.ppInactive.CopyActive
								lb_CopyIt = True
								le_Status = cGenEnums.Status.Active

							Case SEnums.ppInactive.CopyArchive
								lb_CopyIt = True
								le_Status = cGenEnums.Status.Archive

							Case SEnums.ppInactive.CopyInactive
								lb_CopyIt = True
								le_Status = cGenEnums.Status.Inactive

							Case SEnums.ppInactive.DontCopy
								lb_CopyIt = False

							Case SEnums.ppInactive.StopAndAsk
								' This is the same dialog as for inactive rows, but it opens with
								' Archive as the starting status.
								lo_recipient = _
								  New frmWizardEmInactive(cGenEnums.Status.Archive, ls_name, cGenEnums.ProgramMode.Convert)
								Select Case lo_recipient.ShowDialog(Me)
									Case System.Windows.Forms.DialogResult.OK
										lb_CopyIt = True
										le_Status = cGenEnums.Status.Active
									Case System.Windows.Forms.DialogResult.Retry
										lb_CopyIt = True
										le_Status = cGenEnums.Status.Inactive
									Case System.Windows.Forms.DialogResult.Abort
										lb_CopyIt = True
										le_Status = cGenEnums.Status.Archive
									Case System.Windows.Forms.DialogResult.Cancel
										lb_CopyIt = False
									Case Else
										lb_CopyIt = True
										le_Status = cGenEnums.Status.Inactive
								End Select
								lo_recipient.Dispose()
						End Select

					' Any status code other than 0, 1 or 2 is copied as Active without asking.
					Case Else
						lb_CopyIt = True
						le_Status = cGenEnums.Status.Active

				End Select

				' ----------------------------------------------------------
				' bump the recipient copy counter and display message on form
				' ----------------------------------------------------------
				li_rc_cur = li_rc_cur + 1

				' The counter above has already counted this row, so the log shows rows read,
				' whether or not they were copied.
				If lb_CopyIt = True Then

					' ==================================================
					' code that is common to all programs follows...
					' ==================================================

					' ----------------------
					' create a new Rc object
					' ----------------------
					lo_Rc = New clsRc

					' ------------------------------------
					' get the recipient form type
					' ------------------------------------
					Select Case CInt(lo_row("FormType"))

						' Old form types 1 to 3 are Forms 1099-MISC, DIV and INT. Any other code
						' becomes MISC.
						Case 1
							lo_Rc.FormType = cGenEnums.Form1099Type.A_Federal
						Case 2
							lo_Rc.FormType = cGenEnums.Form1099Type.B_State_Local
						Case 3
							lo_Rc.FormType = cGenEnums.Form1099Type.C_City
						Case Else
							lo_Rc.FormType = cGenEnums.Form1099Type.A_Federal

					End Select

					' ----------------------------------------------------------
					' get this old id/order
					' ----------------------------------------------------------
					li_id_rc_old = CInt(lo_row("Id"))
					' The old Order value becomes the list position unchanged.
					lo_Rc.ListPosition = CInt(lo_row("Order"))

					' ------------------------------------
					' set the new recip status to current setting
					' ------------------------------------
					lo_Rc.Status = le_Status

					' ------------------------------------
					' get the recipient name
					' ------------------------------------
					ls_value = CStr(lo_row("LastName")).Trim
					' Only the last name is cut to its first 25 characters, so a 30-character
					' surname loses its final 5. The first name and middle initial are copied at
					' full length.
					If ls_value.Length > 25 Then
						ls_value = ls_value.Substring(0, 25)
					End If
					lo_Rc.Name.Last = ls_value
					lo_Rc.Name.First = CStr(lo_row("FirstName")).Trim
					lo_Rc.Name.Middle = CStr(lo_row("MiddleInitial")).Trim

					' ------------------------------------
					' get the recipient SSAN
					' ------------------------------------
					lo_Rc.SSAN = CStr(lo_row("SSAN")).Trim

					' ------------------------------------
					' get the recipient FEIN
					' ------------------------------------
					lo_Rc.FederalEIN = CStr(lo_row("FedEIN")).Trim

					' ------------------------------------
					' get the recipient address
					' ------------------------------------
					lo_Rc.Address.Street1 = CStr(lo_row("Address1")).Trim
					lo_Rc.Address.Street2 = CStr(lo_row("Address2")).Trim
					lo_Rc.Address.City = CStr(lo_row("City")).Trim
					lo_Rc.Address.State = CStr(lo_row("State"))
					lo_Rc.Address.PostalCode = CStr(lo_row("ZipCode")).Trim
					lo_Rc.Address.Country = CStr(lo_row("Country")).Trim
					' IncludeCountry is only ever set to True here, and only when the old country
					' text is not blank.
					If lo_Rc.Address.Country.Length > 0 Then
						lo_Rc.Address.IncludeCountry = True
					End If
					lo_Rc.Address.CountryCode = ""
					lo_Rc.Address.UseCountryCode = False

					' ------------------------------------
					' get other recipient data
					' ------------------------------------
					lo_Rc.HomePhone = CStr(lo_row("Telephone")).Trim
					lo_Rc.SpouseName = CStr(lo_row("Spouse")).Trim
					lo_Rc.EmergencyPhone = CStr(lo_row("Emergency")).Trim
					lo_Rc.ContactName = CStr(lo_row("Contact")).Trim
					lo_Rc.DateOfBirth = CDate(lo_row("BirthDate"))
					' 12/30/1899 is the zero value of OLE Automation dates. It is replaced by
					' 1/1/1753, the earliest SQL Server datetime, and the same swap is made for
					' the start date below.
					If lo_Rc.DateOfBirth = #12/30/1899# Then
						lo_Rc.DateOfBirth = #1/1/1753#
					End If
					lo_Rc.Race = CStr(lo_row("Race")).Trim
					lo_Rc.Sex = CStr(lo_row("Sex"))
					lo_Rc.Account = CStr(lo_row("Account")).Trim

					' ------------------------------------
					' get the recipient start date
					' ------------------------------------
					lo_Rc.DateStart = CDate(lo_row("StartDate"))

					If lo_Rc.DateStart = #12/30/1899# Then
						lo_Rc.DateStart = #1/1/1753#
					End If

					' ------------------------------------
					' assign the checking account id
					' ------------------------------------
					lo_Rc.IdCkAct = li_id_ca_old

					' ------------------------------------
					' get the recipient term data
					' ------------------------------------
					ldt_termDate = CDate(lo_row("TermDate"))

					' Either of these two values means the recipient has no termination. Any other
					' date marks the recipient terminated on that date.
					If ldt_termDate = #1/1/1753# _
					  Or ldt_termDate = #12/30/1899# Then
						lo_Rc.IsTerminated = False
						lo_Rc.DateTerminated = #1/1/1753#
					Else
						lo_Rc.IsTerminated = True
						lo_Rc.DateTerminated = ldt_termDate
					End If

					lo_Rc.TerminationReason = CStr(lo_row("TermReason"))

					' ------------------------------------
					' get the group information
					' ------------------------------------
					ls_value = CStr(lo_row("Groups"))
					' Group flags 0 to 7 are filled from positions 1 to 8 of the Groups string, so
					' Group(0) comes from position 1 and Group(7) from position 8.
					ldecr_temp = 0
					Do
						lo_Rc.Group(ldecr_temp) = _
						  fb_spBitCheck(ls_value, CShort(ldecr_temp + 1))
						ldecr_temp = CType(ldecr_temp + 1, Int16)
					Loop Until ldecr_temp >= 8

					' -----------------------------------------------------
					' - Get default DY id for company using old DyId
					' -----------------------------------------------------
					Try
						' The old IdDp is looked up as SId in the new company's aDp table. If no
						' row matches, ExecuteScalar returns Nothing and CInt turns it into 0. A
						' DBNull or any database error is caught and ignored, so IdDp keeps its
						' current value.
						ls_sql = "SELECT Id FROM aDp " & _
						  "WHERE SId = ?"
						lo_cmd = New OleDbCommand(ls_sql, go_Company.Connection)
						lo_cmd.Parameters.Add(New OleDbParameter("SId", CInt(lo_row("IdDp"))))
						lo_Rc.IdDp = CInt(lo_cmd.ExecuteScalar)
					Catch lo_excp
					End Try

					' ------------------------------------
					' get the PayByJob setting
					' ------------------------------------
					If CInt(lo_row("PayByJob")) <> 0 Then
						' PayByJob is only ever switched on. A zero in the old row leaves the
						' clsRc setting untouched.
						lo_Rc.PayByJob = True
					End If

					' -----------------------------------------------------
					' - Get default job ids for company using old ids
					' -----------------------------------------------------
					Try
						' The three job ids are mapped the same way as IdDp, each through its own
						' aJ table. Each lookup has its own Try, so one failed lookup does not
						' stop the others.
						ls_sql = "SELECT Id FROM aJ1 " & _
						  "WHERE SId = ?"
						lo_cmd = New OleDbCommand(ls_sql, go_Company.Connection)
						lo_cmd.Parameters.Add(New OleDbParameter("SId", CInt(lo_row("IdJ1"))))
						lo_Rc.IdJ1 = CInt(lo_cmd.ExecuteScalar)
					Catch lo_excp2
					End Try

					Try
						ls_sql = "SELECT Id FROM aJ2 " & _
						  "WHERE SId = ?"
						lo_cmd = New OleDbCommand(ls_sql, go_Company.Connection)
						lo_cmd.Parameters.Add(New OleDbParameter("SId", CInt(lo_row("IdJ2"))))
						lo_Rc.IdJ2 = CInt(lo_cmd.ExecuteScalar)
					Catch lo_excp3
					End Try

					Try
						ls_sql = "SELECT Id FROM aJ3 " & _
						  "WHERE SId = ?"
						lo_cmd = New OleDbCommand(ls_sql, go_Company.Connection)
						lo_cmd.Parameters.Add(New OleDbParameter("SId", CInt(lo_row("IdJ3"))))
						lo_Rc.IdJ3 = CInt(lo_cmd.ExecuteScalar)
					Catch lo_excp4
					End Try

					' ------------------------------------
					' get the notes
					' ------------------------------------
					If mo_Converter.EmNotes <> SEnums.ppNotes.DontCopy Then
						' Notes are copied only when they contain more than blanks. The untrimmed
						' text is kept.
						ls_value = CStr(lo_row("Notes"))
						If ls_value.Trim <> "" Then
							If mo_Converter.EmNotes = SEnums.ppNotes.StopAndAsk Then
								' This question is asked once for each recipient that has notes,
								' only under the StopAndAsk policy. Any answer other than Yes
								' drops the notes.
								If System.Windows.Forms.MessageBox.Show _
								  ("Do you want to transfer the notes for " _
								  & lo_Rc.Name.FormattedAs(RenbeTix.Support.cEnum.FormatName.LastSpaceFirstMI), "Transfer Notes", _
								  System.Windows.Forms.MessageBoxButtons.YesNo, _
								  System.Windows.Forms.MessageBoxIcon.Question) _
								  = System.Windows.Forms.DialogResult.Yes Then
									lo_Rc.Notes = ls_value
								End If
							Else
								lo_Rc.Notes = ls_value
							End If
						End If
					End If

					' ------------------------------------
					' save the new recipient record
					' ------------------------------------
					lo_Rc.Save()

					' ------------------------------------
					' save the default RcId
					' ------------------------------------
					If li_id_rc_old = li_id_dy_def_old Then
						' The default recipient id is read with a fallback of 0, so it only
						' matches when the old file names a recipient, or an old row has Id 0.
						go_Company.SaveSetting("Recipients", _
						  "Id Default", _
						  CStr(lo_Rc.Id))
					End If

					' ---------------------------------------------------------------------------------------
					' copy compensation records
					' ---------------------------------------------------------------------------------------
					clsConSolvino_Recipient.Compensation(mo_OldCNN, li_id_rc_old, lo_Rc.Id, mi_IdCoCmpNew)

					' ------------------------------------
					' copy tax records
					' ------------------------------------
					clsConSolvino_Recipient.Tax(mo_OldCNN, li_id_rc_old, lo_Rc.Id, lo_Rc.FormType, mi_IdCoTaxNew)

					clsConSolvino_Recipient.DirectDeposit(mo_OldCNN, li_id_rc_old, lo_Rc.Id)

					' =====================================================
					' - base code for copying prior year data to next year
					' - maintain rc id across programs for subsequent
					'   conversions from this year to next
					' =====================================================
					If mb_DoMdYrConversion = True Then
						' Each old-to-new pair is added to go_IdRcOldConvtAL so that a later
						' conversion from this year to the next can map recipient ids.
						lo_Convt = New clsConMdYr_OldEmRcIdToNewId
						lo_Convt.IdNew = lo_Rc.Id
						lo_Convt.IdOld = li_id_rc_old
						go_IdRcOldConvtAL.Add(lo_Convt)
					End If


				End If

				' The header part of the log is kept, and only the count after it is replaced on
				' each pass.
				Me.txtCoConvert.Text = Me.txtCoConvert.Text.Substring(0, li_length) & CStr(li_rc_cur)
				Me.txtCoConvert.Focus()
				' Ctrl+End is sent to the focused log box so that it scrolls to the newest text.
				' DoEvents then lets the form repaint during the long loop.
				System.Windows.Forms.SendKeys.Send("^({END})")
				System.Windows.Forms.Application.DoEvents()
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			Next
		Catch lo_ex
			' An old file without the recipient table converts no recipients; a failure once it is
			' read reaches the caller.
			If lb_Filled Then Throw
		Finally
			' The connection is closed whether the loop finished, the table was missing, or the
			' error was rethrown.
			If Me.mo_OldCNN.State = ConnectionState.Open Then
				Me.mo_OldCNN.Close()
			End If
			Me.txtCoConvert.Text &= ControlChars.NewLine
		End Try

	End Sub

	''' <summary>
	''' This runs on each WayPoint event raised by mo_DBCompany while the new company database is
	''' being built.
	''' </summary>
	Private Sub ProgressMeter(ByVal ai_Level As Int32) _
	 Handles mo_DBCompany.WayPoint

		Select Case ai_Level

			Case 1
				' Level 1 starts a fresh log, replacing any earlier text.
				Me.txtCoConvert.Text = "Company: " & Me.mo_Converter.CoName & ControlChars.NewLine
				Me.txtCoConvert.Text &= "Creating new database"

			' Level 74 writes the completion message. Every other level adds one dot, so the dots
			' show progress in between.
			Case 74
				Me.txtCoConvert.Text &= ControlChars.NewLine _
				 & "New database created and initialized successfully." _
				 & ControlChars.NewLine

			Case Else
				Me.txtCoConvert.Text &= "."

		End Select

		' Refresh repaints the form at once, so each update appears while the database work
		' continues.
		Me.Refresh()

	End Sub

	Private Sub SysProgressMeter(ByVal ai_Data As Int32) _
	 Handles mo_DBCommon.WayPoint

		' ProgressBar.Value throws ArgumentOutOfRangeException for values outside its Minimum to
		' Maximum range. The WayPoint data from mo_DBCommon must therefore stay within the bar's
		' range.
		Me.prgJETMakeDatabase.Value = ai_Data

	End Sub

	Private Sub lnkCoConvert_LinkClicked(ByVal sender As Object, _
	 ByVal e As LinkLabelLinkClickedEventArgs) _
	 Handles lnkCoConvert.LinkClicked

		Dim lo_Set As New System.Drawing.Printing.PrinterSettings
		Dim lo_PDial As New PrintDialog

		lo_PDial.PrinterSettings = lo_Set
		' Cancelling the dialog prints nothing.
		If lo_PDial.ShowDialog() <> DialogResult.OK Then
			Exit Sub
		End If

		' mo_Doc handles PrintPage through a Handles clause. Assigning the new document to it
		' therefore connects PrintDoc before Print is called.
		Me.mo_Doc = New System.Drawing.Printing.PrintDocument
		Me.mo_Doc.PrinterSettings = lo_PDial.PrinterSettings

		Me.mo_Doc.Print()

	End Sub

	Private Sub PrintDoc(ByVal Sender As Object, _
	 ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
	 Handles mo_Doc.PrintPage

		Dim lo_Font As New System.Drawing.Font("Arial", 10, FontStyle.Regular)
		Dim lo_Brush As New System.Drawing.SolidBrush(Color.Black)
		Dim ls_Tmp As String

		' The whole log is drawn as one block at 10,10 in 10-point Arial.
		ls_Tmp = Me.txtCoConvert.Text
		e.Graphics.DrawString(ls_Tmp, lo_Font, lo_Brush, 10, 10)
		lo_Font.Dispose()
		lo_Brush.Dispose()
		' Setting this to False ends the job after this one page.
		e.HasMorePages = False

	End Sub

	Private Sub FormHelpRequested(ByVal sender As Object, _
	 ByVal hlpevent As System.Windows.Forms.HelpEventArgs)

		' Marking the event handled stops the default help processing. Only the topic held in
		' ms_HelpTopic is shown, with fMain as the owner.
		hlpevent.Handled = True

		RenbeTix.Support.cGenB.ShowHelpTopic(fMain, Me.ms_HelpTopic)

	End Sub

	Private Sub lnkCoListAlt_LinkClicked(ByVal sender As Object, _
	 ByVal e As LinkLabelLinkClickedEventArgs) _
	 Handles lnkCoListAlt.LinkClicked

		' This dialog lets the user give one old company file directly instead of choosing from
		' the list.
		Dim lo_FileForm As New frmWizardFileName(Me.mo_Converter.OLD_Year2)
		Dim lo_Comp As frmWizard.clsOldCompany

		If lo_FileForm.ShowDialog() = DialogResult.OK Then

			' The earlier company list is discarded, so the chosen file becomes the only entry and
			' its index is 0.
			Me.mo_Converter.CoAL.Clear()

			lo_Comp = New frmWizard.clsOldCompany
			lo_Comp.FileSpec = lo_FileForm.txtFileName.Text
			' The company name is not known from the path alone, so fixed placeholder values fill
			' Name, Record and Sort.
			lo_Comp.Name = "Undetermined"
			lo_Comp.Record = 0
			lo_Comp.Sort = "10000"
			Me.mo_Converter.CoAL.Add(lo_Comp)

			If Me.mo_Converter.CoAL.Count > 0 Then
				Me.mo_Converter.IndexCurrentCompany = 0
			Else
				Me.mo_Converter.IndexCurrentCompany = -1
			End If

			Me.pnlCoList.Visible = False

			' The setup page shown depends on the new data provider. Only the Jet and SQL OLE DB
			' providers open a page.
			Select Case Me.mo_Converter.NEW_Provider
				Case RenbeTix.Support.cEnumB.Provider.JetOLEDB_4_0
					Me.Show_JETCoSetup()
				Case RenbeTix.Support.cEnumB.Provider.SQLOLEDB_1
					Me.Show_SQLCoSetup()
			End Select

			' Next is enabled after a file has been chosen, whichever setup page was shown.
			Me.btnNext.Enabled = True

		End If

	End Sub

#End Region

End Class
