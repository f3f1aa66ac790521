Option Explicit On
Imports System.Data.OleDb
Imports RenbeTix.Support

''' <summary>
''' 1099 form settings for one record, stored as a row in aRc1099 keyed by IdRc.
''' </summary>
Public Class clsRc1099

    Dim mi_Id As Integer
    Dim mi_IdRc As Integer

    Dim mb_CheckVoid As Boolean
    Dim mb_CheckCorrected As Boolean
    Dim mb_Check2ndTIN As Boolean
    Dim mb_MISC_DirectSales As Boolean
    Dim ms_MISC_Data As String = ""
    Dim ms_INT_RTN As String = ""
    Dim mb_R_CheckNotDetermined As Boolean
    Dim mb_R_CheckTotalDistribution As Boolean
    Dim mc_R_CapitalGain As Decimal
    Dim mc_R_Contributions As Decimal
    Dim mc_R_Appreciation As Decimal
    Dim mc_R_Other As Decimal
    Dim mc_R_OtherPercent As Decimal
    Dim mc_R_PercentOfTotal As Decimal
    Dim mc_R_TotalContribution As Decimal

#Region "Constructors"

    ''' <summary>
    ''' If no aRc1099 row exists for the record, Id stays 0 and every field keeps its default, so
    ''' Save inserts a new row. If several rows match, the values of the last one read are kept.
    ''' </summary>
    Sub New(ByVal ai_IdRc As Integer)
        mi_IdRc = ai_IdRc

        Dim loo_Command As New OleDbCommand
        loo_Command.Connection = go_Company.Connection
        loo_Command.CommandText = "SELECT * FROM aRc1099 WHERE IdRc = " & ai_IdRc
        Dim loo_Reader As OleDbDataReader = loo_Command.ExecuteReader()
        While loo_Reader.Read()
            mi_Id = loo_Reader.Item("Id")
            mb_CheckVoid = loo_Reader.Item("CheckVoid")
            mb_CheckCorrected = loo_Reader.Item("CheckCorrected")
            mb_Check2ndTIN = loo_Reader.Item("Check2ndTIN")
            mb_MISC_DirectSales = loo_Reader.Item("MISC_DirectSales")
            ms_MISC_Data = loo_Reader.Item("MISC_Data")
            ms_INT_RTN = loo_Reader.Item("INT_RTN")
            mb_R_CheckNotDetermined = loo_Reader.Item("R_CheckNotDetermined")
            mb_R_CheckTotalDistribution = loo_Reader.Item("R_CheckTotalDistribution")
            mc_R_CapitalGain = loo_Reader.Item("R_CapitalGain")
            mc_R_Contributions = loo_Reader.Item("R_Contributions")
            mc_R_Appreciation = loo_Reader.Item("R_Appreciation")
            mc_R_Other = loo_Reader.Item("R_Other")
            mc_R_OtherPercent = loo_Reader.Item("R_OtherPercent")
            mc_R_PercentOfTotal = loo_Reader.Item("R_PercentOfTotal")
            mc_R_TotalContribution = loo_Reader.Item("R_TotalContribution")
        End While
        loo_Reader.Close()
    End Sub

#End Region

#Region "Save"

    Public Sub Save()
        Dim loo_Adapter As New OleDbDataAdapter()
        Dim loo_Command As New OleDbCommand
        loo_Command.Connection = go_Company.Connection
        ' Fetches the existing row, or only the schema when Id is 0, so the command builder can
        ' generate the INSERT or UPDATE.
        loo_Command.CommandText = "SELECT TOP 1 * FROM aRc1099 WHERE Id =" & mi_Id
        loo_Adapter.SelectCommand = loo_Command
        Dim loo_Builder As OleDbCommandBuilder = New OleDbCommandBuilder(loo_Adapter)
        Dim lo_DataTable As New DataTable()
        loo_Adapter.Fill(lo_DataTable)
        Dim lo_Row As DataRow
        If mi_Id = 0 Then
            lo_Row = lo_DataTable.NewRow()
        Else
            lo_Row = lo_DataTable.Rows(0)
            lo_Row.Item("Id") = mi_Id
        End If
        lo_Row.Item("IdRc") = mi_IdRc

        lo_Row.Item("CheckVoid") = mb_CheckVoid
        lo_Row.Item("CheckCorrected") = mb_CheckCorrected
        lo_Row.Item("Check2ndTIN") = mb_Check2ndTIN
        lo_Row.Item("MISC_DirectSales") = mb_MISC_DirectSales
        lo_Row.Item("MISC_Data") = ms_MISC_Data
        lo_Row.Item("INT_RTN") = ms_INT_RTN
        lo_Row.Item("R_CheckNotDetermined") = mb_R_CheckNotDetermined
        lo_Row.Item("R_CheckTotalDistribution") = mb_R_CheckTotalDistribution
        lo_Row.Item("R_CapitalGain") = mc_R_CapitalGain
        lo_Row.Item("R_Contributions") = mc_R_Contributions
        lo_Row.Item("R_Appreciation") = mc_R_Appreciation
        lo_Row.Item("R_Other") = mc_R_Other
        lo_Row.Item("R_OtherPercent") = mc_R_OtherPercent
        lo_Row.Item("R_PercentOfTotal") = mc_R_PercentOfTotal
        lo_Row.Item("R_TotalContribution") = mc_R_TotalContribution

        ' A new row is added to the table only after all of its columns are set, so Update sends a
        ' single INSERT.
        If mi_Id = 0 Then
            lo_DataTable.Rows.Add(lo_Row)
        End If

        loo_Adapter.Update(lo_DataTable)
        If mi_Id = 0 Then
            ' Must run right after Update on the same connection so it returns the identity of the
            ' row just inserted.
            loo_Command.CommandText = "SELECT @@IDENTITY as IdNew FROM aRc1099"
            mi_Id = loo_Command.ExecuteScalar
        End If

    End Sub

#End Region

#Region "Propiedades"
    Public Property Id() As Integer
        Get
            Id = mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    Public Property IdRc() As Integer
        Get
            IdRc = mi_IdRc
        End Get
        Set(ByVal Value As Integer)
            mi_IdRc = Value
        End Set
    End Property

    Public Property CheckVoid() As Boolean
        Get
            CheckVoid = mb_CheckVoid
        End Get
        Set(ByVal Value As Boolean)
            mb_CheckVoid = Value
        End Set
    End Property

    Public Property CheckCorrected() As Boolean
        Get
            CheckCorrected = mb_CheckCorrected
        End Get
        Set(ByVal Value As Boolean)
            mb_CheckCorrected = Value
        End Set
    End Property

    Public Property Check2ndTIN() As Boolean
        Get
            Check2ndTIN = mb_Check2ndTIN
        End Get
        Set(ByVal Value As Boolean)
            mb_Check2ndTIN = Value
        End Set
    End Property

    Public Property MISC_DirectSales() As Boolean
        Get
            MISC_DirectSales = mb_MISC_DirectSales
        End Get
        Set(ByVal Value As Boolean)
            mb_MISC_DirectSales = Value
        End Set
    End Property

    Public Property MISC_Data() As String
        Get
            MISC_Data = ms_MISC_Data
        End Get
        Set(ByVal Value As String)
            ms_MISC_Data = Value
        End Set
    End Property

    Public Property INT_RTN() As String
        Get
            INT_RTN = ms_INT_RTN
        End Get
        Set(ByVal Value As String)
            ms_INT_RTN = Value
        End Set
    End Property

    Public Property R_CheckNotDetermined() As Boolean
        Get
            R_CheckNotDetermined = mb_R_CheckNotDetermined
        End Get
        Set(ByVal Value As Boolean)
            mb_R_CheckNotDetermined = Value
        End Set
    End Property

    Public Property R_CheckTotalDistribution() As Boolean
        Get
            R_CheckTotalDistribution = mb_R_CheckTotalDistribution
        End Get
        Set(ByVal Value As Boolean)
            mb_R_CheckTotalDistribution = Value
        End Set
    End Property

    Public Property R_CapitalGain() As Decimal
        Get
            R_CapitalGain = mc_R_CapitalGain
        End Get
        Set(ByVal Value As Decimal)
            mc_R_CapitalGain = Value
        End Set
    End Property

    Public Property R_Contributions() As Decimal
        Get
            R_Contributions = mc_R_Contributions
        End Get
        Set(ByVal Value As Decimal)
            mc_R_Contributions = Value
        End Set
    End Property

    Public Property R_Appreciation() As Decimal
        Get
            R_Appreciation = mc_R_Appreciation
        End Get
        Set(ByVal Value As Decimal)
            mc_R_Appreciation = Value
        End Set
    End Property

    Public Property R_Other() As Decimal
        Get
            R_Other = mc_R_Other
        End Get
        Set(ByVal Value As Decimal)
            mc_R_Other = Value
        End Set
    End Property

    Public Property R_OtherPercent() As Decimal
        Get
            R_OtherPercent = mc_R_OtherPercent
        End Get
        Set(ByVal Value As Decimal)
            mc_R_OtherPercent = Value
        End Set
    End Property

    Public Property R_PercentOfTotal() As Decimal
        Get
            R_PercentOfTotal = mc_R_PercentOfTotal
        End Get
        Set(ByVal Value As Decimal)
            mc_R_PercentOfTotal = Value
        End Set
    End Property

    Public Property R_TotalContribution() As Decimal
        Get
            R_TotalContribution = mc_R_TotalContribution
        End Get
        Set(ByVal Value As Decimal)
            mc_R_TotalContribution = Value
        End Set
    End Property

#End Region

End Class
