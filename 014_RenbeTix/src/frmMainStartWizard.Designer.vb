<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainStartWizard
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents pic As System.Windows.Forms.PictureBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents pnlProvider As System.Windows.Forms.Panel
    Friend WithEvents lblProvider_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblProvider_Heading As System.Windows.Forms.Label
    Friend WithEvents rdoProvider_Jet As System.Windows.Forms.RadioButton
    Friend WithEvents rdoProvider_SQL As System.Windows.Forms.RadioButton
    Friend WithEvents lnkProvider As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCommonFolder_Heading As System.Windows.Forms.Label
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents lblProvider_Info As System.Windows.Forms.Label
    Friend WithEvents lblCommonFolder_Info As System.Windows.Forms.Label
    Friend WithEvents lnkCommonFolder As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCommonFolder_ As System.Windows.Forms.Label
    Friend WithEvents lblSQL_ServerHeading As System.Windows.Forms.Label
    Friend WithEvents pnlSQLServer As System.Windows.Forms.Panel
    Friend WithEvents lblSQLServer_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblSQLServer_Name As System.Windows.Forms.Label
    Friend WithEvents cboSQLServer As System.Windows.Forms.ComboBox
    Friend WithEvents lblJETCommonFolder_Verbiage As System.Windows.Forms.Label
    Friend WithEvents pnlJETCommonFolder As System.Windows.Forms.Panel
    Friend WithEvents txtJETCommonFolder As System.Windows.Forms.TextBox
    Friend WithEvents lblID_Provider As System.Windows.Forms.Label
    Friend WithEvents lblID_SQLServer As System.Windows.Forms.Label
    Friend WithEvents lblID_JETCommonFolder As System.Windows.Forms.Label
    Friend WithEvents pnlJETMakeDatabase As System.Windows.Forms.Panel
    Friend WithEvents lblID_JETMakeDatabase As System.Windows.Forms.Label
    Friend WithEvents lblJETMakeDatabase_Heading As System.Windows.Forms.Label
    Friend WithEvents lblJETMakeDatabase_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblJETMakeDatabase_ClickNext As System.Windows.Forms.Label
    Friend WithEvents rdoJETMakeDatabase_UseExisting As System.Windows.Forms.RadioButton
    Friend WithEvents rdoJETMakeDatabase_Delete As System.Windows.Forms.RadioButton
    Friend WithEvents prgJETMakeDatabase As System.Windows.Forms.ProgressBar
    Friend WithEvents pnlSQLPassword As System.Windows.Forms.Panel
    Friend WithEvents lblID_SQLPassword As System.Windows.Forms.Label
    Friend WithEvents lblSQLPassword_Heading As System.Windows.Forms.Label
    Friend WithEvents lblSQLPassword_UserName As System.Windows.Forms.Label
    Friend WithEvents lblSQLPassword_Password As System.Windows.Forms.Label
    Friend WithEvents txtSQLPassword_UserName As System.Windows.Forms.TextBox
    Friend WithEvents txtSQLPassword_Password As System.Windows.Forms.TextBox
    Friend WithEvents rdoSQLPassword_User As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSQLPassword_Windows As System.Windows.Forms.RadioButton
    Friend WithEvents pnlSQLMakeDatabase As System.Windows.Forms.Panel
    Friend WithEvents lblSQLMakeDatabase_ClickNext As System.Windows.Forms.Label
    Friend WithEvents lblSQLMakeDatabase_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblSQLMakeDatabase_Heading As System.Windows.Forms.Label
    Friend WithEvents lblID_SQLMakeDatabase As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMainStartWizard))
        Me.pic = New System.Windows.Forms.PictureBox
        Me.pnlSQLServer = New System.Windows.Forms.Panel
        Me.lblID_SQLServer = New System.Windows.Forms.Label
        Me.lblSQLServer_Verbiage = New System.Windows.Forms.Label
        Me.lblSQLServer_Name = New System.Windows.Forms.Label
        Me.cboSQLServer = New System.Windows.Forms.ComboBox
        Me.lblSQL_ServerHeading = New System.Windows.Forms.Label
        Me.pnlJETCommonFolder = New System.Windows.Forms.Panel
        Me.lblID_JETCommonFolder = New System.Windows.Forms.Label
        Me.txtJETCommonFolder = New System.Windows.Forms.TextBox
        Me.lblCommonFolder_ = New System.Windows.Forms.Label
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.lblCommonFolder_Info = New System.Windows.Forms.Label
        Me.lnkCommonFolder = New System.Windows.Forms.LinkLabel
        Me.lblJETCommonFolder_Verbiage = New System.Windows.Forms.Label
        Me.lblCommonFolder_Heading = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.pnlProvider = New System.Windows.Forms.Panel
        Me.lblID_Provider = New System.Windows.Forms.Label
        Me.lblProvider_Info = New System.Windows.Forms.Label
        Me.lnkProvider = New System.Windows.Forms.LinkLabel
        Me.lblProvider_Verbiage = New System.Windows.Forms.Label
        Me.rdoProvider_Jet = New System.Windows.Forms.RadioButton
        Me.rdoProvider_SQL = New System.Windows.Forms.RadioButton
        Me.lblProvider_Heading = New System.Windows.Forms.Label
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.pnlJETMakeDatabase = New System.Windows.Forms.Panel
        Me.rdoJETMakeDatabase_Delete = New System.Windows.Forms.RadioButton
        Me.rdoJETMakeDatabase_UseExisting = New System.Windows.Forms.RadioButton
        Me.lblJETMakeDatabase_ClickNext = New System.Windows.Forms.Label
        Me.lblJETMakeDatabase_Verbiage = New System.Windows.Forms.Label
        Me.lblID_JETMakeDatabase = New System.Windows.Forms.Label
        Me.lblJETMakeDatabase_Heading = New System.Windows.Forms.Label
        Me.prgJETMakeDatabase = New System.Windows.Forms.ProgressBar
        Me.pnlSQLPassword = New System.Windows.Forms.Panel
        Me.rdoSQLPassword_User = New System.Windows.Forms.RadioButton
        Me.rdoSQLPassword_Windows = New System.Windows.Forms.RadioButton
        Me.lblID_SQLPassword = New System.Windows.Forms.Label
        Me.txtSQLPassword_Password = New System.Windows.Forms.TextBox
        Me.txtSQLPassword_UserName = New System.Windows.Forms.TextBox
        Me.lblSQLPassword_Password = New System.Windows.Forms.Label
        Me.lblSQLPassword_UserName = New System.Windows.Forms.Label
        Me.lblSQLPassword_Heading = New System.Windows.Forms.Label
        Me.pnlSQLMakeDatabase = New System.Windows.Forms.Panel
        Me.lblID_SQLMakeDatabase = New System.Windows.Forms.Label
        Me.lblSQLMakeDatabase_ClickNext = New System.Windows.Forms.Label
        Me.lblSQLMakeDatabase_Verbiage = New System.Windows.Forms.Label
        Me.lblSQLMakeDatabase_Heading = New System.Windows.Forms.Label
        Me.pnlSQLServer.SuspendLayout()
        Me.pnlJETCommonFolder.SuspendLayout()
        Me.pnlProvider.SuspendLayout()
        Me.pnlJETMakeDatabase.SuspendLayout()
        Me.pnlSQLPassword.SuspendLayout()
        Me.pnlSQLMakeDatabase.SuspendLayout()
        Me.SuspendLayout()
        '
        'pic
        '
        Me.pic.BackColor = System.Drawing.Color.LightBlue
        Me.pic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pic.Image = CType(resources.GetObject("pic.Image"), System.Drawing.Image)
        Me.pic.Location = New System.Drawing.Point(16, 16)
        Me.pic.Name = "pic"
        Me.pic.Size = New System.Drawing.Size(492, 68)
        Me.pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pic.TabIndex = 12
        Me.pic.TabStop = False
        '
        'pnlSQLServer
        '
        Me.pnlSQLServer.Controls.Add(Me.lblID_SQLServer)
        Me.pnlSQLServer.Controls.Add(Me.lblSQLServer_Verbiage)
        Me.pnlSQLServer.Controls.Add(Me.lblSQLServer_Name)
        Me.pnlSQLServer.Controls.Add(Me.cboSQLServer)
        Me.pnlSQLServer.Controls.Add(Me.lblSQL_ServerHeading)
        Me.pnlSQLServer.Location = New System.Drawing.Point(604, 208)
        Me.pnlSQLServer.Name = "pnlSQLServer"
        Me.pnlSQLServer.Size = New System.Drawing.Size(84, 20)
        Me.pnlSQLServer.TabIndex = 21
        Me.pnlSQLServer.Visible = False
        '
        'lblID_SQLServer
        '
        Me.lblID_SQLServer.BackColor = System.Drawing.Color.Red
        Me.lblID_SQLServer.ForeColor = System.Drawing.Color.White
        Me.lblID_SQLServer.Location = New System.Drawing.Point(0, 0)
        Me.lblID_SQLServer.Name = "lblID_SQLServer"
        Me.lblID_SQLServer.Size = New System.Drawing.Size(66, 16)
        Me.lblID_SQLServer.TabIndex = 13
        Me.lblID_SQLServer.Text = "SQLServer"
        Me.lblID_SQLServer.Visible = False
        '
        'lblSQLServer_Verbiage
        '
        Me.lblSQLServer_Verbiage.Location = New System.Drawing.Point(12, 48)
        Me.lblSQLServer_Verbiage.Name = "lblSQLServer_Verbiage"
        Me.lblSQLServer_Verbiage.Size = New System.Drawing.Size(464, 44)
        Me.lblSQLServer_Verbiage.TabIndex = 11
        '
        'lblSQLServer_Name
        '
        Me.lblSQLServer_Name.Location = New System.Drawing.Point(16, 100)
        Me.lblSQLServer_Name.Name = "lblSQLServer_Name"
        Me.lblSQLServer_Name.Size = New System.Drawing.Size(100, 16)
        Me.lblSQLServer_Name.TabIndex = 10
        Me.lblSQLServer_Name.Text = "SQL Server Name:"
        '
        'cboSQLServer
        '
        Me.cboSQLServer.Location = New System.Drawing.Point(124, 96)
        Me.cboSQLServer.Name = "cboSQLServer"
        Me.cboSQLServer.Size = New System.Drawing.Size(356, 21)
        Me.cboSQLServer.TabIndex = 9
        '
        'lblSQL_ServerHeading
        '
        Me.lblSQL_ServerHeading.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQL_ServerHeading.Location = New System.Drawing.Point(8, 12)
        Me.lblSQL_ServerHeading.Name = "lblSQL_ServerHeading"
        Me.lblSQL_ServerHeading.Size = New System.Drawing.Size(472, 28)
        Me.lblSQL_ServerHeading.TabIndex = 8
        Me.lblSQL_ServerHeading.Text = "SQL Server"
        '
        'pnlJETCommonFolder
        '
        Me.pnlJETCommonFolder.Controls.Add(Me.lblID_JETCommonFolder)
        Me.pnlJETCommonFolder.Controls.Add(Me.txtJETCommonFolder)
        Me.pnlJETCommonFolder.Controls.Add(Me.lblCommonFolder_)
        Me.pnlJETCommonFolder.Controls.Add(Me.btnBrowse)
        Me.pnlJETCommonFolder.Controls.Add(Me.lblCommonFolder_Info)
        Me.pnlJETCommonFolder.Controls.Add(Me.lnkCommonFolder)
        Me.pnlJETCommonFolder.Controls.Add(Me.lblJETCommonFolder_Verbiage)
        Me.pnlJETCommonFolder.Controls.Add(Me.lblCommonFolder_Heading)
        Me.pnlJETCommonFolder.Location = New System.Drawing.Point(608, 76)
        Me.pnlJETCommonFolder.Name = "pnlJETCommonFolder"
        Me.pnlJETCommonFolder.Size = New System.Drawing.Size(124, 24)
        Me.pnlJETCommonFolder.TabIndex = 20
        Me.pnlJETCommonFolder.Visible = False
        '
        'lblID_JETCommonFolder
        '
        Me.lblID_JETCommonFolder.BackColor = System.Drawing.Color.Red
        Me.lblID_JETCommonFolder.ForeColor = System.Drawing.Color.White
        Me.lblID_JETCommonFolder.Location = New System.Drawing.Point(1, 0)
        Me.lblID_JETCommonFolder.Name = "lblID_JETCommonFolder"
        Me.lblID_JETCommonFolder.Size = New System.Drawing.Size(99, 16)
        Me.lblID_JETCommonFolder.TabIndex = 19
        Me.lblID_JETCommonFolder.Text = "JETCommonFolder"
        Me.lblID_JETCommonFolder.Visible = False
        '
        'txtJETCommonFolder
        '
        Me.txtJETCommonFolder.Location = New System.Drawing.Point(152, 164)
        Me.txtJETCommonFolder.Name = "txtJETCommonFolder"
        Me.txtJETCommonFolder.Size = New System.Drawing.Size(312, 20)
        Me.txtJETCommonFolder.TabIndex = 18
        Me.txtJETCommonFolder.Text = ""
        '
        'lblCommonFolder_
        '
        Me.lblCommonFolder_.Location = New System.Drawing.Point(16, 168)
        Me.lblCommonFolder_.Name = "lblCommonFolder_"
        Me.lblCommonFolder_.Size = New System.Drawing.Size(132, 16)
        Me.lblCommonFolder_.TabIndex = 17
        Me.lblCommonFolder_.Text = "Folder for Common Data:"
        '
        'btnBrowse
        '
        Me.btnBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBrowse.Location = New System.Drawing.Point(468, 164)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(23, 20)
        Me.btnBrowse.TabIndex = 16
        Me.btnBrowse.Text = "..."
        '
        'lblCommonFolder_Info
        '
        Me.lblCommonFolder_Info.Location = New System.Drawing.Point(16, 144)
        Me.lblCommonFolder_Info.Name = "lblCommonFolder_Info"
        Me.lblCommonFolder_Info.Size = New System.Drawing.Size(112, 16)
        Me.lblCommonFolder_Info.TabIndex = 13
        Me.lblCommonFolder_Info.Text = "For more information:"
        '
        'lnkCommonFolder
        '
        Me.lnkCommonFolder.Location = New System.Drawing.Point(132, 144)
        Me.lnkCommonFolder.Name = "lnkCommonFolder"
        Me.lnkCommonFolder.Size = New System.Drawing.Size(60, 16)
        Me.lnkCommonFolder.TabIndex = 12
        Me.lnkCommonFolder.TabStop = True
        Me.lnkCommonFolder.Text = "Click Here"
        '
        'lblJETCommonFolder_Verbiage
        '
        Me.lblJETCommonFolder_Verbiage.Location = New System.Drawing.Point(16, 40)
        Me.lblJETCommonFolder_Verbiage.Name = "lblJETCommonFolder_Verbiage"
        Me.lblJETCommonFolder_Verbiage.Size = New System.Drawing.Size(460, 100)
        Me.lblJETCommonFolder_Verbiage.TabIndex = 10
        '
        'lblCommonFolder_Heading
        '
        Me.lblCommonFolder_Heading.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommonFolder_Heading.Location = New System.Drawing.Point(12, 8)
        Me.lblCommonFolder_Heading.Name = "lblCommonFolder_Heading"
        Me.lblCommonFolder_Heading.Size = New System.Drawing.Size(464, 28)
        Me.lblCommonFolder_Heading.TabIndex = 7
        Me.lblCommonFolder_Heading.Text = "Folder for Common Data"
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(204, 308)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 19
        Me.btnClose.Text = "&Close"
        '
        'pnlProvider
        '
        Me.pnlProvider.Controls.Add(Me.lblID_Provider)
        Me.pnlProvider.Controls.Add(Me.lblProvider_Info)
        Me.pnlProvider.Controls.Add(Me.lnkProvider)
        Me.pnlProvider.Controls.Add(Me.lblProvider_Verbiage)
        Me.pnlProvider.Controls.Add(Me.rdoProvider_Jet)
        Me.pnlProvider.Controls.Add(Me.rdoProvider_SQL)
        Me.pnlProvider.Controls.Add(Me.lblProvider_Heading)
        Me.pnlProvider.Location = New System.Drawing.Point(600, 40)
        Me.pnlProvider.Name = "pnlProvider"
        Me.pnlProvider.Size = New System.Drawing.Size(84, 24)
        Me.pnlProvider.TabIndex = 18
        Me.pnlProvider.Visible = False
        '
        'lblID_Provider
        '
        Me.lblID_Provider.BackColor = System.Drawing.Color.Red
        Me.lblID_Provider.ForeColor = System.Drawing.Color.White
        Me.lblID_Provider.Location = New System.Drawing.Point(0, 0)
        Me.lblID_Provider.Name = "lblID_Provider"
        Me.lblID_Provider.Size = New System.Drawing.Size(52, 16)
        Me.lblID_Provider.TabIndex = 12
        Me.lblID_Provider.Text = "Provider"
        Me.lblID_Provider.Visible = False
        '
        'lblProvider_Info
        '
        Me.lblProvider_Info.Location = New System.Drawing.Point(16, 104)
        Me.lblProvider_Info.Name = "lblProvider_Info"
        Me.lblProvider_Info.Size = New System.Drawing.Size(112, 16)
        Me.lblProvider_Info.TabIndex = 11
        Me.lblProvider_Info.Text = "For more information:"
        '
        'lnkProvider
        '
        Me.lnkProvider.Location = New System.Drawing.Point(132, 104)
        Me.lnkProvider.Name = "lnkProvider"
        Me.lnkProvider.Size = New System.Drawing.Size(60, 16)
        Me.lnkProvider.TabIndex = 10
        Me.lnkProvider.TabStop = True
        Me.lnkProvider.Text = "Click Here"
        '
        'lblProvider_Verbiage
        '
        Me.lblProvider_Verbiage.Location = New System.Drawing.Point(16, 40)
        Me.lblProvider_Verbiage.Name = "lblProvider_Verbiage"
        Me.lblProvider_Verbiage.Size = New System.Drawing.Size(472, 60)
        Me.lblProvider_Verbiage.TabIndex = 9
        '
        'rdoProvider_Jet
        '
        Me.rdoProvider_Jet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoProvider_Jet.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoProvider_Jet.Location = New System.Drawing.Point(16, 144)
        Me.rdoProvider_Jet.Name = "rdoProvider_Jet"
        Me.rdoProvider_Jet.Size = New System.Drawing.Size(264, 16)
        Me.rdoProvider_Jet.TabIndex = 7
        Me.rdoProvider_Jet.Text = "Use a stand-alone database"
        '
        'rdoProvider_SQL
        '
        Me.rdoProvider_SQL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoProvider_SQL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rdoProvider_SQL.Location = New System.Drawing.Point(16, 168)
        Me.rdoProvider_SQL.Name = "rdoProvider_SQL"
        Me.rdoProvider_SQL.Size = New System.Drawing.Size(264, 16)
        Me.rdoProvider_SQL.TabIndex = 8
        Me.rdoProvider_SQL.Text = "Use Microsoft SQL Server ®"
        '
        'lblProvider_Heading
        '
        Me.lblProvider_Heading.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProvider_Heading.Location = New System.Drawing.Point(12, 8)
        Me.lblProvider_Heading.Name = "lblProvider_Heading"
        Me.lblProvider_Heading.Size = New System.Drawing.Size(476, 28)
        Me.lblProvider_Heading.TabIndex = 6
        Me.lblProvider_Heading.Text = "Database Option"
        '
        'btnNext
        '
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNext.Location = New System.Drawing.Point(412, 308)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(96, 24)
        Me.btnNext.TabIndex = 17
        Me.btnNext.Text = "&Next"
        '
        'btnPrevious
        '
        Me.btnPrevious.Enabled = False
        Me.btnPrevious.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrevious.Location = New System.Drawing.Point(308, 308)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(96, 24)
        Me.btnPrevious.TabIndex = 16
        Me.btnPrevious.Text = "&Previous"
        '
        'pnlJETMakeDatabase
        '
        Me.pnlJETMakeDatabase.Controls.Add(Me.rdoJETMakeDatabase_Delete)
        Me.pnlJETMakeDatabase.Controls.Add(Me.rdoJETMakeDatabase_UseExisting)
        Me.pnlJETMakeDatabase.Controls.Add(Me.lblJETMakeDatabase_ClickNext)
        Me.pnlJETMakeDatabase.Controls.Add(Me.lblJETMakeDatabase_Verbiage)
        Me.pnlJETMakeDatabase.Controls.Add(Me.lblID_JETMakeDatabase)
        Me.pnlJETMakeDatabase.Controls.Add(Me.lblJETMakeDatabase_Heading)
        Me.pnlJETMakeDatabase.Controls.Add(Me.prgJETMakeDatabase)
        Me.pnlJETMakeDatabase.Location = New System.Drawing.Point(28, 100)
        Me.pnlJETMakeDatabase.Name = "pnlJETMakeDatabase"
        Me.pnlJETMakeDatabase.Size = New System.Drawing.Size(496, 200)
        Me.pnlJETMakeDatabase.TabIndex = 22
        Me.pnlJETMakeDatabase.Visible = False
        '
        'rdoJETMakeDatabase_Delete
        '
        Me.rdoJETMakeDatabase_Delete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoJETMakeDatabase_Delete.Location = New System.Drawing.Point(52, 128)
        Me.rdoJETMakeDatabase_Delete.Name = "rdoJETMakeDatabase_Delete"
        Me.rdoJETMakeDatabase_Delete.Size = New System.Drawing.Size(388, 16)
        Me.rdoJETMakeDatabase_Delete.TabIndex = 19
        Me.rdoJETMakeDatabase_Delete.Text = "Delete the existing database and create a new one."
        Me.rdoJETMakeDatabase_Delete.Visible = False
        '
        'rdoJETMakeDatabase_UseExisting
        '
        Me.rdoJETMakeDatabase_UseExisting.Checked = True
        Me.rdoJETMakeDatabase_UseExisting.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoJETMakeDatabase_UseExisting.Location = New System.Drawing.Point(52, 108)
        Me.rdoJETMakeDatabase_UseExisting.Name = "rdoJETMakeDatabase_UseExisting"
        Me.rdoJETMakeDatabase_UseExisting.Size = New System.Drawing.Size(388, 16)
        Me.rdoJETMakeDatabase_UseExisting.TabIndex = 18
        Me.rdoJETMakeDatabase_UseExisting.TabStop = True
        Me.rdoJETMakeDatabase_UseExisting.Text = "Use the existing common database."
        Me.rdoJETMakeDatabase_UseExisting.Visible = False
        '
        'lblJETMakeDatabase_ClickNext
        '
        Me.lblJETMakeDatabase_ClickNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJETMakeDatabase_ClickNext.Location = New System.Drawing.Point(264, 156)
        Me.lblJETMakeDatabase_ClickNext.Name = "lblJETMakeDatabase_ClickNext"
        Me.lblJETMakeDatabase_ClickNext.Size = New System.Drawing.Size(188, 16)
        Me.lblJETMakeDatabase_ClickNext.TabIndex = 17
        Me.lblJETMakeDatabase_ClickNext.Text = "Click the finish button to continue."
        Me.lblJETMakeDatabase_ClickNext.Visible = False
        '
        'lblJETMakeDatabase_Verbiage
        '
        Me.lblJETMakeDatabase_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJETMakeDatabase_Verbiage.Location = New System.Drawing.Point(52, 52)
        Me.lblJETMakeDatabase_Verbiage.Name = "lblJETMakeDatabase_Verbiage"
        Me.lblJETMakeDatabase_Verbiage.Size = New System.Drawing.Size(392, 40)
        Me.lblJETMakeDatabase_Verbiage.TabIndex = 16
        '
        'lblID_JETMakeDatabase
        '
        Me.lblID_JETMakeDatabase.BackColor = System.Drawing.Color.Red
        Me.lblID_JETMakeDatabase.ForeColor = System.Drawing.Color.White
        Me.lblID_JETMakeDatabase.Location = New System.Drawing.Point(0, 0)
        Me.lblID_JETMakeDatabase.Name = "lblID_JETMakeDatabase"
        Me.lblID_JETMakeDatabase.Size = New System.Drawing.Size(124, 16)
        Me.lblID_JETMakeDatabase.TabIndex = 14
        Me.lblID_JETMakeDatabase.Text = "JETMakeDatabase"
        Me.lblID_JETMakeDatabase.Visible = False
        '
        'lblJETMakeDatabase_Heading
        '
        Me.lblJETMakeDatabase_Heading.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJETMakeDatabase_Heading.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJETMakeDatabase_Heading.Location = New System.Drawing.Point(12, 8)
        Me.lblJETMakeDatabase_Heading.Name = "lblJETMakeDatabase_Heading"
        Me.lblJETMakeDatabase_Heading.Size = New System.Drawing.Size(476, 28)
        Me.lblJETMakeDatabase_Heading.TabIndex = 15
        Me.lblJETMakeDatabase_Heading.Text = "Creating the Common Database"
        '
        'prgJETMakeDatabase
        '
        Me.prgJETMakeDatabase.Location = New System.Drawing.Point(52, 176)
        Me.prgJETMakeDatabase.Name = "prgJETMakeDatabase"
        Me.prgJETMakeDatabase.Size = New System.Drawing.Size(388, 16)
        Me.prgJETMakeDatabase.TabIndex = 10
        Me.prgJETMakeDatabase.Visible = False
        '
        'pnlSQLPassword
        '
        Me.pnlSQLPassword.Controls.Add(Me.rdoSQLPassword_User)
        Me.pnlSQLPassword.Controls.Add(Me.rdoSQLPassword_Windows)
        Me.pnlSQLPassword.Controls.Add(Me.lblID_SQLPassword)
        Me.pnlSQLPassword.Controls.Add(Me.txtSQLPassword_Password)
        Me.pnlSQLPassword.Controls.Add(Me.txtSQLPassword_UserName)
        Me.pnlSQLPassword.Controls.Add(Me.lblSQLPassword_Password)
        Me.pnlSQLPassword.Controls.Add(Me.lblSQLPassword_UserName)
        Me.pnlSQLPassword.Controls.Add(Me.lblSQLPassword_Heading)
        Me.pnlSQLPassword.Location = New System.Drawing.Point(608, 240)
        Me.pnlSQLPassword.Name = "pnlSQLPassword"
        Me.pnlSQLPassword.Size = New System.Drawing.Size(156, 20)
        Me.pnlSQLPassword.TabIndex = 23
        Me.pnlSQLPassword.Visible = False
        '
        'rdoSQLPassword_User
        '
        Me.rdoSQLPassword_User.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSQLPassword_User.Location = New System.Drawing.Point(56, 76)
        Me.rdoSQLPassword_User.Name = "rdoSQLPassword_User"
        Me.rdoSQLPassword_User.Size = New System.Drawing.Size(372, 16)
        Me.rdoSQLPassword_User.TabIndex = 24
        Me.rdoSQLPassword_User.Text = "Use a specific user name and password."
        '
        'rdoSQLPassword_Windows
        '
        Me.rdoSQLPassword_Windows.Checked = True
        Me.rdoSQLPassword_Windows.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoSQLPassword_Windows.Location = New System.Drawing.Point(56, 56)
        Me.rdoSQLPassword_Windows.Name = "rdoSQLPassword_Windows"
        Me.rdoSQLPassword_Windows.Size = New System.Drawing.Size(372, 16)
        Me.rdoSQLPassword_Windows.TabIndex = 23
        Me.rdoSQLPassword_Windows.TabStop = True
        Me.rdoSQLPassword_Windows.Text = "Use Windows integrated security."
        '
        'lblID_SQLPassword
        '
        Me.lblID_SQLPassword.BackColor = System.Drawing.Color.Red
        Me.lblID_SQLPassword.ForeColor = System.Drawing.Color.White
        Me.lblID_SQLPassword.Location = New System.Drawing.Point(1, 1)
        Me.lblID_SQLPassword.Name = "lblID_SQLPassword"
        Me.lblID_SQLPassword.Size = New System.Drawing.Size(124, 16)
        Me.lblID_SQLPassword.TabIndex = 15
        Me.lblID_SQLPassword.Text = "SQLPassword"
        Me.lblID_SQLPassword.Visible = False
        '
        'txtSQLPassword_Password
        '
        Me.txtSQLPassword_Password.Enabled = False
        Me.txtSQLPassword_Password.Location = New System.Drawing.Point(180, 120)
        Me.txtSQLPassword_Password.Name = "txtSQLPassword_Password"
        Me.txtSQLPassword_Password.Size = New System.Drawing.Size(200, 20)
        Me.txtSQLPassword_Password.TabIndex = 22
        Me.txtSQLPassword_Password.Text = ""
        '
        'txtSQLPassword_UserName
        '
        Me.txtSQLPassword_UserName.Enabled = False
        Me.txtSQLPassword_UserName.Location = New System.Drawing.Point(180, 96)
        Me.txtSQLPassword_UserName.Name = "txtSQLPassword_UserName"
        Me.txtSQLPassword_UserName.Size = New System.Drawing.Size(200, 20)
        Me.txtSQLPassword_UserName.TabIndex = 21
        Me.txtSQLPassword_UserName.Text = ""
        '
        'lblSQLPassword_Password
        '
        Me.lblSQLPassword_Password.Enabled = False
        Me.lblSQLPassword_Password.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQLPassword_Password.Location = New System.Drawing.Point(100, 124)
        Me.lblSQLPassword_Password.Name = "lblSQLPassword_Password"
        Me.lblSQLPassword_Password.Size = New System.Drawing.Size(76, 16)
        Me.lblSQLPassword_Password.TabIndex = 20
        Me.lblSQLPassword_Password.Text = "Password:"
        '
        'lblSQLPassword_UserName
        '
        Me.lblSQLPassword_UserName.Enabled = False
        Me.lblSQLPassword_UserName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQLPassword_UserName.Location = New System.Drawing.Point(100, 100)
        Me.lblSQLPassword_UserName.Name = "lblSQLPassword_UserName"
        Me.lblSQLPassword_UserName.Size = New System.Drawing.Size(76, 16)
        Me.lblSQLPassword_UserName.TabIndex = 19
        Me.lblSQLPassword_UserName.Text = "User Name:"
        '
        'lblSQLPassword_Heading
        '
        Me.lblSQLPassword_Heading.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQLPassword_Heading.Location = New System.Drawing.Point(12, 8)
        Me.lblSQLPassword_Heading.Name = "lblSQLPassword_Heading"
        Me.lblSQLPassword_Heading.Size = New System.Drawing.Size(476, 28)
        Me.lblSQLPassword_Heading.TabIndex = 16
        Me.lblSQLPassword_Heading.Text = "SQL Server Authentication"
        '
        'pnlSQLMakeDatabase
        '
        Me.pnlSQLMakeDatabase.Controls.Add(Me.lblID_SQLMakeDatabase)
        Me.pnlSQLMakeDatabase.Controls.Add(Me.lblSQLMakeDatabase_ClickNext)
        Me.pnlSQLMakeDatabase.Controls.Add(Me.lblSQLMakeDatabase_Verbiage)
        Me.pnlSQLMakeDatabase.Controls.Add(Me.lblSQLMakeDatabase_Heading)
        Me.pnlSQLMakeDatabase.Location = New System.Drawing.Point(612, 276)
        Me.pnlSQLMakeDatabase.Name = "pnlSQLMakeDatabase"
        Me.pnlSQLMakeDatabase.Size = New System.Drawing.Size(152, 32)
        Me.pnlSQLMakeDatabase.TabIndex = 24
        Me.pnlSQLMakeDatabase.Visible = False
        '
        'lblID_SQLMakeDatabase
        '
        Me.lblID_SQLMakeDatabase.BackColor = System.Drawing.Color.Red
        Me.lblID_SQLMakeDatabase.ForeColor = System.Drawing.Color.White
        Me.lblID_SQLMakeDatabase.Location = New System.Drawing.Point(0, 0)
        Me.lblID_SQLMakeDatabase.Name = "lblID_SQLMakeDatabase"
        Me.lblID_SQLMakeDatabase.Size = New System.Drawing.Size(124, 16)
        Me.lblID_SQLMakeDatabase.TabIndex = 14
        Me.lblID_SQLMakeDatabase.Text = "SQLMakeDatabase"
        Me.lblID_SQLMakeDatabase.Visible = False
        '
        'lblSQLMakeDatabase_ClickNext
        '
        Me.lblSQLMakeDatabase_ClickNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQLMakeDatabase_ClickNext.Location = New System.Drawing.Point(264, 156)
        Me.lblSQLMakeDatabase_ClickNext.Name = "lblSQLMakeDatabase_ClickNext"
        Me.lblSQLMakeDatabase_ClickNext.Size = New System.Drawing.Size(188, 16)
        Me.lblSQLMakeDatabase_ClickNext.TabIndex = 17
        Me.lblSQLMakeDatabase_ClickNext.Text = "Click the finish button to continue."
        Me.lblSQLMakeDatabase_ClickNext.Visible = False
        '
        'lblSQLMakeDatabase_Verbiage
        '
        Me.lblSQLMakeDatabase_Verbiage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQLMakeDatabase_Verbiage.Location = New System.Drawing.Point(52, 52)
        Me.lblSQLMakeDatabase_Verbiage.Name = "lblSQLMakeDatabase_Verbiage"
        Me.lblSQLMakeDatabase_Verbiage.Size = New System.Drawing.Size(392, 48)
        Me.lblSQLMakeDatabase_Verbiage.TabIndex = 16
        '
        'lblSQLMakeDatabase_Heading
        '
        Me.lblSQLMakeDatabase_Heading.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQLMakeDatabase_Heading.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSQLMakeDatabase_Heading.Location = New System.Drawing.Point(12, 8)
        Me.lblSQLMakeDatabase_Heading.Name = "lblSQLMakeDatabase_Heading"
        Me.lblSQLMakeDatabase_Heading.Size = New System.Drawing.Size(476, 28)
        Me.lblSQLMakeDatabase_Heading.TabIndex = 15
        Me.lblSQLMakeDatabase_Heading.Text = "Creating the Common Database"
        '
        'frmMainStartWizard
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(814, 576)
        Me.Controls.Add(Me.pnlSQLMakeDatabase)
        Me.Controls.Add(Me.pnlSQLPassword)
        Me.Controls.Add(Me.pnlJETMakeDatabase)
        Me.Controls.Add(Me.pnlSQLServer)
        Me.Controls.Add(Me.pnlJETCommonFolder)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.pnlProvider)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.pic)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMainStartWizard"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Getting Started Wizard"
        Me.pnlSQLServer.ResumeLayout(False)
        Me.pnlJETCommonFolder.ResumeLayout(False)
        Me.pnlProvider.ResumeLayout(False)
        Me.pnlJETMakeDatabase.ResumeLayout(False)
        Me.pnlSQLPassword.ResumeLayout(False)
        Me.pnlSQLMakeDatabase.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
