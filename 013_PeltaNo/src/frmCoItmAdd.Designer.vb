Partial Class frmCoItmAdd

#Region "Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Friend WithEvents lblMast As System.Windows.Forms.Label
    Friend WithEvents lblCo As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnAddR = New System.Windows.Forms.Button()
        Me.lblMast = New System.Windows.Forms.Label()
        Me.lblCo = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnDeleteL = New System.Windows.Forms.Button()
        Me.LvCo = New System.Windows.Forms.ListView()
        Me.LvHItm = New System.Windows.Forms.ColumnHeader()
        Me.lvHAmt = New System.Windows.Forms.ColumnHeader()
        Me.LvMst = New System.Windows.Forms.ListView()
        Me.clhMItemW = New System.Windows.Forms.ColumnHeader()
        Me.clhMAmtW = New System.Windows.Forms.ColumnHeader()
        Me.rptUp = New RenbeTix.Controls.RepeatButton()
        Me.rptDown = New RenbeTix.Controls.RepeatButton()
        Me.SuspendLayout()
        '
        'btnAddR
        '
        Me.btnAddR.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAddR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddR.Location = New System.Drawing.Point(336, 144)
        Me.btnAddR.Name = "btnAddR"
        Me.btnAddR.Size = New System.Drawing.Size(68, 24)
        Me.btnAddR.TabIndex = 2
        Me.btnAddR.Text = "Add  >"
        '
        'lblMast
        '
        Me.lblMast.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMast.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMast.Location = New System.Drawing.Point(12, 16)
        Me.lblMast.Name = "lblMast"
        Me.lblMast.Size = New System.Drawing.Size(316, 16)
        Me.lblMast.TabIndex = 0
        Me.lblMast.Text = "Select From Master Billing Items"
        Me.lblMast.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCo
        '
        Me.lblCo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCo.Location = New System.Drawing.Point(412, 16)
        Me.lblCo.Name = "lblCo"
        Me.lblCo.Size = New System.Drawing.Size(316, 16)
        Me.lblCo.TabIndex = 4
        Me.lblCo.Text = "To Company Invoice List"
        Me.lblCo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(428, 332)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(532, 332)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(632, 332)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 10
        Me.btnHelp.Text = "Help"
        '
        'btnDeleteL
        '
        Me.btnDeleteL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDeleteL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteL.Location = New System.Drawing.Point(336, 180)
        Me.btnDeleteL.Name = "btnDeleteL"
        Me.btnDeleteL.Size = New System.Drawing.Size(68, 24)
        Me.btnDeleteL.TabIndex = 3
        Me.btnDeleteL.Text = "<  Remove"
        '
        'LvCo
        '
        Me.LvCo.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LvHItm, Me.lvHAmt})
        Me.LvCo.FullRowSelect = True
        Me.LvCo.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.LvCo.HideSelection = False
        Me.LvCo.Location = New System.Drawing.Point(412, 36)
        Me.LvCo.MultiSelect = False
        Me.LvCo.Name = "LvCo"
        Me.LvCo.Size = New System.Drawing.Size(316, 292)
        Me.LvCo.TabIndex = 5
        Me.LvCo.View = System.Windows.Forms.View.Details
        '
        'LvHItm
        '
        Me.LvHItm.Text = "Item"
        Me.LvHItm.Width = 222
        '
        'lvHAmt
        '
        Me.lvHAmt.Text = "Rate/Amount"
        Me.lvHAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.lvHAmt.Width = 90
        '
        'LvMst
        '
        Me.LvMst.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clhMItemW, Me.clhMAmtW})
        Me.LvMst.FullRowSelect = True
        Me.LvMst.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.LvMst.HideSelection = False
        Me.LvMst.Location = New System.Drawing.Point(12, 36)
        Me.LvMst.MultiSelect = False
        Me.LvMst.Name = "LvMst"
        Me.LvMst.Size = New System.Drawing.Size(316, 292)
        Me.LvMst.TabIndex = 1
        Me.LvMst.View = System.Windows.Forms.View.Details
        '
        'clhMItemW
        '
        Me.clhMItemW.Text = "Item"
        Me.clhMItemW.Width = 222
        '
        'clhMAmtW
        '
        Me.clhMAmtW.Text = "Rate/Amount"
        Me.clhMAmtW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clhMAmtW.Width = 90
        '
        'rptUp
        '
        Me.rptUp.Location = New System.Drawing.Point(740, 156)
        Me.rptUp.Name = "rptUp"
        Me.rptUp.Orientation = RenbeTix.Support.cEnumB.Orientation.Up_Left
        Me.rptUp.Size = New System.Drawing.Size(20, 20)
        Me.rptUp.TabIndex = 11
        '
        'rptDown
        '
        Me.rptDown.Location = New System.Drawing.Point(740, 184)
        Me.rptDown.Name = "rptDown"
        Me.rptDown.Orientation = RenbeTix.Support.cEnumB.Orientation.Down_Right
        Me.rptDown.Size = New System.Drawing.Size(20, 20)
        Me.rptDown.TabIndex = 12
        '
        'frmCoItmAdd
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(770, 368)
        Me.Controls.Add(Me.rptUp)
        Me.Controls.Add(Me.rptDown)
        Me.Controls.Add(Me.LvMst)
        Me.Controls.Add(Me.LvCo)
        Me.Controls.Add(Me.btnDeleteL)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblCo)
        Me.Controls.Add(Me.lblMast)
        Me.Controls.Add(Me.btnAddR)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCoItmAdd"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add a Company Invoice Item"
        Me.ResumeLayout(False)

    End Sub

#End Region

    Friend WithEvents LvHItm As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvHAmt As System.Windows.Forms.ColumnHeader
    Friend WithEvents LvMst As System.Windows.Forms.ListView
    Friend WithEvents LvCo As System.Windows.Forms.ListView
    Friend WithEvents clhMItemW As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhMAmtW As System.Windows.Forms.ColumnHeader
    Friend WithEvents rptUp As RenbeTix.Controls.RepeatButton
    Friend WithEvents rptDown As RenbeTix.Controls.RepeatButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnAddR As System.Windows.Forms.Button
    Friend WithEvents btnDeleteL As System.Windows.Forms.Button

End Class
