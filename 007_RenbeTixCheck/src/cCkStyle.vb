' Keeps one aCkStyle row and its ordered list of cCkBlock rows in memory and moves them to and
' from an OleDb database. The loading constructor reads the style row, then builds one cCkBlock
' per aCkBlock Id in Slot order. Save writes the style row first, inserting it when Id is 0 and
' then reading back the new identity, so that the blocks saved after it can carry that Id. Every
' database member opens the connection it is given and closes it in Finally, so callers must pass
' a closed connection.
Imports RenbeTix.Support

''' <summary>
''' The XmlInclude attributes name cCkBlock and cCkElement so XmlSerializer can handle those types
''' inside the untyped ArrayList of blocks.
''' </summary>
<Serializable(), System.Xml.Serialization.XmlInclude(GetType(cCkBlock)), _
    System.Xml.Serialization.XmlInclude(GetType(cCkElement))> _
Public Class cCkStyle
   Private mi_Id As Integer
   Private me_Anchor As cEnumB.CkStyleAnchor
   Private ms_Title As String
   Private me_RecordType As cEnum.RecordType
   Private ms_SStyle As String
   Private mi_Slot0 As Integer
   Private mi_Slot1 As Integer
   Private mi_Slot2 As Integer
   Private mb_IsMICR As Boolean
   Private mb_HasMessage As Boolean
   ''' <summary>
   ''' Holds cCkBlock objects, in Slot order after loading. The initializer runs for both
   ''' constructors, so each one starts with an empty list.
   ''' </summary>
   Private mo_BlockAL As New ArrayList

#Region "Constructors and destructors"
   ''' <summary>
   ''' An Id of 0 marks a style that is not yet stored, which makes Save insert a new row instead of
   ''' updating one.
   ''' </summary>
   Public Sub New()
      mi_Id = 0
      ms_Title = ""
      me_Anchor = 0
      me_RecordType = cEnum.RecordType.Invoice
      ms_SStyle = ""
      mi_Slot0 = 0
      mi_Slot1 = 350
      mi_Slot2 = 700
      mb_IsMICR = False
      mb_HasMessage = False
   End Sub
   ''' <summary>
   ''' The connection is opened here and closed in Finally on every path. It stays open while each
   ''' cCkBlock is built from it.
   ''' </summary>
   Public Sub New(ByVal ao_CNN As OleDb.OleDbConnection, _
                     ByVal ai_Id As Integer)
      Dim lo_CMD As OleDb.OleDbCommand
      Dim lo_DA As OleDb.OleDbDataAdapter
      Dim lo_DR As OleDb.OleDbDataReader
      Dim lo_DT As New DataTable
      Dim lo_Row As DataRow
      Dim li_Count As Integer
      Dim lo_Data As cCkBlock

      ao_CNN.Open()
      lo_CMD = New OleDb.OleDbCommand
      lo_CMD.Connection = ao_CNN
      Try
         lo_CMD.CommandText = "SELECT * FROM aCkStyle " & _
                              "WHERE Id = " & CStr(ai_Id)
         lo_DR = lo_CMD.ExecuteReader
         ' The result of Read is not checked: an unknown Id makes the column reads throw, and the
         ' error goes to the caller.
         lo_DR.Read()
         mi_Id = ai_Id
         ' These assignments convert the reader's Object values implicitly, so a DBNull or
         ' non-numeric column raises an error that the Catch rethrows.
         me_Anchor = lo_DR("Anchor")
         ms_Title = lo_DR("Title")
         me_RecordType = lo_DR("RecordType")
         ms_SStyle = lo_DR("SStyle")
         mi_Slot0 = lo_DR("Slot0")
         mi_Slot1 = lo_DR("Slot1")
         mi_Slot2 = lo_DR("Slot2")
         mb_IsMICR = lo_DR("IsMicr")
         mb_HasMessage = lo_DR("HasMessage")
         lo_DR.Close()

         'Load Blocks
         lo_CMD.CommandText = "SELECT Id FROM aCkBlock " & _
                              "WHERE IdCkStyle = " & CStr(mi_Id) & _
                              " ORDER BY Slot"
         ' The block Ids are read into a DataTable only after the style reader is closed, and only
         ' then is a cCkBlock built for each Id.
         lo_DA = New OleDb.OleDbDataAdapter
         lo_DA.SelectCommand = lo_CMD
         lo_DT = New DataTable
         lo_DA.Fill(lo_DT)

         li_Count = 0
         For Each lo_Row In lo_DT.Rows
            li_Count = li_Count + 1
            lo_Data = New cCkBlock(ao_CNN, lo_Row("Id"))
            mo_BlockAL.Add(lo_Data)
         Next

      Catch ex As Exception
         ' Fields return to the parameterless defaults before the rethrow, but blocks already
         ' added to mo_BlockAL stay in the list.
         mi_Id = 0
         ms_Title = ""
         me_Anchor = 0
         me_RecordType = cEnum.RecordType.Invoice
         ms_SStyle = ""
         mi_Slot0 = 0
         mi_Slot1 = 350
         mi_Slot2 = 700
         mb_IsMICR = False
         mb_HasMessage = False
         Throw
      Finally
         ao_CNN.Close()
      End Try
   End Sub
#End Region

#Region "Instance methods"
   Public Sub Save(ByVal ao_CNN As OleDb.OleDbConnection)
      Dim lo_CB As OleDb.OleDbCommandBuilder
      Dim lo_CMD As OleDb.OleDbCommand
      Dim lo_DA As OleDb.OleDbDataAdapter
      Dim lo_DT As New DataTable
      Dim lo_Row As DataRow
      Dim ls_SQL As String
      Dim lo_Data As cCkBlock

      ao_CNN.Open()
      Try
      ' With Id 0 the query returns no rows but still supplies the table schema, so NewRow yields
      ' an insert row. The CommandBuilder derives the INSERT or UPDATE command from this SELECT.
      ' For a nonzero Id whose row is gone, Rows(0) throws.
      ls_SQL = "SELECT TOP 1 * FROM aCkStyle " & _
               "WHERE Id = " & CStr(mi_Id)
      lo_DA = New OleDb.OleDbDataAdapter(ls_SQL, ao_CNN)
      lo_CB = New OleDb.OleDbCommandBuilder(lo_DA)
      lo_DA.Fill(lo_DT)
      If mi_Id = 0 Then
         lo_Row = lo_DT.NewRow()
      Else
         lo_Row = lo_DT.Rows(0)
      End If
      lo_Row.Item("Title") = ms_Title
      lo_Row.Item("Anchor") = me_Anchor
      lo_Row.Item("RecordType") = me_RecordType
      lo_Row.Item("SStyle") = ms_SStyle
      lo_Row.Item("Slot0") = mi_Slot0
      lo_Row.Item("Slot1") = mi_Slot1
      lo_Row.Item("Slot2") = mi_Slot2
      lo_Row.Item("IsMicr") = mb_IsMICR
      lo_Row.Item("HasMessage") = mb_HasMessage
      If mi_Id = 0 Then lo_DT.Rows.Add(lo_Row)
      lo_DA.Update(lo_DT)

      If mi_Id = 0 Then
         ' @@IDENTITY is read on the same open connection right after the insert. ExecuteScalar
         ' takes the first column of the first row, and that column holds the same value on every
         ' row.
         ls_SQL = "SELECT @@IDENTITY AS IdNew FROM aCkStyle"
         lo_CMD = New OleDb.OleDbCommand(ls_SQL, ao_CNN)
         mi_Id = lo_CMD.ExecuteScalar
      End If

      'Save Blocks
      For Each lo_Data In mo_BlockAL
         ' Blocks are written after the style row so that new styles hand their fresh Id to each
         ' block. Any status other than Active deletes the block's row instead of saving it.
         If lo_Data.Status = cEnum.Status.Active Then
            lo_Data.IdCkStyle = mi_Id
            lo_Data.Save(ao_CNN)
         Else
            lo_Data.Delete(ao_CNN)
         End If
      Next

      Finally
         ao_CNN.Close()
      End Try
   End Sub

   ''' <summary>
   ''' Only the aCkStyle row is deleted, and the blocks in mo_BlockAL are not touched.
   ''' </summary>
   Public Sub Delete(ByVal ao_CNN As OleDb.OleDbConnection)
      Dim lo_CMD As OleDb.OleDbCommand

      ao_CNN.Open()
      Try
      lo_CMD = New OleDb.OleDbCommand
      lo_CMD.Connection = ao_CNN
      lo_CMD.CommandText = "DELETE FROM aCkStyle " & _
                           "WHERE Id = " & CStr(mi_Id)
      lo_CMD.ExecuteNonQuery()
      Finally
         ao_CNN.Close()
      End Try
   End Sub

   ''' <summary>
   ''' The positional ? parameter takes the value, and Nothing is sent as an empty string. The query
   ''' runs twice, and 0 comes back when there is no match or the value is not numeric. If several
   ''' rows share an SStyle, the first row returned wins.
   ''' </summary>
   Public Shared Function FindId(ByVal ao_CNN As OleDb.OleDbConnection, _
                                 ByVal as_SStyle As String) As Integer
      Dim lo_CMD As OleDb.OleDbCommand

      ao_CNN.Open()
      Try
      lo_CMD = New OleDb.OleDbCommand
      lo_CMD.Connection = ao_CNN
      lo_CMD.CommandText = "SELECT Id FROM aCkStyle " & _
                           "WHERE SStyle = ?"
      lo_CMD.Parameters.Add("@SStyle", IIf(as_SStyle Is Nothing, "", as_SStyle))
      If IsNumeric(lo_CMD.ExecuteScalar) Then
         FindId = lo_CMD.ExecuteScalar
      Else
         FindId = 0
      End If
      Finally
         ao_CNN.Close()
      End Try
   End Function

   ''' <summary>
   ''' When no row matches, ExecuteScalar returns Nothing, which converts to False. A DBNull value
   ''' would make the conversion throw.
   ''' </summary>
   Public Shared Function GetIsMICRFromId(ByVal ao_CNN As OleDb.OleDbConnection, _
                                          ByVal ai_Id As Integer) As Boolean
      Dim lo_CMD As OleDb.OleDbCommand

      ao_CNN.Open()
      Try
      lo_CMD = New OleDb.OleDbCommand
      lo_CMD.Connection = ao_CNN
      lo_CMD.CommandText = "SELECT IsMICR FROM aCkStyle " & _
                           "WHERE Id = " & CStr(ai_Id)
      GetIsMICRFromId = lo_CMD.ExecuteScalar
      Finally
         ao_CNN.Close()
      End Try
   End Function
#End Region

#Region "Properties"
   Public Property Id() As Integer
      Get
         Id = mi_Id
      End Get
      Set(ByVal Value As Integer)
         mi_Id = Value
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
   Public Property Anchor() As cEnumB.CkStyleAnchor
      Get
         Anchor = me_Anchor
      End Get
      Set(ByVal Value As cEnumB.CkStyleAnchor)
         me_Anchor = Value
      End Set
   End Property
   Public Property IsMICR() As Boolean
      Get
         IsMICR = mb_IsMICR
      End Get
      Set(ByVal Value As Boolean)
         mb_IsMICR = Value
      End Set
   End Property
   Public Property HasMessage() As Boolean
      Get
         Return mb_HasMessage
      End Get
      Set(ByVal Value As Boolean)
         mb_HasMessage = Value
      End Set
   End Property
   Public Property RecordType() As cEnum.RecordType
      Get
         Return me_RecordType
      End Get
      Set(ByVal Value As cEnum.RecordType)
         me_RecordType = Value
      End Set
   End Property
   Public Property SStyle() As String
      Get
         Return ms_SStyle
      End Get
      Set(ByVal Value As String)
         ms_SStyle = Value
      End Set
   End Property
   Public Property Slot0() As Integer
      Get
         Return mi_Slot0
      End Get
      Set(ByVal Value As Integer)
         mi_Slot0 = Value
      End Set
   End Property
   Public Property Slot1() As Integer
      Get
         Return mi_Slot1
      End Get
      Set(ByVal Value As Integer)
         mi_Slot1 = Value
      End Set
   End Property
   Public Property Slot2() As Integer
      Get
         Return mi_Slot2
      End Get
      Set(ByVal Value As Integer)
         mi_Slot2 = Value
      End Set
   End Property
   ''' <summary>
   ''' The setter replaces the whole list. Save later treats every entry as a cCkBlock and reads its
   ''' Status.
   ''' </summary>
   Public Property BlockAL() As ArrayList
      Get
         Return mo_BlockAL
      End Get
      Set(ByVal Value As ArrayList)
         mo_BlockAL = Value
      End Set
   End Property
#End Region
End Class
