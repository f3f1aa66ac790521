Partial Class frmCoMod
	Inherits System.Windows.Forms.Form

	Friend WithEvents lbl3rdPartyName As System.Windows.Forms.Label
	Friend WithEvents chk3rdPartyUse As System.Windows.Forms.CheckBox
    Friend WithEvents chkLegalName As System.Windows.Forms.CheckBox
    Friend WithEvents lblDBA As System.Windows.Forms.Label
    Friend WithEvents txtDBA As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblSignSSAN As System.Windows.Forms.Label
    Friend WithEvents txtSignSSAN As System.Windows.Forms.TextBox
    Friend WithEvents btnState_TX_UICalc As System.Windows.Forms.Button
End Class
