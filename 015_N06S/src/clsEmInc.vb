' Holds one employee's setting for a company earning. The per-employee values live in an aEmInc
' row, and the descriptive values (title, abbreviation, anchor, report code, list position) come
' from the aCoInc row it points to. One constructor starts a new, unsaved entry from the aCoInc
' defaults; the other loads a stored aEmInc row and then its aCoInc row. Save inserts, updates or
' deletes the aEmInc row according to Status and Id, and CompareTo orders entries by ListPosition.
' The shift fields link an entry to another earning in the same clsEmIncArray, whose ShiftFix may
' recompute Rate from that link.
#If EMINC = 1 Then
Imports RenbeTix.Support.cEnum
Imports System.Data.OleDb
Public Class clsEmInc
    Implements IComparable
    ''' <summary>
    ''' Save writes only when this is Display and deletes only when it is Delete with a stored Id.
    ''' Any other value makes Save do nothing.
    ''' </summary>
    Private me_Status As Status = Status.Display
    Private ms_Title As String
    Private ms_Abbreviation As String
    Private mi_ListPosition As Integer
    Private me_Anchor As IncAnchor
    Private mi_ReportCode As Integer
    ''' <summary>
    ''' Zero means the entry has no aEmInc row yet. Save then inserts and replaces it with the new
    ''' key.
    ''' </summary>
    Private mi_Id As Integer = 0
    Private mi_IdEm As Integer
    Private mi_IdCoInc As Integer
    Private ms_Flags As String
    Private me_Calculation As IncCalculation
    Private mc_Rate As Decimal
    Private mc_Basis As Decimal
    ''' <summary>
    ''' Zero means no shift link. Otherwise it is the IdCoInc of another earning in the list, whose
    ''' Rate ShiftFixOne combines with ShiftRate. For example, base 12.00 and ShiftRate 1.5 gives
    ''' 18.00 with Multiply, or 13.50 otherwise.
    ''' </summary>
    Private mi_ShiftIdCoInc As Integer ' New 3/9/05 5.60.11 Added
    Private mc_ShiftRate As Decimal ' New 3/9/05 5.60.11 Added
    Private me_ShiftMethod As ShiftMethod ' New 3/9/05 5.60.11 Added

    ''' <summary>
    ''' Id stays 0, so the first Save inserts. The aCoInc row must exist with non-null columns,
    ''' because Read's result is not checked and the conversions below fail on a missing row or
    ''' DBNull.
    ''' </summary>
    Public Sub New(ByVal ai_IdEm As Integer, ByVal ai_IdCoInc As Integer)
        ' E
        ' Used to create a new up EmInc in the yet to be added Employee special list.
        ' Card or action query does the insert
        mi_IdEm = ai_IdEm
        mi_IdCoInc = ai_IdCoInc

        Dim lo_Cmd As New OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT * FROM aCoInc WHERE Id =" & mi_IdCoInc
        Dim lo_Rdr As OleDbDataReader = lo_Cmd.ExecuteReader
        lo_Rdr.Read()
        ms_Title = CStr(lo_Rdr("Title"))
        ms_Abbreviation = CStr(lo_Rdr("Abbreviation"))
        me_Anchor = CType(CInt(lo_Rdr("Anchor")), IncAnchor)
        mi_ReportCode = CInt(lo_Rdr("ReportCode"))
        mi_ListPosition = CInt(lo_Rdr("ListPosition"))
        ms_Flags = CStr(lo_Rdr("Flags"))
        me_Calculation = CInt(lo_Rdr("Calculation"))
        mc_Rate = CDec(lo_Rdr("Rate"))
        mc_Basis = CDec(lo_Rdr("Basis"))
        lo_Rdr.Close()
        ' New 3/9/05 5.60.11 Added
        mi_ShiftIdCoInc = 0
        mc_ShiftRate = 0
        me_ShiftMethod = ShiftMethod.Multiply
    End Sub

    ''' <summary>
    ''' Flags, Calculation, Rate and Basis come from aEmInc here, not from aCoInc, so per-employee
    ''' values survive reloading. aEmInc must be read first because its IdCoInc selects the aCoInc
    ''' row.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer)
        'O
        ' Used when reading an existing EmInc from disk
        Dim lo_Cmd As New OleDbCommand
        lo_Cmd.Connection = go_Company.Connection

        Dim lo_Rdr As OleDbDataReader
        lo_Cmd.CommandText = "SELECT * FROM aEmInc WHERE Id =" & ai_Id
        lo_Rdr = lo_Cmd.ExecuteReader
        lo_Rdr.Read()
        mi_Id = ai_Id
        Me.Status = Status.Display
        mi_IdEm = CInt(lo_Rdr("IdEm"))
        mi_IdCoInc = CInt(lo_Rdr("IdCoInc"))
        ms_Flags = CStr(lo_Rdr("Flags"))
        me_Calculation = CInt(lo_Rdr("Calculation"))
        mc_Rate = CDec(lo_Rdr("Rate"))
        mc_Basis = CDec(lo_Rdr("Basis"))
        If IsDBNull(lo_Rdr("ShiftIdCoInc")) Then ' New 3/9/05 5.60.11 Added
            mi_ShiftIdCoInc = 0
        Else
            mi_ShiftIdCoInc = CInt(lo_Rdr("ShiftIdCoInc"))
        End If
        If IsDBNull(lo_Rdr("ShiftRate")) Then ' New 3/9/05 5.60.11 Added
            mc_ShiftRate = 0
        Else
            mc_ShiftRate = CDec(lo_Rdr("ShiftRate"))
        End If
        If IsDBNull(lo_Rdr("ShiftMethod")) Then ' New 3/9/05 5.60.11 Added
            me_ShiftMethod = ShiftMethod.Multiply
        Else
            me_ShiftMethod = CInt(lo_Rdr("ShiftMethod"))
        End If
        lo_Rdr.Close()

        ' The first reader is closed before the same command runs again on the same connection.
        lo_Cmd.CommandText = "SELECT * FROM aCoInc WHERE Id =" & mi_IdCoInc
        lo_Rdr = lo_Cmd.ExecuteReader
        lo_Rdr.Read()
        ms_Title = CStr(lo_Rdr("Title"))
        ms_Abbreviation = CStr(lo_Rdr("Abbreviation"))
        me_Anchor = CType(CInt(lo_Rdr("Anchor")), IncAnchor)
        mi_ReportCode = CInt(lo_Rdr("Reportcode"))
        mi_ListPosition = CInt(lo_Rdr("ListPosition"))
        lo_Rdr.Close()
    End Sub

    ''' <summary>
    ''' A new entry (Id 0) makes the SELECT return no rows, which leaves an empty table carrying the
    ''' schema; a row is then added. A stored entry updates Rows(0), which throws if that Id is
    ''' gone.
    ''' </summary>
    Public Sub Save()
        ' O E
        ' Handles new, update and delete cases
        Dim lo_DA As New OleDbDataAdapter
        Dim lo_CB As New OleDbCommandBuilder
        Dim lo_Cmd As New OleDbCommand
        Dim lo_Row As DataRow
        Dim lo_Table As DataTable

        lo_Cmd.Connection = go_Company.Connection

        If Me.Status = Status.Display Then
            lo_Cmd.CommandText = "SELECT TOP 1 * FROM aEmInc WHERE Id =" & mi_Id
            lo_DA = New OleDbDataAdapter
            lo_DA.SelectCommand = lo_Cmd
            ' The builder supplies the INSERT and UPDATE commands that lo_DA.Update uses, derived
            ' from this SELECT.
            lo_CB = New OleDbCommandBuilder(lo_DA)
            lo_Table = New DataTable
            lo_DA.Fill(lo_Table)
            If mi_Id = 0 Then
                lo_Row = lo_Table.NewRow
            Else
                lo_Row = lo_Table.Rows(0)
            End If
            lo_Row("IdEm") = mi_IdEm
            lo_Row("IdCoInc") = mi_IdCoInc
            lo_Row("Flags") = ms_Flags
            lo_Row("Calculation") = Me.Calculation
            lo_Row("Rate") = mc_Rate
            lo_Row("Basis") = mc_Basis
            lo_Row("ShiftIdCoInc") = mi_ShiftIdCoInc ' New 3/9/05 5.60.11 Added
            lo_Row("ShiftRate") = mc_ShiftRate ' New 3/9/05 5.60.11 Added
            lo_Row("ShiftMethod") = me_ShiftMethod ' New 3/9/05 5.60.11 Added

            If mi_Id = 0 Then
                lo_Table.Rows.Add(lo_Row)
            End If
            lo_DA.Update(lo_Table)
            ' Get the IdNew for the record just added
            If mi_Id = 0 Then
                ' Run on the same connection right after the insert, so it yields that insert's
                ' key. Storing it makes a later Save update instead of inserting again.
                lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aEmInc"
                mi_Id = CInt(lo_Cmd.ExecuteScalar)
            End If

        ElseIf Me.Status = Status.Delete AndAlso mi_Id > 0 Then
            lo_Cmd.CommandText = "DELETE FROM aEmInc WHERE Id =" & mi_Id
            lo_Cmd.ExecuteNonQuery()
        End If
    End Sub

    ''' <summary>
    ''' A NULL Rate gives 0. With no matching row ExecuteScalar returns Nothing, IsDBNull is False
    ''' and CDec(Nothing) is 0, so that also gives 0. The query runs twice.
    ''' </summary>
    Public Shared Function GetRate(ByVal ai_IdEm As Integer, ByVal ai_IdCoInc As Integer) As Decimal
        ' O
        Dim lo_Cmd As New OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT Rate FROM aEmInc WHERE IdEm = " & _
        ai_IdEm & " AND IdCoInc = " & ai_IdCoInc
        If IsDBNull(lo_Cmd.ExecuteScalar) Then
            GetRate = 0
        Else
            GetRate = CDec(lo_Cmd.ExecuteScalar)
        End If
    End Function

    ''' <summary>
    ''' Ascending by ListPosition: if Me is 3 and obj is 5, the result is -1, so Me sorts first. obj
    ''' must be a clsEmInc or the cast throws.
    ''' </summary>
    Private Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        ' This allows the clsEmIncArray to be sorted
        Dim loEmInc As clsEmInc = CType(obj, clsEmInc)
        If loEmInc.ListPosition < Me.mi_ListPosition Then
            CompareTo = 1
        ElseIf loEmInc.ListPosition = Me.mi_ListPosition Then
            CompareTo = 0
        Else
            CompareTo = -1
        End If
    End Function

    ''' <summary>
    ''' Setting this to 0 makes the next Save insert a new row; a nonzero value makes it update that
    ''' row.
    ''' </summary>
    Public Property Id() As Integer
        ' E
        Get
            Id = mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    ' E
    Public Property Status() As Status
        Get
            Status = me_Status
        End Get
        Set(ByVal Value As Status)
            me_Status = Value
        End Set
    End Property

    ''' <summary>
    ''' Loaded from aCoInc and used as the sort key; Save does not write it.
    ''' </summary>
    Public Property ListPosition() As Integer
        ' E
        Get
            ListPosition = mi_ListPosition
        End Get
        Set(ByVal Value As Integer)
            mi_ListPosition = Value
        End Set
    End Property

    Public Property IdEm() As Integer
        ' E
        Get
            IdEm = mi_IdEm
        End Get
        Set(ByVal Value As Integer)
            mi_IdEm = Value
        End Set
    End Property

    Public Property IdCoInc() As Integer
        ' E
        Get
            IdCoInc = mi_IdCoInc
        End Get
        Set(ByVal Value As Integer)
            mi_IdCoInc = Value
        End Set
    End Property

    Public Property Flags() As String
        ' E
        Get
            Flags = ms_Flags
        End Get
        Set(ByVal Value As String)
            ms_Flags = Value
        End Set
    End Property

    ''' <summary>
    ''' Save does not store Title, so a change lasts only in memory.
    ''' </summary>
    Public Property Title() As String
        ' E
        Get
            Title = ms_Title
        End Get
        Set(ByVal Value As String)
            ms_Title = Value
        End Set
    End Property

    ''' <summary>
    ''' Comes only from aCoInc and is never saved.
    ''' </summary>
    Public ReadOnly Property Anchor() As IncAnchor
        ' O
        ' Used to check and exclude employee earning from the requirement

        Get
            Anchor = me_Anchor
        End Get
     End Property

    ' E
    Public Property Calculation() As IncCalculation
        Get
            Return me_Calculation
        End Get
        Set(ByVal Value As IncCalculation)
            me_Calculation = Value
        End Set
    End Property

    ''' <summary>
    ''' For an entry with a shift link, ShiftFixOne overwrites this with the derived rate.
    ''' </summary>
    Public Property Rate() As Decimal
        ' E
        Get
            Return mc_Rate
        End Get
        Set(ByVal Value As Decimal)
            mc_Rate = Value
        End Set
    End Property

    Public Property Basis() As Decimal
        ' E
        Get
            Return mc_Basis
        End Get
        Set(ByVal Value As Decimal)
            mc_Basis = Value
        End Set
    End Property

    Public Property ShiftIdCoInc() As Integer ' New 3/9/05 5.60.11 Added
        ' E
        Get
            Return mi_ShiftIdCoInc
        End Get
        Set(ByVal Value As Integer)
            mi_ShiftIdCoInc = Value
        End Set
    End Property
    Public Property ShiftRate() As Decimal ' New 3/9/05 5.60.11 Added
        ' E
        Get
            Return mc_ShiftRate
        End Get
        Set(ByVal Value As Decimal)
            mc_ShiftRate = Value
        End Set
    End Property
    Public Property ShiftMethod() As ShiftMethod ' New 3/9/05 5.60.11 Added
        ' E
        Get
            Return me_ShiftMethod
        End Get
        Set(ByVal Value As ShiftMethod)
            me_ShiftMethod = Value
        End Set
    End Property
End Class
#End If
