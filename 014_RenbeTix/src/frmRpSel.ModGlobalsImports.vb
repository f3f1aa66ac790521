Imports RenbeTix.ModGlobals
Imports System.Data.SqlClient
Partial Public Class frmRpSel
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

#End Region


End Class
