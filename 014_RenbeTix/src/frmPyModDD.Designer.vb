Partial Class frmPyModDD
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
  Friend WithEvents lblDate As System.Windows.Forms.Label
  Friend WithEvents txtPayDate As System.Windows.Forms.TextBox
  Friend WithEvents txtEmployee As System.Windows.Forms.TextBox
  Friend WithEvents lblEmployee As System.Windows.Forms.Label
  Friend WithEvents lsv As System.Windows.Forms.ListView
  Friend WithEvents colCleared As System.Windows.Forms.ColumnHeader
  Friend WithEvents colBankACH As System.Windows.Forms.ColumnHeader
  Friend WithEvents colAccount As System.Windows.Forms.ColumnHeader
  Friend WithEvents colAmount As System.Windows.Forms.ColumnHeader
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents btnCancel As System.Windows.Forms.Button
  Friend WithEvents btnRemove As System.Windows.Forms.Button
  Friend WithEvents btnHelp As System.Windows.Forms.Button

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  ' NOTE: The following procedure is required by the Windows Form Designer
  ' It can be modified using the Windows Form Designer.  
  ' Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.lblDate = New System.Windows.Forms.Label
    Me.txtPayDate = New System.Windows.Forms.TextBox
    Me.txtEmployee = New System.Windows.Forms.TextBox
    Me.lblEmployee = New System.Windows.Forms.Label
    Me.lsv = New System.Windows.Forms.ListView
    Me.colCleared = New System.Windows.Forms.ColumnHeader
    Me.colBankACH = New System.Windows.Forms.ColumnHeader
    Me.colAccount = New System.Windows.Forms.ColumnHeader
    Me.colAmount = New System.Windows.Forms.ColumnHeader
    Me.btnOK = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnRemove = New System.Windows.Forms.Button
    Me.btnHelp = New System.Windows.Forms.Button
    Me.SuspendLayout()
    '
    'lblDate
    '
    Me.lblDate.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblDate.Location = New System.Drawing.Point(24, 20)
    Me.lblDate.Name = "lblDate"
    Me.lblDate.Size = New System.Drawing.Size(76, 16)
    Me.lblDate.TabIndex = 0
    Me.lblDate.Text = "Pay Date:"
    '
    'txtPayDate
    '
    Me.txtPayDate.Location = New System.Drawing.Point(104, 16)
    Me.txtPayDate.Name = "txtPayDate"
    Me.txtPayDate.ReadOnly = True
    Me.txtPayDate.Size = New System.Drawing.Size(120, 20)
    Me.txtPayDate.TabIndex = 1
    Me.txtPayDate.TabStop = False
    Me.txtPayDate.Text = ""
    '
    'txtEmployee
    '
    Me.txtEmployee.Location = New System.Drawing.Point(104, 44)
    Me.txtEmployee.Name = "txtEmployee"
    Me.txtEmployee.ReadOnly = True
    Me.txtEmployee.Size = New System.Drawing.Size(212, 20)
    Me.txtEmployee.TabIndex = 3
    Me.txtEmployee.TabStop = False
    Me.txtEmployee.Text = ""
    '
    'lblEmployee
    '
    Me.lblEmployee.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.lblEmployee.Location = New System.Drawing.Point(24, 48)
    Me.lblEmployee.Name = "lblEmployee"
    Me.lblEmployee.Size = New System.Drawing.Size(76, 16)
    Me.lblEmployee.TabIndex = 2
    Me.lblEmployee.Text = "Employee:"
    '
    'lsv
    '
    Me.lsv.CheckBoxes = True
    Me.lsv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCleared, Me.colBankACH, Me.colAccount, Me.colAmount})
    Me.lsv.Location = New System.Drawing.Point(20, 116)
    Me.lsv.Name = "lsv"
    Me.lsv.Size = New System.Drawing.Size(424, 124)
    Me.lsv.TabIndex = 4
    Me.lsv.View = System.Windows.Forms.View.Details
    '
    'colCleared
    '
    Me.colCleared.Text = "Cleared"
    '
    'colBankACH
    '
    Me.colBankACH.Text = "Routing Number"
    Me.colBankACH.Width = 100
    '
    'colAccount
    '
    Me.colAccount.Text = "Account Number"
    Me.colAccount.Width = 140
    '
    'colAmount
    '
    Me.colAmount.Text = "Amount"
    Me.colAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.colAmount.Width = 100
    '
    'btnOK
    '
    Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnOK.Location = New System.Drawing.Point(348, 16)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(96, 24)
    Me.btnOK.TabIndex = 5
    Me.btnOK.Text = "OK"
    '
    'btnCancel
    '
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(348, 48)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(96, 24)
    Me.btnCancel.TabIndex = 6
    Me.btnCancel.Text = "Cancel"
    '
    'btnRemove
    '
    Me.btnRemove.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnRemove.Location = New System.Drawing.Point(348, 256)
    Me.btnRemove.Name = "btnRemove"
    Me.btnRemove.Size = New System.Drawing.Size(96, 24)
    Me.btnRemove.TabIndex = 8
    Me.btnRemove.Text = "Remove"
    '
    'btnHelp
    '
    Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnHelp.Location = New System.Drawing.Point(348, 80)
    Me.btnHelp.Name = "btnHelp"
    Me.btnHelp.Size = New System.Drawing.Size(96, 24)
    Me.btnHelp.TabIndex = 7
    Me.btnHelp.Text = "Help"
    '
    'frmPyModDD
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(466, 300)
    Me.Controls.Add(Me.btnHelp)
    Me.Controls.Add(Me.btnRemove)
    Me.Controls.Add(Me.btnCancel)
    Me.Controls.Add(Me.btnOK)
    Me.Controls.Add(Me.lsv)
    Me.Controls.Add(Me.txtEmployee)
    Me.Controls.Add(Me.lblEmployee)
    Me.Controls.Add(Me.txtPayDate)
    Me.Controls.Add(Me.lblDate)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmPyModDD"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = " Direct Deposit Data"
    Me.ResumeLayout(False)

  End Sub

End Class
