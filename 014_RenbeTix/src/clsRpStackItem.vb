' Holds one report entry in a stack: it is either built in memory by the Friend constructors or
' loaded from the aRpStackItem table by Id, and it is written back by Save. New items carry status
' NEW_RECORD, which makes Save insert the row, or update it once an Id is known, and then read
' back the generated Id. Any other status makes Save delete the row. Title turns the identifier,
' state and reference into display text through clsRpController.GetTitle. Index and Status live
' only in memory and are never written to the table.
Imports RenbeTix.Support

Public Class clsRpStackItem
    ''' <summary>
    ''' Zero means the item has no table row yet; Save tests this to choose between adding a new row
    ''' and updating the stored one.
    ''' </summary>
    Private mi_Id As Integer = 0
    Private mi_IdRpStack As Integer
    Private me_Identifier As cEnumR.RpIdentifier = cEnumR.RpIdentifier.NONE
    Private mi_ListPosition As Integer
    Private ms_State As String
    Private mi_IdRef As Integer
    Private me_JobType As cEnum.JobType

    Private mi_Index As Integer
    ''' <summary>
    ''' Decides what Save does: NEW_RECORD writes the row, and any other value deletes it.
    ''' </summary>
    Private me_Status As cEnum.Status

    Public Sub New()
    End Sub

    ' Use this constructor to create a new stack item.
    Friend Sub New(ByVal ai_IdRpStack As Integer, ByVal ae_Identifier As cEnumR.RpIdentifier)
        mi_IdRpStack = ai_IdRpStack
        me_Identifier = ae_Identifier
        ' New items start at list position 1000 in each of the three Friend constructors.
        mi_ListPosition = 1000
        ' Every identifier falls to Case Else, so each new item gets state "**", no reference and
        ' job type 0.
        Select Case ae_Identifier
            Case Else
                ms_State = "**"
                mi_IdRef = 0
                me_JobType = 0
        End Select
        mi_Index = 0
        me_Status = cEnum.Status.NEW_RECORD
    End Sub

    ''' <summary>
    ''' Same defaults as above, but the caller supplies the state, which Title passes to GetTitle
    ''' whenever the item has no reference.
    ''' </summary>
    Friend Sub New(ByVal ai_IdRpStack As Integer, ByVal ae_Identifier As cEnumR.RpIdentifier, _
                    ByVal as_State As String)
        mi_IdRpStack = ai_IdRpStack
        ms_State = as_State
        mi_IdRef = 0
        me_Identifier = ae_Identifier
        mi_ListPosition = 1000
        me_JobType = 0
        mi_Index = 0
        me_Status = cEnum.Status.NEW_RECORD
    End Sub

    ''' <summary>
    ''' Same defaults, but with a reference Id; any non-zero ai_IdRef makes Title take its reference
    ''' branch.
    ''' </summary>
    Friend Sub New(ByVal ai_IdRpStack As Integer, ByVal ae_Identifier As cEnumR.RpIdentifier, _
                    ByVal ai_IdRef As Integer)
        mi_IdRpStack = ai_IdRpStack
        ms_State = "**"
        mi_IdRef = ai_IdRef
        me_Identifier = ae_Identifier
        mi_ListPosition = 1000
        me_JobType = 0
        mi_Index = 0
        me_Status = cEnum.Status.NEW_RECORD
    End Sub

    'Open
    Public Sub New(ByVal ai_Id As Integer)
        Dim lt_Command As New OleDb.OleDbCommand
        Dim lt_Reader As OleDb.OleDbDataReader

        ' If no row matches, the loop body never runs and every field keeps its default, including
        ' mi_Id of 0; Identifier and JobType are converted implicitly from the column values into
        ' the enum fields.
        lt_Command.Connection = go_Company.Connection
        lt_Command.CommandText = "SELECT * FROM aRpStackItem WHERE Id = " & ai_Id
        lt_Reader = lt_Command.ExecuteReader()
        Do While lt_Reader.Read()
            mi_Id = lt_Reader("Id")
            mi_IdRpStack = lt_Reader("IdRpStack")
            me_Identifier = lt_Reader("Identifier")
            mi_ListPosition = lt_Reader("ListPosition")
            ms_State = lt_Reader("State")
            mi_IdRef = lt_Reader("IdRef")
            me_JobType = lt_Reader("JobType")
        Loop
        lt_Reader.Close()
        ' Index has no column, so a loaded item starts at 0 just like a new one.
        mi_Index = 0
        ' NO_CHANGE is the Active status the stack lists show; a later Save writes the row back in place.
        me_Status = cEnum.Status.NO_CHANGE
    End Sub

    Public Sub Save()
        Dim lt_Command As OleDb.OleDbCommand
        ' NEW_RECORD covers both a first insert (mi_Id = 0) and later saves of the same object,
        ' since Save never changes me_Status.
        If me_Status = cEnum.Status.NEW_RECORD Then
            Dim ls_Sql As String = "SELECT * FROM aRpStackItem WHERE Id =" & mi_Id
            Dim lt_DataAdapter As New OleDb.OleDbDataAdapter(ls_Sql, go_Company.Connection)
            Dim lt_CommandBuilder As New OleDb.OleDbCommandBuilder(lt_DataAdapter)
            Dim lt_DataTable As New DataTable
            Dim lt_DataRow As DataRow

            ' With mi_Id = 0 the query returns no rows, so the table only supplies the schema for
            ' NewRow; with a known Id, Rows(0) is the stored row, and the command builder
            ' generates the INSERT or UPDATE that Update runs.
            lt_DataAdapter.Fill(lt_DataTable)
            If mi_Id = 0 Then
                lt_DataRow = lt_DataTable.NewRow
            Else
                lt_DataRow = lt_DataTable.Rows(0)
            End If

            lt_DataRow("IdRpStack") = mi_IdRpStack
            lt_DataRow("Identifier") = me_Identifier
            lt_DataRow("ListPosition") = mi_ListPosition
            lt_DataRow("State") = ms_State
            lt_DataRow("IdRef") = mi_IdRef
            lt_DataRow("JobType") = me_JobType

            If mi_Id = 0 Then lt_DataTable.Rows.Add(lt_DataRow)
            lt_DataAdapter.Update(lt_DataTable)

            ' @@IDENTITY gives the last autonumber created on this connection, so it has to run
            ' right after the insert on the same connection; e.g. if the insert got Id 42, mi_Id
            ' becomes 42 and the next Save updates that row instead of adding another.
            If mi_Id = 0 Then
                ls_Sql = "SELECT @@IDENTITY AS IdNew FROM aRpStackItem"
                lt_Command = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection())
                mi_Id = lt_Command.ExecuteScalar()
            End If

        Else
            ' Any status other than NEW_RECORD, including the NO_CHANGE set by the loading
            ' constructor, removes the row with this Id.
            lt_Command = New OleDb.OleDbCommand
            lt_Command.Connection = go_Company.Connection
            lt_Command.CommandText = "DELETE FROM aRpStackItem WHERE Id = " & mi_Id
            lt_Command.ExecuteNonQuery()
        End If
    End Sub

    Public ReadOnly Property Title() As String
        Get
            ' mi_IdRef is tested as a Boolean, so any non-zero reference (say 17) takes this
            ' branch and the title is built from that reference.
            If mi_IdRef Then
                Select Case me_Identifier
                    Case cEnumR.RpIdentifier.APY_LIST
                        Return clsRpController.GetTitle(me_Identifier, "**", mi_IdRef) & " with Addresses"
                    Case Else
                        Return clsRpController.GetTitle(me_Identifier, "**", mi_IdRef)
                End Select
            ElseIf ms_State = "**" Then
                ' Reached with no reference and state "**"; mi_IdRef is 0 here, so the Dept/Job
                ' title differs from the default only in the state text and the suffix.
                Select Case me_Identifier
                    Case cEnumR.RpIdentifier.DEPARTMENT_JOB_ANALYSIS
                        Return clsRpController.GetTitle(me_Identifier, "**", mi_IdRef) & " by Dept/Job"
                    Case Else
                        Return clsRpController.GetTitle(me_Identifier, "", 0)
                End Select
            Else
                ' A state other than "**" is handed to GetTitle as text, with reference 0.
                Return clsRpController.GetTitle(me_Identifier, ms_State, 0)
            End If
        End Get
    End Property

    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    Public Property IdRpStack() As Integer
        Get
            Return mi_IdRpStack
        End Get
        Set(ByVal Value As Integer)
            mi_IdRpStack = Value
        End Set
    End Property

    Friend Property Identifier() As cEnumR.RpIdentifier
        Get
            Return me_Identifier
        End Get
        Set(ByVal Value As cEnumR.RpIdentifier)
            me_Identifier = Value
        End Set
    End Property

    Public Property ListPosition() As Integer
        Get
            Return mi_ListPosition
        End Get
        Set(ByVal Value As Integer)
            mi_ListPosition = Value
        End Set
    End Property

    Public Property State() As String
        Get
            Return ms_State
        End Get
        Set(ByVal Value As String)
            ms_State = Value
        End Set
    End Property

    Public Property IdRef() As Integer
        Get
            Return mi_IdRef
        End Get
        Set(ByVal Value As Integer)
            mi_IdRef = Value
        End Set
    End Property

    Friend Property JobType() As cEnum.JobType
        Get
            Return me_JobType
        End Get
        Set(ByVal Value As cEnum.JobType)
            me_JobType = Value
        End Set
    End Property

    Public Property Index() As Integer
        Get
            Return Me.mi_Index
        End Get
        Set(ByVal Value As Integer)
            Me.mi_Index = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this to NEW_RECORD makes the next Save write the item; any other value makes Save
    ''' delete it.
    ''' </summary>
    Friend Property Status() As cEnum.Status
        Get
            Return Me.me_Status
        End Get
        Set(ByVal Value As cEnum.Status)
            Me.me_Status = Value
        End Set
    End Property


End Class
