Partial Class frmMMSubmitterState
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents rdoTX_Disk As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTX_CD As System.Windows.Forms.RadioButton
    Friend WithEvents grpTX_Media As System.Windows.Forms.GroupBox
    Friend WithEvents txtTX_Account As System.Windows.Forms.TextBox
    Friend WithEvents lblTX_Account As System.Windows.Forms.Label
    Friend WithEvents lblTX_UI_Title As System.Windows.Forms.Label
    Friend WithEvents lblTX As System.Windows.Forms.Label
    Friend WithEvents txtTX_Computer As System.Windows.Forms.TextBox
    Friend WithEvents lblTX_Computer As System.Windows.Forms.Label
    Friend WithEvents txtIA_Account As System.Windows.Forms.TextBox
    Friend WithEvents lblIA_Account As System.Windows.Forms.Label
    Friend WithEvents txtIA_Computer As System.Windows.Forms.TextBox
    Friend WithEvents lblIA_Computer As System.Windows.Forms.Label
    Friend WithEvents lblIA_UI_Title As System.Windows.Forms.Label
    Friend WithEvents lblIA As System.Windows.Forms.Label
    Friend WithEvents pnlIA As System.Windows.Forms.Panel
    Friend WithEvents tabIA As System.Windows.Forms.TabPage
    Friend WithEvents lblGA_UI_Title As System.Windows.Forms.Label
    Friend WithEvents lblGA As System.Windows.Forms.Label
    Friend WithEvents chkGA_UI_Test As System.Windows.Forms.CheckBox
    Friend WithEvents txtGA_UI_Media As System.Windows.Forms.TextBox
    Friend WithEvents lblGA_UI_Media As System.Windows.Forms.Label
    Friend WithEvents pnlGA As System.Windows.Forms.Panel
    Friend WithEvents tabGA As System.Windows.Forms.TabPage
    Friend WithEvents lblMO_UI_Title As System.Windows.Forms.Label
    Friend WithEvents pnlTX As System.Windows.Forms.Panel
    Friend WithEvents tabDC As System.Windows.Forms.TabPage
    Friend WithEvents pnlDC As System.Windows.Forms.Panel
    Friend WithEvents lblDC_Account As System.Windows.Forms.Label
    Friend WithEvents tabTX As System.Windows.Forms.TabPage
    Friend WithEvents txtDC_Account As System.Windows.Forms.TextBox
    Friend WithEvents chkDC_Test As System.Windows.Forms.CheckBox
    Friend WithEvents lblDC_Computer As System.Windows.Forms.Label
    Friend WithEvents txtDC_Computer As System.Windows.Forms.TextBox
    Friend WithEvents lblDC As System.Windows.Forms.Label
    Friend WithEvents lblDC_Title As System.Windows.Forms.Label
    Friend WithEvents rdoDC_CD As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDC_Disk As System.Windows.Forms.RadioButton
    Friend WithEvents grpDC_Media As System.Windows.Forms.GroupBox
#End Region
End Class
