''' <summary>
''' Represents one income line of a pay record, combining a stored aPyInc row with display and
''' reporting settings from its aCoInc income setup. Three constructors fill it from different
''' sources: an aEmInc employee income being rolled over, an existing aPyInc row, or a bare aCoInc
''' setup for a given pay record. The first and third derive Amount, and sometimes Hours, from the
''' calculation type. Save writes only the nine editable columns back to aPyInc, inserting when Id
''' is 0 and then storing the new key. Every query runs on the shared go_Company.Connection, which
''' must be open.
''' </summary>
Friend Class clsPyInc

    ''' <summary>
    ''' Zero means the line has no aPyInc row yet; Save tests it to choose between insert and
    ''' update.
    ''' </summary>
    Private mi_Id As Integer
    Private mi_IdPy As Integer
    Private mi_IdCoInc As Integer
    Private me_Calculation As Support.cEnum.IncCalculation
    Private mb_NonMonetary As Boolean
    Private mc_Hours As Decimal
    Private mc_Rate As Decimal
    Private mc_Basis As Decimal
    Private mc_Amount As Decimal
    Private ms_Flags As String
    Private ms_Title As String
    Private ms_Abbreviation As String
    Private me_Anchor As Support.cEnum.IncAnchor
    Private mi_IdCoLv As Integer
    Private mi_ListPosition As Integer
    Private me_ReportCode As Support.cEnum.ReportCode
    ''' <summary>
    ''' Neither read from nor written to the database; only the first constructor sets it
    ''' explicitly, and the others leave the default 0.
    ''' </summary>
    Private mi_Index As Integer


    ''' <summary>
    ''' Builds an unsaved line from one aEmInc row: Id and IdPy are both 0, so the caller has to set
    ''' IdPy before Save inserts it.
    ''' </summary>
    Public Sub New(ByVal ai_IdEmInc As Integer, ByVal ae_Frequency As RenbeTix.Support.cEnum.Frequency)

        '+++ Use this constructor to implement roll-over from aEmInc table. +++

        Dim lo_Command As New OleDb.OleDbCommand
        Dim lo_Reader As OleDb.OleDbDataReader

        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT IdCoLv, Title, Abbreviation, Anchor, ListPosition, ReportCode, " & _
                            "aEmInc.IdCoInc, aEmInc.Calculation, aEmInc.Rate, aEmInc.Basis, " & _
                            "aEmInc.Flags FROM aCoInc LEFT JOIN aEmInc ON aCoInc.Id = aEmInc.IdCoInc " & _
                            "WHERE aEmInc.Id = " & ai_IdEmInc

        lo_Reader = lo_Command.ExecuteReader

        Try
        ' The Read result is not checked, so an unknown aEmInc Id makes the first Item access
        ' throw; Finally still closes the reader.
        lo_Reader.Read()

        Me.mi_Id = 0
        Me.mi_IdPy = 0
        Me.mi_IdCoInc = CInt(lo_Reader.Item("IdCoInc"))
        Me.me_Calculation = CType(lo_Reader.Item("Calculation"), Support.cEnum.IncCalculation)

        Me.mc_Hours = 0
        Me.mc_Rate = CDec(lo_Reader.Item("Rate"))
        Me.mc_Basis = CDec(lo_Reader.Item("Basis"))

        ' Example: with a Basis of 1200 and a frequency whose numeric value is 12,
        ' kAsSetupToPayFrequency gives 100 per period. Decimal division keeps fractions, so a
        ' Basis of 1000 gives 83.3333..., and a frequency value of 0 throws DivideByZeroException.
        Select Case Me.me_Calculation
            Case RenbeTix.Support.cEnum.IncCalculation.kAsSetupToPayFrequency
                Me.mc_Amount = Me.mc_Basis / CInt(ae_Frequency)
            Case RenbeTix.Support.cEnum.IncCalculation.kAmountPerPayPeriod, _
                 RenbeTix.Support.cEnum.IncCalculation.kPercentageOfPayBasis
                Me.mc_Amount = Me.mc_Basis
            Case RenbeTix.Support.cEnum.IncCalculation.kPercentageOfAmount
                ' For percentage-of-amount incomes the rate is carried in Hours while Amount keeps
                ' the basis.
                Me.mc_Hours = Me.mc_Rate
                Me.mc_Amount = Me.mc_Basis
            Case Else
                Me.mc_Amount = 0
        End Select


        ' CStr throws on a DBNull, so Flags, Title and Abbreviation must not be null in the
        ' database.
        Me.ms_Flags = CStr(lo_Reader.Item("Flags"))
        Me.ms_Title = CStr(lo_Reader.Item("Title"))
        Me.ms_Abbreviation = CStr(lo_Reader.Item("Abbreviation"))
        Me.me_Anchor = CType(lo_Reader.Item("Anchor"), Support.cEnum.IncAnchor)
        Me.mi_IdCoLv = CInt(lo_Reader.Item("IdCoLv"))
        Me.mi_ListPosition = CInt(lo_Reader.Item("ListPosition"))
        Me.me_ReportCode = CType(lo_Reader.Item("ReportCode"), Support.cEnum.ReportCode)
        ' NonMonetary is not read from a column here; it is taken from bit 1024 of the report
        ' code, so a code of 1025 gives True and 1 gives False.
        Me.mb_NonMonetary = ((Me.me_ReportCode And 1024) <> 0)

        Me.mi_Index = 0


        Finally
            ' Closed in Finally so that a failed cast does not leave a reader open on the shared
            ' connection.
            lo_Reader.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Loads a saved line as stored: unlike the other constructors, Amount and NonMonetary come
    ''' from the aPyInc columns and nothing is recalculated.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer)

        '+++ Use this constructor to access a specific PY-Inc. +++

        Dim lo_Command As New OleDb.OleDbCommand
        Dim lo_Reader As OleDb.OleDbDataReader

        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT IdCoLv, Title, Abbreviation, Anchor, ListPosition, ReportCode, " & _
                            "aPyInc.Id, aPyInc.IdPy, aPyInc.IdCoInc, aPyInc.Calculation, " & _
                            "aPyInc.NonMonetary, aPyInc.Hours, aPyInc.Rate, aPyInc.Amount, " & _
                            "aPyInc.Basis, aPyInc.Flags FROM aCoInc " & _
                            "LEFT JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc " & _
                            "WHERE aPyInc.Id = " & ai_Id & _
                            " ORDER BY ListPosition"

        lo_Reader = lo_Command.ExecuteReader

        Try
        lo_Reader.Read()

        Me.mi_Id = CInt(lo_Reader.Item("Id"))
        Me.mi_IdPy = CInt(lo_Reader.Item("IdPy"))
        Me.mi_IdCoInc = CInt(lo_Reader.Item("IdCoInc"))
        Me.me_Calculation = CType(lo_Reader.Item("Calculation"), Support.cEnum.IncCalculation)
        Me.mb_NonMonetary = CBool(lo_Reader.Item("NonMonetary"))
        Me.mc_Hours = CDec(lo_Reader.Item("Hours"))
        Me.mc_Rate = CDec(lo_Reader.Item("Rate"))
        Me.mc_Basis = CDec(lo_Reader.Item("Basis"))
        Me.mc_Amount = CDec(lo_Reader.Item("Amount"))
        Me.ms_Flags = CStr(lo_Reader.Item("Flags"))
        Me.ms_Title = CStr(lo_Reader.Item("Title"))
        Me.ms_Abbreviation = CStr(lo_Reader.Item("Abbreviation"))
        Me.me_Anchor = CType(lo_Reader.Item("Anchor"), Support.cEnum.IncAnchor)
        Me.mi_IdCoLv = CInt(lo_Reader.Item("IdCoLv"))
        Me.mi_ListPosition = CInt(lo_Reader.Item("ListPosition"))
        Me.me_ReportCode = CType(lo_Reader.Item("ReportCode"), Support.cEnum.ReportCode)

        Finally
            lo_Reader.Close()
        End Try

    End Sub


    ''' <summary>
    ''' Starts a new line for pay record ai_IdPy from the income setup alone; Id stays 0, so Save
    ''' inserts it.
    ''' </summary>
    Public Sub New(ByVal ai_IdCoInc As Integer, _
                   ByVal ai_IdPy As Integer, _
                   ByVal ae_Frequency As Support.cEnum.Frequency)

        '+++ Constructor for a blank PY-Inc. +++

        Dim lo_CoInc As OleDb.OleDbCommand
        Dim lo_Reader As OleDb.OleDbDataReader

        lo_CoInc = New OleDb.OleDbCommand
        lo_CoInc.Connection = go_Company.Connection

        lo_CoInc.CommandText = "SELECT * FROM aCoInc " & _
                               "WHERE Id = " & CStr(ai_IdCoInc)

        lo_Reader = lo_CoInc.ExecuteReader
        Try
        lo_Reader.Read()

        Me.mi_Id = 0
        Me.mi_IdPy = ai_IdPy
        Me.mi_IdCoInc = CInt(lo_Reader.Item("Id"))
        Me.me_Calculation = CType(lo_Reader.Item("Calculation"), Support.cEnum.IncCalculation)

        Me.me_ReportCode = CType(lo_Reader.Item("ReportCode"), Support.cEnum.ReportCode)
        ' Same bit test as the roll-over constructor, written as an equality; for the single bit
        ' 1024 both forms agree.
        Me.mb_NonMonetary = ((Me.me_ReportCode And 1024) = 1024)

        Me.mc_Hours = 0
        Me.mc_Rate = CDec(lo_Reader.Item("Rate"))
        Me.mc_Basis = CDec(lo_Reader.Item("Basis"))
        Me.mc_Amount = 0
        Me.ms_Flags = CStr(lo_Reader.Item("Flags"))
        Me.ms_Title = CStr(lo_Reader.Item("Title"))
        Me.ms_Abbreviation = CStr(lo_Reader.Item("Abbreviation"))
        Me.me_Anchor = CType(lo_Reader.Item("Anchor"), RenbeTix.Support.cEnum.IncAnchor)
        Me.mi_IdCoLv = CInt(lo_Reader.Item("IdCoLv"))
        ' ListPosition is fixed at 1000 instead of being read. Index is not set, so it stays 0.
        Me.mi_ListPosition = 1000

        ' Mirrors the roll-over rules; with no Case Else, any other calculation keeps the Amount
        ' of 0 set above.
        Select Case Me.me_Calculation
            Case RenbeTix.Support.cEnum.IncCalculation.kAmountPerPayPeriod, _
                 RenbeTix.Support.cEnum.IncCalculation.kPercentageOfPayBasis
                Me.mc_Amount = Me.mc_Basis
            Case RenbeTix.Support.cEnum.IncCalculation.kPercentageOfAmount
                Me.mc_Amount = Me.mc_Basis
                Me.mc_Hours = Me.mc_Rate
            Case RenbeTix.Support.cEnum.IncCalculation.kAsSetupToPayFrequency
                Me.mc_Amount = Me.mc_Basis / CInt(ae_Frequency)
        End Select

        Finally
            lo_Reader.Close()
        End Try
        lo_CoInc = Nothing
        lo_Reader = Nothing

    End Sub

    ''' <summary>
    ''' Reads the current row by Id into a table so the command builder can derive INSERT and UPDATE
    ''' commands from the SELECT; with Id 0 the table stays empty and a new row is built.
    ''' </summary>
    Public Sub Save()

        Dim lo_Command As New OleDb.OleDbCommand
        Dim lo_Adapter As OleDb.OleDbDataAdapter
        Dim lo_Builder As OleDb.OleDbCommandBuilder
        Dim lo_DataRow As DataRow
        Dim lo_DataTable As New DataTable

        lo_Command.Connection = go_Company.Connection

        lo_Command.CommandText = "SELECT TOP 1 * FROM aPyInc " & _
                                 "WHERE Id =" & CStr(Me.mi_Id)

        lo_Adapter = New OleDb.OleDbDataAdapter
        lo_Adapter.SelectCommand = lo_Command
        lo_Builder = New OleDb.OleDbCommandBuilder(lo_Adapter)

        lo_Adapter.Fill(lo_DataTable)

        If Me.mi_Id = 0 Then
            lo_DataRow = lo_DataTable.NewRow
        Else
            ' A nonzero Id with no matching row leaves the table empty, and Rows(0) then throws.
            lo_DataRow = lo_DataTable.Rows(0)
        End If

        '+++ For each field that can be changed by the user +++
        lo_DataRow.Item("IdPy") = CInt(Me.mi_IdPy)
        lo_DataRow.Item("IdCoInc") = CInt(Me.mi_IdCoInc)
        lo_DataRow.Item("Calculation") = Me.me_Calculation
        lo_DataRow.Item("NonMonetary") = CBool(Me.mb_NonMonetary)
        lo_DataRow.Item("Hours") = CDec(Me.mc_Hours)
        lo_DataRow.Item("Rate") = CDec(Me.mc_Rate)
        lo_DataRow.Item("Basis") = CDec(Me.mc_Basis)
        lo_DataRow.Item("Amount") = CDec(Me.mc_Amount)
        lo_DataRow.Item("Flags") = Me.ms_Flags

        ' Only a new row is added; an existing one is already in the table and goes out as an
        ' update because its fields were changed.
        If Me.mi_Id = 0 Then
            lo_DataTable.Rows.Add(lo_DataRow)
        End If

        lo_Adapter.Update(lo_DataTable)

        If Me.mi_Id = 0 Then
            ' @@IDENTITY returns the last identity created on this connection, so it has to run on
            ' the same connection right after Update, with no other insert in between;
            ' ExecuteScalar keeps the first value returned.
            lo_Command.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPyInc"
            Me.mi_Id = CInt(lo_Command.ExecuteScalar())
        End If

    End Sub

    '+++ Properties begin here...+++
    Public Property Id() As Integer
        Get
            Return Me.mi_Id
        End Get
        Set(ByVal Value As Integer)
            ' Setting this back to 0 makes the next Save insert a new row instead of updating.
            Me.mi_Id = Value
        End Set
    End Property

    Public Property IdPy() As Integer
        Get
            Return Me.mi_IdPy
        End Get
        Set(ByVal Value As Integer)
            Me.mi_IdPy = Value
        End Set
    End Property

    Public Property IdCoInc() As Integer
        Get
            Return Me.mi_IdCoInc
        End Get
        Set(ByVal Value As Integer)
            Me.mi_IdCoInc = Value
        End Set
    End Property

    Public Property Calculation() As Support.cEnum.IncCalculation
        Get
            Return Me.me_Calculation
        End Get
        Set(ByVal Value As Support.cEnum.IncCalculation)
            Me.me_Calculation = Value
        End Set
    End Property

    Public Property NonMonetary() As Boolean
        Get
            Return Me.mb_NonMonetary
        End Get
        Set(ByVal Value As Boolean)
            Me.mb_NonMonetary = Value
        End Set
    End Property

    Public Property Rate() As Decimal
        Get
            Return Me.mc_Rate
        End Get
        Set(ByVal Value As Decimal)
            Me.mc_Rate = Value
        End Set
    End Property

    Public Property Basis() As Decimal
        Get
            Return Me.mc_Basis
        End Get
        Set(ByVal Value As Decimal)
            Me.mc_Basis = Value
        End Set
    End Property

    Public Property Hours() As Decimal
        Get
            Return Me.mc_Hours
        End Get
        Set(ByVal Value As Decimal)
            Me.mc_Hours = Value
        End Set
    End Property

    Public Property Amount() As Decimal
        Get
            Return Me.mc_Amount
        End Get
        Set(ByVal Value As Decimal)
            Me.mc_Amount = Value
        End Set
    End Property

    Public Property Flags() As String
        Get
            Return Me.ms_Flags
        End Get
        Set(ByVal Value As String)
            Me.ms_Flags = Value
        End Set
    End Property

    ''' <summary>
    ''' This value and the read-only values after it come from aCoInc at construction and are never
    ''' written by Save.
    ''' </summary>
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

    Public ReadOnly Property Anchor() As Support.cEnum.IncAnchor
        Get
            Return Me.me_Anchor
        End Get
    End Property


    Public ReadOnly Property IdCoLv() As Integer
        Get
            Return Me.mi_IdCoLv
        End Get
    End Property

    Public ReadOnly Property ListPosition() As Integer
        Get
            Return Me.mi_ListPosition
        End Get
    End Property

    Public ReadOnly Property ReportCode() As Support.cEnum.ReportCode
        Get
            Return Me.me_ReportCode
        End Get
    End Property

    ''' <summary>
    ''' A free slot for callers; the class itself never sets it to anything but 0.
    ''' </summary>
    Public Property Index() As Integer
        Get
            Return Me.mi_Index
        End Get
        Set(ByVal Value As Integer)
            Me.mi_Index = Value
        End Set
    End Property

End Class
