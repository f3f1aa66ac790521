Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports dzUtil

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
	#Region "Windows Form Designer generated code "
#End Region
End Class
