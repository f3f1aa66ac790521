''' <summary>
''' Lets the user view and change an inventory report's print setup (title, printer, paper size and
''' source, orientation, margins, copies, stamps and fonts) held in the clsRpInvCont object passed
''' to the constructor. Load calls Fill, which copies the controller and printer settings into the
''' controls. The font and page-setup dialogs write their results straight into the controller; page
''' setup then calls Fill again to refresh the display. OK copies copies, date stamp and page number
''' from the controls, stores the paper source in the user or program settings, and calls the
''' controller's Save. Closing pops go_FormStack.
''' </summary>
Public Class frmInvReportSetup

	''' <summary>
	''' The controller is edited in place rather than copied, so the caller's object reflects every
	''' change made here. The form opens as an MDI child of fMain.
	''' </summary>
	Public Sub New(ByVal ao_Ctrl As clsRpInvCont)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		mo_Ctrl = ao_Ctrl
		MdiParent = fMain
	End Sub

#Region " Member Variables "
	''' <summary>
	''' Report settings being edited. Fonts and page layout are written to it as soon as a dialog
	''' returns OK, but it is saved only by btnOK_Click.
	''' </summary>
	Private mo_Ctrl As clsRpInvCont
#End Region

#Region " Windows Form Designer Event Handlers "
	Private Sub frmRpPageSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Fill()
	End Sub

	Private Sub btnTitleFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTitleFont.Click
		Dim loFont As New FontDialog

		loFont.ShowEffects = False
		' The dialog opens on the current title font. Cancelling it leaves the controller and the
		' display untouched.
		loFont.Font = mo_Ctrl.TitleFont
		If loFont.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
			mo_Ctrl.TitleFont = loFont.Font
			txtTitleFont.Font = loFont.Font
			txtTitleFont.Text = clsRpInvCont.FontDescription(loFont.Font, False)
		End If
	End Sub

	Private Sub btnPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPageSetup.Click
		'I want to change the following:
		'     The paper size
		'     The paper source
		'     The margins
		'     The paper's orientation
		Dim loFrmPageSetup As PageSetupDialog
		Dim loPrinterSettings As System.Drawing.Printing.PrinterSettings
		Dim loPageSettings As System.Drawing.Printing.PageSettings
		Dim loPaperSize As System.Drawing.Printing.PaperSize
		Dim loPaperSource As System.Drawing.Printing.PaperSource

		loPrinterSettings = New System.Drawing.Printing.PrinterSettings()
		' A "Printer Option" of "User", which is also the default when the setting is absent,
		' selects the user's printer; any other value selects the program-wide persisted one. Fill
		' and btnOK_Click make the same test, so all three use the same source.
		If go_Program.GetSetting("Program", "Printer Option", "User") = "User" Then
			loPrinterSettings.PrinterName = go_User.PrinterName
		Else
			loPrinterSettings.PrinterName = go_Program.Persisted.PrinterName
		End If

		'Find the paper size
		For Each loPaperSize In loPrinterSettings.PaperSizes
			' If no size or source matches, none is preset and the printer's default is shown.
			If loPaperSize.Kind = mo_Ctrl.PaperSizeKind Then Exit For
		Next
		' A For Each that uses an outside variable leaves it on the last item when no Exit For
		' happens. This reset clears such a non-match. An empty list leaves the variable as
		' Nothing.
		If loPaperSize IsNot Nothing AndAlso loPaperSize.Kind <> mo_Ctrl.PaperSizeKind Then loPaperSize = Nothing
		For Each loPaperSource In loPrinterSettings.PaperSources
			If loPaperSource.Kind = mo_Ctrl.PaperSourceKind Then Exit For
		Next
		If loPaperSource IsNot Nothing AndAlso loPaperSource.Kind <> mo_Ctrl.PaperSourceKind Then loPaperSource = Nothing

		' The dialog is preset from the controller, so it opens on the report's current size,
		' source, orientation and margins.
		loPageSettings = New System.Drawing.Printing.PageSettings()
		loPageSettings.PrinterSettings = loPrinterSettings
		loPageSettings.PaperSize = loPaperSize
		loPageSettings.PaperSource = loPaperSource
		loPageSettings.Landscape = mo_Ctrl.Landscape
		loPageSettings.Margins = New Drawing.Printing.Margins( _
				mo_Ctrl.LeftMargin, _
				mo_Ctrl.RightMargin, _
				mo_Ctrl.TopMargin, _
				mo_Ctrl.BottomMargin)

		loFrmPageSetup = New PageSetupDialog
		' Hides the dialog's printer button; the printer can only come from the settings chosen
		' above.
		loFrmPageSetup.AllowPrinter = False   'Printer

		loFrmPageSetup.PageSettings = loPageSettings

		If loFrmPageSetup.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
			mo_Ctrl.PaperSizeKind = loFrmPageSetup.PageSettings.PaperSize.Kind
			mo_Ctrl.PaperSourceKind = loFrmPageSetup.PageSettings.PaperSource.Kind
			mo_Ctrl.PaperSourceName = loFrmPageSetup.PageSettings.PaperSource.SourceName
			mo_Ctrl.Landscape = loFrmPageSetup.PageSettings.Landscape
			mo_Ctrl.LeftMargin = loFrmPageSetup.PageSettings.Margins.Left
			mo_Ctrl.TopMargin = loFrmPageSetup.PageSettings.Margins.Top
			mo_Ctrl.RightMargin = loFrmPageSetup.PageSettings.Margins.Right
			mo_Ctrl.BottomMargin = loFrmPageSetup.PageSettings.Margins.Bottom
			' Fill reads the paper source from the user or program settings, not from the
			' controller, so it is copied there before the refresh.
			If go_Program.GetSetting("Program", "Printer Option", "User") = "User" Then
				go_User.PaperSource = mo_Ctrl.PaperSourceKind
			Else
				go_Program.Persisted.PaperSource = mo_Ctrl.PaperSourceKind
			End If
			Fill()
		End If
	End Sub

	Private Sub Fill()
		Dim loPrinter As System.Drawing.Printing.PrinterSettings
		Dim loPageSettings As System.Drawing.Printing.PageSettings
		Dim loPaperSize As System.Drawing.Printing.PaperSize
		Dim loPaperSource As System.Drawing.Printing.PaperSource
		' Paper source kind taken from the user or program settings and matched against the
		' printer's sources below.
		Dim lnPaperSource As Integer

		'Fill in the fields
		txtRpTitle.Text = mo_Ctrl.Title

		'objects
		loPageSettings = New System.Drawing.Printing.PageSettings()
		loPrinter = New System.Drawing.Printing.PrinterSettings()

		'To access the paper sources, I need to create a new PrinterSettings object
		'   I need to create a new PrinterSetting object for this, and set the default
		'   printer back to the printer I am using
		If go_Program.GetSetting("Program", "Printer Option", "User") = "User" Then
			loPrinter.PrinterName = go_User.PrinterName
			lnPaperSource = go_User.PaperSource
			txtPrinter.Text = go_User.PrinterName
		Else
			loPrinter.PrinterName = go_Program.Persisted.PrinterName
			lnPaperSource = go_Program.Persisted.PaperSource
			txtPrinter.Text = go_Program.Persisted.PrinterName
		End If
		' An invalid printer only triggers a warning and filling goes on. When no size or source
		' matches, its text box keeps whatever text it had.
		If loPrinter.IsValid = False Then
			MessageBox.Show("Invalid Printer")
		End If
		loPageSettings.PrinterSettings = loPrinter
		For Each loPaperSize In loPageSettings.PrinterSettings.PaperSizes
			If loPaperSize.Kind = mo_Ctrl.PaperSizeKind Then
				txtPaperSize.Text = loPaperSize.PaperName
				Exit For
			End If
		Next
		For Each loPaperSource In loPrinter.PaperSources
			If loPaperSource.Kind = lnPaperSource Then
				txtPaperSource.Text = loPaperSource.SourceName
				Exit For
			End If
		Next
		If mo_Ctrl.Landscape Then
			txtOrientation.Text = "Landscape"
		Else
			txtOrientation.Text = "Portrait"
		End If
		' Margins are stored in hundredths of an inch, so a stored 75 displays as "0.75".
		txtLeft.Text = CStr(mo_Ctrl.LeftMargin / 100)
		txtTop.Text = CStr(mo_Ctrl.TopMargin / 100)
		txtRight.Text = CStr(mo_Ctrl.RightMargin / 100)
		txtBottom.Text = CStr(mo_Ctrl.BottomMargin / 100)

		nudCopies.Value = mo_Ctrl.Copies
		chkDateStamp.Checked = mo_Ctrl.DateStamp
		chkPrintPageNumber.Checked = mo_Ctrl.PrintPageNumber

		'Font Settings
		txtTitleFont.Font = mo_Ctrl.TitleFont
		txtTitleFont.Text = clsRpInvCont.FontDescription(mo_Ctrl.TitleFont, True)
		txtHeadingFont.Font = mo_Ctrl.HeadingFont
		txtHeadingFont.Text = clsRpInvCont.FontDescription(mo_Ctrl.HeadingFont, True)
		txtBodyFont.Font = mo_Ctrl.BodyFont
		txtBodyFont.Text = clsRpInvCont.FontDescription(mo_Ctrl.BodyFont, True)

		' For form-type reports, the page group, stamp options and title and heading fonts can be
		' changed only under TechSupport. The body font stays editable in every case.
		If mo_Ctrl.IsForm Then

			grpPage.Enabled = go_Program.TechSupport
			chkPrintPageNumber.Enabled = go_Program.TechSupport
			chkDateStamp.Enabled = go_Program.TechSupport
			lblTitleFont.Enabled = go_Program.TechSupport	 'Font controls
			txtTitleFont.Enabled = go_Program.TechSupport	 'Font controls
			' Without TechSupport the font description is blanked so that only the disabled
			' control remains.
			If Not go_Program.TechSupport Then txtTitleFont.Text = ""  'Font controls
			btnTitleFont.Enabled = go_Program.TechSupport	 'Font controls

			lblHeadingFont.Enabled = go_Program.TechSupport	 'Font controls
			txtHeadingFont.Enabled = go_Program.TechSupport	 'Font controls
			If Not go_Program.TechSupport Then txtHeadingFont.Text = ""  'Font controls
			btnHeadingFont.Enabled = go_Program.TechSupport	 'Font controls

		End If

	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Close()
	End Sub

	Private Sub btnHeadingFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHeadingFont.Click
		Dim loFont As New FontDialog

		loFont.ShowEffects = False
		loFont.Font = mo_Ctrl.HeadingFont
		If loFont.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
			mo_Ctrl.HeadingFont = loFont.Font
			txtHeadingFont.Font = loFont.Font
			txtHeadingFont.Text = clsRpInvCont.FontDescription(loFont.Font, False)
		End If
	End Sub

	Private Sub btnBodyFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBodyFont.Click
		Dim loFont As New FontDialog

		loFont.ShowEffects = False
		loFont.Font = mo_Ctrl.BodyFont
		If loFont.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
			mo_Ctrl.BodyFont = loFont.Font
			txtBodyFont.Font = loFont.Font
			txtBodyFont.Text = clsRpInvCont.FontDescription(loFont.Font, False)
		End If
	End Sub

	''' <summary>
	''' The paper source is stored again because the page-setup dialog may not have been used in
	''' this session. Only the user branch is saved to the database here.
	''' </summary>
	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		If go_Program.GetSetting("Program", "Printer Option", "User") = "User" Then
			go_User.PaperSource = mo_Ctrl.PaperSourceKind
			go_User.Save(go_Program.Connection)
		Else
			go_Program.Persisted.PaperSource = mo_Ctrl.PaperSourceKind
		End If

		' These three values are taken from the controls only at this point, so Cancel discards
		' them.
		mo_Ctrl.Copies = CInt(nudCopies.Value)
		mo_Ctrl.DateStamp = chkDateStamp.Checked
		mo_Ctrl.PrintPageNumber = chkPrintPageNumber.Checked

		' The controller is saved before closing. Cancel closes without calling Save.
		mo_Ctrl.Save()
		Close()
	End Sub

	Private Sub frmRpLayout_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		' Runs on every close path, whether OK, Cancel or the window's close box, so each open of
		' the form pops the stack exactly once.
		go_FormStack.Pop()
	End Sub

	Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
		ShowHelp()
	End Sub
	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
		' Marking the event handled keeps the default help handling from also running after the
		' topic is shown.
		hlpevent.Handled = True
		ShowHelp()
	End Sub

#End Region

	Private Sub ShowHelp()
		' Both the Help button and F1 show this same topic.
		RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "RpLayout")
	End Sub

End Class
