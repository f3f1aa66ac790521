Partial Class frmTechSupport
    Inherits System.Windows.Forms.Form

    Private WithEvents erp As System.Windows.Forms.ErrorProvider

    Private mb_CoFilled As Boolean = False
    Private mb_EmFilled As Boolean = False
    Private mb_PyFilled As Boolean = False
    Private mb_RcFilled As Boolean = False
    Private mb_PaFilled As Boolean = False
    Private mb_ActionFilled As Boolean = False
    Private mb_FormsFilled As Boolean = False
    Private mu_Control As TaxForms.FormSupport.FormControlType = Nothing
    Private mo_Doc As New System.Xml.XmlDocument

#Region " Windows Form Designer generated code "
    Public Sub New()
        MyBase.New()

        erp = New ErrorProvider

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        MdiParent = fMain

    End Sub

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

    Friend WithEvents tbs As System.Windows.Forms.TabControl
    Friend WithEvents tabCompany As System.Windows.Forms.TabPage
    Friend WithEvents tabEmployees As System.Windows.Forms.TabPage
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents rpbCoIncList As Controls.ReportButton
    Friend WithEvents rpbCoLvList As Controls.ReportButton
    Friend WithEvents rpbCoDpoList As Controls.ReportButton
    Friend WithEvents rpbCoDedList As Controls.ReportButton
    Friend WithEvents rpbCoCmpList As Controls.ReportButton
    Friend WithEvents lstEm As System.Windows.Forms.ListBox
    Friend WithEvents rpbCoTaxList As Controls.ReportButton
    Friend WithEvents rpbEmDedList As Controls.ReportButton
    Friend WithEvents rpbEmIncList As Controls.ReportButton
    Friend WithEvents chkEmArchive As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmInactive As System.Windows.Forms.CheckBox
    Friend WithEvents txtProgVersion As System.Windows.Forms.TextBox
    Friend WithEvents tabPayroll As System.Windows.Forms.TabPage
    Friend WithEvents chkPyInactive As System.Windows.Forms.CheckBox
    Friend WithEvents lstPyEmployees As System.Windows.Forms.ListBox
    Friend WithEvents rpbPy As Controls.ReportButton
    Friend WithEvents lstPyDates As System.Windows.Forms.ListBox
    Friend WithEvents lstPyRecords As System.Windows.Forms.ListBox
    Friend WithEvents chkPyActiveOnly As System.Windows.Forms.CheckBox
    Friend WithEvents lblPyEmployees As System.Windows.Forms.Label
    Friend WithEvents lstRc As System.Windows.Forms.ListBox
    Friend WithEvents lblPyDates As System.Windows.Forms.Label
    Friend WithEvents lblPyRecords As System.Windows.Forms.Label
    Friend WithEvents txtPy As System.Windows.Forms.TextBox
    Friend WithEvents lblPyRecordNumber As System.Windows.Forms.Label
    Friend WithEvents tabRecipients As System.Windows.Forms.TabPage
    Friend WithEvents chkRcArchive As System.Windows.Forms.CheckBox
    Friend WithEvents chkRcInactive As System.Windows.Forms.CheckBox
    Friend WithEvents lblCoDatabase As System.Windows.Forms.Label
    Friend WithEvents txtCoDatabase As System.Windows.Forms.TextBox
    Friend WithEvents lblCoVersion As System.Windows.Forms.Label
    Friend WithEvents txtCoVersion As System.Windows.Forms.TextBox
    Friend WithEvents lstPaRecipients As System.Windows.Forms.ListBox
    Friend WithEvents txtCoName As System.Windows.Forms.TextBox
    Friend WithEvents chkPaInactive As System.Windows.Forms.CheckBox
    Friend WithEvents lblProgVersion As System.Windows.Forms.Label
    Friend WithEvents lblCoName As System.Windows.Forms.Label
    Friend WithEvents rpbPa As Controls.ReportButton
    Friend WithEvents lstPaDates As System.Windows.Forms.ListBox
    Friend WithEvents lstPaRecords As System.Windows.Forms.ListBox
    Friend WithEvents chkPaActiveOnly As System.Windows.Forms.CheckBox
    Friend WithEvents lblPaRecipients As System.Windows.Forms.Label
    Friend WithEvents lblPaDates As System.Windows.Forms.Label
    Friend WithEvents lblPaRecords As System.Windows.Forms.Label
    Friend WithEvents txtProgEdition As System.Windows.Forms.TextBox
    Friend WithEvents txtPa As System.Windows.Forms.TextBox
    Friend WithEvents lblProgEdition As System.Windows.Forms.Label
    Friend WithEvents txtProgEmLimit As System.Windows.Forms.TextBox
    Friend WithEvents lblProgEmLimit As System.Windows.Forms.Label
    Friend WithEvents txtProgProvider As System.Windows.Forms.TextBox
    Friend WithEvents lblProgProvider As System.Windows.Forms.Label
    Friend WithEvents txtProgCommon As System.Windows.Forms.TextBox
    Friend WithEvents lblProgCommon As System.Windows.Forms.Label
    Friend WithEvents txtProgUser As System.Windows.Forms.TextBox
    Friend WithEvents lblProgUser As System.Windows.Forms.Label
    Friend WithEvents tabAction As System.Windows.Forms.TabPage
    Friend WithEvents tabForms As System.Windows.Forms.TabPage
    Friend WithEvents btnForms As System.Windows.Forms.Button
    Friend WithEvents lblPaRecordNumber As System.Windows.Forms.Label
    Friend WithEvents lstForms As System.Windows.Forms.ListBox
    Friend WithEvents lblForms As System.Windows.Forms.Label
    Friend WithEvents tabUpdates As System.Windows.Forms.TabPage
    Friend WithEvents rpbAction_DD As Controls.ReportButton
    Friend WithEvents rpbAction_Log As Controls.ReportButton
    Friend WithEvents rpbAction_SendMsg As Controls.ReportButton
    Friend WithEvents rpbAction_WAIIF As Controls.ReportButton
    Friend WithEvents rpbAction_Clean As Controls.ReportButton
    Friend WithEvents rpbAction_Utility As Controls.ReportButton
    Friend WithEvents rpbAction_Time As Controls.ReportButton
    Friend WithEvents tabReports As System.Windows.Forms.TabPage
    Friend WithEvents btnUp3_06_0002 As System.Windows.Forms.Button
    Friend WithEvents tab1099 As System.Windows.Forms.TabPage
    Friend WithEvents btnUp3_06_0008 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_06_0013 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_06_0022 As System.Windows.Forms.Button
    Friend WithEvents txtCoGUID As System.Windows.Forms.TextBox
    Friend WithEvents lblCoGUID As System.Windows.Forms.Label
    Friend WithEvents btnUp3_06_0025 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_06_0028 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_06_0102 As System.Windows.Forms.Button
    Friend WithEvents btnUp3_06_0103 As System.Windows.Forms.Button
    Friend WithEvents tabProgram As System.Windows.Forms.TabPage
    Friend WithEvents rpbRcCmpList As Controls.ReportButton
    Friend WithEvents rpbPD_Totals As Controls.ReportButton
    Friend WithEvents rpbPD_Paydates As Controls.ReportButton
    Friend WithEvents rpbRcTaxList As Controls.ReportButton
#End Region

End Class
