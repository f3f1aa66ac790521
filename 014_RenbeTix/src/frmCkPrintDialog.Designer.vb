Option Strict Off
Option Explicit On

Partial Public Class frmCkPrintDialog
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

   Friend WithEvents pic As System.Windows.Forms.PictureBox
   Friend WithEvents btnYes As System.Windows.Forms.Button
   Friend WithEvents btnNo As System.Windows.Forms.Button
   Friend WithEvents btnAll As System.Windows.Forms.Button
   Friend WithEvents btnCancel As System.Windows.Forms.Button
   Friend WithEvents lblNow As System.Windows.Forms.Label
   <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
      Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmCkPrintDialog))
      Me.pic = New System.Windows.Forms.PictureBox
      Me.btnYes = New System.Windows.Forms.Button
      Me.btnNo = New System.Windows.Forms.Button
      Me.btnAll = New System.Windows.Forms.Button
      Me.btnCancel = New System.Windows.Forms.Button
      Me.lblNow = New System.Windows.Forms.Label
      Me.SuspendLayout()
      '
      'pic
      '
      Me.pic.Image = CType(resources.GetObject("pic.Image"), System.Drawing.Bitmap)
      Me.pic.Location = New System.Drawing.Point(28, 20)
      Me.pic.Name = "pic"
      Me.pic.Size = New System.Drawing.Size(40, 40)
      Me.pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
      Me.pic.TabIndex = 0
      Me.pic.TabStop = False
      '
      'btnYes
      '
      Me.btnYes.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnYes.Location = New System.Drawing.Point(40, 124)
      Me.btnYes.Name = "btnYes"
      Me.btnYes.Size = New System.Drawing.Size(96, 24)
      Me.btnYes.TabIndex = 1
      Me.btnYes.Text = "Yes"
      '
      'btnNo
      '
      Me.btnNo.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnNo.Location = New System.Drawing.Point(248, 124)
      Me.btnNo.Name = "btnNo"
      Me.btnNo.Size = New System.Drawing.Size(96, 24)
      Me.btnNo.TabIndex = 2
      Me.btnNo.Text = "No"
      '
      'btnAll
      '
      Me.btnAll.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnAll.Location = New System.Drawing.Point(144, 124)
      Me.btnAll.Name = "btnAll"
      Me.btnAll.Size = New System.Drawing.Size(96, 24)
      Me.btnAll.TabIndex = 3
      Me.btnAll.Text = "Yes to All"
      '
      'btnCancel
      '
      Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnCancel.Location = New System.Drawing.Point(352, 124)
      Me.btnCancel.Name = "btnCancel"
      Me.btnCancel.Size = New System.Drawing.Size(96, 24)
      Me.btnCancel.TabIndex = 4
      Me.btnCancel.Text = "Cancel"
      '
      'lblNow
      '
      Me.lblNow.Location = New System.Drawing.Point(92, 24)
      Me.lblNow.Name = "lblNow"
      Me.lblNow.Size = New System.Drawing.Size(356, 80)
      Me.lblNow.TabIndex = 5
      '
      'frmCkPrintDialog
      '
      Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
      Me.ClientSize = New System.Drawing.Size(474, 176)
      Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblNow, Me.btnCancel, Me.btnAll, Me.btnNo, Me.btnYes, Me.pic})
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
      Me.Name = "frmCkPrintDialog"
      Me.ShowInTaskbar = False
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
      Me.Text = " Print Check"
      Me.ResumeLayout(False)

   End Sub
End Class
