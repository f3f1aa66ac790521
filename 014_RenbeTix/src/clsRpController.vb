Imports RenbeTix.Support.cEnumR
Imports RenbeTix.Support.cEnumB
Imports System.Net.Mail


Partial Friend Class clsRpController

#Region " Class Fields"

    'Print Processing Fields/Objects

    'Printer-Capabilities Fields/Objects

    'Display Control Fields
    Private mb_ShowFileButton As Boolean
    Private mb_ShowEmailButton As Boolean
    Private mb_ShowSetupButton As Boolean
    Private mb_ShowMMButton As Boolean
    Private mb_ShowEFileButton As Boolean

    'Data Content Control Fields

    'Print and Display Control Fields

    'Data for Grouped Printing. Stacking combines report pages from several entities into one
    '  reported document without re-starting page numbers at the top of the page
    'Collating combines report pages from several entities into one
    '  reported document and re-starts page numbers at the top of the page

    'Company Data for Grouped Printing

    'Data for Temporary Report Formatting

    'Data for Saved Report Formatting

    'Defined Collections

    'Flag Identifying Default RpController
    Private mb_IsDefault As Boolean

    'Report Form
    Private fReport As frmReport

#End Region

End Class
