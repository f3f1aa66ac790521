Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Partial Public Class frmExFileFormat_Expand
	Inherits System.Windows.Forms.Form
	
End Class
