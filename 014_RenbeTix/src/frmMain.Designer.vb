Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
        Me.mnuReports.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCoInvNum, Me.mnuGlbInvNum, Me.mnuCoNotes})
    End Sub

    'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
    Friend WithEvents mnuUtilRestore As System.Windows.Forms.MenuItem
    Public WithEvents mnuCoInvNum As New System.Windows.Forms.MenuItem("Company Invoice Numbers Activity...")
    Public WithEvents mnuGlbInvNum As New System.Windows.Forms.MenuItem("Global Invoice Numbers Activity...")
    Public WithEvents mnuCoNotes As New System.Windows.Forms.MenuItem("Invoice Notes...")
    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents pnlStatus As System.Windows.Forms.Panel
    Friend WithEvents btnToolbarCompany As System.Windows.Forms.Button
    Friend WithEvents mnuUtilities As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTech As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupExternalSep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupActivationCode As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileNew As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileClose As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileDelete As System.Windows.Forms.MenuItem
	Friend WithEvents mnuSystemSep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExitLogOff As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupUsers As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupPassword As System.Windows.Forms.MenuItem
	Friend WithEvents mnuPasswordSystem As System.Windows.Forms.MenuItem
	Friend WithEvents mnuPasswordCompany As System.Windows.Forms.MenuItem
	Friend WithEvents btnToolPayDeposits As System.Windows.Forms.Button
	Friend WithEvents btnToolPayPayroll As System.Windows.Forms.Button
	Friend WithEvents pnlToolbarPayroll As System.Windows.Forms.Panel
    Friend WithEvents btnToolPayBackup As System.Windows.Forms.Button
    Friend WithEvents btnToolPayExport As System.Windows.Forms.Button
    Friend WithEvents btnToolPayReports As System.Windows.Forms.Button
	Friend WithEvents btnToolPayChecks As System.Windows.Forms.Button
	Friend WithEvents btnToolPayCompany As System.Windows.Forms.Button
	Friend WithEvents btnToolPayEmployees As System.Windows.Forms.Button
	Friend WithEvents pnlToolBar1099 As System.Windows.Forms.Panel
	Friend WithEvents btnTool1099Company As System.Windows.Forms.Button
	Friend WithEvents btnTool1099Data As System.Windows.Forms.Button
	Friend WithEvents mnuModeSep As System.Windows.Forms.MenuItem
	Friend WithEvents mnuMode As System.Windows.Forms.MenuItem
	Friend WithEvents mnuLastFourSep As System.Windows.Forms.MenuItem
	Friend WithEvents mnuExitSep As System.Windows.Forms.MenuItem
	Friend WithEvents mnuLastFour0 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuLastFour1 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuLastFour2 As System.Windows.Forms.MenuItem
	Friend WithEvents mnuLastFour3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUserSettings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSystemSettings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPasswordOption As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp_TipOfWeek As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp_Contents As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp_Index As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp_Search As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAboutSeparator As System.Windows.Forms.MenuItem

End Class
