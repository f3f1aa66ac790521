Partial Class frmRpSM_Summary_Setup_1099
    Inherits System.Windows.Forms.Form

    Friend WithEvents drp29 As RenbeTix.Controls.DropBox
    Friend WithEvents drp210 As RenbeTix.Controls.DropBox
    Friend WithEvents drp211 As RenbeTix.Controls.DropBox
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents lstTax As System.Windows.Forms.ListBox
    Friend WithEvents lblCmp As System.Windows.Forms.Label
    Friend WithEvents lblTax As System.Windows.Forms.Label
    Friend WithEvents lblMan As System.Windows.Forms.Label
    Friend WithEvents lstCmp As System.Windows.Forms.ListBox
    Friend WithEvents lstBox As System.Windows.Forms.ListBox
    Friend WithEvents lblBox As System.Windows.Forms.Label
    Friend WithEvents lstMan As System.Windows.Forms.ListBox
End Class
