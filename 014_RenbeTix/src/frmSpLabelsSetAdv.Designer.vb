Option Strict On
Option Explicit On 

Partial Public Class frmSpLabelsSetAdv
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ' Clean up any resources being used.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If

        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents nudUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLeftRight As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblLeftRight As System.Windows.Forms.Label
    Friend WithEvents chkPause As System.Windows.Forms.CheckBox
    Friend WithEvents lblUpDown As System.Windows.Forms.Label
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button

    ' Required designer variable.
    Private components As System.ComponentModel.IContainer

    ' Required method for Designer support - do not modify the contents of this method with the code editor.
    <DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.nudUpDown = New System.Windows.Forms.NumericUpDown
        Me.nudLeftRight = New System.Windows.Forms.NumericUpDown
        Me.lblLeftRight = New System.Windows.Forms.Label
        Me.chkPause = New System.Windows.Forms.CheckBox
        Me.lblUpDown = New System.Windows.Forms.Label
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        CType(Me.nudUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLeftRight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'nudUpDown
        '
        Me.nudUpDown.Location = New System.Drawing.Point(116, 16)
        Me.nudUpDown.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudUpDown.Name = "nudUpDown"
        Me.nudUpDown.Size = New System.Drawing.Size(56, 20)
        Me.nudUpDown.TabIndex = 35
        '
        'nudLeftRight
        '
        Me.nudLeftRight.Location = New System.Drawing.Point(116, 44)
        Me.nudLeftRight.Minimum = New Decimal(New Integer() {100, 0, 0, -2147483648})
        Me.nudLeftRight.Name = "nudLeftRight"
        Me.nudLeftRight.Size = New System.Drawing.Size(56, 20)
        Me.nudLeftRight.TabIndex = 37
        '
        'lblLeftRight
        '
        Me.lblLeftRight.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLeftRight.Location = New System.Drawing.Point(24, 48)
        Me.lblLeftRight.Name = "lblLeftRight"
        Me.lblLeftRight.Size = New System.Drawing.Size(92, 16)
        Me.lblLeftRight.TabIndex = 36
        Me.lblLeftRight.Text = "Left/Right Offset:"
        '
        'chkPause
        '
        Me.chkPause.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPause.Location = New System.Drawing.Point(24, 80)
        Me.chkPause.Name = "chkPause"
        Me.chkPause.Size = New System.Drawing.Size(160, 16)
        Me.chkPause.TabIndex = 38
        Me.chkPause.Text = "Pause between pages."
        '
        'lblUpDown
        '
        Me.lblUpDown.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblUpDown.Location = New System.Drawing.Point(24, 20)
        Me.lblUpDown.Name = "lblUpDown"
        Me.lblUpDown.Size = New System.Drawing.Size(92, 16)
        Me.lblUpDown.TabIndex = 34
        Me.lblUpDown.Text = "Up/Down Offset:"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(216, 80)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 41
        Me.btnHelp.Text = "Help"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(216, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 40
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(216, 16)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 39
        Me.btnOK.Text = "OK"
        '
        'frmSpLabelsSetAdv
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(334, 132)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.nudUpDown)
        Me.Controls.Add(Me.nudLeftRight)
        Me.Controls.Add(Me.lblLeftRight)
        Me.Controls.Add(Me.chkPause)
        Me.Controls.Add(Me.lblUpDown)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmSpLabelsSetAdv"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        CType(Me.nudUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLeftRight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
