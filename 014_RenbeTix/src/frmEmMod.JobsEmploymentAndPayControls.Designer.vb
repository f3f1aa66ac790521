Partial Class frmEmMod
    Inherits System.Windows.Forms.Form

    Friend WithEvents dtpRetireEligible As RenbeTix.Controls.DatePicker
    Friend WithEvents lblRetireEnrollment As System.Windows.Forms.Label
    Friend WithEvents grpJobDp As System.Windows.Forms.GroupBox
    Friend WithEvents grpJobJX As System.Windows.Forms.GroupBox
    Friend WithEvents lblJobDp As System.Windows.Forms.Label
    Friend WithEvents cboJobDp As System.Windows.Forms.ComboBox
    Friend WithEvents cboJobJ1 As System.Windows.Forms.ComboBox
    Friend WithEvents lblJobJ1 As System.Windows.Forms.Label
    Friend WithEvents chkJob As System.Windows.Forms.CheckBox
    Friend WithEvents cboJobJ2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblJobJ2 As System.Windows.Forms.Label
    Friend WithEvents cboJobJ3 As System.Windows.Forms.ComboBox
    Friend WithEvents lblJobJ3 As System.Windows.Forms.Label
    Friend WithEvents tabJobs As System.Windows.Forms.TabPage
    Friend WithEvents Id As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtPersonalRace As System.Windows.Forms.TextBox
    Friend WithEvents lblPersonalRace As System.Windows.Forms.Label
    Friend WithEvents txtPersonalMobilePhone As System.Windows.Forms.TextBox
    Friend WithEvents lblPersonalMobilePhone As System.Windows.Forms.Label
    Friend WithEvents txtEmployTerminationReason As System.Windows.Forms.TextBox
    Friend WithEvents lblEmployTerminationReason As System.Windows.Forms.Label
    Friend WithEvents chkEmployStatutory As System.Windows.Forms.CheckBox
    Friend WithEvents tabPay As System.Windows.Forms.TabPage
    Friend WithEvents lblPayFrequency As System.Windows.Forms.Label
    Friend WithEvents cboPayFrequency As System.Windows.Forms.ComboBox
    Friend WithEvents dtpEmployRehired As RenbeTix.Controls.DatePicker
    Friend WithEvents lblEmployRehired As System.Windows.Forms.Label
    Friend WithEvents txtPayCkMemo As System.Windows.Forms.TextBox
    Friend WithEvents lblPayCkMemo As System.Windows.Forms.Label
    Friend WithEvents cboPayPayFrom As System.Windows.Forms.ComboBox
    Friend WithEvents lblPayPayFrom As System.Windows.Forms.Label
    Friend WithEvents colIndex As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkEmployOfficer As System.Windows.Forms.CheckBox
    Friend WithEvents lnkEmployMonthly As System.Windows.Forms.LinkLabel
    Friend WithEvents lblEmployMonthly As System.Windows.Forms.Label
    Friend WithEvents chkEmployFamily As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmploySeasonal As System.Windows.Forms.CheckBox
    Friend WithEvents chkSuffix As System.Windows.Forms.CheckBox
End Class
