#Region "Imports"


Imports VB = Microsoft.VisualBasic

Imports CKP = N06_Ck.dzCheckPrint
Imports CO = N06_Co.dzco_cls
Imports CSE = N06_Sp.dzClientSecurity

#End Region

Partial Public Class frmRpSel1099
    Inherits System.Windows.Forms.Form

#Region "Designer"

#End Region
End Class
