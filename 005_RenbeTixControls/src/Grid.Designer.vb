Option Strict On
Option Explicit On

Partial Public Class Grid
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

    Friend WithEvents txt As System.Windows.Forms.TextBox
    Friend WithEvents vsb As System.Windows.Forms.VScrollBar

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txt = New System.Windows.Forms.TextBox()
        Me.vsb = New System.Windows.Forms.VScrollBar()
        Me.SuspendLayout()
        '
        'txt
        '
        Me.txt.BackColor = System.Drawing.SystemColors.Window
        Me.txt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt.Location = New System.Drawing.Point(2, 24)
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(56, 13)
        Me.txt.TabIndex = 0
        Me.txt.Text = ""
        Me.txt.Visible = False
        '
        'vsb
        '
        Me.vsb.Location = New System.Drawing.Point(240, 21)
        Me.vsb.Name = "vsb"
        Me.vsb.Size = New System.Drawing.Size(17, 96)
        Me.vsb.TabIndex = 1
        Me.vsb.TabStop = False
        Me.vsb.Visible = False
        '
        'Grid
        '
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.txt)
        Me.Controls.Add(Me.vsb)
        Me.Name = "Grid"
        Me.Size = New System.Drawing.Size(258, 118)
        Me.ResumeLayout(False)

    End Sub

End Class
