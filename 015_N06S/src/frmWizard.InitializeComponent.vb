<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmWizard
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmWizard))
        Me.picStart = New System.Windows.Forms.PictureBox
        Me.pnlWelcome = New System.Windows.Forms.Panel
        Me.lblWelcome_Verbiage = New System.Windows.Forms.Label
        Me.lblWelcome = New System.Windows.Forms.Label
        Me.lblWelcome_Title = New System.Windows.Forms.Label
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.pnlCoNotes = New System.Windows.Forms.Panel
        Me.rdoCoNotes_StopAndAsk = New System.Windows.Forms.RadioButton
        Me.rdoCoNotes_DontCopy = New System.Windows.Forms.RadioButton
        Me.rdoCoNotes_Copy = New System.Windows.Forms.RadioButton
        Me.lblCoNotes_Verbiage = New System.Windows.Forms.Label
        Me.lblCoNotes_Title = New System.Windows.Forms.Label
        Me.lblCoNotes = New System.Windows.Forms.Label
        Me.pnlEmNotes = New System.Windows.Forms.Panel
        Me.rdoEmNotes_StopAndAsk = New System.Windows.Forms.RadioButton
        Me.rdoEmNotes_DontCopy = New System.Windows.Forms.RadioButton
        Me.rdoEmNotes_Copy = New System.Windows.Forms.RadioButton
        Me.lblEmNotes_Verbiage = New System.Windows.Forms.Label
        Me.lblEmNotes_Title = New System.Windows.Forms.Label
        Me.lblEmNotes = New System.Windows.Forms.Label
        Me.pnlInactive = New System.Windows.Forms.Panel
        Me.rdoInactive_Active = New System.Windows.Forms.RadioButton
        Me.rdoInactive_StopAndAsk = New System.Windows.Forms.RadioButton
        Me.rdoInactive_Remove = New System.Windows.Forms.RadioButton
        Me.rdoInactive_Archive = New System.Windows.Forms.RadioButton
        Me.rdoInactive_Inactive = New System.Windows.Forms.RadioButton
        Me.lblInactive_Verbiage = New System.Windows.Forms.Label
        Me.lblInactive_Title = New System.Windows.Forms.Label
        Me.lblInactive = New System.Windows.Forms.Label
        Me.pnlArchive = New System.Windows.Forms.Panel
        Me.rdoArchive_Active = New System.Windows.Forms.RadioButton
        Me.rdoArchive_Inactive = New System.Windows.Forms.RadioButton
        Me.rdoArchive_StopAndAsk = New System.Windows.Forms.RadioButton
        Me.rdoArchive_Remove = New System.Windows.Forms.RadioButton
        Me.rdoArchive_Archive = New System.Windows.Forms.RadioButton
        Me.lblArchive_Verbiage = New System.Windows.Forms.Label
        Me.lblArchive_Title = New System.Windows.Forms.Label
        Me.lblArchive = New System.Windows.Forms.Label
        Me.pnlOldCommonFolder = New System.Windows.Forms.Panel
        Me.lblOldCommonFolder_Data = New System.Windows.Forms.Label
        Me.btnOldCommonFolder = New System.Windows.Forms.Button
        Me.txtOldCommonFolder = New System.Windows.Forms.TextBox
        Me.lblOldCommonFolder_Verbiage = New System.Windows.Forms.Label
        Me.lblOldCommonFolder_Title = New System.Windows.Forms.Label
        Me.lblOldCommonFolder = New System.Windows.Forms.Label
        Me.pnlProvider = New System.Windows.Forms.Panel
        Me.rdoProvider_SQL = New System.Windows.Forms.RadioButton
        Me.rdoProvider_JET = New System.Windows.Forms.RadioButton
        Me.lblProvider_Verbiage = New System.Windows.Forms.Label
        Me.lblProvider_Title = New System.Windows.Forms.Label
        Me.lblProvider = New System.Windows.Forms.Label
        Me.pnlJETCommonFolder = New System.Windows.Forms.Panel
        Me.btnJETCommonFolder = New System.Windows.Forms.Button
        Me.txtJETCommonFolder = New System.Windows.Forms.TextBox
        Me.lblJETCommonFolder_Data = New System.Windows.Forms.Label
        Me.lblJETCommonFolder_Verbiage = New System.Windows.Forms.Label
        Me.lblJETCommonFolder_Title = New System.Windows.Forms.Label
        Me.lblJETCommonFolder = New System.Windows.Forms.Label
        Me.pnlJETMakeDatabase = New System.Windows.Forms.Panel
        Me.pnlJETMakeDatabase_Progress = New System.Windows.Forms.Panel
        Me.lblJETMakeDatabase_Progress = New System.Windows.Forms.Label
        Me.prgJETMakeDatabase = New System.Windows.Forms.ProgressBar
        Me.rdoJETMakeDatabase_Delete = New System.Windows.Forms.RadioButton
        Me.rdoJETMakeDatabase_UseExisting = New System.Windows.Forms.RadioButton
        Me.lblJETMakeDatabase_Verbiage = New System.Windows.Forms.Label
        Me.lblJETMakeDatabase_Title = New System.Windows.Forms.Label
        Me.lblJETMakeDatabase = New System.Windows.Forms.Label
        Me.pnlCoList = New System.Windows.Forms.Panel
        Me.grpCoListAlt = New System.Windows.Forms.GroupBox
        Me.lnkCoListAlt = New System.Windows.Forms.LinkLabel
        Me.lblCoListAlt_Verbiage = New System.Windows.Forms.Label
        Me.lblCoList_Return = New System.Windows.Forms.Label
        Me.lstCoList = New System.Windows.Forms.ListBox
        Me.lnkCoList = New System.Windows.Forms.LinkLabel
        Me.lblCoList_Verbiage = New System.Windows.Forms.Label
        Me.lblCoList_Title = New System.Windows.Forms.Label
        Me.lblCoList = New System.Windows.Forms.Label
        Me.pnlSQLServer = New System.Windows.Forms.Panel
        Me.cboSQLServer = New System.Windows.Forms.ComboBox
        Me.lblSQLServer_Data = New System.Windows.Forms.Label
        Me.lblSQLServer_Info = New System.Windows.Forms.Label
        Me.lnkSQLServer = New System.Windows.Forms.LinkLabel
        Me.lblSQLServer_Verbiage = New System.Windows.Forms.Label
        Me.lblSQLServer_Title = New System.Windows.Forms.Label
        Me.lblSqlServer = New System.Windows.Forms.Label
        Me.pnlSQLPassword = New System.Windows.Forms.Panel
        Me.txtSQLPassword_Password = New System.Windows.Forms.TextBox
        Me.txtSQLPassword_UserName = New System.Windows.Forms.TextBox
        Me.lblSQLPassword_Password = New System.Windows.Forms.Label
        Me.lblSQLPassword_UserName = New System.Windows.Forms.Label
        Me.rdoSQLPassword_User = New System.Windows.Forms.RadioButton
        Me.rdoSQLPassword_Windows = New System.Windows.Forms.RadioButton
        Me.lblSQLPassword_Info = New System.Windows.Forms.Label
        Me.lnkSQLPassword = New System.Windows.Forms.LinkLabel
        Me.lblSQLPassword_Verbiage = New System.Windows.Forms.Label
        Me.lblSQLPassword_Title = New System.Windows.Forms.Label
        Me.lblSQLPassword = New System.Windows.Forms.Label
        Me.pnlJETCoSetup = New System.Windows.Forms.Panel
        Me.txtJETCoSetup_NewFile = New System.Windows.Forms.TextBox
        Me.lblJETCoSetup_NewFile = New System.Windows.Forms.Label
        Me.txtJETCoSetup_OldFile = New System.Windows.Forms.TextBox
        Me.lblJETCoSetup_OldFile = New System.Windows.Forms.Label
        Me.txtJETCoSetup_CoName = New System.Windows.Forms.TextBox
        Me.lblJETCoSetup_CoName = New System.Windows.Forms.Label
        Me.lblJetCoSetup_Verbiage = New System.Windows.Forms.Label
        Me.lblCoSetup_Title = New System.Windows.Forms.Label
        Me.lblJETCoSetup = New System.Windows.Forms.Label
        Me.pnlCoConvert = New System.Windows.Forms.Panel
        Me.lnkCoConvert = New System.Windows.Forms.LinkLabel
        Me.txtCoConvert = New System.Windows.Forms.TextBox
        Me.lblCoConvert_Return = New System.Windows.Forms.Label
        Me.lblCoConvert_Verbiage = New System.Windows.Forms.Label
        Me.lblCoConvert_Title = New System.Windows.Forms.Label
        Me.lblCoConvert = New System.Windows.Forms.Label
        Me.pnlSQLMakeDatabase = New System.Windows.Forms.Panel
        Me.lblSQLMakeDatabae_Info = New System.Windows.Forms.Label
        Me.lnkSQLMakeDatabase = New System.Windows.Forms.LinkLabel
        Me.lblSQLMakeDatabase_Verbiage = New System.Windows.Forms.Label
        Me.lblSQLMakeDatabase_Title = New System.Windows.Forms.Label
        Me.lblSQLMakeDatabase = New System.Windows.Forms.Label
        Me.pnlSQLCoSetup = New System.Windows.Forms.Panel
        Me.txtSQLCoSetup_NewDB = New System.Windows.Forms.TextBox
        Me.lblSQLCoSetup_NewDB = New System.Windows.Forms.Label
        Me.txtSQLCoSetup_OldFile = New System.Windows.Forms.TextBox
        Me.lblSQLCoSetup_OldFile = New System.Windows.Forms.Label
        Me.txtSQLCoSetup_CoName = New System.Windows.Forms.TextBox
        Me.lblSQLCoSetup_CoName = New System.Windows.Forms.Label
        Me.lblSQLCoSetup_Info = New System.Windows.Forms.Label
        Me.lnkSQLCoSetup = New System.Windows.Forms.LinkLabel
        Me.lblSQLCoSetup_Verbiage = New System.Windows.Forms.Label
        Me.lblSQLCoSetup_Title = New System.Windows.Forms.Label
        Me.lblSQLCoSetup = New System.Windows.Forms.Label
        Me.pnlDone = New System.Windows.Forms.Panel
        Me.lblDone_Verbiage = New System.Windows.Forms.Label
        Me.lblDone_Title = New System.Windows.Forms.Label
        Me.lblDone = New System.Windows.Forms.Label
        Me.pnlProgram = New System.Windows.Forms.Panel
        Me.lblProgram_MdYrSolvinoDetected = New System.Windows.Forms.Label
        Me.rdoProgram_MdYrSolvino = New System.Windows.Forms.RadioButton
        Me.lblProgram_NemesisDetected = New System.Windows.Forms.Label
        Me.lblProgram_SolvinoDetected = New System.Windows.Forms.Label
        Me.rdoProgram_Nemesis = New System.Windows.Forms.RadioButton
        Me.rdoProgram_Solvino = New System.Windows.Forms.RadioButton
        Me.lblProgram_Verbiage = New System.Windows.Forms.Label
        Me.lblProgram = New System.Windows.Forms.Label
        Me.lblProgram_Title = New System.Windows.Forms.Label
        Me.pnlOldCommonDatabase = New System.Windows.Forms.Panel
        Me.pnlOldCommonDatabase_SQL = New System.Windows.Forms.Panel
        Me.pnlOldCommonDatabase_SQLPassword = New System.Windows.Forms.Panel
        Me.txtOldCommonDatabase_SQLPassword = New System.Windows.Forms.TextBox
        Me.lblOldCommonDatabase_SQLPassword = New System.Windows.Forms.Label
        Me.txtOldCommonDatabase_SQLUserName = New System.Windows.Forms.TextBox
        Me.lblOldCommonDatabase_SQLUserName = New System.Windows.Forms.Label
        Me.rdoOldCommonDatabase_SQLUsePassword = New System.Windows.Forms.RadioButton
        Me.rdoOldCommonDatabase_SQLUseWindows = New System.Windows.Forms.RadioButton
        Me.txtOldCommonDatabase_SQLServer = New System.Windows.Forms.TextBox
        Me.lblOldCommonDatabase_SQLServer = New System.Windows.Forms.Label
        Me.rdoOldCommonDatabase_SQL = New System.Windows.Forms.RadioButton
        Me.pnlOldCommonDatabase_JET = New System.Windows.Forms.Panel
        Me.btnOldCommonDatabase_JETFile = New System.Windows.Forms.Button
        Me.txtOldCommonDatabase_JETFile = New System.Windows.Forms.TextBox
        Me.lblOldCommonDatabase_JETFile = New System.Windows.Forms.Label
        Me.rdoOldCommonDatabase_JET = New System.Windows.Forms.RadioButton
        Me.lblOldCommonDatabase_Verbiage = New System.Windows.Forms.Label
        Me.lblOldCommonDatabase_Title = New System.Windows.Forms.Label
        Me.lblOldCommonDatabase = New System.Windows.Forms.Label
        Me.pnlJETCopyDatabase = New System.Windows.Forms.Panel
        Me.rdoJETCopyDatabase_Delete = New System.Windows.Forms.RadioButton
        Me.rdoJETCopyDatabase_UseExisting = New System.Windows.Forms.RadioButton
        Me.lblJETCopyDatabase_Verbiage = New System.Windows.Forms.Label
        Me.lblJETCopyDatabase_Title = New System.Windows.Forms.Label
        Me.lblJETCopyDatabase = New System.Windows.Forms.Label
        Me.picSolvino = New System.Windows.Forms.PictureBox
        Me.picNemesis = New System.Windows.Forms.PictureBox
        Me.pnlSQLCopyDatabase = New System.Windows.Forms.Panel
        Me.rdoSQLCopyDatabase_Delete = New System.Windows.Forms.RadioButton
        Me.rdoSQLCopyDatabase_UseExisting = New System.Windows.Forms.RadioButton
        Me.lblSQLCopyDatabase_Verbiage = New System.Windows.Forms.Label
        Me.lblSQLCopyDatabase_Title = New System.Windows.Forms.Label
        Me.lblSQLCopyDatabase = New System.Windows.Forms.Label
        Me.picMdyrSolvino = New System.Windows.Forms.PictureBox
        Me.pnlWelcome.SuspendLayout()
        Me.pnlCoNotes.SuspendLayout()
        Me.pnlEmNotes.SuspendLayout()
        Me.pnlInactive.SuspendLayout()
        Me.pnlArchive.SuspendLayout()
        Me.pnlOldCommonFolder.SuspendLayout()
        Me.pnlProvider.SuspendLayout()
        Me.pnlJETCommonFolder.SuspendLayout()
        Me.pnlJETMakeDatabase.SuspendLayout()
        Me.pnlJETMakeDatabase_Progress.SuspendLayout()
        Me.pnlCoList.SuspendLayout()
        Me.grpCoListAlt.SuspendLayout()
        Me.pnlSQLServer.SuspendLayout()
        Me.pnlSQLPassword.SuspendLayout()
        Me.pnlJETCoSetup.SuspendLayout()
        Me.pnlCoConvert.SuspendLayout()
        Me.pnlSQLMakeDatabase.SuspendLayout()
        Me.pnlSQLCoSetup.SuspendLayout()
        Me.pnlDone.SuspendLayout()
        Me.pnlProgram.SuspendLayout()
        Me.pnlOldCommonDatabase.SuspendLayout()
        Me.pnlOldCommonDatabase_SQL.SuspendLayout()
        Me.pnlOldCommonDatabase_SQLPassword.SuspendLayout()
        Me.pnlOldCommonDatabase_JET.SuspendLayout()
        Me.pnlJETCopyDatabase.SuspendLayout()
        Me.pnlSQLCopyDatabase.SuspendLayout()
        Me.SuspendLayout()
        '
        'picStart
        '
        Me.picStart.BackColor = System.Drawing.SystemColors.Window
        Me.picStart.Image = CType(resources.GetObject("picStart.Image"), System.Drawing.Image)
        Me.picStart.Location = New System.Drawing.Point(20, 20)
        Me.picStart.Name = "picStart"
        Me.picStart.Size = New System.Drawing.Size(108, 400)
        Me.picStart.TabIndex = 0
        Me.picStart.TabStop = False
        '
        'pnlWelcome
        '
        Me.pnlWelcome.Controls.Add(Me.lblWelcome_Verbiage)
        Me.pnlWelcome.Controls.Add(Me.lblWelcome)
        Me.pnlWelcome.Controls.Add(Me.lblWelcome_Title)
        Me.pnlWelcome.Location = New System.Drawing.Point(780, 8)
        Me.pnlWelcome.Name = "pnlWelcome"
        Me.pnlWelcome.Size = New System.Drawing.Size(72, 16)
        Me.pnlWelcome.TabIndex = 0
        '
        'lblWelcome_Verbiage
        '
        Me.lblWelcome_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWelcome_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWelcome_Verbiage.Location = New System.Drawing.Point(48, 100)
        Me.lblWelcome_Verbiage.Name = "lblWelcome_Verbiage"
        Me.lblWelcome_Verbiage.Size = New System.Drawing.Size(448, 160)
        Me.lblWelcome_Verbiage.TabIndex = 2
        '
        'lblWelcome
        '
        Me.lblWelcome.BackColor = System.Drawing.Color.Red
        Me.lblWelcome.ForeColor = System.Drawing.Color.White
        Me.lblWelcome.Location = New System.Drawing.Point(0, 0)
        Me.lblWelcome.Name = "lblWelcome"
        Me.lblWelcome.Size = New System.Drawing.Size(56, 16)
        Me.lblWelcome.TabIndex = 1
        Me.lblWelcome.Text = "Welcome"
        Me.lblWelcome.Visible = False
        '
        'lblWelcome_Title
        '
        Me.lblWelcome_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblWelcome_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblWelcome_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWelcome_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblWelcome_Title.Name = "lblWelcome_Title"
        Me.lblWelcome_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblWelcome_Title.TabIndex = 0
        Me.lblWelcome_Title.Text = " Transfer Data"
        '
        'btnNext
        '
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNext.Location = New System.Drawing.Point(592, 400)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(96, 24)
        Me.btnNext.TabIndex = 52
        Me.btnNext.Text = "Next"
        '
        'btnPrevious
        '
        Me.btnPrevious.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrevious.Location = New System.Drawing.Point(488, 400)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(96, 24)
        Me.btnPrevious.TabIndex = 51
        Me.btnPrevious.Text = "Previous"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(384, 400)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 50
        Me.btnCancel.Text = "Cancel"
        '
        'pnlCoNotes
        '
        Me.pnlCoNotes.Controls.Add(Me.rdoCoNotes_StopAndAsk)
        Me.pnlCoNotes.Controls.Add(Me.rdoCoNotes_DontCopy)
        Me.pnlCoNotes.Controls.Add(Me.rdoCoNotes_Copy)
        Me.pnlCoNotes.Controls.Add(Me.lblCoNotes_Verbiage)
        Me.pnlCoNotes.Controls.Add(Me.lblCoNotes_Title)
        Me.pnlCoNotes.Controls.Add(Me.lblCoNotes)
        Me.pnlCoNotes.Location = New System.Drawing.Point(776, 72)
        Me.pnlCoNotes.Name = "pnlCoNotes"
        Me.pnlCoNotes.Size = New System.Drawing.Size(88, 20)
        Me.pnlCoNotes.TabIndex = 2
        Me.pnlCoNotes.Visible = False
        '
        'rdoCoNotes_StopAndAsk
        '
        Me.rdoCoNotes_StopAndAsk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCoNotes_StopAndAsk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoCoNotes_StopAndAsk.Location = New System.Drawing.Point(84, 220)
        Me.rdoCoNotes_StopAndAsk.Name = "rdoCoNotes_StopAndAsk"
        Me.rdoCoNotes_StopAndAsk.Size = New System.Drawing.Size(368, 16)
        Me.rdoCoNotes_StopAndAsk.TabIndex = 5
        Me.rdoCoNotes_StopAndAsk.Text = "Stop and Ask"
        '
        'rdoCoNotes_DontCopy
        '
        Me.rdoCoNotes_DontCopy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCoNotes_DontCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoCoNotes_DontCopy.Location = New System.Drawing.Point(84, 192)
        Me.rdoCoNotes_DontCopy.Name = "rdoCoNotes_DontCopy"
        Me.rdoCoNotes_DontCopy.Size = New System.Drawing.Size(372, 16)
        Me.rdoCoNotes_DontCopy.TabIndex = 4
        Me.rdoCoNotes_DontCopy.Text = "Don't Copy"
        '
        'rdoCoNotes_Copy
        '
        Me.rdoCoNotes_Copy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCoNotes_Copy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoCoNotes_Copy.Location = New System.Drawing.Point(84, 164)
        Me.rdoCoNotes_Copy.Name = "rdoCoNotes_Copy"
        Me.rdoCoNotes_Copy.Size = New System.Drawing.Size(372, 16)
        Me.rdoCoNotes_Copy.TabIndex = 3
        Me.rdoCoNotes_Copy.Text = "Copy"
        '
        'lblCoNotes_Verbiage
        '
        Me.lblCoNotes_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoNotes_Verbiage.Location = New System.Drawing.Point(84, 96)
        Me.lblCoNotes_Verbiage.Name = "lblCoNotes_Verbiage"
        Me.lblCoNotes_Verbiage.Size = New System.Drawing.Size(376, 48)
        Me.lblCoNotes_Verbiage.TabIndex = 2
        Me.lblCoNotes_Verbiage.Text = "What do you want to do with any Company Notes?"
        '
        'lblCoNotes_Title
        '
        Me.lblCoNotes_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCoNotes_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCoNotes_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoNotes_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblCoNotes_Title.Name = "lblCoNotes_Title"
        Me.lblCoNotes_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblCoNotes_Title.TabIndex = 1
        Me.lblCoNotes_Title.Text = " Company Notes"
        '
        'lblCoNotes
        '
        Me.lblCoNotes.BackColor = System.Drawing.Color.Red
        Me.lblCoNotes.ForeColor = System.Drawing.Color.White
        Me.lblCoNotes.Location = New System.Drawing.Point(0, 0)
        Me.lblCoNotes.Name = "lblCoNotes"
        Me.lblCoNotes.Size = New System.Drawing.Size(56, 16)
        Me.lblCoNotes.TabIndex = 0
        Me.lblCoNotes.Text = "Co Notes"
        Me.lblCoNotes.Visible = False
        '
        'pnlEmNotes
        '
        Me.pnlEmNotes.Controls.Add(Me.rdoEmNotes_StopAndAsk)
        Me.pnlEmNotes.Controls.Add(Me.rdoEmNotes_DontCopy)
        Me.pnlEmNotes.Controls.Add(Me.rdoEmNotes_Copy)
        Me.pnlEmNotes.Controls.Add(Me.lblEmNotes_Verbiage)
        Me.pnlEmNotes.Controls.Add(Me.lblEmNotes_Title)
        Me.pnlEmNotes.Controls.Add(Me.lblEmNotes)
        Me.pnlEmNotes.Location = New System.Drawing.Point(780, 100)
        Me.pnlEmNotes.Name = "pnlEmNotes"
        Me.pnlEmNotes.Size = New System.Drawing.Size(92, 20)
        Me.pnlEmNotes.TabIndex = 3
        Me.pnlEmNotes.Visible = False
        '
        'rdoEmNotes_StopAndAsk
        '
        Me.rdoEmNotes_StopAndAsk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoEmNotes_StopAndAsk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoEmNotes_StopAndAsk.Location = New System.Drawing.Point(84, 220)
        Me.rdoEmNotes_StopAndAsk.Name = "rdoEmNotes_StopAndAsk"
        Me.rdoEmNotes_StopAndAsk.Size = New System.Drawing.Size(436, 16)
        Me.rdoEmNotes_StopAndAsk.TabIndex = 5
        Me.rdoEmNotes_StopAndAsk.Text = "Stop and Ask"
        '
        'rdoEmNotes_DontCopy
        '
        Me.rdoEmNotes_DontCopy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoEmNotes_DontCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoEmNotes_DontCopy.Location = New System.Drawing.Point(84, 192)
        Me.rdoEmNotes_DontCopy.Name = "rdoEmNotes_DontCopy"
        Me.rdoEmNotes_DontCopy.Size = New System.Drawing.Size(372, 16)
        Me.rdoEmNotes_DontCopy.TabIndex = 4
        Me.rdoEmNotes_DontCopy.Text = "Don't Copy"
        '
        'rdoEmNotes_Copy
        '
        Me.rdoEmNotes_Copy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoEmNotes_Copy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoEmNotes_Copy.Location = New System.Drawing.Point(84, 164)
        Me.rdoEmNotes_Copy.Name = "rdoEmNotes_Copy"
        Me.rdoEmNotes_Copy.Size = New System.Drawing.Size(372, 16)
        Me.rdoEmNotes_Copy.TabIndex = 3
        Me.rdoEmNotes_Copy.Text = "Copy"
        '
        'lblEmNotes_Verbiage
        '
        Me.lblEmNotes_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmNotes_Verbiage.Location = New System.Drawing.Point(84, 96)
        Me.lblEmNotes_Verbiage.Name = "lblEmNotes_Verbiage"
        Me.lblEmNotes_Verbiage.Size = New System.Drawing.Size(376, 44)
        Me.lblEmNotes_Verbiage.TabIndex = 2
        Me.lblEmNotes_Verbiage.Text = "Em Notes"
        '
        'lblEmNotes_Title
        '
        Me.lblEmNotes_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblEmNotes_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEmNotes_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEmNotes_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblEmNotes_Title.Name = "lblEmNotes_Title"
        Me.lblEmNotes_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblEmNotes_Title.TabIndex = 1
        Me.lblEmNotes_Title.Text = " Employee Notes"
        '
        'lblEmNotes
        '
        Me.lblEmNotes.BackColor = System.Drawing.Color.Red
        Me.lblEmNotes.ForeColor = System.Drawing.Color.White
        Me.lblEmNotes.Location = New System.Drawing.Point(0, 0)
        Me.lblEmNotes.Name = "lblEmNotes"
        Me.lblEmNotes.Size = New System.Drawing.Size(56, 16)
        Me.lblEmNotes.TabIndex = 0
        Me.lblEmNotes.Text = "Em Notes"
        Me.lblEmNotes.Visible = False
        '
        'pnlInactive
        '
        Me.pnlInactive.Controls.Add(Me.rdoInactive_Active)
        Me.pnlInactive.Controls.Add(Me.rdoInactive_StopAndAsk)
        Me.pnlInactive.Controls.Add(Me.rdoInactive_Remove)
        Me.pnlInactive.Controls.Add(Me.rdoInactive_Archive)
        Me.pnlInactive.Controls.Add(Me.rdoInactive_Inactive)
        Me.pnlInactive.Controls.Add(Me.lblInactive_Verbiage)
        Me.pnlInactive.Controls.Add(Me.lblInactive_Title)
        Me.pnlInactive.Controls.Add(Me.lblInactive)
        Me.pnlInactive.Location = New System.Drawing.Point(784, 120)
        Me.pnlInactive.Name = "pnlInactive"
        Me.pnlInactive.Size = New System.Drawing.Size(84, 20)
        Me.pnlInactive.TabIndex = 5
        Me.pnlInactive.Visible = False
        '
        'rdoInactive_Active
        '
        Me.rdoInactive_Active.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoInactive_Active.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoInactive_Active.Location = New System.Drawing.Point(64, 144)
        Me.rdoInactive_Active.Name = "rdoInactive_Active"
        Me.rdoInactive_Active.Size = New System.Drawing.Size(452, 16)
        Me.rdoInactive_Active.TabIndex = 9
        Me.rdoInactive_Active.Text = "Active"
        '
        'rdoInactive_StopAndAsk
        '
        Me.rdoInactive_StopAndAsk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoInactive_StopAndAsk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoInactive_StopAndAsk.Location = New System.Drawing.Point(64, 256)
        Me.rdoInactive_StopAndAsk.Name = "rdoInactive_StopAndAsk"
        Me.rdoInactive_StopAndAsk.Size = New System.Drawing.Size(452, 16)
        Me.rdoInactive_StopAndAsk.TabIndex = 8
        Me.rdoInactive_StopAndAsk.Text = "Stop"
        '
        'rdoInactive_Remove
        '
        Me.rdoInactive_Remove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoInactive_Remove.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoInactive_Remove.Location = New System.Drawing.Point(64, 228)
        Me.rdoInactive_Remove.Name = "rdoInactive_Remove"
        Me.rdoInactive_Remove.Size = New System.Drawing.Size(452, 16)
        Me.rdoInactive_Remove.TabIndex = 5
        Me.rdoInactive_Remove.Text = "Remove"
        '
        'rdoInactive_Archive
        '
        Me.rdoInactive_Archive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoInactive_Archive.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoInactive_Archive.Location = New System.Drawing.Point(64, 200)
        Me.rdoInactive_Archive.Name = "rdoInactive_Archive"
        Me.rdoInactive_Archive.Size = New System.Drawing.Size(452, 16)
        Me.rdoInactive_Archive.TabIndex = 4
        Me.rdoInactive_Archive.Text = "Archive"
        '
        'rdoInactive_Inactive
        '
        Me.rdoInactive_Inactive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoInactive_Inactive.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoInactive_Inactive.Location = New System.Drawing.Point(64, 172)
        Me.rdoInactive_Inactive.Name = "rdoInactive_Inactive"
        Me.rdoInactive_Inactive.Size = New System.Drawing.Size(452, 16)
        Me.rdoInactive_Inactive.TabIndex = 3
        Me.rdoInactive_Inactive.Text = "Inactive"
        '
        'lblInactive_Verbiage
        '
        Me.lblInactive_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInactive_Verbiage.Location = New System.Drawing.Point(64, 96)
        Me.lblInactive_Verbiage.Name = "lblInactive_Verbiage"
        Me.lblInactive_Verbiage.Size = New System.Drawing.Size(432, 40)
        Me.lblInactive_Verbiage.TabIndex = 2
        Me.lblInactive_Verbiage.Text = "Inactive"
        '
        'lblInactive_Title
        '
        Me.lblInactive_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInactive_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblInactive_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInactive_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblInactive_Title.Name = "lblInactive_Title"
        Me.lblInactive_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblInactive_Title.TabIndex = 1
        Me.lblInactive_Title.Text = " Inactive Employees"
        '
        'lblInactive
        '
        Me.lblInactive.BackColor = System.Drawing.Color.Red
        Me.lblInactive.ForeColor = System.Drawing.Color.White
        Me.lblInactive.Location = New System.Drawing.Point(0, 0)
        Me.lblInactive.Name = "lblInactive"
        Me.lblInactive.Size = New System.Drawing.Size(56, 16)
        Me.lblInactive.TabIndex = 0
        Me.lblInactive.Text = "Inactive"
        Me.lblInactive.Visible = False
        '
        'pnlArchive
        '
        Me.pnlArchive.Controls.Add(Me.rdoArchive_Active)
        Me.pnlArchive.Controls.Add(Me.rdoArchive_Inactive)
        Me.pnlArchive.Controls.Add(Me.rdoArchive_StopAndAsk)
        Me.pnlArchive.Controls.Add(Me.rdoArchive_Remove)
        Me.pnlArchive.Controls.Add(Me.rdoArchive_Archive)
        Me.pnlArchive.Controls.Add(Me.lblArchive_Verbiage)
        Me.pnlArchive.Controls.Add(Me.lblArchive_Title)
        Me.pnlArchive.Controls.Add(Me.lblArchive)
        Me.pnlArchive.Location = New System.Drawing.Point(768, 144)
        Me.pnlArchive.Name = "pnlArchive"
        Me.pnlArchive.Size = New System.Drawing.Size(76, 24)
        Me.pnlArchive.TabIndex = 6
        Me.pnlArchive.Visible = False
        '
        'rdoArchive_Active
        '
        Me.rdoArchive_Active.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoArchive_Active.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoArchive_Active.Location = New System.Drawing.Point(60, 136)
        Me.rdoArchive_Active.Name = "rdoArchive_Active"
        Me.rdoArchive_Active.Size = New System.Drawing.Size(492, 16)
        Me.rdoArchive_Active.TabIndex = 10
        Me.rdoArchive_Active.Text = "Active"
        '
        'rdoArchive_Inactive
        '
        Me.rdoArchive_Inactive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoArchive_Inactive.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoArchive_Inactive.Location = New System.Drawing.Point(60, 164)
        Me.rdoArchive_Inactive.Name = "rdoArchive_Inactive"
        Me.rdoArchive_Inactive.Size = New System.Drawing.Size(492, 16)
        Me.rdoArchive_Inactive.TabIndex = 9
        Me.rdoArchive_Inactive.Text = "Inactive"
        '
        'rdoArchive_StopAndAsk
        '
        Me.rdoArchive_StopAndAsk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoArchive_StopAndAsk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoArchive_StopAndAsk.Location = New System.Drawing.Point(60, 248)
        Me.rdoArchive_StopAndAsk.Name = "rdoArchive_StopAndAsk"
        Me.rdoArchive_StopAndAsk.Size = New System.Drawing.Size(492, 16)
        Me.rdoArchive_StopAndAsk.TabIndex = 8
        Me.rdoArchive_StopAndAsk.Text = "Stop"
        '
        'rdoArchive_Remove
        '
        Me.rdoArchive_Remove.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoArchive_Remove.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoArchive_Remove.Location = New System.Drawing.Point(60, 220)
        Me.rdoArchive_Remove.Name = "rdoArchive_Remove"
        Me.rdoArchive_Remove.Size = New System.Drawing.Size(492, 16)
        Me.rdoArchive_Remove.TabIndex = 5
        Me.rdoArchive_Remove.Text = "Remove"
        '
        'rdoArchive_Archive
        '
        Me.rdoArchive_Archive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoArchive_Archive.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoArchive_Archive.Location = New System.Drawing.Point(60, 192)
        Me.rdoArchive_Archive.Name = "rdoArchive_Archive"
        Me.rdoArchive_Archive.Size = New System.Drawing.Size(492, 16)
        Me.rdoArchive_Archive.TabIndex = 4
        Me.rdoArchive_Archive.Text = "Archive"
        '
        'lblArchive_Verbiage
        '
        Me.lblArchive_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArchive_Verbiage.Location = New System.Drawing.Point(60, 80)
        Me.lblArchive_Verbiage.Name = "lblArchive_Verbiage"
        Me.lblArchive_Verbiage.Size = New System.Drawing.Size(420, 44)
        Me.lblArchive_Verbiage.TabIndex = 2
        Me.lblArchive_Verbiage.Text = "Archive"
        '
        'lblArchive_Title
        '
        Me.lblArchive_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblArchive_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblArchive_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArchive_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblArchive_Title.Name = "lblArchive_Title"
        Me.lblArchive_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblArchive_Title.TabIndex = 1
        Me.lblArchive_Title.Text = " Archive Employees"
        '
        'lblArchive
        '
        Me.lblArchive.BackColor = System.Drawing.Color.Red
        Me.lblArchive.ForeColor = System.Drawing.Color.White
        Me.lblArchive.Location = New System.Drawing.Point(0, 0)
        Me.lblArchive.Name = "lblArchive"
        Me.lblArchive.Size = New System.Drawing.Size(56, 16)
        Me.lblArchive.TabIndex = 0
        Me.lblArchive.Text = "Archive"
        Me.lblArchive.Visible = False
        '
        'pnlOldCommonFolder
        '
        Me.pnlOldCommonFolder.Controls.Add(Me.lblOldCommonFolder_Data)
        Me.pnlOldCommonFolder.Controls.Add(Me.btnOldCommonFolder)
        Me.pnlOldCommonFolder.Controls.Add(Me.txtOldCommonFolder)
        Me.pnlOldCommonFolder.Controls.Add(Me.lblOldCommonFolder_Verbiage)
        Me.pnlOldCommonFolder.Controls.Add(Me.lblOldCommonFolder_Title)
        Me.pnlOldCommonFolder.Controls.Add(Me.lblOldCommonFolder)
        Me.pnlOldCommonFolder.Location = New System.Drawing.Point(736, 504)
        Me.pnlOldCommonFolder.Name = "pnlOldCommonFolder"
        Me.pnlOldCommonFolder.Size = New System.Drawing.Size(136, 20)
        Me.pnlOldCommonFolder.TabIndex = 7
        Me.pnlOldCommonFolder.Visible = False
        '
        'lblOldCommonFolder_Data
        '
        Me.lblOldCommonFolder_Data.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOldCommonFolder_Data.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldCommonFolder_Data.Location = New System.Drawing.Point(60, 180)
        Me.lblOldCommonFolder_Data.Name = "lblOldCommonFolder_Data"
        Me.lblOldCommonFolder_Data.Size = New System.Drawing.Size(52, 16)
        Me.lblOldCommonFolder_Data.TabIndex = 11
        Me.lblOldCommonFolder_Data.Text = "Folder:"
        '
        'btnOldCommonFolder
        '
        Me.btnOldCommonFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOldCommonFolder.Location = New System.Drawing.Point(516, 180)
        Me.btnOldCommonFolder.Name = "btnOldCommonFolder"
        Me.btnOldCommonFolder.Size = New System.Drawing.Size(24, 20)
        Me.btnOldCommonFolder.TabIndex = 10
        Me.btnOldCommonFolder.Text = "..."
        '
        'txtOldCommonFolder
        '
        Me.txtOldCommonFolder.Location = New System.Drawing.Point(116, 180)
        Me.txtOldCommonFolder.Name = "txtOldCommonFolder"
        Me.txtOldCommonFolder.Size = New System.Drawing.Size(396, 20)
        Me.txtOldCommonFolder.TabIndex = 9
        Me.txtOldCommonFolder.Text = ""
        '
        'lblOldCommonFolder_Verbiage
        '
        Me.lblOldCommonFolder_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOldCommonFolder_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldCommonFolder_Verbiage.Location = New System.Drawing.Point(64, 96)
        Me.lblOldCommonFolder_Verbiage.Name = "lblOldCommonFolder_Verbiage"
        Me.lblOldCommonFolder_Verbiage.Size = New System.Drawing.Size(376, 60)
        Me.lblOldCommonFolder_Verbiage.TabIndex = 2
        Me.lblOldCommonFolder_Verbiage.Text = "OldCommonFolder"
        '
        'lblOldCommonFolder_Title
        '
        Me.lblOldCommonFolder_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOldCommonFolder_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOldCommonFolder_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldCommonFolder_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblOldCommonFolder_Title.Name = "lblOldCommonFolder_Title"
        Me.lblOldCommonFolder_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblOldCommonFolder_Title.TabIndex = 1
        '
        'lblOldCommonFolder
        '
        Me.lblOldCommonFolder.BackColor = System.Drawing.Color.Red
        Me.lblOldCommonFolder.ForeColor = System.Drawing.Color.White
        Me.lblOldCommonFolder.Location = New System.Drawing.Point(0, 0)
        Me.lblOldCommonFolder.Name = "lblOldCommonFolder"
        Me.lblOldCommonFolder.Size = New System.Drawing.Size(108, 24)
        Me.lblOldCommonFolder.TabIndex = 0
        Me.lblOldCommonFolder.Text = "Old Common folder"
        Me.lblOldCommonFolder.Visible = False
        '
        'pnlProvider
        '
        Me.pnlProvider.Controls.Add(Me.rdoProvider_SQL)
        Me.pnlProvider.Controls.Add(Me.rdoProvider_JET)
        Me.pnlProvider.Controls.Add(Me.lblProvider_Verbiage)
        Me.pnlProvider.Controls.Add(Me.lblProvider_Title)
        Me.pnlProvider.Controls.Add(Me.lblProvider)
        Me.pnlProvider.Location = New System.Drawing.Point(768, 180)
        Me.pnlProvider.Name = "pnlProvider"
        Me.pnlProvider.Size = New System.Drawing.Size(84, 20)
        Me.pnlProvider.TabIndex = 8
        Me.pnlProvider.Visible = False
        '
        'rdoProvider_SQL
        '
        Me.rdoProvider_SQL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoProvider_SQL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoProvider_SQL.Location = New System.Drawing.Point(56, 248)
        Me.rdoProvider_SQL.Name = "rdoProvider_SQL"
        Me.rdoProvider_SQL.Size = New System.Drawing.Size(436, 16)
        Me.rdoProvider_SQL.TabIndex = 9
        Me.rdoProvider_SQL.Text = "Use Microsoft SQL Server ®"
        '
        'rdoProvider_JET
        '
        Me.rdoProvider_JET.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoProvider_JET.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoProvider_JET.Location = New System.Drawing.Point(56, 220)
        Me.rdoProvider_JET.Name = "rdoProvider_JET"
        Me.rdoProvider_JET.Size = New System.Drawing.Size(436, 16)
        Me.rdoProvider_JET.TabIndex = 8
        Me.rdoProvider_JET.Text = "Use a stand-alone database."
        '
        'lblProvider_Verbiage
        '
        Me.lblProvider_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProvider_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProvider_Verbiage.Location = New System.Drawing.Point(56, 104)
        Me.lblProvider_Verbiage.Name = "lblProvider_Verbiage"
        Me.lblProvider_Verbiage.Size = New System.Drawing.Size(412, 104)
        Me.lblProvider_Verbiage.TabIndex = 2
        '
        'lblProvider_Title
        '
        Me.lblProvider_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProvider_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProvider_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProvider_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblProvider_Title.Name = "lblProvider_Title"
        Me.lblProvider_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblProvider_Title.TabIndex = 1
        Me.lblProvider_Title.Text = " Database Option"
        '
        'lblProvider
        '
        Me.lblProvider.BackColor = System.Drawing.Color.Red
        Me.lblProvider.ForeColor = System.Drawing.Color.White
        Me.lblProvider.Location = New System.Drawing.Point(0, 0)
        Me.lblProvider.Name = "lblProvider"
        Me.lblProvider.Size = New System.Drawing.Size(56, 16)
        Me.lblProvider.TabIndex = 0
        Me.lblProvider.Text = "Provider"
        Me.lblProvider.Visible = False
        '
        'pnlJETCommonFolder
        '
        Me.pnlJETCommonFolder.Controls.Add(Me.btnJETCommonFolder)
        Me.pnlJETCommonFolder.Controls.Add(Me.txtJETCommonFolder)
        Me.pnlJETCommonFolder.Controls.Add(Me.lblJETCommonFolder_Data)
        Me.pnlJETCommonFolder.Controls.Add(Me.lblJETCommonFolder_Verbiage)
        Me.pnlJETCommonFolder.Controls.Add(Me.lblJETCommonFolder_Title)
        Me.pnlJETCommonFolder.Controls.Add(Me.lblJETCommonFolder)
        Me.pnlJETCommonFolder.Location = New System.Drawing.Point(752, 376)
        Me.pnlJETCommonFolder.Name = "pnlJETCommonFolder"
        Me.pnlJETCommonFolder.Size = New System.Drawing.Size(128, 24)
        Me.pnlJETCommonFolder.TabIndex = 9
        Me.pnlJETCommonFolder.Visible = False
        '
        'btnJETCommonFolder
        '
        Me.btnJETCommonFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJETCommonFolder.Location = New System.Drawing.Point(488, 260)
        Me.btnJETCommonFolder.Name = "btnJETCommonFolder"
        Me.btnJETCommonFolder.Size = New System.Drawing.Size(24, 20)
        Me.btnJETCommonFolder.TabIndex = 10
        Me.btnJETCommonFolder.Text = "..."
        '
        'txtJETCommonFolder
        '
        Me.txtJETCommonFolder.Location = New System.Drawing.Point(120, 260)
        Me.txtJETCommonFolder.Name = "txtJETCommonFolder"
        Me.txtJETCommonFolder.Size = New System.Drawing.Size(364, 20)
        Me.txtJETCommonFolder.TabIndex = 9
        Me.txtJETCommonFolder.Text = ""
        '
        'lblJETCommonFolder_Data
        '
        Me.lblJETCommonFolder_Data.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJETCommonFolder_Data.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJETCommonFolder_Data.Location = New System.Drawing.Point(64, 262)
        Me.lblJETCommonFolder_Data.Name = "lblJETCommonFolder_Data"
        Me.lblJETCommonFolder_Data.Size = New System.Drawing.Size(54, 16)
        Me.lblJETCommonFolder_Data.TabIndex = 8
        Me.lblJETCommonFolder_Data.Text = "Folder:"
        '
        'lblJETCommonFolder_Verbiage
        '
        Me.lblJETCommonFolder_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJETCommonFolder_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJETCommonFolder_Verbiage.Location = New System.Drawing.Point(64, 96)
        Me.lblJETCommonFolder_Verbiage.Name = "lblJETCommonFolder_Verbiage"
        Me.lblJETCommonFolder_Verbiage.Size = New System.Drawing.Size(428, 148)
        Me.lblJETCommonFolder_Verbiage.TabIndex = 2
        '
        'lblJETCommonFolder_Title
        '
        Me.lblJETCommonFolder_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblJETCommonFolder_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJETCommonFolder_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJETCommonFolder_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblJETCommonFolder_Title.Name = "lblJETCommonFolder_Title"
        Me.lblJETCommonFolder_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblJETCommonFolder_Title.TabIndex = 1
        Me.lblJETCommonFolder_Title.Text = " JET Common Folder"
        '
        'lblJETCommonFolder
        '
        Me.lblJETCommonFolder.BackColor = System.Drawing.Color.Red
        Me.lblJETCommonFolder.ForeColor = System.Drawing.Color.White
        Me.lblJETCommonFolder.Location = New System.Drawing.Point(0, 0)
        Me.lblJETCommonFolder.Name = "lblJETCommonFolder"
        Me.lblJETCommonFolder.Size = New System.Drawing.Size(112, 16)
        Me.lblJETCommonFolder.TabIndex = 0
        Me.lblJETCommonFolder.Text = "JET Common Folder"
        Me.lblJETCommonFolder.Visible = False
        '
        'pnlJETMakeDatabase
        '
        Me.pnlJETMakeDatabase.Controls.Add(Me.pnlJETMakeDatabase_Progress)
        Me.pnlJETMakeDatabase.Controls.Add(Me.rdoJETMakeDatabase_Delete)
        Me.pnlJETMakeDatabase.Controls.Add(Me.rdoJETMakeDatabase_UseExisting)
        Me.pnlJETMakeDatabase.Controls.Add(Me.lblJETMakeDatabase_Verbiage)
        Me.pnlJETMakeDatabase.Controls.Add(Me.lblJETMakeDatabase_Title)
        Me.pnlJETMakeDatabase.Controls.Add(Me.lblJETMakeDatabase)
        Me.pnlJETMakeDatabase.Location = New System.Drawing.Point(180, 484)
        Me.pnlJETMakeDatabase.Name = "pnlJETMakeDatabase"
        Me.pnlJETMakeDatabase.Size = New System.Drawing.Size(148, 20)
        Me.pnlJETMakeDatabase.TabIndex = 10
        Me.pnlJETMakeDatabase.Visible = False
        '
        'pnlJETMakeDatabase_Progress
        '
        Me.pnlJETMakeDatabase_Progress.BackColor = System.Drawing.SystemColors.Control
        Me.pnlJETMakeDatabase_Progress.Controls.Add(Me.lblJETMakeDatabase_Progress)
        Me.pnlJETMakeDatabase_Progress.Controls.Add(Me.prgJETMakeDatabase)
        Me.pnlJETMakeDatabase_Progress.Location = New System.Drawing.Point(68, 296)
        Me.pnlJETMakeDatabase_Progress.Name = "pnlJETMakeDatabase_Progress"
        Me.pnlJETMakeDatabase_Progress.Size = New System.Drawing.Size(428, 28)
        Me.pnlJETMakeDatabase_Progress.TabIndex = 11
        '
        'lblJETMakeDatabase_Progress
        '
        Me.lblJETMakeDatabase_Progress.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJETMakeDatabase_Progress.Location = New System.Drawing.Point(0, 4)
        Me.lblJETMakeDatabase_Progress.Name = "lblJETMakeDatabase_Progress"
        Me.lblJETMakeDatabase_Progress.Size = New System.Drawing.Size(160, 20)
        Me.lblJETMakeDatabase_Progress.TabIndex = 11
        Me.lblJETMakeDatabase_Progress.Text = "Creating the Common Database:"
        '
        'prgJETMakeDatabase
        '
        Me.prgJETMakeDatabase.Location = New System.Drawing.Point(168, 4)
        Me.prgJETMakeDatabase.Name = "prgJETMakeDatabase"
        Me.prgJETMakeDatabase.Size = New System.Drawing.Size(244, 16)
        Me.prgJETMakeDatabase.TabIndex = 10
        '
        'rdoJETMakeDatabase_Delete
        '
        Me.rdoJETMakeDatabase_Delete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoJETMakeDatabase_Delete.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoJETMakeDatabase_Delete.Location = New System.Drawing.Point(64, 196)
        Me.rdoJETMakeDatabase_Delete.Name = "rdoJETMakeDatabase_Delete"
        Me.rdoJETMakeDatabase_Delete.Size = New System.Drawing.Size(432, 20)
        Me.rdoJETMakeDatabase_Delete.TabIndex = 9
        Me.rdoJETMakeDatabase_Delete.Text = "Delete the existing database and create a new one."
        '
        'rdoJETMakeDatabase_UseExisting
        '
        Me.rdoJETMakeDatabase_UseExisting.Checked = True
        Me.rdoJETMakeDatabase_UseExisting.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoJETMakeDatabase_UseExisting.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoJETMakeDatabase_UseExisting.Location = New System.Drawing.Point(64, 168)
        Me.rdoJETMakeDatabase_UseExisting.Name = "rdoJETMakeDatabase_UseExisting"
        Me.rdoJETMakeDatabase_UseExisting.Size = New System.Drawing.Size(432, 20)
        Me.rdoJETMakeDatabase_UseExisting.TabIndex = 8
        Me.rdoJETMakeDatabase_UseExisting.TabStop = True
        Me.rdoJETMakeDatabase_UseExisting.Text = "Use the existing common database."
        '
        'lblJETMakeDatabase_Verbiage
        '
        Me.lblJETMakeDatabase_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJETMakeDatabase_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJETMakeDatabase_Verbiage.Location = New System.Drawing.Point(64, 96)
        Me.lblJETMakeDatabase_Verbiage.Name = "lblJETMakeDatabase_Verbiage"
        Me.lblJETMakeDatabase_Verbiage.Size = New System.Drawing.Size(360, 52)
        Me.lblJETMakeDatabase_Verbiage.TabIndex = 2
        '
        'lblJETMakeDatabase_Title
        '
        Me.lblJETMakeDatabase_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblJETMakeDatabase_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJETMakeDatabase_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJETMakeDatabase_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblJETMakeDatabase_Title.Name = "lblJETMakeDatabase_Title"
        Me.lblJETMakeDatabase_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblJETMakeDatabase_Title.TabIndex = 1
        Me.lblJETMakeDatabase_Title.Text = " Create the Common Database"
        '
        'lblJETMakeDatabase
        '
        Me.lblJETMakeDatabase.BackColor = System.Drawing.Color.Red
        Me.lblJETMakeDatabase.ForeColor = System.Drawing.Color.White
        Me.lblJETMakeDatabase.Location = New System.Drawing.Point(0, 0)
        Me.lblJETMakeDatabase.Name = "lblJETMakeDatabase"
        Me.lblJETMakeDatabase.Size = New System.Drawing.Size(128, 16)
        Me.lblJETMakeDatabase.TabIndex = 0
        Me.lblJETMakeDatabase.Text = "JET Make Database"
        Me.lblJETMakeDatabase.Visible = False
        '
        'pnlCoList
        '
        Me.pnlCoList.Controls.Add(Me.grpCoListAlt)
        Me.pnlCoList.Controls.Add(Me.lblCoList_Return)
        Me.pnlCoList.Controls.Add(Me.lstCoList)
        Me.pnlCoList.Controls.Add(Me.lnkCoList)
        Me.pnlCoList.Controls.Add(Me.lblCoList_Verbiage)
        Me.pnlCoList.Controls.Add(Me.lblCoList_Title)
        Me.pnlCoList.Controls.Add(Me.lblCoList)
        Me.pnlCoList.Location = New System.Drawing.Point(168, 20)
        Me.pnlCoList.Name = "pnlCoList"
        Me.pnlCoList.Size = New System.Drawing.Size(560, 364)
        Me.pnlCoList.TabIndex = 11
        Me.pnlCoList.Visible = False
        '
        'grpCoListAlt
        '
        Me.grpCoListAlt.Controls.Add(Me.lnkCoListAlt)
        Me.grpCoListAlt.Controls.Add(Me.lblCoListAlt_Verbiage)
        Me.grpCoListAlt.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpCoListAlt.Location = New System.Drawing.Point(340, 272)
        Me.grpCoListAlt.Name = "grpCoListAlt"
        Me.grpCoListAlt.Size = New System.Drawing.Size(192, 64)
        Me.grpCoListAlt.TabIndex = 10
        Me.grpCoListAlt.TabStop = False
        '
        'lnkCoListAlt
        '
        Me.lnkCoListAlt.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkCoListAlt.Location = New System.Drawing.Point(92, 42)
        Me.lnkCoListAlt.Name = "lnkCoListAlt"
        Me.lnkCoListAlt.Size = New System.Drawing.Size(92, 16)
        Me.lnkCoListAlt.TabIndex = 1
        Me.lnkCoListAlt.TabStop = True
        Me.lnkCoListAlt.Text = "Enter File Name"
        '
        'lblCoListAlt_Verbiage
        '
        Me.lblCoListAlt_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCoListAlt_Verbiage.Location = New System.Drawing.Point(8, 16)
        Me.lblCoListAlt_Verbiage.Name = "lblCoListAlt_Verbiage"
        Me.lblCoListAlt_Verbiage.Size = New System.Drawing.Size(176, 44)
        Me.lblCoListAlt_Verbiage.TabIndex = 0
        Me.lblCoListAlt_Verbiage.Text = "If the company you want to transfer is not in the list but you know the file name" & _
            " click here:"
        '
        'lblCoList_Return
        '
        Me.lblCoList_Return.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblCoList_Return.Location = New System.Drawing.Point(48, 340)
        Me.lblCoList_Return.Name = "lblCoList_Return"
        Me.lblCoList_Return.Size = New System.Drawing.Size(96, 20)
        Me.lblCoList_Return.TabIndex = 9
        Me.lblCoList_Return.Visible = False
        '
        'lstCoList
        '
        Me.lstCoList.Location = New System.Drawing.Point(16, 72)
        Me.lstCoList.Name = "lstCoList"
        Me.lstCoList.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstCoList.Size = New System.Drawing.Size(308, 264)
        Me.lstCoList.TabIndex = 8
        '
        'lnkCoList
        '
        Me.lnkCoList.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkCoList.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkCoList.Location = New System.Drawing.Point(240, 340)
        Me.lnkCoList.Name = "lnkCoList"
        Me.lnkCoList.Size = New System.Drawing.Size(84, 16)
        Me.lnkCoList.TabIndex = 7
        Me.lnkCoList.TabStop = True
        Me.lnkCoList.Text = "Select All"
        Me.lnkCoList.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCoList_Verbiage
        '
        Me.lblCoList_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCoList_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoList_Verbiage.Location = New System.Drawing.Point(340, 68)
        Me.lblCoList_Verbiage.Name = "lblCoList_Verbiage"
        Me.lblCoList_Verbiage.Size = New System.Drawing.Size(200, 148)
        Me.lblCoList_Verbiage.TabIndex = 2
        '
        'lblCoList_Title
        '
        Me.lblCoList_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCoList_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCoList_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoList_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblCoList_Title.Name = "lblCoList_Title"
        Me.lblCoList_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblCoList_Title.TabIndex = 1
        Me.lblCoList_Title.Text = " Companies to Transfer"
        '
        'lblCoList
        '
        Me.lblCoList.BackColor = System.Drawing.Color.Red
        Me.lblCoList.ForeColor = System.Drawing.Color.White
        Me.lblCoList.Location = New System.Drawing.Point(0, 0)
        Me.lblCoList.Name = "lblCoList"
        Me.lblCoList.Size = New System.Drawing.Size(52, 16)
        Me.lblCoList.TabIndex = 0
        Me.lblCoList.Text = "Co List"
        Me.lblCoList.Visible = False
        '
        'pnlSQLServer
        '
        Me.pnlSQLServer.Controls.Add(Me.cboSQLServer)
        Me.pnlSQLServer.Controls.Add(Me.lblSQLServer_Data)
        Me.pnlSQLServer.Controls.Add(Me.lblSQLServer_Info)
        Me.pnlSQLServer.Controls.Add(Me.lnkSQLServer)
        Me.pnlSQLServer.Controls.Add(Me.lblSQLServer_Verbiage)
        Me.pnlSQLServer.Controls.Add(Me.lblSQLServer_Title)
        Me.pnlSQLServer.Controls.Add(Me.lblSqlServer)
        Me.pnlSQLServer.Location = New System.Drawing.Point(192, 436)
        Me.pnlSQLServer.Name = "pnlSQLServer"
        Me.pnlSQLServer.Size = New System.Drawing.Size(116, 24)
        Me.pnlSQLServer.TabIndex = 12
        Me.pnlSQLServer.Visible = False
        '
        'cboSQLServer
        '
        Me.cboSQLServer.Location = New System.Drawing.Point(180, 184)
        Me.cboSQLServer.Name = "cboSQLServer"
        Me.cboSQLServer.Size = New System.Drawing.Size(316, 21)
        Me.cboSQLServer.TabIndex = 9
        '
        'lblSQLServer_Data
        '
        Me.lblSQLServer_Data.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQLServer_Data.Location = New System.Drawing.Point(72, 184)
        Me.lblSQLServer_Data.Name = "lblSQLServer_Data"
        Me.lblSQLServer_Data.Size = New System.Drawing.Size(100, 20)
        Me.lblSQLServer_Data.TabIndex = 8
        Me.lblSQLServer_Data.Text = "Server Name:"
        '
        'lblSQLServer_Info
        '
        Me.lblSQLServer_Info.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQLServer_Info.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQLServer_Info.Location = New System.Drawing.Point(200, 264)
        Me.lblSQLServer_Info.Name = "lblSQLServer_Info"
        Me.lblSQLServer_Info.Size = New System.Drawing.Size(132, 16)
        Me.lblSQLServer_Info.TabIndex = 6
        Me.lblSQLServer_Info.Text = "For more information:"
        '
        'lnkSQLServer
        '
        Me.lnkSQLServer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkSQLServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSQLServer.Location = New System.Drawing.Point(332, 264)
        Me.lnkSQLServer.Name = "lnkSQLServer"
        Me.lnkSQLServer.Size = New System.Drawing.Size(84, 16)
        Me.lnkSQLServer.TabIndex = 7
        Me.lnkSQLServer.TabStop = True
        Me.lnkSQLServer.Text = "Click Here"
        '
        'lblSQLServer_Verbiage
        '
        Me.lblSQLServer_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQLServer_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQLServer_Verbiage.Location = New System.Drawing.Point(40, 72)
        Me.lblSQLServer_Verbiage.Name = "lblSQLServer_Verbiage"
        Me.lblSQLServer_Verbiage.Size = New System.Drawing.Size(496, 84)
        Me.lblSQLServer_Verbiage.TabIndex = 2
        '
        'lblSQLServer_Title
        '
        Me.lblSQLServer_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSQLServer_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQLServer_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQLServer_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblSQLServer_Title.Name = "lblSQLServer_Title"
        Me.lblSQLServer_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblSQLServer_Title.TabIndex = 1
        Me.lblSQLServer_Title.Text = " SQL Server Name"
        '
        'lblSqlServer
        '
        Me.lblSqlServer.BackColor = System.Drawing.Color.Red
        Me.lblSqlServer.ForeColor = System.Drawing.Color.White
        Me.lblSqlServer.Location = New System.Drawing.Point(0, 0)
        Me.lblSqlServer.Name = "lblSqlServer"
        Me.lblSqlServer.Size = New System.Drawing.Size(72, 16)
        Me.lblSqlServer.TabIndex = 0
        Me.lblSqlServer.Text = "SQL Server"
        Me.lblSqlServer.Visible = False
        '
        'pnlSQLPassword
        '
        Me.pnlSQLPassword.Controls.Add(Me.txtSQLPassword_Password)
        Me.pnlSQLPassword.Controls.Add(Me.txtSQLPassword_UserName)
        Me.pnlSQLPassword.Controls.Add(Me.lblSQLPassword_Password)
        Me.pnlSQLPassword.Controls.Add(Me.lblSQLPassword_UserName)
        Me.pnlSQLPassword.Controls.Add(Me.rdoSQLPassword_User)
        Me.pnlSQLPassword.Controls.Add(Me.rdoSQLPassword_Windows)
        Me.pnlSQLPassword.Controls.Add(Me.lblSQLPassword_Info)
        Me.pnlSQLPassword.Controls.Add(Me.lnkSQLPassword)
        Me.pnlSQLPassword.Controls.Add(Me.lblSQLPassword_Verbiage)
        Me.pnlSQLPassword.Controls.Add(Me.lblSQLPassword_Title)
        Me.pnlSQLPassword.Controls.Add(Me.lblSQLPassword)
        Me.pnlSQLPassword.Location = New System.Drawing.Point(764, 272)
        Me.pnlSQLPassword.Name = "pnlSQLPassword"
        Me.pnlSQLPassword.Size = New System.Drawing.Size(112, 16)
        Me.pnlSQLPassword.TabIndex = 13
        Me.pnlSQLPassword.Visible = False
        '
        'txtSQLPassword_Password
        '
        Me.txtSQLPassword_Password.Location = New System.Drawing.Point(200, 236)
        Me.txtSQLPassword_Password.Name = "txtSQLPassword_Password"
        Me.txtSQLPassword_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtSQLPassword_Password.Size = New System.Drawing.Size(212, 20)
        Me.txtSQLPassword_Password.TabIndex = 13
        Me.txtSQLPassword_Password.Text = ""
        '
        'txtSQLPassword_UserName
        '
        Me.txtSQLPassword_UserName.Location = New System.Drawing.Point(200, 212)
        Me.txtSQLPassword_UserName.Name = "txtSQLPassword_UserName"
        Me.txtSQLPassword_UserName.Size = New System.Drawing.Size(212, 20)
        Me.txtSQLPassword_UserName.TabIndex = 12
        Me.txtSQLPassword_UserName.Text = ""
        '
        'lblSQLPassword_Password
        '
        Me.lblSQLPassword_Password.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQLPassword_Password.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQLPassword_Password.Location = New System.Drawing.Point(108, 236)
        Me.lblSQLPassword_Password.Name = "lblSQLPassword_Password"
        Me.lblSQLPassword_Password.Size = New System.Drawing.Size(88, 16)
        Me.lblSQLPassword_Password.TabIndex = 11
        Me.lblSQLPassword_Password.Text = "Password:"
        '
        'lblSQLPassword_UserName
        '
        Me.lblSQLPassword_UserName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQLPassword_UserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQLPassword_UserName.Location = New System.Drawing.Point(108, 216)
        Me.lblSQLPassword_UserName.Name = "lblSQLPassword_UserName"
        Me.lblSQLPassword_UserName.Size = New System.Drawing.Size(88, 16)
        Me.lblSQLPassword_UserName.TabIndex = 10
        Me.lblSQLPassword_UserName.Text = "User Name:"
        '
        'rdoSQLPassword_User
        '
        Me.rdoSQLPassword_User.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSQLPassword_User.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoSQLPassword_User.Location = New System.Drawing.Point(88, 192)
        Me.rdoSQLPassword_User.Name = "rdoSQLPassword_User"
        Me.rdoSQLPassword_User.Size = New System.Drawing.Size(292, 16)
        Me.rdoSQLPassword_User.TabIndex = 9
        Me.rdoSQLPassword_User.Text = "Use a specific user name and password."
        '
        'rdoSQLPassword_Windows
        '
        Me.rdoSQLPassword_Windows.Checked = True
        Me.rdoSQLPassword_Windows.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSQLPassword_Windows.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoSQLPassword_Windows.Location = New System.Drawing.Point(88, 164)
        Me.rdoSQLPassword_Windows.Name = "rdoSQLPassword_Windows"
        Me.rdoSQLPassword_Windows.Size = New System.Drawing.Size(292, 16)
        Me.rdoSQLPassword_Windows.TabIndex = 8
        Me.rdoSQLPassword_Windows.TabStop = True
        Me.rdoSQLPassword_Windows.Text = "Use Windows integrated security"
        '
        'lblSQLPassword_Info
        '
        Me.lblSQLPassword_Info.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQLPassword_Info.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQLPassword_Info.Location = New System.Drawing.Point(200, 264)
        Me.lblSQLPassword_Info.Name = "lblSQLPassword_Info"
        Me.lblSQLPassword_Info.Size = New System.Drawing.Size(132, 16)
        Me.lblSQLPassword_Info.TabIndex = 6
        Me.lblSQLPassword_Info.Text = "For more information:"
        '
        'lnkSQLPassword
        '
        Me.lnkSQLPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkSQLPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSQLPassword.Location = New System.Drawing.Point(332, 264)
        Me.lnkSQLPassword.Name = "lnkSQLPassword"
        Me.lnkSQLPassword.Size = New System.Drawing.Size(84, 16)
        Me.lnkSQLPassword.TabIndex = 7
        Me.lnkSQLPassword.TabStop = True
        Me.lnkSQLPassword.Text = "Click Here"
        '
        'lblSQLPassword_Verbiage
        '
        Me.lblSQLPassword_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSQLPassword_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQLPassword_Verbiage.Location = New System.Drawing.Point(40, 72)
        Me.lblSQLPassword_Verbiage.Name = "lblSQLPassword_Verbiage"
        Me.lblSQLPassword_Verbiage.Size = New System.Drawing.Size(496, 84)
        Me.lblSQLPassword_Verbiage.TabIndex = 2
        '
        'lblSQLPassword_Title
        '
        Me.lblSQLPassword_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSQLPassword_Title.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lblSQLPassword_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQLPassword_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblSQLPassword_Title.Name = "lblSQLPassword_Title"
        Me.lblSQLPassword_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblSQLPassword_Title.TabIndex = 1
        Me.lblSQLPassword_Title.Text = " SQL Server Authentication"
        '
        'lblSQLPassword
        '
        Me.lblSQLPassword.BackColor = System.Drawing.Color.Red
        Me.lblSQLPassword.ForeColor = System.Drawing.Color.White
        Me.lblSQLPassword.Location = New System.Drawing.Point(0, 0)
        Me.lblSQLPassword.Name = "lblSQLPassword"
        Me.lblSQLPassword.Size = New System.Drawing.Size(88, 16)
        Me.lblSQLPassword.TabIndex = 0
        Me.lblSQLPassword.Text = "SQL Password"
        Me.lblSQLPassword.Visible = False
        '
        'pnlJETCoSetup
        '
        Me.pnlJETCoSetup.Controls.Add(Me.txtJETCoSetup_NewFile)
        Me.pnlJETCoSetup.Controls.Add(Me.lblJETCoSetup_NewFile)
        Me.pnlJETCoSetup.Controls.Add(Me.txtJETCoSetup_OldFile)
        Me.pnlJETCoSetup.Controls.Add(Me.lblJETCoSetup_OldFile)
        Me.pnlJETCoSetup.Controls.Add(Me.txtJETCoSetup_CoName)
        Me.pnlJETCoSetup.Controls.Add(Me.lblJETCoSetup_CoName)
        Me.pnlJETCoSetup.Controls.Add(Me.lblJetCoSetup_Verbiage)
        Me.pnlJETCoSetup.Controls.Add(Me.lblCoSetup_Title)
        Me.pnlJETCoSetup.Controls.Add(Me.lblJETCoSetup)
        Me.pnlJETCoSetup.Location = New System.Drawing.Point(768, 332)
        Me.pnlJETCoSetup.Name = "pnlJETCoSetup"
        Me.pnlJETCoSetup.Size = New System.Drawing.Size(104, 24)
        Me.pnlJETCoSetup.TabIndex = 14
        Me.pnlJETCoSetup.Visible = False
        '
        'txtJETCoSetup_NewFile
        '
        Me.txtJETCoSetup_NewFile.BackColor = System.Drawing.SystemColors.Window
        Me.txtJETCoSetup_NewFile.Location = New System.Drawing.Point(192, 186)
        Me.txtJETCoSetup_NewFile.Name = "txtJETCoSetup_NewFile"
        Me.txtJETCoSetup_NewFile.Size = New System.Drawing.Size(316, 20)
        Me.txtJETCoSetup_NewFile.TabIndex = 13
        Me.txtJETCoSetup_NewFile.Text = ""
        '
        'lblJETCoSetup_NewFile
        '
        Me.lblJETCoSetup_NewFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJETCoSetup_NewFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJETCoSetup_NewFile.Location = New System.Drawing.Point(52, 188)
        Me.lblJETCoSetup_NewFile.Name = "lblJETCoSetup_NewFile"
        Me.lblJETCoSetup_NewFile.Size = New System.Drawing.Size(136, 16)
        Me.lblJETCoSetup_NewFile.TabIndex = 12
        '
        'txtJETCoSetup_OldFile
        '
        Me.txtJETCoSetup_OldFile.BackColor = System.Drawing.SystemColors.Control
        Me.txtJETCoSetup_OldFile.Location = New System.Drawing.Point(192, 162)
        Me.txtJETCoSetup_OldFile.Name = "txtJETCoSetup_OldFile"
        Me.txtJETCoSetup_OldFile.Size = New System.Drawing.Size(316, 20)
        Me.txtJETCoSetup_OldFile.TabIndex = 11
        Me.txtJETCoSetup_OldFile.Text = ""
        '
        'lblJETCoSetup_OldFile
        '
        Me.lblJETCoSetup_OldFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJETCoSetup_OldFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJETCoSetup_OldFile.Location = New System.Drawing.Point(52, 164)
        Me.lblJETCoSetup_OldFile.Name = "lblJETCoSetup_OldFile"
        Me.lblJETCoSetup_OldFile.Size = New System.Drawing.Size(136, 16)
        Me.lblJETCoSetup_OldFile.TabIndex = 10
        '
        'txtJETCoSetup_CoName
        '
        Me.txtJETCoSetup_CoName.BackColor = System.Drawing.SystemColors.Control
        Me.txtJETCoSetup_CoName.Location = New System.Drawing.Point(192, 138)
        Me.txtJETCoSetup_CoName.Name = "txtJETCoSetup_CoName"
        Me.txtJETCoSetup_CoName.Size = New System.Drawing.Size(316, 20)
        Me.txtJETCoSetup_CoName.TabIndex = 9
        Me.txtJETCoSetup_CoName.Text = ""
        '
        'lblJETCoSetup_CoName
        '
        Me.lblJETCoSetup_CoName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJETCoSetup_CoName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJETCoSetup_CoName.Location = New System.Drawing.Point(52, 140)
        Me.lblJETCoSetup_CoName.Name = "lblJETCoSetup_CoName"
        Me.lblJETCoSetup_CoName.Size = New System.Drawing.Size(136, 16)
        Me.lblJETCoSetup_CoName.TabIndex = 8
        Me.lblJETCoSetup_CoName.Text = "Company Name:"
        '
        'lblJetCoSetup_Verbiage
        '
        Me.lblJetCoSetup_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJetCoSetup_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJetCoSetup_Verbiage.Location = New System.Drawing.Point(56, 72)
        Me.lblJetCoSetup_Verbiage.Name = "lblJetCoSetup_Verbiage"
        Me.lblJetCoSetup_Verbiage.Size = New System.Drawing.Size(452, 56)
        Me.lblJetCoSetup_Verbiage.TabIndex = 2
        '
        'lblCoSetup_Title
        '
        Me.lblCoSetup_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCoSetup_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCoSetup_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoSetup_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblCoSetup_Title.Name = "lblCoSetup_Title"
        Me.lblCoSetup_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblCoSetup_Title.TabIndex = 1
        Me.lblCoSetup_Title.Text = " Company File Name"
        '
        'lblJETCoSetup
        '
        Me.lblJETCoSetup.BackColor = System.Drawing.Color.Red
        Me.lblJETCoSetup.ForeColor = System.Drawing.Color.White
        Me.lblJETCoSetup.Location = New System.Drawing.Point(0, 0)
        Me.lblJETCoSetup.Name = "lblJETCoSetup"
        Me.lblJETCoSetup.Size = New System.Drawing.Size(80, 16)
        Me.lblJETCoSetup.TabIndex = 0
        Me.lblJETCoSetup.Text = "JET Co Setup"
        Me.lblJETCoSetup.Visible = False
        '
        'pnlCoConvert
        '
        Me.pnlCoConvert.Controls.Add(Me.lnkCoConvert)
        Me.pnlCoConvert.Controls.Add(Me.txtCoConvert)
        Me.pnlCoConvert.Controls.Add(Me.lblCoConvert_Return)
        Me.pnlCoConvert.Controls.Add(Me.lblCoConvert_Verbiage)
        Me.pnlCoConvert.Controls.Add(Me.lblCoConvert_Title)
        Me.pnlCoConvert.Controls.Add(Me.lblCoConvert)
        Me.pnlCoConvert.Location = New System.Drawing.Point(748, 244)
        Me.pnlCoConvert.Name = "pnlCoConvert"
        Me.pnlCoConvert.Size = New System.Drawing.Size(116, 16)
        Me.pnlCoConvert.TabIndex = 15
        Me.pnlCoConvert.Visible = False
        '
        'lnkCoConvert
        '
        Me.lnkCoConvert.Location = New System.Drawing.Point(28, 312)
        Me.lnkCoConvert.Name = "lnkCoConvert"
        Me.lnkCoConvert.Size = New System.Drawing.Size(36, 16)
        Me.lnkCoConvert.TabIndex = 11
        Me.lnkCoConvert.TabStop = True
        Me.lnkCoConvert.Text = "Print"
        '
        'txtCoConvert
        '
        Me.txtCoConvert.Location = New System.Drawing.Point(28, 80)
        Me.txtCoConvert.Multiline = True
        Me.txtCoConvert.Name = "txtCoConvert"
        Me.txtCoConvert.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCoConvert.Size = New System.Drawing.Size(500, 228)
        Me.txtCoConvert.TabIndex = 10
        Me.txtCoConvert.Text = ""
        '
        'lblCoConvert_Return
        '
        Me.lblCoConvert_Return.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblCoConvert_Return.Location = New System.Drawing.Point(444, 56)
        Me.lblCoConvert_Return.Name = "lblCoConvert_Return"
        Me.lblCoConvert_Return.Size = New System.Drawing.Size(96, 20)
        Me.lblCoConvert_Return.TabIndex = 9
        Me.lblCoConvert_Return.Visible = False
        '
        'lblCoConvert_Verbiage
        '
        Me.lblCoConvert_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCoConvert_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoConvert_Verbiage.Location = New System.Drawing.Point(232, 324)
        Me.lblCoConvert_Verbiage.Name = "lblCoConvert_Verbiage"
        Me.lblCoConvert_Verbiage.Size = New System.Drawing.Size(276, 20)
        Me.lblCoConvert_Verbiage.TabIndex = 2
        '
        'lblCoConvert_Title
        '
        Me.lblCoConvert_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCoConvert_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCoConvert_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCoConvert_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblCoConvert_Title.Name = "lblCoConvert_Title"
        Me.lblCoConvert_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblCoConvert_Title.TabIndex = 1
        Me.lblCoConvert_Title.Text = " Transfer Company Data"
        '
        'lblCoConvert
        '
        Me.lblCoConvert.BackColor = System.Drawing.Color.Red
        Me.lblCoConvert.ForeColor = System.Drawing.Color.White
        Me.lblCoConvert.Location = New System.Drawing.Point(0, 0)
        Me.lblCoConvert.Name = "lblCoConvert"
        Me.lblCoConvert.Size = New System.Drawing.Size(72, 16)
        Me.lblCoConvert.TabIndex = 0
        Me.lblCoConvert.Text = "Co Convert"
        Me.lblCoConvert.Visible = False
        '
        'pnlSQLMakeDatabase
        '
        Me.pnlSQLMakeDatabase.Controls.Add(Me.lblSQLMakeDatabae_Info)
        Me.pnlSQLMakeDatabase.Controls.Add(Me.lnkSQLMakeDatabase)
        Me.pnlSQLMakeDatabase.Controls.Add(Me.lblSQLMakeDatabase_Verbiage)
        Me.pnlSQLMakeDatabase.Controls.Add(Me.lblSQLMakeDatabase_Title)
        Me.pnlSQLMakeDatabase.Controls.Add(Me.lblSQLMakeDatabase)
        Me.pnlSQLMakeDatabase.Location = New System.Drawing.Point(756, 300)
        Me.pnlSQLMakeDatabase.Name = "pnlSQLMakeDatabase"
        Me.pnlSQLMakeDatabase.Size = New System.Drawing.Size(128, 16)
        Me.pnlSQLMakeDatabase.TabIndex = 16
        Me.pnlSQLMakeDatabase.Visible = False
        '
        'lblSQLMakeDatabae_Info
        '
        Me.lblSQLMakeDatabae_Info.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQLMakeDatabae_Info.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQLMakeDatabae_Info.Location = New System.Drawing.Point(200, 264)
        Me.lblSQLMakeDatabae_Info.Name = "lblSQLMakeDatabae_Info"
        Me.lblSQLMakeDatabae_Info.Size = New System.Drawing.Size(132, 16)
        Me.lblSQLMakeDatabae_Info.TabIndex = 6
        Me.lblSQLMakeDatabae_Info.Text = "For more information:"
        '
        'lnkSQLMakeDatabase
        '
        Me.lnkSQLMakeDatabase.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkSQLMakeDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSQLMakeDatabase.Location = New System.Drawing.Point(332, 264)
        Me.lnkSQLMakeDatabase.Name = "lnkSQLMakeDatabase"
        Me.lnkSQLMakeDatabase.Size = New System.Drawing.Size(84, 16)
        Me.lnkSQLMakeDatabase.TabIndex = 7
        Me.lnkSQLMakeDatabase.TabStop = True
        Me.lnkSQLMakeDatabase.Text = "Click Here"
        '
        'lblSQLMakeDatabase_Verbiage
        '
        Me.lblSQLMakeDatabase_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQLMakeDatabase_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQLMakeDatabase_Verbiage.Location = New System.Drawing.Point(56, 72)
        Me.lblSQLMakeDatabase_Verbiage.Name = "lblSQLMakeDatabase_Verbiage"
        Me.lblSQLMakeDatabase_Verbiage.Size = New System.Drawing.Size(452, 84)
        Me.lblSQLMakeDatabase_Verbiage.TabIndex = 2
        '
        'lblSQLMakeDatabase_Title
        '
        Me.lblSQLMakeDatabase_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSQLMakeDatabase_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQLMakeDatabase_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQLMakeDatabase_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblSQLMakeDatabase_Title.Name = "lblSQLMakeDatabase_Title"
        Me.lblSQLMakeDatabase_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblSQLMakeDatabase_Title.TabIndex = 1
        Me.lblSQLMakeDatabase_Title.Text = " Creating the Common Database"
        '
        'lblSQLMakeDatabase
        '
        Me.lblSQLMakeDatabase.BackColor = System.Drawing.Color.Red
        Me.lblSQLMakeDatabase.ForeColor = System.Drawing.Color.White
        Me.lblSQLMakeDatabase.Location = New System.Drawing.Point(0, 0)
        Me.lblSQLMakeDatabase.Name = "lblSQLMakeDatabase"
        Me.lblSQLMakeDatabase.Size = New System.Drawing.Size(112, 16)
        Me.lblSQLMakeDatabase.TabIndex = 0
        Me.lblSQLMakeDatabase.Text = "SQL Make Database"
        Me.lblSQLMakeDatabase.Visible = False
        '
        'pnlSQLCoSetup
        '
        Me.pnlSQLCoSetup.Controls.Add(Me.txtSQLCoSetup_NewDB)
        Me.pnlSQLCoSetup.Controls.Add(Me.lblSQLCoSetup_NewDB)
        Me.pnlSQLCoSetup.Controls.Add(Me.txtSQLCoSetup_OldFile)
        Me.pnlSQLCoSetup.Controls.Add(Me.lblSQLCoSetup_OldFile)
        Me.pnlSQLCoSetup.Controls.Add(Me.txtSQLCoSetup_CoName)
        Me.pnlSQLCoSetup.Controls.Add(Me.lblSQLCoSetup_CoName)
        Me.pnlSQLCoSetup.Controls.Add(Me.lblSQLCoSetup_Info)
        Me.pnlSQLCoSetup.Controls.Add(Me.lnkSQLCoSetup)
        Me.pnlSQLCoSetup.Controls.Add(Me.lblSQLCoSetup_Verbiage)
        Me.pnlSQLCoSetup.Controls.Add(Me.lblSQLCoSetup_Title)
        Me.pnlSQLCoSetup.Controls.Add(Me.lblSQLCoSetup)
        Me.pnlSQLCoSetup.Location = New System.Drawing.Point(544, 488)
        Me.pnlSQLCoSetup.Name = "pnlSQLCoSetup"
        Me.pnlSQLCoSetup.Size = New System.Drawing.Size(104, 24)
        Me.pnlSQLCoSetup.TabIndex = 17
        Me.pnlSQLCoSetup.Visible = False
        '
        'txtSQLCoSetup_NewDB
        '
        Me.txtSQLCoSetup_NewDB.BackColor = System.Drawing.SystemColors.Window
        Me.txtSQLCoSetup_NewDB.Location = New System.Drawing.Point(192, 186)
        Me.txtSQLCoSetup_NewDB.Name = "txtSQLCoSetup_NewDB"
        Me.txtSQLCoSetup_NewDB.Size = New System.Drawing.Size(316, 20)
        Me.txtSQLCoSetup_NewDB.TabIndex = 13
        Me.txtSQLCoSetup_NewDB.Text = ""
        '
        'lblSQLCoSetup_NewDB
        '
        Me.lblSQLCoSetup_NewDB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQLCoSetup_NewDB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQLCoSetup_NewDB.Location = New System.Drawing.Point(52, 188)
        Me.lblSQLCoSetup_NewDB.Name = "lblSQLCoSetup_NewDB"
        Me.lblSQLCoSetup_NewDB.Size = New System.Drawing.Size(136, 16)
        Me.lblSQLCoSetup_NewDB.TabIndex = 12
        '
        'txtSQLCoSetup_OldFile
        '
        Me.txtSQLCoSetup_OldFile.BackColor = System.Drawing.SystemColors.Control
        Me.txtSQLCoSetup_OldFile.Location = New System.Drawing.Point(192, 162)
        Me.txtSQLCoSetup_OldFile.Name = "txtSQLCoSetup_OldFile"
        Me.txtSQLCoSetup_OldFile.Size = New System.Drawing.Size(316, 20)
        Me.txtSQLCoSetup_OldFile.TabIndex = 11
        Me.txtSQLCoSetup_OldFile.Text = ""
        '
        'lblSQLCoSetup_OldFile
        '
        Me.lblSQLCoSetup_OldFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQLCoSetup_OldFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQLCoSetup_OldFile.Location = New System.Drawing.Point(52, 164)
        Me.lblSQLCoSetup_OldFile.Name = "lblSQLCoSetup_OldFile"
        Me.lblSQLCoSetup_OldFile.Size = New System.Drawing.Size(136, 16)
        Me.lblSQLCoSetup_OldFile.TabIndex = 10
        '
        'txtSQLCoSetup_CoName
        '
        Me.txtSQLCoSetup_CoName.BackColor = System.Drawing.SystemColors.Control
        Me.txtSQLCoSetup_CoName.Location = New System.Drawing.Point(192, 138)
        Me.txtSQLCoSetup_CoName.Name = "txtSQLCoSetup_CoName"
        Me.txtSQLCoSetup_CoName.Size = New System.Drawing.Size(316, 20)
        Me.txtSQLCoSetup_CoName.TabIndex = 9
        Me.txtSQLCoSetup_CoName.Text = ""
        '
        'lblSQLCoSetup_CoName
        '
        Me.lblSQLCoSetup_CoName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQLCoSetup_CoName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQLCoSetup_CoName.Location = New System.Drawing.Point(52, 140)
        Me.lblSQLCoSetup_CoName.Name = "lblSQLCoSetup_CoName"
        Me.lblSQLCoSetup_CoName.Size = New System.Drawing.Size(136, 16)
        Me.lblSQLCoSetup_CoName.TabIndex = 8
        Me.lblSQLCoSetup_CoName.Text = "Company Name:"
        '
        'lblSQLCoSetup_Info
        '
        Me.lblSQLCoSetup_Info.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQLCoSetup_Info.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQLCoSetup_Info.Location = New System.Drawing.Point(200, 264)
        Me.lblSQLCoSetup_Info.Name = "lblSQLCoSetup_Info"
        Me.lblSQLCoSetup_Info.Size = New System.Drawing.Size(132, 16)
        Me.lblSQLCoSetup_Info.TabIndex = 6
        Me.lblSQLCoSetup_Info.Text = "For more information:"
        '
        'lnkSQLCoSetup
        '
        Me.lnkSQLCoSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkSQLCoSetup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSQLCoSetup.Location = New System.Drawing.Point(332, 264)
        Me.lnkSQLCoSetup.Name = "lnkSQLCoSetup"
        Me.lnkSQLCoSetup.Size = New System.Drawing.Size(84, 16)
        Me.lnkSQLCoSetup.TabIndex = 7
        Me.lnkSQLCoSetup.TabStop = True
        Me.lnkSQLCoSetup.Text = "Click Here"
        '
        'lblSQLCoSetup_Verbiage
        '
        Me.lblSQLCoSetup_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQLCoSetup_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQLCoSetup_Verbiage.Location = New System.Drawing.Point(56, 72)
        Me.lblSQLCoSetup_Verbiage.Name = "lblSQLCoSetup_Verbiage"
        Me.lblSQLCoSetup_Verbiage.Size = New System.Drawing.Size(452, 56)
        Me.lblSQLCoSetup_Verbiage.TabIndex = 2
        '
        'lblSQLCoSetup_Title
        '
        Me.lblSQLCoSetup_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSQLCoSetup_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQLCoSetup_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQLCoSetup_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblSQLCoSetup_Title.Name = "lblSQLCoSetup_Title"
        Me.lblSQLCoSetup_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblSQLCoSetup_Title.TabIndex = 1
        Me.lblSQLCoSetup_Title.Text = " SQL Company Database"
        '
        'lblSQLCoSetup
        '
        Me.lblSQLCoSetup.BackColor = System.Drawing.Color.Red
        Me.lblSQLCoSetup.ForeColor = System.Drawing.Color.White
        Me.lblSQLCoSetup.Location = New System.Drawing.Point(0, 0)
        Me.lblSQLCoSetup.Name = "lblSQLCoSetup"
        Me.lblSQLCoSetup.Size = New System.Drawing.Size(80, 16)
        Me.lblSQLCoSetup.TabIndex = 0
        Me.lblSQLCoSetup.Text = "SQL Co Setup"
        Me.lblSQLCoSetup.Visible = False
        '
        'pnlDone
        '
        Me.pnlDone.Controls.Add(Me.lblDone_Verbiage)
        Me.pnlDone.Controls.Add(Me.lblDone_Title)
        Me.pnlDone.Controls.Add(Me.lblDone)
        Me.pnlDone.Location = New System.Drawing.Point(732, 460)
        Me.pnlDone.Name = "pnlDone"
        Me.pnlDone.Size = New System.Drawing.Size(116, 28)
        Me.pnlDone.TabIndex = 18
        Me.pnlDone.Visible = False
        '
        'lblDone_Verbiage
        '
        Me.lblDone_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDone_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDone_Verbiage.Location = New System.Drawing.Point(128, 104)
        Me.lblDone_Verbiage.Name = "lblDone_Verbiage"
        Me.lblDone_Verbiage.Size = New System.Drawing.Size(288, 56)
        Me.lblDone_Verbiage.TabIndex = 2
        Me.lblDone_Verbiage.Text = "The conversion process is complete.  Click the 'Next' button to continue..."
        '
        'lblDone_Title
        '
        Me.lblDone_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDone_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDone_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDone_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblDone_Title.Name = "lblDone_Title"
        Me.lblDone_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblDone_Title.TabIndex = 1
        Me.lblDone_Title.Text = " Conversion Complete"
        '
        'lblDone
        '
        Me.lblDone.BackColor = System.Drawing.Color.Red
        Me.lblDone.ForeColor = System.Drawing.Color.White
        Me.lblDone.Location = New System.Drawing.Point(0, 0)
        Me.lblDone.Name = "lblDone"
        Me.lblDone.Size = New System.Drawing.Size(52, 16)
        Me.lblDone.TabIndex = 0
        Me.lblDone.Text = "Done"
        Me.lblDone.Visible = False
        '
        'pnlProgram
        '
        Me.pnlProgram.Controls.Add(Me.lblProgram_MdYrSolvinoDetected)
        Me.pnlProgram.Controls.Add(Me.rdoProgram_MdYrSolvino)
        Me.pnlProgram.Controls.Add(Me.lblProgram_NemesisDetected)
        Me.pnlProgram.Controls.Add(Me.lblProgram_SolvinoDetected)
        Me.pnlProgram.Controls.Add(Me.rdoProgram_Nemesis)
        Me.pnlProgram.Controls.Add(Me.rdoProgram_Solvino)
        Me.pnlProgram.Controls.Add(Me.lblProgram_Verbiage)
        Me.pnlProgram.Controls.Add(Me.lblProgram)
        Me.pnlProgram.Controls.Add(Me.lblProgram_Title)
        Me.pnlProgram.Location = New System.Drawing.Point(768, 36)
        Me.pnlProgram.Name = "pnlProgram"
        Me.pnlProgram.Size = New System.Drawing.Size(112, 24)
        Me.pnlProgram.TabIndex = 53
        Me.pnlProgram.Visible = False
        '
        'lblProgram_MdYrSolvinoDetected
        '
        Me.lblProgram_MdYrSolvinoDetected.ForeColor = System.Drawing.Color.Blue
        Me.lblProgram_MdYrSolvinoDetected.Location = New System.Drawing.Point(116, 284)
        Me.lblProgram_MdYrSolvinoDetected.Name = "lblProgram_MdYrSolvinoDetected"
        Me.lblProgram_MdYrSolvinoDetected.Size = New System.Drawing.Size(360, 16)
        Me.lblProgram_MdYrSolvinoDetected.TabIndex = 10
        '
        'rdoProgram_MdYrSolvino
        '
        Me.rdoProgram_MdYrSolvino.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoProgram_MdYrSolvino.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoProgram_MdYrSolvino.Location = New System.Drawing.Point(104, 260)
        Me.rdoProgram_MdYrSolvino.Name = "rdoProgram_MdYrSolvino"
        Me.rdoProgram_MdYrSolvino.Size = New System.Drawing.Size(280, 20)
        Me.rdoProgram_MdYrSolvino.TabIndex = 9
        '
        'lblProgram_NemesisDetected
        '
        Me.lblProgram_NemesisDetected.ForeColor = System.Drawing.Color.Blue
        Me.lblProgram_NemesisDetected.Location = New System.Drawing.Point(116, 224)
        Me.lblProgram_NemesisDetected.Name = "lblProgram_NemesisDetected"
        Me.lblProgram_NemesisDetected.Size = New System.Drawing.Size(360, 16)
        Me.lblProgram_NemesisDetected.TabIndex = 6
        '
        'lblProgram_SolvinoDetected
        '
        Me.lblProgram_SolvinoDetected.ForeColor = System.Drawing.Color.Blue
        Me.lblProgram_SolvinoDetected.Location = New System.Drawing.Point(116, 168)
        Me.lblProgram_SolvinoDetected.Name = "lblProgram_SolvinoDetected"
        Me.lblProgram_SolvinoDetected.Size = New System.Drawing.Size(356, 16)
        Me.lblProgram_SolvinoDetected.TabIndex = 5
        '
        'rdoProgram_Nemesis
        '
        Me.rdoProgram_Nemesis.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoProgram_Nemesis.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoProgram_Nemesis.Location = New System.Drawing.Point(104, 200)
        Me.rdoProgram_Nemesis.Name = "rdoProgram_Nemesis"
        Me.rdoProgram_Nemesis.Size = New System.Drawing.Size(280, 20)
        Me.rdoProgram_Nemesis.TabIndex = 4
        '
        'rdoProgram_Solvino
        '
        Me.rdoProgram_Solvino.Checked = True
        Me.rdoProgram_Solvino.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoProgram_Solvino.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoProgram_Solvino.Location = New System.Drawing.Point(104, 144)
        Me.rdoProgram_Solvino.Name = "rdoProgram_Solvino"
        Me.rdoProgram_Solvino.Size = New System.Drawing.Size(280, 20)
        Me.rdoProgram_Solvino.TabIndex = 3
        Me.rdoProgram_Solvino.TabStop = True
        '
        'lblProgram_Verbiage
        '
        Me.lblProgram_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProgram_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgram_Verbiage.Location = New System.Drawing.Point(48, 72)
        Me.lblProgram_Verbiage.Name = "lblProgram_Verbiage"
        Me.lblProgram_Verbiage.Size = New System.Drawing.Size(448, 52)
        Me.lblProgram_Verbiage.TabIndex = 2
        '
        'lblProgram
        '
        Me.lblProgram.BackColor = System.Drawing.Color.Red
        Me.lblProgram.ForeColor = System.Drawing.Color.White
        Me.lblProgram.Location = New System.Drawing.Point(0, 0)
        Me.lblProgram.Name = "lblProgram"
        Me.lblProgram.Size = New System.Drawing.Size(56, 16)
        Me.lblProgram.TabIndex = 1
        Me.lblProgram.Text = "Program"
        Me.lblProgram.Visible = False
        '
        'lblProgram_Title
        '
        Me.lblProgram_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgram_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProgram_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgram_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblProgram_Title.Name = "lblProgram_Title"
        Me.lblProgram_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblProgram_Title.TabIndex = 0
        '
        'pnlOldCommonDatabase
        '
        Me.pnlOldCommonDatabase.Controls.Add(Me.pnlOldCommonDatabase_SQL)
        Me.pnlOldCommonDatabase.Controls.Add(Me.rdoOldCommonDatabase_SQL)
        Me.pnlOldCommonDatabase.Controls.Add(Me.pnlOldCommonDatabase_JET)
        Me.pnlOldCommonDatabase.Controls.Add(Me.rdoOldCommonDatabase_JET)
        Me.pnlOldCommonDatabase.Controls.Add(Me.lblOldCommonDatabase_Verbiage)
        Me.pnlOldCommonDatabase.Controls.Add(Me.lblOldCommonDatabase_Title)
        Me.pnlOldCommonDatabase.Controls.Add(Me.lblOldCommonDatabase)
        Me.pnlOldCommonDatabase.Location = New System.Drawing.Point(348, 516)
        Me.pnlOldCommonDatabase.Name = "pnlOldCommonDatabase"
        Me.pnlOldCommonDatabase.Size = New System.Drawing.Size(180, 32)
        Me.pnlOldCommonDatabase.TabIndex = 54
        Me.pnlOldCommonDatabase.Visible = False
        '
        'pnlOldCommonDatabase_SQL
        '
        Me.pnlOldCommonDatabase_SQL.Controls.Add(Me.pnlOldCommonDatabase_SQLPassword)
        Me.pnlOldCommonDatabase_SQL.Controls.Add(Me.rdoOldCommonDatabase_SQLUsePassword)
        Me.pnlOldCommonDatabase_SQL.Controls.Add(Me.rdoOldCommonDatabase_SQLUseWindows)
        Me.pnlOldCommonDatabase_SQL.Controls.Add(Me.txtOldCommonDatabase_SQLServer)
        Me.pnlOldCommonDatabase_SQL.Controls.Add(Me.lblOldCommonDatabase_SQLServer)
        Me.pnlOldCommonDatabase_SQL.Enabled = False
        Me.pnlOldCommonDatabase_SQL.Location = New System.Drawing.Point(64, 220)
        Me.pnlOldCommonDatabase_SQL.Name = "pnlOldCommonDatabase_SQL"
        Me.pnlOldCommonDatabase_SQL.Size = New System.Drawing.Size(504, 144)
        Me.pnlOldCommonDatabase_SQL.TabIndex = 17
        '
        'pnlOldCommonDatabase_SQLPassword
        '
        Me.pnlOldCommonDatabase_SQLPassword.Controls.Add(Me.txtOldCommonDatabase_SQLPassword)
        Me.pnlOldCommonDatabase_SQLPassword.Controls.Add(Me.lblOldCommonDatabase_SQLPassword)
        Me.pnlOldCommonDatabase_SQLPassword.Controls.Add(Me.txtOldCommonDatabase_SQLUserName)
        Me.pnlOldCommonDatabase_SQLPassword.Controls.Add(Me.lblOldCommonDatabase_SQLUserName)
        Me.pnlOldCommonDatabase_SQLPassword.Enabled = False
        Me.pnlOldCommonDatabase_SQLPassword.Location = New System.Drawing.Point(84, 76)
        Me.pnlOldCommonDatabase_SQLPassword.Name = "pnlOldCommonDatabase_SQLPassword"
        Me.pnlOldCommonDatabase_SQLPassword.Size = New System.Drawing.Size(372, 56)
        Me.pnlOldCommonDatabase_SQLPassword.TabIndex = 4
        '
        'txtOldCommonDatabase_SQLPassword
        '
        Me.txtOldCommonDatabase_SQLPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOldCommonDatabase_SQLPassword.Location = New System.Drawing.Point(104, 28)
        Me.txtOldCommonDatabase_SQLPassword.Name = "txtOldCommonDatabase_SQLPassword"
        Me.txtOldCommonDatabase_SQLPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtOldCommonDatabase_SQLPassword.Size = New System.Drawing.Size(260, 22)
        Me.txtOldCommonDatabase_SQLPassword.TabIndex = 3
        Me.txtOldCommonDatabase_SQLPassword.Text = ""
        '
        'lblOldCommonDatabase_SQLPassword
        '
        Me.lblOldCommonDatabase_SQLPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOldCommonDatabase_SQLPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldCommonDatabase_SQLPassword.Location = New System.Drawing.Point(22, 32)
        Me.lblOldCommonDatabase_SQLPassword.Name = "lblOldCommonDatabase_SQLPassword"
        Me.lblOldCommonDatabase_SQLPassword.Size = New System.Drawing.Size(76, 16)
        Me.lblOldCommonDatabase_SQLPassword.TabIndex = 2
        Me.lblOldCommonDatabase_SQLPassword.Text = "Password:"
        '
        'txtOldCommonDatabase_SQLUserName
        '
        Me.txtOldCommonDatabase_SQLUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOldCommonDatabase_SQLUserName.Location = New System.Drawing.Point(104, 4)
        Me.txtOldCommonDatabase_SQLUserName.Name = "txtOldCommonDatabase_SQLUserName"
        Me.txtOldCommonDatabase_SQLUserName.Size = New System.Drawing.Size(260, 22)
        Me.txtOldCommonDatabase_SQLUserName.TabIndex = 1
        Me.txtOldCommonDatabase_SQLUserName.Text = ""
        '
        'lblOldCommonDatabase_SQLUserName
        '
        Me.lblOldCommonDatabase_SQLUserName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOldCommonDatabase_SQLUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldCommonDatabase_SQLUserName.Location = New System.Drawing.Point(22, 8)
        Me.lblOldCommonDatabase_SQLUserName.Name = "lblOldCommonDatabase_SQLUserName"
        Me.lblOldCommonDatabase_SQLUserName.Size = New System.Drawing.Size(76, 16)
        Me.lblOldCommonDatabase_SQLUserName.TabIndex = 0
        Me.lblOldCommonDatabase_SQLUserName.Text = "User Name:"
        '
        'rdoOldCommonDatabase_SQLUsePassword
        '
        Me.rdoOldCommonDatabase_SQLUsePassword.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoOldCommonDatabase_SQLUsePassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoOldCommonDatabase_SQLUsePassword.Location = New System.Drawing.Point(88, 60)
        Me.rdoOldCommonDatabase_SQLUsePassword.Name = "rdoOldCommonDatabase_SQLUsePassword"
        Me.rdoOldCommonDatabase_SQLUsePassword.Size = New System.Drawing.Size(288, 16)
        Me.rdoOldCommonDatabase_SQLUsePassword.TabIndex = 3
        Me.rdoOldCommonDatabase_SQLUsePassword.Text = "Use a specific user name and password."
        '
        'rdoOldCommonDatabase_SQLUseWindows
        '
        Me.rdoOldCommonDatabase_SQLUseWindows.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoOldCommonDatabase_SQLUseWindows.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoOldCommonDatabase_SQLUseWindows.Location = New System.Drawing.Point(88, 36)
        Me.rdoOldCommonDatabase_SQLUseWindows.Name = "rdoOldCommonDatabase_SQLUseWindows"
        Me.rdoOldCommonDatabase_SQLUseWindows.Size = New System.Drawing.Size(288, 16)
        Me.rdoOldCommonDatabase_SQLUseWindows.TabIndex = 2
        Me.rdoOldCommonDatabase_SQLUseWindows.Text = "Use Windows integrated security"
        '
        'txtOldCommonDatabase_SQLServer
        '
        Me.txtOldCommonDatabase_SQLServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOldCommonDatabase_SQLServer.Location = New System.Drawing.Point(90, 6)
        Me.txtOldCommonDatabase_SQLServer.Name = "txtOldCommonDatabase_SQLServer"
        Me.txtOldCommonDatabase_SQLServer.Size = New System.Drawing.Size(360, 22)
        Me.txtOldCommonDatabase_SQLServer.TabIndex = 1
        Me.txtOldCommonDatabase_SQLServer.Text = ""
        '
        'lblOldCommonDatabase_SQLServer
        '
        Me.lblOldCommonDatabase_SQLServer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOldCommonDatabase_SQLServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldCommonDatabase_SQLServer.Location = New System.Drawing.Point(4, 8)
        Me.lblOldCommonDatabase_SQLServer.Name = "lblOldCommonDatabase_SQLServer"
        Me.lblOldCommonDatabase_SQLServer.Size = New System.Drawing.Size(84, 16)
        Me.lblOldCommonDatabase_SQLServer.TabIndex = 0
        Me.lblOldCommonDatabase_SQLServer.Text = "Server Name:"
        '
        'rdoOldCommonDatabase_SQL
        '
        Me.rdoOldCommonDatabase_SQL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoOldCommonDatabase_SQL.Location = New System.Drawing.Point(48, 204)
        Me.rdoOldCommonDatabase_SQL.Name = "rdoOldCommonDatabase_SQL"
        Me.rdoOldCommonDatabase_SQL.Size = New System.Drawing.Size(280, 16)
        Me.rdoOldCommonDatabase_SQL.TabIndex = 16
        Me.rdoOldCommonDatabase_SQL.Text = "Microsoft SQL Server ® database."
        '
        'pnlOldCommonDatabase_JET
        '
        Me.pnlOldCommonDatabase_JET.Controls.Add(Me.btnOldCommonDatabase_JETFile)
        Me.pnlOldCommonDatabase_JET.Controls.Add(Me.txtOldCommonDatabase_JETFile)
        Me.pnlOldCommonDatabase_JET.Controls.Add(Me.lblOldCommonDatabase_JETFile)
        Me.pnlOldCommonDatabase_JET.Enabled = False
        Me.pnlOldCommonDatabase_JET.Location = New System.Drawing.Point(64, 148)
        Me.pnlOldCommonDatabase_JET.Name = "pnlOldCommonDatabase_JET"
        Me.pnlOldCommonDatabase_JET.Size = New System.Drawing.Size(504, 36)
        Me.pnlOldCommonDatabase_JET.TabIndex = 15
        '
        'btnOldCommonDatabase_JETFile
        '
        Me.btnOldCommonDatabase_JETFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOldCommonDatabase_JETFile.Location = New System.Drawing.Point(456, 6)
        Me.btnOldCommonDatabase_JETFile.Name = "btnOldCommonDatabase_JETFile"
        Me.btnOldCommonDatabase_JETFile.Size = New System.Drawing.Size(20, 20)
        Me.btnOldCommonDatabase_JETFile.TabIndex = 2
        Me.btnOldCommonDatabase_JETFile.Text = "..."
        '
        'txtOldCommonDatabase_JETFile
        '
        Me.txtOldCommonDatabase_JETFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOldCommonDatabase_JETFile.Location = New System.Drawing.Point(92, 6)
        Me.txtOldCommonDatabase_JETFile.Name = "txtOldCommonDatabase_JETFile"
        Me.txtOldCommonDatabase_JETFile.Size = New System.Drawing.Size(360, 22)
        Me.txtOldCommonDatabase_JETFile.TabIndex = 1
        Me.txtOldCommonDatabase_JETFile.Text = ""
        '
        'lblOldCommonDatabase_JETFile
        '
        Me.lblOldCommonDatabase_JETFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOldCommonDatabase_JETFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldCommonDatabase_JETFile.Location = New System.Drawing.Point(4, 8)
        Me.lblOldCommonDatabase_JETFile.Name = "lblOldCommonDatabase_JETFile"
        Me.lblOldCommonDatabase_JETFile.Size = New System.Drawing.Size(68, 16)
        Me.lblOldCommonDatabase_JETFile.TabIndex = 0
        Me.lblOldCommonDatabase_JETFile.Text = "File Name:"
        '
        'rdoOldCommonDatabase_JET
        '
        Me.rdoOldCommonDatabase_JET.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoOldCommonDatabase_JET.Location = New System.Drawing.Point(48, 132)
        Me.rdoOldCommonDatabase_JET.Name = "rdoOldCommonDatabase_JET"
        Me.rdoOldCommonDatabase_JET.Size = New System.Drawing.Size(280, 16)
        Me.rdoOldCommonDatabase_JET.TabIndex = 3
        Me.rdoOldCommonDatabase_JET.Text = "Stand-alone database."
        '
        'lblOldCommonDatabase_Verbiage
        '
        Me.lblOldCommonDatabase_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOldCommonDatabase_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldCommonDatabase_Verbiage.Location = New System.Drawing.Point(40, 68)
        Me.lblOldCommonDatabase_Verbiage.Name = "lblOldCommonDatabase_Verbiage"
        Me.lblOldCommonDatabase_Verbiage.Size = New System.Drawing.Size(460, 52)
        Me.lblOldCommonDatabase_Verbiage.TabIndex = 2
        Me.lblOldCommonDatabase_Verbiage.Text = "OldCommonDatabase"
        '
        'lblOldCommonDatabase_Title
        '
        Me.lblOldCommonDatabase_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOldCommonDatabase_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblOldCommonDatabase_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOldCommonDatabase_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblOldCommonDatabase_Title.Name = "lblOldCommonDatabase_Title"
        Me.lblOldCommonDatabase_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblOldCommonDatabase_Title.TabIndex = 1
        '
        'lblOldCommonDatabase
        '
        Me.lblOldCommonDatabase.BackColor = System.Drawing.Color.Red
        Me.lblOldCommonDatabase.ForeColor = System.Drawing.Color.White
        Me.lblOldCommonDatabase.Location = New System.Drawing.Point(0, 0)
        Me.lblOldCommonDatabase.Name = "lblOldCommonDatabase"
        Me.lblOldCommonDatabase.Size = New System.Drawing.Size(128, 24)
        Me.lblOldCommonDatabase.TabIndex = 0
        Me.lblOldCommonDatabase.Text = "Old Common Database"
        Me.lblOldCommonDatabase.Visible = False
        '
        'pnlJETCopyDatabase
        '
        Me.pnlJETCopyDatabase.Controls.Add(Me.rdoJETCopyDatabase_Delete)
        Me.pnlJETCopyDatabase.Controls.Add(Me.rdoJETCopyDatabase_UseExisting)
        Me.pnlJETCopyDatabase.Controls.Add(Me.lblJETCopyDatabase_Verbiage)
        Me.pnlJETCopyDatabase.Controls.Add(Me.lblJETCopyDatabase_Title)
        Me.pnlJETCopyDatabase.Controls.Add(Me.lblJETCopyDatabase)
        Me.pnlJETCopyDatabase.Location = New System.Drawing.Point(176, 516)
        Me.pnlJETCopyDatabase.Name = "pnlJETCopyDatabase"
        Me.pnlJETCopyDatabase.Size = New System.Drawing.Size(144, 20)
        Me.pnlJETCopyDatabase.TabIndex = 55
        Me.pnlJETCopyDatabase.Visible = False
        '
        'rdoJETCopyDatabase_Delete
        '
        Me.rdoJETCopyDatabase_Delete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoJETCopyDatabase_Delete.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoJETCopyDatabase_Delete.Location = New System.Drawing.Point(64, 196)
        Me.rdoJETCopyDatabase_Delete.Name = "rdoJETCopyDatabase_Delete"
        Me.rdoJETCopyDatabase_Delete.Size = New System.Drawing.Size(432, 20)
        Me.rdoJETCopyDatabase_Delete.TabIndex = 9
        Me.rdoJETCopyDatabase_Delete.Text = "Delete the existing database and create a new one."
        '
        'rdoJETCopyDatabase_UseExisting
        '
        Me.rdoJETCopyDatabase_UseExisting.Checked = True
        Me.rdoJETCopyDatabase_UseExisting.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoJETCopyDatabase_UseExisting.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoJETCopyDatabase_UseExisting.Location = New System.Drawing.Point(64, 168)
        Me.rdoJETCopyDatabase_UseExisting.Name = "rdoJETCopyDatabase_UseExisting"
        Me.rdoJETCopyDatabase_UseExisting.Size = New System.Drawing.Size(432, 20)
        Me.rdoJETCopyDatabase_UseExisting.TabIndex = 8
        Me.rdoJETCopyDatabase_UseExisting.TabStop = True
        Me.rdoJETCopyDatabase_UseExisting.Text = "Use the existing common database."
        '
        'lblJETCopyDatabase_Verbiage
        '
        Me.lblJETCopyDatabase_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJETCopyDatabase_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJETCopyDatabase_Verbiage.Location = New System.Drawing.Point(64, 96)
        Me.lblJETCopyDatabase_Verbiage.Name = "lblJETCopyDatabase_Verbiage"
        Me.lblJETCopyDatabase_Verbiage.Size = New System.Drawing.Size(432, 52)
        Me.lblJETCopyDatabase_Verbiage.TabIndex = 2
        '
        'lblJETCopyDatabase_Title
        '
        Me.lblJETCopyDatabase_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblJETCopyDatabase_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJETCopyDatabase_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJETCopyDatabase_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblJETCopyDatabase_Title.Name = "lblJETCopyDatabase_Title"
        Me.lblJETCopyDatabase_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblJETCopyDatabase_Title.TabIndex = 1
        Me.lblJETCopyDatabase_Title.Text = " Transfer the Common Data"
        '
        'lblJETCopyDatabase
        '
        Me.lblJETCopyDatabase.BackColor = System.Drawing.Color.Red
        Me.lblJETCopyDatabase.ForeColor = System.Drawing.Color.White
        Me.lblJETCopyDatabase.Location = New System.Drawing.Point(0, 0)
        Me.lblJETCopyDatabase.Name = "lblJETCopyDatabase"
        Me.lblJETCopyDatabase.Size = New System.Drawing.Size(128, 16)
        Me.lblJETCopyDatabase.TabIndex = 0
        Me.lblJETCopyDatabase.Text = "JET Copy Database"
        Me.lblJETCopyDatabase.Visible = False
        '
        'picSolvino
        '
        Me.picSolvino.Image = CType(resources.GetObject("picSolvino.Image"), System.Drawing.Image)
        Me.picSolvino.Location = New System.Drawing.Point(16, 444)
        Me.picSolvino.Name = "picSolvino"
        Me.picSolvino.Size = New System.Drawing.Size(112, 48)
        Me.picSolvino.TabIndex = 56
        Me.picSolvino.TabStop = False
        '
        'picNemesis
        '
        Me.picNemesis.Image = CType(resources.GetObject("picNemesis.Image"), System.Drawing.Image)
        Me.picNemesis.Location = New System.Drawing.Point(16, 508)
        Me.picNemesis.Name = "picNemesis"
        Me.picNemesis.Size = New System.Drawing.Size(112, 60)
        Me.picNemesis.TabIndex = 57
        Me.picNemesis.TabStop = False
        '
        'pnlSQLCopyDatabase
        '
        Me.pnlSQLCopyDatabase.Controls.Add(Me.rdoSQLCopyDatabase_Delete)
        Me.pnlSQLCopyDatabase.Controls.Add(Me.rdoSQLCopyDatabase_UseExisting)
        Me.pnlSQLCopyDatabase.Controls.Add(Me.lblSQLCopyDatabase_Verbiage)
        Me.pnlSQLCopyDatabase.Controls.Add(Me.lblSQLCopyDatabase_Title)
        Me.pnlSQLCopyDatabase.Controls.Add(Me.lblSQLCopyDatabase)
        Me.pnlSQLCopyDatabase.Location = New System.Drawing.Point(524, 444)
        Me.pnlSQLCopyDatabase.Name = "pnlSQLCopyDatabase"
        Me.pnlSQLCopyDatabase.Size = New System.Drawing.Size(156, 24)
        Me.pnlSQLCopyDatabase.TabIndex = 58
        Me.pnlSQLCopyDatabase.Visible = False
        '
        'rdoSQLCopyDatabase_Delete
        '
        Me.rdoSQLCopyDatabase_Delete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSQLCopyDatabase_Delete.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoSQLCopyDatabase_Delete.Location = New System.Drawing.Point(64, 196)
        Me.rdoSQLCopyDatabase_Delete.Name = "rdoSQLCopyDatabase_Delete"
        Me.rdoSQLCopyDatabase_Delete.Size = New System.Drawing.Size(432, 20)
        Me.rdoSQLCopyDatabase_Delete.TabIndex = 9
        Me.rdoSQLCopyDatabase_Delete.Text = "Delete the existing database and create a new one."
        '
        'rdoSQLCopyDatabase_UseExisting
        '
        Me.rdoSQLCopyDatabase_UseExisting.Checked = True
        Me.rdoSQLCopyDatabase_UseExisting.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSQLCopyDatabase_UseExisting.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoSQLCopyDatabase_UseExisting.Location = New System.Drawing.Point(64, 168)
        Me.rdoSQLCopyDatabase_UseExisting.Name = "rdoSQLCopyDatabase_UseExisting"
        Me.rdoSQLCopyDatabase_UseExisting.Size = New System.Drawing.Size(432, 20)
        Me.rdoSQLCopyDatabase_UseExisting.TabIndex = 8
        Me.rdoSQLCopyDatabase_UseExisting.TabStop = True
        Me.rdoSQLCopyDatabase_UseExisting.Text = "Use the existing common database."
        '
        'lblSQLCopyDatabase_Verbiage
        '
        Me.lblSQLCopyDatabase_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQLCopyDatabase_Verbiage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQLCopyDatabase_Verbiage.Location = New System.Drawing.Point(64, 96)
        Me.lblSQLCopyDatabase_Verbiage.Name = "lblSQLCopyDatabase_Verbiage"
        Me.lblSQLCopyDatabase_Verbiage.Size = New System.Drawing.Size(432, 52)
        Me.lblSQLCopyDatabase_Verbiage.TabIndex = 2
        '
        'lblSQLCopyDatabase_Title
        '
        Me.lblSQLCopyDatabase_Title.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSQLCopyDatabase_Title.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQLCopyDatabase_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQLCopyDatabase_Title.Location = New System.Drawing.Point(16, 16)
        Me.lblSQLCopyDatabase_Title.Name = "lblSQLCopyDatabase_Title"
        Me.lblSQLCopyDatabase_Title.Size = New System.Drawing.Size(528, 36)
        Me.lblSQLCopyDatabase_Title.TabIndex = 1
        Me.lblSQLCopyDatabase_Title.Text = " Transfer the Common Data"
        '
        'lblSQLCopyDatabase
        '
        Me.lblSQLCopyDatabase.BackColor = System.Drawing.Color.Red
        Me.lblSQLCopyDatabase.ForeColor = System.Drawing.Color.White
        Me.lblSQLCopyDatabase.Location = New System.Drawing.Point(0, 0)
        Me.lblSQLCopyDatabase.Name = "lblSQLCopyDatabase"
        Me.lblSQLCopyDatabase.Size = New System.Drawing.Size(128, 16)
        Me.lblSQLCopyDatabase.TabIndex = 0
        Me.lblSQLCopyDatabase.Text = "JET Copy Database"
        Me.lblSQLCopyDatabase.Visible = False
        '
        'picMdyrSolvino
        '
        Me.picMdyrSolvino.Image = CType(resources.GetObject("picMdyrSolvino.Image"), System.Drawing.Image)
        Me.picMdyrSolvino.Location = New System.Drawing.Point(16, 580)
        Me.picMdyrSolvino.Name = "picMdyrSolvino"
        Me.picMdyrSolvino.Size = New System.Drawing.Size(112, 32)
        Me.picMdyrSolvino.TabIndex = 59
        Me.picMdyrSolvino.TabStop = False
        '
        'frmWizard
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(898, 640)
        Me.Controls.Add(Me.picMdyrSolvino)
        Me.Controls.Add(Me.pnlSQLCopyDatabase)
        Me.Controls.Add(Me.picNemesis)
        Me.Controls.Add(Me.picSolvino)
        Me.Controls.Add(Me.pnlJETCopyDatabase)
        Me.Controls.Add(Me.pnlOldCommonDatabase)
        Me.Controls.Add(Me.pnlProgram)
        Me.Controls.Add(Me.pnlDone)
        Me.Controls.Add(Me.pnlSQLCoSetup)
        Me.Controls.Add(Me.pnlSQLMakeDatabase)
        Me.Controls.Add(Me.pnlCoConvert)
        Me.Controls.Add(Me.pnlJETCoSetup)
        Me.Controls.Add(Me.pnlSQLPassword)
        Me.Controls.Add(Me.pnlSQLServer)
        Me.Controls.Add(Me.pnlCoList)
        Me.Controls.Add(Me.pnlJETMakeDatabase)
        Me.Controls.Add(Me.pnlJETCommonFolder)
        Me.Controls.Add(Me.pnlProvider)
        Me.Controls.Add(Me.pnlOldCommonFolder)
        Me.Controls.Add(Me.pnlArchive)
        Me.Controls.Add(Me.pnlInactive)
        Me.Controls.Add(Me.pnlCoNotes)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.pnlWelcome)
        Me.Controls.Add(Me.picStart)
        Me.Controls.Add(Me.pnlEmNotes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmWizard"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Data Transfer Wizard"
        Me.pnlWelcome.ResumeLayout(False)
        Me.pnlCoNotes.ResumeLayout(False)
        Me.pnlEmNotes.ResumeLayout(False)
        Me.pnlInactive.ResumeLayout(False)
        Me.pnlArchive.ResumeLayout(False)
        Me.pnlOldCommonFolder.ResumeLayout(False)
        Me.pnlProvider.ResumeLayout(False)
        Me.pnlJETCommonFolder.ResumeLayout(False)
        Me.pnlJETMakeDatabase.ResumeLayout(False)
        Me.pnlJETMakeDatabase_Progress.ResumeLayout(False)
        Me.pnlCoList.ResumeLayout(False)
        Me.grpCoListAlt.ResumeLayout(False)
        Me.pnlSQLServer.ResumeLayout(False)
        Me.pnlSQLPassword.ResumeLayout(False)
        Me.pnlJETCoSetup.ResumeLayout(False)
        Me.pnlCoConvert.ResumeLayout(False)
        Me.pnlSQLMakeDatabase.ResumeLayout(False)
        Me.pnlSQLCoSetup.ResumeLayout(False)
        Me.pnlDone.ResumeLayout(False)
        Me.pnlProgram.ResumeLayout(False)
        Me.pnlOldCommonDatabase.ResumeLayout(False)
        Me.pnlOldCommonDatabase_SQL.ResumeLayout(False)
        Me.pnlOldCommonDatabase_SQLPassword.ResumeLayout(False)
        Me.pnlOldCommonDatabase_JET.ResumeLayout(False)
        Me.pnlJETCopyDatabase.ResumeLayout(False)
        Me.pnlSQLCopyDatabase.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
