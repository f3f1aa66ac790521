Option Strict On
Option Explicit On 

Partial Public Class ReportButton
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    Friend WithEvents grp As System.Windows.Forms.GroupBox
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents lnkLayout As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSetup As System.Windows.Forms.LinkLabel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.grp = New System.Windows.Forms.GroupBox
        Me.lnkSetup = New System.Windows.Forms.LinkLabel
        Me.lnkLayout = New System.Windows.Forms.LinkLabel
        Me.lblCaption = New System.Windows.Forms.Label
        Me.btnRun = New System.Windows.Forms.Button
        Me.grp.SuspendLayout()
        Me.SuspendLayout()
        '
        'grp
        '
        Me.grp.Controls.AddRange(New System.Windows.Forms.Control() {Me.lnkSetup, Me.lnkLayout, Me.lblCaption, Me.btnRun})
        Me.grp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(332, 56)
        Me.grp.TabIndex = 0
        Me.grp.TabStop = False
        '
        'lnkSetup
        '
        Me.lnkSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkSetup.LinkColor = System.Drawing.Color.Blue
        Me.lnkSetup.Location = New System.Drawing.Point(104, 39)
        Me.lnkSetup.Name = "lnkSetup"
        Me.lnkSetup.Size = New System.Drawing.Size(80, 14)
        Me.lnkSetup.TabIndex = 7
        Me.lnkSetup.TabStop = True
        Me.lnkSetup.Text = "Report Setup"
        '
        'lnkLayout
        '
        Me.lnkLayout.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkLayout.LinkColor = System.Drawing.Color.Blue
        Me.lnkLayout.Location = New System.Drawing.Point(6, 39)
        Me.lnkLayout.Name = "lnkLayout"
        Me.lnkLayout.Size = New System.Drawing.Size(80, 14)
        Me.lnkLayout.TabIndex = 6
        Me.lnkLayout.TabStop = True
        Me.lnkLayout.Text = "Report Layout"
        '
        'lblCaption
        '
        Me.lblCaption.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCaption.Location = New System.Drawing.Point(8, 10)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(196, 26)
        Me.lblCaption.TabIndex = 1
        '
        'btnRun
        '
        Me.btnRun.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRun.Location = New System.Drawing.Point(207, 12)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(116, 24)
        Me.btnRun.TabIndex = 0
        '
        'ReportButton
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.grp})
        Me.Name = "ReportButton"
        Me.Size = New System.Drawing.Size(332, 60)
        Me.grp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
