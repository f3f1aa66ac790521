' Represents one payroll component for a pay record, combining its editable values (calculation,
' hours, rate, basis, amount, flags) with descriptive data read from the aCoCmp table. Three
' constructors fill it over the shared go_Company.Connection. One copies a row of aRcCmp, one
' loads a saved aPaCmp row, and one copies the defaults of an aCoCmp row. Save writes only the
' editable values back to aPaCmp, inserting a row when Id is 0 and then reading back the new
' identity so later saves update that row. Title, Abbreviation, Anchor, ListPosition, ReportCode
' and Box are read-only and never saved, and Index lives only in memory.
Option Explicit On


#Region " Imports "

Imports PrivaDex.RenbeTix.Support.cEnum

#End Region

Friend Class clsPaCmp

#Region " Class Data "

    ''' <summary>
    ''' Key of the aPaCmp row; 0 means the component has not been saved yet, which makes Save insert
    ''' rather than update.
    ''' </summary>
    Private mi_Id As Integer
    Private mi_IdPa As Integer
    Private mi_IdCoCmp As Integer
    Private me_Calculation As CmpCalculation
    Private mb_NonMonetary As Boolean
    Private mc_Hours As Decimal
    Private mc_Rate As Decimal

    Private mc_Basis As Decimal
    ''' <summary>
    ''' Starts as Basis for Variable and Fixed calculations and as 0 otherwise, unless a saved row
    ''' supplies it.
    ''' </summary>
    Private mc_Amount As Decimal
    Private ms_Flags As String
    Private ms_Title As String
    Private ms_Abbreviation As String
    Private me_Anchor As CmpAnchor

    Private mi_ListPosition As Integer
    Private me_ReportCode As ReportCode
    Private me_Box As Form1099Box
    ''' <summary>
    ''' Set to 0 by the constructors and never read from or written to the database.
    ''' </summary>
    Private mi_Index As Integer


#End Region

#Region " Contructors "

    ''' <summary>
    ''' Builds an unsaved component from the aRcCmp row ai_IdRcCmp, joined to its aCoCmp row; Id and
    ''' IdPa stay 0, so IdPa must be assigned before Save inserts it.
    ''' </summary>
    Public Sub New(ByVal ai_IdRcCmp As Integer, ByVal ab_Dummy As Boolean)

        Dim lo_Sql As New OleDb.OleDbCommand()
        Dim lo_Data As OleDb.OleDbDataReader

        lo_Sql.Connection = go_Company.Connection

        ' The WHERE test on aRcCmp.Id keeps only rows where the join matched, so a company
        ' component without an aRcCmp row yields nothing.
        lo_Sql.CommandText = "SELECT Title, Abbreviation, Anchor, ListPosition, ReportCode, Box, " & _
                             "aRcCmp.IdCoCmp, aRcCmp.Calculation, aRcCmp.Flags, aRcCmp.Rate, aRcCmp.Basis " & _
                             "FROM aCoCmp LEFT JOIN aRcCmp ON aCoCmp.Id = aRcCmp.IdCoCmp " & _
                             "WHERE aRcCmp.Id = ?"
        lo_Sql.Parameters.Add("@Id", OleDb.OleDbType.Integer).Value = ai_IdRcCmp
        lo_Data = lo_Sql.ExecuteReader
        ' The Finally closes the reader even when a cast below throws, for example on a DBNull
        ' column.
        Try
        ' If no row matches, Read returns False and the first column access below throws.
        lo_Data.Read()


        'From Payroll Company
        Me.mi_Id = 0
        Me.mi_IdPa = 0
        Me.mi_IdCoCmp = CType(lo_Data("IdCoCmp"), Integer)
        Me.me_Calculation = CType(lo_Data("Calculation"), CmpCalculation)
        Me.mc_Hours = 0
        Me.mc_Rate = CType(lo_Data("Rate"), Decimal)
        Me.mc_Basis = CType(lo_Data("Basis"), Decimal)

        ' Example: Basis 250 with a Fixed calculation gives Amount 250; any other calculation
        ' gives Amount 0.
        Select Case Me.me_Calculation
            Case CmpCalculation.Variable, CmpCalculation.Fixed

                Me.mc_Amount = Me.mc_Basis

            Case Else
                Me.mc_Amount = 0
        End Select

        Me.ms_Flags = CType(lo_Data("Flags"), String)

        'From CoCmp
        Me.ms_Title = CType(lo_Data("Title"), String)
        Me.ms_Abbreviation = CType(lo_Data("Abbreviation"), String)
        ' Anchor is read as an Integer first and then converted to the enum.
        Me.me_Anchor = CType(CType(lo_Data("Anchor"), Integer), CmpAnchor)
        Me.mi_ListPosition = CType(lo_Data("ListPosition"), Integer)
        Me.me_ReportCode = CType(lo_Data("ReportCode"), ReportCode)
        Me.me_Box = CType(lo_Data("Box"), Form1099Box)

        ' NonMonetary is derived from the ReportCode bit mask: it is True when the NonMonetary bit
        ' is set, whatever other bits are present.
        Me.mb_NonMonetary = (Me.me_ReportCode And ReportCode.NonMonetary) <> 0

        Me.mi_Index = 0

        Finally
            lo_Data.Close()
        End Try

    End Sub

    ' Load Payroll Component
    Public Sub New(ByVal ai_Id As Integer)

        Dim lo_Sql As New OleDb.OleDbCommand()
        Dim lo_Data As OleDb.OleDbDataReader

        lo_Sql.Connection = go_Company.Connection

        lo_Sql.CommandText = _
            "SELECT Title, Abbreviation, Anchor, ListPosition, ReportCode, Box, " & _
            "aPaCmp.Id, aPaCmp.IdPa, aPaCmp.IdCoCmp, aPaCmp.Calculation, aPaCmp.NonMonetary, " & _
            "aPaCmp.Hours, aPaCmp.Rate, aPaCmp.Amount, aPaCmp.Basis, aPaCmp.Flags " & _
            "FROM aCoCmp LEFT JOIN aPaCmp ON aCoCmp.Id = aPaCmp.IdCoCmp " & _
            "WHERE aPaCmp.Id = ?" & _
            " ORDER BY ListPosition"
        lo_Sql.Parameters.Add("@Id", OleDb.OleDbType.Integer).Value = ai_Id

        lo_Data = lo_Sql.ExecuteReader
        ' With no matching row, Read returns False and the next column access throws; the reader
        ' is closed only on the normal path.
        lo_Data.Read()

        'From Payroll Company
        Me.mi_Id = CType(lo_Data("Id"), Integer)
        Me.mi_IdPa = CType(lo_Data("IdPa"), Integer)
        Me.mi_IdCoCmp = CType(lo_Data("IdCoCmp"), Integer)
        Me.me_Calculation = CType(lo_Data("Calculation"), CmpCalculation)
        Me.mb_NonMonetary = CType(lo_Data("NonMonetary"), Boolean)
        Me.mc_Hours = CType(lo_Data("Hours"), Decimal)
        Me.mc_Rate = CType(lo_Data("Rate"), Decimal)
        Me.mc_Basis = CType(lo_Data("Basis"), Decimal)
        Me.mc_Amount = CType(lo_Data("Amount"), Decimal)
        Me.ms_Flags = CType(lo_Data("Flags"), String)


        'From CoCmp
        Me.ms_Title = CType(lo_Data("Title"), String)
        Me.ms_Abbreviation = CType(lo_Data("Abbreviation"), String)
        Me.me_Anchor = CType(CType(lo_Data("Anchor"), Integer), CmpAnchor)
        Me.mi_ListPosition = CType(lo_Data("ListPosition"), Integer)
        Me.me_ReportCode = CType(lo_Data("ReportCode"), ReportCode)
        Me.me_Box = CType(lo_Data("Box"), Form1099Box)

        lo_Data.Close()

    End Sub

#End Region

#Region " Constructors"
    ''' <summary>
    ''' Builds an unsaved component for pay record ai_OldIdPa from the defaults of company component
    ''' ai_IdCoCmp, so the next Save inserts a new aPaCmp row under that pay record.
    ''' </summary>
    Public Sub New(ByVal ai_IdCoCmp As Integer, ByVal ai_OldIdPa As Integer)
        ' Load Payroll Component

        Dim lo_Sql As New OleDb.OleDbCommand()
        Dim lo_Data As OleDb.OleDbDataReader

        lo_Sql.Connection = go_Company.Connection

        lo_Sql.CommandText = _
            "SELECT * FROM aCoCmp " & _
            "WHERE Id = ?"
        lo_Sql.Parameters.Add("@Id", OleDb.OleDbType.Integer).Value = ai_IdCoCmp
        lo_Data = lo_Sql.ExecuteReader
        lo_Data.Read()

        Me.mi_Id = 0
        Me.mi_IdPa = ai_OldIdPa
        Me.mi_IdCoCmp = ai_IdCoCmp


        'From Payroll Company
        Me.me_Calculation = CType(lo_Data("Calculation"), CmpCalculation)
        Me.mc_Hours = 0
        Me.mc_Rate = CType(lo_Data("Rate"), Decimal)
        Me.mc_Basis = CType(lo_Data("Basis"), Decimal)

        Select Case Me.me_Calculation
            Case CmpCalculation.Variable, CmpCalculation.Fixed

                Me.mc_Amount = Me.mc_Basis

            Case Else
                Me.mc_Amount = 0
        End Select

        Me.ms_Flags = CType(lo_Data("Flags"), String)


        'From CoCmp
        Me.ms_Title = CType(lo_Data("Title"), String)
        Me.ms_Abbreviation = CType(lo_Data("Abbreviation"), String)
        Me.me_Anchor = CType(CType(lo_Data("Anchor"), Integer), CmpAnchor)
        Me.mi_ListPosition = CType(lo_Data("ListPosition"), Integer)
        Me.me_ReportCode = CType(lo_Data("ReportCode"), ReportCode)
        Me.me_Box = CType(lo_Data("Box"), Form1099Box)

        Me.mb_NonMonetary = (Me.me_ReportCode And ReportCode.NonMonetary) <> 0

        Me.mi_Index = 0

        lo_Data.Close()

        lo_Sql = Nothing
        lo_Data = Nothing

    End Sub
#End Region

#Region " Methods "

    ''' <summary>
    ''' Fetches the current row by Id so the command builder can derive insert and update commands
    ''' from the SELECT, then copies the editable fields into it.
    ''' </summary>
    Public Sub Save()

        Dim lo_Sql As New OleDb.OleDbCommand()
        Dim lo_Da As New OleDb.OleDbDataAdapter
        Dim lo_Dt As DataTable
        Dim lo_Re As DataRow
        Dim lo_Cb As OleDb.OleDbCommandBuilder

        lo_Sql.Connection = go_Company.Connection

        lo_Sql.CommandText = "SELECT TOP 1 * FROM aPaCmp WHERE Id = ?"
        lo_Sql.Parameters.Add("@Id", OleDb.OleDbType.Integer).Value = Me.mi_Id
        lo_Da.SelectCommand = lo_Sql
        lo_Cb = New OleDb.OleDbCommandBuilder(lo_Da)

        lo_Dt = New DataTable()
        lo_Da.Fill(lo_Dt)

        ' For Id 0 the fill returns no rows but still gives the table its columns, so a new row
        ' can be built from it.
        If Me.mi_Id = 0 Then
            lo_Re = lo_Dt.NewRow

        Else
            ' A nonzero Id with no matching row makes this index throw.
            lo_Re = lo_Dt.Rows(0)

        End If

        lo_Re("IdPa") = Me.mi_IdPa
        lo_Re("IdCoCmp") = Me.mi_IdCoCmp
        lo_Re("Calculation") = Me.me_Calculation
        lo_Re("NonMonetary") = Me.mb_NonMonetary
        lo_Re("Hours") = Me.mc_Hours
        lo_Re("Rate") = Me.mc_Rate
        lo_Re("Basis") = Me.mc_Basis
        lo_Re("Amount") = Me.mc_Amount
        lo_Re("Flags") = Me.ms_Flags

        If Me.mi_Id = 0 Then
            lo_Dt.Rows.Add(lo_Re)
        End If

        ' Sends an insert for the added row or an update for the changed existing row.
        lo_Da.Update(lo_Dt)

        'Get Identity if New
        If Me.mi_Id = 0 Then

            ' The identity query takes no placeholder, so the Id parameter must be removed first.
            lo_Sql.Parameters.Clear()
            ' @@IDENTITY is scoped to the connection, so it only returns this insert's key because
            ' the same connection is used; ExecuteScalar takes the first column of the first row.
            lo_Sql.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPaCmp"
            Me.mi_Id = CType(lo_Sql.ExecuteScalar, Integer)

        End If

    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' Changing Id redirects which row Save updates, and setting it to 0 makes the next Save
    ''' insert.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Return (mi_Id)
        End Get

        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    Public Property IdPa() As Integer
        Get
            Return (mi_IdPa)
        End Get

        Set(ByVal Value As Integer)
            mi_IdPa = Value
        End Set
    End Property

    Public Property IdCoCmp() As Integer
        Get
            Return (mi_IdCoCmp)
        End Get

        Set(ByVal Value As Integer)
            mi_IdCoCmp = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting Calculation does not recompute Amount; the Basis-to-Amount rule runs only in the
    ''' constructors.
    ''' </summary>
    Friend Property Calculation() As CmpCalculation
        Get
            Return (me_Calculation)
        End Get

        Set(ByVal Value As CmpCalculation)
            me_Calculation = Value
        End Set
    End Property

    Public Property Flags() As String
        Get
            Return (ms_Flags)
        End Get

        Set(ByVal Value As String)
            ms_Flags = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored independently of ReportCode once set, and it is this value that Save writes.
    ''' </summary>
    Public Property NonMonetary() As Boolean
        Get
            Return (mb_NonMonetary)
        End Get

        Set(ByVal Value As Boolean)
            mb_NonMonetary = Value
        End Set
    End Property

    Public Property Rate() As Decimal
        Get
            Return (mc_Rate)
        End Get

        Set(ByVal Value As Decimal)
            mc_Rate = Value
        End Set
    End Property

    Public Property Basis() As Decimal
        Get
            Return (mc_Basis)
        End Get

        Set(ByVal Value As Decimal)
            mc_Basis = Value
        End Set
    End Property


    Public Property Hours() As Decimal
        Get
            Return (mc_Hours)
        End Get

        Set(ByVal Value As Decimal)
            mc_Hours = Value
        End Set
    End Property

    Public Property Amount() As Decimal
        Get
            Return (mc_Amount)
        End Get

        Set(ByVal Value As Decimal)
            mc_Amount = Value
        End Set
    End Property

    ''' <summary>
    ''' Title and the read-only properties below it come from aCoCmp at load time and are not
    ''' written by Save.
    ''' </summary>
    Public ReadOnly Property Title() As String
        Get
            Return (ms_Title)
        End Get
    End Property
    Public ReadOnly Property Abbreviation() As String
        Get
            Return (ms_Abbreviation)
        End Get
    End Property
    Friend ReadOnly Property Anchor() As CmpAnchor
        Get
            Return (me_Anchor)
        End Get
    End Property
    Public ReadOnly Property ListPosition() As Integer
        Get
            Return (mi_ListPosition)
        End Get
    End Property

    Friend ReadOnly Property ReportCode() As ReportCode
        Get
            Return (me_ReportCode)
        End Get
    End Property

    Friend ReadOnly Property Box() As Form1099Box
        Get
            Return (me_Box)
        End Get
    End Property

    ''' <summary>
    ''' Kept only in memory and never persisted.
    ''' </summary>
    Public Property Index() As Integer
        Get
            Return (mi_Index)
        End Get

        Set(ByVal Value As Integer)
            mi_Index = Value
        End Set
    End Property

#End Region

End Class
