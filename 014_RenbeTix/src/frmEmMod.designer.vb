Partial Public Class frmEmMod
    Inherits System.Windows.Forms.Form

    Private WithEvents mo_PDoc As System.Drawing.Printing.PrintDocument
    Private WithEvents erp As System.Windows.Forms.ErrorProvider = New System.Windows.Forms.ErrorProvider()

    Friend Sub New(ByVal ao_Em As clsEm)
        mb_CanModify = True
        mb_CanReport = True
        mi_IdSelected = 0
        mb_EmploymentIsActive = False
        mb_FilledAddress = False
        mb_FilledPersonal = False
        mb_FilledEmployment = False
        mb_FilledPay = False
        mb_FilledIncomes = False
        mb_FilledTaxes = False
        mb_FilledStatus = False
        mb_FilledDeductions = False
        mb_FilledLeaves = False
        mb_FilledDirectDeposit = False
        mb_FilledJobs = False
        mb_FilledCustom = False
        mb_FilledNotes = False
        mb_FilledEducation = False
        mb_FilledRetire = False
        mb_ValidationOn = True
        InitializeComponent()
        MdiParent = modMain.fMain
        mo_Em = ao_Em
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblLastName As System.Windows.Forms.Label
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents lblMiddleName As System.Windows.Forms.Label
    Friend WithEvents txtMiddleName As System.Windows.Forms.TextBox
    Friend WithEvents lblPrefix As System.Windows.Forms.Label
    Friend WithEvents lblSuffix As System.Windows.Forms.Label
    Friend WithEvents lblEmNumber As System.Windows.Forms.Label
    Friend WithEvents txtEmNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblSSAN As System.Windows.Forms.Label
    Friend WithEvents txtSSAN As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cboPrefix As System.Windows.Forms.ComboBox
    Friend WithEvents tbs As System.Windows.Forms.TabControl
    Friend WithEvents tabAddress As System.Windows.Forms.TabPage
    Friend WithEvents tabEmployment As System.Windows.Forms.TabPage
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents cboSuffix As System.Windows.Forms.ComboBox
    Friend WithEvents tabIncomes As System.Windows.Forms.TabPage
    Friend WithEvents tabTaxes As System.Windows.Forms.TabPage
    Friend WithEvents tabStatus As System.Windows.Forms.TabPage
    Friend WithEvents tabDeductions As System.Windows.Forms.TabPage
    Friend WithEvents tabLeave As System.Windows.Forms.TabPage
    Friend WithEvents tabDirectDeposit As System.Windows.Forms.TabPage
    Friend WithEvents tabNotes As System.Windows.Forms.TabPage
    Friend WithEvents tabCustom As System.Windows.Forms.TabPage
    Friend WithEvents tabEducation As System.Windows.Forms.TabPage
    Friend WithEvents lblAddressCity As System.Windows.Forms.Label
    Friend WithEvents usrAddressState As RenbeTix.Controls.StatePicker
    Friend WithEvents lblAddressState As System.Windows.Forms.Label
    Friend WithEvents txtAddressPostalCode As System.Windows.Forms.TextBox
    Friend WithEvents lblAddressPostalCode As System.Windows.Forms.Label
    Friend WithEvents txtAddressCity As System.Windows.Forms.TextBox
    Friend WithEvents btnAddressAdvanced As System.Windows.Forms.Button
    Friend WithEvents tabPersonal As System.Windows.Forms.TabPage
    Friend WithEvents lblPersonalHomePhone As System.Windows.Forms.Label
    Friend WithEvents txtPersonalHomePhone As System.Windows.Forms.TextBox
End Class
