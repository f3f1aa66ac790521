Partial Class frmWizard
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblJETMakeDatabase_Title As System.Windows.Forms.Label
    Friend WithEvents lblJETMakeDatabase As System.Windows.Forms.Label
    Friend WithEvents rdoJETMakeDatabase_UseExisting As System.Windows.Forms.RadioButton
    Friend WithEvents rdoJETMakeDatabase_Delete As System.Windows.Forms.RadioButton

    Friend WithEvents lnkCoList As System.Windows.Forms.LinkLabel
    Friend WithEvents lblCoList_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblCoList_Title As System.Windows.Forms.Label
    Friend WithEvents lblCoList As System.Windows.Forms.Label
    Friend WithEvents pnlSQLServer As System.Windows.Forms.Panel
    Friend WithEvents lblSQLServer_Info As System.Windows.Forms.Label
    Friend WithEvents lnkSQLServer As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSQLServer_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblSQLServer_Title As System.Windows.Forms.Label
    Friend WithEvents lblSqlServer As System.Windows.Forms.Label
    Friend WithEvents lblSQLServer_Data As System.Windows.Forms.Label
    Friend WithEvents cboSQLServer As System.Windows.Forms.ComboBox
    Friend WithEvents pnlSQLPassword As System.Windows.Forms.Panel
    Friend WithEvents lblSQLPassword_Info As System.Windows.Forms.Label
    Friend WithEvents lnkSQLPassword As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSQLPassword_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblSQLPassword_Title As System.Windows.Forms.Label
    Friend WithEvents lblSQLPassword As System.Windows.Forms.Label
    Friend WithEvents rdoSQLPassword_Windows As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSQLPassword_User As System.Windows.Forms.RadioButton
    Friend WithEvents lblSQLPassword_UserName As System.Windows.Forms.Label
    Friend WithEvents lblSQLPassword_Password As System.Windows.Forms.Label
    Friend WithEvents txtSQLPassword_UserName As System.Windows.Forms.TextBox
    Friend WithEvents txtSQLPassword_Password As System.Windows.Forms.TextBox
    Friend WithEvents pnlJETCoSetup As System.Windows.Forms.Panel
    Friend WithEvents lblJetCoSetup_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblCoSetup_Title As System.Windows.Forms.Label
    Friend WithEvents lblJETCoSetup As System.Windows.Forms.Label
    Friend WithEvents lblJETCoSetup_CoName As System.Windows.Forms.Label
    Friend WithEvents txtJETCoSetup_CoName As System.Windows.Forms.TextBox
    Friend WithEvents lblJETCoSetup_OldFile As System.Windows.Forms.Label
    Friend WithEvents txtJETCoSetup_OldFile As System.Windows.Forms.TextBox
    Friend WithEvents lblJETCoSetup_NewFile As System.Windows.Forms.Label
    Friend WithEvents txtJETCoSetup_NewFile As System.Windows.Forms.TextBox
    Friend WithEvents pnlCoConvert As System.Windows.Forms.Panel
    Friend WithEvents lblCoConvert_Return As System.Windows.Forms.Label
    Friend WithEvents lblCoConvert_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblCoConvert_Title As System.Windows.Forms.Label
    Friend WithEvents lblCoConvert As System.Windows.Forms.Label
    Friend WithEvents pnlCoList As System.Windows.Forms.Panel
    Friend WithEvents lblCoList_Return As System.Windows.Forms.Label
    Friend WithEvents lstCoList As System.Windows.Forms.ListBox
    Friend WithEvents pnlSQLMakeDatabase As System.Windows.Forms.Panel
    Friend WithEvents lblSQLMakeDatabae_Info As System.Windows.Forms.Label
    Friend WithEvents lnkSQLMakeDatabase As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSQLMakeDatabase_Verbiage As System.Windows.Forms.Label
    Friend WithEvents lblSQLMakeDatabase_Title As System.Windows.Forms.Label
    Friend WithEvents lblSQLMakeDatabase As System.Windows.Forms.Label
    Friend WithEvents pnlSQLCoSetup As System.Windows.Forms.Panel
    Friend WithEvents txtSQLCoSetup_NewDB As System.Windows.Forms.TextBox
    Friend WithEvents lblSQLCoSetup_NewDB As System.Windows.Forms.Label
    Friend WithEvents txtSQLCoSetup_OldFile As System.Windows.Forms.TextBox
    Friend WithEvents lblSQLCoSetup_OldFile As System.Windows.Forms.Label
    Friend WithEvents txtSQLCoSetup_CoName As System.Windows.Forms.TextBox
    Friend WithEvents lblSQLCoSetup_CoName As System.Windows.Forms.Label
    Friend WithEvents lblSQLCoSetup_Info As System.Windows.Forms.Label
    Friend WithEvents lnkSQLCoSetup As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSQLCoSetup_Verbiage As System.Windows.Forms.Label

End Class
