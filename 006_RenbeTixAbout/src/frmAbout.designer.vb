<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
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
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents lblEdition As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblMax As System.Windows.Forms.Label
    Friend WithEvents lblCustomer As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lnk As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCopyright As System.Windows.Forms.Label
    Friend WithEvents lblRenbeTix As System.Windows.Forms.Label
    Friend WithEvents lblVersionData As System.Windows.Forms.Label
    Friend WithEvents lblMaxData As System.Windows.Forms.Label
    Friend WithEvents lblCustomerData As System.Windows.Forms.Label
    Friend WithEvents pnlJoe As System.Windows.Forms.Panel
    Friend WithEvents lblLead As System.Windows.Forms.Label
    Friend WithEvents lblJoe As System.Windows.Forms.Label
    Friend WithEvents lblProvider As System.Windows.Forms.Label
    Friend WithEvents lblProviderData As System.Windows.Forms.Label
    Friend WithEvents pic As System.Windows.Forms.PictureBox
    Friend WithEvents lblSQLIsAvailable As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.Container

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAbout))
        Me.lblCustomerData = New System.Windows.Forms.Label
        Me.lnk = New System.Windows.Forms.LinkLabel
        Me.lblVersionData = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblCustomer = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.lblRenbeTix = New System.Windows.Forms.Label
        Me.lblMax = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblEdition = New System.Windows.Forms.Label
        Me.lblCopyright = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblMaxData = New System.Windows.Forms.Label
        Me.pnlJoe = New System.Windows.Forms.Panel
        Me.lblJoe = New System.Windows.Forms.Label
        Me.lblLead = New System.Windows.Forms.Label
        Me.lblProvider = New System.Windows.Forms.Label
        Me.lblProviderData = New System.Windows.Forms.Label
        Me.pic = New System.Windows.Forms.PictureBox
        Me.lblSQLIsAvailable = New System.Windows.Forms.Label
        Me.pnlJoe.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCustomerData
        '
        Me.lblCustomerData.Location = New System.Drawing.Point(220, 108)
        Me.lblCustomerData.Name = "lblCustomerData"
        Me.lblCustomerData.Size = New System.Drawing.Size(68, 12)
        Me.lblCustomerData.TabIndex = 14
        Me.lblCustomerData.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lnk
        '
        Me.lnk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnk.Location = New System.Drawing.Point(92, 194)
        Me.lnk.Name = "lnk"
        Me.lnk.Size = New System.Drawing.Size(264, 14)
        Me.lnk.TabIndex = 1
        Me.lnk.TabStop = True
        Me.lnk.Text = "www.renbetix.example"
        Me.lnk.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblVersionData
        '
        Me.lblVersionData.Location = New System.Drawing.Point(152, 76)
        Me.lblVersionData.Name = "lblVersionData"
        Me.lblVersionData.Size = New System.Drawing.Size(136, 12)
        Me.lblVersionData.TabIndex = 14
        Me.lblVersionData.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(92, 216)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(348, 1)
        Me.Panel1.TabIndex = 9
        '
        'lblCustomer
        '
        Me.lblCustomer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCustomer.Location = New System.Drawing.Point(92, 108)
        Me.lblCustomer.Name = "lblCustomer"
        Me.lblCustomer.Size = New System.Drawing.Size(120, 12)
        Me.lblCustomer.TabIndex = 7
        Me.lblCustomer.Text = "Customer Number:"
        '
        'lblName
        '
        Me.lblName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(92, 24)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(268, 24)
        Me.lblName.TabIndex = 1
        Me.lblName.Text = "RenbeTix Payroll YYYY"
        '
        'lblRenbeTix
        '
        Me.lblRenbeTix.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRenbeTix.Location = New System.Drawing.Point(92, 144)
        Me.lblRenbeTix.Name = "lblRenbeTix"
        Me.lblRenbeTix.Size = New System.Drawing.Size(324, 50)
        Me.lblRenbeTix.TabIndex = 13
        '
        'lblMax
        '
        Me.lblMax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMax.Location = New System.Drawing.Point(92, 92)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.Size = New System.Drawing.Size(120, 12)
        Me.lblMax.TabIndex = 5
        Me.lblMax.Text = "Maximum Employees:"
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(364, 24)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(100, 24)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        '
        'lblEdition
        '
        Me.lblEdition.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblEdition.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEdition.Location = New System.Drawing.Point(92, 56)
        Me.lblEdition.Name = "lblEdition"
        Me.lblEdition.Size = New System.Drawing.Size(268, 16)
        Me.lblEdition.TabIndex = 2
        Me.lblEdition.Text = "Edition"
        '
        'lblCopyright
        '
        Me.lblCopyright.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCopyright.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCopyright.Location = New System.Drawing.Point(92, 224)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(364, 52)
        Me.lblCopyright.TabIndex = 11
        Me.lblCopyright.Text = "Copyright © 1995-2005 Sample Software Company, Inc.  All product names ar" & _
            "e trademarks or registered trademarks of their respective companies."
        '
        'lblVersion
        '
        Me.lblVersion.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblVersion.Location = New System.Drawing.Point(92, 76)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(56, 12)
        Me.lblVersion.TabIndex = 3
        Me.lblVersion.Text = "Version:"
        '
        'lblMaxData
        '
        Me.lblMaxData.Location = New System.Drawing.Point(220, 92)
        Me.lblMaxData.Name = "lblMaxData"
        Me.lblMaxData.Size = New System.Drawing.Size(68, 12)
        Me.lblMaxData.TabIndex = 14
        Me.lblMaxData.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnlJoe
        '
        Me.pnlJoe.Controls.Add(Me.lblJoe)
        Me.pnlJoe.Controls.Add(Me.lblLead)
        Me.pnlJoe.Location = New System.Drawing.Point(488, 40)
        Me.pnlJoe.Name = "pnlJoe"
        Me.pnlJoe.Size = New System.Drawing.Size(372, 224)
        Me.pnlJoe.TabIndex = 15
        Me.pnlJoe.Visible = False
        '
        'lblJoe
        '
        Me.lblJoe.Font = New System.Drawing.Font("Microsoft Sans Serif", 32.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJoe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblJoe.Location = New System.Drawing.Point(24, 84)
        Me.lblJoe.Name = "lblJoe"
        Me.lblJoe.Size = New System.Drawing.Size(308, 80)
        Me.lblJoe.TabIndex = 1
        Me.lblJoe.Text = "A. Programmer"
        Me.lblJoe.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLead
        '
        Me.lblLead.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLead.Location = New System.Drawing.Point(24, 44)
        Me.lblLead.Name = "lblLead"
        Me.lblLead.Size = New System.Drawing.Size(308, 28)
        Me.lblLead.TabIndex = 0
        Me.lblLead.Text = "This Program Was Written By"
        Me.lblLead.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblProvider
        '
        Me.lblProvider.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProvider.ForeColor = System.Drawing.Color.Red
        Me.lblProvider.Location = New System.Drawing.Point(92, 124)
        Me.lblProvider.Name = "lblProvider"
        Me.lblProvider.Size = New System.Drawing.Size(120, 12)
        Me.lblProvider.TabIndex = 16
        Me.lblProvider.Text = "Data Provider:"
        Me.lblProvider.Visible = False
        '
        'lblProviderData
        '
        Me.lblProviderData.ForeColor = System.Drawing.Color.Red
        Me.lblProviderData.Location = New System.Drawing.Point(220, 124)
        Me.lblProviderData.Name = "lblProviderData"
        Me.lblProviderData.Size = New System.Drawing.Size(68, 12)
        Me.lblProviderData.TabIndex = 17
        Me.lblProviderData.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblProviderData.Visible = False
        '
        'pic
        '
        Me.pic.Image = CType(resources.GetObject("pic.Image"), System.Drawing.Image)
        Me.pic.Location = New System.Drawing.Point(20, 28)
        Me.pic.Name = "pic"
        Me.pic.Size = New System.Drawing.Size(48, 48)
        Me.pic.TabIndex = 18
        Me.pic.TabStop = False
        '
        'lblSQLIsAvailable
        '
        Me.lblSQLIsAvailable.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSQLIsAvailable.Location = New System.Drawing.Point(376, 57)
        Me.lblSQLIsAvailable.Name = "lblSQLIsAvailable"
        Me.lblSQLIsAvailable.Size = New System.Drawing.Size(140, 16)
        Me.lblSQLIsAvailable.TabIndex = 19
        Me.lblSQLIsAvailable.Text = "(with SQL Server ® Support)"
        Me.lblSQLIsAvailable.Visible = False
        '
        'frmAbout
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.CancelButton = Me.btnOK
        Me.ClientSize = New System.Drawing.Size(482, 312)
        Me.Controls.Add(Me.pnlJoe)
        Me.Controls.Add(Me.pic)
        Me.Controls.Add(Me.lblProviderData)
        Me.Controls.Add(Me.lblProvider)
        Me.Controls.Add(Me.lblVersionData)
        Me.Controls.Add(Me.lblCustomerData)
        Me.Controls.Add(Me.lblMaxData)
        Me.Controls.Add(Me.lblRenbeTix)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.lnk)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblCustomer)
        Me.Controls.Add(Me.lblMax)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblEdition)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.lblSQLIsAvailable)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAbout"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " About"
        Me.pnlJoe.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
