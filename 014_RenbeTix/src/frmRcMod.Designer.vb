Partial Class frmRcMod
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboSuffix As System.Windows.Forms.ComboBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents cboPrefix As System.Windows.Forms.ComboBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblSSAN As System.Windows.Forms.Label
    Friend WithEvents txtSSAN As System.Windows.Forms.TextBox
    Friend WithEvents lblSuffix As System.Windows.Forms.Label
    Friend WithEvents lblPrefix As System.Windows.Forms.Label
    Friend WithEvents lblMiddleName As System.Windows.Forms.Label
    Friend WithEvents txtMiddleName As System.Windows.Forms.TextBox
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents lblLastName As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents chkDefaultRc As System.Windows.Forms.CheckBox
    Friend WithEvents lblFederalEIN As System.Windows.Forms.Label
    Friend WithEvents txtFederalEIN As System.Windows.Forms.TextBox
    Friend WithEvents tbs As System.Windows.Forms.TabControl
    Friend WithEvents tabAddress As System.Windows.Forms.TabPage
    Friend WithEvents tabPersonal As System.Windows.Forms.TabPage
    Friend WithEvents tabTaxes As System.Windows.Forms.TabPage
    Friend WithEvents tabDeductions As System.Windows.Forms.TabPage
    Friend WithEvents tabNotes As System.Windows.Forms.TabPage
    Friend WithEvents tabDirectDeposit As System.Windows.Forms.TabPage
    Friend WithEvents tabCompensations As System.Windows.Forms.TabPage
    Friend WithEvents btnAddressAdvanced As System.Windows.Forms.Button
    Friend WithEvents txtAddressCity As System.Windows.Forms.TextBox
    Friend WithEvents txtAddressPostalCode As System.Windows.Forms.TextBox
    Friend WithEvents lblAddressPostalCode As System.Windows.Forms.Label
    Friend WithEvents usrAddressState As RenbeTix.Controls.StatePicker
    Friend WithEvents lblAddressState As System.Windows.Forms.Label
    Friend WithEvents lblAddressCity As System.Windows.Forms.Label
    Friend WithEvents dtpPersonalDateOfBirth As RenbeTix.Controls.DatePicker
    Friend WithEvents lblPersonalDateOfBirth As System.Windows.Forms.Label
    Friend WithEvents rdoPersonalSexFemale As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPersonalSexMale As System.Windows.Forms.RadioButton
    Friend WithEvents lblPersonalSex As System.Windows.Forms.Label
End Class
