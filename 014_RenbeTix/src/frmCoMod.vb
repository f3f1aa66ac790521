' Declares the controls and the private state of a partial Windows Forms form class. WithEvents
' fields hold its controls, so methods can bind their events through Handles clauses. Sets of
' Boolean flags are keyed by section, and string and enum fields hold advanced address, federal
' and direct-deposit values. Two Shared fields hold type-wide state. Because the class is Partial,
' these fields merge with the rest of the class and any of its members can read or write them.
Imports RenbeTix.Support

Partial Public Class frmCoMod
  Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
  ''' <summary>
  ''' Private, unlike the Friend controls below, so only code inside this class can reach the error
  ''' provider; the other controls are visible anywhere in the assembly.
  ''' </summary>
  Private WithEvents erp As System.Windows.Forms.ErrorProvider
  Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
  Friend WithEvents rdoDDOmitCompany As System.Windows.Forms.RadioButton
  Friend WithEvents grpDDFileBalanceOptions As System.Windows.Forms.GroupBox
  Friend WithEvents chkSettingsLastRaise As System.Windows.Forms.CheckBox
  Friend WithEvents chkSettingsOvertime As System.Windows.Forms.CheckBox
  Friend WithEvents rdoFederalCoPays As System.Windows.Forms.RadioButton
  Friend WithEvents rdoFederalEmPays As System.Windows.Forms.RadioButton
  Friend WithEvents rdoDDBalanced As System.Windows.Forms.RadioButton
  Friend WithEvents grpFederal As System.Windows.Forms.GroupBox
  Friend WithEvents lblContactMobile As System.Windows.Forms.Label
  Friend WithEvents txtContactMobile As System.Windows.Forms.TextBox
  Friend WithEvents txtSettingsEmail As System.Windows.Forms.TextBox
  Friend WithEvents lblSettingsEmail As System.Windows.Forms.Label
  Friend WithEvents btnDDAdvanced As System.Windows.Forms.Button
  Friend WithEvents btnOrgSetup As System.Windows.Forms.Button
  Friend WithEvents lblJobCount As System.Windows.Forms.Label
  Friend WithEvents rdoJobDp As System.Windows.Forms.RadioButton
  Friend WithEvents rdoJobJ1 As System.Windows.Forms.RadioButton
  Friend WithEvents rdoJobJ2 As System.Windows.Forms.RadioButton
  Friend WithEvents rdoJobJ3 As System.Windows.Forms.RadioButton
  Friend WithEvents lstJob As System.Windows.Forms.ListBox
  Friend WithEvents chkDDIntercept As System.Windows.Forms.CheckBox
  Friend WithEvents lblJob As System.Windows.Forms.Label
  Friend WithEvents btnJobAdd As System.Windows.Forms.Button
  Friend WithEvents btnJobModify As System.Windows.Forms.Button
  Friend WithEvents btnJobDelete As System.Windows.Forms.Button
  ''' <summary>
  ''' RepeatButton comes from the RenbeTix.Controls namespace rather than Windows Forms, yet it is
  ''' declared WithEvents like the standard controls so its events bind the same way.
  ''' </summary>
  Friend WithEvents rptJobUp As RenbeTix.Controls.RepeatButton
  Friend WithEvents rptJobDown As RenbeTix.Controls.RepeatButton
  Friend WithEvents lblSignName As System.Windows.Forms.Label
  Friend WithEvents chkSettingsLeaveCheck As System.Windows.Forms.CheckBox
  Friend WithEvents txtSignName As System.Windows.Forms.TextBox
  Friend WithEvents lblSignTitle As System.Windows.Forms.Label
  Friend WithEvents txtSignTitle As System.Windows.Forms.TextBox
  Friend WithEvents rdoDDCompanyZero As System.Windows.Forms.RadioButton
  Friend WithEvents btnStateAdditional As System.Windows.Forms.Button
  Friend WithEvents lblSignTelephone As System.Windows.Forms.Label
  Friend WithEvents txtSignTelephone As System.Windows.Forms.TextBox
  Friend WithEvents lblSignFAX As System.Windows.Forms.Label
  Friend WithEvents txtSignFAX As System.Windows.Forms.TextBox
  Friend WithEvents tab3rdParty As System.Windows.Forms.TabPage
  Friend WithEvents tabSignatory As System.Windows.Forms.TabPage
  Friend WithEvents chkDDIncludeSSAN As System.Windows.Forms.CheckBox

  Private components As System.ComponentModel.IContainer
#End Region

  ''' <summary>
  ''' There is one Dirty flag per section, including Name and each job type (Dp, J1, J2, J3); being
  ''' Booleans, all start False for every new form instance.
  ''' </summary>
  Private mb_DirtyName As Boolean
  Private mb_DirtyAddress As Boolean
  Private mb_DirtyContact As Boolean
  Private mb_DirtySettings As Boolean
  Private mb_DirtyFederal As Boolean
  Private mb_DirtyState As Boolean
  Private mb_DirtyDirectDeposit As Boolean
  Private mb_DirtyNotes As Boolean
  Private mb_DirtyRetire As Boolean
  Private mb_DirtyJobDp As Boolean
  Private mb_DirtyJobJ1 As Boolean
  Private mb_DirtyJobJ2 As Boolean
  Private mb_DirtyJobJ3 As Boolean
  Private mb_DirtySignatory As Boolean
  Private mb_Dirty3rdParty As Boolean
  Private mb_DirtyPreparer As Boolean
  ''' <summary>
  ''' Filled flags cover eleven sections; Name and the four job types have Dirty flags above but no
  ''' Filled counterpart here.
  ''' </summary>
  Private mb_FilledAddress As Boolean
  Private mb_FilledContact As Boolean
  Private mb_FilledSettings As Boolean
  Private mb_FilledFederal As Boolean
  Private mb_FilledState As Boolean
  Private mb_FilledDirectDeposit As Boolean
  Private mb_FilledNotes As Boolean
  Private mb_FilledRetire As Boolean
  Private mb_FilledSignatory As Boolean
  Private mb_Filled3rdParty As Boolean
  Private mb_FilledPreparer As Boolean
  ''' <summary>
  ''' A reference field, so it starts as Nothing and must be assigned before any member dereferences
  ''' it.
  ''' </summary>
  Private mo_CoState As clsCoState
  Private ms_LegalName As String
  Private ms_DBAName As String
  ''' <summary>
  ''' The advanced address values are kept as two Booleans and three Strings; the Strings start as
  ''' Nothing until assigned.
  ''' </summary>
  Private mb_AddressAdvIncludeCountry As Boolean
  Private ms_AddressAdvCountry As String
  Private mb_AddressAdvUseCountryCode As Boolean
  Private ms_AddressAdvProvince As String
  Private ms_AddressAdvCountryCode As String
  Private mb_FederalAdvUseSSAN As Boolean
  Private mb_DDIntercept As Boolean
  ''' <summary>
  ''' Entry classes exist for three categories (Tax, Ded, MISC) while descriptions exist for seven
  ''' (Payroll, Tax, Ded, MISC, DIV, INT, R); Payroll, DIV, INT and R have no entry-class field.
  ''' </summary>
  Private ms_DDEntryClass_Tax As String
  Private ms_DDEntryClass_Ded As String
  Private ms_DDEntryClass_MISC As String
  Private ms_DDDescription_Payroll As String
  Private ms_DDDescription_Tax As String
  Private ms_DDDescription_Ded As String
  Private ms_DDDescription_MISC As String
  Private ms_DDDescription_DIV As String
  Private ms_DDDescription_INT As String
  Private ms_DDDescription_R As String
  ''' <summary>
  ''' An enum-typed field starts at underlying value zero, which is the member defined as zero if
  ''' the enum has one.
  ''' </summary>
  Private me_DDCompanyIdOption As cEnumB.DDCompanyIdOption
  Private ms_DDDuns As String
  Private ms_DDAssigned As String
  Private mb_CanModify As Boolean
  ''' <summary>
  ''' Integer field, so it reads 0 until a member sets it.
  ''' </summary>
  Private mi_IdSelected As Integer
  Private me_CurrentJobType As cEnum.JobType
  ''' <summary>
  ''' Both this flag and mb_SuspendUpdateEvents start False for each new instance.
  ''' </summary>
  Private mb_ValidationOn As Boolean
  Private mb_SuspendUpdateEvents As Boolean
  ''' <summary>
  ''' Shared, so one value exists for the whole type and every instance sees it; it starts as
  ''' Nothing, and m_InitializingDefInstance starts False.
  ''' </summary>
  Private Shared m_vb6FormDefInstance As frmCoMod
  Private Shared m_InitializingDefInstance As Boolean

End Class
