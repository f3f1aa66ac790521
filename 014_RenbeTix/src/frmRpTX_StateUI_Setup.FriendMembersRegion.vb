Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmRpTX_StateUI_Setup
	Inherits System.Windows.Forms.Form
#Region "Friend Member Declarations"
#End Region
End Class
