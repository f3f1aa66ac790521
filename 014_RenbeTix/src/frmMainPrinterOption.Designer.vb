<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMainPrinterOption
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.MdiParent = fMain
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
    Friend WithEvents chkUseENTER As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseSound As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoCapitals As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.rdoUser = New System.Windows.Forms.RadioButton
        Me.rdoInstallation = New System.Windows.Forms.RadioButton
        Me.cboPrinter = New System.Windows.Forms.ComboBox
        Me.lblPrinter = New System.Windows.Forms.Label
        Me.cboPaperSource = New System.Windows.Forms.ComboBox
        Me.lblPaperSource = New System.Windows.Forms.Label
        Me.lnkUser = New System.Windows.Forms.LinkLabel
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'rdoUser
        '
        Me.rdoUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoUser.Location = New System.Drawing.Point(20, 20)
        Me.rdoUser.Name = "rdoUser"
        Me.rdoUser.Size = New System.Drawing.Size(268, 16)
        Me.rdoUser.TabIndex = 0
        Me.rdoUser.Text = "Use the printer selected in the user settings."
        '
        'rdoInstallation
        '
        Me.rdoInstallation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoInstallation.Location = New System.Drawing.Point(20, 88)
        Me.rdoInstallation.Name = "rdoInstallation"
        Me.rdoInstallation.Size = New System.Drawing.Size(268, 16)
        Me.rdoInstallation.TabIndex = 2
        Me.rdoInstallation.Text = "Use the printer selected for this computer."
        '
        'cboPrinter
        '
        Me.cboPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPrinter.Location = New System.Drawing.Point(142, 112)
        Me.cboPrinter.MaxDropDownItems = 20
        Me.cboPrinter.MaxLength = 80
        Me.cboPrinter.Name = "cboPrinter"
        Me.cboPrinter.Size = New System.Drawing.Size(282, 21)
        Me.cboPrinter.TabIndex = 4
        '
        'lblPrinter
        '
        Me.lblPrinter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPrinter.Location = New System.Drawing.Point(38, 116)
        Me.lblPrinter.Name = "lblPrinter"
        Me.lblPrinter.Size = New System.Drawing.Size(102, 16)
        Me.lblPrinter.TabIndex = 3
        Me.lblPrinter.Text = "Printer for Reports:"
        '
        'cboPaperSource
        '
        Me.cboPaperSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPaperSource.Location = New System.Drawing.Point(142, 140)
        Me.cboPaperSource.MaxDropDownItems = 20
        Me.cboPaperSource.Name = "cboPaperSource"
        Me.cboPaperSource.Size = New System.Drawing.Size(282, 21)
        Me.cboPaperSource.TabIndex = 6
        '
        'lblPaperSource
        '
        Me.lblPaperSource.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblPaperSource.Location = New System.Drawing.Point(38, 144)
        Me.lblPaperSource.Name = "lblPaperSource"
        Me.lblPaperSource.Size = New System.Drawing.Size(102, 16)
        Me.lblPaperSource.TabIndex = 5
        Me.lblPaperSource.Text = "Paper Source:"
        '
        'lnkUser
        '
        Me.lnkUser.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkUser.Location = New System.Drawing.Point(36, 44)
        Me.lnkUser.Name = "lnkUser"
        Me.lnkUser.Size = New System.Drawing.Size(196, 16)
        Me.lnkUser.TabIndex = 1
        Me.lnkUser.TabStop = True
        Me.lnkUser.Text = "User Settings"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(324, 184)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 9
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(220, 184)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(116, 184)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "OK"
        '
        'frmMainPrinterOption
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(442, 232)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lnkUser)
        Me.Controls.Add(Me.cboPaperSource)
        Me.Controls.Add(Me.lblPaperSource)
        Me.Controls.Add(Me.cboPrinter)
        Me.Controls.Add(Me.lblPrinter)
        Me.Controls.Add(Me.rdoInstallation)
        Me.Controls.Add(Me.rdoUser)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMainPrinterOption"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Report Printer Options"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents rdoUser As System.Windows.Forms.RadioButton
    Friend WithEvents rdoInstallation As System.Windows.Forms.RadioButton
    Friend WithEvents cboPrinter As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrinter As System.Windows.Forms.Label
    Friend WithEvents cboPaperSource As System.Windows.Forms.ComboBox
    Friend WithEvents lblPaperSource As System.Windows.Forms.Label
    Friend WithEvents lnkUser As System.Windows.Forms.LinkLabel
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
