Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class frmExSetup
	Inherits System.Windows.Forms.Form
	
End Class
