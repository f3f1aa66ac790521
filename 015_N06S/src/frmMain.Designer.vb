Partial Class frmMain
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.Container

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Friend WithEvents MdiClient1 As System.Windows.Forms.MdiClient
	Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
	Friend WithEvents mnuAboutSep As System.Windows.Forms.MenuItem
	Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
	Friend WithEvents mnuExitSep As System.Windows.Forms.MenuItem
	Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
	Friend WithEvents mnuActivation As System.Windows.Forms.MenuItem
	Friend WithEvents mnuTransfer As System.Windows.Forms.MenuItem
	Friend WithEvents mnuRun As System.Windows.Forms.MenuItem
	Friend WithEvents mnuAction As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHelpContents As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHelpIndex As System.Windows.Forms.MenuItem
	Friend WithEvents mnuHelpSearch As System.Windows.Forms.MenuItem
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
		Me.MdiClient1 = New System.Windows.Forms.MdiClient()
		Me.mnuMain = New System.Windows.Forms.MainMenu()
		Me.mnuAction = New System.Windows.Forms.MenuItem()
		Me.mnuActivation = New System.Windows.Forms.MenuItem()
		Me.mnuTransfer = New System.Windows.Forms.MenuItem()
		Me.mnuRun = New System.Windows.Forms.MenuItem()
		Me.mnuExitSep = New System.Windows.Forms.MenuItem()
		Me.mnuExit = New System.Windows.Forms.MenuItem()
		Me.mnuHelp = New System.Windows.Forms.MenuItem()
		Me.mnuHelpContents = New System.Windows.Forms.MenuItem()
		Me.mnuHelpIndex = New System.Windows.Forms.MenuItem()
		Me.mnuHelpSearch = New System.Windows.Forms.MenuItem()
		Me.mnuAboutSep = New System.Windows.Forms.MenuItem()
		Me.mnuAbout = New System.Windows.Forms.MenuItem()
		Me.SuspendLayout()
		'
		'MdiClient1
		'
		Me.MdiClient1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.MdiClient1.Location = New System.Drawing.Point(0, 0)
		Me.MdiClient1.Name = "MdiClient1"
		Me.MdiClient1.TabIndex = 0
		'
		'mnuMain
		'
		Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAction, Me.mnuHelp})
		'
		'mnuAction
		'
		Me.mnuAction.Index = 0
		Me.mnuAction.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuActivation, Me.mnuTransfer, Me.mnuRun, Me.mnuExitSep, Me.mnuExit})
		Me.mnuAction.Text = "&Action"
		'
		'mnuActivation
		'
		Me.mnuActivation.Index = 0
		Me.mnuActivation.Text = "Enter Activation Code..."
		'
		'mnuTransfer
		'
		Me.mnuTransfer.Enabled = False
		Me.mnuTransfer.Index = 1
		Me.mnuTransfer.Text = "Transfer Data..."
		'
		'mnuRun
		'
		Me.mnuRun.Enabled = False
		Me.mnuRun.Index = 2
		Me.mnuRun.Text = "Run Program"
		'
		'mnuExitSep
		'
		Me.mnuExitSep.Index = 3
		Me.mnuExitSep.Text = "-"
		'
		'mnuExit
		'
		Me.mnuExit.Index = 4
		Me.mnuExit.Text = "E&xit"
		'
		'mnuHelp
		'
		Me.mnuHelp.Index = 1
		Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpContents, Me.mnuHelpIndex, Me.mnuHelpSearch, Me.mnuAboutSep, Me.mnuAbout})
		Me.mnuHelp.Text = "Help"
		'
		'mnuHelpContents
		'
		Me.mnuHelpContents.Index = 0
		Me.mnuHelpContents.Text = "Contents..."
		'
		'mnuHelpIndex
		'
		Me.mnuHelpIndex.Index = 1
		Me.mnuHelpIndex.Text = "Index..."
		'
		'mnuHelpSearch
		'
		Me.mnuHelpSearch.Index = 2
		Me.mnuHelpSearch.Text = "Search..."
		'
		'mnuAboutSep
		'
		Me.mnuAboutSep.Index = 3
		Me.mnuAboutSep.Text = "-"
		'
		'mnuAbout
		'
		Me.mnuAbout.Index = 4
		Me.mnuAbout.Text = "About RenbeTix Payroll..."
		'
		'frmMain
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(536, 345)
		Me.Controls.Add(Me.MdiClient1)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.IsMdiContainer = True
		Me.Menu = Me.mnuMain
		Me.Name = "frmMain"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.ResumeLayout(False)

	End Sub

End Class
