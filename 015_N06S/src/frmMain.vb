' Main window that routes menu commands to the about, activation and transfer dialogs, the run
' routine, exit and the compiled help file, with the fMenu form shown behind it. SetButtons
' enables the transfer and run commands on both this window's menu and fMenu from
' go_Program.SetupComplete. It runs on load and again after the activation dialog closes, so setup
' state changed there takes effect at once.
Imports N06Ab
Imports N06Co
Imports N06Db
Public Class frmMain

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
		' Under Mono the designer's MdiClient1 is not taken as the form's MDI client; behind it, the real one (holding fMenu) shows.
		MdiClient1.SendToBack()

	End Sub

	Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

		Call SetButtons()

	End Sub

	Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click

		Dim dialogAbout As RenbeTix.About.frmAbout = New RenbeTix.About.frmAbout(go_Program)

		dialogAbout.ShowDialog()

	End Sub

	Private Sub mnuActivation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuActivation.Click

		If fMenu.Visible Then
			go_FormStack.Push(fMenu)
		End If

		Dim dialogActivation As frmActivation = New frmActivation

		dialogActivation.ShowDialog()

		' Re-read after the modal dialog closes, since the setup state may have changed while it
		' was open.
		Call SetButtons()

	End Sub

	Private Sub mnuTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTransfer.Click


		Dim dialogTransfer As frmWizard = New frmWizard

		dialogTransfer.ShowDialog()

	End Sub

	Private Sub mnuRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRun.Click

		Call clsMain.mainRun()

	End Sub

	''' <summary>
	''' End stops the program at once, without closing forms or raising their closing events.
	''' </summary>
	Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click

		End

	End Sub

	''' <summary>
	''' The help file is looked for in the program's startup folder.
	''' </summary>
	Private Sub mnuHelpContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpContents.Click

		' Use HTMLHelp.
		Help.ShowHelp(fMain, Application.StartupPath & "\" & "N06.chm", HelpNavigator.TableOfContents)

	End Sub

	Private Sub mnuHelpIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpIndex.Click

		' Use HTMLHelp.
		Help.ShowHelp(fMain, Application.StartupPath & "\" & "N06.chm", HelpNavigator.Index)

	End Sub

	Private Sub mnuHelpSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpSearch.Click

		' Use HTMLHelp.
		Help.ShowHelp(fMain, Application.StartupPath & "\" & "N06.chm", HelpNavigator.Find, "")

	End Sub

	Private Sub FormHelpRequested(ByVal sender As Object, _
		ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
		Handles MyBase.HelpRequested

		' Marking the event handled stops further handling, so only the SysIntroduction topic
		' opens.
		hlpevent.Handled = True

		Call RenbeTix.Support.cGenB.ShowHelpTopic(fMain, "SysIntroduction")

	End Sub

	''' <summary>
	''' Works through fMain and fMenu rather than Me, so it updates whichever forms those variables
	''' hold.
	''' </summary>
	Public Sub SetButtons()
		fMain.mnuTransfer.Enabled = go_Program.SetupComplete
		fMain.mnuRun.Enabled = go_Program.SetupComplete
		fMenu.btnTransfer.Enabled = go_Program.SetupComplete
		fMenu.btnRun.Enabled = go_Program.SetupComplete

	End Sub

End Class
