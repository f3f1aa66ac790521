' Defines the state and controls of an MDI child form that works on one organization. The
' constructor takes an organization id and a company option, loads a clsDDOrg for that id over
' go_Program.Connection, and places the form inside fMain. Dispose releases the designer's
' component container before the base form. The remaining declarations hold date, count, total and
' log fields, plus the form's labels, text boxes, buttons, group boxes, check boxes and date
' pickers.
Imports RenbeTix.Common.modCommon
Imports RenbeTix.Support
Imports RenbeTix.Support.modConstantsE

Partial Public Class frmDDProcess
  Inherits System.Windows.Forms.Form

#Region "Variables"
  ''' <summary>
  ''' Set only in the constructor, from the organization id passed in, so it refers to the same
  ''' organization for the life of the form.
  ''' </summary>
  Private mo_DDOrg As clsDDOrg
  Private me_CoOption As cEnumB.DDCoOption
  Private mb_Intercept As Boolean
  Private mb_CoHasData As Boolean
  Private md_Beginning As Date
  Private md_Ending As Date
  Private me_DDFileBalanceOption As cEnumB.DDFileBalanceOption
  Private ms_OriginatingACH As String
  Private mu_CkActArray() As CkActType
  Private mi_BatchCount As Integer
  Private mi_LineCount As Integer
  Private mi_EntryCount As Integer
  ''' <summary>
  ''' Decimal keeps sums of money amounts exact, with no binary floating-point rounding.
  ''' </summary>
  Private mc_EntryHash As Decimal
  Private mc_TotalCredit As Decimal
  Private mc_TotalDebit As Decimal
  Private mi_LogIndex As Integer
  ''' <summary>
  ''' Declared with no size, so it is Nothing until a ReDim gives it bounds.
  ''' </summary>
  Private ms_Log() As String
  Private mo_Permissions As Common.cPermissions
#End Region

#Region "Constructor"
  Public Sub New(ByVal ai_IdOrg As Integer, ByVal ae_DDCoOption As cEnumB.DDCoOption)
    MyBase.New()

    'This call is required by the Windows Form Designer.
    InitializeComponent()

    ' InitializeComponent runs first, so the controls exist before any later code in the
    ' constructor uses them.
    mo_DDOrg = New clsDDOrg(go_Program.Connection, ai_IdOrg)
    me_CoOption = ae_DDCoOption
    ' fMain must be an MDI container, or this assignment throws; the form then shows inside
    ' fMain's client area.
    MdiParent = fMain
  End Sub
#End Region

  'Form overrides dispose to clean up the component list.
  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    ' components stays Nothing when the designer added no disposable components. When disposing is
    ' False (the finalizer path), managed objects are left alone.
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  ''' <summary>
  ''' WithEvents lets Handles clauses in this class attach event handlers to these controls.
  ''' </summary>
  Friend WithEvents lblOriginator As System.Windows.Forms.Label
  Friend WithEvents lblFile As System.Windows.Forms.Label
  Friend WithEvents txtOriginator As System.Windows.Forms.TextBox
  Friend WithEvents txtFile As System.Windows.Forms.TextBox
  Friend WithEvents lblStart As System.Windows.Forms.Label
  Friend WithEvents lblEnding As System.Windows.Forms.Label
  Friend WithEvents btnFile As System.Windows.Forms.Button
  Friend WithEvents btnJournal As System.Windows.Forms.Button
  Friend WithEvents btnClose As System.Windows.Forms.Button
  Friend WithEvents btnHelp As System.Windows.Forms.Button
  Friend WithEvents lblDate As System.Windows.Forms.Label
  Friend WithEvents dtpDate As RenbeTix.Controls.DatePicker
  Friend WithEvents lblTime As System.Windows.Forms.Label
  Friend WithEvents txtTime As System.Windows.Forms.TextBox
  Friend WithEvents lblId As System.Windows.Forms.Label
  Friend WithEvents txtId As System.Windows.Forms.TextBox
  Friend WithEvents grpInclude As System.Windows.Forms.GroupBox
  Friend WithEvents grpExclude As System.Windows.Forms.GroupBox
  Friend WithEvents btnView As System.Windows.Forms.Button
  Friend WithEvents dtpEnding As RenbeTix.Controls.DatePicker
  Friend WithEvents dtpBeginning As RenbeTix.Controls.DatePicker
  Friend WithEvents chkIncludePayment As System.Windows.Forms.CheckBox
  Friend WithEvents chkIncludePayroll As System.Windows.Forms.CheckBox
  Friend WithEvents chkExcludeProcessed As System.Windows.Forms.CheckBox
  Friend WithEvents btnDDFileSpec As System.Windows.Forms.Button
  Friend WithEvents btnIntercept As System.Windows.Forms.Button
  Friend WithEvents chkIncludeDeposit As System.Windows.Forms.CheckBox
  Friend WithEvents chkIncludeForm1099MISC As System.Windows.Forms.CheckBox
  Friend WithEvents grpRange As System.Windows.Forms.GroupBox
  Friend WithEvents chkIncludeForm1099DIV As System.Windows.Forms.CheckBox
  Friend WithEvents chkIncludeForm1099INT As System.Windows.Forms.CheckBox
  Friend WithEvents chkIncludeForm1099R As System.Windows.Forms.CheckBox

End Class
