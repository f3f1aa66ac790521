#Region " Imports "

Imports N06_Forms
Imports System.IO
Imports System.ComponentModel
Imports RenbeTix.BarCode

#End Region

Partial Public Class frmMMProcess
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cboDisk = New System.Windows.Forms.ComboBox()
        Me.lblDisk = New System.Windows.Forms.Label()
        Me.lblFile = New System.Windows.Forms.Label()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.btnView = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnJournal = New System.Windows.Forms.Button()
        Me.btnCreate = New System.Windows.Forms.Button()
        Me.lblReport = New System.Windows.Forms.Label()
        Me.txtReport = New System.Windows.Forms.TextBox()
        Me.txtPeriod = New System.Windows.Forms.TextBox()
        Me.lblPeriod = New System.Windows.Forms.Label()
        Me.chkState = New System.Windows.Forms.CheckBox()
        Me.rdoStateAll = New System.Windows.Forms.RadioButton()
        Me.rdoStateOne = New System.Windows.Forms.RadioButton()
        Me.usrState = New RenbeTix.Controls.StatePicker()
        Me.chkLocal = New System.Windows.Forms.CheckBox()
        Me.pnlState = New System.Windows.Forms.Panel()
        Me.cboStateSpecific = New System.Windows.Forms.ComboBox()
        Me.rdoStateSpecific = New System.Windows.Forms.RadioButton()
        Me.btnState = New System.Windows.Forms.Button()
        Me.pnlLocal = New System.Windows.Forms.Panel()
        Me.cboLocal = New System.Windows.Forms.ComboBox()
        Me.rdoLocalOne = New System.Windows.Forms.RadioButton()
        Me.rdoLocalAll = New System.Windows.Forms.RadioButton()
        Me.btnSubmitter = New System.Windows.Forms.Button()
        Me.btnLabel = New System.Windows.Forms.Button()
        Me.pnlCA = New System.Windows.Forms.Panel()
        Me.txtCA_DE166_Inventory = New System.Windows.Forms.TextBox()
        Me.lblCA_DE166_Inventory = New System.Windows.Forms.Label()
        Me.btnCA_DE166 = New System.Windows.Forms.Button()
        Me.lblCA = New System.Windows.Forms.Label()
        Me.pnlVA = New System.Windows.Forms.Panel()
        Me.txtVA_VECMM001_Inventory = New System.Windows.Forms.TextBox()
        Me.lblVA_VECMM001_Inventory = New System.Windows.Forms.Label()
        Me.btnVA_VEC_MM_001 = New System.Windows.Forms.Button()
        Me.lblVA = New System.Windows.Forms.Label()
        Me.pnlXX = New System.Windows.Forms.Panel()
        Me.btnXX = New System.Windows.Forms.Button()
        Me.lblXX = New System.Windows.Forms.Label()
        Me.pnlState.SuspendLayout()
        Me.pnlLocal.SuspendLayout()
        Me.pnlCA.SuspendLayout()
        Me.pnlVA.SuspendLayout()
        Me.pnlXX.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboDisk
        '
        Me.cboDisk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDisk.Location = New System.Drawing.Point(88, 76)
        Me.cboDisk.Name = "cboDisk"
        Me.cboDisk.Size = New System.Drawing.Size(68, 21)
        Me.cboDisk.TabIndex = 5
        '
        'lblDisk
        '
        Me.lblDisk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDisk.Location = New System.Drawing.Point(24, 80)
        Me.lblDisk.Name = "lblDisk"
        Me.lblDisk.Size = New System.Drawing.Size(60, 16)
        Me.lblDisk.TabIndex = 4
        Me.lblDisk.Text = "Disk Drive:"
        '
        'lblFile
        '
        Me.lblFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFile.Location = New System.Drawing.Point(24, 108)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(60, 16)
        Me.lblFile.TabIndex = 6
        Me.lblFile.Text = "File Name:"
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(88, 104)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(152, 20)
        Me.txtFile.TabIndex = 7
        Me.txtFile.TabStop = False
        Me.txtFile.Text = ""
        '
        'btnView
        '
        Me.btnView.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnView.Location = New System.Drawing.Point(436, 96)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(96, 24)
        Me.btnView.TabIndex = 102
        Me.btnView.Text = "View File"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(436, 236)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 106
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(436, 204)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 105
        Me.btnClose.Text = "Close"
        '
        'btnJournal
        '
        Me.btnJournal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJournal.Location = New System.Drawing.Point(436, 128)
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Size = New System.Drawing.Size(96, 24)
        Me.btnJournal.TabIndex = 103
        Me.btnJournal.Text = "Journal"
        '
        'btnCreate
        '
        Me.btnCreate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCreate.Location = New System.Drawing.Point(436, 52)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(96, 24)
        Me.btnCreate.TabIndex = 101
        Me.btnCreate.Text = "Create File"
        '
        'lblReport
        '
        Me.lblReport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblReport.Location = New System.Drawing.Point(24, 24)
        Me.lblReport.Name = "lblReport"
        Me.lblReport.Size = New System.Drawing.Size(60, 16)
        Me.lblReport.TabIndex = 0
        Me.lblReport.Text = "Report:"
        '
        'txtReport
        '
        Me.txtReport.Location = New System.Drawing.Point(88, 20)
        Me.txtReport.Name = "txtReport"
        Me.txtReport.ReadOnly = True
        Me.txtReport.Size = New System.Drawing.Size(332, 20)
        Me.txtReport.TabIndex = 1
        Me.txtReport.TabStop = False
        Me.txtReport.Text = ""
        '
        'txtPeriod
        '
        Me.txtPeriod.Location = New System.Drawing.Point(88, 48)
        Me.txtPeriod.Name = "txtPeriod"
        Me.txtPeriod.ReadOnly = True
        Me.txtPeriod.Size = New System.Drawing.Size(152, 20)
        Me.txtPeriod.TabIndex = 3
        Me.txtPeriod.TabStop = False
        Me.txtPeriod.Text = ""
        '
        'lblPeriod
        '
        Me.lblPeriod.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPeriod.Location = New System.Drawing.Point(24, 52)
        Me.lblPeriod.Name = "lblPeriod"
        Me.lblPeriod.Size = New System.Drawing.Size(60, 16)
        Me.lblPeriod.TabIndex = 2
        Me.lblPeriod.Text = "Period:"
        '
        'chkState
        '
        Me.chkState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkState.Location = New System.Drawing.Point(16, 8)
        Me.chkState.Name = "chkState"
        Me.chkState.Size = New System.Drawing.Size(172, 16)
        Me.chkState.TabIndex = 0
        Me.chkState.Text = "Include state income tax data."
        '
        'rdoStateAll
        '
        Me.rdoStateAll.Enabled = False
        Me.rdoStateAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoStateAll.Location = New System.Drawing.Point(32, 32)
        Me.rdoStateAll.Name = "rdoStateAll"
        Me.rdoStateAll.Size = New System.Drawing.Size(268, 16)
        Me.rdoStateAll.TabIndex = 2
        Me.rdoStateAll.Text = "Include data for all states using federal specification."
        '
        'rdoStateOne
        '
        Me.rdoStateOne.Enabled = False
        Me.rdoStateOne.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoStateOne.Location = New System.Drawing.Point(32, 56)
        Me.rdoStateOne.Name = "rdoStateOne"
        Me.rdoStateOne.Size = New System.Drawing.Size(272, 16)
        Me.rdoStateOne.TabIndex = 3
        Me.rdoStateOne.Text = "Include data for one state using federal specification:"
        '
        'usrState
        '
        Me.usrState.Enabled = False
        Me.usrState.Location = New System.Drawing.Point(308, 52)
        Me.usrState.Name = "usrState"
        Me.usrState.Size = New System.Drawing.Size(56, 24)
        Me.usrState.Style = RenbeTix.Support.cEnumB.StateSet.eUnassigned1
        Me.usrState.TabIndex = 4
        '
        'chkLocal
        '
        Me.chkLocal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkLocal.Location = New System.Drawing.Point(16, 8)
        Me.chkLocal.Name = "chkLocal"
        Me.chkLocal.Size = New System.Drawing.Size(292, 16)
        Me.chkLocal.TabIndex = 0
        Me.chkLocal.Text = "Include local income tax data."
        '
        'pnlState
        '
        Me.pnlState.Controls.Add(Me.cboStateSpecific)
        Me.pnlState.Controls.Add(Me.rdoStateSpecific)
        Me.pnlState.Controls.Add(Me.btnState)
        Me.pnlState.Controls.Add(Me.usrState)
        Me.pnlState.Controls.Add(Me.chkState)
        Me.pnlState.Controls.Add(Me.rdoStateAll)
        Me.pnlState.Controls.Add(Me.rdoStateOne)
        Me.pnlState.Location = New System.Drawing.Point(20, 132)
        Me.pnlState.Name = "pnlState"
        Me.pnlState.Size = New System.Drawing.Size(408, 108)
        Me.pnlState.TabIndex = 8
        Me.pnlState.Visible = False
        '
        'cboStateSpecific
        '
        Me.cboStateSpecific.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStateSpecific.Enabled = False
        Me.cboStateSpecific.Location = New System.Drawing.Point(240, 76)
        Me.cboStateSpecific.MaxDropDownItems = 20
        Me.cboStateSpecific.Name = "cboStateSpecific"
        Me.cboStateSpecific.Size = New System.Drawing.Size(120, 21)
        Me.cboStateSpecific.TabIndex = 6
        '
        'rdoStateSpecific
        '
        Me.rdoStateSpecific.Enabled = False
        Me.rdoStateSpecific.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoStateSpecific.Location = New System.Drawing.Point(32, 80)
        Me.rdoStateSpecific.Name = "rdoStateSpecific"
        Me.rdoStateSpecific.Size = New System.Drawing.Size(204, 16)
        Me.rdoStateSpecific.TabIndex = 5
        Me.rdoStateSpecific.Text = "Generate file in a state specific format:"
        '
        'btnState
        '
        Me.btnState.Enabled = False
        Me.btnState.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnState.Location = New System.Drawing.Point(220, 4)
        Me.btnState.Name = "btnState"
        Me.btnState.Size = New System.Drawing.Size(140, 24)
        Me.btnState.TabIndex = 1
        Me.btnState.Text = "State Transmittal Forms..."
        Me.btnState.Visible = False
        '
        'pnlLocal
        '
        Me.pnlLocal.Controls.Add(Me.cboLocal)
        Me.pnlLocal.Controls.Add(Me.rdoLocalOne)
        Me.pnlLocal.Controls.Add(Me.rdoLocalAll)
        Me.pnlLocal.Controls.Add(Me.chkLocal)
        Me.pnlLocal.Location = New System.Drawing.Point(20, 248)
        Me.pnlLocal.Name = "pnlLocal"
        Me.pnlLocal.Size = New System.Drawing.Size(408, 80)
        Me.pnlLocal.TabIndex = 9
        Me.pnlLocal.Visible = False
        '
        'cboLocal
        '
        Me.cboLocal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocal.Enabled = False
        Me.cboLocal.Location = New System.Drawing.Point(192, 52)
        Me.cboLocal.Name = "cboLocal"
        Me.cboLocal.Size = New System.Drawing.Size(172, 21)
        Me.cboLocal.TabIndex = 3
        '
        'rdoLocalOne
        '
        Me.rdoLocalOne.Enabled = False
        Me.rdoLocalOne.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoLocalOne.Location = New System.Drawing.Point(32, 56)
        Me.rdoLocalOne.Name = "rdoLocalOne"
        Me.rdoLocalOne.Size = New System.Drawing.Size(156, 16)
        Me.rdoLocalOne.TabIndex = 2
        Me.rdoLocalOne.Text = "Include data for one locality:"
        '
        'rdoLocalAll
        '
        Me.rdoLocalAll.Enabled = False
        Me.rdoLocalAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoLocalAll.Location = New System.Drawing.Point(32, 32)
        Me.rdoLocalAll.Name = "rdoLocalAll"
        Me.rdoLocalAll.Size = New System.Drawing.Size(276, 16)
        Me.rdoLocalAll.TabIndex = 1
        Me.rdoLocalAll.Text = "Include data for all localities."
        '
        'btnSubmitter
        '
        Me.btnSubmitter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSubmitter.Location = New System.Drawing.Point(436, 20)
        Me.btnSubmitter.Name = "btnSubmitter"
        Me.btnSubmitter.Size = New System.Drawing.Size(96, 24)
        Me.btnSubmitter.TabIndex = 100
        Me.btnSubmitter.Text = "Submitter Setup..."
        '
        'btnLabel
        '
        Me.btnLabel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLabel.Location = New System.Drawing.Point(436, 160)
        Me.btnLabel.Name = "btnLabel"
        Me.btnLabel.Size = New System.Drawing.Size(96, 24)
        Me.btnLabel.TabIndex = 104
        Me.btnLabel.Text = "Disk Labels..."
        '
        'pnlCA
        '
        Me.pnlCA.Controls.Add(Me.txtCA_DE166_Inventory)
        Me.pnlCA.Controls.Add(Me.lblCA_DE166_Inventory)
        Me.pnlCA.Controls.Add(Me.btnCA_DE166)
        Me.pnlCA.Controls.Add(Me.lblCA)
        Me.pnlCA.Location = New System.Drawing.Point(16, 420)
        Me.pnlCA.Name = "pnlCA"
        Me.pnlCA.Size = New System.Drawing.Size(188, 64)
        Me.pnlCA.TabIndex = 10
        Me.pnlCA.Visible = False
        '
        'txtCA_DE166_Inventory
        '
        Me.txtCA_DE166_Inventory.Location = New System.Drawing.Point(68, 4)
        Me.txtCA_DE166_Inventory.Name = "txtCA_DE166_Inventory"
        Me.txtCA_DE166_Inventory.Size = New System.Drawing.Size(44, 20)
        Me.txtCA_DE166_Inventory.TabIndex = 2
        Me.txtCA_DE166_Inventory.TabStop = False
        Me.txtCA_DE166_Inventory.Text = ""
        '
        'lblCA_DE166_Inventory
        '
        Me.lblCA_DE166_Inventory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCA_DE166_Inventory.Location = New System.Drawing.Point(4, 8)
        Me.lblCA_DE166_Inventory.Name = "lblCA_DE166_Inventory"
        Me.lblCA_DE166_Inventory.Size = New System.Drawing.Size(60, 16)
        Me.lblCA_DE166_Inventory.TabIndex = 1
        Me.lblCA_DE166_Inventory.Text = "Inventory #"
        '
        'btnCA_DE166
        '
        Me.btnCA_DE166.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCA_DE166.Location = New System.Drawing.Point(68, 32)
        Me.btnCA_DE166.Name = "btnCA_DE166"
        Me.btnCA_DE166.Size = New System.Drawing.Size(96, 24)
        Me.btnCA_DE166.TabIndex = 3
        Me.btnCA_DE166.Text = "Form DE 166"
        '
        'lblCA
        '
        Me.lblCA.BackColor = System.Drawing.Color.Red
        Me.lblCA.ForeColor = System.Drawing.Color.White
        Me.lblCA.Location = New System.Drawing.Point(116, 4)
        Me.lblCA.Name = "lblCA"
        Me.lblCA.Size = New System.Drawing.Size(24, 16)
        Me.lblCA.TabIndex = 0
        Me.lblCA.Text = "CA"
        Me.lblCA.Visible = False
        '
        'pnlVA
        '
        Me.pnlVA.Controls.Add(Me.txtVA_VECMM001_Inventory)
        Me.pnlVA.Controls.Add(Me.lblVA_VECMM001_Inventory)
        Me.pnlVA.Controls.Add(Me.btnVA_VEC_MM_001)
        Me.pnlVA.Controls.Add(Me.lblVA)
        Me.pnlVA.Location = New System.Drawing.Point(212, 424)
        Me.pnlVA.Name = "pnlVA"
        Me.pnlVA.Size = New System.Drawing.Size(188, 68)
        Me.pnlVA.TabIndex = 20
        Me.pnlVA.Visible = False
        '
        'txtVA_VECMM001_Inventory
        '
        Me.txtVA_VECMM001_Inventory.Location = New System.Drawing.Point(68, 4)
        Me.txtVA_VECMM001_Inventory.Name = "txtVA_VECMM001_Inventory"
        Me.txtVA_VECMM001_Inventory.Size = New System.Drawing.Size(44, 20)
        Me.txtVA_VECMM001_Inventory.TabIndex = 6
        Me.txtVA_VECMM001_Inventory.TabStop = False
        Me.txtVA_VECMM001_Inventory.Text = ""
        '
        'lblVA_VECMM001_Inventory
        '
        Me.lblVA_VECMM001_Inventory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVA_VECMM001_Inventory.Location = New System.Drawing.Point(4, 8)
        Me.lblVA_VECMM001_Inventory.Name = "lblVA_VECMM001_Inventory"
        Me.lblVA_VECMM001_Inventory.Size = New System.Drawing.Size(60, 16)
        Me.lblVA_VECMM001_Inventory.TabIndex = 5
        Me.lblVA_VECMM001_Inventory.Text = "Inventory #"
        '
        'btnVA_VEC_MM_001
        '
        Me.btnVA_VEC_MM_001.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnVA_VEC_MM_001.Location = New System.Drawing.Point(68, 32)
        Me.btnVA_VEC_MM_001.Name = "btnVA_VEC_MM_001"
        Me.btnVA_VEC_MM_001.Size = New System.Drawing.Size(112, 24)
        Me.btnVA_VEC_MM_001.TabIndex = 4
        Me.btnVA_VEC_MM_001.Text = "Form VEC-MM-001"
        '
        'lblVA
        '
        Me.lblVA.BackColor = System.Drawing.Color.Red
        Me.lblVA.ForeColor = System.Drawing.Color.White
        Me.lblVA.Location = New System.Drawing.Point(120, 8)
        Me.lblVA.Name = "lblVA"
        Me.lblVA.Size = New System.Drawing.Size(24, 16)
        Me.lblVA.TabIndex = 1
        Me.lblVA.Text = "VA"
        Me.lblVA.Visible = False
        '
        'pnlXX
        '
        Me.pnlXX.Controls.Add(Me.btnXX)
        Me.pnlXX.Controls.Add(Me.lblXX)
        Me.pnlXX.Location = New System.Drawing.Point(16, 368)
        Me.pnlXX.Name = "pnlXX"
        Me.pnlXX.Size = New System.Drawing.Size(188, 44)
        Me.pnlXX.TabIndex = 21
        Me.pnlXX.Visible = False
        '
        'btnXX
        '
        Me.btnXX.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnXX.Location = New System.Drawing.Point(68, 4)
        Me.btnXX.Name = "btnXX"
        Me.btnXX.Size = New System.Drawing.Size(96, 24)
        Me.btnXX.TabIndex = 4
        Me.btnXX.Text = "Transmittal Form"
        '
        'lblXX
        '
        Me.lblXX.BackColor = System.Drawing.Color.Red
        Me.lblXX.ForeColor = System.Drawing.Color.White
        Me.lblXX.Location = New System.Drawing.Point(8, 4)
        Me.lblXX.Name = "lblXX"
        Me.lblXX.Size = New System.Drawing.Size(24, 16)
        Me.lblXX.TabIndex = 1
        Me.lblXX.Text = "XX"
        Me.lblXX.Visible = False
        '
        'frmMMProcess
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(666, 524)
        Me.Controls.Add(Me.pnlXX)
        Me.Controls.Add(Me.pnlVA)
        Me.Controls.Add(Me.pnlCA)
        Me.Controls.Add(Me.btnLabel)
        Me.Controls.Add(Me.btnSubmitter)
        Me.Controls.Add(Me.pnlLocal)
        Me.Controls.Add(Me.pnlState)
        Me.Controls.Add(Me.txtPeriod)
        Me.Controls.Add(Me.txtReport)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.lblPeriod)
        Me.Controls.Add(Me.lblReport)
        Me.Controls.Add(Me.btnView)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnJournal)
        Me.Controls.Add(Me.btnCreate)
        Me.Controls.Add(Me.lblFile)
        Me.Controls.Add(Me.lblDisk)
        Me.Controls.Add(Me.cboDisk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMMProcess"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Mag Media Processing"
        Me.pnlState.ResumeLayout(False)
        Me.pnlLocal.ResumeLayout(False)
        Me.pnlCA.ResumeLayout(False)
        Me.pnlVA.ResumeLayout(False)
        Me.pnlXX.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
