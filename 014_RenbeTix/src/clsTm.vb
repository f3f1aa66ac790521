''' <summary>
''' One timesheet entry of an employee (a row of aTm): punch times or hours toward a company income,
''' entered in one of the timesheet modes (EntryMode). Id 0 marks an entry not yet stored; Save
''' inserts it. An entry whose Status was set to a deleting status is removed by Save.
''' </summary>
Friend Class clsTm

  Dim mi_Id As Integer
  Dim mi_IdEm As Integer
  Dim mi_IdPy As Integer
  Dim mi_IdCoInc As Integer
  Dim me_IncType As TGeneral.ppTmIncType
  Dim me_Mode As TGeneral.ppTmMode
  Dim me_Status As Support.cEnum.Status
  Dim md_PunchIn As Date
  Dim md_PunchOut As Date
  Dim mc_Hours As Decimal
  Dim mc_Rate As Decimal
  Dim mi_IdDp As Integer
  Dim mi_IdJ1 As Integer
  Dim mi_IdJ2 As Integer
  Dim mi_IdJ3 As Integer

  ''' <summary>
  ''' A new entry of employee ai_IdEm in timesheet mode ae_Mode.
  ''' </summary>
  Public Sub New(ByVal ai_IdEm As Integer, ByVal ae_Mode As TGeneral.ppTmMode)
    mi_Id = 0
    mi_IdEm = ai_IdEm
    me_Mode = ae_Mode
    me_Status = Support.cEnum.Status.Active
    me_IncType = TGeneral.ppTmIncType.Straight
  End Sub

  ''' <summary>
  ''' The stored entry ai_Id.
  ''' </summary>
  Public Sub New(ByVal ai_Id As Integer)
    Dim lC_Cmm As New OleDb.OleDbCommand
    Dim lC_Dr As OleDb.OleDbDataReader

    lC_Cmm.Connection = go_Company.Connection
    lC_Cmm.CommandText = "SELECT * FROM aTm WHERE Id = ?"
    lC_Cmm.Parameters.AddWithValue("@Id", ai_Id)
    lC_Dr = lC_Cmm.ExecuteReader

    lC_Dr.Read()

    mi_Id = CInt(lC_Dr.Item("Id"))
    mi_IdEm = ValueOf(lC_Dr.Item("IdEm"))
    mi_IdPy = ValueOf(lC_Dr.Item("IdPy"))
    mi_IdCoInc = ValueOf(lC_Dr.Item("IdCoInc"))
    me_IncType = CType(ValueOf(lC_Dr.Item("IncType")), TGeneral.ppTmIncType)
    me_Mode = CType(ValueOf(lC_Dr.Item("EntryMode")), TGeneral.ppTmMode)
    me_Status = CType(ValueOf(lC_Dr.Item("Status")), Support.cEnum.Status)
    If Not IsDBNull(lC_Dr.Item("PunchIn")) Then md_PunchIn = CDate(lC_Dr.Item("PunchIn"))
    If Not IsDBNull(lC_Dr.Item("PunchOut")) Then md_PunchOut = CDate(lC_Dr.Item("PunchOut"))
    If Not IsDBNull(lC_Dr.Item("Hours")) Then mc_Hours = CDec(lC_Dr.Item("Hours"))
    If Not IsDBNull(lC_Dr.Item("Rate")) Then mc_Rate = CDec(lC_Dr.Item("Rate"))
    mi_IdDp = ValueOf(lC_Dr.Item("IdDp"))
    mi_IdJ1 = ValueOf(lC_Dr.Item("IdJ1"))
    mi_IdJ2 = ValueOf(lC_Dr.Item("IdJ2"))
    mi_IdJ3 = ValueOf(lC_Dr.Item("IdJ3"))

    lC_Dr.Close()

  End Sub

  Private Shared Function ValueOf(ByVal ao_Value As Object) As Integer
    If IsDBNull(ao_Value) Then Return 0
    Return CInt(ao_Value)
  End Function

  Public Sub Save()
    Dim lC_Cmm As New OleDb.OleDbCommand
    lC_Cmm.Connection = go_Company.Connection

    Select Case me_Status
      Case Support.cEnum.Status.Deleted, Support.cEnum.Status.Delete, _
           Support.cEnum.Status.DELETE_A_MODE, Support.cEnum.Status.ToDelete
        ' An entry cleared on the timesheet is removed; one never stored needs nothing.
        If mi_Id <> 0 Then
          lC_Cmm.CommandText = "DELETE FROM aTm WHERE Id = ?"
          lC_Cmm.Parameters.AddWithValue("@Id", mi_Id)
          lC_Cmm.ExecuteNonQuery()
          mi_Id = 0
        End If
        Exit Sub
    End Select

    lC_Cmm.CommandText = "SELECT TOP 1 * FROM aTm WHERE Id = ?"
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

    lC_Row("IdEm") = mi_IdEm
    lC_Row("IdPy") = mi_IdPy
    lC_Row("IdCoInc") = mi_IdCoInc
    lC_Row("IncType") = CInt(me_IncType)
    lC_Row("EntryMode") = CInt(me_Mode)
    lC_Row("Status") = CInt(me_Status)
    If md_PunchIn = Nothing Then
      lC_Row("PunchIn") = DBNull.Value
    Else
      lC_Row("PunchIn") = md_PunchIn
    End If
    If md_PunchOut = Nothing Then
      lC_Row("PunchOut") = DBNull.Value
    Else
      lC_Row("PunchOut") = md_PunchOut
    End If
    lC_Row("Hours") = mc_Hours
    lC_Row("Rate") = mc_Rate
    lC_Row("IdDp") = mi_IdDp
    lC_Row("IdJ1") = mi_IdJ1
    lC_Row("IdJ2") = mi_IdJ2
    lC_Row("IdJ3") = mi_IdJ3

    If mi_Id = 0 Then
      lC_Tbl.Rows.Add(lC_Row)
    End If

    lC_Adp.Update(lC_Tbl)

    If mi_Id = 0 Then
      lC_Cmm.Parameters.Clear()
      lC_Cmm.CommandText = "SELECT @@IDENTITY AS IdNew FROM aTm"
      mi_Id = CInt(lC_Cmm.ExecuteScalar)
    End If

  End Sub

  Public ReadOnly Property Id() As Integer
    Get
      Id = mi_Id
    End Get
  End Property

  Public Property IdEm() As Integer
    Get
      IdEm = mi_IdEm
    End Get
    Set(ByVal Value As Integer)
      mi_IdEm = Value
    End Set
  End Property

  Public Property IdPy() As Integer
    Get
      IdPy = mi_IdPy
    End Get
    Set(ByVal Value As Integer)
      mi_IdPy = Value
    End Set
  End Property

  Public Property IdCoInc() As Integer
    Get
      IdCoInc = mi_IdCoInc
    End Get
    Set(ByVal Value As Integer)
      mi_IdCoInc = Value
    End Set
  End Property

  Public Property IncType() As TGeneral.ppTmIncType
    Get
      IncType = me_IncType
    End Get
    Set(ByVal Value As TGeneral.ppTmIncType)
      me_IncType = Value
    End Set
  End Property

  Public Property Mode() As TGeneral.ppTmMode
    Get
      Mode = me_Mode
    End Get
    Set(ByVal Value As TGeneral.ppTmMode)
      me_Mode = Value
    End Set
  End Property

  Public Property Status() As Support.cEnum.Status
    Get
      Status = me_Status
    End Get
    Set(ByVal Value As Support.cEnum.Status)
      me_Status = Value
    End Set
  End Property

  Public Property PunchIn() As Date
    Get
      PunchIn = md_PunchIn
    End Get
    Set(ByVal Value As Date)
      md_PunchIn = Value
    End Set
  End Property

  Public Property PunchOut() As Date
    Get
      PunchOut = md_PunchOut
    End Get
    Set(ByVal Value As Date)
      md_PunchOut = Value
    End Set
  End Property

  Public Property Hours() As Decimal
    Get
      Hours = mc_Hours
    End Get
    Set(ByVal Value As Decimal)
      mc_Hours = Value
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

  Public Property IdDp() As Integer
    Get
      IdDp = mi_IdDp
    End Get
    Set(ByVal Value As Integer)
      mi_IdDp = Value
    End Set
  End Property

  Public Property IdJ1() As Integer
    Get
      IdJ1 = mi_IdJ1
    End Get
    Set(ByVal Value As Integer)
      mi_IdJ1 = Value
    End Set
  End Property

  Public Property IdJ2() As Integer
    Get
      IdJ2 = mi_IdJ2
    End Get
    Set(ByVal Value As Integer)
      mi_IdJ2 = Value
    End Set
  End Property

  Public Property IdJ3() As Integer
    Get
      IdJ3 = mi_IdJ3
    End Get
    Set(ByVal Value As Integer)
      mi_IdJ3 = Value
    End Set
  End Property

End Class
