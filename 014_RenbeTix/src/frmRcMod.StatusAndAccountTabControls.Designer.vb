Partial Class frmRcMod
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents grpStatusState As System.Windows.Forms.GroupBox
    Friend WithEvents lblStatusStateFiling As System.Windows.Forms.Label
    Friend WithEvents cboStatusStateFiling As System.Windows.Forms.ComboBox
    Friend WithEvents lblStatusCurrentState As System.Windows.Forms.Label
    Friend WithEvents txtStatusExemptionsB As System.Windows.Forms.TextBox
    Friend WithEvents lblStatusExemptionsB As System.Windows.Forms.Label
    Friend WithEvents txtStatusExemptionsA As System.Windows.Forms.TextBox
    Friend WithEvents lblStatusExemptionsA As System.Windows.Forms.Label
    Friend WithEvents lblStatusState As System.Windows.Forms.Label
    Friend WithEvents cboStatusState As System.Windows.Forms.ComboBox
    Friend WithEvents grpStatusFederal As System.Windows.Forms.GroupBox
    Friend WithEvents lblStatusFedFiling As System.Windows.Forms.Label
    Friend WithEvents cboStatusFedFiling As System.Windows.Forms.ComboBox
    Friend WithEvents txtStatusFedExemptions As System.Windows.Forms.TextBox
    Friend WithEvents lblStatusFedExemptions As System.Windows.Forms.Label
    Friend WithEvents tabStatus As System.Windows.Forms.TabPage
    Friend WithEvents txtAccountCkMemo As System.Windows.Forms.TextBox
    Friend WithEvents lblAccountCkMemo As System.Windows.Forms.Label
    Friend WithEvents cboAccountPayFrom As System.Windows.Forms.ComboBox
    Friend WithEvents lblAccountPayFrom As System.Windows.Forms.Label
    Friend WithEvents dtpAccountStart As RenbeTix.Controls.DatePicker
    Friend WithEvents lblAccountStart As System.Windows.Forms.Label
    Friend WithEvents txtAccountNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblAccountNumber As System.Windows.Forms.Label
    Friend WithEvents txtAccountTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblAccountTitle As System.Windows.Forms.Label
    Friend WithEvents pnlAccountMISC As System.Windows.Forms.Panel
    Friend WithEvents pnlAccountR As System.Windows.Forms.Panel
    Friend WithEvents lblAccountFrequency As System.Windows.Forms.Label
    Friend WithEvents cboAccountFrequency As System.Windows.Forms.ComboBox
    Friend WithEvents lblAccountCodes As System.Windows.Forms.Label
    Friend WithEvents chkAccountIRASEPSIMPLE As System.Windows.Forms.CheckBox
    Friend WithEvents txtAccountDistributionCodes As System.Windows.Forms.TextBox
    Friend WithEvents grpAccountTermination As System.Windows.Forms.GroupBox
    Friend WithEvents lblAccountTerminated As System.Windows.Forms.Label
    Friend WithEvents chkAccountTerminated As System.Windows.Forms.CheckBox
    Friend WithEvents dtpAccountTerminated As RenbeTix.Controls.DatePicker
    Friend WithEvents lblAccountReason As System.Windows.Forms.Label
    Friend WithEvents txtAccountReason As System.Windows.Forms.TextBox
    Friend WithEvents colIndex As System.Windows.Forms.ColumnHeader
#End Region

End Class
