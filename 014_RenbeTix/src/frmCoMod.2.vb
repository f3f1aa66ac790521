Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Web.Mail
Partial Public Class frmCoMod
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
#End Region

End Class
