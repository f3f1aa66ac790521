#Region " Windows Form Designer generated code "
Partial Class frmEx_LegacyEmData_Setup
    Inherits System.Windows.Forms.Form

    Public Sub New(ByVal ai_Identifier As Integer)
        MyBase.New()

        '
        'This call is required by the Windows Form Designer.
        '
        InitializeComponent()

        '
        'Initialize
        '
        mi_Identifier = ai_Identifier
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
#Region " Windows Form Designer generated code "
    Friend WithEvents pnlExport As System.Windows.Forms.Panel
    Friend WithEvents btnFileBrowse As System.Windows.Forms.Button
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents pnlRun As System.Windows.Forms.Panel
    Friend WithEvents btnRunBrowse As System.Windows.Forms.Button
    Friend WithEvents txtRun As System.Windows.Forms.TextBox
    Friend WithEvents lblRun As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents grpExport As System.Windows.Forms.GroupBox
    Friend WithEvents rdoTabDelimited As System.Windows.Forms.RadioButton
    Friend WithEvents rdoCommaDelimited As System.Windows.Forms.RadioButton
    Friend WithEvents rdoUndelimited As System.Windows.Forms.RadioButton
    Friend WithEvents chkUseZero As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseQuotes As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncHeading As System.Windows.Forms.CheckBox
    Friend WithEvents chkSkipNoSSAN As System.Windows.Forms.CheckBox
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
#End Region

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOk = New System.Windows.Forms.Button
        Me.pnlExport = New System.Windows.Forms.Panel
        Me.btnFileBrowse = New System.Windows.Forms.Button
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.lblFile = New System.Windows.Forms.Label
        Me.pnlRun = New System.Windows.Forms.Panel
        Me.lblRun = New System.Windows.Forms.Label
        Me.btnRunBrowse = New System.Windows.Forms.Button
        Me.txtRun = New System.Windows.Forms.TextBox
        Me.btnRun = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.grpExport = New System.Windows.Forms.GroupBox
        Me.rdoTabDelimited = New System.Windows.Forms.RadioButton
        Me.rdoCommaDelimited = New System.Windows.Forms.RadioButton
        Me.rdoUndelimited = New System.Windows.Forms.RadioButton
        Me.chkUseZero = New System.Windows.Forms.CheckBox
        Me.chkUseQuotes = New System.Windows.Forms.CheckBox
        Me.chkIncHeading = New System.Windows.Forms.CheckBox
        Me.chkSkipNoSSAN = New System.Windows.Forms.CheckBox
        Me.pnlExport.SuspendLayout()
        Me.pnlRun.SuspendLayout()
        Me.grpExport.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOk.Location = New System.Drawing.Point(530, 20)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(96, 24)
        Me.btnOk.TabIndex = 3
        Me.btnOk.Text = "OK"
        '
        'pnlExport
        '
        Me.pnlExport.Controls.Add(Me.btnFileBrowse)
        Me.pnlExport.Controls.Add(Me.txtFile)
        Me.pnlExport.Controls.Add(Me.lblFile)
        Me.pnlExport.Location = New System.Drawing.Point(20, 232)
        Me.pnlExport.Name = "pnlExport"
        Me.pnlExport.Size = New System.Drawing.Size(492, 28)
        Me.pnlExport.TabIndex = 1
        '
        'btnFileBrowse
        '
        Me.btnFileBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFileBrowse.Location = New System.Drawing.Point(468, 4)
        Me.btnFileBrowse.Name = "btnFileBrowse"
        Me.btnFileBrowse.Size = New System.Drawing.Size(22, 20)
        Me.btnFileBrowse.TabIndex = 2
        Me.btnFileBrowse.TabStop = False
        Me.btnFileBrowse.Text = "..."
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(80, 4)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(384, 20)
        Me.txtFile.TabIndex = 1
        Me.txtFile.Text = ""
        '
        'lblFile
        '
        Me.lblFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFile.Location = New System.Drawing.Point(4, 6)
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Size = New System.Drawing.Size(72, 16)
        Me.lblFile.TabIndex = 0
        Me.lblFile.Text = "Export File:"
        '
        'pnlRun
        '
        Me.pnlRun.Controls.Add(Me.lblRun)
        Me.pnlRun.Controls.Add(Me.btnRunBrowse)
        Me.pnlRun.Controls.Add(Me.txtRun)
        Me.pnlRun.Controls.Add(Me.btnRun)
        Me.pnlRun.Location = New System.Drawing.Point(20, 272)
        Me.pnlRun.Name = "pnlRun"
        Me.pnlRun.Size = New System.Drawing.Size(492, 60)
        Me.pnlRun.TabIndex = 2
        '
        'lblRun
        '
        Me.lblRun.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRun.Location = New System.Drawing.Point(4, 6)
        Me.lblRun.Name = "lblRun"
        Me.lblRun.Size = New System.Drawing.Size(72, 16)
        Me.lblRun.TabIndex = 0
        Me.lblRun.Text = "Program:"
        '
        'btnRunBrowse
        '
        Me.btnRunBrowse.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRunBrowse.Location = New System.Drawing.Point(468, 4)
        Me.btnRunBrowse.Name = "btnRunBrowse"
        Me.btnRunBrowse.Size = New System.Drawing.Size(22, 20)
        Me.btnRunBrowse.TabIndex = 2
        Me.btnRunBrowse.TabStop = False
        Me.btnRunBrowse.Text = "..."
        '
        'txtRun
        '
        Me.txtRun.Location = New System.Drawing.Point(80, 4)
        Me.txtRun.Name = "txtRun"
        Me.txtRun.Size = New System.Drawing.Size(384, 20)
        Me.txtRun.TabIndex = 1
        Me.txtRun.Text = ""
        '
        'btnRun
        '
        Me.btnRun.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnRun.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRun.Location = New System.Drawing.Point(396, 32)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(96, 24)
        Me.btnRun.TabIndex = 3
        Me.btnRun.Text = "Run Program"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(530, 84)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 5
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(530, 52)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        '
        'grpExport
        '
        Me.grpExport.Controls.Add(Me.rdoTabDelimited)
        Me.grpExport.Controls.Add(Me.rdoCommaDelimited)
        Me.grpExport.Controls.Add(Me.rdoUndelimited)
        Me.grpExport.Controls.Add(Me.chkUseZero)
        Me.grpExport.Controls.Add(Me.chkUseQuotes)
        Me.grpExport.Controls.Add(Me.chkIncHeading)
        Me.grpExport.Controls.Add(Me.chkSkipNoSSAN)
        Me.grpExport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpExport.Location = New System.Drawing.Point(20, 20)
        Me.grpExport.Name = "grpExport"
        Me.grpExport.Size = New System.Drawing.Size(492, 192)
        Me.grpExport.TabIndex = 0
        Me.grpExport.TabStop = False
        Me.grpExport.Text = "Employee Data Export"
        '
        'rdoTabDelimited
        '
        Me.rdoTabDelimited.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoTabDelimited.Location = New System.Drawing.Point(12, 120)
        Me.rdoTabDelimited.Name = "rdoTabDelimited"
        Me.rdoTabDelimited.Size = New System.Drawing.Size(160, 16)
        Me.rdoTabDelimited.TabIndex = 5
        Me.rdoTabDelimited.Text = "Tab Delimited Fields"
        '
        'rdoCommaDelimited
        '
        Me.rdoCommaDelimited.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoCommaDelimited.Location = New System.Drawing.Point(12, 144)
        Me.rdoCommaDelimited.Name = "rdoCommaDelimited"
        Me.rdoCommaDelimited.Size = New System.Drawing.Size(156, 16)
        Me.rdoCommaDelimited.TabIndex = 6
        Me.rdoCommaDelimited.Text = "Comma Delimited Fields"
        '
        'rdoUndelimited
        '
        Me.rdoUndelimited.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoUndelimited.Location = New System.Drawing.Point(12, 168)
        Me.rdoUndelimited.Name = "rdoUndelimited"
        Me.rdoUndelimited.Size = New System.Drawing.Size(176, 16)
        Me.rdoUndelimited.TabIndex = 0
        Me.rdoUndelimited.Text = "Undelimited Fixed-Length Fields"
        '
        'chkUseZero
        '
        Me.chkUseZero.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseZero.Location = New System.Drawing.Point(12, 72)
        Me.chkUseZero.Name = "chkUseZero"
        Me.chkUseZero.Size = New System.Drawing.Size(228, 16)
        Me.chkUseZero.TabIndex = 3
        Me.chkUseZero.Text = "Export All Record Numbers as Zero"
        '
        'chkUseQuotes
        '
        Me.chkUseQuotes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseQuotes.Location = New System.Drawing.Point(12, 48)
        Me.chkUseQuotes.Name = "chkUseQuotes"
        Me.chkUseQuotes.Size = New System.Drawing.Size(228, 16)
        Me.chkUseQuotes.TabIndex = 2
        Me.chkUseQuotes.Text = "Surround Each Field with Quotation Marks"
        '
        'chkIncHeading
        '
        Me.chkIncHeading.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncHeading.Location = New System.Drawing.Point(12, 24)
        Me.chkIncHeading.Name = "chkIncHeading"
        Me.chkIncHeading.Size = New System.Drawing.Size(228, 16)
        Me.chkIncHeading.TabIndex = 1
        Me.chkIncHeading.Text = "Include Heading Line"
        '
        'chkSkipNoSSAN
        '
        Me.chkSkipNoSSAN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSkipNoSSAN.Location = New System.Drawing.Point(12, 96)
        Me.chkSkipNoSSAN.Name = "chkSkipNoSSAN"
        Me.chkSkipNoSSAN.Size = New System.Drawing.Size(360, 16)
        Me.chkSkipNoSSAN.TabIndex = 4
        Me.chkSkipNoSSAN.Text = "Skip any recipient without either a social security number or federal EIN."
        '
        'frmEx_LegacyEmData_Setup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(648, 354)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.pnlExport)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.grpExport)
        Me.Controls.Add(Me.pnlRun)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEx_LegacyEmData_Setup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Employee Data Export - Complete Format Setup"
        Me.pnlExport.ResumeLayout(False)
        Me.pnlRun.ResumeLayout(False)
        Me.grpExport.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
