Partial Public Class frmRpSel1099
  Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"

#End Region

End Class
