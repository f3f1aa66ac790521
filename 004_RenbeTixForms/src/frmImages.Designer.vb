Partial Class frmImages
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents picEFile As System.Windows.Forms.PictureBox
    Friend WithEvents picDOL As System.Windows.Forms.PictureBox
    Friend WithEvents picBigX As System.Windows.Forms.PictureBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmImages))
        Me.picEFile = New System.Windows.Forms.PictureBox
        Me.picDOL = New System.Windows.Forms.PictureBox
        Me.picBigX = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'picEFile
        '
        Me.picEFile.Image = CType(resources.GetObject("picEFile.Image"), System.Drawing.Image)
        Me.picEFile.Location = New System.Drawing.Point(40, 24)
        Me.picEFile.Name = "picEFile"
        Me.picEFile.Size = New System.Drawing.Size(100, 24)
        Me.picEFile.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picEFile.TabIndex = 0
        Me.picEFile.TabStop = False
        '
        'picDOL
        '
        Me.picDOL.Image = CType(resources.GetObject("picDOL.Image"), System.Drawing.Image)
        Me.picDOL.Location = New System.Drawing.Point(40, 64)
        Me.picDOL.Name = "picDOL"
        Me.picDOL.Size = New System.Drawing.Size(28, 28)
        Me.picDOL.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picDOL.TabIndex = 1
        Me.picDOL.TabStop = False
        '
        'picBigX
        '
        Me.picBigX.BackColor = System.Drawing.Color.Transparent
        Me.picBigX.Image = CType(resources.GetObject("picBigX.Image"), System.Drawing.Image)
        Me.picBigX.Location = New System.Drawing.Point(152, 76)
        Me.picBigX.Name = "picBigX"
        Me.picBigX.Size = New System.Drawing.Size(28, 36)
        Me.picBigX.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBigX.TabIndex = 2
        Me.picBigX.TabStop = False
        '
        'frmImages
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(448, 266)
        Me.Controls.Add(Me.picBigX)
        Me.Controls.Add(Me.picDOL)
        Me.Controls.Add(Me.picEFile)
        Me.Name = "frmImages"
        Me.Text = "N04_Images"
        Me.ResumeLayout(False)

    End Sub

End Class
