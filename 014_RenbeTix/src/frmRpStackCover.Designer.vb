Partial Public Class frmRpStackCover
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

    Friend WithEvents lblStackName As System.Windows.Forms.Label
    Friend WithEvents txtStackName As System.Windows.Forms.TextBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents chkIncludeCompany As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeStack As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludePeriod As System.Windows.Forms.CheckBox
    Friend WithEvents chkIncludeList As System.Windows.Forms.CheckBox
    Friend WithEvents lnkLayout As System.Windows.Forms.LinkLabel
    Friend WithEvents chkIncludeAddress As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblStackName = New System.Windows.Forms.Label
        Me.txtStackName = New System.Windows.Forms.TextBox
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.chkIncludeCompany = New System.Windows.Forms.CheckBox
        Me.chkIncludeStack = New System.Windows.Forms.CheckBox
        Me.chkIncludePeriod = New System.Windows.Forms.CheckBox
        Me.chkIncludeList = New System.Windows.Forms.CheckBox
        Me.lnkLayout = New System.Windows.Forms.LinkLabel
        Me.chkIncludeAddress = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'lblStackName
        '
        Me.lblStackName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblStackName.Location = New System.Drawing.Point(20, 20)
        Me.lblStackName.Name = "lblStackName"
        Me.lblStackName.Size = New System.Drawing.Size(76, 16)
        Me.lblStackName.TabIndex = 0
        Me.lblStackName.Text = "Stack Name:"
        '
        'txtStackName
        '
        Me.txtStackName.Location = New System.Drawing.Point(100, 16)
        Me.txtStackName.Name = "txtStackName"
        Me.txtStackName.ReadOnly = True
        Me.txtStackName.Size = New System.Drawing.Size(192, 20)
        Me.txtStackName.TabIndex = 1
        Me.txtStackName.TabStop = False
        Me.txtStackName.Text = ""
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(336, 80)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 8
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(336, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(336, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'chkIncludeCompany
        '
        Me.chkIncludeCompany.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeCompany.Location = New System.Drawing.Point(20, 60)
        Me.chkIncludeCompany.Name = "chkIncludeCompany"
        Me.chkIncludeCompany.Size = New System.Drawing.Size(248, 16)
        Me.chkIncludeCompany.TabIndex = 2
        Me.chkIncludeCompany.Text = "Include the company name."
        '
        'chkIncludeStack
        '
        Me.chkIncludeStack.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeStack.Location = New System.Drawing.Point(20, 108)
        Me.chkIncludeStack.Name = "chkIncludeStack"
        Me.chkIncludeStack.Size = New System.Drawing.Size(248, 16)
        Me.chkIncludeStack.TabIndex = 3
        Me.chkIncludeStack.Text = "Include the name of this stack."
        '
        'chkIncludePeriod
        '
        Me.chkIncludePeriod.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludePeriod.Location = New System.Drawing.Point(20, 132)
        Me.chkIncludePeriod.Name = "chkIncludePeriod"
        Me.chkIncludePeriod.Size = New System.Drawing.Size(248, 16)
        Me.chkIncludePeriod.TabIndex = 4
        Me.chkIncludePeriod.Text = "Include the reporting period."
        '
        'chkIncludeList
        '
        Me.chkIncludeList.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeList.Location = New System.Drawing.Point(20, 156)
        Me.chkIncludeList.Name = "chkIncludeList"
        Me.chkIncludeList.Size = New System.Drawing.Size(248, 16)
        Me.chkIncludeList.TabIndex = 5
        Me.chkIncludeList.Text = "Include a list of reports in the stack."
        '
        'lnkLayout
        '
        Me.lnkLayout.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkLayout.Location = New System.Drawing.Point(340, 232)
        Me.lnkLayout.Name = "lnkLayout"
        Me.lnkLayout.Size = New System.Drawing.Size(88, 16)
        Me.lnkLayout.TabIndex = 9
        Me.lnkLayout.TabStop = True
        Me.lnkLayout.Text = "Report Layout"
        '
        'chkIncludeAddress
        '
        Me.chkIncludeAddress.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeAddress.Location = New System.Drawing.Point(20, 84)
        Me.chkIncludeAddress.Name = "chkIncludeAddress"
        Me.chkIncludeAddress.Size = New System.Drawing.Size(248, 16)
        Me.chkIncludeAddress.TabIndex = 10
        Me.chkIncludeAddress.Text = "Include the company address."
        '
        'frmRpStackCover
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(466, 266)
        Me.Controls.Add(Me.chkIncludeAddress)
        Me.Controls.Add(Me.lnkLayout)
        Me.Controls.Add(Me.chkIncludeList)
        Me.Controls.Add(Me.chkIncludePeriod)
        Me.Controls.Add(Me.chkIncludeStack)
        Me.Controls.Add(Me.chkIncludeCompany)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtStackName)
        Me.Controls.Add(Me.lblStackName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRpStackCover"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Cover Sheet Options"
        Me.ResumeLayout(False)

    End Sub

End Class
