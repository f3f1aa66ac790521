' Supplies only descriptive metadata for a payroll worksheet report listed under Los Angeles.
' There is no print routine, and agency, number, revision, sequence and approval are left empty.
Option Strict On
Option Explicit On 

Imports RenbeTix.TaxForms
Imports System.Math
Imports System.Net.Mail
Imports System.Windows.Forms
Imports RenbeTix.FormSupport
Imports RenbeTix.Support
Imports RenbeTix.XML
Imports RenbeTix.Company
Imports RenbeTix.CompanyEmployee
Imports RenbeTix.FormPreview


Namespace Global.RenbeTix.CustomReports
    Public Class LA_Payroll_Worksheet

        ''' <summary>
        ''' Fills the implicit return value and returns it. RevisionAlt copies the empty Revision.
        ''' </summary>
        Public Shared Function Description() As FormInfoType

            Description.Government = "Los Angeles"
            Description.Abbreviation = "LA"
            Description.Agency = ""
            Description.Number = ""
            Description.Title = "Payroll Worksheet"
            Description.Revision = ""
            Description.RevisionAlt = Description.Revision
            Description.Sequence = ""
            Description.Approval = ""

        End Function

    End Class
End Namespace
