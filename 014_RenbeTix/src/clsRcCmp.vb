' Represents one component attached to the record given by IdRc, stored in table aRcCmp and paired
' with a company component in aCoCmp that supplies its title, abbreviation, anchor and list
' position. One constructor starts a new, unsaved component from a company component and copies
' that component's flags, calculation, rate and basis as starting values. The other constructor
' loads a stored row, then its company component. Save writes back according to Status: Add
' inserts or updates, and Delete removes the row. Instances sort by ListPosition through
' IComparable, and every query runs on the shared company connection.
Option Explicit On
Imports System.Data.OleDb
Imports RenbeTix.Support
Friend Class clsRcCmp
    Implements IComparable

    ''' <summary>
    ''' Defaults to Add, which Save treats as insert-or-update; set it to Delete before calling Save
    ''' to remove the stored row.
    ''' </summary>
    Dim me_Status As cEnum.Status = cEnum.Status.Add

    Dim mi_ListPosition As Integer
    Dim me_Anchor As cEnum.CmpAnchor
    ''' <summary>
    ''' Zero marks a component with no stored row yet; Save inserts in that case and then replaces
    ''' it with the new identity.
    ''' </summary>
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
    ''' Starts an unsaved component (Id stays 0) for the given IdRc, taking both the display fields
    ''' and the initial Flags, Calculation, Rate and Basis from the company component row.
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
    ''' Loads a stored component by its own Id, reading the editable values from aRcCmp first so
    ''' that the company component key is known for the second query.
    ''' </summary>
    Sub New(ByVal ai_Id As Integer)

        Dim loo_Command As New OleDbCommand
        loo_Command.Connection = go_Company.Connection
        loo_Command.CommandText = "SELECT * FROM aRcCmp WHERE Id = " & ai_Id
        Dim loo_Reader As OleDbDataReader = loo_Command.ExecuteReader()
        loo_Reader.Read()

        mi_Id = ai_Id
        ' Status is set to Add so a later Save updates this existing row rather than inserting,
        ' since Id is non-zero.
        me_Status = cEnum.Status.Add
        mi_IdRc = loo_Reader.Item("IdRc")
        mi_IdCoCmp = loo_Reader.Item("IdCoCmp")
        ms_Flags = loo_Reader.Item("Flags")
        me_Calculation = loo_Reader.Item("Calculation")
        mc_Rate = loo_Reader.Item("Rate")
        mc_Basis = loo_Reader.Item("Basis")
        loo_Reader.Close()

        loo_Command.CommandText = "SELECT * FROM aCoCmp WHERE Id = " & mi_IdCoCmp
        loo_Reader = loo_Command.ExecuteReader()
        loo_Reader.Read()
        ' Display fields and the anchor come from the company component this record points to.
        ms_Title = loo_Reader.Item("Title")
        ms_Abbreviation = loo_Reader.Item("Abbreviation")
        me_Anchor = loo_Reader.Item("Anchor")
        mi_ListPosition = loo_Reader.Item("ListPosition")
        loo_Reader.Close()

    End Sub


    Public Sub Save()
        Dim loo_Command As New OleDbCommand
        loo_Command.Connection = go_Company.Connection
        If me_Status = cEnum.Status.Add Then
            Dim loo_Adapter As New OleDbDataAdapter()
            ' With Id 0 the fetched rows are not used; the fill gives the table its columns, and
            ' the command builder derives the INSERT and UPDATE statements from this SELECT.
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
            lo_Row.Item("IdRc") = mi_IdRc
            lo_Row.Item("IdCoCmp") = mi_IdCoCmp
            lo_Row.Item("Flags") = ms_Flags
            lo_Row.Item("Calculation") = me_Calculation
            lo_Row.Item("Rate") = mc_Rate
            lo_Row.Item("Basis") = mc_Basis

            ' Update sends a row added to the table as an INSERT; an existing row, changed in
            ' place above, goes out as an UPDATE.
            If mi_Id = 0 Then
                lo_DataTable.Rows.Add(lo_Row)
            End If
            loo_Adapter.Update(lo_DataTable)
            If mi_Id = 0 Then
                ' Reads back the identity just assigned on the same connection and keeps it, so a
                ' second Save updates this row instead of inserting again.
                loo_Command.CommandText = "SELECT @@IDENTITY AS IdNew FROM aRcCmp"
                mi_Id = loo_Command.ExecuteScalar
            End If
        ElseIf me_Status = cEnum.Status.Delete Then
            ' A component that was never saved has no row to delete, so Id 0 is skipped.
            If mi_Id > 0 Then
                loo_Command.CommandText = "DELETE FROM aRcCmp WHERE Id = " & mi_Id
                loo_Command.ExecuteNonQuery()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Orders ascending by ListPosition: if this is 3 and the other is 5 the result is -1, so this
    ''' sorts first; equal positions return 0.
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

    ''' <summary>
    ''' Like Title, this value comes from the company component, and Save does not write changes to
    ''' it back.
    ''' </summary>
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

    ''' <summary>
    ''' Read-only here; it is filled only from the company component row and is never saved.
    ''' </summary>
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
