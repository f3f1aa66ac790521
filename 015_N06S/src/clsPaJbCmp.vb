' Holds one compensation entry attached to a payroll job. Its job-specific numbers (calculation
' kind, hours, rate, amount) live in aPaJbCmp, and its descriptive fields (title, abbreviation,
' 1099 box, report code, list position) come from the matching aCoCmp record. An object is built
' empty, loaded by its aPaJbCmp id, or copied from another instance, and Save writes it back. The
' descriptive fields are read-only and only the loading and copy constructors set them, so a
' default object keeps them empty. Save inserts when Id is 0 and then stores the generated id, so
' a second Save on the same object updates the row instead of inserting another.
Imports RenbeTix.Support

Public Class clsPaJbCmp

#Region " Class Variables "

  Private mi_Id As Integer                                          'The id of this table
  Private mi_IdPaJb As Integer                                      'The id of the job
  Private mi_IdCoCmp As Integer                                     'The id of the compensation
  Private me_Calculation As cEnum.CmpCalculation
  Private mc_Hours As Decimal
  Private mc_Rate As Decimal
  Private mc_Amount As Decimal
  Private ms_Title As String
  Private ms_Abbreviation As String
  Private me_Box As cEnum.Form1099Box
  ''' <summary>
  ''' Index is not stored in the database: no query reads it, Save does not write it, and only the
  ''' copy constructor carries it over.
  ''' </summary>
  Private mi_Index As Integer
  Private me_ReportCode As cEnum.ReportCode
  Private mi_ListPosition As Integer

#End Region

#Region " Public Properties "

  Public Property Id() As Integer
    Get
      Return Me.mi_Id
    End Get
    Set(ByVal Value As Integer)
      mi_Id = Value
    End Set
  End Property

  Public Property IdPaJb() As Integer
    Get
      Return Me.mi_IdPaJb
    End Get
    Set(ByVal Value As Integer)
      mi_IdPaJb = Value
    End Set
  End Property

  Public Property IdCoCmp() As Integer
    Get
      Return Me.mi_IdCoCmp
    End Get
    Set(ByVal Value As Integer)
      mi_IdCoCmp = Value
    End Set
  End Property

  Public Property Calculation() As cEnum.CmpCalculation
    Get
      Return Me.me_Calculation
    End Get
    Set(ByVal Value As cEnum.CmpCalculation)
      me_Calculation = Value
    End Set
  End Property

  Public Property Hours() As Decimal
    Get
      Return Me.mc_Hours
    End Get
    Set(ByVal Value As Decimal)
      mc_Hours = Value
    End Set
  End Property

  Public Property Rate() As Decimal
    Get
      Return Me.mc_Rate
    End Get
    Set(ByVal Value As Decimal)
      mc_Rate = Value
    End Set
  End Property

  Public Property Amount() As Decimal
    Get
      Return Me.mc_Amount
    End Get
    Set(ByVal Value As Decimal)
      mc_Amount = Value
    End Set
  End Property

  Public Property Title() As String
    Get
      Return Me.ms_Title
    End Get
    Set(ByVal Value As String)
      ms_Title = Value
    End Set
  End Property

  Public ReadOnly Property Box() As cEnum.Form1099Box
    Get
      Return Me.me_Box
    End Get
  End Property

  Public Property Index() As Integer
    Get
      Return Me.mi_Index
    End Get
    Set(ByVal Value As Integer)
      mi_Index = Value
    End Set
  End Property

  Public ReadOnly Property Abbreviation() As String
    Get
      Return Me.ms_Abbreviation
    End Get
  End Property

  Public ReadOnly Property ReportCode() As cEnum.ReportCode
    Get
      Return Me.me_ReportCode
    End Get
  End Property

  Public ReadOnly Property ListPosition() As Integer
    Get
      Return Me.mi_ListPosition
    End Get
  End Property

  Public ReadOnly Property NonMonetary() As Boolean
    Get
      ' ReportCode is treated as a set of flags, so this is True whenever the NonMonetary bit is
      ' present, even when other report bits are combined with it.
      Return ((Me.me_ReportCode And cEnum.ReportCode.NonMonetary) > 0)
    End Get
  End Property

#End Region

#Region " Public Methods "

  Public Sub New()
    'Constructor for a default cmp
    mi_Id = 0
    mi_IdPaJb = 0
    mi_IdCoCmp = 0
    ' A new entry defaults to the Amount calculation; Title, Abbreviation, Box, ReportCode and
    ' ListPosition keep their type defaults because no aCoCmp row is read.
    me_Calculation = cEnum.CmpCalculation.Amount
    mc_Hours = 0
    mc_Rate = 0
    mc_Amount = 0
  End Sub

  Public Sub New(ByVal ai_Id As Integer, ByVal ab_GetAbbreviations As Boolean)
    'Constructor to retrieve a cmp given ai_Id
    Dim lo_Cmd As New OleDb.OleDbCommand

    ' aPaJbCmp.Id selects a single entry, and the inner join attaches the descriptive columns of
    ' its aCoCmp record to that one row.
    lo_Cmd.Connection = go_Company.Connection
    lo_Cmd.CommandText = "SELECT aCoCmp.Title, aCoCmp.Abbreviation, aCoCmp.Box, aCoCmp.ReportCode, aCoCmp.ListPosition, aPaJbCmp.Id, aPaJbCmp.IdPaJb, aPaJbCmp.IdCoCmp, aPaJbCmp.Calculation, aPaJbCmp.Rate, aPaJbCmp.Hours, aPaJbCmp.Amount " & _
                         "FROM aCoCmp INNER JOIN aPaJbCmp ON aCoCmp.Id = aPaJbCmp.IdCoCmp " & _
                         "WHERE aPaJbCmp.Id = " & ai_Id
    Dim lo_Read As OleDb.OleDbDataReader = lo_Cmd.ExecuteReader

    Try
    ' If no row matches ai_Id, reading the first field throws, and the Finally block still closes
    ' the reader before the exception leaves the constructor.
    lo_Read.Read()
    mi_Id = lo_Read("Id")
    mi_IdPaJb = lo_Read("IdPaJb")
    mi_IdCoCmp = lo_Read("IdCoCmp")
    me_Calculation = lo_Read("Calculation")
    mc_Hours = lo_Read("Hours")
    mc_Rate = lo_Read("Rate")
    mc_Amount = lo_Read("Amount")
    ' With ab_GetAbbreviations set, Title holds the short abbreviation instead of the full title;
    ' Abbreviation itself is filled either way.
    If ab_GetAbbreviations Then
      Me.ms_Title = CStr(lo_Read("Abbreviation"))
    Else
      Me.ms_Title = CStr(lo_Read("Title"))
    End If
    Me.ms_Abbreviation = CStr(lo_Read("Abbreviation"))
    Me.me_Box = lo_Read("Box")
    Me.me_ReportCode = lo_Read("ReportCode")
    Me.mi_ListPosition = lo_Read("ListPosition")

    Finally
    lo_Read.Close()
    End Try
  End Sub

  Public Sub New(ByVal ao_PaJbCmp As clsPaJbCmp)
    'Copy constructor
    mi_Id = ao_PaJbCmp.Id
    mi_IdPaJb = ao_PaJbCmp.IdPaJb
    mi_IdCoCmp = ao_PaJbCmp.IdCoCmp
    me_Calculation = ao_PaJbCmp.Calculation
    mc_Hours = ao_PaJbCmp.Hours
    mc_Rate = ao_PaJbCmp.Rate
    mc_Amount = ao_PaJbCmp.Amount
    mi_Index = ao_PaJbCmp.Index
    ms_Abbreviation = ao_PaJbCmp.Abbreviation
    ms_Title = ao_PaJbCmp.Title
    me_Box = ao_PaJbCmp.Box
    me_ReportCode = ao_PaJbCmp.ReportCode
    mi_ListPosition = ao_PaJbCmp.ListPosition
  End Sub

  Public Sub Save()
    Dim lo_DA As New OleDb.OleDbDataAdapter
    Dim lo_Cmd As OleDb.OleDbCommand
    Dim lo_Cb As New OleDb.OleDbCommandBuilder

    Try

      ' For a new entry (Id 0) this query supplies the column layout the command builder needs to
      ' generate the INSERT; for an existing entry it fetches the row to update.
      lo_Cmd = New OleDb.OleDbCommand("SELECT TOP 1 * FROM aPaJbCmp WHERE Id =" & Me.mi_Id, go_Company.Connection)
      lo_DA.SelectCommand = lo_Cmd
      lo_Cb = New OleDb.OleDbCommandBuilder(lo_DA)
      Dim lo_Dt As New DataTable
      lo_DA.Fill(lo_Dt)

      Dim lo_Dr As DataRow

      ' A nonzero Id whose row no longer exists leaves the table empty, so Rows(0) throws.
      If Me.mi_Id = 0 Then
        lo_Dr = lo_Dt.NewRow
      Else
        lo_Dr = lo_Dt.Rows(0)
      End If

      ' Only the job-specific columns are written; the descriptive values from aCoCmp and Index
      ' are not saved.
      lo_Dr("IdPaJb") = Me.mi_IdPaJb
      lo_Dr("IdCoCmp") = Me.mi_IdCoCmp
      lo_Dr("Calculation") = Me.me_Calculation
      lo_Dr("Hours") = Me.mc_Hours
      lo_Dr("Rate") = Me.mc_Rate
      lo_Dr("Amount") = Me.mc_Amount

      ' The new row must be added to the table before Update, otherwise the adapter has nothing to
      ' insert.
      If Me.mi_Id = 0 Then lo_Dt.Rows.Add(lo_Dr)

      lo_DA.Update(lo_Dt)

      'Find the new id
      If Me.mi_Id = 0 Then
        ' @@IDENTITY is read on the same connection straight after the insert to get the key just
        ' created, and storing it in mi_Id sends later saves down the update path.
        lo_Cmd = New OleDb.OleDbCommand("SELECT @@IDENTITY AS IdNew FROM aPaJbCmp", go_Company.Connection)
        Me.mi_Id = lo_Cmd.ExecuteScalar
      End If


    Catch lo_Ex As Exception
      Throw

    End Try

  End Sub

#End Region

End Class
