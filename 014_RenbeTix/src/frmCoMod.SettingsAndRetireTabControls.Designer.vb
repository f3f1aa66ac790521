Partial Class frmCoMod
    Inherits System.Windows.Forms.Form

    Friend WithEvents grdState As RenbeTix.Controls.Grid
    Friend WithEvents chkState As System.Windows.Forms.CheckBox
    Friend WithEvents btnFederalAdvanced As System.Windows.Forms.Button
    Friend WithEvents tabSettings As System.Windows.Forms.TabPage
    Friend WithEvents lblRetireName As System.Windows.Forms.Label
    Friend WithEvents txtRetireName As System.Windows.Forms.TextBox
    Friend WithEvents txtRetireAccount As System.Windows.Forms.TextBox
    Friend WithEvents lblRetireAccount As System.Windows.Forms.Label
    Friend WithEvents txtRetireAdministrator As System.Windows.Forms.TextBox
    Friend WithEvents lblRetireAdministrator As System.Windows.Forms.Label
    Friend WithEvents txtRetirePhone As System.Windows.Forms.TextBox
    Friend WithEvents lblRetirePhone As System.Windows.Forms.Label
    Friend WithEvents tabRetire As System.Windows.Forms.TabPage
    Friend WithEvents txtAddressStreet2 As System.Windows.Forms.TextBox
    Friend WithEvents lblAddressStreet2 As System.Windows.Forms.Label
    Friend WithEvents txtAddressStreet1 As System.Windows.Forms.TextBox
    Friend WithEvents lblAddressStreet1 As System.Windows.Forms.Label
    Friend WithEvents lblContactEmail As System.Windows.Forms.Label
    Friend WithEvents lblContactFax As System.Windows.Forms.Label
    Friend WithEvents lblContactTelephone As System.Windows.Forms.Label
    Friend WithEvents lblStateUI As System.Windows.Forms.Label
    Friend WithEvents lblStateWH As System.Windows.Forms.Label
    Friend WithEvents lblSettingsNameFormat As System.Windows.Forms.Label
    Friend WithEvents cboSettingsNameFormat As System.Windows.Forms.ComboBox
    Friend WithEvents lblSettingsDateFormat As System.Windows.Forms.Label
    Friend WithEvents cboSettingsDateFormat As System.Windows.Forms.ComboBox
    Friend WithEvents chkSettingsAfterTheFact As System.Windows.Forms.CheckBox
    Friend WithEvents chkSettingsZeroNetPay As System.Windows.Forms.CheckBox
    Friend WithEvents chkSettingsMinWage As System.Windows.Forms.CheckBox
    Friend WithEvents lblSettingsMinWage As System.Windows.Forms.Label
    Friend WithEvents txtSettingsMinWage As System.Windows.Forms.TextBox
    Friend WithEvents chkSettingsNegativeNetPay As System.Windows.Forms.CheckBox
    Friend WithEvents chkSettingsBackup As System.Windows.Forms.CheckBox
    Friend WithEvents chkSettingsAddIncomes As System.Windows.Forms.CheckBox
    Friend WithEvents chkSettingsAddTaxes As System.Windows.Forms.CheckBox
    Friend WithEvents chkSettingsAddDeductions As System.Windows.Forms.CheckBox
    Friend WithEvents pnlSettings As System.Windows.Forms.Panel
    Friend WithEvents tabJobs As System.Windows.Forms.TabPage
    Friend WithEvents chkJob As System.Windows.Forms.CheckBox
End Class
