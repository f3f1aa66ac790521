Partial Class frmDDOrgModAdv
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents grpOriginatorOption As System.Windows.Forms.GroupBox
    Friend WithEvents rdoFEIN_Right9 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoFEIN_RightSpace As System.Windows.Forms.RadioButton
    Friend WithEvents rdoFEIN_Right1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoFEIN_LeftSpace As System.Windows.Forms.RadioButton
    Friend WithEvents rdoACH As System.Windows.Forms.RadioButton
    Friend WithEvents grpFile As System.Windows.Forms.GroupBox
    Friend WithEvents btnHeaderFileSpec As System.Windows.Forms.Button
    Friend WithEvents txtHeaderFileSpec As System.Windows.Forms.TextBox
    Friend WithEvents chkUseHeader As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.grpOriginatorOption = New System.Windows.Forms.GroupBox
        Me.rdoFEIN_Right9 = New System.Windows.Forms.RadioButton
        Me.rdoFEIN_RightSpace = New System.Windows.Forms.RadioButton
        Me.rdoFEIN_Right1 = New System.Windows.Forms.RadioButton
        Me.rdoFEIN_LeftSpace = New System.Windows.Forms.RadioButton
        Me.rdoACH = New System.Windows.Forms.RadioButton
        Me.grpFile = New System.Windows.Forms.GroupBox
        Me.btnHeaderFileSpec = New System.Windows.Forms.Button
        Me.txtHeaderFileSpec = New System.Windows.Forms.TextBox
        Me.chkUseHeader = New System.Windows.Forms.CheckBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.grpOriginatorOption.SuspendLayout()
        Me.grpFile.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpOriginatorOption
        '
        Me.grpOriginatorOption.Controls.Add(Me.rdoFEIN_Right9)
        Me.grpOriginatorOption.Controls.Add(Me.rdoFEIN_RightSpace)
        Me.grpOriginatorOption.Controls.Add(Me.rdoFEIN_Right1)
        Me.grpOriginatorOption.Controls.Add(Me.rdoFEIN_LeftSpace)
        Me.grpOriginatorOption.Controls.Add(Me.rdoACH)
        Me.grpOriginatorOption.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpOriginatorOption.Location = New System.Drawing.Point(20, 20)
        Me.grpOriginatorOption.Name = "grpOriginatorOption"
        Me.grpOriginatorOption.Size = New System.Drawing.Size(356, 132)
        Me.grpOriginatorOption.TabIndex = 6
        Me.grpOriginatorOption.TabStop = False
        Me.grpOriginatorOption.Text = "File Header Record, Immediate Origin (Field 4) Options"
        '
        'rdoFEIN_Right9
        '
        Me.rdoFEIN_Right9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoFEIN_Right9.Location = New System.Drawing.Point(12, 104)
        Me.rdoFEIN_Right9.Name = "rdoFEIN_Right9"
        Me.rdoFEIN_Right9.Size = New System.Drawing.Size(304, 16)
        Me.rdoFEIN_Right9.TabIndex = 4
        Me.rdoFEIN_Right9.Text = "Use the company ID right justified with a leading '9'."
        '
        'rdoFEIN_RightSpace
        '
        Me.rdoFEIN_RightSpace.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoFEIN_RightSpace.Location = New System.Drawing.Point(12, 84)
        Me.rdoFEIN_RightSpace.Name = "rdoFEIN_RightSpace"
        Me.rdoFEIN_RightSpace.Size = New System.Drawing.Size(304, 16)
        Me.rdoFEIN_RightSpace.TabIndex = 3
        Me.rdoFEIN_RightSpace.Text = "Use the federal EIN right justified with a leading space."
        '
        'rdoFEIN_Right1
        '
        Me.rdoFEIN_Right1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoFEIN_Right1.Location = New System.Drawing.Point(12, 64)
        Me.rdoFEIN_Right1.Name = "rdoFEIN_Right1"
        Me.rdoFEIN_Right1.Size = New System.Drawing.Size(304, 16)
        Me.rdoFEIN_Right1.TabIndex = 2
        Me.rdoFEIN_Right1.Text = "Use the federal EIN right justified with a leading '1'."
        '
        'rdoFEIN_LeftSpace
        '
        Me.rdoFEIN_LeftSpace.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoFEIN_LeftSpace.Location = New System.Drawing.Point(12, 44)
        Me.rdoFEIN_LeftSpace.Name = "rdoFEIN_LeftSpace"
        Me.rdoFEIN_LeftSpace.Size = New System.Drawing.Size(304, 16)
        Me.rdoFEIN_LeftSpace.TabIndex = 1
        Me.rdoFEIN_LeftSpace.Text = "Use the federal EIN left justified with a trailing space."
        '
        'rdoACH
        '
        Me.rdoACH.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoACH.Location = New System.Drawing.Point(12, 24)
        Me.rdoACH.Name = "rdoACH"
        Me.rdoACH.Size = New System.Drawing.Size(304, 16)
        Me.rdoACH.TabIndex = 0
        Me.rdoACH.Text = "Use bank routing number."
        '
        'grpFile
        '
        Me.grpFile.Controls.Add(Me.btnHeaderFileSpec)
        Me.grpFile.Controls.Add(Me.txtHeaderFileSpec)
        Me.grpFile.Controls.Add(Me.chkUseHeader)
        Me.grpFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpFile.Location = New System.Drawing.Point(20, 164)
        Me.grpFile.Name = "grpFile"
        Me.grpFile.Size = New System.Drawing.Size(476, 64)
        Me.grpFile.TabIndex = 2
        Me.grpFile.TabStop = False
        Me.grpFile.Text = "Header File"
        '
        'btnHeaderFileSpec
        '
        Me.btnHeaderFileSpec.Enabled = False
        Me.btnHeaderFileSpec.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHeaderFileSpec.Location = New System.Drawing.Point(440, 24)
        Me.btnHeaderFileSpec.Name = "btnHeaderFileSpec"
        Me.btnHeaderFileSpec.Size = New System.Drawing.Size(22, 20)
        Me.btnHeaderFileSpec.TabIndex = 2
        Me.btnHeaderFileSpec.TabStop = False
        Me.btnHeaderFileSpec.Text = "..."
        '
        'txtHeaderFileSpec
        '
        Me.txtHeaderFileSpec.Enabled = False
        Me.txtHeaderFileSpec.Location = New System.Drawing.Point(124, 24)
        Me.txtHeaderFileSpec.MaxLength = 255
        Me.txtHeaderFileSpec.Name = "txtHeaderFileSpec"
        Me.txtHeaderFileSpec.Size = New System.Drawing.Size(312, 20)
        Me.txtHeaderFileSpec.TabIndex = 1
        Me.txtHeaderFileSpec.Text = ""
        '
        'chkUseHeader
        '
        Me.chkUseHeader.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseHeader.Location = New System.Drawing.Point(16, 28)
        Me.chkUseHeader.Name = "chkUseHeader"
        Me.chkUseHeader.Size = New System.Drawing.Size(104, 16)
        Me.chkUseHeader.TabIndex = 0
        Me.chkUseHeader.Text = "Use header:"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(398, 92)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 9
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(398, 60)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(398, 28)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        '
        'frmDDOrgModAdv
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(514, 266)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grpOriginatorOption)
        Me.Controls.Add(Me.grpFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmDDOrgModAdv"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Direct Deposit Originator Setup - Advanced Settings"
        Me.grpOriginatorOption.ResumeLayout(False)
        Me.grpFile.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
