Option Strict Off
Option Explicit On
Imports dzNet
Partial Public Class frmMMSubmitterState
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

End Class
