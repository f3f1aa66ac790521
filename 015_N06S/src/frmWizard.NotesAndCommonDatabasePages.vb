' Wizard pages here gather conversion choices into mo_Converter: what to do with company and
' employee notes, with inactive and archived employees, where the old year's common data lives,
' and which database provider to use. They also create the new stand-alone common database. Each
' page pairs a Show_ routine with a Save_ routine. Show_ fills the controls from mo_Converter,
' sizes and places its panel with mo_Size and mo_location, shows it, and records ms_CurrentPage
' and ms_HelpTopic. Save_ copies the controls back into mo_Converter and hides the panel. The
' bypass routines must set OLD_Year, OLD_Year2 and OLD_CommonFolder before the common-folder and
' database pages read them.
Option Strict Off
Option Explicit On

Imports N06_Ab.General
Imports N06_Ab.Strings
Imports RenbeTix.Common
Imports RenbeTix.Conversion
Imports RenbeTix.Database
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnumB
Imports Microsoft.Win32

Partial Public Class frmWizard
	Inherits System.Windows.Forms.Form

#Region "Page Management Routines"
	Private Sub Show_CoNotes()

		'-- Either Show or Hide paging information for the current page.


		Dim ls_Work As String


		' The prompt names the old year taken from mo_Converter.OLD_Year, so the bypass routines
		' or an earlier page must have set it.
		ls_Work = "You may have entered notes for companies in " & mo_Converter.OLD_Year & ".  " & _
		 "If so, what would you like to do with them?"

		lblCoNotes_Verbiage.Text = ls_Work

		' Only the Copy caption mentions the old year. The target year is fixed at 2006 in every
		' caption on these pages.
		rdoCoNotes_Copy.Text = "Bring all company notes from " & mo_Converter.OLD_Year & _
	   " forward to " & "2006" & "."
		rdoCoNotes_DontCopy.Text = "Clear all company notes for 2006."
		rdoCoNotes_StopAndAsk.Text = "Stop and ask this question as each company is converted."

		With mo_Converter
			' There is no Case Else. If CoNotes holds any other value, no radio button is set here
			' and whatever was checked before stays checked.
			Select Case .CoNotes
				Case SEnums.ppNotes.Copy
					rdoCoNotes_Copy.Checked = True
				Case SEnums.ppNotes.DontCopy
					rdoCoNotes_DontCopy.Checked = True
				Case SEnums.ppNotes.StopAndAsk
					rdoCoNotes_StopAndAsk.Checked = True
			End Select
		End With

		' Every page panel gets the same size and location, so pages sit on top of each other and
		' visibility alone decides which one the user sees.
		pnlCoNotes.Size = mo_Size
		pnlCoNotes.Location = mo_location
		pnlCoNotes.Visible = True
		ms_CurrentPage = "CoNotes"

		' Of the pages here, only this one enables the Previous button. The other Show_ routines
		' leave btnPrevious as they find it.
		btnPrevious.Enabled = True
		ms_HelpTopic = "CoMod_Notes"

	End Sub
	''' <summary>
	''' The checks run in order and each one overwrites CoNotes. Because the buttons are radios, at
	''' most one should apply. If none is checked, CoNotes keeps its previous value.
	''' </summary>
	Private Sub Save_CoNotes()

		'-- Save the information displayed on this page.

		If rdoCoNotes_Copy.Checked Then
			mo_Converter.CoNotes = SEnums.ppNotes.Copy
		End If

		If rdoCoNotes_DontCopy.Checked Then
			mo_Converter.CoNotes = SEnums.ppNotes.DontCopy
		End If

		If rdoCoNotes_StopAndAsk.Checked Then
			mo_Converter.CoNotes = SEnums.ppNotes.StopAndAsk
		End If

		' Hiding the panel is the last step so the next Show_ routine can display its own panel in
		' the same spot.
		pnlCoNotes.Visible = False

	End Sub
	Private Sub Show_EmNotes()

		'-- Either Show or Hide paging information for the current page.

		Dim ls_Work As String


		ls_Work = "If you have entered notes for individual employees, " & _
		 "what would you like to do with them?"

		lblEmNotes_Verbiage.Text = ls_Work

		rdoEmNotes_Copy.Text = "Bring all employee notes from " & mo_Converter.OLD_Year & _
	   " forward to " & "2006" & "."
		rdoEmNotes_DontCopy.Text = "Clear all employee notes for 2006."
		rdoEmNotes_StopAndAsk.Text = "Stop and ask this question as each employee is converted."

		With mo_Converter
			' This mirrors Show_CoNotes but reads EmNotes. An unlisted value leaves the current
			' radio selection untouched.
			Select Case .EmNotes
				Case SEnums.ppNotes.Copy
					rdoEmNotes_Copy.Checked = True
				Case SEnums.ppNotes.DontCopy
					rdoEmNotes_DontCopy.Checked = True
				Case SEnums.ppNotes.StopAndAsk
					rdoEmNotes_StopAndAsk.Checked = True
			End Select
		End With

		pnlEmNotes.Size = mo_Size
		pnlEmNotes.Location = mo_location
		pnlEmNotes.Visible = True
		ms_CurrentPage = "EmNotes"

		ms_HelpTopic = "EmMod_Notes"

	End Sub
	''' <summary>
	''' This writes EmNotes from whichever radio is checked and leaves it unchanged when none is.
	''' </summary>
	Private Sub Save_EmNotes()

		'-- Save the information displayed on this page.

		If rdoEmNotes_Copy.Checked Then
			mo_Converter.EmNotes = SEnums.ppNotes.Copy
		End If

		If rdoEmNotes_DontCopy.Checked Then
			mo_Converter.EmNotes = SEnums.ppNotes.DontCopy
		End If

		If rdoEmNotes_StopAndAsk.Checked Then
			mo_Converter.EmNotes = SEnums.ppNotes.StopAndAsk
		End If

		pnlEmNotes.Visible = False

	End Sub
	Private Sub Show_Inactive()

		'-- Either Show or Hide paging information for the current page.

		Dim ls_Work As String


		ls_Work = "Some employees (and Form 1099 recipients) may be marked as inactive.  " & _
		  "What would you like to do with inactive employees?"

		lblInactive_Verbiage.Text = ls_Work

		rdoInactive_Active.Text = "Bring all inactive employees forward to 2006 and make them active."
		rdoInactive_Inactive.Text = "Bring all inactive employees forward to 2006 and leave them inactive."
		rdoInactive_Archive.Text = "Bring all inactive employees forward to 2006 but put them in the archive."
		rdoInactive_Remove.Text = "Remove all inactive employees for 2006."
		rdoInactive_StopAndAsk.Text = "Stop and ask this question as each employee is converted."

		With mo_Converter
			' The five ppInactive values map one-to-one onto the five radio buttons. DontCopy is
			' shown as the Remove option.
			Select Case .Inactive
				Case SEnums.ppInactive.CopyActive
					rdoInactive_Active.Checked = True
				Case SEnums.ppInactive.CopyInactive
					rdoInactive_Inactive.Checked = True
				Case SEnums.ppInactive.CopyArchive
					rdoInactive_Archive.Checked = True
				Case SEnums.ppInactive.DontCopy
					rdoInactive_Remove.Checked = True
				Case SEnums.ppInactive.StopAndAsk
					rdoInactive_StopAndAsk.Checked = True
			End Select
		End With

		pnlInactive.Size = mo_Size
		pnlInactive.Location = mo_location
		pnlInactive.Visible = True
		ms_CurrentPage = "Inactive"

		ms_HelpTopic = "EmInactive"

	End Sub
	''' <summary>
	''' This writes Inactive from the checked radio button. The Remove option stores
	''' ppInactive.DontCopy.
	''' </summary>
	Private Sub Save_Inactive()

		'-- Save the information displayed on this page.

		If rdoInactive_Active.Checked Then
			mo_Converter.Inactive = SEnums.ppInactive.CopyActive
		End If

		If rdoInactive_Inactive.Checked Then
			mo_Converter.Inactive = SEnums.ppInactive.CopyInactive
		End If

		If rdoInactive_Archive.Checked Then
			mo_Converter.Inactive = SEnums.ppInactive.CopyArchive
		End If

		If rdoInactive_Remove.Checked Then
			mo_Converter.Inactive = SEnums.ppInactive.DontCopy
		End If

		If rdoInactive_StopAndAsk.Checked Then
			mo_Converter.Inactive = SEnums.ppInactive.StopAndAsk
		End If

		pnlInactive.Visible = False

	End Sub
	Private Sub Show_Archive()

		'-- Either Show or Hide paging information for the current page.

		Dim ls_Work As String


		ls_Work = "Some of the employees (or Form 1099 recipients) may have been " & _
		 "placed in the archive.  " & _
		 "What would you like to do with archived employees?"

		lblArchive_Verbiage.Text = ls_Work

		rdoArchive_Active.Text = "Bring all archive employees forward to 2006 and make them active."
		rdoArchive_Inactive.Text = "Bring all archive employees forward to 2006 and make them inactive."
		rdoArchive_Archive.Text = "Bring all archive employees forward to 2006 and leave them in the archive."
		rdoArchive_Remove.Text = "Remove all archive employees for 2006."
		rdoArchive_StopAndAsk.Text = "Stop and ask this question as each employee is converted."

		With mo_Converter
			' Archive uses the same ppInactive values as the Inactive page, so one enum covers
			' both choices. Only the default differs: the bypass routine sets CopyArchive here.
			Select Case .Archive
				Case SEnums.ppInactive.CopyActive
					rdoArchive_Active.Checked = True
				Case SEnums.ppInactive.CopyInactive
					rdoArchive_Inactive.Checked = True
				Case SEnums.ppInactive.CopyArchive
					rdoArchive_Archive.Checked = True
				Case SEnums.ppInactive.DontCopy
					rdoArchive_Remove.Checked = True
				Case SEnums.ppInactive.StopAndAsk
					rdoArchive_StopAndAsk.Checked = True
			End Select
		End With

		pnlArchive.Size = mo_Size
		pnlArchive.Location = mo_location
		pnlArchive.Visible = True
		ms_CurrentPage = "Archive"

		ms_HelpTopic = "EmArchived"

	End Sub
	''' <summary>
	''' Save_Archive stores the choice in mo_Converter.Archive with the same mapping as
	''' Save_Inactive. With no radio checked, the old value stays.
	''' </summary>
	Private Sub Save_Archive()

		'-- Save the information displayed on this page.

		If rdoArchive_Active.Checked Then
			mo_Converter.Archive = SEnums.ppInactive.CopyActive
		End If

		If rdoArchive_Inactive.Checked Then
			mo_Converter.Archive = SEnums.ppInactive.CopyInactive
		End If

		If rdoArchive_Archive.Checked Then
			mo_Converter.Archive = SEnums.ppInactive.CopyArchive
		End If

		If rdoArchive_Remove.Checked Then
			mo_Converter.Archive = SEnums.ppInactive.DontCopy
		End If

		If rdoArchive_StopAndAsk.Checked Then
			mo_Converter.Archive = SEnums.ppInactive.StopAndAsk
		End If

		pnlArchive.Visible = False

	End Sub
	''' <summary>
	''' The year-conversion pages are skipped by fixing the old year to the current one, 2006.
	''' OLD_Year2 then becomes "06" through Substring(2, 2).
	''' </summary>
	Private Sub ByPassPages_MdYrConversion_Next()

		mo_Converter.OLD_Year = "2006"
		mo_Converter.OLD_Year2 = mo_Converter.OLD_Year.Substring(2, 2)
		' GetSetting reads the Visual Basic application settings in the registry. With OLD_Year2 =
		' "06" the section is "WinPay06". An empty string comes back when no "Common Data" value
		' exists.
		mo_Converter.OLD_CommonFolder = GetSetting("Payroll", "WinPay" & mo_Converter.OLD_Year2, "Common Data", "")

		'=== Skip the MdYrConvert and Program pages later, 
		'=== we want to flow thru these decisions as "defaults"
		'=== and the OLD vs NEW old vs new paradigm works against us.
		mo_Converter.CoNotes = SEnums.ppNotes.Copy
		' These defaults stand in for the notes and inactive/archive pages, which are not shown on
		' this path. Notes are copied, inactive employees stay inactive, and archived employees
		' stay archived.
		mo_Converter.EmNotes = SEnums.ppNotes.Copy
		mo_Converter.Inactive = SEnums.ppInactive.CopyInactive
		mo_Converter.Archive = SEnums.ppInactive.CopyArchive

		' All four choice panels are hidden in case one was left visible, since this routine goes
		' straight to the next page without calling their Save_ routines.
		pnlEmNotes.Visible = False
		pnlInactive.Visible = False
		pnlCoNotes.Visible = False
		pnlArchive.Visible = False

		' A database data source leads to the common-database page. Every other data source leads
		' to the common-folder page.
		Select Case mo_Converter.DataSource
			Case cEnumB.DataSource.Database
				Show_OldCommonDatabase()
			Case Else
				Show_OldCommonFolder()
		End Select

	End Sub
	Private Sub ByPassPages_MdYrConversion_Previous()

		' The old year is one before 2006, so OLD_Year becomes "2005" and OLD_Year2 "05". The
		' registry section read is "WinPay05".
		mo_Converter.OLD_Year = CType(CType("2006", Integer) - 1, String)
		mo_Converter.OLD_Year2 = mo_Converter.OLD_Year.Substring(2, 2)
		mo_Converter.OLD_CommonFolder = GetSetting("Payroll", "WinPay" & mo_Converter.OLD_Year2, "Common Data", "")

		' Unlike the Next path, no conversion defaults are set here. The program page is shown
		' directly.
		Show_Program()

	End Sub
	Private Sub Show_OldCommonFolder()

		'-- Either Show or Hide paging information for the current page.

		Dim ls_CommonFolder_NoSelection As String
		Dim ls_CommonFolder_UserSelection As String
		Dim ls_Work As String

		' The registry value is read again here and kept apart from the value in mo_Converter, so
		' the message below reflects only what the registry holds.
		ls_CommonFolder_NoSelection = GetSetting("Payroll", "WinPay" & mo_Converter.OLD_Year2, "Common Data", "")
		ls_CommonFolder_UserSelection = mo_Converter.OLD_CommonFolder

		' A folder the user chose earlier wins over the registry value. The registry value fills
		' the box only when OLD_CommonFolder is empty.
		If ls_CommonFolder_UserSelection = "" Then
			txtOldCommonFolder.Text = ls_CommonFolder_NoSelection
		Else
			txtOldCommonFolder.Text = ls_CommonFolder_UserSelection
		End If

		' The title says "Old" only when a multi-year conversion is under way, which
		' mb_DoMdYrConversion flags.
		If Not mb_DoMdYrConversion Then
			lblOldCommonFolder_Title.Text = " Common Data Folder for " & mo_Converter.OLD_Year
		Else
			lblOldCommonFolder_Title.Text = " Old Common Data Folder for " & mo_Converter.OLD_Year
		End If

		' In Visual Basic, comparing a string with Nothing treats Nothing as an empty string. The
		' first message therefore appears when the registry value is blank or only spaces, even if
		' the user picked a folder.
		If ls_CommonFolder_NoSelection.Trim() = Nothing Then
			ls_Work = "The folder for common data for " & mo_Converter.OLD_Year & _
			                 " was not be detected." & vbCrLf
		Else
			ls_Work = "The folder for common data for " & mo_Converter.OLD_Year & _
							 " was detected." & vbCrLf
		End If

		lblOldCommonFolder_Verbiage.Text = ls_Work

		pnlOldCommonFolder.Size = mo_Size
		pnlOldCommonFolder.Location = mo_location
		pnlOldCommonFolder.Visible = True
		ms_CurrentPage = "OldCommonFolder"

		ms_HelpTopic = "SysCommonData"

	End Sub
	''' <summary>
	''' The trimmed text box value becomes OLD_CommonFolder. Show_OldCommonFolder prefers it over
	''' the registry value on the next visit, and btnOldCommonDatabase_JETFile_Click uses it as the
	''' initial directory.
	''' </summary>
	Private Sub Save_OldCommonFolder()

		'-- Save the information displayed on this page.

		mo_Converter.OLD_CommonFolder = txtOldCommonFolder.Text.Trim()
		pnlOldCommonFolder.Visible = False

	End Sub
	Private Sub btnOldCommonFolder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
	 Handles btnOldCommonFolder.Click

		Dim lo_Browser As New cFolderBrowser


		lo_Browser.Description = "Select the folder used for the data that was common to all companies in " & _
		 mo_Converter.OLD_Year & "."
		lo_Browser.ShowDialog()

		' An empty DirectoryPath is taken to mean nothing was chosen, and the text box keeps its
		' current value.
		If lo_Browser.DirectoryPath <> "" Then
			txtOldCommonFolder.Text = lo_Browser.DirectoryPath
		End If

	End Sub
	Private Sub Show_OldCommonDatabase()

		'-- Either Show or Hide paging information for the current page.

		Dim ls_RegKey As String
		Dim lo_Key As RegistryKey
		Dim ls_Provider As String

		lblOldCommonDatabase_Title.Text = " Common Database for " & mo_Converter.OLD_Year

		' Without SQL Server, both provider radios are hidden, the SQL panel is disabled, and the
		' JET panel moves up into the JET radio's place so the page shows only the stand-alone
		' file fields.
		If go_Program.SQLIsAvailable Then
			rdoOldCommonDatabase_JET.Visible = True
			rdoOldCommonDatabase_SQL.Visible = True
			pnlOldCommonDatabase_SQL.Enabled = True
		Else
			rdoOldCommonDatabase_JET.Visible = False
			rdoOldCommonDatabase_SQL.Visible = False
			pnlOldCommonDatabase_SQL.Enabled = False
			pnlOldCommonDatabase_JET.Location = rdoOldCommonDatabase_JET.Location
		End If

		' Enabling the panels here matches them to the radio state before the registry is read.
		' Later Checked changes on the JET radio run the same routine again through its handler.
		Set_OldCommonDatabase()

		' The key path under HKEY_LOCAL_MACHINE is built from the old year. The key is opened
		' read-only.
		ls_RegKey = "SOFTWARE\\RenbeTix\\" & mo_Converter.OLD_Year & "\\"

		lo_Key = Registry.LocalMachine.OpenSubKey(ls_RegKey, False)

		' A missing key leaves every field as it was. From here on ls_RegKey holds the message
		' text for the verbiage label, not the key path.
		If lo_Key Is Nothing Then
			ls_RegKey = "No setting for the type or location of the common database for " & _
			 mo_Converter.OLD_Year & " was not detected."
		Else
			' Only the exact strings "JET" and "SQL" are recognised. Any other value, or a missing
			' one, gives Provider.None.
			ls_Provider = CStr(lo_Key.GetValue("Provider", ""))
			If ls_Provider.Equals("JET") Then
				mo_Converter.OLD_Provider = cEnumB.Provider.JET
			ElseIf ls_Provider.Equals("SQL") Then
				mo_Converter.OLD_Provider = cEnumB.Provider.SQL
			Else
				mo_Converter.OLD_Provider = cEnumB.Provider.None
			End If
			' The file name joins the JET folder with "\N", the two-digit year and ".cmn". For
			' example, folder "C:\Data" and OLD_Year2 "06" give "C:\Data\N06.cmn". An empty folder
			' value still yields "\N06.cmn".
			mo_Converter.OLD_CommonDataBase = CStr(lo_Key.GetValue("JET Folder", "")) _
			 & "\N" & mo_Converter.OLD_Year2 & ".cmn"

			' The SQL settings read for the old year go into NEW_SQLSetup, so the new year starts
			' with the same server and sign-in settings.
			mo_Converter.NEW_SQLSetup.ServerName = CStr(lo_Key.GetValue("SQL Server", ""))
			mo_Converter.NEW_SQLSetup.PasswordOption = CBool(lo_Key.GetValue("SQL Password Option"))
			mo_Converter.NEW_SQLSetup.UserName = CStr(lo_Key.GetValue("SQL Username", ""))
			' The stored password goes through cGenB.UnprotectString before it reaches the setup
			' and the password text box.
			mo_Converter.NEW_SQLSetup.Password = cGenB.UnprotectString(CStr(lo_Key.GetValue("SQL Password", "")))

			txtOldCommonDatabase_JETFile.Text = mo_Converter.OLD_CommonDataBase
			txtOldCommonDatabase_SQLServer.Text = mo_Converter.NEW_SQLSetup.ServerName
			' PasswordOption True selects the Windows sign-in radio. False selects the user name
			' and password radio.
			If mo_Converter.NEW_SQLSetup.PasswordOption Then
				rdoOldCommonDatabase_SQLUseWindows.Checked = True
			Else
				rdoOldCommonDatabase_SQLUsePassword.Checked = True
			End If
			txtOldCommonDatabase_SQLUserName.Text = mo_Converter.NEW_SQLSetup.UserName
			txtOldCommonDatabase_SQLPassword.Text = mo_Converter.NEW_SQLSetup.Password

			Select Case mo_Converter.OLD_Provider
				Case cEnumB.Provider.JET
					ls_RegKey = "Your settings indicate that you used a stand-alone database for " & _
					 mo_Converter.OLD_Year & "." & vbCrLf

					rdoOldCommonDatabase_JET.Checked = True
					rdoOldCommonDatabase_SQL.Checked = False

					' A JET provider is reported as found only if the built file path exists now.
					' Otherwise the user is asked to type the file name.
					If System.IO.File.Exists(mo_Converter.OLD_CommonDataBase) Then
						ls_RegKey = ls_RegKey & "The common database file has been detected.  " & _
						 "If the database file is correct, click the Next button to continue."
					Else
						ls_RegKey = ls_RegKey & "However, the common database file COULD NOT be found!" & vbCrLf
						ls_RegKey = ls_RegKey & "Please enter the file name for the common database."
					End If
				Case cEnumB.Provider.SQL
					ls_RegKey = "Your settings indicate that you used a SQL Server ® database for " & _
					 mo_Converter.OLD_Year & "." & vbCrLf
					ls_RegKey = ls_RegKey & "If the settings are correct, click the Next button to continue."
					rdoOldCommonDatabase_JET.Checked = False
					rdoOldCommonDatabase_SQL.Checked = True
				' With no recognised provider, JET is selected by default.
				Case Else
					ls_RegKey = "Your settings don't indicate whether you used a stand-alone database for " & _
					 mo_Converter.OLD_Year & " was not detected."

					rdoOldCommonDatabase_JET.Checked = True
					rdoOldCommonDatabase_SQL.Checked = False
			End Select
			' The key is closed only on the branch where it was opened.
			lo_Key.Close()
		End If

		lblOldCommonDatabase_Verbiage.Text = ls_RegKey

		pnlOldCommonDatabase.Size = mo_Size
		pnlOldCommonDatabase.Location = mo_location
		pnlOldCommonDatabase.Visible = True
		ms_CurrentPage = "OldCommonDatabase"

		ms_HelpTopic = "SysCommonData"

	End Sub
	''' <summary>
	''' The JET file and all SQL fields are saved whichever provider is chosen. The provider radio
	''' only decides which of them is used.
	''' </summary>
	Private Sub Save_OldCommonDatabase()

		'-- Save the information displayed on this page.

		mo_Converter.OLD_CommonDataBase = txtOldCommonDatabase_JETFile.Text.Trim()
		mo_Converter.NEW_SQLSetup.ServerName = txtOldCommonDatabase_SQLServer.Text
		mo_Converter.NEW_SQLSetup.PasswordOption = rdoOldCommonDatabase_SQLUseWindows.Checked
		mo_Converter.NEW_SQLSetup.UserName = txtOldCommonDatabase_SQLUserName.Text
		mo_Converter.NEW_SQLSetup.Password = txtOldCommonDatabase_SQLPassword.Text

		' The old and new providers are always set to the same value here, so the new year keeps
		' the database type of the old one.
		If rdoOldCommonDatabase_SQL.Checked Then
			mo_Converter.OLD_Provider = cEnumB.Provider.SQL
			mo_Converter.NEW_Provider = cEnumB.Provider.SQL
		Else
			mo_Converter.OLD_Provider = cEnumB.Provider.JET
			mo_Converter.NEW_Provider = cEnumB.Provider.JET
		End If

		pnlOldCommonDatabase.Visible = False

	End Sub
	''' <summary>
	''' Only the JET radio's event is handled. Because the two radios are exclusive, choosing SQL
	''' unchecks JET and still raises this event.
	''' </summary>
	Private Sub rdoOldCommonDatabase_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
	Handles rdoOldCommonDatabase_JET.CheckedChanged

		Set_OldCommonDatabase()

	End Sub
	Private Sub Set_OldCommonDatabase()

		' Exactly one of the two panels is enabled at any time, decided by the JET radio alone.
		pnlOldCommonDatabase_JET.Enabled = rdoOldCommonDatabase_JET.Checked
		pnlOldCommonDatabase_SQL.Enabled = Not rdoOldCommonDatabase_JET.Checked

	End Sub
	Private Sub rdoOldCommonDatabase_SQLUseWindows_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
	Handles rdoOldCommonDatabase_SQLUseWindows.CheckedChanged, rdoOldCommonDatabase_SQLUsePassword.CheckedChanged

		' Both sign-in radios share this handler. The user name and password fields are enabled
		' only for the password option.
		pnlOldCommonDatabase_SQLPassword.Enabled = rdoOldCommonDatabase_SQLUsePassword.Checked

	End Sub
	Private Sub btnOldCommonDatabase_JETFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
	 Handles btnOldCommonDatabase_JETFile.Click

		Dim lo_FileDlg As OpenFileDialog

		' Any exception while setting up or showing the dialog is ignored and the text box keeps
		' its value. The Finally block still disposes the dialog.
		Try
			lo_FileDlg = New OpenFileDialog

			lo_FileDlg.Title = "Common Database"
			lo_FileDlg.InitialDirectory = mo_Converter.OLD_CommonFolder
			lo_FileDlg.Filter = "RenbeTix Database (*.cmn)|*.cmn|All Files (*.*)|*.*"
			lo_FileDlg.FilterIndex = 0
			lo_FileDlg.DefaultExt = "cmn"
			' The current text is passed in as the starting file name, so the dialog opens on the
			' file already entered.
			lo_FileDlg.FileName = txtOldCommonDatabase_JETFile.Text

			If lo_FileDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
				txtOldCommonDatabase_JETFile.Text = lo_FileDlg.FileName
			End If

		Catch
			'do nothing
		Finally
			If lo_FileDlg IsNot Nothing Then lo_FileDlg.Dispose()
			lo_FileDlg = Nothing
		End Try

	End Sub
	Private Sub Show_Provider()

		'-- Either Show or Hide paging information for the current page.

		Dim ls_Work As String


		' The message is built in three parts joined with blank lines, and recommends the
		' stand-alone option for users who are unsure.
		ls_Work = "RenbeTix Payroll normally stores payroll information " & _
		   "in a stand-alone database.  "

		ls_Work = ls_Work & "You may, however, elect to use Microsoft SQL Server ® if it is available." & vbCrLf & vbCrLf
		ls_Work = ls_Work & "If you are unsure, select the option to use a stand-alone database " & _
		 "and click the Next button." & vbCrLf & vbCrLf

		lblProvider_Verbiage.Text = ls_Work

		' Only JET selects the stand-alone radio. SQL, None or any other provider value selects
		' the SQL radio.
		If mo_Converter.NEW_Provider.Equals(cEnumB.Provider.JET) Then
			rdoProvider_JET.Checked = True
		Else
			rdoProvider_SQL.Checked = True
		End If

		pnlProvider.Size = mo_Size
		pnlProvider.Location = mo_location
		pnlProvider.Visible = True
		ms_CurrentPage = "Provider"

		ms_HelpTopic = "SysDatabaseOptions"

	End Sub
	''' <summary>
	''' With only two radios, NEW_Provider is always set: SQL whenever the JET radio is not checked.
	''' </summary>
	Private Sub Save_Provider()

		'-- Save the information displayed on this page.

		'-- The current provider selection.
		If rdoProvider_JET.Checked Then
			mo_Converter.NEW_Provider = cEnumB.Provider.JET
		Else
			mo_Converter.NEW_Provider = cEnumB.Provider.SQL
		End If

		pnlProvider.Visible = False

	End Sub
	Private Sub Show_JETCommonFolder()

		'-- Either Show or Hide paging information for the current page.

		Dim ls_Work As String

		' The title changes with mb_DoMdYrConversion in the same way as on the old common-folder
		' page.
		If Not mb_DoMdYrConversion Then
			ls_Work = " Folder for Common Data"
		Else
			ls_Work = " New Common Data Folder for 2006"
		End If

		lblJETCommonFolder_Title.Text = ls_Work

		ls_Work = "You must designate a folder for data that will be common to all " & _
			 "companies in 2006.  Normally this is the folder " & _
			 "where the program is installed." & vbCrLf & vbCrLf
		ls_Work = ls_Work & "If you are using a network, however, and want the data to be " & _
		 "accessable from multiple workstations, you should designate a folder that " & _
		 "is common to all users." & vbCrLf & vbCrLf
		ls_Work = ls_Work & "If you are unsure, just click the Next button."

		lblJETCommonFolder_Verbiage.Text = ls_Work

		ls_Work = mo_Converter.NEW_JETCommonFolder

		' With no folder saved yet, the default is the folder containing the running executable,
		' taken from Application.ExecutablePath.
		If ls_Work = "" Then
			ls_Work = System.Windows.Forms.Application.ExecutablePath
			ls_Work = System.IO.Path.GetDirectoryName(ls_Work)
		End If

		txtJETCommonFolder.Text = ls_Work

		pnlJETCommonFolder.Size = mo_Size
		pnlJETCommonFolder.Location = mo_location
		pnlJETCommonFolder.Visible = True
		ms_CurrentPage = "JETCommonFolder"

		ms_HelpTopic = "SysCommonData"

	End Sub
	''' <summary>
	''' The trimmed folder is saved to NEW_JETCommonFolder, which Show_JETMakeDatabase reads to
	''' create the database.
	''' </summary>
	Private Sub Save_JETCommonFolder()

		'-- Save the information displayed on this page.

		mo_Converter.NEW_JETCommonFolder = txtJETCommonFolder.Text.Trim()
		pnlJETCommonFolder.Visible = False

	End Sub
	Private Sub btnJETCommonFolder_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
	 Handles btnJETCommonFolder.Click

		' This works like the old-folder browse button: an empty DirectoryPath leaves the text box
		' unchanged.
		Dim lo_Browser As New cFolderBrowser


		lo_Browser.Description = "Select a folder for the data that is common to all companies."
		lo_Browser.ShowDialog()

		If lo_Browser.DirectoryPath <> "" Then
			txtJETCommonFolder.Text = lo_Browser.DirectoryPath
		End If

	End Sub
	Private Sub Show_JETMakeDatabase()

		'-- Either Show or Hide paging information for the current page.

		Dim ls_CommonFolder As String
		Dim ls_Work As String


		' Persisted data is saved before any database work starts on this page.
		go_Program.SavePersistedData()

		' The choice between using and deleting an existing database is hidden until CreateJET
		' reports that the database already exists.
		rdoJETMakeDatabase_UseExisting.Visible = False
		rdoJETMakeDatabase_Delete.Visible = False

		pnlJETMakeDatabase.Size = mo_Size
		pnlJETMakeDatabase.Location = mo_location

		prgJETMakeDatabase.Minimum = 0
		' The progress bar is reset to a range of 0 to 28. Nothing in this routine moves it past
		' 0, so any progress comes from code outside this file.
		prgJETMakeDatabase.Maximum = 28
		prgJETMakeDatabase.Value = 0

		pnlJETMakeDatabase.Visible = True
		ms_CurrentPage = "JETMakeDatabase"
		' The form is repainted before the long-running work so the new panel shows while the UI
		' thread is busy.
		Me.Refresh()

		ls_CommonFolder = mo_Converter.NEW_JETCommonFolder

		' If cGenB.CheckDir rejects the folder, nothing is created and the user goes back to the
		' folder page to choose again.
		If cGenB.CheckDir(ls_CommonFolder) Then
			System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
			' The progress panel takes the verbiage label's place while the database is created.
			' Every result branch below hides it and brings the label back.
			pnlJETMakeDatabase_Progress.Location = lblJETMakeDatabase_Verbiage.Location
			pnlJETMakeDatabase_Progress.Visible = True
			lblJETMakeDatabase_Progress.Visible = True
			prgJETMakeDatabase.Visible = True
			lblJETMakeDatabase_Verbiage.Visible = False
			Me.Refresh()

			' The result code of CreateJET for the chosen folder decides the message, whether Next
			' is enabled, and whether the conversion continues.
			Select Case mo_DBCommon.CreateJET(ls_CommonFolder)
				Case cDbCommon.CommonDataReturnCode.Success
					pnlJETMakeDatabase_Progress.Visible = False
					lblJETMakeDatabase_Verbiage.Visible = True
					lblJETMakeDatabase_Verbiage.Text = _
					 "The common database has been created and initialized successfully!  " & _
					 "Click the Next button to continue."

					' Persisted settings are saved and SetCmnConnection is called before
					' Convert_Common_Solvino runs and before go_User is built from
					' go_Program.Connection.
					With go_Program
						.Persisted.JETCommonFolder = mo_Converter.NEW_JETCommonFolder
						.Persisted.Provider = mo_Converter.NEW_Provider
						.Persisted.ProviderSelected = True
						.SavePersistedData()
						.SetCmnConnection()
					End With

					' go_User is built with id 1 from go_Program.Connection only after the common
					' data conversion finishes.
					Convert_Common_Solvino()

					btnNext.Enabled = True
					go_User = New cUser(1, go_Program.Connection)
				' Next stays enabled so the user can go on after choosing one of the two radios
				' that are now visible.
				Case cDbCommon.CommonDataReturnCode.DatabaseExists
					pnlJETMakeDatabase_Progress.Visible = False
					lblJETMakeDatabase_Verbiage.Visible = True
					lblJETMakeDatabase_Verbiage.Text = _
					 "An existing common database for RenbeTix Payroll 2006 was found.  " & _
					 "What would you like to do?"
					rdoJETMakeDatabase_UseExisting.Visible = True
					rdoJETMakeDatabase_Delete.Visible = True
					btnNext.Enabled = True
				Case cDbCommon.CommonDataReturnCode.CriticalComponent
					pnlJETMakeDatabase_Progress.Visible = False
					lblJETMakeDatabase_Verbiage.Visible = True

					ls_Work = "Unable to create the database because a critical " & _
					 "component is missing.!"

					ls_Work = ls_Work & vbCrLf & vbCrLf
					' The message names the expected file, N06.mdb, in the executable's folder.
					' For example, an executable in "C:\App" gives "C:\App\N06.mdb".
					ls_Work = ls_Work & "Could not find: " & _
						   System.IO.Path.GetDirectoryName(Application.ExecutablePath) & "\N" & _
						   "06" & ".mdb"
					lblJETMakeDatabase_Verbiage.Text = ls_Work

					' Next is disabled on every failure branch, so the user cannot move past this
					' page without a usable database.
					btnNext.Enabled = False
				Case cDbCommon.CommonDataReturnCode.Error_
					pnlJETMakeDatabase_Progress.Visible = False
					lblJETMakeDatabase_Verbiage.Visible = True
					lblJETMakeDatabase_Verbiage.Text = "Unable to Create the common database."
					btnNext.Enabled = False
				Case Else
					pnlJETMakeDatabase_Progress.Visible = False
					lblJETMakeDatabase_Verbiage.Visible = True
					lblJETMakeDatabase_Verbiage.Text = "Unable to initialize the database."
					btnNext.Enabled = False
			End Select
		Else
			'--Go back
			pnlJETMakeDatabase.Visible = False
			Show_JETCommonFolder()
		End If
		' The cursor is reset on every path, including the one that goes back to the folder page,
		' where the wait cursor was never set.
		System.Windows.Forms.Cursor.Current = Cursors.Default

		ms_HelpTopic = "SysCommonData"

	End Sub
	''' <summary>
	''' This page has no inputs to store, so saving only hides its panel.
	''' </summary>
	Private Sub Save_JETMakeDatabase()

		'-- Save the information displayed on this page.

		pnlJETMakeDatabase.Visible = False

	End Sub
	Private Sub Show_SQLServer()

		' The combo box starts with the server name from NEW_SQLSetup, which
		' Show_OldCommonDatabase may have filled from the registry.
		cboSQLServer.Text = mo_Converter.NEW_SQLSetup.ServerName

		pnlSQLServer.Size = mo_Size
		pnlSQLServer.Location = mo_location
		pnlSQLServer.Visible = True
		ms_CurrentPage = "SQLServer"
		' Focus goes to the server box so the user can type a server name right away.
		cboSQLServer.Focus()

		ms_HelpTopic = "SysCommonData"

	End Sub
#End Region

End Class
