Imports System.Drawing.Printing
Imports System.Resources
Imports N06_Cm.CheckMethods
Imports N06_Pr.Printing
Imports N06_Forms.Helper
Imports N06_Db.Connection
Imports N06_Forms.Login
Imports N06_Pr.Print_Checks
Imports N06_Pr.Print_Stubs
Imports N06_Ck
Imports N06_Db.SQL_Scripts
Imports N06_Co.Employer_General
Imports N06_Co.Employer_Settings
Imports N06_Ck.Deposits
Imports N06_Ck.Transfers
Imports N06_Ck.Voids
Imports N06_Cm.Employee_Type
Imports N06_Cm.Employee_Payroll
Imports N06_Ck.Manual_Checks
Imports N06_Co.Employer_1099
Imports N06_Db.Users
Imports N06_Co.Employer_General_Ledger
Imports N06_Co.Employer_General_Ledger_Standard
Imports N06_Co.Incomes
Imports N06_Pr.Print_Summary_Custom
Imports N06_Pr.Print_Summary_User

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

End Class
