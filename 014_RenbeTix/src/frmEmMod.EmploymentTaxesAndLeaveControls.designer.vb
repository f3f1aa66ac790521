Partial Class frmEmMod
    Inherits System.Windows.Forms.Form

    Friend WithEvents inp6 As Controls.CustomInput
    Friend WithEvents inp5 As Controls.CustomInput
    Friend WithEvents inp4 As Controls.CustomInput
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents btnNotesNew As System.Windows.Forms.Button
    Friend WithEvents btnNotesPrint As System.Windows.Forms.Button
    Friend WithEvents lblEmployJobTitle As System.Windows.Forms.Label
    Friend WithEvents txtEmployJobTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblEmployBadge As System.Windows.Forms.Label
    Friend WithEvents grpEmploy As System.Windows.Forms.GroupBox
    Friend WithEvents btnLvDelete As System.Windows.Forms.Button
    Friend WithEvents btnLvModify As System.Windows.Forms.Button
    Friend WithEvents btnLvAdd As System.Windows.Forms.Button
    Friend WithEvents lsvLv As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtEmployBadge As System.Windows.Forms.TextBox
    Friend WithEvents lblEmployEval As System.Windows.Forms.Label
    Friend WithEvents lblEmployRaise As System.Windows.Forms.Label
    Friend WithEvents lblEmployHired As System.Windows.Forms.Label
    Friend WithEvents lblEmployTerminated As System.Windows.Forms.Label
    Friend WithEvents chkEmployTerminated As System.Windows.Forms.CheckBox
    Friend WithEvents dtpEmployTerminated As Controls.DatePicker
    Friend WithEvents dtpEmployHired As Controls.DatePicker
    Friend WithEvents dtpEmployRaise As Controls.DatePicker
    Friend WithEvents dtpEmployEval As Controls.DatePicker
    Friend WithEvents btnTaxDelete As System.Windows.Forms.Button
    Friend WithEvents btnTaxModify As System.Windows.Forms.Button
    Friend WithEvents btnTaxAdd As System.Windows.Forms.Button
    Friend WithEvents lsvTax As System.Windows.Forms.ListView
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents colRate As System.Windows.Forms.ColumnHeader
    Friend WithEvents grpTax As System.Windows.Forms.GroupBox
    Friend WithEvents chkTaxFederal As System.Windows.Forms.CheckBox
    Friend WithEvents chkTaxState As System.Windows.Forms.CheckBox
    Friend WithEvents chkTaxLocal As System.Windows.Forms.CheckBox
    Friend WithEvents lblRetireAccount As System.Windows.Forms.Label
    Friend WithEvents txtRetireAccount As System.Windows.Forms.TextBox
    Friend WithEvents lblRetireEligible As System.Windows.Forms.Label
    Friend WithEvents dtpRetireEnrollment As Controls.DatePicker

End Class
