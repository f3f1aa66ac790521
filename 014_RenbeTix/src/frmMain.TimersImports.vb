Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports VB = Microsoft.VisualBasic

Imports System.Timers
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
	
	
	
End Class
