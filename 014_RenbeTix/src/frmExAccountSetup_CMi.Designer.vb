Partial Class frmExAccountSetup_CMi
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lsv = New System.Windows.Forms.ListView
        Me.colCategory = New System.Windows.Forms.ColumnHeader
        Me.colFamily = New System.Windows.Forms.ColumnHeader
        Me.colId = New System.Windows.Forms.ColumnHeader
        Me.colTitle = New System.Windows.Forms.ColumnHeader
        Me.colType = New System.Windows.Forms.ColumnHeader
        Me.btnFileFormat = New System.Windows.Forms.Button
        Me.pnl = New System.Windows.Forms.Panel
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnAccounts = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.pnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'lsv
        '
        Me.lsv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCategory, Me.colFamily, Me.colId, Me.colTitle, Me.colType})
        Me.lsv.FullRowSelect = True
        Me.lsv.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsv.HideSelection = False
        Me.lsv.Location = New System.Drawing.Point(20, 20)
        Me.lsv.MultiSelect = False
        Me.lsv.Name = "lsv"
        Me.lsv.Size = New System.Drawing.Size(284, 416)
        Me.lsv.TabIndex = 0
        Me.lsv.View = System.Windows.Forms.View.Details
        '
        'colCategory
        '
        Me.colCategory.Width = 0
        '
        'colFamily
        '
        Me.colFamily.Width = 0
        '
        'colId
        '
        Me.colId.Width = 0
        '
        'colTitle
        '
        Me.colTitle.Text = "Data"
        Me.colTitle.Width = 200
        '
        'colType
        '
        Me.colType.Text = "Type"
        '
        'btnFileFormat
        '
        Me.btnFileFormat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFileFormat.Location = New System.Drawing.Point(6, 44)
        Me.btnFileFormat.Name = "btnFileFormat"
        Me.btnFileFormat.Size = New System.Drawing.Size(104, 24)
        Me.btnFileFormat.TabIndex = 1
        Me.btnFileFormat.TabStop = False
        Me.btnFileFormat.Text = "Setup File Format..."
        Me.btnFileFormat.Visible = False
        '
        'pnl
        '
        Me.pnl.Controls.Add(Me.btnHelp)
        Me.pnl.Controls.Add(Me.btnAccounts)
        Me.pnl.Controls.Add(Me.btnClose)
        Me.pnl.Controls.Add(Me.btnFileFormat)
        Me.pnl.Location = New System.Drawing.Point(320, 12)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(116, 148)
        Me.pnl.TabIndex = 1
        '
        'btnHelp
        '
        Me.btnHelp.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(6, 116)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(104, 24)
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.Text = "Help"
        '
        'btnAccounts
        '
        Me.btnAccounts.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnAccounts.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAccounts.Location = New System.Drawing.Point(6, 8)
        Me.btnAccounts.Name = "btnAccounts"
        Me.btnAccounts.Size = New System.Drawing.Size(104, 24)
        Me.btnAccounts.TabIndex = 0
        Me.btnAccounts.Text = "Setup Accounts..."
        '
        'btnClose
        '
        Me.btnClose.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(6, 80)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(104, 24)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        '
        'frmExAccountSetup_CMi
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(446, 464)
        Me.Controls.Add(Me.lsv)
        Me.Controls.Add(Me.pnl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmExAccountSetup_CMi"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " C-Store Books GL Export Account Setup"
        Me.pnl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents colTitle As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCategory As System.Windows.Forms.ColumnHeader
    Friend WithEvents lsv As System.Windows.Forms.ListView
    Friend WithEvents pnl As System.Windows.Forms.Panel
    Friend WithEvents colId As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnAccounts As System.Windows.Forms.Button
    Friend WithEvents colType As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnFileFormat As System.Windows.Forms.Button
    Friend WithEvents colFamily As System.Windows.Forms.ColumnHeader
End Class
