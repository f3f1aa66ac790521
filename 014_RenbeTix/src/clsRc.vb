Option Explicit On
Imports System.Data.OleDb
Imports RenbeTix.Support
''' <summary>
''' One pay or deduction component attached to a record. The aRcCmp row holds the record's flags,
''' calculation, rate and basis, and the linked aCoCmp row holds the title, abbreviation, list
''' position and anchor.
''' </summary>
Friend Class clsRcCmp
    Implements IComparable

    ''' <summary>
    ''' A new object starts as Add, so Save writes it unless Status is changed to something else.
    ''' </summary>
    Dim me_Status As cEnum.Status = cEnum.Status.Add

    Dim mi_ListPosition As Integer
    Dim me_Anchor As cEnum.CmpAnchor
    Dim mi_Id As Integer = 0
    Dim mi_IdRc As Integer
    Dim mi_IdCoCmp As Integer
    Dim ms_Title As String
    Dim ms_Abbreviation As String
    Dim ms_Flags As String
    Dim me_Calculation As cEnum.CmpCalculation
    Dim mc_Rate As Decimal
    Dim mc_Basis As Decimal


    ''' <summary>
    ''' Builds a new, unsaved component from the company template aCoCmp. Id stays 0, so the first
    ''' Save inserts a row in aRcCmp.
    ''' </summary>
    Sub New(ByVal ai_IdRc As Integer, ByVal ai_IdCoCmp As Integer)
        mi_IdRc = ai_IdRc
        mi_IdCoCmp = ai_IdCoCmp

        Dim loo_Command As New OleDbCommand
        loo_Command.Connection = go_Company.Connection
        loo_Command.CommandText = "SELECT * FROM aCoCmp WHERE Id = " & mi_IdCoCmp
        Dim loo_Reader As OleDbDataReader = loo_Command.ExecuteReader()
        loo_Reader.Read()
        ms_Title = loo_Reader.Item("Title")
        ms_Abbreviation = loo_Reader.Item("Abbreviation")
        me_Anchor = loo_Reader.Item("Anchor")
        mi_ListPosition = loo_Reader.Item("ListPosition")
        ms_Flags = loo_Reader.Item("Flags")
        me_Calculation = loo_Reader.Item("Calculation")
        mc_Rate = loo_Reader.Item("Rate")
        mc_Basis = loo_Reader.Item("Basis")
        loo_Reader.Close()
    End Sub

    ''' <summary>
    ''' Loads an existing aRcCmp row, then fills the display fields from its aCoCmp row. Both rows
    ''' are expected to exist.
    ''' </summary>
    Sub New(ByVal ai_Id As Integer)

        Dim loo_Command As New OleDbCommand
        loo_Command.Connection = go_Company.Connection
        loo_Command.CommandText = "SELECT * FROM aRcCmp WHERE Id = " & ai_Id
        Dim loo_Reader As OleDbDataReader = loo_Command.ExecuteReader()
        loo_Reader.Read()

        mi_Id = ai_Id
        ' Status is Add even for a loaded row, because Save treats Add with a nonzero Id as an
        ' update.
        me_Status = cEnum.Status.Add
        mi_IdRc = loo_Reader.Item("IdRc")
        mi_IdCoCmp = loo_Reader.Item("IdCoCmp")
        ms_Flags = loo_Reader.Item("Flags")
        me_Calculation = loo_Reader.Item("Calculation")
        mc_Rate = loo_Reader.Item("Rate")
        mc_Basis = loo_Reader.Item("Basis")
        loo_Reader.Close()

        ' The first reader must be closed before the command runs again, because an OleDb
        ' connection allows only one open reader at a time.
        loo_Command.CommandText = "SELECT * FROM aCoCmp WHERE Id = " & mi_IdCoCmp
        loo_Reader = loo_Command.ExecuteReader()
        loo_Reader.Read()
        ' Display fields come from the company component this record points to. Anchor is not read
        ' here and keeps its default.
        ms_Title = loo_Reader.Item("Title")
        ms_Abbreviation = loo_Reader.Item("Abbreviation")
        mi_ListPosition = loo_Reader.Item("ListPosition")
        loo_Reader.Close()

    End Sub


    Public Sub Save()
        Dim loo_Command As New OleDbCommand
        loo_Command.Connection = go_Company.Connection
        ' Status Add covers both insert (mi_Id = 0) and update (mi_Id set). Delete removes the row
        ' only if it was ever saved, and any other status writes nothing.
        If me_Status = cEnum.Status.Add Then
            Dim loo_Adapter As New OleDbDataAdapter()
            ' This query mainly supplies the schema the command builder needs to generate INSERT
            ' and UPDATE. With mi_Id = 0 it returns no rows, and a new row is added instead.
            loo_Command.CommandText = "SELECT TOP 1 * FROM aRcCmp WHERE Id = " & mi_Id
            loo_Adapter.SelectCommand = loo_Command
            Dim loo_Builder As OleDbCommandBuilder = New OleDbCommandBuilder(loo_Adapter)
            Dim lo_DataTable As New DataTable()
            loo_Adapter.Fill(lo_DataTable)
            Dim lo_Row As DataRow
            If mi_Id = 0 Then
                lo_Row = lo_DataTable.NewRow()
            Else
                lo_Row = lo_DataTable.Rows(0)
            End If
            ' Only the record's own values are written. Title, Abbreviation, ListPosition and
            ' Anchor come from the aCoCmp row and are never saved from here.
            lo_Row.Item("IdRc") = mi_IdRc
            lo_Row.Item("IdCoCmp") = mi_IdCoCmp
            lo_Row.Item("Flags") = ms_Flags
            lo_Row.Item("Calculation") = me_Calculation
            lo_Row.Item("Rate") = mc_Rate
            lo_Row.Item("Basis") = mc_Basis

            ' Appended after the columns are filled, so the adapter issues one INSERT for it.
            If mi_Id = 0 Then
                lo_DataTable.Rows.Add(lo_Row)
            End If
            loo_Adapter.Update(lo_DataTable)
            If mi_Id = 0 Then
                ' @@IDENTITY is the last identity created on this connection, so this must run
                ' right after Update and before any other insert on go_Company.Connection. The
                ' FROM clause repeats the value once per table row; ExecuteScalar takes the first,
                ' and the table holds at least the new row.
                loo_Command.CommandText = "SELECT @@IDENTITY AS IdNew FROM aRcCmp"
                mi_Id = loo_Command.ExecuteScalar
            End If
        ElseIf me_Status = cEnum.Status.Delete Then
            If mi_Id > 0 Then
                loo_Command.CommandText = "DELETE FROM aRcCmp WHERE Id = " & mi_Id
                loo_Command.ExecuteNonQuery()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Orders components by ListPosition ascending, so sorting a list of them follows the company's
    ''' list order. Equal positions compare as 0 and keep no defined order between them; obj must be
    ''' a clsRcCmp.
    ''' </summary>
    Private Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        Dim loo_Temp As clsRcCmp = CType(obj, clsRcCmp)
        If loo_Temp.ListPosition < Me.mi_ListPosition Then
            CompareTo = 1
        ElseIf loo_Temp.ListPosition = Me.mi_ListPosition Then
            CompareTo = 0
        Else
            CompareTo = -1
        End If
    End Function

    Public Property Id() As Integer
        Get
            Id = mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    Friend Property Status() As cEnum.Status
        Get
            Status = me_Status
        End Get
        Set(ByVal Value As cEnum.Status)
            me_Status = Value
        End Set
    End Property

    Public Property ListPosition() As Integer
        Get
            ListPosition = mi_ListPosition
        End Get
        Set(ByVal Value As Integer)
            mi_ListPosition = Value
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

    Public Property IdCoCmp() As Integer
        Get
            IdCoCmp = mi_IdCoCmp
        End Get
        Set(ByVal Value As Integer)
            mi_IdCoCmp = Value
        End Set
    End Property

    Public Property Title() As String
        Get
            Title = ms_Title
        End Get
        Set(ByVal Value As String)
            ms_Title = Value
        End Set
    End Property

    Public ReadOnly Property Abbreviation() As String
        Get
            Abbreviation = ms_Abbreviation
        End Get
    End Property

    Public Property Flags() As String
        Get
            Flags = ms_Flags
        End Get
        Set(ByVal Value As String)
            ms_Flags = Value
        End Set
    End Property

    Friend Property Calculation() As cEnum.CmpCalculation
        Get
            Calculation = me_Calculation
        End Get
        Set(ByVal Value As cEnum.CmpCalculation)
            me_Calculation = Value
        End Set
    End Property

    Public Property Rate() As Decimal
        Get
            Rate = mc_Rate
        End Get
        Set(ByVal Value As Decimal)
            mc_Rate = Value
        End Set
    End Property

    Public Property Basis() As Decimal
        Get
            Basis = mc_Basis
        End Get
        Set(ByVal Value As Decimal)
            mc_Basis = Value
        End Set
    End Property

End Class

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
    Dim ms_MISC_Data As String
    Dim ms_INT_RTN As String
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
