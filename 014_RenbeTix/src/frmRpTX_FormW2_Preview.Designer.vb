Option Strict Off
Option Explicit On

Partial Class frmRpTX_FormW2_Preview
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnClose = New System.Windows.Forms.Button
        Me.lbl_ControlNumber = New System.Windows.Forms.Label
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnSetup = New System.Windows.Forms.Button
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnhelp = New System.Windows.Forms.Button
        Me.lbl_CoFEIN = New System.Windows.Forms.Label
        Me.lbl_FedWages = New System.Windows.Forms.Label
        Me.lbl_FedTax = New System.Windows.Forms.Label
        Me.lbl_CoName = New System.Windows.Forms.Label
        Me.lbl_SSTax = New System.Windows.Forms.Label
        Me.lbl_SSWages = New System.Windows.Forms.Label
        Me.lbl_CoAddress0 = New System.Windows.Forms.Label
        Me.lbl_CoAddress1 = New System.Windows.Forms.Label
        Me.lbl_CoAddress2 = New System.Windows.Forms.Label
        Me.lbl_MedTax = New System.Windows.Forms.Label
        Me.lbl_MedWages = New System.Windows.Forms.Label
        Me.lbl_AllocatedTips = New System.Windows.Forms.Label
        Me.lbl_SSTips = New System.Windows.Forms.Label
        Me.lbl_EmSSAN = New System.Windows.Forms.Label
        Me.lbl_DependentCare = New System.Windows.Forms.Label
        Me.lbl_EIC = New System.Windows.Forms.Label
        Me.lbl_EmFirstName = New System.Windows.Forms.Label
        Me.lbl_EmLastName = New System.Windows.Forms.Label
        Me.lbl_NonQualPlans = New System.Windows.Forms.Label
        Me.lbl_12a = New System.Windows.Forms.Label
        Me.lbl_12aCode = New System.Windows.Forms.Label
        Me.lbl_12bCode = New System.Windows.Forms.Label
        Me.lbl_12b = New System.Windows.Forms.Label
        Me.lbl_12cCode = New System.Windows.Forms.Label
        Me.lbl_12c = New System.Windows.Forms.Label
        Me.lbl_12dCode = New System.Windows.Forms.Label
        Me.lbl_12d = New System.Windows.Forms.Label
        Me.lbl_Statutory = New System.Windows.Forms.Label
        Me.lbl_Retirement = New System.Windows.Forms.Label
        Me.lbl_Other0 = New System.Windows.Forms.Label
        Me.lbl_Other1 = New System.Windows.Forms.Label
        Me.lbl_Other2 = New System.Windows.Forms.Label
        Me.lbl_Other3 = New System.Windows.Forms.Label
        Me.lbl_SickPay = New System.Windows.Forms.Label
        Me.lbl_EmAddress0 = New System.Windows.Forms.Label
        Me.lbl_EmAddress1 = New System.Windows.Forms.Label
        Me.lbl_EmAddress2 = New System.Windows.Forms.Label
        Me.lbl_State0 = New System.Windows.Forms.Label
        Me.lbl_State1 = New System.Windows.Forms.Label
        Me.lbl_State0Id = New System.Windows.Forms.Label
        Me.lbl_State1Id = New System.Windows.Forms.Label
        Me.lbl_State0Wages = New System.Windows.Forms.Label
        Me.lbl_State1Wages = New System.Windows.Forms.Label
        Me.lbl_State0Tax = New System.Windows.Forms.Label
        Me.lbl_State1Tax = New System.Windows.Forms.Label
        Me.lbl_Local1Wages = New System.Windows.Forms.Label
        Me.lbl_Local0Wages = New System.Windows.Forms.Label
        Me.lbl_Local1Tax = New System.Windows.Forms.Label
        Me.lbl_Local0Tax = New System.Windows.Forms.Label
        Me.lbl_Locality1 = New System.Windows.Forms.Label
        Me.lbl_Locality0 = New System.Windows.Forms.Label
        Me.lbl_CoAddress3 = New System.Windows.Forms.Label
        Me.lbl_EmAddress3 = New System.Windows.Forms.Label
        Me.lbl_EmSuffix = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(4, 452)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 54
        Me.btnClose.Text = "Close"
        '
        'lbl_ControlNumber
        '
        Me.lbl_ControlNumber.BackColor = System.Drawing.Color.White
        Me.lbl_ControlNumber.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_ControlNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_ControlNumber.Location = New System.Drawing.Point(24, 21)
        Me.lbl_ControlNumber.Name = "lbl_ControlNumber"
        Me.lbl_ControlNumber.Size = New System.Drawing.Size(104, 16)
        Me.lbl_ControlNumber.TabIndex = 0
        '
        'btnPrint
        '
        Me.btnPrint.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPrint.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrint.Location = New System.Drawing.Point(104, 452)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(96, 24)
        Me.btnPrint.TabIndex = 55
        Me.btnPrint.Text = "Print..."
        '
        'btnSetup
        '
        Me.btnSetup.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSetup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSetup.Location = New System.Drawing.Point(204, 452)
        Me.btnSetup.Name = "btnSetup"
        Me.btnSetup.Size = New System.Drawing.Size(96, 24)
        Me.btnSetup.TabIndex = 56
        Me.btnSetup.Text = "Setup"
        '
        'btnPrevious
        '
        Me.btnPrevious.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPrevious.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrevious.Location = New System.Drawing.Point(304, 452)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(96, 24)
        Me.btnPrevious.TabIndex = 57
        Me.btnPrevious.Text = "Previous"
        '
        'btnNext
        '
        Me.btnNext.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNext.Location = New System.Drawing.Point(404, 452)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(96, 24)
        Me.btnNext.TabIndex = 58
        Me.btnNext.Text = "Next"
        '
        'btnhelp
        '
        Me.btnhelp.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnhelp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnhelp.Location = New System.Drawing.Point(661, 452)
        Me.btnhelp.Name = "btnhelp"
        Me.btnhelp.Size = New System.Drawing.Size(96, 24)
        Me.btnhelp.TabIndex = 59
        Me.btnhelp.Text = "Help"
        '
        'lbl_CoFEIN
        '
        Me.lbl_CoFEIN.BackColor = System.Drawing.Color.White
        Me.lbl_CoFEIN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_CoFEIN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CoFEIN.Location = New System.Drawing.Point(24, 55)
        Me.lbl_CoFEIN.Name = "lbl_CoFEIN"
        Me.lbl_CoFEIN.Size = New System.Drawing.Size(164, 16)
        Me.lbl_CoFEIN.TabIndex = 1
        '
        'lbl_FedWages
        '
        Me.lbl_FedWages.BackColor = System.Drawing.Color.White
        Me.lbl_FedWages.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_FedWages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_FedWages.Location = New System.Drawing.Point(432, 55)
        Me.lbl_FedWages.Name = "lbl_FedWages"
        Me.lbl_FedWages.Size = New System.Drawing.Size(140, 16)
        Me.lbl_FedWages.TabIndex = 14
        Me.lbl_FedWages.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_FedTax
        '
        Me.lbl_FedTax.BackColor = System.Drawing.Color.White
        Me.lbl_FedTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_FedTax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_FedTax.Location = New System.Drawing.Point(604, 55)
        Me.lbl_FedTax.Name = "lbl_FedTax"
        Me.lbl_FedTax.Size = New System.Drawing.Size(140, 16)
        Me.lbl_FedTax.TabIndex = 15
        Me.lbl_FedTax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_CoName
        '
        Me.lbl_CoName.BackColor = System.Drawing.Color.White
        Me.lbl_CoName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_CoName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CoName.Location = New System.Drawing.Point(24, 88)
        Me.lbl_CoName.Name = "lbl_CoName"
        Me.lbl_CoName.Size = New System.Drawing.Size(376, 16)
        Me.lbl_CoName.TabIndex = 2
        '
        'lbl_SSTax
        '
        Me.lbl_SSTax.BackColor = System.Drawing.Color.White
        Me.lbl_SSTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_SSTax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_SSTax.Location = New System.Drawing.Point(604, 88)
        Me.lbl_SSTax.Name = "lbl_SSTax"
        Me.lbl_SSTax.Size = New System.Drawing.Size(140, 16)
        Me.lbl_SSTax.TabIndex = 17
        Me.lbl_SSTax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_SSWages
        '
        Me.lbl_SSWages.BackColor = System.Drawing.Color.White
        Me.lbl_SSWages.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_SSWages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_SSWages.Location = New System.Drawing.Point(432, 88)
        Me.lbl_SSWages.Name = "lbl_SSWages"
        Me.lbl_SSWages.Size = New System.Drawing.Size(140, 16)
        Me.lbl_SSWages.TabIndex = 16
        Me.lbl_SSWages.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_CoAddress0
        '
        Me.lbl_CoAddress0.BackColor = System.Drawing.Color.White
        Me.lbl_CoAddress0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_CoAddress0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CoAddress0.Location = New System.Drawing.Point(24, 104)
        Me.lbl_CoAddress0.Name = "lbl_CoAddress0"
        Me.lbl_CoAddress0.Size = New System.Drawing.Size(376, 16)
        Me.lbl_CoAddress0.TabIndex = 3
        '
        'lbl_CoAddress1
        '
        Me.lbl_CoAddress1.BackColor = System.Drawing.Color.White
        Me.lbl_CoAddress1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_CoAddress1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CoAddress1.Location = New System.Drawing.Point(24, 120)
        Me.lbl_CoAddress1.Name = "lbl_CoAddress1"
        Me.lbl_CoAddress1.Size = New System.Drawing.Size(376, 16)
        Me.lbl_CoAddress1.TabIndex = 4
        '
        'lbl_CoAddress2
        '
        Me.lbl_CoAddress2.BackColor = System.Drawing.Color.White
        Me.lbl_CoAddress2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_CoAddress2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CoAddress2.Location = New System.Drawing.Point(24, 136)
        Me.lbl_CoAddress2.Name = "lbl_CoAddress2"
        Me.lbl_CoAddress2.Size = New System.Drawing.Size(376, 16)
        Me.lbl_CoAddress2.TabIndex = 5
        '
        'lbl_MedTax
        '
        Me.lbl_MedTax.BackColor = System.Drawing.Color.White
        Me.lbl_MedTax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_MedTax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_MedTax.Location = New System.Drawing.Point(604, 120)
        Me.lbl_MedTax.Name = "lbl_MedTax"
        Me.lbl_MedTax.Size = New System.Drawing.Size(140, 16)
        Me.lbl_MedTax.TabIndex = 19
        Me.lbl_MedTax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_MedWages
        '
        Me.lbl_MedWages.BackColor = System.Drawing.Color.White
        Me.lbl_MedWages.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_MedWages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_MedWages.Location = New System.Drawing.Point(432, 120)
        Me.lbl_MedWages.Name = "lbl_MedWages"
        Me.lbl_MedWages.Size = New System.Drawing.Size(140, 16)
        Me.lbl_MedWages.TabIndex = 18
        Me.lbl_MedWages.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_AllocatedTips
        '
        Me.lbl_AllocatedTips.BackColor = System.Drawing.Color.White
        Me.lbl_AllocatedTips.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_AllocatedTips.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_AllocatedTips.Location = New System.Drawing.Point(604, 153)
        Me.lbl_AllocatedTips.Name = "lbl_AllocatedTips"
        Me.lbl_AllocatedTips.Size = New System.Drawing.Size(140, 16)
        Me.lbl_AllocatedTips.TabIndex = 21
        Me.lbl_AllocatedTips.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_SSTips
        '
        Me.lbl_SSTips.BackColor = System.Drawing.Color.White
        Me.lbl_SSTips.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_SSTips.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_SSTips.Location = New System.Drawing.Point(432, 153)
        Me.lbl_SSTips.Name = "lbl_SSTips"
        Me.lbl_SSTips.Size = New System.Drawing.Size(140, 16)
        Me.lbl_SSTips.TabIndex = 20
        Me.lbl_SSTips.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_EmSSAN
        '
        Me.lbl_EmSSAN.BackColor = System.Drawing.Color.White
        Me.lbl_EmSSAN.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_EmSSAN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_EmSSAN.Location = New System.Drawing.Point(24, 188)
        Me.lbl_EmSSAN.Name = "lbl_EmSSAN"
        Me.lbl_EmSSAN.Size = New System.Drawing.Size(164, 16)
        Me.lbl_EmSSAN.TabIndex = 7
        '
        'lbl_DependentCare
        '
        Me.lbl_DependentCare.BackColor = System.Drawing.Color.White
        Me.lbl_DependentCare.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_DependentCare.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_DependentCare.Location = New System.Drawing.Point(604, 188)
        Me.lbl_DependentCare.Name = "lbl_DependentCare"
        Me.lbl_DependentCare.Size = New System.Drawing.Size(140, 16)
        Me.lbl_DependentCare.TabIndex = 23
        Me.lbl_DependentCare.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_EIC
        '
        Me.lbl_EIC.BackColor = System.Drawing.Color.White
        Me.lbl_EIC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_EIC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_EIC.Location = New System.Drawing.Point(432, 188)
        Me.lbl_EIC.Name = "lbl_EIC"
        Me.lbl_EIC.Size = New System.Drawing.Size(140, 16)
        Me.lbl_EIC.TabIndex = 22
        Me.lbl_EIC.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_EmFirstName
        '
        Me.lbl_EmFirstName.BackColor = System.Drawing.Color.White
        Me.lbl_EmFirstName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_EmFirstName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_EmFirstName.Location = New System.Drawing.Point(24, 220)
        Me.lbl_EmFirstName.Name = "lbl_EmFirstName"
        Me.lbl_EmFirstName.Size = New System.Drawing.Size(164, 16)
        Me.lbl_EmFirstName.TabIndex = 8
        '
        'lbl_EmLastName
        '
        Me.lbl_EmLastName.BackColor = System.Drawing.Color.White
        Me.lbl_EmLastName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_EmLastName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_EmLastName.Location = New System.Drawing.Point(208, 220)
        Me.lbl_EmLastName.Name = "lbl_EmLastName"
        Me.lbl_EmLastName.Size = New System.Drawing.Size(172, 16)
        Me.lbl_EmLastName.TabIndex = 9
        '
        'lbl_NonQualPlans
        '
        Me.lbl_NonQualPlans.BackColor = System.Drawing.Color.White
        Me.lbl_NonQualPlans.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_NonQualPlans.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_NonQualPlans.Location = New System.Drawing.Point(432, 220)
        Me.lbl_NonQualPlans.Name = "lbl_NonQualPlans"
        Me.lbl_NonQualPlans.Size = New System.Drawing.Size(140, 16)
        Me.lbl_NonQualPlans.TabIndex = 24
        Me.lbl_NonQualPlans.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_12a
        '
        Me.lbl_12a.BackColor = System.Drawing.Color.White
        Me.lbl_12a.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_12a.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_12a.Location = New System.Drawing.Point(652, 221)
        Me.lbl_12a.Name = "lbl_12a"
        Me.lbl_12a.Size = New System.Drawing.Size(92, 16)
        Me.lbl_12a.TabIndex = 26
        Me.lbl_12a.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_12aCode
        '
        Me.lbl_12aCode.BackColor = System.Drawing.Color.White
        Me.lbl_12aCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_12aCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_12aCode.Location = New System.Drawing.Point(612, 221)
        Me.lbl_12aCode.Name = "lbl_12aCode"
        Me.lbl_12aCode.Size = New System.Drawing.Size(16, 16)
        Me.lbl_12aCode.TabIndex = 25
        '
        'lbl_12bCode
        '
        Me.lbl_12bCode.BackColor = System.Drawing.Color.White
        Me.lbl_12bCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_12bCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_12bCode.Location = New System.Drawing.Point(612, 255)
        Me.lbl_12bCode.Name = "lbl_12bCode"
        Me.lbl_12bCode.Size = New System.Drawing.Size(16, 16)
        Me.lbl_12bCode.TabIndex = 27
        '
        'lbl_12b
        '
        Me.lbl_12b.BackColor = System.Drawing.Color.White
        Me.lbl_12b.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_12b.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_12b.Location = New System.Drawing.Point(652, 255)
        Me.lbl_12b.Name = "lbl_12b"
        Me.lbl_12b.Size = New System.Drawing.Size(92, 16)
        Me.lbl_12b.TabIndex = 28
        Me.lbl_12b.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_12cCode
        '
        Me.lbl_12cCode.BackColor = System.Drawing.Color.White
        Me.lbl_12cCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_12cCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_12cCode.Location = New System.Drawing.Point(612, 288)
        Me.lbl_12cCode.Name = "lbl_12cCode"
        Me.lbl_12cCode.Size = New System.Drawing.Size(16, 16)
        Me.lbl_12cCode.TabIndex = 29
        '
        'lbl_12c
        '
        Me.lbl_12c.BackColor = System.Drawing.Color.White
        Me.lbl_12c.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_12c.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_12c.Location = New System.Drawing.Point(652, 288)
        Me.lbl_12c.Name = "lbl_12c"
        Me.lbl_12c.Size = New System.Drawing.Size(92, 16)
        Me.lbl_12c.TabIndex = 30
        Me.lbl_12c.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_12dCode
        '
        Me.lbl_12dCode.BackColor = System.Drawing.Color.White
        Me.lbl_12dCode.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_12dCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_12dCode.Location = New System.Drawing.Point(612, 320)
        Me.lbl_12dCode.Name = "lbl_12dCode"
        Me.lbl_12dCode.Size = New System.Drawing.Size(16, 16)
        Me.lbl_12dCode.TabIndex = 31
        '
        'lbl_12d
        '
        Me.lbl_12d.BackColor = System.Drawing.Color.White
        Me.lbl_12d.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_12d.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_12d.Location = New System.Drawing.Point(652, 320)
        Me.lbl_12d.Name = "lbl_12d"
        Me.lbl_12d.Size = New System.Drawing.Size(92, 16)
        Me.lbl_12d.TabIndex = 32
        Me.lbl_12d.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Statutory
        '
        Me.lbl_Statutory.BackColor = System.Drawing.Color.White
        Me.lbl_Statutory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_Statutory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Statutory.Location = New System.Drawing.Point(439, 258)
        Me.lbl_Statutory.Name = "lbl_Statutory"
        Me.lbl_Statutory.Size = New System.Drawing.Size(10, 11)
        Me.lbl_Statutory.TabIndex = 33
        '
        'lbl_Retirement
        '
        Me.lbl_Retirement.BackColor = System.Drawing.Color.White
        Me.lbl_Retirement.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_Retirement.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Retirement.Location = New System.Drawing.Point(489, 258)
        Me.lbl_Retirement.Name = "lbl_Retirement"
        Me.lbl_Retirement.Size = New System.Drawing.Size(10, 11)
        Me.lbl_Retirement.TabIndex = 34
        '
        'lbl_Other0
        '
        Me.lbl_Other0.BackColor = System.Drawing.Color.White
        Me.lbl_Other0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_Other0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Other0.Location = New System.Drawing.Point(432, 288)
        Me.lbl_Other0.Name = "lbl_Other0"
        Me.lbl_Other0.Size = New System.Drawing.Size(140, 16)
        Me.lbl_Other0.TabIndex = 36
        '
        'lbl_Other1
        '
        Me.lbl_Other1.BackColor = System.Drawing.Color.White
        Me.lbl_Other1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_Other1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Other1.Location = New System.Drawing.Point(432, 304)
        Me.lbl_Other1.Name = "lbl_Other1"
        Me.lbl_Other1.Size = New System.Drawing.Size(140, 16)
        Me.lbl_Other1.TabIndex = 37
        '
        'lbl_Other2
        '
        Me.lbl_Other2.BackColor = System.Drawing.Color.White
        Me.lbl_Other2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_Other2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Other2.Location = New System.Drawing.Point(432, 320)
        Me.lbl_Other2.Name = "lbl_Other2"
        Me.lbl_Other2.Size = New System.Drawing.Size(140, 16)
        Me.lbl_Other2.TabIndex = 38
        '
        'lbl_Other3
        '
        Me.lbl_Other3.BackColor = System.Drawing.Color.White
        Me.lbl_Other3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_Other3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Other3.Location = New System.Drawing.Point(432, 336)
        Me.lbl_Other3.Name = "lbl_Other3"
        Me.lbl_Other3.Size = New System.Drawing.Size(140, 16)
        Me.lbl_Other3.TabIndex = 39
        '
        'lbl_SickPay
        '
        Me.lbl_SickPay.BackColor = System.Drawing.Color.White
        Me.lbl_SickPay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_SickPay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_SickPay.Location = New System.Drawing.Point(539, 258)
        Me.lbl_SickPay.Name = "lbl_SickPay"
        Me.lbl_SickPay.Size = New System.Drawing.Size(10, 11)
        Me.lbl_SickPay.TabIndex = 35
        '
        'lbl_EmAddress0
        '
        Me.lbl_EmAddress0.BackColor = System.Drawing.Color.White
        Me.lbl_EmAddress0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_EmAddress0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_EmAddress0.Location = New System.Drawing.Point(24, 248)
        Me.lbl_EmAddress0.Name = "lbl_EmAddress0"
        Me.lbl_EmAddress0.Size = New System.Drawing.Size(376, 16)
        Me.lbl_EmAddress0.TabIndex = 10
        '
        'lbl_EmAddress1
        '
        Me.lbl_EmAddress1.BackColor = System.Drawing.Color.White
        Me.lbl_EmAddress1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_EmAddress1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_EmAddress1.Location = New System.Drawing.Point(24, 264)
        Me.lbl_EmAddress1.Name = "lbl_EmAddress1"
        Me.lbl_EmAddress1.Size = New System.Drawing.Size(376, 16)
        Me.lbl_EmAddress1.TabIndex = 11
        '
        'lbl_EmAddress2
        '
        Me.lbl_EmAddress2.BackColor = System.Drawing.Color.White
        Me.lbl_EmAddress2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_EmAddress2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_EmAddress2.Location = New System.Drawing.Point(24, 280)
        Me.lbl_EmAddress2.Name = "lbl_EmAddress2"
        Me.lbl_EmAddress2.Size = New System.Drawing.Size(376, 16)
        Me.lbl_EmAddress2.TabIndex = 12
        '
        'lbl_State0
        '
        Me.lbl_State0.BackColor = System.Drawing.Color.White
        Me.lbl_State0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_State0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_State0.Location = New System.Drawing.Point(16, 372)
        Me.lbl_State0.Name = "lbl_State0"
        Me.lbl_State0.Size = New System.Drawing.Size(24, 16)
        Me.lbl_State0.TabIndex = 40
        '
        'lbl_State1
        '
        Me.lbl_State1.BackColor = System.Drawing.Color.White
        Me.lbl_State1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_State1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_State1.Location = New System.Drawing.Point(16, 405)
        Me.lbl_State1.Name = "lbl_State1"
        Me.lbl_State1.Size = New System.Drawing.Size(24, 16)
        Me.lbl_State1.TabIndex = 47
        '
        'lbl_State0Id
        '
        Me.lbl_State0Id.BackColor = System.Drawing.Color.White
        Me.lbl_State0Id.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_State0Id.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_State0Id.Location = New System.Drawing.Point(56, 372)
        Me.lbl_State0Id.Name = "lbl_State0Id"
        Me.lbl_State0Id.Size = New System.Drawing.Size(156, 16)
        Me.lbl_State0Id.TabIndex = 41
        '
        'lbl_State1Id
        '
        Me.lbl_State1Id.BackColor = System.Drawing.Color.White
        Me.lbl_State1Id.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_State1Id.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_State1Id.Location = New System.Drawing.Point(56, 405)
        Me.lbl_State1Id.Name = "lbl_State1Id"
        Me.lbl_State1Id.Size = New System.Drawing.Size(156, 16)
        Me.lbl_State1Id.TabIndex = 48
        '
        'lbl_State0Wages
        '
        Me.lbl_State0Wages.BackColor = System.Drawing.Color.White
        Me.lbl_State0Wages.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_State0Wages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_State0Wages.Location = New System.Drawing.Point(236, 372)
        Me.lbl_State0Wages.Name = "lbl_State0Wages"
        Me.lbl_State0Wages.Size = New System.Drawing.Size(104, 16)
        Me.lbl_State0Wages.TabIndex = 42
        Me.lbl_State0Wages.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_State1Wages
        '
        Me.lbl_State1Wages.BackColor = System.Drawing.Color.White
        Me.lbl_State1Wages.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_State1Wages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_State1Wages.Location = New System.Drawing.Point(236, 405)
        Me.lbl_State1Wages.Name = "lbl_State1Wages"
        Me.lbl_State1Wages.Size = New System.Drawing.Size(104, 16)
        Me.lbl_State1Wages.TabIndex = 49
        Me.lbl_State1Wages.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_State0Tax
        '
        Me.lbl_State0Tax.BackColor = System.Drawing.Color.White
        Me.lbl_State0Tax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_State0Tax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_State0Tax.Location = New System.Drawing.Point(352, 371)
        Me.lbl_State0Tax.Name = "lbl_State0Tax"
        Me.lbl_State0Tax.Size = New System.Drawing.Size(96, 16)
        Me.lbl_State0Tax.TabIndex = 43
        Me.lbl_State0Tax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_State1Tax
        '
        Me.lbl_State1Tax.BackColor = System.Drawing.Color.White
        Me.lbl_State1Tax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_State1Tax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_State1Tax.Location = New System.Drawing.Point(352, 405)
        Me.lbl_State1Tax.Name = "lbl_State1Tax"
        Me.lbl_State1Tax.Size = New System.Drawing.Size(96, 16)
        Me.lbl_State1Tax.TabIndex = 50
        Me.lbl_State1Tax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Local1Wages
        '
        Me.lbl_Local1Wages.BackColor = System.Drawing.Color.White
        Me.lbl_Local1Wages.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_Local1Wages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Local1Wages.Location = New System.Drawing.Point(464, 405)
        Me.lbl_Local1Wages.Name = "lbl_Local1Wages"
        Me.lbl_Local1Wages.Size = New System.Drawing.Size(104, 16)
        Me.lbl_Local1Wages.TabIndex = 51
        Me.lbl_Local1Wages.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Local0Wages
        '
        Me.lbl_Local0Wages.BackColor = System.Drawing.Color.White
        Me.lbl_Local0Wages.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_Local0Wages.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Local0Wages.Location = New System.Drawing.Point(464, 371)
        Me.lbl_Local0Wages.Name = "lbl_Local0Wages"
        Me.lbl_Local0Wages.Size = New System.Drawing.Size(104, 16)
        Me.lbl_Local0Wages.TabIndex = 44
        Me.lbl_Local0Wages.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Local1Tax
        '
        Me.lbl_Local1Tax.BackColor = System.Drawing.Color.White
        Me.lbl_Local1Tax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_Local1Tax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Local1Tax.Location = New System.Drawing.Point(582, 405)
        Me.lbl_Local1Tax.Name = "lbl_Local1Tax"
        Me.lbl_Local1Tax.Size = New System.Drawing.Size(96, 16)
        Me.lbl_Local1Tax.TabIndex = 52
        Me.lbl_Local1Tax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Local0Tax
        '
        Me.lbl_Local0Tax.BackColor = System.Drawing.Color.White
        Me.lbl_Local0Tax.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_Local0Tax.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Local0Tax.Location = New System.Drawing.Point(582, 371)
        Me.lbl_Local0Tax.Name = "lbl_Local0Tax"
        Me.lbl_Local0Tax.Size = New System.Drawing.Size(96, 16)
        Me.lbl_Local0Tax.TabIndex = 45
        Me.lbl_Local0Tax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Locality1
        '
        Me.lbl_Locality1.BackColor = System.Drawing.Color.White
        Me.lbl_Locality1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_Locality1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Locality1.Location = New System.Drawing.Point(686, 405)
        Me.lbl_Locality1.Name = "lbl_Locality1"
        Me.lbl_Locality1.Size = New System.Drawing.Size(68, 16)
        Me.lbl_Locality1.TabIndex = 53
        '
        'lbl_Locality0
        '
        Me.lbl_Locality0.BackColor = System.Drawing.Color.White
        Me.lbl_Locality0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_Locality0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Locality0.Location = New System.Drawing.Point(686, 371)
        Me.lbl_Locality0.Name = "lbl_Locality0"
        Me.lbl_Locality0.Size = New System.Drawing.Size(68, 16)
        Me.lbl_Locality0.TabIndex = 46
        '
        'lbl_CoAddress3
        '
        Me.lbl_CoAddress3.BackColor = System.Drawing.Color.White
        Me.lbl_CoAddress3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_CoAddress3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CoAddress3.Location = New System.Drawing.Point(24, 152)
        Me.lbl_CoAddress3.Name = "lbl_CoAddress3"
        Me.lbl_CoAddress3.Size = New System.Drawing.Size(376, 16)
        Me.lbl_CoAddress3.TabIndex = 6
        '
        'lbl_EmAddress3
        '
        Me.lbl_EmAddress3.BackColor = System.Drawing.Color.White
        Me.lbl_EmAddress3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_EmAddress3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_EmAddress3.Location = New System.Drawing.Point(24, 296)
        Me.lbl_EmAddress3.Name = "lbl_EmAddress3"
        Me.lbl_EmAddress3.Size = New System.Drawing.Size(376, 16)
        Me.lbl_EmAddress3.TabIndex = 13
        '
        'lbl_EmSuffix
        '
        Me.lbl_EmSuffix.BackColor = System.Drawing.Color.White
        Me.lbl_EmSuffix.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lbl_EmSuffix.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_EmSuffix.Location = New System.Drawing.Point(392, 220)
        Me.lbl_EmSuffix.Name = "lbl_EmSuffix"
        Me.lbl_EmSuffix.Size = New System.Drawing.Size(20, 16)
        Me.lbl_EmSuffix.TabIndex = 60
        '
        'frmRpTX_FormW2_Preview
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(761, 478)
        Me.Controls.Add(Me.lbl_EmSuffix)
        Me.Controls.Add(Me.lbl_EmAddress3)
        Me.Controls.Add(Me.lbl_CoAddress3)
        Me.Controls.Add(Me.lbl_Locality1)
        Me.Controls.Add(Me.lbl_Locality0)
        Me.Controls.Add(Me.lbl_Local1Tax)
        Me.Controls.Add(Me.lbl_Local0Tax)
        Me.Controls.Add(Me.lbl_Local1Wages)
        Me.Controls.Add(Me.lbl_Local0Wages)
        Me.Controls.Add(Me.lbl_State1Tax)
        Me.Controls.Add(Me.lbl_State0Tax)
        Me.Controls.Add(Me.lbl_State1Wages)
        Me.Controls.Add(Me.lbl_State0Wages)
        Me.Controls.Add(Me.lbl_State1Id)
        Me.Controls.Add(Me.lbl_State0Id)
        Me.Controls.Add(Me.lbl_State1)
        Me.Controls.Add(Me.lbl_State0)
        Me.Controls.Add(Me.lbl_EmAddress2)
        Me.Controls.Add(Me.lbl_EmAddress1)
        Me.Controls.Add(Me.lbl_EmAddress0)
        Me.Controls.Add(Me.lbl_SickPay)
        Me.Controls.Add(Me.lbl_Other3)
        Me.Controls.Add(Me.lbl_Other2)
        Me.Controls.Add(Me.lbl_Other1)
        Me.Controls.Add(Me.lbl_Other0)
        Me.Controls.Add(Me.lbl_Retirement)
        Me.Controls.Add(Me.lbl_Statutory)
        Me.Controls.Add(Me.lbl_12dCode)
        Me.Controls.Add(Me.lbl_12d)
        Me.Controls.Add(Me.lbl_12cCode)
        Me.Controls.Add(Me.lbl_12c)
        Me.Controls.Add(Me.lbl_12bCode)
        Me.Controls.Add(Me.lbl_12b)
        Me.Controls.Add(Me.lbl_12aCode)
        Me.Controls.Add(Me.lbl_12a)
        Me.Controls.Add(Me.lbl_NonQualPlans)
        Me.Controls.Add(Me.lbl_EmLastName)
        Me.Controls.Add(Me.lbl_EmFirstName)
        Me.Controls.Add(Me.lbl_DependentCare)
        Me.Controls.Add(Me.lbl_EIC)
        Me.Controls.Add(Me.lbl_EmSSAN)
        Me.Controls.Add(Me.lbl_AllocatedTips)
        Me.Controls.Add(Me.lbl_SSTips)
        Me.Controls.Add(Me.lbl_MedTax)
        Me.Controls.Add(Me.lbl_MedWages)
        Me.Controls.Add(Me.lbl_CoAddress2)
        Me.Controls.Add(Me.lbl_CoAddress1)
        Me.Controls.Add(Me.lbl_CoAddress0)
        Me.Controls.Add(Me.lbl_SSTax)
        Me.Controls.Add(Me.lbl_SSWages)
        Me.Controls.Add(Me.lbl_CoName)
        Me.Controls.Add(Me.lbl_FedTax)
        Me.Controls.Add(Me.lbl_FedWages)
        Me.Controls.Add(Me.lbl_CoFEIN)
        Me.Controls.Add(Me.btnhelp)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnPrevious)
        Me.Controls.Add(Me.btnSetup)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.lbl_ControlNumber)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmRpTX_FormW2_Preview"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Form W-2 Wage and Tax Statement Review"
        Me.ResumeLayout(False)

    End Sub
#End Region

    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnSetup As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnhelp As System.Windows.Forms.Button
    Friend WithEvents lbl_EmLastName As System.Windows.Forms.Label
    Friend WithEvents lbl_12a As System.Windows.Forms.Label
    Friend WithEvents lbl_12aCode As System.Windows.Forms.Label
    Friend WithEvents lbl_12bCode As System.Windows.Forms.Label
    Friend WithEvents lbl_12b As System.Windows.Forms.Label
    Friend WithEvents lbl_12cCode As System.Windows.Forms.Label
    Friend WithEvents lbl_12c As System.Windows.Forms.Label
    Friend WithEvents lbl_12dCode As System.Windows.Forms.Label
    Friend WithEvents lbl_12d As System.Windows.Forms.Label
    Friend WithEvents lbl_ControlNumber As System.Windows.Forms.Label
    Friend WithEvents lbl_CoFEIN As System.Windows.Forms.Label
    Friend WithEvents lbl_FedWages As System.Windows.Forms.Label
    Friend WithEvents lbl_FedTax As System.Windows.Forms.Label
    Friend WithEvents lbl_EmSSAN As System.Windows.Forms.Label
    Friend WithEvents lbl_EmFirstName As System.Windows.Forms.Label
    Friend WithEvents lbl_SSTax As System.Windows.Forms.Label
    Friend WithEvents lbl_SSWages As System.Windows.Forms.Label
    Friend WithEvents lbl_MedTax As System.Windows.Forms.Label
    Friend WithEvents lbl_MedWages As System.Windows.Forms.Label
    Friend WithEvents lbl_AllocatedTips As System.Windows.Forms.Label
    Friend WithEvents lbl_SSTips As System.Windows.Forms.Label
    Friend WithEvents lbl_EIC As System.Windows.Forms.Label
    Friend WithEvents lbl_NonQualPlans As System.Windows.Forms.Label
    Friend WithEvents lbl_Statutory As System.Windows.Forms.Label
    Friend WithEvents lbl_Retirement As System.Windows.Forms.Label
    Friend WithEvents lbl_Other0 As System.Windows.Forms.Label
    Friend WithEvents lbl_Other1 As System.Windows.Forms.Label
    Friend WithEvents lbl_Other2 As System.Windows.Forms.Label
    Friend WithEvents lbl_Other3 As System.Windows.Forms.Label
    Friend WithEvents lbl_CoName As System.Windows.Forms.Label
    Friend WithEvents lbl_CoAddress0 As System.Windows.Forms.Label
    Friend WithEvents lbl_EmAddress0 As System.Windows.Forms.Label
    Friend WithEvents lbl_CoAddress1 As System.Windows.Forms.Label
    Friend WithEvents lbl_CoAddress2 As System.Windows.Forms.Label
    Friend WithEvents lbl_EmAddress1 As System.Windows.Forms.Label
    Friend WithEvents lbl_EmAddress2 As System.Windows.Forms.Label
    Friend WithEvents lbl_State0 As System.Windows.Forms.Label
    Friend WithEvents lbl_State1 As System.Windows.Forms.Label
    Friend WithEvents lbl_Locality1 As System.Windows.Forms.Label
    Friend WithEvents lbl_Locality0 As System.Windows.Forms.Label
    Friend WithEvents lbl_CoAddress3 As System.Windows.Forms.Label
    Friend WithEvents lbl_SickPay As System.Windows.Forms.Label
    Friend WithEvents lbl_EmAddress3 As System.Windows.Forms.Label
    Friend WithEvents lbl_DependentCare As System.Windows.Forms.Label
    Friend WithEvents lbl_State0Id As System.Windows.Forms.Label
    Friend WithEvents lbl_State1Id As System.Windows.Forms.Label
    Friend WithEvents lbl_State0Wages As System.Windows.Forms.Label
    Friend WithEvents lbl_State1Wages As System.Windows.Forms.Label
    Friend WithEvents lbl_State0Tax As System.Windows.Forms.Label
    Friend WithEvents lbl_State1Tax As System.Windows.Forms.Label
    Friend WithEvents lbl_Local1Wages As System.Windows.Forms.Label
    Friend WithEvents lbl_Local0Wages As System.Windows.Forms.Label
    Friend WithEvents lbl_Local1Tax As System.Windows.Forms.Label
    Friend WithEvents lbl_Local0Tax As System.Windows.Forms.Label
    Friend WithEvents lbl_EmSuffix As System.Windows.Forms.Label
End Class
