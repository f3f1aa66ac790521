Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class frmRpTX_Form1099_Preview
	Inherits System.Windows.Forms.Form
#Region "Upgrade Support "
#End Region 
End Class
