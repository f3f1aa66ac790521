Partial Public Class frmTechSupport
    Inherits Form

#Region "Fields"

#End Region

End Class
