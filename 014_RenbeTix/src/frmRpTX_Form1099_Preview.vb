#Region "Imports"
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Math
Imports System.Drawing.Printing

Imports N06_Ab
Imports N06_Ck
Imports N06_Cm
Imports N06_Cn
Imports N06_Co
Imports N06_Db
Imports N06_FORM
Imports N06_Pr
Imports N06_Sp
Imports N06_Forms.N06_ControlsForms
Imports N06_Forms.N06_ReportsForms

Imports Neodynamic.WinControls.BarcodeProfessional
#End Region

Partial Public Class frmRpTX_Form1099_Preview
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"

#End Region

End Class
