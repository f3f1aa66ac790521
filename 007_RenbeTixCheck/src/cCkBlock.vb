' Represents one block of a check layout, stored as a row of aCkBlock, together with the
' cCkElement objects whose rows point to it through IdCkBlock. Every constructor fills the
' persisted fields and then calls SetBase, which derives fixed base dimensions from the
' identifier; the Identifier setter re-runs SetBase so the two stay in step. Save writes the block
' first, so a new block has its Id before its elements are saved or deleted according to their
' Status. Delete removes only the block row.
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnum
Public Class cCkBlock

    Private mi_Id As Integer
    Private mi_IdCkStyle As Integer
    Private me_Identifier As cEnumB.CkBlock
    Private mi_Slot As Integer
    ''' <summary>
    ''' Holds cCkElement objects; Save casts each item to cCkElement, so any other type in this list
    ''' fails there.
    ''' </summary>
    Private mo_ElementAL As New ArrayList

    '(ATTRIBUTES WITHOUT CORRESPONDENCY IN DATABASE)
    Private mi_BaseLeft As Integer
    Private mi_BaseTop As Integer
    Private mi_BaseWidth As Integer
    Private mi_BaseHeight As Integer
    Private mi_BaseRight As Integer
    Private mi_BasePerf As Integer
    ''' <summary>
    ''' Every constructor sets this to Maintained; neither Save nor Delete in this class reads it.
    ''' </summary>
    Private me_Status As cEnum.Status
    Private mi_Index As Integer
    Private mb_Selected As Boolean

    Public Sub New()
        mi_Id = 0
        me_Status = cEnum.Status.Maintained
        mi_IdCkStyle = 0
        me_Identifier = CkBlock.CentralDecBody
        mi_Slot = 0
        SetBase()
    End Sub

    Public Sub New(ByVal ae_Identifier As CkBlock)
        mi_Id = 0
        me_Status = cEnum.Status.Maintained
        mi_IdCkStyle = 0
        me_Identifier = ae_Identifier
        mi_Slot = 0
        SetBase()
    End Sub

    ''' <summary>
    ''' Loads the block by Id and then builds each child element from its own row. The result of
    ''' Read is not checked, so an Id with no row fails at the first field access. Element order is
    ''' whatever the SELECT returns, since it has no ORDER BY.
    ''' </summary>
    Public Sub New(ByVal ao_CNN As OleDbConnection, _
                   ByVal ai_Id As Integer)

        Dim lo_CMM As OleDbCommand
        Dim lo_DAP As OleDbDataAdapter
        Dim lo_RDR As OleDbDataReader
        Dim li_Slot As Integer
        Dim lo_Element As cCkElement
        Dim lo_ROW As DataRow
        Dim lo_DTA As DataTable
        Dim ls_Sql As String
        '
        ls_Sql = "SELECT * " & _
                 "FROM aCkBlock " & _
                 "WHERE Id = " & ai_Id
        lo_CMM = New OleDbCommand(ls_Sql, ao_CNN)
        lo_RDR = lo_CMM.ExecuteReader
        lo_RDR.Read()
        mi_Id = CInt(lo_RDR("Id"))
        me_Status = cEnum.Status.Maintained
        mi_IdCkStyle = CInt(lo_RDR("IdCkStyle"))
        me_Identifier = CType(lo_RDR("Identifier"), CkBlock)
        mi_Slot = CInt(lo_RDR("Slot"))
        ' The reader is closed before the adapter runs a second command on the same connection.
        lo_RDR.Close()
        SetBase()
        '
        'Elements
        '
        ls_Sql = "SELECT Id " & _
                 "FROM aCkElement " & _
                 "WHERE IdCkBlock = " & ai_Id
        lo_DAP = New OleDbDataAdapter
        lo_DAP.SelectCommand = New OleDbCommand(ls_Sql, ao_CNN)
        lo_DTA = New DataTable
        lo_DAP.Fill(lo_DTA)
        li_Slot = 0
        For Each lo_ROW In lo_DTA.Rows
            li_Slot = li_Slot + 1
            lo_Element = New cCkElement(ao_CNN, CInt(lo_ROW("Id")))
            mo_ElementAL.Add(lo_Element)
        Next
        ao_CNN = Nothing
    End Sub

    ''' <summary>
    ''' Base dimensions come only from the identifier. In the first group the right edge equals left
    ''' plus width (25 + 800 = 825). The other groups store 750 directly. An identifier outside
    ''' every case leaves the fields unchanged: zero on a new object, or the previous identifier's
    ''' values after a setter call.
    ''' </summary>
    Private Sub SetBase()
        Select Case me_Identifier
            Case CkBlock.CentralDecBody, _
                 CkBlock.CentralDecHead, _
                 CkBlock.CentralDecHand, _
                 CkBlock.Desc, _
                 CkBlock.Data, _
                 CkBlock.StubHandwritten
                mi_BaseLeft = 25
                mi_BaseTop = 25
                mi_BaseWidth = 800
                mi_BaseHeight = 325
                mi_BaseRight = 825
                mi_BasePerf = 350
            Case CkBlock.ZStub
                mi_BaseLeft = 50
                mi_BaseTop = 34
                mi_BaseWidth = 750
                mi_BaseHeight = 282
                mi_BaseRight = 750
                mi_BasePerf = 366
            Case CkBlock.ZCheck
                mi_BaseLeft = 50
                mi_BaseTop = 50
                mi_BaseWidth = 750
                mi_BaseHeight = 316
                mi_BaseRight = 750
                mi_BasePerf = 366
            Case CkBlock.Voucher
                mi_BaseLeft = 50
                mi_BaseTop = 50
                mi_BaseWidth = 750
                mi_BaseHeight = 316
                mi_BaseRight = 750
                mi_BasePerf = 366
        End Select
    End Sub

    ''' <summary>
    ''' An Id of 0 means a new row. SELECT TOP 1 with Id = 0 returns an empty table, so a new row is
    ''' added and the command builder issues an INSERT. Any other Id edits Rows(0) and issues an
    ''' UPDATE, which fails if that row no longer exists.
    ''' </summary>
    Public Sub Save(ByVal ao_CNN As OleDbConnection)
        Dim lo_CMB As OleDbCommandBuilder
        Dim lo_CMM As OleDbCommand
        Dim lo_DAP As OleDbDataAdapter
        Dim lo_ROW As DataRow
        Dim lo_DTA As New DataTable
        Dim ls_Sql As String
        ls_Sql = "SELECT TOP 1 * " & _
                 "FROM aCkBlock " & _
                 "WHERE Id = " & mi_Id
        lo_DAP = New OleDbDataAdapter(ls_Sql, ao_CNN)
        lo_CMB = New OleDbCommandBuilder(lo_DAP)
        lo_DAP.Fill(lo_DTA)
        If mi_Id = 0 Then
            lo_ROW = lo_DTA.NewRow
        Else
            lo_ROW = lo_DTA.Rows(0)
        End If
        lo_ROW("IdCkStyle") = mi_IdCkStyle
        lo_ROW("Identifier") = me_Identifier
        lo_ROW("Slot") = mi_Slot
        If mi_Id = 0 Then
            lo_DTA.Rows.Add(lo_ROW)
        End If
        lo_DAP.Update(lo_DTA)
        If mi_Id = 0 Then
            'Selecciona el Id (autonumérico) del registro que acaba de grabarse
            ls_Sql = "SELECT @@IDENTITY AS IdNew " & _
                     "FROM aCkBlock"
            lo_CMM = New OleDbCommand(ls_Sql, ao_CNN)
            mi_Id = CInt(lo_CMM.ExecuteScalar)
        End If
        '
        'Elements
        '
        Dim lo_Element As cCkElement
        For Each lo_Element In mo_ElementAL
            ' Elements with any status other than Maintained are deleted from the database but
            ' stay in the list.
            If lo_Element.Status = cEnum.Status.Maintained Then
                lo_Element.IdCkBlock = mi_Id
                lo_Element.Save(ao_CNN)
            Else
                lo_Element.Delete(ao_CNN)
            End If
        Next
        ao_CNN = Nothing
    End Sub

    ''' <summary>
    ''' Only the block row is removed. Child rows in aCkElement are not touched here, and mi_Id
    ''' keeps its value.
    ''' </summary>
    Public Sub Delete(ByVal ao_CNN As OleDbConnection)
        Dim lo_CMM As OleDbCommand
        Dim ls_Sql As String = "DELETE FROM aCkBlock " & _
                               "WHERE Id = " & mi_Id
        lo_CMM = New OleDbCommand(ls_Sql, ao_CNN)
        lo_CMM.ExecuteNonQuery()
        ao_CNN = Nothing
    End Sub

    ''' <summary>
    ''' Setting this to 0 makes the next Save insert a new row; any other value makes it update the
    ''' row with that Id.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    Public Property Status() As cEnum.Status
        Get
            Return me_Status
        End Get
        Set(ByVal Value As cEnum.Status)
            me_Status = Value
        End Set
    End Property

    Public Property IdCkStyle() As Integer
        Get
            Return mi_IdCkStyle
        End Get
        Set(ByVal Value As Integer)
            mi_IdCkStyle = Value
        End Set
    End Property

    Public Property Identifier() As CkBlock
        Get
            Return me_Identifier
        End Get
        Set(ByVal Value As CkBlock)
            ' SetBase is called here, so the base dimensions follow the identifier just set.
            me_Identifier = Value
            SetBase()
        End Set
    End Property

    Public Property Slot() As Integer
        Get
            Return mi_Slot
        End Get
        Set(ByVal Value As Integer)
            mi_Slot = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter replaces the list reference, so the caller's list and this block share the same
    ''' items from then on.
    ''' </summary>
    Public Property ElementAL() As ArrayList
        Get
            Return mo_ElementAL
        End Get
        Set(ByVal Value As ArrayList)
            mo_ElementAL = Value
        End Set
    End Property

    Public ReadOnly Property BaseLeft() As Integer
        Get
            Return mi_BaseLeft
        End Get
    End Property

    Public ReadOnly Property BaseTop() As Integer
        Get
            Return mi_BaseTop
        End Get
    End Property

    Public ReadOnly Property BaseWidth() As Integer
        Get
            Return mi_BaseWidth
        End Get
    End Property

    Public ReadOnly Property BaseHeight() As Integer
        Get
            Return mi_BaseHeight
        End Get
    End Property

    Public ReadOnly Property BaseRight() As Integer
        Get
            Return mi_BaseRight
        End Get
    End Property

    Public ReadOnly Property BasePerf() As Integer
        Get
            Return mi_BasePerf
        End Get
    End Property

    Public Property Index() As Integer
        Get
            Return mi_Index
        End Get
        Set(ByVal Value As Integer)
            mi_Index = Value
        End Set
    End Property

    Public Property Selected() As Boolean
        Get
            Return mb_Selected
        End Get
        Set(ByVal Value As Boolean)
            mb_Selected = Value
        End Set
    End Property

End Class
