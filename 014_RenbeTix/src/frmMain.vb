' Declares the fields that frmMain, a Windows Forms window, uses for its classic menu and
' controls: many MenuItem fields, six Button fields, a ProgressBar, two Labels, four private Int32
' values and a components container. Every control field is Friend WithEvents. A method of the
' class can bind to one by name through a Handles clause, and code anywhere in the assembly can
' read or change it. Option Strict On forbids implicit narrowing and late binding. A handler's
' sender, typed Object, must therefore be cast with DirectCast or CType before MenuItem or Button
' members can be used on it. Option Explicit On requires every variable to be declared.
Option Explicit On 
Option Strict On

Imports dNet.BaseClasses
Imports dNet.FormControls
Imports dNet.MathFin
Imports dNet.Reports
Imports RenbeTix.FormControls
Imports RenbeTix.Affidavits
Imports RenbeTix.Checks
Imports RenbeTix.Companies
Imports RenbeTix.Data
Imports RenbeTix.Database
Imports RenbeTix.Desktop
Imports RenbeTix.Employees
Imports RenbeTix.Forms.Common
Imports RenbeTix.Forms.Internet
Imports RenbeTix.Forms941
Imports RenbeTix.FormsW2
Imports RenbeTix.FormStack
Imports RenbeTix.FormStackSets
Imports RenbeTix.Groups
Imports RenbeTix.System
Imports RenbeTix.Utilities
Imports System.Security.AccessControl

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Every field here is declared WithEvents, so a handler bound with a Handles clause stays
    ''' wired only while the field keeps this exact name and modifier. Renaming a field or removing
    ''' WithEvents breaks, at compile time, every Handles clause that names it.
    ''' </summary>
    Friend WithEvents mnuActRemote As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Assigning a new instance to a WithEvents field detaches the Handles-bound handlers from the
    ''' old object and attaches them to the new one. Replacing an item at run time therefore moves
    ''' its handlers with it, and the old item no longer raises into this form.
    ''' </summary>
    Friend WithEvents mnuRpStackSets As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Each MenuItem field stays Nothing until code assigns it a New instance. Reading a property
    ''' such as Text or Enabled before then throws NullReferenceException, and a Handles clause on a
    ''' field that is still Nothing receives no events.
    ''' </summary>
    Friend WithEvents mnuSetupTaxFormPreparer As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' MenuItem derives from Component, not Control, so it never goes into a form's Controls
    ''' collection. It appears only after being added to the MenuItems collection of a MainMenu, a
    ''' ContextMenu or another MenuItem.
    ''' </summary>
    Friend WithEvents mnuWeb_DOL As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWeb_SSA As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWeb_Sep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWeb_IRS As System.Windows.Forms.MenuItem
    Friend WithEvents mnuWeb_RenbeTix As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp_Web As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Fields in the mnuRp1099 groups often sit beside a matching mnuRp field, for example
    ''' mnuRp1099OT_CoAddress and mnuRpOT_CoAddress. Each is its own object with its own Click
    ''' event, so giving both the same behaviour needs both to be named in a Handles clause or bound
    ''' separately.
    ''' </summary>
    Friend WithEvents mnuRp1099OT_CoAddress As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpOT_CoAddress As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImTimesheet As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' The Legacy fields come as Complete and Limited variants for Em and Rc, each a separate
    ''' object. What an item does is set only by the method bound to its Click event, not by its
    ''' name or its place in this list.
    ''' </summary>
    Friend WithEvents mnuExLegacyEmComplete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImLegacyRcComplete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImLegacyRcLimited As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImLegacyEmComplete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImLegacyEmLimited As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExLegacyRcComplete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExLegacyRcLimited As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImForm1099 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImPayroll As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExLegacyEmLimited As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExLegacy As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Setting Enabled to False greys an item and stops its Click event. Setting Visible to False
    ''' takes it out of the shown menu, while the field and any handlers bound to it stay in place.
    ''' </summary>
    Friend WithEvents mnuRpTM_Certified As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099Stack As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpStack As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTM_Summary As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrinterOptions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTM_ByEmployee As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTM_Daily As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtTmDeleteByEmployee As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtTmSeparator As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtTmDeleteByDate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtReportLayout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTM_Dates As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTM As System.Windows.Forms.MenuItem
    Friend WithEvents mnuActDataTime As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAboutTechSupport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupCkAct As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImRecipients As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExRecipients As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExEmployees As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImEmployees As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportPayroll As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpMN_Education As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpPD_GLDept As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099PD_GLDept As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' When an item has entries in its own MenuItems collection, it opens a submenu instead of
    ''' acting directly. It raises Popup just before that submenu shows, which is the moment to set
    ''' Enabled or Checked on the children.
    ''' </summary>
    Friend WithEvents mnuImPyAdvanced As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImPyStandard As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImLegacy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportExportSep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupMMSubmitter As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_LocalReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDN_Retirement As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDN_LiabilityByDeduction As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDN_LiabilityByDeposit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDN_Status As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDN As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtilWho As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtilWhoSeparator As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099DP_User5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099DP_User4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099DP_User3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099DP_User2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099DP_User1 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' One method may list several fields in one Handles clause, for example
    ''' mnuRp1099DP_User0.Click through mnuRp1099DP_User5.Click. The sender argument then says which
    ''' item was clicked, and comparing sender with Is against each field picks the case.
    ''' </summary>
    Friend WithEvents mnuRp1099DP_User0 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099DP_JobCode As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099DP_Department As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099DP As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDP_User5 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' The User0 to User5 report items, here and in the other report groups, are separate fields.
    ''' Adding another slot means declaring a new field; nothing is created from a count.
    ''' </summary>
    Friend WithEvents mnuRpDP_User4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDP_User3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDP_User2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDP_User1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDP_User0 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDP_JobCode As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDP_Department As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpDP As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099MN_Terminated As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' The user slots differ between groups. mnuRp1099MN, mnuRp1099CM and mnuRp1099SM run from
    ''' User0 to User3, while mnuRpMN, mnuRpCM and mnuRpSM run from User0 to User5. Code that treats
    ''' a pair of groups alike must allow for four items on one side and six on the other.
    ''' </summary>
    Friend WithEvents mnuRp1099MN_User3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099MN_User2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099MN_User1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099MN_User0 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099MN_BirthdayList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099MN_AddressList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099MN As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099CM_User3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099CM_User2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099CM_User1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099CM_User0 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099CM_Overview As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099CM As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099TX_Form1096 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099TX_Form1099R As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099TX_Form1099INT As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099TX_Form1099DIV As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099TX_Form1099MISC As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp_TipOfWeekSeparator As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A MenuItem's Shortcut property binds a key combination that raises Click without the menu
    ''' being opened. It responds only while the item is Enabled.
    ''' </summary>
    Friend WithEvents mnuSetupEmSelection As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupEmGroups As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupEmCustom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099TX_Form1099 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Unlike the MenuItem fields, these Button fields are Controls. They show only after being
    ''' added to a Controls collection, and once there they are disposed along with their container.
    ''' PerformClick raises Click as a mouse click would, but does nothing while the button cannot
    ''' be selected, for example when Enabled is False.
    ''' </summary>
    Friend WithEvents btnTool1099Checks As System.Windows.Forms.Button
    Friend WithEvents btnTool1099Deposits As System.Windows.Forms.Button
    Friend WithEvents btnTool1099Reports As System.Windows.Forms.Button
    Friend WithEvents btnTool1099Export As System.Windows.Forms.Button
    Friend WithEvents btnTool1099Backup As System.Windows.Forms.Button
    Friend WithEvents btnTool1099Recipients As System.Windows.Forms.Button
    Friend WithEvents mnuSetupCoSetup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupInc As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099TX_Form945 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupTax As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupDed As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupLv As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetup1099MISCCmp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetup1099DIVCmp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetup1099INTCmp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetup1099Tax As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetup1099Ded As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupEmSettings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuActLabels As System.Windows.Forms.MenuItem
    Friend WithEvents mnuActWorksheets As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupCoDpoList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099TX_LiabilityByTax As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupDDOrg As System.Windows.Forms.MenuItem
    Friend WithEvents mnuActDD As System.Windows.Forms.MenuItem
    Friend WithEvents mnuActSep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuActCk As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpPD As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpPD_Totals As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpPD_PayDates As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupCheckEditor As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099TX_LiabilityByDeposit As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Checked draws a tick beside an item, and RadioCheck draws that mark as a dot. Neither
    ''' changes by itself when the item is clicked, so toggle behaviour needs the handler to set
    ''' Checked each time.
    ''' </summary>
    Friend WithEvents mnuActivities As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpPD_Details As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099TX_Status As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpSM_Overview As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099TX As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpSM_Income As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpLV_Details As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpSM_TaxDed As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpSM_User0 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpLV_Balances As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpSM_User1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpLV_Summary As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpSM_User2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpSM_User3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpLV As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpSM_User4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpSM_User5 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' mnuRpSM_ByEmployee0 and mnuRpSM_ByEmployee1, like mnuRp1099SM_ByRecipient0 and
    ''' mnuRp1099SM_ByRecipient1, are two separate items. Nothing ties the trailing digit to any
    ''' setting except what the bound method does with it.
    ''' </summary>
    Friend WithEvents mnuRpSM_ByEmployee0 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099PD_Details As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpSM_ByEmployee1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_AuxReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099PD_Summary As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099SM_ByRecipient1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099SM_ByRecipient0 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099SM_User3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099SM_User2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099SM_User1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099SM_User0 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpPD_Summary As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099SM_Overview As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpPD_Records As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' The Text set on a MenuItem is what the user sees. An ampersand before a letter marks that
    ''' letter as the access key, and a literal ampersand has to be written as two.
    ''' </summary>
    Friend WithEvents mnuDatabaseOption As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Whether an item shows as a separator depends only on its Text at run time: a single hyphen
    ''' draws a separator line, whatever the field is called.
    ''' </summary>
    Friend WithEvents mnuTechSeperator As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpPD_CheckRegister As System.Windows.Forms.MenuItem
    Friend WithEvents mnuActReconcile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupCo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupEm As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupRc As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupRcSelection As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupRcGroups As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupRcCustom As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupRcSettings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099SM As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpOT_CoList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpOT_CoNotes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpOT_Abbreviations As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpOT_EmSetup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpOT_EmNotes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReports1099 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099OT_CoList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099OT_CoNotes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099OT_RcSetup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099OT_RcNotes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtPyRepairPots As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099OT_Abbreviations As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Disabling an item that has children greys it and keeps its submenu from opening. Every child
    ''' then becomes unreachable at once without each being disabled.
    ''' </summary>
    Friend WithEvents mnuActData As System.Windows.Forms.MenuItem
    Friend WithEvents mnuActDataDpo As System.Windows.Forms.MenuItem
    Friend WithEvents mnuActDataPay As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtPyDeleteByDate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtPyDeleteByEmployee As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtPyChangePayDate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtPaDeleteByDate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtPaDeleteByRecipient As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtPaChangePayDate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpOT As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099PD As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099PD_Deposit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099OT As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetup1099RCmp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpSM As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpCM As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpCM_Overview As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpCM_Income As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpCM_TaxDed As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpCM_User0 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpCM_User1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpCM_User2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpCM_User3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpCM_User4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099PD_Totals As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' prg and lblProgress are Friend, so any code in the assembly can reach them. Windows Forms
    ''' controls are bound to the thread that created them, so updates from a worker thread must be
    ''' marshalled back to the UI thread first.
    ''' </summary>
    Friend WithEvents prg As System.Windows.Forms.ProgressBar
    Friend WithEvents mnuRpCM_User5 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' If a Label's AutoSize is True, it grows to fit its Text, so a long string in lblMode or
    ''' lblProgress can spread over neighbouring controls. With AutoSize False, the text is clipped
    ''' to the label's bounds instead.
    ''' </summary>
    Friend WithEvents lblMode As System.Windows.Forms.Label
    ''' <summary>
    ''' prg.Value must lie between Minimum and Maximum, which default to 0 and 100, or setting it
    ''' throws ArgumentOutOfRangeException. With 37 of 50 steps done, either Maximum is set to 50
    ''' and Value to 37, or Value is 37 * 100 \ 50 = 74 against the default Maximum. Setting Value
    ''' to 120 against a Maximum of 100 throws.
    ''' </summary>
    Friend WithEvents lblProgress As System.Windows.Forms.Label
    Friend WithEvents mnuActExternalInvoice As System.Windows.Forms.MenuItem
    Friend WithEvents mnuActExternalSep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_Status As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_LiabilityByDeposit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_LiabilityByTax As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_Form941 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetupGlobalSep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099PD_CheckRegister As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSetup3rdParty As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpConsolidatedSep As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpConsolidated As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_FUTA As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_FUTA_940 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_FUTA_940EZ As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_FUTA_WageList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_FUTA_ExemptList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099PD_Records As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_StateReports As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpPD_Deposit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpMN As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpMN_AddressList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpMN_BirthdayList As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpMN_LastRaise As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpMN_User0 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099PD_GeneralLedger As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpMN_User1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpMN_User2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpMN_User3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpMN_User4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpMN_User5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpMN_NewHire As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' mnuEmailSetup is declared among the report items, but declaration order here does not set
    ''' menu order. Position in the menu depends on the order items are added to their parent.
    ''' </summary>
    Friend WithEvents mnuEmailSetup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpMN_Terminated As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRp1099PD_PayDates As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' An item that keeps its field and its place in a menu, but whose Click no method handles,
    ''' simply does nothing when clicked and raises no error.
    ''' </summary>
    Friend WithEvents mnuUtilBackup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuUtilBackupSeperator As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTest As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_FormW2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRpTX_FormW3 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' mnuRpPD_GeneralLedger and mnuRp1099PD_GeneralLedger are distinct objects. Enabling, hiding
    ''' or checking one leaves the other unchanged.
    ''' </summary>
    Friend WithEvents mnuRpPD_GeneralLedger As System.Windows.Forms.MenuItem
#End Region

#Region "01 - Constructors"

#End Region

#Region "02 - Designer Code"

#End Region

#Region "06 - N06_Sp Code"

#End Region

#Region "07 - Form Event Handlers"

#End Region

#Region "08 - N06_Db Access"

#End Region

#Region "09 - General Routines"

#End Region

#Region "11 - Envelope/Labels/Misc Forms"

#End Region

#Region "17 - Toolbars"

#End Region

#Region "21 - Payroll Data Maintenance - Payroll Runs"

    ''' <summary>
    ''' These four Int32 fields have no initializer, so each reads 0 until something assigns it.
    ''' Code reading them must allow for a value that was never set.
    ''' </summary>
    Private mi_IdLastFour0 As Int32
    ''' <summary>
    ''' Int32 holds -2,147,483,648 to 2,147,483,647. Under Option Strict On, a Long, Decimal, Double
    ''' or String cannot be assigned here without an explicit conversion such as CInt. CInt of a
    ''' value outside that range, for example 3,000,000,000, throws OverflowException. CInt also
    ''' rounds halves to even, so CInt(2.5) gives 2 and CInt(3.5) gives 4.
    ''' </summary>
    Private mi_IdLastFour1 As Int32
    ''' <summary>
    ''' Because these fields are Private, only members of frmMain can read or set them, unlike the
    ''' Friend control fields, which the whole assembly can reach.
    ''' </summary>
    Private mi_IdLastFour2 As Int32
    ''' <summary>
    ''' These are instance fields, so each open frmMain holds its own four values; two windows of
    ''' this form never share them.
    ''' </summary>
    Private mi_IdLastFour3 As Int32

#End Region

    ''' <summary>
    ''' components has no initializer, so it is Nothing until assigned. Any call to Dispose on it
    ''' has to check for Nothing first, or closing the form can throw.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

End Class
