Partial Class frmCoInvOpt
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtStreet1 As System.Windows.Forms.TextBox
    Friend WithEvents chkPntClnt As System.Windows.Forms.CheckBox
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents tabInvInfo As System.Windows.Forms.TabPage
    Friend WithEvents txtPostal As System.Windows.Forms.TextBox
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents lblStreet2 As System.Windows.Forms.Label
    Friend WithEvents lblStreet1 As System.Windows.Forms.Label
    Friend WithEvents lblSort As System.Windows.Forms.Label
    Friend WithEvents cmbSort As System.Windows.Forms.ComboBox
    Friend WithEvents txtACoId As System.Windows.Forms.TextBox
    Friend WithEvents chkAIncNum As System.Windows.Forms.CheckBox
    Friend WithEvents lblACoId As System.Windows.Forms.Label
    Friend WithEvents tabCon As System.Windows.Forms.TabControl
    Friend WithEvents tabAdvanced As System.Windows.Forms.TabPage
    Friend WithEvents grpCoInfo As System.Windows.Forms.GroupBox
    Friend WithEvents grpACoInfo As System.Windows.Forms.GroupBox
    Friend WithEvents grpTermMemo As System.Windows.Forms.GroupBox
    Friend WithEvents grpSerBur As System.Windows.Forms.GroupBox
    Friend WithEvents btnSerBur As System.Windows.Forms.Button
    Friend WithEvents tabEmail As System.Windows.Forms.TabPage
    Friend WithEvents rbUseCoInvNum As System.Windows.Forms.RadioButton
    Friend WithEvents chkTermsMemoRO As System.Windows.Forms.CheckBox
    Friend WithEvents grpReadOnly As System.Windows.Forms.GroupBox
    Friend WithEvents grpInvNum As System.Windows.Forms.GroupBox
    Friend WithEvents chkOntheFly As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvGridRO As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvNumRO As System.Windows.Forms.CheckBox
    Friend WithEvents chkModInvRO As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvDateRO As System.Windows.Forms.CheckBox
    Friend WithEvents chkPreQtyRO As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseSerBur As System.Windows.Forms.CheckBox
    Friend WithEvents rbUseGlbInvNum As System.Windows.Forms.RadioButton
    Friend WithEvents rbNoInvNum As System.Windows.Forms.RadioButton
    Friend WithEvents grpSubject As System.Windows.Forms.GroupBox
    Friend WithEvents txtSubMsg As System.Windows.Forms.TextBox
    Friend WithEvents rbNumDate As System.Windows.Forms.RadioButton
    Friend WithEvents rbMsgNumDate As System.Windows.Forms.RadioButton
    Friend WithEvents rbMsg As System.Windows.Forms.RadioButton
    Friend WithEvents grptrans As System.Windows.Forms.GroupBox
    Friend WithEvents lblSymbol As System.Windows.Forms.Label
End Class
