' Declares part of a Windows Forms form that is opened with a caller-supplied ArrayList and three
' dates, and runs as an MDI child of fMain. The constructor stores the list and dates in
' class-level fields, so any code in the class can read them after construction. The class also
' holds many WinForms controls, including three custom Grid controls and two custom DatePicker
' controls, plus Boolean flags, indexes and Decimal running totals. Every one of these fields
' starts at its language default unless it has an initializer.
#Region " Imports "

Imports N06_Db.clsDb
Imports N06_Pr.modPr
Imports N06_Db.modDb
Imports System.Drawing.Printing
Imports N06_Forms.modProperty
Imports N06_Db.clsRepvar
Imports System.Reflection.StrongNameIdentity
Imports N06_Cn.modCn
Imports N06_Cm.modCm
Imports N06_Cm.clsSystext
Imports N06_Co.clsCoinc
Imports N06_Co.clsCodbk
Imports N06_Pr.clsPrtype
Imports N06_Pr.clsPrlhis
Imports N06_Ck.clsBankXEmpXPr

#End Region

Partial Public Class frmPyMod
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The list is passed ByRef, but only its reference is stored, so the field and the caller
    ''' point at the same ArrayList object and changes to its contents are seen on both sides.
    ''' InitializeComponent must run first because it creates the controls; setting MdiParent then
    ''' makes the form open inside fMain, which only works if fMain is an MDI container.
    ''' </summary>
    Public Sub New( _
    ByRef ao_ToPayAL As ArrayList, _
    ByVal ad_PayDate As Date, _
    ByVal ad_BeginDate As Date, _
    ByVal ad_EndDate As Date)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.MdiParent = fMain

        'set this form's initial properties
        mo_ToPayAL = ao_ToPayAL
        ' The three dates are copied into fields without checks, so nothing here ensures the begin
        ' date comes before the end date or relates to the pay date.
        md_PayDate = ad_PayDate
        md_BeginDate = ad_BeginDate
        md_EndDate = ad_EndDate

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is disposed only on an explicit Dispose call (disposing True),
        ' not when running from the finalizer, and only if the designer created it.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Form dispose always runs, whatever disposing is and whether components exists,
        ' so the form's own window resources are released in every case.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These WithEvents fields let Handles clauses in the class bind to the controls' events, and
    ''' they stay Nothing until InitializeComponent assigns them.
    ''' </summary>
    Friend WithEvents lblEmployee As System.Windows.Forms.Label
    Friend WithEvents txtEmployee As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents txtPayDate As System.Windows.Forms.TextBox
    Friend WithEvents lblPayDate As System.Windows.Forms.Label
    Friend WithEvents txtFrequency As System.Windows.Forms.TextBox
    Friend WithEvents lblFrequency As System.Windows.Forms.Label
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents lblId As System.Windows.Forms.Label
    Friend WithEvents btnSkip As System.Windows.Forms.Button
    Friend WithEvents btnSkipBack As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    ''' <summary>
    ''' The three grids use the project's own Grid control rather than a standard WinForms grid.
    ''' </summary>
    Friend WithEvents grdInc As RenbeTix.Controls.Grid
    Friend WithEvents grdLv As RenbeTix.Controls.Grid
    Friend WithEvents grdDed As RenbeTix.Controls.Grid
    Friend WithEvents grpSummary As System.Windows.Forms.GroupBox
    Friend WithEvents btnCheck As System.Windows.Forms.Button
    Friend WithEvents lblSumHours As System.Windows.Forms.Label
    Friend WithEvents btnRecalc As System.Windows.Forms.Button
    Friend WithEvents btnJobCosting As System.Windows.Forms.Button
    Friend WithEvents lblSumNet As System.Windows.Forms.Label
    Friend WithEvents lblCheckNumber As System.Windows.Forms.Label
    Friend WithEvents txtCheckNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblBeginning As System.Windows.Forms.Label
    Friend WithEvents lblEnding As System.Windows.Forms.Label
    Friend WithEvents lblWeeks As System.Windows.Forms.Label
    Friend WithEvents txtWeeks As System.Windows.Forms.TextBox
    Friend WithEvents lblSumNetYTD As System.Windows.Forms.Label

#End Region

#Region " Class Level "
    ''' <summary>
    ''' This flag starts True, unlike most flags here, which start False by default.
    ''' </summary>
    Private mb_FocusControl As Boolean = True
    Private mb_CheckNumberFlag As Boolean
    '''' min-wage code added 6.3.105
    Private mb_MinWageFlag As Boolean
    ''' <summary>
    ''' This Decimal starts at 0D and is set nowhere in the code shown.
    ''' </summary>
    Private mc_MinWage As Decimal
    Private mb_AfterTheFactFlag As Boolean
    Private mb_ZeroNetFlag As Boolean
    Private mb_NegativeNetFlag As Boolean
    ' Flag that the calculations were successfully completed.
    Private mb_CalcOK As Boolean = False
    ''' <summary>
    ''' The index starts at 0, and mi_ToPayIndex below also defaults to 0 without an initializer, so
    ''' both point at the first position until code changes them.
    ''' </summary>
    Private mi_Index As Integer = 0
    Private mi_ToPayIndex As Integer
    ''' <summary>
    ''' This field holds the same ArrayList reference the constructor received, not a copy.
    ''' </summary>
    Private mo_ToPayAL As ArrayList
    Private md_PayDate As Date
    Private md_BeginDate As Date
    Private md_EndDate As Date
    ''' <summary>
    ''' This field stays Nothing until some code assigns a clsPy instance, so any use before that
    ''' would fail.
    ''' </summary>
    Private mo_Py As clsPy
    ' Employee name
    Private ms_EmName As String
    ' Employee summary totals.
    Private mc_TotalGrossYTD As Decimal
    ''' <summary>
    ''' Each of these Decimal totals starts at 0D and has no initializer.
    ''' </summary>
    Private mc_TotalEmTaxYTD As Decimal
    Private mc_TotalEmDedYTD As Decimal
    Private mc_TotalNetYTD As Decimal
    Private mc_TotalHoursYTD As Decimal
    Private mc_TotalPiecesYTD As Decimal
    Private mc_TotalSalesYTD As Decimal
    Private mc_TotalLvEarnedYTD As Decimal
    Private mc_TotalLvUsedYTD As Decimal
    Private mc_TotalCoDedYTD As Decimal
    ' flags to deal with the empties issue
    Private mb_AddInc As Boolean
    ''' <summary>
    ''' Apart from mb_InputTime, all the flags in this group start False.
    ''' </summary>
    Private mb_AddIncOK As Boolean
    Private mb_AddTax As Boolean
    Private mb_AddDed As Boolean
    Private mb_InputTime As Boolean = True
    Private mb_DedChanged As Boolean
    Private mb_LvChanged As Boolean
#End Region

    ''' <summary>
    ''' More WithEvents controls are declared here, after the class-level region, and
    ''' InitializeComponent still creates them like the controls above.
    ''' </summary>
    Friend WithEvents lblSumInc As System.Windows.Forms.Label
    Friend WithEvents lblSumLvEarned As System.Windows.Forms.Label
    Friend WithEvents lblSumRightRec As System.Windows.Forms.Label
    Friend WithEvents lblSumRightYTD As System.Windows.Forms.Label
    Friend WithEvents lblSumHoursRec As System.Windows.Forms.Label
    Friend WithEvents lblSumIncRec As System.Windows.Forms.Label
    Friend WithEvents lblSumLvEarnedRec As System.Windows.Forms.Label
    Friend WithEvents lblSumHoursYTD As System.Windows.Forms.Label
    Friend WithEvents lblSumTax As System.Windows.Forms.Label
    Friend WithEvents lblSumLvEarnedYTD As System.Windows.Forms.Label
    Friend WithEvents lblSumIncYTD As System.Windows.Forms.Label
    Friend WithEvents btnReport As System.Windows.Forms.Button
    Friend WithEvents lblSumDedYTD As System.Windows.Forms.Label
    Friend WithEvents lblSumTaxYTD As System.Windows.Forms.Label
    Friend WithEvents lblSumNetRec As System.Windows.Forms.Label
    Friend WithEvents lblSumDedRec As System.Windows.Forms.Label
    Friend WithEvents txtId As System.Windows.Forms.TextBox
    Friend WithEvents chkFrequencyLock As System.Windows.Forms.CheckBox
    Friend WithEvents lblSumTaxRec As System.Windows.Forms.Label
    Friend WithEvents cboFrequency As System.Windows.Forms.ComboBox
    Friend WithEvents lblSumLeftYTD As System.Windows.Forms.Label
    Friend WithEvents lnkGrossUp As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkLeave As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkNotes As System.Windows.Forms.LinkLabel
    Friend WithEvents chkCleared As System.Windows.Forms.CheckBox
    Friend WithEvents lblSumLeftRec As System.Windows.Forms.Label
    Friend WithEvents btnDD As System.Windows.Forms.Button
    Friend WithEvents lblDp As System.Windows.Forms.Label
    Friend WithEvents cboDp As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Both date pickers use the project's own DatePicker control rather than the standard WinForms
    ''' DateTimePicker.
    ''' </summary>
    Friend WithEvents dtpEndDate As RenbeTix.Controls.DatePicker
    Friend WithEvents dtpBeginDate As RenbeTix.Controls.DatePicker
    Friend WithEvents lblSumCoYTD As System.Windows.Forms.Label
    Friend WithEvents lblSumCo As System.Windows.Forms.Label
    Friend WithEvents lblSumCoRec As System.Windows.Forms.Label
    Friend WithEvents lblSumLvUsedYTD As System.Windows.Forms.Label
    Friend WithEvents lblSumDed As System.Windows.Forms.Label
    Friend WithEvents lblSumLvUsed As System.Windows.Forms.Label
    Friend WithEvents grpTech As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' This is the last control declared in this part of the partial class, so any other members
    ''' must come from its other parts.
    ''' </summary>
    Friend WithEvents lblSumLvUsedRec As System.Windows.Forms.Label
End Class
