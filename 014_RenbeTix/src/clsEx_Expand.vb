' Holds the working state for clsEx_Expand, and all of it is Shared: header and row-data lists,
' name and date formatting choices, a date range, running credit and debit totals, the output
' writer, fixed-width markers and right-alignment settings. Shared values belong to the type
' rather than to an object. Every instance and call therefore reads and writes the same copy, and
' values left by one run stay in place for the next unless code resets them.
Partial Public Class clsEx_Expand

#Region " Declarations "

    ''' <summary>
    ''' Each ArrayList here is created once, when the type's shared fields are first initialized,
    ''' and is reused rather than rebuilt per run, so its entries remain until cleared.
    ''' </summary>
    Private Shared mo_ColHeaderPyAL As New ArrayList
    Private Shared mo_ColHeaderPaAL As New ArrayList

    'private mo_Ex--Buffer for clsEx class.
    'private mo_Stream--IO.StreamWriter to parent file.

    Private Shared ms_DateFormat As String
    Private Shared me_NameFormat As Support.cEnum.FormatName

    Private Shared mi_Reverser As Integer
    Private Shared ms_Quotes As String
    Private Shared ms_Delimiter As String
    Private Shared mo_Ex As clsEx

    Private Shared md_DateStart As Date
    Private Shared md_DateEnd As Date

    Private Shared mo_Stream As IO.StreamWriter
    Private Shared mu_Log As clsRpMC_ExLog.ExLogType

    ''' <summary>
    ''' These Decimal totals start at 0 and build up across calls in the same shared way.
    ''' </summary>
    Private Shared md_TotalCredit As Decimal
    Private Shared md_TotalDebit As Decimal
    Private Shared md_TotalJobCredit As Decimal
    Private Shared md_TotalJobDebit As Decimal

    Private Shared me_Modifier As RenbeTix.Support.cEnumB.ExModifier

    Private Shared me_Sort As Support.cEnumB.ppExpandExport

    ''' <summary>
    ''' Set to 0 only once, so a later count carries on from where the previous run left it unless
    ''' reset.
    ''' </summary>
    Private Shared mi_RecordNumber As Integer = 0
    Private Shared mo_FieldCounter As Integer
    Private Shared mb_NoEmInfo As Boolean
    Private Shared mb_UseDefaultHeader As Boolean
    Private Shared mb_LeaveOneJobBlank As Boolean
    Private Shared me_ExportJobsAs As Support.cEnumB.ppExpandExport
    Private Shared ms_ExportNoJobsText As String
    Private Shared temp1 As String
    Private Shared mb_ApplyPayroll As Boolean
    Private Shared mb_Apply1099 As Boolean

    Private Shared mi_MaxIndex As Integer

    ''' <summary>
    ''' No StringBuilder is created here, so the field is Nothing until code assigns one.
    ''' </summary>
    Private Shared ms_Line As System.Text.StringBuilder

    Private Shared mb_UseFixedWidth As Boolean
    Private Shared mi_MaxRecord As Integer
    Private Shared mi_PreviousLength As Integer

    Private Shared mb_NoAllocationDeductions As Boolean
    Private Shared mb_NoCarryOver As Boolean

    'Needed for fixed Width, substituted for VbCrLf
    Private Shared ms_SOR As String
    Private Shared ms_EOR As String
    Private Shared ms_EOF As String
    Private Shared ms_BOF As String

    Private Shared mb_AlignRightAmounts As Boolean
    Private Shared mb_AlignRightHours As Boolean
    Private Shared mb_AlignRightRates As Boolean

    Private Shared mi_AmountsAR As Integer
    Private Shared mi_HoursAR As Integer
    Private Shared mi_RatesAR As Integer


    Private Shared mb_OKItemBlank As Boolean = False

    Private Const CSPACE As Char = " "c 'Transfered From clsExport with similar name/Dec-08
    Private Shared ms_ValueAssign As String = "" 'Transfered From clsExport with similar name/Dec-08
    Private Shared ms_ValueOne As String = "" 'Transfered From clsExport with similar name/Dec-08
    Private Shared ms_ValueMulti As String = "" 'Transfered From clsExport with similar name/Dec-08
    ''' <summary>
    ''' DateTime.Now is read once at shared initialization, so this field keeps that moment rather
    ''' than the time of each later call.
    ''' </summary>
    Private Shared md_SysDate As Date = DateTime.Now 'Transfered From clsExport with similar name/Dec-08

    ''' <summary>
    ''' Like the header lists, each of these row lists is a single shared instance.
    ''' </summary>
    Private Shared mo_RowDataIncCmpAL As New ArrayList
    Private Shared mo_RowDataNonMonetaryAL As New ArrayList
    Private Shared mo_RowDataDedTaxAL As New ArrayList
    Private Shared mo_RowDataCoDedAL As New ArrayList
    Private Shared mo_JbFactorAL As New ArrayList


    'These next two used instead of "AL. containing Payroll Codes."
    Private Shared mo_AllPayrollItemsAL As New ArrayList
    Private Shared mo_AllForm1099ItemsAL As New ArrayList
    Private Shared mo_IsTaxDedIncRatesAL As New ArrayList

#End Region

End Class
