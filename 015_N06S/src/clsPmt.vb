''' <summary>
''' One tax deposit or deduction payment (a row of aPmt) toward a company deposit type (aCoDpo),
''' with its lines (clsPmtLine, rows of aPmtLine). Id 0 marks a payment not yet stored; Save
''' inserts it and then stores the new identity in Id. Title, Anchor, TaxDed and ProgramMode are
''' read from the deposit type.
''' </summary>
Public Class clsPmt

  Dim mi_Id As Integer
  Dim mi_IdCoDpo As Integer
  Dim mi_IdCkAct As Integer
  Dim me_Status As Support.cEnum.Status
  Dim mi_MonthApply As Integer
  Dim mi_QuarterApply As Integer
  Dim md_DateOfPayment As Date
  Dim mi_CheckNumber As Integer
  Dim mc_ApplyAmount As Decimal
  Dim mc_PaymentAmount As Decimal
  Dim mb_Cleared As Boolean
  Dim mb_DDIsActive As Boolean
  Dim ms_DDBankACH As String
  Dim ms_DDAccount As String
  Dim mi_DDTransactionCode As Integer
  Dim mc_DDAmount As Decimal
  Dim mb_DDCleared As Boolean
  Dim mb_DDIsProcessed As Boolean
  Dim mb_EFTPSIsActive As Boolean
  Dim ms_EFTPSNumber As String
  Dim mc_EFTPSAmount As Decimal
  Dim mb_EFTPSCleared As Boolean
  Dim ms_Switches As String

  Dim ms_Title As String
  Dim mi_Anchor As Integer
  Dim me_TaxDed As Support.cEnum.TaxDed
  Dim me_ProgramMode As Support.cEnum.ProgramMode

  Dim mo_LineAL As New ArrayList

  ''' <summary>
  ''' A new payment toward the deposit type ai_IdCoDpo, dated today, with one line for each active
  ''' line of the deposit type. The check account and direct deposit come from the deposit type.
  ''' </summary>
  Public Sub New(ByVal ai_IdCoDpo As Integer)
    Dim lC_Cmm As New OleDb.OleDbCommand
    Dim lC_Dr As OleDb.OleDbDataReader
    Dim lo_Ids As New ArrayList

    mi_Id = 0
    mi_IdCoDpo = ai_IdCoDpo
    me_Status = Support.cEnum.Status.Active
    md_DateOfPayment = Today
    mi_MonthApply = Month(md_DateOfPayment)
    mi_QuarterApply = Support.cGen.Quarter(md_DateOfPayment)
    ' -1 means no check yet.
    mi_CheckNumber = -1
    ms_DDBankACH = ""
    ms_DDAccount = ""
    ms_EFTPSNumber = ""
    ms_Switches = "00"

    lC_Cmm.Connection = go_Company.Connection
    lC_Cmm.CommandText = "SELECT IdCkAct, DDIsActive, DDBankACH, DDAccount, DDTransactionCode FROM aCoDpo WHERE Id = ?"
    lC_Cmm.Parameters.AddWithValue("@Id", ai_IdCoDpo)
    lC_Dr = lC_Cmm.ExecuteReader
    If lC_Dr.Read() Then
      If Not IsDBNull(lC_Dr.Item("IdCkAct")) Then mi_IdCkAct = CInt(lC_Dr.Item("IdCkAct"))
      If Not IsDBNull(lC_Dr.Item("DDIsActive")) Then mb_DDIsActive = CBool(lC_Dr.Item("DDIsActive"))
      If Not IsDBNull(lC_Dr.Item("DDBankACH")) Then ms_DDBankACH = CStr(lC_Dr.Item("DDBankACH"))
      If Not IsDBNull(lC_Dr.Item("DDAccount")) Then ms_DDAccount = CStr(lC_Dr.Item("DDAccount"))
      If Not IsDBNull(lC_Dr.Item("DDTransactionCode")) Then mi_DDTransactionCode = CInt(lC_Dr.Item("DDTransactionCode"))
    End If
    lC_Dr.Close()

    lC_Cmm.CommandText = "SELECT Id FROM aCoDpoLine WHERE IdCoDpo = ? AND Status = ? ORDER BY ListPosition"
    lC_Cmm.Parameters.Clear()
    lC_Cmm.Parameters.AddWithValue("@IdCoDpo", ai_IdCoDpo)
    lC_Cmm.Parameters.AddWithValue("@Status", CInt(Support.cEnum.Status.Active))
    lC_Dr = lC_Cmm.ExecuteReader
    While lC_Dr.Read()
      lo_Ids.Add(CInt(lC_Dr.Item("Id")))
    End While
    lC_Dr.Close()

    ' The lines read the deposit line on the same connection, so they are made after the reader
    ' closed.
    For Each li_IdCoDpoLine As Integer In lo_Ids
      mo_LineAL.Add(New clsPmtLine(li_IdCoDpoLine))
    Next

    GetDpo()

  End Sub

  ''' <summary>
  ''' The stored payment ai_Id; with ab_GetLines its lines (with their titles) as well.
  ''' </summary>
  Public Sub New(ByVal ai_Id As Integer, ByVal ab_GetLines As Boolean)
    Dim lC_Cmm As New OleDb.OleDbCommand
    Dim lC_Dr As OleDb.OleDbDataReader
    Dim lo_Ids As New ArrayList

    lC_Cmm.Connection = go_Company.Connection
    lC_Cmm.CommandText = "SELECT * FROM aPmt WHERE Id = ?"
    lC_Cmm.Parameters.AddWithValue("@Id", ai_Id)
    lC_Dr = lC_Cmm.ExecuteReader

    lC_Dr.Read()

    mi_Id = CInt(lC_Dr.Item("Id"))
    mi_IdCoDpo = CInt(lC_Dr.Item("IdCoDpo"))
    If Not IsDBNull(lC_Dr.Item("IdCkAct")) Then mi_IdCkAct = CInt(lC_Dr.Item("IdCkAct"))
    me_Status = CType(lC_Dr.Item("Status"), Support.cEnum.Status)
    mi_MonthApply = CInt(lC_Dr.Item("MonthApply"))
    mi_QuarterApply = CInt(lC_Dr.Item("QuarterApply"))
    md_DateOfPayment = CDate(lC_Dr.Item("DateOfPayment"))
    mi_CheckNumber = CInt(lC_Dr.Item("CheckNumber"))
    mc_ApplyAmount = CDec(lC_Dr.Item("ApplyAmount"))
    mc_PaymentAmount = CDec(lC_Dr.Item("PaymentAmount"))
    mb_Cleared = CBool(lC_Dr.Item("Cleared"))
    mb_DDIsActive = CBool(lC_Dr.Item("DDIsActive"))
    ms_DDBankACH = lC_Dr.Item("DDBankACH").ToString
    ms_DDAccount = lC_Dr.Item("DDAccount").ToString
    If Not IsDBNull(lC_Dr.Item("DDTransactionCode")) Then mi_DDTransactionCode = CInt(lC_Dr.Item("DDTransactionCode"))
    mc_DDAmount = CDec(lC_Dr.Item("DDAmount"))
    mb_DDCleared = CBool(lC_Dr.Item("DDCleared"))
    mb_DDIsProcessed = CBool(lC_Dr.Item("DDIsProcessed"))
    mb_EFTPSIsActive = CBool(lC_Dr.Item("EFTPSIsActive"))
    ms_EFTPSNumber = lC_Dr.Item("EFTPSNumber").ToString
    mc_EFTPSAmount = CDec(lC_Dr.Item("EFTPSAmount"))
    mb_EFTPSCleared = CBool(lC_Dr.Item("EFTPSCleared"))
    ms_Switches = lC_Dr.Item("Switches").ToString

    lC_Dr.Close()

    If ab_GetLines Then
      lC_Cmm.CommandText = "SELECT aPmtLine.Id FROM aPmtLine INNER JOIN aCoDpoLine ON aPmtLine.IdCoDpoLine = aCoDpoLine.Id" _
        & " WHERE aPmtLine.IdPmt = ? ORDER BY aCoDpoLine.ListPosition"
      lC_Dr = lC_Cmm.ExecuteReader
      While lC_Dr.Read()
        lo_Ids.Add(CInt(lC_Dr.Item("Id")))
      End While
      lC_Dr.Close()

      For Each li_IdLine As Integer In lo_Ids
        mo_LineAL.Add(New clsPmtLine(li_IdLine, True))
      Next
    End If

    GetDpo()

  End Sub

  Private Sub GetDpo()
    Dim lC_Cmm As New OleDb.OleDbCommand
    Dim lC_Dr As OleDb.OleDbDataReader

    lC_Cmm.Connection = go_Company.Connection
    lC_Cmm.CommandText = "SELECT Title, Anchor, TaxDed, ProgramMode FROM aCoDpo WHERE Id = ?"
    lC_Cmm.Parameters.AddWithValue("@Id", mi_IdCoDpo)
    lC_Dr = lC_Cmm.ExecuteReader
    If lC_Dr.Read() Then
      ms_Title = lC_Dr.Item("Title").ToString
      mi_Anchor = CInt(lC_Dr.Item("Anchor"))
      me_TaxDed = CType(lC_Dr.Item("TaxDed"), Support.cEnum.TaxDed)
      me_ProgramMode = CType(lC_Dr.Item("ProgramMode"), Support.cEnum.ProgramMode)
    End If
    lC_Dr.Close()

  End Sub

  ''' <summary>
  ''' Stores the payment (a new row when Id is 0) and then its lines.
  ''' </summary>
  Public Sub Save()

    Dim lC_Cmm As New OleDb.OleDbCommand
    lC_Cmm.Connection = go_Company.Connection
    ' With Id 0 this returns no row, but the empty table still supplies the schema the command
    ' builder needs to generate the INSERT.
    lC_Cmm.CommandText = "SELECT TOP 1 * FROM aPmt WHERE Id = ?"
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

    lC_Row("IdCoDpo") = mi_IdCoDpo
    If mi_IdCkAct = 0 Then
      lC_Row("IdCkAct") = DBNull.Value
    Else
      lC_Row("IdCkAct") = mi_IdCkAct
    End If
    lC_Row("Status") = CInt(me_Status)
    lC_Row("MonthApply") = mi_MonthApply
    lC_Row("QuarterApply") = mi_QuarterApply
    lC_Row("DateOfPayment") = md_DateOfPayment
    lC_Row("CheckNumber") = mi_CheckNumber
    lC_Row("ApplyAmount") = mc_ApplyAmount
    lC_Row("PaymentAmount") = mc_PaymentAmount
    lC_Row("Cleared") = mb_Cleared
    lC_Row("DDIsActive") = mb_DDIsActive
    lC_Row("DDBankACH") = ms_DDBankACH
    lC_Row("DDAccount") = ms_DDAccount
    lC_Row("DDTransactionCode") = mi_DDTransactionCode
    lC_Row("DDAmount") = mc_DDAmount
    lC_Row("DDCleared") = mb_DDCleared
    lC_Row("DDIsProcessed") = mb_DDIsProcessed
    lC_Row("EFTPSIsActive") = mb_EFTPSIsActive
    lC_Row("EFTPSNumber") = ms_EFTPSNumber
    lC_Row("EFTPSAmount") = mc_EFTPSAmount
    lC_Row("EFTPSCleared") = mb_EFTPSCleared
    lC_Row("Switches") = ms_Switches

    If mi_Id = 0 Then
      lC_Tbl.Rows.Add(lC_Row)
    End If

    lC_Adp.Update(lC_Tbl)

    ' @@IDENTITY must run right after Update on the same connection.
    If mi_Id = 0 Then
      lC_Cmm.Parameters.Clear()
      lC_Cmm.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPmt"
      mi_Id = CInt(lC_Cmm.ExecuteScalar)
    End If

    For Each lo_Line As clsPmtLine In mo_LineAL
      lo_Line.IdPmt = mi_Id
      lo_Line.Save()
    Next

  End Sub

  ''' <summary>
  ''' Writes CheckNumber alone; other changes need Save.
  ''' </summary>
  Public Sub SaveCheckNumber()
    Dim lC_Cmm As New OleDb.OleDbCommand

    lC_Cmm.Connection = go_Company.Connection
    lC_Cmm.CommandText = "UPDATE aPmt SET CheckNumber = ? WHERE Id = ?"
    lC_Cmm.Parameters.AddWithValue("@CheckNumber", mi_CheckNumber)
    lC_Cmm.Parameters.AddWithValue("@Id", mi_Id)
    lC_Cmm.ExecuteNonQuery()
  End Sub

  ''' <summary>
  ''' Sets one switch in the stored row; Switches of this object is set too.
  ''' </summary>
  Public Sub ThrowSwitch(ByVal ae_Switch As Support.cEnum.PySwitches, ByVal ab_State As Boolean)
    Dim lC_Cmm As New OleDb.OleDbCommand
    Dim ls_Switches As String

    lC_Cmm.Connection = go_Company.Connection
    lC_Cmm.CommandText = "SELECT Switches FROM aPmt WHERE Id = ?"
    lC_Cmm.Parameters.AddWithValue("@Id", mi_Id)
    ls_Switches = lC_Cmm.ExecuteScalar.ToString
    ls_Switches = Support.cGen.BitSetAs(ls_Switches, ae_Switch, ab_State)
    lC_Cmm.CommandText = "UPDATE aPmt SET Switches = ? WHERE Id = ?"
    lC_Cmm.Parameters.Clear()
    lC_Cmm.Parameters.AddWithValue("@Switches", ls_Switches)
    lC_Cmm.Parameters.AddWithValue("@Id", mi_Id)
    lC_Cmm.ExecuteNonQuery()
    ms_Switches = ls_Switches
  End Sub

  ''' <summary>
  ''' Marks the payment void and stores it; the row and its lines stay.
  ''' </summary>
  Public Sub Void()
    me_Status = Support.cEnum.Status.Void
    Me.Save()
  End Sub

  ''' <summary>
  ''' Removes the payment and its lines from the company.
  ''' </summary>
  Public Sub Delete()
    Dim lC_Cmm As New OleDb.OleDbCommand

    lC_Cmm.Connection = go_Company.Connection
    lC_Cmm.CommandText = "DELETE FROM aPmtLine WHERE IdPmt = ?"
    lC_Cmm.Parameters.AddWithValue("@IdPmt", mi_Id)
    lC_Cmm.ExecuteNonQuery()
    lC_Cmm.CommandText = "DELETE FROM aPmt WHERE Id = ?"
    lC_Cmm.ExecuteNonQuery()
  End Sub

  ''' <summary>
  ''' The list query of the payment selection and its report. ai_Include is a deposit type Id, or
  ''' -1 for all, -2 for tax deposits, -3 for deduction payments; ai_Period 0 = all, 1-4 = the
  ''' quarters, 5-16 = the months; ai_SortBy 0 = type, 1 = quarter, 2 = month, 3 = date,
  ''' 4 = check number, 5 = amount; ai_SortOrder 0 = ascending, 1 = descending.
  ''' </summary>
  Public Shared Function GenerateSQL(ByVal ai_Include As Integer, ByVal ai_Period As Integer, _
                                     ByVal ai_SortBy As Integer, ByVal ai_SortOrder As Integer) As String
    Dim ls_SQL As String

    ls_SQL = "SELECT aPmt.Id, aCoDpo.Title, aPmt.QuarterApply, aPmt.MonthApply, aPmt.DateOfPayment, aPmt.CheckNumber," _
      & " aPmt.EFTPSIsActive, aPmt.EFTPSNumber, aPmt.PaymentAmount" _
      & " FROM aPmt INNER JOIN aCoDpo ON aPmt.IdCoDpo = aCoDpo.Id" _
      & " WHERE aPmt.Status <> " & CStr(CInt(Support.cEnum.Status.Void))

    Select Case ai_Include
      Case -1
      Case -2
        ls_SQL &= " AND aCoDpo.TaxDed = " & CStr(CInt(Support.cEnum.TaxDed.Tax))
      Case -3
        ls_SQL &= " AND aCoDpo.TaxDed = " & CStr(CInt(Support.cEnum.TaxDed.Deduction))
      Case Else
        ls_SQL &= " AND aPmt.IdCoDpo = " & CStr(ai_Include)
    End Select

    Select Case ai_Period
      Case 1 To 4
        ls_SQL &= " AND aPmt.QuarterApply = " & CStr(ai_Period - 1)
      Case 5 To 16
        ls_SQL &= " AND aPmt.MonthApply = " & CStr(ai_Period - 4)
    End Select

    Select Case ai_SortBy
      Case 0 : ls_SQL &= " ORDER BY aCoDpo.Title"
      Case 1 : ls_SQL &= " ORDER BY aPmt.QuarterApply"
      Case 2 : ls_SQL &= " ORDER BY aPmt.MonthApply"
      Case 4 : ls_SQL &= " ORDER BY aPmt.CheckNumber"
      Case 5 : ls_SQL &= " ORDER BY aPmt.PaymentAmount"
      Case Else : ls_SQL &= " ORDER BY aPmt.DateOfPayment"
    End Select
    If ai_SortOrder = 1 Then ls_SQL &= " DESC"

    Return ls_SQL
  End Function

  Public Property Id() As Integer
    Get
      Id = mi_Id
    End Get
    Set(ByVal Value As Integer)
      mi_Id = Value
    End Set
  End Property

  Public Property IdCoDpo() As Integer
    Get
      IdCoDpo = mi_IdCoDpo
    End Get
    Set(ByVal Value As Integer)
      mi_IdCoDpo = Value
    End Set
  End Property

  Public Property IdCkAct() As Integer
    Get
      IdCkAct = mi_IdCkAct
    End Get
    Set(ByVal Value As Integer)
      mi_IdCkAct = Value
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

  Public Property MonthApply() As Integer
    Get
      MonthApply = mi_MonthApply
    End Get
    Set(ByVal Value As Integer)
      mi_MonthApply = Value
    End Set
  End Property

  Public Property QuarterApply() As Integer
    Get
      QuarterApply = mi_QuarterApply
    End Get
    Set(ByVal Value As Integer)
      mi_QuarterApply = Value
    End Set
  End Property

  Public Property DateOfPayment() As Date
    Get
      DateOfPayment = md_DateOfPayment
    End Get
    Set(ByVal Value As Date)
      md_DateOfPayment = Value
    End Set
  End Property

  Public Property CheckNumber() As Integer
    Get
      CheckNumber = mi_CheckNumber
    End Get
    Set(ByVal Value As Integer)
      mi_CheckNumber = Value
    End Set
  End Property

  Public Property ApplyAmount() As Decimal
    Get
      ApplyAmount = mc_ApplyAmount
    End Get
    Set(ByVal Value As Decimal)
      mc_ApplyAmount = Value
    End Set
  End Property

  Public Property PaymentAmount() As Decimal
    Get
      PaymentAmount = mc_PaymentAmount
    End Get
    Set(ByVal Value As Decimal)
      mc_PaymentAmount = Value
    End Set
  End Property

  Public Property Cleared() As Boolean
    Get
      Cleared = mb_Cleared
    End Get
    Set(ByVal Value As Boolean)
      mb_Cleared = Value
    End Set
  End Property

  Public Property DDIsActive() As Boolean
    Get
      DDIsActive = mb_DDIsActive
    End Get
    Set(ByVal Value As Boolean)
      mb_DDIsActive = Value
    End Set
  End Property

  Public Property DDAccount() As String
    Get
      DDAccount = ms_DDAccount
    End Get
    Set(ByVal Value As String)
      ms_DDAccount = Value
    End Set
  End Property

  Public Property DDAmount() As Decimal
    Get
      DDAmount = mc_DDAmount
    End Get
    Set(ByVal Value As Decimal)
      mc_DDAmount = Value
    End Set
  End Property

  Public Property DDCleared() As Boolean
    Get
      DDCleared = mb_DDCleared
    End Get
    Set(ByVal Value As Boolean)
      mb_DDCleared = Value
    End Set
  End Property

  Public Property DDIsProcessed() As Boolean
    Get
      DDIsProcessed = mb_DDIsProcessed
    End Get
    Set(ByVal Value As Boolean)
      mb_DDIsProcessed = Value
    End Set
  End Property

  Public Property EFTPSIsActive() As Boolean
    Get
      EFTPSIsActive = mb_EFTPSIsActive
    End Get
    Set(ByVal Value As Boolean)
      mb_EFTPSIsActive = Value
    End Set
  End Property

  Public Property EFTPSNumber() As String
    Get
      EFTPSNumber = ms_EFTPSNumber
    End Get
    Set(ByVal Value As String)
      ms_EFTPSNumber = Value
    End Set
  End Property

  Public Property EFTPSAmount() As Decimal
    Get
      EFTPSAmount = mc_EFTPSAmount
    End Get
    Set(ByVal Value As Decimal)
      mc_EFTPSAmount = Value
    End Set
  End Property

  Public Property EFTPSCleared() As Boolean
    Get
      EFTPSCleared = mb_EFTPSCleared
    End Get
    Set(ByVal Value As Boolean)
      mb_EFTPSCleared = Value
    End Set
  End Property

  Public Property Switches() As String
    Get
      Switches = ms_Switches
    End Get
    Set(ByVal Value As String)
      ms_Switches = Value
    End Set
  End Property

  Public ReadOnly Property LineAL() As ArrayList
    Get
      LineAL = mo_LineAL
    End Get
  End Property

  Public ReadOnly Property Title() As String
    Get
      Title = ms_Title
    End Get
  End Property

  ''' <summary>
  ''' The deposit type's anchor (a cEnum.DpoAnchor value).
  ''' </summary>
  Public ReadOnly Property Anchor() As Integer
    Get
      Anchor = mi_Anchor
    End Get
  End Property

  Public ReadOnly Property TaxDed() As Support.cEnum.TaxDed
    Get
      TaxDed = me_TaxDed
    End Get
  End Property

  Public ReadOnly Property ProgramMode() As Support.cEnum.ProgramMode
    Get
      ProgramMode = me_ProgramMode
    End Get
  End Property

End Class
