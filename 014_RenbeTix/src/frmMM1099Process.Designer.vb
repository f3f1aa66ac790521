Partial Class frmMM1099Process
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
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnTransmitter As System.Windows.Forms.Button
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnJournal As System.Windows.Forms.Button
    Friend WithEvents btnCreate As System.Windows.Forms.Button
    Friend WithEvents rdoOriginal As System.Windows.Forms.RadioButton
    Friend WithEvents rdoReplacement As System.Windows.Forms.RadioButton
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents lblDisk As System.Windows.Forms.Label
    Friend WithEvents cboDisk As System.Windows.Forms.ComboBox
    Friend WithEvents lblReplacement As System.Windows.Forms.Label
    Friend WithEvents txtReplacement As System.Windows.Forms.TextBox
    Friend WithEvents rdoTest As System.Windows.Forms.RadioButton
    Friend WithEvents btnForm4804 As System.Windows.Forms.Button
    Friend WithEvents lblMedia As System.Windows.Forms.Label
    Friend WithEvents txtMediaNumber As System.Windows.Forms.TextBox
    Friend WithEvents chkPriorYear As System.Windows.Forms.CheckBox
    Friend WithEvents grpFileType As System.Windows.Forms.GroupBox
    Friend WithEvents grpMedia As System.Windows.Forms.GroupBox
    Friend WithEvents grpAdvanced As System.Windows.Forms.GroupBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnTransmitter = New System.Windows.Forms.Button
        Me.btnView = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnJournal = New System.Windows.Forms.Button
        Me.btnCreate = New System.Windows.Forms.Button
        Me.rdoOriginal = New System.Windows.Forms.RadioButton
        Me.rdoReplacement = New System.Windows.Forms.RadioButton
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.lblFile = New System.Windows.Forms.Label
        Me.lblDisk = New System.Windows.Forms.Label
        Me.cboDisk = New System.Windows.Forms.ComboBox
        Me.lblReplacement = New System.Windows.Forms.Label
        Me.txtReplacement = New System.Windows.Forms.TextBox
        Me.rdoTest = New System.Windows.Forms.RadioButton
        Me.btnForm4804 = New System.Windows.Forms.Button
        Me.txtMediaNumber = New System.Windows.Forms.TextBox
        Me.lblMedia = New System.Windows.Forms.Label
        Me.chkPriorYear = New System.Windows.Forms.CheckBox
        Me.grpFileType = New System.Windows.Forms.GroupBox
        Me.grpMedia = New System.Windows.Forms.GroupBox
        Me.grpAdvanced = New System.Windows.Forms.GroupBox
        Me.grpFileType.SuspendLayout()
        Me.grpMedia.SuspendLayout()
        Me.grpAdvanced.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnTransmitter
        '
        Me.btnTransmitter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTransmitter.Location = New System.Drawing.Point(344, 16)
        Me.btnTransmitter.Name = "btnTransmitter"
        Me.btnTransmitter.Size = New System.Drawing.Size(104, 24)
        Me.btnTransmitter.TabIndex = 12
        Me.btnTransmitter.Text = "Transmitter Setup..."
        '
        'btnView
        '
        Me.btnView.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnView.Location = New System.Drawing.Point(344, 92)
        Me.btnView.Name = "btnView"
        Me.btnView.Size = New System.Drawing.Size(104, 24)
        Me.btnView.TabIndex = 14
        Me.btnView.Text = "View File"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(344, 232)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(104, 24)
        Me.btnHelp.TabIndex = 18
        Me.btnHelp.Text = "Help"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(344, 200)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(104, 24)
        Me.btnClose.TabIndex = 17
        Me.btnClose.Text = "Close"
        '
        'btnJournal
        '
        Me.btnJournal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJournal.Location = New System.Drawing.Point(344, 124)
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Size = New System.Drawing.Size(104, 24)
        Me.btnJournal.TabIndex = 15
        Me.btnJournal.Text = "Journal"
        '
        'btnCreate
        '
        Me.btnCreate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCreate.Location = New System.Drawing.Point(344, 48)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(104, 24)
        Me.btnCreate.TabIndex = 13
        Me.btnCreate.Text = "Create File"
        '
        'rdoOriginal
        '
        Me.rdoOriginal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoOriginal.Location = New System.Drawing.Point(20, 24)
        Me.rdoOriginal.Name = "rdoOriginal"
        Me.rdoOriginal.Size = New System.Drawing.Size(120, 16)
        Me.rdoOriginal.TabIndex = 0
        Me.rdoOriginal.Text = "Original file."
        '
        'rdoReplacement
        '
        Me.rdoReplacement.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoReplacement.Location = New System.Drawing.Point(20, 48)
        Me.rdoReplacement.Name = "rdoReplacement"
        Me.rdoReplacement.Size = New System.Drawing.Size(120, 16)
        Me.rdoReplacement.TabIndex = 1
        Me.rdoReplacement.Text = "Replacement file."
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(100, 52)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(152, 20)
        Me.txtFile.TabIndex = 8
        Me.txtFile.TabStop = False
        Me.txtFile.Text = ""
        '
        'lblFile
        '
        Me.lblFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFile.Location = New System.Drawing.Point(20, 56)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(76, 16)
        Me.lblFile.TabIndex = 7
        Me.lblFile.Text = "File Name:"
        '
        'lblDisk
        '
        Me.lblDisk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDisk.Location = New System.Drawing.Point(20, 28)
        Me.lblDisk.Name = "lblDisk"
        Me.lblDisk.Size = New System.Drawing.Size(76, 16)
        Me.lblDisk.TabIndex = 5
        Me.lblDisk.Text = "Disk Drive:"
        '
        'cboDisk
        '
        Me.cboDisk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDisk.Location = New System.Drawing.Point(100, 24)
        Me.cboDisk.Name = "cboDisk"
        Me.cboDisk.Size = New System.Drawing.Size(68, 21)
        Me.cboDisk.TabIndex = 6
        '
        'lblReplacement
        '
        Me.lblReplacement.Enabled = False
        Me.lblReplacement.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblReplacement.Location = New System.Drawing.Point(40, 68)
        Me.lblReplacement.Name = "lblReplacement"
        Me.lblReplacement.Size = New System.Drawing.Size(124, 16)
        Me.lblReplacement.TabIndex = 2
        Me.lblReplacement.Text = "Replacement Character:"
        '
        'txtReplacement
        '
        Me.txtReplacement.Enabled = False
        Me.txtReplacement.Location = New System.Drawing.Point(168, 64)
        Me.txtReplacement.Name = "txtReplacement"
        Me.txtReplacement.Size = New System.Drawing.Size(40, 20)
        Me.txtReplacement.TabIndex = 3
        Me.txtReplacement.Text = ""
        '
        'rdoTest
        '
        Me.rdoTest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoTest.Location = New System.Drawing.Point(20, 92)
        Me.rdoTest.Name = "rdoTest"
        Me.rdoTest.Size = New System.Drawing.Size(120, 16)
        Me.rdoTest.TabIndex = 4
        Me.rdoTest.Text = "Test file."
        '
        'btnForm4804
        '
        Me.btnForm4804.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnForm4804.Location = New System.Drawing.Point(344, 156)
        Me.btnForm4804.Name = "btnForm4804"
        Me.btnForm4804.Size = New System.Drawing.Size(104, 24)
        Me.btnForm4804.TabIndex = 16
        Me.btnForm4804.Text = "Form 4804"
        '
        'txtMediaNumber
        '
        Me.txtMediaNumber.Location = New System.Drawing.Point(100, 80)
        Me.txtMediaNumber.Name = "txtMediaNumber"
        Me.txtMediaNumber.Size = New System.Drawing.Size(76, 20)
        Me.txtMediaNumber.TabIndex = 10
        Me.txtMediaNumber.TabStop = False
        Me.txtMediaNumber.Text = ""
        '
        'lblMedia
        '
        Me.lblMedia.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMedia.Location = New System.Drawing.Point(20, 84)
        Me.lblMedia.Name = "lblMedia"
        Me.lblMedia.Size = New System.Drawing.Size(76, 16)
        Me.lblMedia.TabIndex = 9
        Me.lblMedia.Text = "Media Number:"
        '
        'chkPriorYear
        '
        Me.chkPriorYear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPriorYear.Location = New System.Drawing.Point(20, 24)
        Me.chkPriorYear.Name = "chkPriorYear"
        Me.chkPriorYear.Size = New System.Drawing.Size(228, 16)
        Me.chkPriorYear.TabIndex = 11
        Me.chkPriorYear.Text = "Include a prior year indicator."
        '
        'grpFileType
        '
        Me.grpFileType.Controls.Add(Me.rdoTest)
        Me.grpFileType.Controls.Add(Me.lblReplacement)
        Me.grpFileType.Controls.Add(Me.txtReplacement)
        Me.grpFileType.Controls.Add(Me.rdoOriginal)
        Me.grpFileType.Controls.Add(Me.rdoReplacement)
        Me.grpFileType.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpFileType.Location = New System.Drawing.Point(16, 16)
        Me.grpFileType.Name = "grpFileType"
        Me.grpFileType.Size = New System.Drawing.Size(304, 124)
        Me.grpFileType.TabIndex = 19
        Me.grpFileType.TabStop = False
        Me.grpFileType.Text = "File Type"
        '
        'grpMedia
        '
        Me.grpMedia.Controls.Add(Me.txtFile)
        Me.grpMedia.Controls.Add(Me.lblFile)
        Me.grpMedia.Controls.Add(Me.lblDisk)
        Me.grpMedia.Controls.Add(Me.txtMediaNumber)
        Me.grpMedia.Controls.Add(Me.cboDisk)
        Me.grpMedia.Controls.Add(Me.lblMedia)
        Me.grpMedia.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpMedia.Location = New System.Drawing.Point(16, 144)
        Me.grpMedia.Name = "grpMedia"
        Me.grpMedia.Size = New System.Drawing.Size(304, 116)
        Me.grpMedia.TabIndex = 20
        Me.grpMedia.TabStop = False
        Me.grpMedia.Text = "Media"
        '
        'grpAdvanced
        '
        Me.grpAdvanced.Controls.Add(Me.chkPriorYear)
        Me.grpAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpAdvanced.Location = New System.Drawing.Point(16, 268)
        Me.grpAdvanced.Name = "grpAdvanced"
        Me.grpAdvanced.Size = New System.Drawing.Size(304, 56)
        Me.grpAdvanced.TabIndex = 21
        Me.grpAdvanced.TabStop = False
        Me.grpAdvanced.Text = "Late Submission"
        '
        'frmMM1099Process
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(470, 344)
        Me.Controls.Add(Me.grpAdvanced)
        Me.Controls.Add(Me.grpMedia)
        Me.Controls.Add(Me.grpFileType)
        Me.Controls.Add(Me.btnForm4804)
        Me.Controls.Add(Me.btnTransmitter)
        Me.Controls.Add(Me.btnView)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnJournal)
        Me.Controls.Add(Me.btnCreate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMM1099Process"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Form 1099 Magnetic Media Processing"
        Me.grpFileType.ResumeLayout(False)
        Me.grpMedia.ResumeLayout(False)
        Me.grpAdvanced.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
