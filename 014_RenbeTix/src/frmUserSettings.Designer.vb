<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserSettings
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlName = New System.Windows.Forms.Panel
        Me.btnPassword = New System.Windows.Forms.Button
        Me.lblNameData = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.pnl = New System.Windows.Forms.Panel
        Me.lnkPrinter = New System.Windows.Forms.LinkLabel
        Me.cboPaperSource = New System.Windows.Forms.ComboBox
        Me.lblPaperSource = New System.Windows.Forms.Label
        Me.chkDirectExport = New System.Windows.Forms.CheckBox
        Me.chkUseAntiAlias = New System.Windows.Forms.CheckBox
        Me.chkAutoTelephone = New System.Windows.Forms.CheckBox
        Me.cboPrinter = New System.Windows.Forms.ComboBox
        Me.lblPrinter = New System.Windows.Forms.Label
        Me.chkShowPrinterDialog = New System.Windows.Forms.CheckBox
        Me.chkAutoCapitals = New System.Windows.Forms.CheckBox
        Me.chkUseSound = New System.Windows.Forms.CheckBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.chkUseENTER = New System.Windows.Forms.CheckBox
        Me.pnlName.SuspendLayout()
        Me.pnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlName
        '
        Me.pnlName.Controls.Add(Me.btnPassword)
        Me.pnlName.Controls.Add(Me.lblNameData)
        Me.pnlName.Controls.Add(Me.lblName)
        Me.pnlName.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlName.Location = New System.Drawing.Point(0, 0)
        Me.pnlName.Name = "pnlName"
        Me.pnlName.Size = New System.Drawing.Size(498, 48)
        Me.pnlName.TabIndex = 0
        '
        'btnPassword
        '
        Me.btnPassword.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPassword.Location = New System.Drawing.Point(344, 20)
        Me.btnPassword.Name = "btnPassword"
        Me.btnPassword.Size = New System.Drawing.Size(132, 24)
        Me.btnPassword.TabIndex = 2
        Me.btnPassword.Text = "Change Password..."
        '
        'lblNameData
        '
        Me.lblNameData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNameData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNameData.Location = New System.Drawing.Point(100, 24)
        Me.lblNameData.Name = "lblNameData"
        Me.lblNameData.Size = New System.Drawing.Size(232, 20)
        Me.lblNameData.TabIndex = 1
        Me.lblNameData.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblName
        '
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblName.Location = New System.Drawing.Point(20, 28)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(76, 16)
        Me.lblName.TabIndex = 0
        Me.lblName.Text = "User Name:"
        '
        'pnl
        '
        Me.pnl.BackColor = System.Drawing.SystemColors.Control
        Me.pnl.Controls.Add(Me.lnkPrinter)
        Me.pnl.Controls.Add(Me.cboPaperSource)
        Me.pnl.Controls.Add(Me.lblPaperSource)
        Me.pnl.Controls.Add(Me.chkDirectExport)
        Me.pnl.Controls.Add(Me.chkUseAntiAlias)
        Me.pnl.Controls.Add(Me.chkAutoTelephone)
        Me.pnl.Controls.Add(Me.cboPrinter)
        Me.pnl.Controls.Add(Me.lblPrinter)
        Me.pnl.Controls.Add(Me.chkShowPrinterDialog)
        Me.pnl.Controls.Add(Me.chkAutoCapitals)
        Me.pnl.Controls.Add(Me.chkUseSound)
        Me.pnl.Controls.Add(Me.btnHelp)
        Me.pnl.Controls.Add(Me.btnCancel)
        Me.pnl.Controls.Add(Me.btnOK)
        Me.pnl.Controls.Add(Me.chkUseENTER)
        Me.pnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl.Location = New System.Drawing.Point(0, 48)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(498, 292)
        Me.pnl.TabIndex = 1
        '
        'lnkPrinter
        '
        Me.lnkPrinter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkPrinter.Location = New System.Drawing.Point(18, 248)
        Me.lnkPrinter.Name = "lnkPrinter"
        Me.lnkPrinter.Size = New System.Drawing.Size(104, 16)
        Me.lnkPrinter.TabIndex = 14
        Me.lnkPrinter.TabStop = True
        Me.lnkPrinter.Text = "Printer Options"
        '
        'cboPaperSource
        '
        Me.cboPaperSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPaperSource.Location = New System.Drawing.Point(124, 216)
        Me.cboPaperSource.MaxDropDownItems = 20
        Me.cboPaperSource.MaxLength = 80
        Me.cboPaperSource.Name = "cboPaperSource"
        Me.cboPaperSource.Size = New System.Drawing.Size(352, 21)
        Me.cboPaperSource.TabIndex = 13
        '
        'lblPaperSource
        '
        Me.lblPaperSource.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPaperSource.Location = New System.Drawing.Point(20, 220)
        Me.lblPaperSource.Name = "lblPaperSource"
        Me.lblPaperSource.Size = New System.Drawing.Size(100, 16)
        Me.lblPaperSource.TabIndex = 12
        Me.lblPaperSource.Text = "Paper Source:"
        '
        'chkDirectExport
        '
        Me.chkDirectExport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDirectExport.Location = New System.Drawing.Point(20, 160)
        Me.chkDirectExport.Name = "chkDirectExport"
        Me.chkDirectExport.Size = New System.Drawing.Size(288, 20)
        Me.chkDirectExport.TabIndex = 11
        Me.chkDirectExport.Text = "Always use the last selected export type."
        '
        'chkUseAntiAlias
        '
        Me.chkUseAntiAlias.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseAntiAlias.Location = New System.Drawing.Point(20, 136)
        Me.chkUseAntiAlias.Name = "chkUseAntiAlias"
        Me.chkUseAntiAlias.Size = New System.Drawing.Size(288, 20)
        Me.chkUseAntiAlias.TabIndex = 5
        Me.chkUseAntiAlias.Text = "Display reports using anti-aliasing."
        '
        'chkAutoTelephone
        '
        Me.chkAutoTelephone.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAutoTelephone.Location = New System.Drawing.Point(20, 112)
        Me.chkAutoTelephone.Name = "chkAutoTelephone"
        Me.chkAutoTelephone.Size = New System.Drawing.Size(288, 20)
        Me.chkAutoTelephone.TabIndex = 4
        Me.chkAutoTelephone.Text = "Automatically format telephone numbers."
        '
        'cboPrinter
        '
        Me.cboPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrinter.Location = New System.Drawing.Point(124, 188)
        Me.cboPrinter.MaxDropDownItems = 20
        Me.cboPrinter.MaxLength = 80
        Me.cboPrinter.Name = "cboPrinter"
        Me.cboPrinter.Size = New System.Drawing.Size(352, 21)
        Me.cboPrinter.TabIndex = 7
        '
        'lblPrinter
        '
        Me.lblPrinter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPrinter.Location = New System.Drawing.Point(20, 192)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(100, 16)
        Me.lblPrinter.TabIndex = 6
        Me.lblPrinter.Text = "Printer for Reports:"
        '
        'chkShowPrinterDialog
        '
        Me.chkShowPrinterDialog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkShowPrinterDialog.Location = New System.Drawing.Point(20, 88)
        Me.chkShowPrinterDialog.Name = "chkShowPrinterDialog"
        Me.chkShowPrinterDialog.Size = New System.Drawing.Size(288, 20)
        Me.chkShowPrinterDialog.TabIndex = 3
        Me.chkShowPrinterDialog.Text = "Always show the printer dialog when printing reports."
        '
        'chkAutoCapitals
        '
        Me.chkAutoCapitals.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAutoCapitals.Location = New System.Drawing.Point(20, 64)
        Me.chkAutoCapitals.Name = "chkAutoCapitals"
        Me.chkAutoCapitals.Size = New System.Drawing.Size(288, 20)
        Me.chkAutoCapitals.TabIndex = 2
        Me.chkAutoCapitals.Text = "Automatically capitalize data as it is entered."
        '
        'chkUseSound
        '
        Me.chkUseSound.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseSound.Location = New System.Drawing.Point(20, 40)
        Me.chkUseSound.Name = "chkUseSound"
        Me.chkUseSound.Size = New System.Drawing.Size(288, 20)
        Me.chkUseSound.TabIndex = 1
        Me.chkUseSound.Text = "Use sound effects."
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(380, 252)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(276, 252)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(172, 252)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        '
        'chkUseENTER
        '
        Me.chkUseENTER.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseENTER.Location = New System.Drawing.Point(20, 16)
        Me.chkUseENTER.Name = "chkUseENTER"
        Me.chkUseENTER.Size = New System.Drawing.Size(288, 20)
        Me.chkUseENTER.TabIndex = 0
        Me.chkUseENTER.Text = "Use the <ENTER> key to move between fields."
        '
        'frmUserSettings
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(498, 340)
        Me.Controls.Add(Me.pnl)
        Me.Controls.Add(Me.pnlName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmUserSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " User Settings"
        Me.pnlName.ResumeLayout(False)
        Me.pnl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkUseENTER As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseSound As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoCapitals As System.Windows.Forms.CheckBox
    Friend WithEvents pnlName As System.Windows.Forms.Panel
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblNameData As System.Windows.Forms.Label
    Friend WithEvents btnPassword As System.Windows.Forms.Button
    Friend WithEvents pnl As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents lblPrinter As System.Windows.Forms.Label
    Friend WithEvents cboPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents chkShowPrinterDialog As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoTelephone As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseAntiAlias As System.Windows.Forms.CheckBox
    Friend WithEvents chkDirectExport As System.Windows.Forms.CheckBox
    Friend WithEvents cboPaperSource As System.Windows.Forms.ComboBox
    Friend WithEvents lblPaperSource As System.Windows.Forms.Label
    Friend WithEvents lnkPrinter As System.Windows.Forms.LinkLabel
End Class
