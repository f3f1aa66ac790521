Partial Class frmRcMod
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtPersonalEmailAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblPersonalEmailAddress As System.Windows.Forms.Label
    Friend WithEvents txtPersonalContactName As System.Windows.Forms.TextBox
    Friend WithEvents lblPersonalContactName As System.Windows.Forms.Label
    Friend WithEvents txtPersonalEmergencyPhone As System.Windows.Forms.TextBox
    Friend WithEvents lblPersonalEmergencyPhone As System.Windows.Forms.Label
    Friend WithEvents txtPersonalSpouseName As System.Windows.Forms.TextBox
    Friend WithEvents lblPersonalSpouseName As System.Windows.Forms.Label
    Friend WithEvents txtPersonalHomePhone As System.Windows.Forms.TextBox
    Friend WithEvents lblPersonalHomePhone As System.Windows.Forms.Label
    Friend WithEvents txtAddressStreet2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddressStreet1 As System.Windows.Forms.TextBox
    Friend WithEvents txtPersonalRace As System.Windows.Forms.TextBox
    Friend WithEvents lblPersonalRace As System.Windows.Forms.Label
    Friend WithEvents txtPersonalMobilePhone As System.Windows.Forms.TextBox
    Friend WithEvents lblPersonalMobilePhone As System.Windows.Forms.Label
    Friend WithEvents btnNotesPrint As System.Windows.Forms.Button
    Friend WithEvents btnNotesNew As System.Windows.Forms.Button
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents lblAddressStreet2 As System.Windows.Forms.Label
    Friend WithEvents lblAddressStreet1 As System.Windows.Forms.Label
    Friend WithEvents grpGroups As System.Windows.Forms.GroupBox
    Friend WithEvents chkGroupD As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupB As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupF As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupH As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupE As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupA As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupC As System.Windows.Forms.CheckBox
    Friend WithEvents chkGroupG As System.Windows.Forms.CheckBox
    Friend WithEvents btnCmpDelete As System.Windows.Forms.Button
    Friend WithEvents btnCmpModify As System.Windows.Forms.Button
    Friend WithEvents btnCmpAdd As System.Windows.Forms.Button
    Friend WithEvents lsvCmp As System.Windows.Forms.ListView
    Friend WithEvents colCompensation As System.Windows.Forms.ColumnHeader
    Friend WithEvents colRate As System.Windows.Forms.ColumnHeader
    Friend WithEvents colId As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnTaxDelete As System.Windows.Forms.Button
    Friend WithEvents btnTaxModify As System.Windows.Forms.Button
    Friend WithEvents btnTaxAdd As System.Windows.Forms.Button
    Friend WithEvents lsvTax As System.Windows.Forms.ListView
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
End Class
