''' <summary>
''' Lets the user view and edit the print layout of one report controller, or of every stored report
''' when the controller is the global one. On load, Fill copies the controller's paper, orientation,
''' margins, copies, stamps and fonts into display fields. Paper names are looked up on the printer
''' picked by the "Printer Option" setting. The page setup and font buttons write their results
''' straight into the controller and then refresh the display, so Cancel closes without calling
''' Save. OK saves the copies and stamp choices, pushes the layout to each stored report in the
''' global case, and stores the paper source on the user or program record.
''' </summary>
Public Class frmRpLayout
	''' <summary>
	''' Flags a font button whose chosen font was rejected; each font handler clears its own error
	''' before opening the dialog.
	''' </summary>
	Private WithEvents erp As New ErrorProvider

	Private mo_Ctrl As clsRpController
	''' <summary>
	''' When True, closing the form pops go_FormStack; the constructor defaults it to True.
	''' </summary>
	Private mb_PopStack As Boolean

	''' <summary>
	''' The controller is held by reference, and the dialogs below edit it directly rather than a
	''' copy.
	''' </summary>
	Friend Sub New(ByVal ao_Ctrl As clsRpController, Optional ByVal ab_PopStack As Boolean = True)

		MyBase.New()
		InitializeComponent()
		mo_Ctrl = ao_Ctrl
		mb_PopStack = ab_PopStack

	End Sub

	Private Sub frmRpPageSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Fill()
	End Sub

	Private Sub btnPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPageSetup.Click

		Dim lo_Psd As PageSetupDialog
		Dim lo_Pso As Printing.PageSettings
		Dim lo_Sz As Printing.PaperSize
		Dim lo_Src As Printing.PaperSource
		Dim lo_Prt As New Printing.PrinterSettings()

		' The printer comes from the user record when "Printer Option" is "User", which is also
		' the fallback value passed to GetSetting; otherwise it comes from the program's persisted
		' record.
		If go_Program.GetSetting("Program", "Printer Option", "User") = "User" Then
			lo_Prt.PrinterName = go_User.PrinterName
		Else
			lo_Prt.PrinterName = go_Program.Persisted.PrinterName
		End If
		' If no size matches, the loop variable is left on the last item, and it stays Nothing for
		' an empty list, so the checks below reset a non-matching result.
		For Each lo_Sz In lo_Prt.PaperSizes
			If lo_Sz.Kind = mo_Ctrl.PaperSizeKind Then
				Exit For
			End If
		Next
		' A source must match both kind and name, so two trays of the same kind are told apart by
		' name.
		For Each lo_Src In lo_Prt.PaperSources
			If lo_Src.Kind = mo_Ctrl.PaperSourceKind Then
				If lo_Src.SourceName = mo_Ctrl.PaperSourceName Then
					Exit For
				End If
			End If
		Next
		' With no match, no size or source is preset and the printer's default is shown.
		If lo_Sz IsNot Nothing AndAlso lo_Sz.Kind <> mo_Ctrl.PaperSizeKind Then lo_Sz = Nothing
		' As with size, a source left over from an unmatched loop is cleared so it is not shown as
		' the saved choice.
		If lo_Src IsNot Nothing AndAlso (lo_Src.Kind <> mo_Ctrl.PaperSourceKind OrElse lo_Src.SourceName <> mo_Ctrl.PaperSourceName) Then lo_Src = Nothing

		lo_Pso = New System.Drawing.Printing.PageSettings()
		lo_Pso.PrinterSettings = lo_Prt
		lo_Pso.PaperSize = lo_Sz
		lo_Pso.PaperSource = lo_Src
		lo_Pso.Landscape = mo_Ctrl.Landscape
		' Margins takes left, right, top, bottom in this order, unlike the left, top, right,
		' bottom order used when reading back.
		lo_Pso.Margins = New Printing.Margins(mo_Ctrl.LeftMargin, mo_Ctrl.RightMargin, mo_Ctrl.TopMargin, mo_Ctrl.BottomMargin)

		lo_Psd = New PageSetupDialog()
		' The printer cannot be changed here, since it is fixed by the printer option setting.
		lo_Psd.AllowPrinter = False
		lo_Psd.PageSettings = lo_Pso
		' On OK the controller takes the new values at once, and the paper source is also copied
		' to the user or program record; Fill then redraws the fields.
		If lo_Psd.ShowDialog(Me) = DialogResult.OK Then
			mo_Ctrl.PaperSizeKind = lo_Psd.PageSettings.PaperSize.Kind
			mo_Ctrl.PaperSourceKind = lo_Psd.PageSettings.PaperSource.Kind
			mo_Ctrl.PaperSourceName = lo_Psd.PageSettings.PaperSource.SourceName
			mo_Ctrl.Landscape = lo_Psd.PageSettings.Landscape
			mo_Ctrl.LeftMargin = lo_Psd.PageSettings.Margins.Left
			mo_Ctrl.TopMargin = lo_Psd.PageSettings.Margins.Top
			mo_Ctrl.RightMargin = lo_Psd.PageSettings.Margins.Right
			mo_Ctrl.BottomMargin = lo_Psd.PageSettings.Margins.Bottom
			If go_Program.GetSetting("Program", "Printer Option", "User") = "User" Then
				go_User.PaperSource = mo_Ctrl.PaperSourceKind
				go_User.PaperSourceName = mo_Ctrl.PaperSourceName
			Else
				go_Program.Persisted.PaperSource = mo_Ctrl.PaperSourceKind
				go_Program.Persisted.PaperSourceName = mo_Ctrl.PaperSourceName
			End If
			Fill()
		End If
	End Sub

	''' <summary>
	''' Paper size is matched from the controller, but paper source is matched from the user or
	''' program record, and a field keeps its old text when nothing matches.
	''' </summary>
	Private Sub Fill()

		Dim li_Src As Integer
		Dim ls_SrcName As String
		Dim lo_Sz As Printing.PaperSize
		Dim lo_Src As Printing.PaperSource
		Dim lo_Pso As New Printing.PageSettings()
		Dim lo_Prt As New Printing.PrinterSettings()

		' The global controller has no title of its own, so a fixed label is shown instead.
		If mo_Ctrl.Identifier = Support.cEnumR.RpIdentifier.[Global] Then
			txtRpTitle.Text = "All Reports"
		Else
			txtRpTitle.Text = mo_Ctrl.Title
		End If

		If go_Program.GetSetting("Program", "Printer Option", "User") = "User" Then
			lo_Prt.PrinterName = go_User.PrinterName
			li_Src = go_User.PaperSource
			ls_SrcName = go_User.PaperSourceName
			txtPrinter.Text = go_User.PrinterName
		Else
			lo_Prt.PrinterName = go_Program.Persisted.PrinterName
			li_Src = go_Program.Persisted.PaperSource
			ls_SrcName = go_Program.Persisted.PaperSourceName
			txtPrinter.Text = go_Program.Persisted.PrinterName
		End If
		lo_Pso.PrinterSettings = lo_Prt
		For Each lo_Sz In lo_Pso.PrinterSettings.PaperSizes
			If lo_Sz.Kind = mo_Ctrl.PaperSizeKind Then
				txtPaperSize.Text = lo_Sz.PaperName
				Exit For
			End If
		Next
		For Each lo_Src In lo_Prt.PaperSources
			If lo_Src.Kind = li_Src Then
				If lo_Src.SourceName = ls_SrcName Then
					txtPaperSource.Text = lo_Src.SourceName
					Exit For
				End If
			End If
		Next
		If mo_Ctrl.Landscape Then
			txtOrientation.Text = "Landscape"
		Else
			txtOrientation.Text = "Portrait"
		End If

		' Margins are held in hundredths of an inch, so a value of 75 is shown as "0.75".
		txtLeft.Text = CStr(mo_Ctrl.LeftMargin / 100)
		txtTop.Text = CStr(mo_Ctrl.TopMargin / 100)
		txtRight.Text = CStr(mo_Ctrl.RightMargin / 100)
		txtBottom.Text = CStr(mo_Ctrl.BottomMargin / 100)

		nudCopies.Value = mo_Ctrl.Copies
		chkDateStamp.Checked = mo_Ctrl.DateStamp
		chkPrintPageNumber.Checked = mo_Ctrl.PrintPageNumber

		txtTitleFont.Font = mo_Ctrl.TitleFont
		txtTitleFont.Text = Support.cGenB.FontDescription(mo_Ctrl.TitleFont, True)
		txtHeadingFont.Font = mo_Ctrl.HeadingFont
		txtHeadingFont.Text = Support.cGenB.FontDescription(mo_Ctrl.HeadingFont, True)
		txtBodyFont.Font = mo_Ctrl.BodyFont
		txtBodyFont.Text = Support.cGenB.FontDescription(mo_Ctrl.BodyFont, True)

		' For form-type reports, the page, stamp, page number, title font and heading font
		' controls are enabled only under TechSupport, and the font names are blanked when they
		' are disabled; the body font and copies stay editable.
		If mo_Ctrl.IsForm Then
			grpPage.Enabled = go_Program.TechSupport
			chkPrintPageNumber.Enabled = go_Program.TechSupport
			chkDateStamp.Enabled = go_Program.TechSupport
			lblTitleFont.Enabled = go_Program.TechSupport
			txtTitleFont.Enabled = go_Program.TechSupport
			If Not go_Program.TechSupport Then
				txtTitleFont.Text = ""
			End If
			btnTitleFont.Enabled = go_Program.TechSupport
			lblHeadingFont.Enabled = go_Program.TechSupport
			txtHeadingFont.Enabled = go_Program.TechSupport
			If Not go_Program.TechSupport Then
				txtHeadingFont.Text = ""
			End If
			btnHeadingFont.Enabled = go_Program.TechSupport
		End If

	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Me.Close()
	End Sub

	Private Sub btnTitleFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTitleFont.Click

		Dim lo_Fd As New FontDialog()

		' Clears any error left from an earlier rejected choice.
		erp.SetError(btnTitleFont, "")
		lo_Fd.ShowEffects = False
		lo_Fd.Font = mo_Ctrl.TitleFont
		If lo_Fd.ShowDialog(Me) = DialogResult.OK Then
			' Font names longer than 40 characters after trimming are rejected, and the controller
			' keeps its previous font.
			If lo_Fd.Font.Name.Trim.Length > 40 Then
				erp.SetError(btnTitleFont, "Invalid Font")
				MessageBox.Show("The selected font is not suitable.  Please select a different font.", _
					"Invalid Font", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Else
				mo_Ctrl.TitleFont = lo_Fd.Font
				txtTitleFont.Font = lo_Fd.Font
				txtTitleFont.Text = Support.cGenB.FontDescription(lo_Fd.Font, False)
			End If
		End If

	End Sub

	''' <summary>
	''' Works the same way as the title font button, but for the heading font.
	''' </summary>
	Private Sub btnHeadingFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHeadingFont.Click

		Dim lo_Fd As New FontDialog()

		erp.SetError(btnHeadingFont, "")
		lo_Fd.ShowEffects = False
		lo_Fd.Font = mo_Ctrl.HeadingFont
		If lo_Fd.ShowDialog(Me) = DialogResult.OK Then
			If lo_Fd.Font.Name.Trim.Length > 40 Then
				erp.SetError(btnHeadingFont, "Invalid Font")
				MessageBox.Show("The selected font is not suitable.  Please select a different font.", _
					"Invalid Font", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Else
				mo_Ctrl.HeadingFont = lo_Fd.Font
				txtHeadingFont.Font = lo_Fd.Font
				txtHeadingFont.Text = Support.cGenB.FontDescription(lo_Fd.Font, False)
			End If
		End If

	End Sub

	''' <summary>
	''' Works the same way as the title font button, but for the body font, which is never disabled
	''' by Fill.
	''' </summary>
	Private Sub btnBodyFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBodyFont.Click

		Dim lo_Fd As New FontDialog()

		erp.SetError(btnBodyFont, "")
		lo_Fd.ShowEffects = False
		lo_Fd.Font = mo_Ctrl.BodyFont
		If lo_Fd.ShowDialog(Me) = DialogResult.OK Then
			If lo_Fd.Font.Name.Trim.Length > 40 Then
				erp.SetError(btnBodyFont, "Invalid Font")
				MessageBox.Show("The selected font is not suitable.  Please select a different font.", _
					"Invalid Font", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Else
				mo_Ctrl.BodyFont = lo_Fd.Font
				txtBodyFont.Font = lo_Fd.Font
				txtBodyFont.Text = Support.cGenB.FontDescription(lo_Fd.Font, False)
			End If
		End If

	End Sub

	''' <summary>
	''' Copies, date stamp and page number are read from the form only here, so they take effect
	''' only through OK, while page and font changes were already made on the controller.
	''' </summary>
	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

		Dim lo_Cmd As OleDb.OleDbCommand
		Dim lo_Da As OleDb.OleDbDataAdapter
		Dim lo_Tb As DataTable
		Dim li_Prg As Integer
		Dim lo_Dr As DataRow
		Dim lo_Ctrl As clsRpController

		If mo_Ctrl.Identifier = Support.cEnumR.RpIdentifier.[Global] Then
			' Answering No skips only the bulk update; the global controller itself is still saved
			' below.
			If MessageBox.Show("Are you sure you want to apply these settings to all reports?", _
					"Global Report Layout", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
				Cursor.Current = Cursors.WaitCursor
				lo_Cmd = New OleDb.OleDbCommand()
				lo_Cmd.Connection = go_Company.Connection
				lo_Cmd.CommandText = "SELECT Identifier, State, IdRef FROM aRpController"
				lo_Da = New OleDb.OleDbDataAdapter()
				lo_Da.SelectCommand = lo_Cmd
				lo_Tb = New DataTable()
				' All rows are read before the loop so that the progress bar knows the total
				' count.
				lo_Da.Fill(lo_Tb)
				fMain.ProgressStart("Updating Reports", lo_Tb.Rows.Count)
				li_Prg = 0
				For Each lo_Dr In lo_Tb.Rows
					li_Prg += 1
					fMain.ProgressUpdate(li_Prg, "")
					lo_Ctrl = New clsRpController(lo_Dr.Item("Identifier"), lo_Dr.Item("State"), lo_Dr.Item("IdRef"), Nothing)
					' Form-type reports receive only the body font and copies; all other reports
					' get the full page layout, stamps and title and heading fonts.
					If Not lo_Ctrl.IsForm Then
						lo_Ctrl.TitleFont = mo_Ctrl.TitleFont
						lo_Ctrl.HeadingFont = mo_Ctrl.HeadingFont
						lo_Ctrl.DateStamp = chkDateStamp.Checked
						lo_Ctrl.PrintPageNumber = chkPrintPageNumber.Checked
						lo_Ctrl.PaperSizeKind = mo_Ctrl.PaperSizeKind
						lo_Ctrl.PaperSourceKind = mo_Ctrl.PaperSourceKind
						lo_Ctrl.PaperSourceName = mo_Ctrl.PaperSourceName
						lo_Ctrl.Landscape = mo_Ctrl.Landscape
						lo_Ctrl.LeftMargin = mo_Ctrl.LeftMargin
						lo_Ctrl.TopMargin = mo_Ctrl.TopMargin
						lo_Ctrl.RightMargin = mo_Ctrl.RightMargin
						lo_Ctrl.BottomMargin = mo_Ctrl.BottomMargin
						lo_Ctrl.DateStamp = chkDateStamp.Checked
						lo_Ctrl.PrintPageNumber = chkPrintPageNumber.Checked
					End If
					lo_Ctrl.BodyFont = mo_Ctrl.BodyFont
					lo_Ctrl.Copies = nudCopies.Value
					' Each report is saved on its own, so an error part way through leaves the
					' earlier reports already updated.
					lo_Ctrl.Save()
				Next
				fMain.ProgressEnd()
				Cursor.Current = Cursors.Default
			End If
		End If
		' For the user option, the user record is saved to the program connection; the persisted
		' program values are only assigned in this method.
		If go_Program.GetSetting("Program", "Printer Option", "User") = "User" Then
			go_User.PaperSource = mo_Ctrl.PaperSourceKind
			go_User.PaperSourceName = mo_Ctrl.PaperSourceName
			go_User.Save(go_Program.Connection)
		Else
			go_Program.Persisted.PaperSource = mo_Ctrl.PaperSourceKind
			go_Program.Persisted.PaperSourceName = mo_Ctrl.PaperSourceName
		End If
		mo_Ctrl.Copies = nudCopies.Value
		mo_Ctrl.DateStamp = chkDateStamp.Checked
		mo_Ctrl.PrintPageNumber = chkPrintPageNumber.Checked
		mo_Ctrl.Save()
		Close()
	End Sub

	Private Sub frmRpLayout_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		If mb_PopStack Then
			' The pop is skipped when the creator passed False, so the stack stays unchanged for
			' forms that were never pushed.
			go_FormStack.Pop()
		End If
	End Sub

	Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub

	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the event handled stops the help request from going on to the parent, so only
		' the RpLayout topic opens.
		hlpevent.Handled = True
		ShowHelp()
	End Sub

	Private Sub ShowHelp()
		Support.cGenB.ShowHelpTopic(CType(fMain, Form), "RpLayout")
	End Sub

End Class
