Partial Class frmCoMod
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkPrepUse As System.Windows.Forms.CheckBox
    Friend WithEvents pnlPrep As System.Windows.Forms.Panel
    Friend WithEvents txtPrepFax As System.Windows.Forms.TextBox
    Friend WithEvents lblPrepFax As System.Windows.Forms.Label
    Friend WithEvents txtPrepTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblPrepTitle As System.Windows.Forms.Label
    Friend WithEvents txtPrepFirm As System.Windows.Forms.TextBox
    Friend WithEvents lblPrepFirm As System.Windows.Forms.Label
    Friend WithEvents chkPrepSelfEmployed As System.Windows.Forms.CheckBox
    Friend WithEvents lblPrepEIN As System.Windows.Forms.Label
    Friend WithEvents txtPrepSSN As System.Windows.Forms.TextBox
    Friend WithEvents lblPrepSSN As System.Windows.Forms.Label
    Friend WithEvents txtPrepEIN As System.Windows.Forms.TextBox
    Friend WithEvents usrPrepState As Controls.StatePicker
    Friend WithEvents txtPrepPostalCode As System.Windows.Forms.TextBox
    Friend WithEvents lblPrepPostalCode As System.Windows.Forms.Label
    Friend WithEvents lblPrepState As System.Windows.Forms.Label
    Friend WithEvents txtPrepCity As System.Windows.Forms.TextBox
    Friend WithEvents lblPrepCity As System.Windows.Forms.Label
    Friend WithEvents txtPrepStreet2 As System.Windows.Forms.TextBox
    Friend WithEvents lblPrepStreet2 As System.Windows.Forms.Label
    Friend WithEvents txtPrepStreet1 As System.Windows.Forms.TextBox
    Friend WithEvents lblPrepStreet1 As System.Windows.Forms.Label
    Friend WithEvents txtPrepTelephone As System.Windows.Forms.TextBox
    Friend WithEvents lblPrepTelephone As System.Windows.Forms.Label
    Friend WithEvents txtPrepName As System.Windows.Forms.TextBox
    Friend WithEvents lblPrepName As System.Windows.Forms.Label
    Friend WithEvents lblSignHeading As System.Windows.Forms.Label
    Friend WithEvents tabPreparer As System.Windows.Forms.TabPage
    Friend WithEvents lblPrepFirmEIN As System.Windows.Forms.Label
    Friend WithEvents txtPrepFirmEIN As System.Windows.Forms.TextBox
    Friend WithEvents pnl3rdParty As System.Windows.Forms.Panel
    Friend WithEvents txt3rdPartyPIN As System.Windows.Forms.TextBox
    Friend WithEvents lbl3rdPartyPIN As System.Windows.Forms.Label
    Friend WithEvents txt3rdPartyTelephone As System.Windows.Forms.TextBox
    Friend WithEvents lbl3rdPartyTelephone As System.Windows.Forms.Label
    Friend WithEvents txt3rdPartyName As System.Windows.Forms.TextBox
End Class
