''' <summary>
''' Represents one payment line, an amount tied to a payment and to a line definition in aCoDpoLine,
''' loaded from and saved to aPmtLine through the shared company connection. The single-argument
''' constructor starts a new, unsaved line from a definition and copies that definition's
''' ApplyToLiability and IsRefund flags. The two-argument constructor loads an existing aPmtLine row
''' and can skip the title lookup. GetTitle fills Title, Anchor and ReportIfZero from the
''' definition, so these stay empty when the loading constructor gets False. Save inserts when Id is
''' 0, updates otherwise, and then reads back the new identity.
''' </summary>
Public Class clsPmtLine

  ''' <summary>
  ''' An Id of 0 marks a line that is not yet in aPmtLine, and Save chooses between insert and
  ''' update on it.
  ''' </summary>
  Dim mi_Id As Integer
  Dim mi_IdPmt As Integer
  Dim mi_IdCoDpoLine As Integer
  Dim mc_Amount As Decimal
  Dim mb_ApplyToLiability As Boolean
  Dim mb_IsRefund As Boolean
  Dim mb_ReportIfZero As Boolean
  Dim ms_Title As String
  Dim me_Anchor As Support.cEnum.DpoLineAnchor
  ''' <summary>
  ''' Index is neither loaded nor saved here, and both constructors start it at 0.
  ''' </summary>
  Dim mi_Index As Integer

  Public Sub New(ByVal ai_IdCoDpoLine As Integer)
    Dim lC_Cmm As New OleDb.OleDbCommand
    lC_Cmm.Connection = go_Company.Connection()
    lC_Cmm.CommandText = "SELECT ApplyToLiability, IsRefund FROM aCoDpoLine WHERE Id = ?"
    lC_Cmm.Parameters.AddWithValue("@Id", ai_IdCoDpoLine)

    Dim lC_Dr As OleDb.OleDbDataReader
    lC_Dr = lC_Cmm.ExecuteReader

    lC_Dr.Read()

    ' These flags are taken from the definition so that Save can store them on the payment line
    ' row. They are read-only afterwards.
    mb_ApplyToLiability = lC_Dr.Item("ApplyToLiability")
    mb_IsRefund = lC_Dr.Item("IsRefund")

    lC_Dr.Close()

    mi_Id = 0
    mi_IdPmt = 0
    mi_IdCoDpoLine = ai_IdCoDpoLine
    mc_Amount = 0
    mi_Index = 0

    GetTitle()

  End Sub

  Public Sub New(ByVal ai_Id As Integer, ByVal ab_GetTitle As Boolean)
    Dim lC_Cmm As New OleDb.OleDbCommand
    lC_Cmm.Connection = go_Company.Connection()
    lC_Cmm.CommandText = "SELECT * FROM aPmtLine WHERE Id = ?"
    lC_Cmm.Parameters.AddWithValue("@Id", ai_Id)

    Dim lC_Dr As OleDb.OleDbDataReader
    lC_Dr = lC_Cmm.ExecuteReader

    lC_Dr.Read()

    mi_Id = lC_Dr.Item("Id")
    mi_IdPmt = lC_Dr.Item("IdPmt")
    mi_IdCoDpoLine = lC_Dr.Item("IdCoDpoLine")
    mb_ApplyToLiability = lC_Dr.Item("ApplyToLiability")
    mb_IsRefund = lC_Dr.Item("IsRefund")
    mc_Amount = lC_Dr.Item("Amount")

    lC_Dr.Close()

    mi_Index = 0

    If ab_GetTitle Then
      GetTitle()
    End If

  End Sub

  Private Sub GetTitle()

    Dim lC_Cmm As New OleDb.OleDbCommand
    lC_Cmm.Connection = go_Company.Connection
    lC_Cmm.CommandText = "SELECT Title, Anchor, ReportIfZero FROM aCoDpoLine WHERE Id = ?"
    lC_Cmm.Parameters.AddWithValue("@Id", mi_IdCoDpoLine)

    Dim lC_Dr As OleDb.OleDbDataReader = lC_Cmm.ExecuteReader

    lC_Dr.Read()
    ms_Title = lC_Dr.Item("Title")
    mb_ReportIfZero = lC_Dr.Item("ReportIfZero")
    ' The stored Anchor value is assigned straight into the enum field.
    me_Anchor = lC_Dr.Item("Anchor")
    lC_Dr.Close()

  End Sub

  Public Sub Save()

    Dim lC_Cmm As New OleDb.OleDbCommand
    lC_Cmm.Connection = go_Company.Connection()
    lC_Cmm.CommandText = "SELECT TOP 1 * FROM aPmtLine WHERE Id = ?"
    lC_Cmm.Parameters.AddWithValue("@Id", mi_Id)

    Dim lC_Adp As New OleDb.OleDbDataAdapter
    lC_Adp.SelectCommand = lC_Cmm
    ' The command builder derives the INSERT and UPDATE statements that Update runs from this
    ' single-table SELECT.
    Dim lC_Cmd As New OleDb.OleDbCommandBuilder(lC_Adp)

    Dim lC_Tbl As New DataTable
    lC_Adp.Fill(lC_Tbl)

    Dim lC_Row As DataRow
    ' With Id 0 the SELECT returns no row, so a fresh row is built. Otherwise the fetched row is
    ' edited in place.
    If mi_Id = 0 Then
      lC_Row = lC_Tbl.NewRow
    Else
      lC_Row = lC_Tbl.Rows(0)
    End If

    lC_Row("IdPmt") = mi_IdPmt
    lC_Row("IdCoDpoLine") = mi_IdCoDpoLine
    lC_Row("ApplyToLiability") = mb_ApplyToLiability
    lC_Row("IsRefund") = mb_IsRefund
    lC_Row("Amount") = mc_Amount

    If mi_Id = 0 Then
      lC_Tbl.Rows.Add(lC_Row)
    End If

    lC_Adp.Update(lC_Tbl)

    If mi_Id = 0 Then
      ' The identity query has no placeholder, so the Id parameter is dropped. The same command
      ' and connection are reused so that @@IDENTITY reflects the insert just made.
      lC_Cmm.Parameters.Clear()
      lC_Cmm.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPmtLine"
      mi_Id = lC_Cmm.ExecuteScalar
    End If

  End Sub

  ''' <summary>
  ''' Setting Id back to 0 makes the next Save insert another row.
  ''' </summary>
  Public Property Id() As Integer
    Get
      Id = mi_Id
    End Get
    Set(ByVal Value As Integer)
      mi_Id = Value
    End Set
  End Property

  Public Property IdPmt() As Integer
    Get
      IdPmt = mi_IdPmt
    End Get
    Set(ByVal Value As Integer)
      mi_IdPmt = Value
    End Set
  End Property

  Public Property IdCoDpoLine() As Integer
    Get
      IdCoDpoLine = mi_IdCoDpoLine
    End Get
    Set(ByVal Value As Integer)
      mi_IdCoDpoLine = Value
    End Set
  End Property

  Public ReadOnly Property ApplyToLiability() As Boolean
    Get
      ApplyToLiability = mb_ApplyToLiability
    End Get
  End Property

  Public ReadOnly Property IsRefund() As Boolean
    Get
      IsRefund = mb_IsRefund
    End Get
  End Property

  Public Property Amount() As Decimal
    Get
      Amount = mc_Amount
    End Get
    Set(ByVal Value As Decimal)
      mc_Amount = Value
    End Set
  End Property

  Public Property Index() As Integer
    Get
      Return mi_Index
    End Get
    Set(ByVal Value As Integer)
      mi_Index = Value
    End Set
  End Property

  Public ReadOnly Property Title() As String
    Get
      Title = ms_Title
    End Get
  End Property

  Public ReadOnly Property ReportIfZero() As Boolean
    Get
      ReportIfZero = mb_ReportIfZero
    End Get
  End Property

  Public ReadOnly Property Anchor() As Support.cEnum.DpoLineAnchor
    Get
      Anchor = me_Anchor
    End Get
  End Property

End Class
