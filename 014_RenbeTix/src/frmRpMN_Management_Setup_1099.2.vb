Partial Public Class frmRpMN_Management_Setup_1099
    Inherits System.Windows.Forms.Form

End Class
