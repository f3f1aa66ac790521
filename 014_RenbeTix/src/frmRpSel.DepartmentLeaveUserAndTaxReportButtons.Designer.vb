Partial Class frmRpSel
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

    Friend WithEvents rpbMN_User1 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbMN_User2 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbMN_User3 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbMN_User4 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbMN_User5 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_FormW2 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_FormW3 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbPD_GeneralLedger As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_Aux As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbLV_Details As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbLV_Summaries As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbLV_Balances As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDP_DepartmentOverview As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDP_JobCodeOverview As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDP_User0 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDP_User1 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDP_User2 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDP_User3 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDP_User4 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDP_User5 As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbDN_Retirement As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbTX_Local As RenbeTix.Controls.ReportButton
    Friend WithEvents rpbPD_GeneralLedger_Dept As RenbeTix.Controls.ReportButton
#End Region

End Class
