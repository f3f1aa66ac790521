' Declares the controls and form-level state for a form that edits one record held in mo_Em,
' covering name, address, personal details, federal and state filing status, several list-based
' sections, custom fields and retirement. Each control is a Friend WithEvents field, so handler
' methods in the class can attach through Handles clauses. Two sets of per-tab Boolean flags track
' unsaved edits and whether a mandatory tab has content, beside permission flags, a selected id
' and a validation switch. Every field starts at its type's default (False, 0, Nothing or
' Date.MinValue) until other code sets it.
Partial Public Class frmEmMod
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Each of the four list views (lsvEd, lsvDD, lsvDed, lsvInc) has its own Add, Modify and
    ''' Delete buttons. Only the Ed and DD lists also get up and down RepeatButtons.
    ''' </summary>
    Friend WithEvents rptEdUp As RenbeTix.Controls.RepeatButton
    Friend WithEvents rptEdDown As RenbeTix.Controls.RepeatButton
    Friend WithEvents btnEdAdd As System.Windows.Forms.Button
    Friend WithEvents btnEdModify As System.Windows.Forms.Button
    Friend WithEvents btnEdDelete As System.Windows.Forms.Button
    Friend WithEvents col2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents col1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents col0 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lsvEd As System.Windows.Forms.ListView
    Friend WithEvents rptDDUp As RenbeTix.Controls.RepeatButton
    Friend WithEvents rptDDDown As RenbeTix.Controls.RepeatButton
    ''' <summary>
    ''' The eight labels lblCustom0 to lblCustom7 and the CustomInput fields inp0 to inp3 and inp7
    ''' carry no descriptive names. They are told apart only by their numeric suffix.
    ''' </summary>
    Friend WithEvents lblCustom6 As System.Windows.Forms.Label
    Friend WithEvents lsvDD As System.Windows.Forms.ListView
    Friend WithEvents lblCustom5 As System.Windows.Forms.Label
    Friend WithEvents lblCustom4 As System.Windows.Forms.Label
    Friend WithEvents inp1 As RenbeTix.Controls.CustomInput
    Friend WithEvents colACH As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblCustom3 As System.Windows.Forms.Label
    Friend WithEvents lblCustom2 As System.Windows.Forms.Label
    Friend WithEvents btnDDAdd As System.Windows.Forms.Button
    Friend WithEvents btnDDModify As System.Windows.Forms.Button
    Friend WithEvents btnDDDelete As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDedRate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDeduction As System.Windows.Forms.ColumnHeader
    Friend WithEvents lsvDed As System.Windows.Forms.ListView
    Friend WithEvents btnDedAdd As System.Windows.Forms.Button
    Friend WithEvents btnDedModify As System.Windows.Forms.Button
    Friend WithEvents btnDedDelete As System.Windows.Forms.Button
    Friend WithEvents lblCustom1 As System.Windows.Forms.Label
    Friend WithEvents colAccount As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblAddressStreet1 As System.Windows.Forms.Label
    Friend WithEvents cboStatusFedFiling As System.Windows.Forms.ComboBox
    Friend WithEvents txtAddressStreet1 As System.Windows.Forms.TextBox
    Friend WithEvents colAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents cboStatusStateFiling As System.Windows.Forms.ComboBox
    Friend WithEvents lblAddressStreet2 As System.Windows.Forms.Label
    Friend WithEvents lblStatusStateFiling As System.Windows.Forms.Label
    Friend WithEvents txtAddressStreet2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' tabRetire is the only TabPage declared here, and it matches the Retire entries in both flag
    ''' sets below.
    ''' </summary>
    Friend WithEvents tabRetire As System.Windows.Forms.TabPage
    Friend WithEvents lblStatusFedFiling As System.Windows.Forms.Label
    Friend WithEvents lblStatusCurrentState As System.Windows.Forms.Label
    Friend WithEvents lblStatusExemptionsB As System.Windows.Forms.Label
    Friend WithEvents txtStatusExemptionsB As System.Windows.Forms.TextBox
    Friend WithEvents txtStatusExemptionsA As System.Windows.Forms.TextBox
    Friend WithEvents lblStatusExemptionsA As System.Windows.Forms.Label
    Friend WithEvents lblStatusState As System.Windows.Forms.Label
    Friend WithEvents cboStatusState As System.Windows.Forms.ComboBox
    Friend WithEvents lblPersonalSpouseName As System.Windows.Forms.Label
    Friend WithEvents lblPersonalEmergencyPhone As System.Windows.Forms.Label
    Friend WithEvents txtPersonalContactName As System.Windows.Forms.TextBox
    Friend WithEvents grpStatusState As System.Windows.Forms.GroupBox
    Friend WithEvents txtStatusFedExemptions As System.Windows.Forms.TextBox
    Friend WithEvents lblStatusFedExemptions As System.Windows.Forms.Label
    Friend WithEvents grpStatusFederal As System.Windows.Forms.GroupBox
    Friend WithEvents lblPersonalContactName As System.Windows.Forms.Label
    Friend WithEvents txtPersonalEmailAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblPersonalEmailAddress As System.Windows.Forms.Label
    Friend WithEvents lblPersonalSex As System.Windows.Forms.Label
    ''' <summary>
    ''' The two sex options are separate RadioButton fields, so reading the choice means testing
    ''' each Checked property. Both can be unchecked until one is set.
    ''' </summary>
    Friend WithEvents rdoPersonalSexMale As System.Windows.Forms.RadioButton
    Friend WithEvents lblCustom0 As System.Windows.Forms.Label
    Friend WithEvents rdoPersonalSexFemale As System.Windows.Forms.RadioButton
    Friend WithEvents lblPersonalDateOfBirth As System.Windows.Forms.Label
    Friend WithEvents chkDefaultEm As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The eight group checkboxes A through H sit beside grpGroups. Each is an independent choice,
    ''' so any number of them can be checked at once.
    ''' </summary>
    Friend WithEvents chkGroupG As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupC As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupA As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupE As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupH As System.Windows.Forms.CheckBox
    Friend WithEvents inp0 As RenbeTix.Controls.CustomInput
    Friend WithEvents chkGroupF As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupB As System.Windows.Forms.CheckBox
    Friend WithEvents txtPersonalSpouseName As System.Windows.Forms.TextBox
    Friend WithEvents chkGroupD As System.Windows.Forms.CheckBox
    Friend WithEvents txtPersonalEmergencyPhone As System.Windows.Forms.TextBox
    Friend WithEvents inp2 As RenbeTix.Controls.CustomInput
    Friend WithEvents dtpPersonalDateOfBirth As RenbeTix.Controls.DatePicker
    Friend WithEvents grpGroups As System.Windows.Forms.GroupBox
    Friend WithEvents btnIncDelete As System.Windows.Forms.Button
    Friend WithEvents btnIncModify As System.Windows.Forms.Button
    Friend WithEvents inp3 As RenbeTix.Controls.CustomInput
    Friend WithEvents btnIncAdd As System.Windows.Forms.Button
    Friend WithEvents inp7 As RenbeTix.Controls.CustomInput
    Friend WithEvents Income As System.Windows.Forms.ColumnHeader
    Friend WithEvents lsvInc As System.Windows.Forms.ListView
    Friend WithEvents Rate As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblCustom7 As System.Windows.Forms.Label

    ''' <summary>
    ''' Holds components that are not controls so they can be disposed together. The field stays
    ''' Nothing until something assigns it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

#End Region

    ''' <summary>
    ''' Public, so code outside the form can set it before use. Until then it holds Date.MinValue,
    ''' which any date comparison will treat as earlier than every real date.
    ''' </summary>
    Public gd_DateRaise As Date
    Private mo_Em As clsEm '-- Who we are about to modify.

    Private mb_CanModify As Boolean '-- Can we modify others?
    Private mb_CanReport As Boolean     '-- Can we print stuff?

    ''' <summary>
    ''' Starts at 0 until a record is loaded, so any check against it must allow for that value.
    ''' </summary>
    Private mi_IdSelected As System.Int32 '-- Whose data is in the textboxes?
    Private mi_MaxIndex As System.Int32

    Private mb_EmploymentIsActive As Boolean '-- Whether employee is inactive or not

    '-- Mark tabs with accents if the user makes any changes, and
    '-- needs reminding to SAVE
    Private mb_DirtyName, mb_DirtyAddress, mb_DirtyPersonal, mb_DirtyEmployment, mb_DirtyPay, mb_DirtyIncomes, mb_DirtyTaxes, mb_DirtyStatus As Boolean
    ''' <summary>
    ''' With the line above, there are sixteen dirty flags, one per tab. All start False, so a
    ''' freshly created form shows no tab as needing a save until something sets a flag.
    ''' </summary>
    Private mb_DirtyDeductions, mb_DirtyLeaves, mb_DirtyDirectDeposit, mb_DirtyJobs, mb_DirtyCustom, mb_DirtyNotes, mb_DirtyEducation, mb_DirtyRetire As Boolean

    '-- Has a tab had stuff entered in if it is a mandatory tab?
    Private mb_FilledAddress, mb_FilledPersonal, mb_FilledEmployment, mb_FilledPay, mb_FilledIncomes, mb_FilledTaxes, mb_FilledStatus As Boolean
    ''' <summary>
    ''' With the line above, there are fifteen filled flags, mirroring the dirty flags except Name,
    ''' which has no filled counterpart. They also start False, so every mandatory tab counts as
    ''' empty at first.
    ''' </summary>
    Private mb_FilledDeductions, mb_FilledLeaves, mb_FilledDirectDeposit, mb_FilledJobs, mb_FilledCustom, mb_FilledNotes, mb_FilledEducation, mb_FilledRetire As Boolean

    ''' <summary>
    ''' Defaults to False, so validation stays inactive until code turns it on.
    ''' </summary>
    Private mb_ValidationOn As Boolean 'Whether or not validation should be active
    Private mb_RefillStatus As Boolean

End Class
