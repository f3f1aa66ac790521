' Declares a dialog form built around a TabControl whose tab pages, panels, labels, text boxes and
' radio buttons are named by two-letter codes, with one Boolean dirty flag kept per code. The
' constructor runs designer initialization first, then places the window 30 pixels right of and
' below a point the caller passes in, and sets its size to 560 by 364. Controls are declared
' WithEvents so event handlers can attach to them through Handles clauses. Disposal releases the
' designer component container before handing off to the base form.
Option Strict Off
Option Explicit On
Partial Public Class frmMMSubmitterState
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Point and Size are value types, so these fields hold their own copies of (152, 20) and (384,
    ''' 264) from construction onward.
    ''' </summary>
    Private mo_Location As New Drawing.Point(152, 20)
    Private mo_Size As New Drawing.Size(384, 264)
    ''' <summary>
    ''' Each flag starts False and is keyed by the same two-letter codes used in control names;
    ''' tabNone has no flag of its own.
    ''' </summary>
    Private mb_DirtyAL As Boolean = False
    Private mb_DirtyAZ As Boolean = False
    Private mb_DirtyCA As Boolean = False
    Private mb_DirtyDC As Boolean = False
    Private mb_DirtyFL As Boolean = False
    Private mb_DirtyGA As Boolean = False
    Private mb_DirtyIA As Boolean = False
    Private mb_DirtyIL As Boolean = False
    Private mb_DirtyLA As Boolean = False
    Private mb_DirtyKY As Boolean = False
    Private mb_DirtyMD As Boolean = False
    Private mb_DirtyMO As Boolean = False
    Private mb_DirtyNC As Boolean = False
    Private mb_DirtyNJ As Boolean = False
    Private mb_DirtyNY As Boolean = False
    Private mb_DirtyOH As Boolean = False
    Private mb_DirtyPA As Boolean = False
    Private mb_DirtySC As Boolean = False
    Private mb_DirtyTN As Boolean = False
    Private mb_DirtyTX As Boolean = False
    Private mb_DirtyVA As Boolean = False
    Private mb_DirtyWA As Boolean = False

#Region " Windows Form Designer generated code "

	''' <summary>
	''' The caller supplies a reference point rather than a final position, so the dialog opens
	''' offset from it.
	''' </summary>
	Public Sub New(ByVal ao_Location As Drawing.Point)
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
        ' Setting Top and Left after InitializeComponent overrides any designer placement; for
        ' example, a point of (100, 200) gives Top 230 and Left 130.
        Me.Top = ao_Location.Y + 30
        Me.Left = ao_Location.X + 30
        ' This fixed size also replaces whatever size the designer assigned, because it is applied
        ' after InitializeComponent.
        Me.Size = New Drawing.Size(560, 364)
		'Add any initialization after the InitializeComponent() call

	End Sub
	
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		' When disposing is False the call comes from finalization, and managed objects such as
		' the container are not touched.
		If disposing Then
			' The container can be Nothing when the designer created no components, so it is
			' checked before disposing.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base call runs on both paths, so the form's own resources are released whether or
		' not disposing is True.
		MyBase.Dispose(disposing)
	End Sub
	
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' WithEvents lets a method declare Handles btnOK.Click and have it wired up automatically when
	''' the field is assigned.
	''' </summary>
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents pnlOH As System.Windows.Forms.Panel
    Friend WithEvents tabCA As System.Windows.Forms.TabPage
    Friend WithEvents tabIL As System.Windows.Forms.TabPage
    Friend WithEvents tabNJ As System.Windows.Forms.TabPage
    Friend WithEvents lblMO As System.Windows.Forms.Label
    Friend WithEvents tabOH As System.Windows.Forms.TabPage
    Friend WithEvents tabSC As System.Windows.Forms.TabPage
    Friend WithEvents txtMO_TransmitterNo As System.Windows.Forms.TextBox
    Friend WithEvents lblMO_TransmitterNo As System.Windows.Forms.Label
    Friend WithEvents pnlMO As System.Windows.Forms.Panel
    Friend WithEvents tabMO As System.Windows.Forms.TabPage
    Friend WithEvents pnlTN As System.Windows.Forms.Panel
    Friend WithEvents lblTN_UI_Title As System.Windows.Forms.Label
    Friend WithEvents lblTN As System.Windows.Forms.Label
    Friend WithEvents txtTN_Account As System.Windows.Forms.TextBox
    Friend WithEvents lblTN_Account As System.Windows.Forms.Label
    Friend WithEvents tabTN As System.Windows.Forms.TabPage
    Friend WithEvents lblAZ_UI_Title As System.Windows.Forms.Label
    Friend WithEvents lblAZ As System.Windows.Forms.Label
    Friend WithEvents txtAZ_Account As System.Windows.Forms.TextBox
    Friend WithEvents lblAZ_Account As System.Windows.Forms.Label
    Friend WithEvents pnlAZ As System.Windows.Forms.Panel
    Friend WithEvents tabAZ As System.Windows.Forms.TabPage
    Friend WithEvents lblLA_UI_Title As System.Windows.Forms.Label
    Friend WithEvents lblLA As System.Windows.Forms.Label
    Friend WithEvents txtLA_Account As System.Windows.Forms.TextBox
    Friend WithEvents lblLA_Account As System.Windows.Forms.Label
    Friend WithEvents tabWA As System.Windows.Forms.TabPage
    Friend WithEvents tabVA As System.Windows.Forms.TabPage
    Friend WithEvents tabNC As System.Windows.Forms.TabPage
    Friend WithEvents tabNone As System.Windows.Forms.TabPage
    Friend WithEvents tabNY As System.Windows.Forms.TabPage
    Friend WithEvents tabMD As System.Windows.Forms.TabPage
    Friend WithEvents tabKY As System.Windows.Forms.TabPage
    Friend WithEvents tabFL As System.Windows.Forms.TabPage
    Friend WithEvents tabAL As System.Windows.Forms.TabPage
    Friend WithEvents lblWA_UI_Title As System.Windows.Forms.Label
    Friend WithEvents lblWA As System.Windows.Forms.Label
    Friend WithEvents txtWA_Computer As System.Windows.Forms.TextBox
    Friend WithEvents lblWA_Computer As System.Windows.Forms.Label
    Friend WithEvents pnlWA As System.Windows.Forms.Panel
    Friend WithEvents lblOH_UI_Title As System.Windows.Forms.Label
    Friend WithEvents tabLA As System.Windows.Forms.TabPage
    Friend WithEvents lblOH As System.Windows.Forms.Label
    Friend WithEvents pnlLA As System.Windows.Forms.Panel
    Friend WithEvents txtOH_Account As System.Windows.Forms.TextBox
    Friend WithEvents pnlIL As System.Windows.Forms.Panel
    ''' <summary>
    ''' The tab pages declared here are only shown once they are added to this control's TabPages
    ''' collection.
    ''' </summary>
    Friend WithEvents tbs As System.Windows.Forms.TabControl
    Friend WithEvents lblOH_Account As System.Windows.Forms.Label
    Friend WithEvents txtIL_Account As System.Windows.Forms.TextBox
    Friend WithEvents lblIL_Account As System.Windows.Forms.Label
    Friend WithEvents tabPA As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Radio buttons exclude each other only among siblings in the same container, so the group box
    ''' that parents each button decides which choices clear each other.
    ''' </summary>
    Friend WithEvents rdoIL_Taxable As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIL_Reimbursable As System.Windows.Forms.RadioButton
    Friend WithEvents grpIL_Employer As System.Windows.Forms.GroupBox
    Friend WithEvents grpIL_FilingType As System.Windows.Forms.GroupBox
    Friend WithEvents rdoIL_Modem As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIL_Disk As System.Windows.Forms.RadioButton
    Friend WithEvents lblIL_UI_Title As System.Windows.Forms.Label
    Friend WithEvents lblIL As System.Windows.Forms.Label
    Friend WithEvents lblKY_UI_Title As System.Windows.Forms.Label
    Friend WithEvents lblKY As System.Windows.Forms.Label
    Friend WithEvents txtKY_Account As System.Windows.Forms.TextBox
    Friend WithEvents lblKY_Account As System.Windows.Forms.Label
    Friend WithEvents pnlKY As System.Windows.Forms.Panel
    Friend WithEvents lblNJ_UI_Title As System.Windows.Forms.Label

#End Region

End Class
