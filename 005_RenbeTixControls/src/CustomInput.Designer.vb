Partial Class CustomInput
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
    Friend WithEvents dtp As RenbeTix.Controls.DatePicker
    Friend WithEvents txt As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.dtp = New RenbeTix.Controls.DatePicker
        Me.txt = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'dtp
        '
        Me.dtp.Name = "dtp"
        Me.dtp.Size = New System.Drawing.Size(116, 20)
        Me.dtp.TabIndex = 0
        Me.dtp.Value = New Date(CType(0, Long))
        '
        'txt
        '
        Me.txt.Name = "txt"
        Me.txt.TabIndex = 1
        Me.txt.Text = ""
        Me.txt.Visible = False
        '
        'Input
        '
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.txt, Me.dtp})
        Me.Name = "Input"
        Me.Size = New System.Drawing.Size(116, 20)
        Me.ResumeLayout(False)

    End Sub

End Class
