Partial Class frmRpMN_Management_Setup_1099
    Inherits System.Windows.Forms.Form

    Friend WithEvents lstTax As System.Windows.Forms.ListBox
    Friend WithEvents lblDed As System.Windows.Forms.Label
    Friend WithEvents lstDed As System.Windows.Forms.ListBox
End Class
