' Holds one row of the aDDOriginator table and copies it to and from the database through a
' connection passed to each call. Every database method opens that connection itself and closes it
' before returning, so the caller hands in a closed connection and gets it back closed. The
' parameterless constructor keeps the field initializer defaults for a new originator, and the
' other constructor loads a row by Id. Save inserts when Id is 0, letting the database assign the
' key and reading it back; otherwise it updates. Delete removes the row for the current Id.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports System.Data.OleDb

Public Class clsDDOrg
    ''' <summary>
    ''' Zero marks an unsaved originator; Save inserts it and replaces this with the
    ''' database-assigned key.
    ''' </summary>
    Private mi_Id As Integer = 0
    Private mi_SId As Integer = 0
    Private me_Status As Status = cEnum.Status.NoValue
    Private ms_OriginatorName As String = ""
    Private ms_OriginatorACH As String = ""
    Private ms_OriginatorFEIN As String = ""
    Private me_OriginatorOption As DDOriginatorOption = cEnumB.DDOriginatorOption.NoValue
    Private ms_DestinationName As String = ""
    Private ms_DestinationACH As String = ""
    ''' <summary>
    ''' These initial values matter only for objects from the parameterless constructor, since the
    ''' loading constructor overwrites every field from the row.
    ''' </summary>
    Private ms_DDFileSpec As String = "A:\ACHTRANS"
    Private ms_IdModifier As String = "A"
    Private mb_IncludePayroll As Boolean = True
    Private mb_IncludeDeposit As Boolean = True
    Private mb_IncludePayment As Boolean = True
    Private mb_IncludeForm1099MISC As Boolean = True
    Private mb_IncludeForm1099DIV As Boolean = True
    Private mb_IncludeForm1099INT As Boolean = True
    Private mb_IncludeForm1099R As Boolean = True
    Private mb_ExcludeProcessed As Boolean = True
    Private mb_UseHeaderFile As Boolean = False
    Private ms_HeaderFileSpec As String = ""

    Sub New()
        ' Initialize a new Originator
    End Sub

    ''' <summary>
    ''' Open raises if the connection is already open, so it must be passed closed; the Finally
    ''' closes it again whether or not the load succeeds.
    ''' </summary>
    Sub New(ByVal ao_CNN As OleDbConnection, ByVal ai_Id As Integer)
        Dim lo_Cmd As New OleDbCommand
        Dim lo_DR As OleDbDataReader

        ao_CNN.Open()
        Try

        lo_Cmd.Connection = ao_CNN
        lo_Cmd.CommandText = "SELECT * FROM aDDOriginator WHERE Id = " & ai_Id

        lo_DR = lo_Cmd.ExecuteReader()
        ' The result of Read is not checked. When no row has this Id, the first Item access below
        ' raises and the Finally still runs.
        lo_DR.Read()

        ' Id comes from the argument rather than the row; both match because the query filtered on
        ' it.
        mi_Id = ai_Id
        mi_SId = lo_DR.Item("SId")
        me_Status = lo_DR.Item("Status")
        ms_OriginatorName = lo_DR.Item("OriginatorName")
        ms_OriginatorACH = lo_DR.Item("OriginatorACH")
        ms_OriginatorFEIN = lo_DR.Item("OriginatorFEIN")
        me_OriginatorOption = lo_DR.Item("OriginatorOption")
        ms_DestinationName = lo_DR.Item("DestinationName")
        ms_DestinationACH = lo_DR.Item("DestinationACH")
        ms_DDFileSpec = lo_DR.Item("DDFileSpec")
        ms_IdModifier = lo_DR.Item("IdModifier")
        mb_IncludePayroll = lo_DR.Item("IncludePayroll")
        mb_IncludeDeposit = lo_DR.Item("IncludeDeposit")
        mb_IncludePayment = lo_DR.Item("IncludePayment")
        mb_IncludeForm1099MISC = lo_DR.Item("IncludeForm1099MISC")
        mb_IncludeForm1099DIV = lo_DR.Item("IncludeForm1099DIV")
        mb_IncludeForm1099INT = lo_DR.Item("IncludeForm1099INT")
        mb_IncludeForm1099R = lo_DR.Item("IncludeForm1099R")
        mb_ExcludeProcessed = lo_DR.Item("ExcludeProcessed")
        mb_UseHeaderFile = lo_DR.Item("UseHeaderFile")
        ms_HeaderFileSpec = lo_DR.Item("HeaderFileSpec")
        Finally
        ' lo_DR stays Nothing if ExecuteReader itself fails, hence the check. The reader is closed
        ' before the connection it depends on.
        If Not lo_DR Is Nothing Then lo_DR.Close()

        ao_CNN.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The SELECT for Id 0 normally returns no rows but still supplies the schema for a new row.
    ''' The command builder then derives INSERT and UPDATE from that SELECT.
    ''' </summary>
    Public Sub Save(ByVal ao_CNN As OleDbConnection)
        Dim lo_Cmd As New OleDbCommand
        Dim lo_DA As OleDbDataAdapter
        Dim lo_DT As DataTable
        Dim lo_DR As DataRow
        Dim lo_CB As OleDbCommandBuilder

        ao_CNN.Open()
        Try

        lo_Cmd.Connection = ao_CNN
        lo_Cmd.CommandText = "SELECT TOP 1 * FROM aDDOriginator WHERE Id = " & mi_Id

        lo_DA = New OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd

        lo_CB = New OleDbCommandBuilder(lo_DA)

        lo_DT = New DataTable
        lo_DA.Fill(lo_DT)

        If mi_Id = 0 Then
            lo_DR = lo_DT.NewRow
        Else
            ' An existing Id must still match a row, or Rows(0) throws; the Finally then closes
            ' the connection.
            lo_DR = lo_DT.Rows(0)
        End If
        ' Id is never written to the row. On insert the database supplies the key, and on update
        ' the existing key stays as it is.
        lo_DR("SId") = mi_SId
        lo_DR("Status") = me_Status
        lo_DR("OriginatorName") = ms_OriginatorName
        lo_DR("OriginatorACH") = ms_OriginatorACH
        lo_DR("OriginatorFEIN") = ms_OriginatorFEIN
        lo_DR("OriginatorOption") = me_OriginatorOption
        lo_DR("DestinationName") = ms_DestinationName
        lo_DR("DestinationACH") = ms_DestinationACH
        lo_DR("DDFileSpec") = ms_DDFileSpec
        lo_DR("IdModifier") = ms_IdModifier
        lo_DR("IncludePayroll") = mb_IncludePayroll
        lo_DR("IncludeDeposit") = mb_IncludeDeposit
        lo_DR("IncludePayment") = mb_IncludePayment
        lo_DR("IncludeForm1099MISC") = mb_IncludeForm1099MISC
        lo_DR("IncludeForm1099DIV") = mb_IncludeForm1099DIV
        lo_DR("IncludeForm1099INT") = mb_IncludeForm1099INT
        lo_DR("IncludeForm1099R") = mb_IncludeForm1099R
        lo_DR("ExcludeProcessed") = mb_ExcludeProcessed
        lo_DR("UseHeaderFile") = mb_UseHeaderFile
        lo_DR("HeaderFileSpec") = ms_HeaderFileSpec

        If mi_Id = 0 Then
            lo_DT.Rows.Add(lo_DR)
        End If

        lo_DA.Update(lo_DT)

        If mi_Id = 0 Then
            ' This runs on the same connection before the Finally closes it, since @@IDENTITY
            ' reports the last key generated on that connection.
            lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aDDOriginator"
            ' Storing the new key makes the next Save update this row rather than insert another.
            mi_Id = lo_Cmd.ExecuteScalar
        End If

        Finally
        ao_CNN.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Returns True once the command completes, including when no row had the Id; a database error
    ''' surfaces as an exception instead of a False result.
    ''' </summary>
    Public Function Delete(ByVal ao_CNN As OleDbConnection) As Boolean
        Dim lo_Cmd As New OleDbCommand

        ao_CNN.Open()

        lo_Cmd.Connection = ao_CNN
        lo_Cmd.CommandText = "DELETE FROM aDDOriginator WHERE Id=" & mi_Id
        lo_Cmd.ExecuteNonQuery()

        ao_CNN.Close()

        ' Return TRUE if successful
        Delete = True

    End Function

    ''' <summary>
    ''' Changing Id retargets Save and Delete without reloading the fields. A nonzero Id on a new
    ''' object makes Save expect an existing row.
    ''' </summary>
    Property Id() As Integer
        Get
            Id = mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    Property SId() As Integer
        Get
            SId = mi_SId
        End Get
        Set(ByVal Value As Integer)
            mi_SId = Value
        End Set
    End Property

    Public Property Status() As Status
        Get
            Status = me_Status
        End Get
        Set(ByVal Value As Status)
            me_Status = Value
        End Set
    End Property

    Property OriginatorName() As String
        Get
            OriginatorName = ms_OriginatorName
        End Get
        Set(ByVal Value As String)
            ms_OriginatorName = Value
        End Set
    End Property

    Property OriginatorACH() As String
        Get
            OriginatorACH = ms_OriginatorACH
        End Get
        Set(ByVal Value As String)
            ms_OriginatorACH = Value
        End Set
    End Property

    Property OriginatorFEIN() As String
        Get
            OriginatorFEIN = ms_OriginatorFEIN
        End Get
        Set(ByVal Value As String)
            ms_OriginatorFEIN = Value
        End Set
    End Property

    Public Property OriginatorOption() As DDOriginatorOption
        Get
            OriginatorOption = me_OriginatorOption
        End Get
        Set(ByVal Value As DDOriginatorOption)
            me_OriginatorOption = Value
        End Set
    End Property

    Property DestinationName() As String
        Get
            DestinationName = ms_DestinationName
        End Get
        Set(ByVal Value As String)
            ms_DestinationName = Value
        End Set
    End Property

    Property DestinationACH() As String
        Get
            DestinationACH = ms_DestinationACH
        End Get
        Set(ByVal Value As String)
            ms_DestinationACH = Value
        End Set
    End Property

    Property DDFileSpec() As String
        Get
            DDFileSpec = ms_DDFileSpec
        End Get
        Set(ByVal Value As String)
            ms_DDFileSpec = Value
        End Set
    End Property

    Property IdModifier() As String
        Get
            IdModifier = ms_IdModifier
        End Get
        Set(ByVal Value As String)
            ms_IdModifier = Value
        End Set
    End Property

    Property IncludePayroll() As Boolean
        Get
            IncludePayroll = mb_IncludePayroll
        End Get
        Set(ByVal Value As Boolean)
            mb_IncludePayroll = Value
        End Set
    End Property

    Property IncludeDeposit() As Boolean
        Get
            IncludeDeposit = mb_IncludeDeposit
        End Get
        Set(ByVal Value As Boolean)
            mb_IncludeDeposit = Value
        End Set
    End Property

    Property IncludePayment() As Boolean
        Get
            IncludePayment = mb_IncludePayment
        End Get
        Set(ByVal Value As Boolean)
            mb_IncludePayment = Value
        End Set
    End Property

    Property IncludeForm1099MISC() As Boolean
        Get
            IncludeForm1099MISC = mb_IncludeForm1099MISC
        End Get
        Set(ByVal Value As Boolean)
            mb_IncludeForm1099MISC = Value
        End Set
    End Property

    Property IncludeForm1099DIV() As Boolean
        Get
            IncludeForm1099DIV = mb_IncludeForm1099DIV
        End Get
        Set(ByVal Value As Boolean)
            mb_IncludeForm1099DIV = Value
        End Set
    End Property

    Property IncludeForm1099INT() As Boolean
        Get
            IncludeForm1099INT = mb_IncludeForm1099INT
        End Get
        Set(ByVal Value As Boolean)
            mb_IncludeForm1099INT = Value
        End Set
    End Property

    Property IncludeForm1099R() As Boolean
        Get
            IncludeForm1099R = mb_IncludeForm1099R
        End Get
        Set(ByVal Value As Boolean)
            mb_IncludeForm1099R = Value
        End Set
    End Property

    Property ExcludeProcessed() As Boolean
        Get
            ExcludeProcessed = mb_ExcludeProcessed
        End Get
        Set(ByVal Value As Boolean)
            mb_ExcludeProcessed = Value
        End Set
    End Property

    Property UseHeaderFile() As Boolean
        Get
            UseHeaderFile = mb_UseHeaderFile
        End Get
        Set(ByVal Value As Boolean)
            mb_UseHeaderFile = Value
        End Set
    End Property

    Property HeaderFileSpec() As String
        Get
            HeaderFileSpec = ms_HeaderFileSpec
        End Get
        Set(ByVal Value As String)
            ms_HeaderFileSpec = Value
        End Set
    End Property

End Class
