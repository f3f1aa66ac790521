Partial Class frmRpSel
    Inherits System.Windows.Forms.Form

    Friend WithEvents rpbCM_User3 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCM_User2 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCM_User1 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCM_User0 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCM_TaxDed As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCM_Income As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbCM_Overview As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_Status As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_LiabilityByDeposit As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_LiabilityByTax As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_Form941 As RenbeTix.Controls.ReportButton
    Friend WithEvents tabDeduction As System.Windows.Forms.TabPage
    Friend WithEvents rpbDN_LiabilityByDed As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDN_LiabilityByDeposit As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDN_Status As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_FUTA As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_State As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbPD_Deposit As RenbeTix.Controls.ReportButton

    Friend WithEvents rpbMN_AddressList As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbMN_BirthdayList As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbMN_LastRaise As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbMN_NewHire As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbMN_Terminated As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbMN_User0 As RenbeTix.Controls.ReportButton
End Class
