<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class N05_RpBarCode
    Inherits System.Windows.Forms.Form

    'Form каждый очищает Dispose, чтобы очистить список компонентов.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents BarcodeProfessional1 As Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BarcodeProfessional1 = New Neodynamic.WinControls.BarcodeProfessional.BarcodeProfessional
        Me.SuspendLayout()
        '
        'BarcodeProfessional1
        '
        Me.BarcodeProfessional1.BackColor = System.Drawing.Color.White
        Me.BarcodeProfessional1.Code = "123456789"
        Me.BarcodeProfessional1.ForeColor = System.Drawing.Color.MediumBlue
        Me.BarcodeProfessional1.Location = New System.Drawing.Point(64, 100)
        Me.BarcodeProfessional1.Name = "BarcodeProfessional1"
        Me.BarcodeProfessional1.Size = New System.Drawing.Size(185, 69)
        Me.BarcodeProfessional1.TabIndex = 0
        Me.BarcodeProfessional1.Text = "BarcodeProfessional1"
        '
        'N05_RpBarCode
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Controls.Add(Me.BarcodeProfessional1)
        Me.Name = "N05_RpBarCode"
        Me.Text = "N05_RpBarCode"
        Me.ResumeLayout(False)

    End Sub
End Class
