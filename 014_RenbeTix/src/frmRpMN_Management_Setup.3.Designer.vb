Partial Class frmRpMN_Management_Setup
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    Friend WithEvents lstDed As System.Windows.Forms.ListBox
    Friend WithEvents lblLv As System.Windows.Forms.Label
    Friend WithEvents lstLv As System.Windows.Forms.ListBox
#End Region
End Class
