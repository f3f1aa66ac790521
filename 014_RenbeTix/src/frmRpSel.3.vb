Partial Public Class frmRpSel
    Inherits System.Windows.Forms.Form

End Class
