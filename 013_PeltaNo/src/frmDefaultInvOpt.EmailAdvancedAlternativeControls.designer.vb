Partial Class frmDefaultInvOpt
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtEMail2 As System.Windows.Forms.TextBox
    Friend WithEvents lblEMail1 As System.Windows.Forms.Label
    Friend WithEvents txtEmail1 As System.Windows.Forms.TextBox
    Friend WithEvents chkIncCoEmail As System.Windows.Forms.CheckBox
    Friend WithEvents lblDPDSymbol As System.Windows.Forms.Label
    Friend WithEvents txtDPDSymbol As System.Windows.Forms.TextBox
    Friend WithEvents lblDPDNote As System.Windows.Forms.Label
    Friend WithEvents txtDPDNote As System.Windows.Forms.TextBox
    Friend WithEvents chkUseDPD As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlwaysDefOpt As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlwaysDefItm As System.Windows.Forms.CheckBox
    Friend WithEvents txtSubMsg As System.Windows.Forms.TextBox
    Friend WithEvents rbMsgDate As System.Windows.Forms.RadioButton
    Friend WithEvents rbMsgNum As System.Windows.Forms.RadioButton
    Friend WithEvents rbNumDate As System.Windows.Forms.RadioButton
    Friend WithEvents rbMsgNumDate As System.Windows.Forms.RadioButton
    Friend WithEvents rbMsg As System.Windows.Forms.RadioButton
    Friend WithEvents dpkTrnNote As System.Windows.Forms.DateTimePicker
    Friend WithEvents grpSubject As System.Windows.Forms.GroupBox
    Friend WithEvents chkRFCount As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseMasterOnly As System.Windows.Forms.CheckBox
    Friend WithEvents lblAlternative As System.Windows.Forms.Label
    Friend WithEvents grpACoInfo As System.Windows.Forms.GroupBox
    Friend WithEvents txtACoId As System.Windows.Forms.TextBox
    Friend WithEvents chkAIncNum As System.Windows.Forms.CheckBox
    Friend WithEvents lblACoId As System.Windows.Forms.Label
    Friend WithEvents chkABasicInfo As System.Windows.Forms.CheckBox
End Class
