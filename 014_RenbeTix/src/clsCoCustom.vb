''' <summary>
''' One of the eight custom fields (FieldNumber 0 to 7) a company defines for a kind of record
''' (EmRc): a row of aCoCustom with its title, abbreviation and field type. A field with no row yet
''' has Id 0 and blank texts; Save inserts it.
''' </summary>
Friend Class clsCoCustom

  ' Status value of active rows, for the queries that join custom data.
  Public Const cv_Active As Integer = Support.cEnum.Status.Active

  Dim mi_Id As Integer
  Dim me_EmRc As Support.cEnumB.EmRc
  Dim mi_FieldNumber As Integer
  Dim ms_Title As String
  Dim ms_Abbreviation As String
  Dim me_FieldType As Support.cEnumB.InputMode

  Public Sub New(ByVal ae_EmRc As Support.cEnumB.EmRc, ByVal ai_FieldNumber As Integer)
    Dim lC_Cmm As New OleDb.OleDbCommand
    Dim lC_Dr As OleDb.OleDbDataReader

    me_EmRc = ae_EmRc
    mi_FieldNumber = ai_FieldNumber
    ms_Title = ""
    ms_Abbreviation = ""

    lC_Cmm.Connection = go_Company.Connection
    lC_Cmm.CommandText = "SELECT * FROM aCoCustom WHERE EmRc = ? AND FieldNumber = ?"
    lC_Cmm.Parameters.AddWithValue("@EmRc", CInt(ae_EmRc))
    lC_Cmm.Parameters.AddWithValue("@FieldNumber", ai_FieldNumber)
    lC_Dr = lC_Cmm.ExecuteReader
    If lC_Dr.Read() Then
      mi_Id = CInt(lC_Dr.Item("Id"))
      ms_Title = lC_Dr.Item("Title").ToString
      ms_Abbreviation = lC_Dr.Item("Abbreviation").ToString
      If Not IsDBNull(lC_Dr.Item("FieldType")) Then me_FieldType = CType(lC_Dr.Item("FieldType"), Support.cEnumB.InputMode)
    End If
    lC_Dr.Close()

  End Sub

  ''' <summary>
  ''' The title of custom field ai_FieldNumber of ae_EmRc; blank when the company has none.
  ''' </summary>
  Public Shared Function GetTitle(ByVal ae_EmRc As Support.cEnumB.EmRc, ByVal ai_FieldNumber As Integer) As String
    Dim lC_Cmm As New OleDb.OleDbCommand
    Dim lo_Title As Object

    lC_Cmm.Connection = go_Company.Connection
    lC_Cmm.CommandText = "SELECT Title FROM aCoCustom WHERE EmRc = ? AND FieldNumber = ?"
    lC_Cmm.Parameters.AddWithValue("@EmRc", CInt(ae_EmRc))
    lC_Cmm.Parameters.AddWithValue("@FieldNumber", ai_FieldNumber)
    lo_Title = lC_Cmm.ExecuteScalar
    If lo_Title Is Nothing OrElse IsDBNull(lo_Title) Then Return ""
    Return CStr(lo_Title)
  End Function

  Public Sub Save()

    Dim lC_Cmm As New OleDb.OleDbCommand
    lC_Cmm.Connection = go_Company.Connection
    lC_Cmm.CommandText = "SELECT TOP 1 * FROM aCoCustom WHERE Id = ?"
    lC_Cmm.Parameters.AddWithValue("@Id", mi_Id)

    Dim lC_Adp As New OleDb.OleDbDataAdapter
    lC_Adp.SelectCommand = lC_Cmm
    Dim lC_Cmd As New OleDb.OleDbCommandBuilder(lC_Adp)

    Dim lC_Tbl As New DataTable
    lC_Adp.Fill(lC_Tbl)

    Dim lC_Row As DataRow
    If mi_Id = 0 Then
      lC_Row = lC_Tbl.NewRow
    Else
      lC_Row = lC_Tbl.Rows(0)
    End If

    lC_Row("EmRc") = CInt(me_EmRc)
    lC_Row("FieldNumber") = mi_FieldNumber
    lC_Row("Title") = ms_Title
    lC_Row("Abbreviation") = ms_Abbreviation
    lC_Row("FieldType") = CInt(me_FieldType)

    If mi_Id = 0 Then
      lC_Tbl.Rows.Add(lC_Row)
    End If

    lC_Adp.Update(lC_Tbl)

    If mi_Id = 0 Then
      lC_Cmm.Parameters.Clear()
      lC_Cmm.CommandText = "SELECT @@IDENTITY AS IdNew FROM aCoCustom"
      mi_Id = CInt(lC_Cmm.ExecuteScalar)
    End If

  End Sub

  Public ReadOnly Property Id() As Integer
    Get
      Id = mi_Id
    End Get
  End Property

  Public Property Title() As String
    Get
      Title = ms_Title
    End Get
    Set(ByVal Value As String)
      ms_Title = Value
    End Set
  End Property

  Public Property Abbreviation() As String
    Get
      Abbreviation = ms_Abbreviation
    End Get
    Set(ByVal Value As String)
      ms_Abbreviation = Value
    End Set
  End Property

  Public Property FieldType() As Support.cEnumB.InputMode
    Get
      FieldType = me_FieldType
    End Get
    Set(ByVal Value As Support.cEnumB.InputMode)
      me_FieldType = Value
    End Set
  End Property

End Class
