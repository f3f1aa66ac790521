' Represents one tax or deduction line on a payroll. The computed values (pot, rate, basis,
' amount, cutoff, exemptions, switches) are stored in aPaTax, and the descriptive settings come
' from the aCoTax record the line points to. Constructors build an unsaved line from a tax
' schedule entry in aRcTax or from an aCoTax record, or reload a saved aPaTax row by id. Save then
' inserts or updates aPaTax and captures the new id. The rounding choice travels in bit 1 of the
' Switches string: the schedule constructor sets it, Save stores it, and the id constructor reads
' it back into Round.
Imports RenbeTix.Support

Public Class clsPaTax

#Region " Class Variables "

  Private mb_CalcFlag As Boolean                                    'A flag used to indicate calculated taxes on the PayForm
  Private mi_Index As Integer
  Private mi_Id As Integer                                          'The id of the taxes record
  Private mi_IdPa As Integer                                          'The id of the payroll
  Private mi_IdCoTax As Integer                                     'The id of the tax
  Private mi_Calculation As Integer                                 'A copy of the calculation method (for convenience)
  Private mc_Pot As Decimal                                         'The amount subject to being taxed
  Private mc_Rate As Decimal                                        'The tax rate
  Private mc_Basis As Decimal                                       'The basis on which the tax is calculated
  Private mc_Amount As Decimal                                      'The amount to be withheld
  Private mi_MaritalStatus As Integer
  Private mi_ExemptionsA As Integer
  Private mi_ExemptionsB As Integer
  ''' <summary>
  ''' Bit flags are kept as a string and handled through cGen.BitSet, BitReset and BitCheck; bit 1
  ''' carries the rounding flag and is the only bit this class touches.
  ''' </summary>
  Private ms_Switches As String
  ''' <summary>
  ''' Built from a schedule, Cutoff comes from the schedule entry or the aCoTax default; copied from
  ''' aCoTax, it is the aCoTax value; reloaded, it is the saved aPaTax value.
  ''' </summary>
  Private mc_Cutoff As Decimal
  ''' <summary>
  ''' Round is persisted only through Switches bit 1, and this property's setter does not touch
  ''' Switches, so Save writes whatever bit Switches already holds.
  ''' </summary>
  Private mb_Round As Boolean
  Private ms_Title As String
  Private ms_Abbreviation As String
  Private me_Anchor As cEnum.TaxAnchor
  Private mi_ListPosition As Integer
  Private mi_IdHook As Integer
  Private me_TaxDed As cEnum.TaxDed
  Private ms_TaxState As String
  Private me_ReportCode As cEnum.ReportCode
  Private me_Box As cEnum.Form1099Box

#End Region

#Region " Public Properties "

  ''' <summary>
  ''' CalcFlag exists only in memory: Save does not write it and the loading constructors set it to
  ''' False.
  ''' </summary>
  Public Property CalcFlag() As Boolean
    Get
      Return Me.mb_CalcFlag
    End Get
    Set(ByVal Value As Boolean)
      mb_CalcFlag = Value
    End Set
  End Property

  Public Property Id() As Integer
    Get
      Return Me.mi_Id
    End Get
    Set(ByVal Value As Integer)
      mi_Id = Value
    End Set
  End Property

  Public Property IdPa() As Integer
    Get
      Return Me.mi_IdPa
    End Get
    Set(ByVal Value As Integer)
      mi_IdPa = Value
    End Set
  End Property

  Public Property IdCoTax() As Integer
    Get
      Return Me.mi_IdCoTax
    End Get
    Set(ByVal Value As Integer)
      mi_IdCoTax = Value
    End Set
  End Property

  Public Property Calculation() As Integer
    Get
      Return Me.mi_Calculation
    End Get
    Set(ByVal Value As Integer)
      mi_Calculation = Value
    End Set
  End Property

  Public Property Pot() As Decimal
    Get
      Return Me.mc_Pot
    End Get
    Set(ByVal Value As Decimal)
      mc_Pot = Value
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

  Public Property Basis() As Decimal
    Get
      Return Me.mc_Basis
    End Get
    Set(ByVal Value As Decimal)
      mc_Basis = Value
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

  Public Property MaritalStatus() As Integer
    Get
      Return Me.mi_MaritalStatus
    End Get
    Set(ByVal Value As Integer)
      mi_MaritalStatus = Value
    End Set
  End Property

  Public Property ExemptionsA() As Integer
    Get
      Return Me.mi_ExemptionsA
    End Get
    Set(ByVal Value As Integer)
      mi_ExemptionsA = Value
    End Set
  End Property

  Public Property ExemptionsB() As Integer
    Get
      Return Me.mi_ExemptionsB
    End Get
    Set(ByVal Value As Integer)
      mi_ExemptionsB = Value
    End Set
  End Property

  Public Property Switches() As String
    Get
      Return Me.ms_Switches
    End Get
    Set(ByVal Value As String)
      ms_Switches = Value
    End Set
  End Property

  Public Property Cutoff() As Decimal
    Get
      Return Me.mc_Cutoff
    End Get
    Set(ByVal Value As Decimal)
      mc_Cutoff = Value
    End Set
  End Property

  Public Property Round() As Boolean
    Get
      Return Me.mb_Round
    End Get
    Set(ByVal Value As Boolean)
      mb_Round = Value
    End Set
  End Property

  Public ReadOnly Property Title() As String
    Get
      Return Me.ms_Title
    End Get
  End Property

  Public ReadOnly Property Abbreviation() As String
    Get
      Return Me.ms_Abbreviation
    End Get
  End Property

  Public ReadOnly Property TaxState() As String
    Get
      Return Me.ms_TaxState
    End Get
  End Property


  Public ReadOnly Property Anchor() As cEnum.TaxAnchor
    Get
      Return Me.me_Anchor
    End Get
  End Property

  Public ReadOnly Property ListPosition() As Integer
    Get
      Return Me.mi_ListPosition
    End Get
  End Property

  Public ReadOnly Property IdHook() As Integer
    Get
      Return Me.mi_IdHook
    End Get
  End Property

  Public ReadOnly Property TaxDed() As cEnum.TaxDed
    Get
      Return Me.me_TaxDed
    End Get
  End Property

  Public ReadOnly Property ReportCode() As cEnum.ReportCode
    Get
      Return Me.me_ReportCode
    End Get
  End Property

  Public ReadOnly Property Box() As cEnum.Form1099Box
    Get
      Return Me.me_Box
    End Get
  End Property

  ''' <summary>
  ''' Index, like CalcFlag, is not read by any constructor and is not written by Save.
  ''' </summary>
  Public Property Index() As Integer
    Get
      Return Me.mi_Index
    End Get
    Set(ByVal Value As Integer)
      mi_Index = Value
    End Set
  End Property


#End Region

#Region " Methods "

  Public Sub New(ByVal ai_IdRcTax As Integer, ByVal ai_Quarter As Integer)
    mb_CalcFlag = False

    'Constructor for a default tax from a tax schedule

    'This constructor takes a single entry from the tax schedule (aRcTax).

    Dim lo_Cmd As New OleDb.OleDbCommand
    ' The query starts at aCoTax and joins the schedule, but the WHERE on aRcTax.Id keeps only the
    ' one schedule row and the tax it points to.
    lo_Cmd.Connection = go_Company.Connection

    'Retrieve the aRcTax record and the aCoTax record to which it points

    lo_Cmd.CommandText = "SELECT Title, Abbreviation, Anchor, ListPosition, IdHook, Box, IsPaired, TaxDed, ReportCode, TaxState, " & _
                         "aCoTax.Cutoff as CoCutoff, " & _
                         "aRcTax.IdRc, aRcTax.IdCoTax, aRcTax.Calculation, aRcTax.Rate, aRcTax.Basis, aRcTax.UseCutoff, aRcTax.Cutoff, aRcTax.MaritalStatus, " & _
                         "aRcTax.ExemptionsA, aRcTax.ExemptionsB " & _
                         "FROM aCoTax LEFT JOIN aRcTax ON aCoTax.Id = aRcTax.IdCoTax " & _
                         "WHERE (aRcTax.Id = " & ai_IdRcTax & ")"

    Dim lo_Dr As OleDb.OleDbDataReader = lo_Cmd.ExecuteReader
    ' If ai_IdRcTax matches no schedule entry, the first field read below throws.
    lo_Dr.Read()

    'Grab the schedule id
    Dim li_IdRc As Integer = lo_Dr("IdRc")

    'Assign the default values based on what was in the schedule entry

    mi_Id = 0
    ' The line is not yet tied to a payroll; with Id and IdPa both 0, Save would insert a row with
    ' IdPa 0 unless the caller sets IdPa first.
    mi_IdPa = 0
    mi_IdCoTax = lo_Dr("IdCoTax")
    mi_Calculation = lo_Dr("Calculation")

    mc_Pot = 0
    ' For Amount and InverseAmount the schedule's Basis doubles as a fixed amount, e.g. a Basis of
    ' 25.00 gives Amount 25.00 with Rate left at 0; percent calculations take Rate and start
    ' Amount at 0; any other calculation starts with Amount and Rate both 0.
    Select Case mi_Calculation
      Case cEnum.TaxCalculation.Amount, cEnum.TaxCalculation.InverseAmount
        mc_Amount = lo_Dr("Basis")
      Case cEnum.TaxCalculation.Percent, cEnum.TaxCalculation.InversePercent
        mc_Rate = lo_Dr("Rate")
        mc_Amount = 0
      Case Else
        mc_Amount = 0
    End Select

    ' Basis is stored for every calculation kind, including the amount kinds where it also became
    ' Amount.
    mc_Basis = lo_Dr("Basis")
    mi_MaritalStatus = lo_Dr("MaritalStatus")
    mi_ExemptionsA = lo_Dr("ExemptionsA")
    mi_ExemptionsB = lo_Dr("ExemptionsB")
    ' Switches starts as "0", and its rounding bit is set or reset once Round is known below.
    ms_Switches = "0"

    ms_Title = CStr(lo_Dr("Title"))
    ms_Abbreviation = CStr(lo_Dr("Abbreviation"))
    me_Anchor = lo_Dr("Anchor")
    mi_ListPosition = lo_Dr("ListPosition")
    mi_IdHook = lo_Dr("IdHook")
    me_TaxDed = lo_Dr("TaxDed")
    ms_TaxState = CStr(lo_Dr("TaxState"))
    me_ReportCode = lo_Dr("ReportCode")
    me_Box = lo_Dr("Box")

    'Get the default cutoff, using the value from aRcTax if UseCutoff is set; otherwise use the co default
    If lo_Dr("UseCutoff") Then
      mc_Cutoff = lo_Dr("Cutoff")
    Else
      mc_Cutoff = lo_Dr("CoCutoff")
    End If

    ' The reader is closed here, before the state rounding lookup issues another command on the
    ' same shared connection.
    lo_Dr.Close()

    'Get the rounding flag: federal taxes read the company setting, state taxes read the state table
    Select Case mi_Calculation
      Case cEnum.TaxCalculation.Premium
        mb_Round = CBool(go_Company.GetSetting("Federal", "Round", "0"))
      Case cEnum.TaxCalculation.State
        Dim ls_Sql As String
        ' OleDb matches "?" placeholders by position, not by name, so the one parameter added
        ' below fills it; TaxState must equal an aCoState abbreviation.
        ls_Sql = "SELECT Round FROM aCoState WHERE Abbreviation = ?"
        lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
        lo_Cmd.Parameters.Add("@Abbreviation", ms_TaxState)
        mb_Round = lo_Cmd.ExecuteScalar
      Case Else
        mb_Round = False
    End Select
    ' Writing Round into bit 1 of Switches lets the id constructor restore it with BitCheck after
    ' a Save.
    If mb_Round Then
      ms_Switches = cGen.BitSet(ms_Switches, 1)
    Else
      ms_Switches = cGen.BitReset(ms_Switches, 1)
    End If

  End Sub


  Public Sub New(ByVal ai_Id As Integer)
    mb_CalcFlag = False
    'Constructor to retrieve a tax given ai_id
    Dim lo_Cmd As New OleDb.OleDbCommand
    lo_Cmd.Connection = go_Company.Connection
    lo_Cmd.CommandText = "SELECT Title, Abbreviation, Anchor, ListPosition, Box, IdHook, TaxDed, ReportCode, TaxState, " & _
                         "aPaTax.Id, aPaTax.IdPa, aPaTax.IdCoTax, aPaTax.Calculation, aPaTax.Pot, aPaTax.Rate, aPaTax.Amount, aPaTax.Basis, aPaTax.Cutoff, aPaTax.MaritalStatus, " & _
                         "aPaTax.ExemptionsA, aPaTax.ExemptionsB, aPaTax.Switches " & _
                         "FROM aCoTax LEFT JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax " & _
                         "WHERE aPaTax.Id = " & ai_Id & " ORDER BY ListPosition"
    Dim lo_Dr As OleDb.OleDbDataReader = lo_Cmd.ExecuteReader

    ' Every computed value and the cutoff come from the saved aPaTax row, so later changes to
    ' schedule or company cutoffs do not alter a stored line; only the descriptive fields are read
    ' from aCoTax.
    lo_Dr.Read()
    mi_Id = lo_Dr("Id")
    mi_IdPa = lo_Dr("IdPa")
    mi_IdCoTax = lo_Dr("IdCoTax")
    mi_Calculation = lo_Dr("Calculation")
    mc_Pot = lo_Dr("Pot")
    mc_Rate = lo_Dr("Rate")
    mc_Basis = lo_Dr("Basis")
    mc_Amount = lo_Dr("Amount")
    mi_MaritalStatus = lo_Dr("MaritalStatus")
    mi_ExemptionsA = lo_Dr("ExemptionsA")
    mi_ExemptionsB = lo_Dr("ExemptionsB")
    ms_Switches = lo_Dr("Switches")
    me_TaxDed = lo_Dr("TaxDed")
    ms_TaxState = CStr(lo_Dr("TaxState"))
    me_ReportCode = lo_Dr("ReportCode")
    me_Box = lo_Dr("Box")
    mc_Cutoff = lo_Dr("Cutoff")
    ms_Title = CStr(lo_Dr("Title"))
    ms_Abbreviation = CStr(lo_Dr("Abbreviation"))
    me_Anchor = lo_Dr("Anchor")
    mi_ListPosition = lo_Dr("ListPosition")
    mi_IdHook = lo_Dr("IdHook")

    lo_Dr.Close()

    ' Round has no column of its own and is rebuilt from bit 1 of the saved Switches.
    mb_Round = cGen.BitCheck(ms_Switches, 1)

  End Sub

  Public Sub New(ByVal ai_IdCoDed As Integer, ByVal ai_IdPy As Integer, ByVal ai_Quarter As Integer)

  End Sub

  Public Sub New(ByVal ai_IdCoTax As Integer, ByVal ai_OldIdPa As Integer, ByVal ab_Dummmy As Boolean)
    'Constructor for a default tax copied from a CoTax record

    Dim lo_Cmd As New OleDb.OleDbCommand
    ' Builds an unsaved line straight from aCoTax with no schedule entry: IdPa comes from
    ' ai_OldIdPa, rate and cutoff are the company defaults, and the computed values and exemptions
    ' start at zero.
    lo_Cmd.Connection = go_Company.Connection
    lo_Cmd.CommandText = "SELECT * FROM aCoTax WHERE Id = " & ai_IdCoTax
    Dim lo_Dr As OleDb.OleDbDataReader = lo_Cmd.ExecuteReader

    lo_Dr.Read()
    mi_Id = 0
    mi_IdPa = ai_OldIdPa
    mi_IdCoTax = ai_IdCoTax
    mi_Calculation = lo_Dr("Calculation")
    mc_Rate = lo_Dr("Rate")
    me_TaxDed = lo_Dr("TaxDed")
    ms_TaxState = CStr(lo_Dr("TaxState"))
    me_ReportCode = lo_Dr("ReportCode")
    me_Box = lo_Dr("Box")
    mc_Cutoff = lo_Dr("Cutoff")
    ms_Title = CStr(lo_Dr("Title"))
    ms_Abbreviation = CStr(lo_Dr("Abbreviation"))
    me_Anchor = lo_Dr("Anchor")
    mi_ListPosition = lo_Dr("ListPosition")
    mi_IdHook = lo_Dr("IdHook")
    mc_Pot = 0
    mc_Basis = 0
    mc_Amount = 0
    mi_MaritalStatus = 0
    mi_ExemptionsA = 0
    mi_ExemptionsB = 0
    ' Round is not assigned here, so it keeps its default False alongside the initial Switches.
    ms_Switches = "0"

    lo_Dr.Close()

  End Sub

  Public Sub Save()

    'This routine writes this tax to aPaTax

    Dim lo_DA As New OleDb.OleDbDataAdapter
    Dim lo_Cmb As New OleDb.OleDbCommandBuilder
    Dim lo_Cmd As OleDb.OleDbCommand

    Try
      'Get a row to update
      lo_Cmd = New OleDb.OleDbCommand("SELECT TOP 1 * FROM aPaTax WHERE Id =" & Me.mi_Id, go_Company.Connection)
      ' With Id 0 the select supplies the column layout for the command builder's INSERT;
      ' otherwise it returns the row to update.
      lo_DA.SelectCommand = lo_Cmd
      lo_Cmb = New OleDb.OleDbCommandBuilder(lo_DA)
      Dim lo_Dt As New DataTable
      lo_DA.Fill(lo_Dt)

      Dim lo_Dr As DataRow
      'Create a row if necessary
      If Me.mi_Id = 0 Then
        lo_Dr = lo_Dt.NewRow
      Else
        ' A nonzero Id whose row no longer exists leaves the table empty, so Rows(0) throws.
        lo_Dr = lo_Dt.Rows(0)
      End If

      'Write the new values from this object into the db row
      lo_Dr("IdPa") = Me.mi_IdPa
      ' The aCoTax fields (Title, Abbreviation, Anchor, TaxDed and the rest) are not written here,
      ' and Round reaches the row only through Switches.
      lo_Dr("IdCoTax") = Me.mi_IdCoTax
      lo_Dr("Calculation") = Me.mi_Calculation
      lo_Dr("Pot") = Me.mc_Pot
      lo_Dr("Rate") = Me.mc_Rate
      lo_Dr("Basis") = Me.mc_Basis
      lo_Dr("Amount") = Me.mc_Amount
      lo_Dr("MaritalStatus") = Me.mi_MaritalStatus
      lo_Dr("ExemptionsA") = Me.mi_ExemptionsA
      lo_Dr("ExemptionsB") = Me.mi_ExemptionsB
      lo_Dr("Switches") = Me.ms_Switches
      lo_Dr("Cutoff") = Me.mc_Cutoff

      ' The new row must be added before Update so that the adapter inserts it.
      If Me.mi_Id = 0 Then lo_Dt.Rows.Add(lo_Dr)

      lo_DA.Update(lo_Dt)

      'Find the new id
      If Me.mi_Id = 0 Then
        ' The identity is read on the same connection straight after the insert and stored in
        ' mi_Id, so a second Save updates the row instead of inserting another.
        lo_Cmd = New OleDb.OleDbCommand("SELECT @@IDENTITY AS IdNew FROM aPatax", go_Company.Connection)
        Me.mi_Id = lo_Cmd.ExecuteScalar
      End If


    Catch lo_Ex As Exception
      Throw

    End Try

  End Sub

#End Region

End Class
