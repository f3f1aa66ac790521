Partial Class DatePicker
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
    Friend WithEvents dtp As System.Windows.Forms.DateTimePicker
    Friend WithEvents txt As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.dtp = New System.Windows.Forms.DateTimePicker
        Me.txt = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'dtp
        '
        Me.dtp.CustomFormat = ""
        Me.dtp.Name = "dtp"
        Me.dtp.Size = New System.Drawing.Size(132, 20)
        Me.dtp.TabIndex = 0
        Me.dtp.TabStop = False
        '
        'txt
        '
        Me.txt.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt.Location = New System.Drawing.Point(4, 4)
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(104, 13)
        Me.txt.TabIndex = 0
        Me.txt.Text = ""
        '
        'DatePicker
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.txt, Me.dtp})
        Me.Name = "DatePicker"
        Me.Size = New System.Drawing.Size(136, 24)
        Me.ResumeLayout(False)

    End Sub

End Class
