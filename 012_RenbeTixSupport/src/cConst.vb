''' <summary>
''' Holds shared constants: the program name, year strings, OLE DB provider prefixes for Jet and SQL
''' Server connection strings, sentinel values for an absent date or amount, and fixed payroll rates
''' and limits.
''' </summary>
Public Class cConst
    Public Const PROGRAM_NAME As String = "RenbeTix Payroll Plus"

    Public Const YEAR4 As String = "2006"
    Public Const YEAR2 As String = "06"

    Public Const MINIMUM_VERSION As String = "3.06.0103"

    ''' <summary>
    ''' Each stem ends with a semicolon, so callers can append further key=value pairs directly.
    ''' </summary>
    Public Const JET_CONNECTION_STEM As String = _
    "Provider=Microsoft.Jet.OLEDB.4.0;"

    Public Const SQL_CONNECTION_STEM As String = _
    "Provider=SQLOLEDB.1;Persist Security Info=False;"

    Public Const NODATE As DateTime = #1/1/1753#
    ''' <summary>
    ''' Negative, so it stays distinct from a genuine zero amount.
    ''' </summary>
    Public Const NOVALUE As Decimal = -1D
    Public Const WAGEBASE_HI_SDI As Decimal = 41168.4D
    Public Const WEEKLIMIT_HI_SDI As Decimal = 3.96D
    Public Const WEEKLIMIT_NY_SDI_E As Decimal = 0.6D
    Public Const RATE_MN_ADDASSESS As Decimal = 0.14D
    Public Const RATE_MN_FEDLOAN As Decimal = 0D
End Class
