Option Strict On
Option Explicit On 

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDefInvItmAdd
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
    Friend WithEvents lblMast As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnAddR As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnDeleteL As System.Windows.Forms.Button
    Friend WithEvents LvHItm As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvHAmt As System.Windows.Forms.ColumnHeader
    Friend WithEvents LvMst As System.Windows.Forms.ListView
    Friend WithEvents lblDef As System.Windows.Forms.Label
    Friend WithEvents LvDef As System.Windows.Forms.ListView
    Friend WithEvents clhMItemW As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhMAmtW As System.Windows.Forms.ColumnHeader
    Friend WithEvents rptUp As RenbeTix.Controls.RepeatButton
    Friend WithEvents rptDown As RenbeTix.Controls.RepeatButton

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnAddR = New System.Windows.Forms.Button
        Me.lblMast = New System.Windows.Forms.Label
        Me.lblDef = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnHelp = New System.Windows.Forms.Button
        Me.btnDeleteL = New System.Windows.Forms.Button
        Me.LvDef = New System.Windows.Forms.ListView
        Me.LvHItm = New System.Windows.Forms.ColumnHeader
        Me.lvHAmt = New System.Windows.Forms.ColumnHeader
        Me.LvMst = New System.Windows.Forms.ListView
        Me.clhMItemW = New System.Windows.Forms.ColumnHeader
        Me.clhMAmtW = New System.Windows.Forms.ColumnHeader
        Me.rptUp = New RenbeTix.Controls.RepeatButton
        Me.rptDown = New RenbeTix.Controls.RepeatButton
        Me.SuspendLayout()
        '
        'btnAddR
        '
        Me.btnAddR.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAddR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddR.Location = New System.Drawing.Point(336, 152)
        Me.btnAddR.Name = "btnAddR"
        Me.btnAddR.Size = New System.Drawing.Size(68, 24)
        Me.btnAddR.TabIndex = 1
        Me.btnAddR.Text = "Add  >"
        '
        'lblMast
        '
        Me.lblMast.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMast.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMast.Location = New System.Drawing.Point(12, 12)
        Me.lblMast.Name = "lblMast"
        Me.lblMast.Size = New System.Drawing.Size(316, 16)
        Me.lblMast.TabIndex = 0
        Me.lblMast.Text = "Select From Master Billing Items"
        Me.lblMast.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDef
        '
        Me.lblDef.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDef.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDef.Location = New System.Drawing.Point(416, 12)
        Me.lblDef.Name = "lblDef"
        Me.lblDef.Size = New System.Drawing.Size(316, 16)
        Me.lblDef.TabIndex = 3
        Me.lblDef.Text = "To Default Invoice List"
        Me.lblDef.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(424, 328)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(528, 328)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 24)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        '
        'btnHelp
        '
        Me.btnHelp.CausesValidation = False
        Me.btnHelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHelp.Location = New System.Drawing.Point(632, 328)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(96, 24)
        Me.btnHelp.TabIndex = 7
        Me.btnHelp.Text = "Help"
        '
        'btnDeleteL
        '
        Me.btnDeleteL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDeleteL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteL.Location = New System.Drawing.Point(336, 184)
        Me.btnDeleteL.Name = "btnDeleteL"
        Me.btnDeleteL.Size = New System.Drawing.Size(68, 24)
        Me.btnDeleteL.TabIndex = 2
        Me.btnDeleteL.Text = "<  Remove"
        '
        'LvDef
        '
        Me.LvDef.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.LvHItm, Me.lvHAmt})
        Me.LvDef.FullRowSelect = True
        Me.LvDef.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.LvDef.HideSelection = False
        Me.LvDef.Location = New System.Drawing.Point(412, 32)
        Me.LvDef.MultiSelect = False
        Me.LvDef.Name = "LvDef"
        Me.LvDef.Size = New System.Drawing.Size(316, 292)
        Me.LvDef.TabIndex = 4
        Me.LvDef.View = System.Windows.Forms.View.Details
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
        Me.LvMst.Location = New System.Drawing.Point(12, 32)
        Me.LvMst.MultiSelect = False
        Me.LvMst.Name = "LvMst"
        Me.LvMst.Size = New System.Drawing.Size(316, 292)
        Me.LvMst.TabIndex = 0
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
        Me.rptUp.Location = New System.Drawing.Point(740, 160)
        Me.rptUp.Name = "rptUp"
        Me.rptUp.Orientation = RenbeTix.Support.cEnumB.Orientation.Up
        Me.rptUp.Size = New System.Drawing.Size(20, 20)
        Me.rptUp.TabIndex = 8
        '
        'rptDown
        '
        Me.rptDown.Location = New System.Drawing.Point(740, 188)
        Me.rptDown.Name = "rptDown"
        Me.rptDown.Orientation = RenbeTix.Support.cEnumB.Orientation.Down
        Me.rptDown.Size = New System.Drawing.Size(20, 20)
        Me.rptDown.TabIndex = 9
        '
        'frmDefInvItmAdd
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(770, 364)
        Me.Controls.Add(Me.rptUp)
        Me.Controls.Add(Me.rptDown)
        Me.Controls.Add(Me.LvMst)
        Me.Controls.Add(Me.LvDef)
        Me.Controls.Add(Me.btnDeleteL)
        Me.Controls.Add(Me.btnHelp)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblDef)
        Me.Controls.Add(Me.lblMast)
        Me.Controls.Add(Me.btnAddR)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDefInvItmAdd"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add a Default Invoice Item"
        Me.ResumeLayout(False)

    End Sub

End Class
