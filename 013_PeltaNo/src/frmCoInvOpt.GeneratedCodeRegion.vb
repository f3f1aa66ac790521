Option Strict Off
Option Explicit On 
Partial Public Class frmCoInvOpt
	Inherits System.Windows.Forms.Form
#Region "Region 'Windows Form Designer generated code '"
#End Region 
End Class
