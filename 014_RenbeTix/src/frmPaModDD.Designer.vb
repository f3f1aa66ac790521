Partial Public Class frmPaModDD
	Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

	Friend WithEvents lblDate As System.Windows.Forms.Label
	Friend WithEvents txtPayDate As System.Windows.Forms.TextBox
	Friend WithEvents lsv As System.Windows.Forms.ListView
	Friend WithEvents colCleared As System.Windows.Forms.ColumnHeader
    Friend WithEvents colBankACH As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAccount As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents txtRecipient As System.Windows.Forms.TextBox
    Friend WithEvents lblRecipient As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.txtPayDate = New System.Windows.Forms.TextBox()
        Me.txtRecipient = New System.Windows.Forms.TextBox()
        Me.lblRecipient = New System.Windows.Forms.Label()
        Me.lsv = New System.Windows.Forms.ListView()
        Me.colCleared = New System.Windows.Forms.ColumnHeader()
        Me.colBankACH = New System.Windows.Forms.ColumnHeader()
        Me.colAccount = New System.Windows.Forms.ColumnHeader()
        Me.colAmount = New System.Windows.Forms.ColumnHeader()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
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
        'txtRecipient
        '
        Me.txtRecipient.Location = New System.Drawing.Point(104, 44)
        Me.txtRecipient.Name = "txtRecipient"
        Me.txtRecipient.ReadOnly = True
        Me.txtRecipient.Size = New System.Drawing.Size(212, 20)
        Me.txtRecipient.TabIndex = 3
        Me.txtRecipient.TabStop = False
        Me.txtRecipient.Text = ""
        '
        'lblRecipient
        '
        Me.lblRecipient.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblRecipient.Location = New System.Drawing.Point(24, 48)
        Me.lblRecipient.Name = "lblRecipient"
        Me.lblRecipient.Size = New System.Drawing.Size(76, 16)
        Me.lblRecipient.TabIndex = 2
        Me.lblRecipient.Text = "Recipient:"
        '
        'lsv
        '
        Me.lsv.CheckBoxes = True
        Me.lsv.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCleared, Me.colBankACH, Me.colAccount, Me.colAmount})
        Me.lsv.Location = New System.Drawing.Point(20, 88)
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
        'frmPaModDD
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(466, 236)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnCancel, Me.btnOK, Me.lsv, Me.txtRecipient, Me.lblRecipient, Me.txtPayDate, Me.lblDate})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPaModDD"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Direct Deposit Data"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
