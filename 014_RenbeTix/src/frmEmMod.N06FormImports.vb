#Region "Imports"

Imports N06_FORM.ModuleFile
Imports N06_FORM.ModuleControls

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Web.UI.WebControls
Imports System.ComponentModel

#End Region

Partial Public Class frmEmMod
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "
#End Region

End Class
