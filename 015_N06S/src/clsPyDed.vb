' Models payroll deduction lines in two classes. clsPyDedYTD is a plain holder of a deduction's
' identity, payer, tax kind, Pot and Amount, and it never touches the database. clsPyDed is one
' deduction on a pay record. Its constructors fill it from one of three sources: aCoDed joined to
' aEmDed, aCoDed joined to a saved aPyDed row, or aCoDed defaults alone. Save then writes its
' pay-record fields to aPyDed over the shared go_Company.Connection. Round and Withhold are kept
' twice, as Booleans and as bits 1 and 2 of the Switches string, and only Switches reaches the
' database.
Option Strict On

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

''' <summary>
''' Every field starts at zero, empty or None, so a freshly built instance is usable before any
''' property is set; values are only what callers assign.
''' </summary>
Public Class clsPyDedYTD
    '
'---------------------------
'   MODULE-LEVEL VARIABLES 
'---------------------------
    '
    Private mi_IdCoDed As Int32 = 0
    Private ms_Title As String = ""
    Private me_Payer As DedPayer = DedPayer.None
    Private me_TaxDed As TaxDed = TaxDed.None
    ''' <summary>
    ''' Pot and Amount are independent values here; nothing in this class derives one from the
    ''' other.
    ''' </summary>
    Private mc_Pot As Decimal = 0D
    Private mc_Amount As Decimal = 0D
    '
    Public Sub New()
    End Sub
    '
    Public Property IdCoDed() As Int32
        Get
            Return mi_IdCoDed
        End Get
        Set(ByVal Value As Int32)
            mi_IdCoDed = Value
        End Set
    End Property
    '
    Public Property Title() As String
        Get
            Return ms_Title
        End Get
        Set(ByVal Value As String)
            ms_Title = Value
        End Set
    End Property
    '
    Public Property Payer() As DedPayer
        Get
            Return me_Payer
        End Get
        Set(ByVal Value As DedPayer)
            me_Payer = Value
        End Set
    End Property
    '
    Public Property TaxDed() As TaxDed
        Get
            Return me_TaxDed
        End Get
        Set(ByVal Value As TaxDed)
            me_TaxDed = Value
        End Set
    End Property
    '
    Public Property Pot() As Decimal
        Get
            Return mc_Pot
        End Get
        Set(ByVal Value As Decimal)
            mc_Pot = Value
        End Set
    End Property
    '
    Public Property Amount() As Decimal
        Get
            Return mc_Amount
        End Get
        Set(ByVal Value As Decimal)
            mc_Amount = Value
        End Set
    End Property
    '
End Class
'
Public Class clsPyDed
    '
    '---------------------------
    '   MODULE-LEVEL VARIABLES 
    '---------------------------
    '
    Private mb_CalcFlag As Boolean
    ''' <summary>
    ''' Mirrors bit 1 of ms_Switches; the constructors keep the two in step, but the Round property
    ''' setter does not.
    ''' </summary>
    Private mb_Round As Boolean
    ''' <summary>
    ''' Mirrors bit 2 of ms_Switches, with the same caveat through the Withhold setter.
    ''' </summary>
    Private mb_Withhold As Boolean
    Private mi_Index As Int32
    Private mi_Id As Int32
    Private mi_IdPy As Int32
    Private mi_IdCoDed As Int32
    ''' <summary>
    ''' Calculation code that decides, in the constructors, whether the starting figure is a fixed
    ''' Amount or a Rate, and where the Rate is taken from.
    ''' </summary>
    Private mi_Calculation As Int32
    Private mc_Rate As Decimal
    Private mc_Basis As Decimal
    Private mc_Pot As Decimal
    ''' <summary>
    ''' In the employee constructor this is aEmDed.Cutoff when UseCutoff is true, otherwise
    ''' aCoDed.Wagebase; elsewhere it is whatever Wagebase column was read.
    ''' </summary>
    Private mc_Wagebase As Decimal
    Private mc_Amount As Decimal
    Private mi_MaritalStatus As Int32
    Private mi_ExemptionsA As Int32
    Private mi_ExemptionsB As Int32
    ''' <summary>
    ''' Bit string read and written only through cGen.BitSet, BitReset and BitCheck; Save persists
    ''' it, so it is the durable form of Round and Withhold.
    ''' </summary>
    Private ms_Switches As String
    Private ms_Flags As String
    Private ms_Title As String
    Private ms_Abbreviation As String
    Private me_Anchor As DedAnchor
    Private mi_ListPosition As Int32
    Private mi_IdHook As Int32
    Private mb_IsPaired As Boolean
    Private me_Payer As DedPayer
    Private me_TaxDed As TaxDed
    Private ms_TaxState As String
    Private me_ReportCode As ReportCode
    '
    'Constructor for employee deduction calculation.
    'This gets the default values from the aEmDed and aCoDed tables.
    '
    Public Sub New(ByVal ai_IdEmDed As Int32, _
                   ByVal ai_Quarter As Int32)
        ' Builds a deduction from an employee's standing deduction (aEmDed) plus its company
        ' definition (aCoDed); Id and IdPy are left 0, so a later Save inserts a new aPyDed row.
        mb_CalcFlag = False
    Dim lo_Cmd1 As New OleDb.OleDbCommand
    Dim lo_Rdr As OleDb.OleDbDataReader
        lo_Cmd1.Connection = go_Company.Connection
        ' The WHERE on aEmDed.Id discards unmatched aCoDed rows, so only the one employee
        ' deduction is returned; if none matches, Read returns False and the first Item access
        ' throws. A NULL in any column also throws on CType.
        lo_Cmd1.CommandText = "SELECT Title, " & _
                                    "Abbreviation, " & _
                                    "Anchor, " & _
                                    "ListPosition, " & _
                                    "IdHook, " & _
                                    "IsPaired, " & _
                                    "Payer, " & _
                                    "TaxDed, " & _
                                    "Wagebase, " & _
                                    "ReportCode, " & _
                                    "TaxState, " & _
                                    "IsLocalTax, " & _
                                    "Rate0, " & _
                                    "Rate1, " & _
                                    "Rate2, " & _
                                    "Rate3, " & _
                                    "aEmDed.IdEm, " & _
                                    "aEmDed.IdCoDed, " & _
                                    "aEmDed.Calculation, " & _
                                    "aEmDed.Rate, " & _
                                    "aEmDed.Basis, " & _
                                    "aEmDed.MaritalStatus, " & _
                                    "aEmDed.ExemptionsA, " & _
                                    "aEmDed.ExemptionsB, " & _
                                    "aEmDed.Flags, " & _
                                    "aEmDed.UseCutoff, " & _
                                    "aEmDed.Cutoff " & _
                             "FROM aCoDed " & _
                             "LEFT JOIN aEmDed " & _
                             "ON aCoDed.Id = aEmDed.IdCoDed " & _
                             "WHERE (aEmDed.Id = " & CStr(ai_IdEmDed) & ")"
        ' The reader is closed in Finally before lo_Cmd1 is reused for the scalar queries below on
        ' the same connection.
        lo_Rdr = lo_Cmd1.ExecuteReader
        Dim lb_Local As Boolean
        Dim li_IdEm As Int32
        Dim ls_Round As String
        Try
        lo_Rdr.Read()
        li_IdEm = CType(lo_Rdr.Item("IdEm"), Int32)
        mi_Id = 0
        mi_IdPy = 0
        mi_IdCoDed = CType(lo_Rdr.Item("IdCoDed"), Int32)
        mi_Calculation = CType(lo_Rdr.Item("Calculation"), Int32)
        ' Calculations 5 and 6 take a fixed Amount from Basis. Calculations 15, 4 and 9 take the
        ' company's quarter rate, e.g. Calculation 4 with ai_Quarter 2 reads Rate2. A quarter
        ' outside 0 to 3 leaves mc_Rate at 0. The listed codes 3, 17, 16, 8, 100 and 101 use the
        ' employee's own Rate.
        Select Case mi_Calculation
            Case 6, 5
                mc_Amount = CType(lo_Rdr.Item("Basis"), Decimal)
            Case 15, 4, 9
                Select Case ai_Quarter
                    Case 0 : mc_Rate = CType(lo_Rdr.Item("Rate0"), Decimal)
                    Case 1 : mc_Rate = CType(lo_Rdr.Item("Rate1"), Decimal)
                    Case 2 : mc_Rate = CType(lo_Rdr.Item("Rate2"), Decimal)
                    Case 3 : mc_Rate = CType(lo_Rdr.Item("Rate3"), Decimal)
                End Select
                mc_Amount = 0D
            Case 3, 17, 16, 8, 100, 101
                mc_Rate = CType(lo_Rdr.Item("Rate"), Decimal)
                mc_Amount = 0D
            Case Else
                mc_Amount = 0D
        End Select
        ' No pay amount has accumulated yet, so Pot starts at zero.
        mc_Pot = 0D
        mc_Basis = CType(lo_Rdr.Item("Basis"), Decimal)
        mi_MaritalStatus = CType(lo_Rdr.Item("MaritalStatus"), Int32)
        mi_ExemptionsA = CType(lo_Rdr.Item("ExemptionsA"), Int32)
        mi_ExemptionsB = CType(lo_Rdr.Item("ExemptionsB"), Int32)
        ' Switches starts from "0" and only bits 1 and 2 are then set or reset below.
        ms_Switches = "0"
        ms_Flags = CType(lo_Rdr.Item("Flags"), String)
        ms_Title = CType(lo_Rdr.Item("Title"), String)
        ms_Abbreviation = CType(lo_Rdr.Item("Abbreviation"), String)
        me_Anchor = CType(lo_Rdr.Item("Anchor"), DedAnchor)
        mi_ListPosition = CType(lo_Rdr.Item("ListPosition"), Int32)
        mi_IdHook = CType(lo_Rdr.Item("IdHook"), Int32)
        mb_IsPaired = CType(lo_Rdr.Item("IsPaired"), Boolean)
        me_Payer = CType(lo_Rdr.Item("Payer"), DedPayer)
        me_TaxDed = CType(lo_Rdr.Item("TaxDed"), TaxDed)
        ms_TaxState = CType(lo_Rdr.Item("TaxState"), String)
        me_ReportCode = CType(lo_Rdr.Item("ReportCode"), ReportCode)
        ' Kept only to choose which employee switch bit governs withholding further down.
        lb_Local = CType(lo_Rdr.Item("IsLocalTax"), Boolean)
        If CType(lo_Rdr.Item("UseCutoff"), Boolean) Then
            mc_Wagebase = CType(lo_Rdr.Item("Cutoff"), Decimal)
        Else
            mc_Wagebase = CType(lo_Rdr.Item("Wagebase"), Decimal)
        End If
        Finally
            lo_Rdr.Close()
        End Try
        '
        'Set the "round" property for the deduction.
        Select Case mi_Calculation
            Case 1, 10, 11, 12
                ls_Round = go_Company.GetSetting("Federal", "Round", "0")
                ' A blank setting is mapped to "0" because converting an empty string to Boolean
                ' throws; "0" converts to False.
                If ls_Round = "" Then ls_Round = "0"
                mb_Round = CType(ls_Round, Boolean)
            Case 2
                lo_Cmd1.CommandText = "SELECT Round FROM aCoState " & _
                                      "WHERE Abbreviation = ?"
                ' OleDb binds the ? placeholder by position, so the parameter name is only a
                ' label; the parameters are cleared afterwards so the next query on lo_Cmd1 runs
                ' without them.
                lo_Cmd1.Parameters.AddWithValue("@Abbreviation", ms_TaxState)
                ' If no aCoState row matches, ExecuteScalar returns Nothing, which converts to
                ' False.
                mb_Round = CType(lo_Cmd1.ExecuteScalar, Boolean)
                lo_Cmd1.Parameters.Clear()
            Case Else
                mb_Round = False
        End Select
        ' Encodes the Round decision into bit 1 so it survives Save.
        If mb_Round Then
            ms_Switches = cGen.BitSet(ms_Switches, 1)
        Else
            ms_Switches = cGen.BitReset(ms_Switches, 1)
        End If
        '
        'Set the "withhold" property for the deduction.
        lo_Cmd1.CommandText = "SELECT Switches FROM aEm " & _
                              "WHERE Id = " & CStr(li_IdEm)
        ' ls_Round is reused here to hold the employee's own aEm.Switches string, not a rounding
        ' value.
        ls_Round = CType(lo_Cmd1.ExecuteScalar, String)
        ' Calculation 1 follows employee bit 0 and calculation 2 follows bit 1. Any other
        ' calculation follows bit 2 when the deduction is a local tax; otherwise it is always
        ' withheld.
        Select Case mi_Calculation
            Case 1
                mb_Withhold = cGen.BitCheck(ls_Round, 0)
            Case 2
                mb_Withhold = cGen.BitCheck(ls_Round, 1)
            Case Else
                If lb_Local Then
                    mb_Withhold = cGen.BitCheck(ls_Round, 2)
                Else
                    mb_Withhold = True
                End If
        End Select
        ' Encodes the Withhold decision into bit 2, matching what the other constructors decode.
        If mb_Withhold Then
            ms_Switches = cGen.BitSet(ms_Switches, 2)
        Else
            ms_Switches = cGen.BitReset(ms_Switches, 2)
        End If
        '
    End Sub
    '
    'Constructor for database retrieval.
    '
    Public Sub New(ByVal ai_Id As Int32)
        ' Reloads a saved aPyDed row with its aCoDed descriptive columns; unlike the employee
        ' constructor, Wagebase, Pot, Rate and Amount come from the saved row, not from company
        ' defaults.
        mb_CalcFlag = False
    Dim lo_Cmd1 As New OleDb.OleDbCommand
    Dim lo_Rdr As OleDb.OleDbDataReader
        '
        lo_Cmd1.Connection = go_Company.Connection
        lo_Cmd1.CommandText = "SELECT Title, " & _
                                    "Abbreviation, " & _
                                    "Anchor, " & _
                                    "ListPosition, " & _
                                    "IdHook, " & _
                                    "IsPaired, " & _
                                    "Payer, " & _
                                    "TaxDed, " & _
                                    "ReportCode, " & _
                                    "TaxState, " & _
                                    "aPyDed.Id, " & _
                                    "aPyDed.IdPy, " & _
                                    "aPyDed.IdCoDed, " & _
                                    "aPyDed.Calculation, " & _
                                    "aPyDed.Pot, " & _
                                    "aPyDed.Rate, " & _
                                    "aPyDed.Amount, " & _
                                    "aPyDed.Basis, " & _
                                    "aPyDed.Wagebase, " & _
                                    "aPyDed.MaritalStatus, " & _
                                    "aPyDed.ExemptionsA, " & _
                                    "aPyDed.ExemptionsB, " & _
                                    "aPyDed.Switches, " & _
                                    "aPyDed.Flags " & _
                             "FROM aCoDed " & _
                             "LEFT JOIN aPyDed " & _
                             "ON aCoDed.Id = aPyDed.IdCoDed " & _
                             "WHERE aPyDed.Id = " & CStr(ai_Id) & _
                              " ORDER BY ListPosition"
        '
        lo_Rdr = lo_Cmd1.ExecuteReader
        Try
        ' Only the first returned row is used; with no matching row the Item calls throw.
        lo_Rdr.Read()
        mi_Id = CType(lo_Rdr.Item("Id"), Int32)
        mi_IdPy = CType(lo_Rdr.Item("IdPy"), Int32)
        mi_IdCoDed = CType(lo_Rdr.Item("IdCoDed"), Int32)
        mi_Calculation = CType(lo_Rdr.Item("Calculation"), Int32)
        mc_Pot = CType(lo_Rdr.Item("Pot"), Decimal)
        mc_Rate = CType(lo_Rdr.Item("Rate"), Decimal)
        mc_Basis = CType(lo_Rdr.Item("Basis"), Decimal)
        mc_Amount = CType(lo_Rdr.Item("Amount"), Decimal)
        mi_MaritalStatus = CType(lo_Rdr.Item("MaritalStatus"), Int32)
        mi_ExemptionsA = CType(lo_Rdr.Item("ExemptionsA"), Int32)
        mi_ExemptionsB = CType(lo_Rdr.Item("ExemptionsB"), Int32)
        ms_Switches = CType(lo_Rdr.Item("Switches"), String)
        ms_Flags = CType(lo_Rdr.Item("Flags"), String)
        me_Payer = CType(lo_Rdr.Item("Payer"), DedPayer)
        me_TaxDed = CType(lo_Rdr.Item("TaxDed"), TaxDed)
        ms_TaxState = CType(lo_Rdr.Item("TaxState"), String)
        me_ReportCode = CType(lo_Rdr.Item("ReportCode"), ReportCode)
        ms_Title = CType(lo_Rdr.Item("Title"), String)
        ms_Abbreviation = CType(lo_Rdr.Item("Abbreviation"), String)
        me_Anchor = CType(lo_Rdr.Item("Anchor"), DedAnchor)
        mi_ListPosition = CType(lo_Rdr.Item("ListPosition"), Int32)
        mi_IdHook = CType(lo_Rdr.Item("IdHook"), Int32)
        mb_IsPaired = CType(lo_Rdr.Item("IsPaired"), Boolean)
        mc_Wagebase = CType(lo_Rdr.Item("Wagebase"), Decimal)
        Finally
            lo_Rdr.Close()
        End Try
        '
        'Set deduction constants.  The round and withhold flags are
        'gotten from the specific switches within switches.
        mb_Round = cGen.BitCheck(ms_Switches, 1)
        mb_Withhold = cGen.BitCheck(ms_Switches, 2)
        '
    End Sub
    '
    'Constructor to be used when first adding this deduction.
    'This constructor gets the default values from the aCoDed table.
    '
    Public Sub New(ByVal ai_IdCoDed As Int32, _
                   ByVal ai_IdPy As Int32, _
                   ByVal ai_Quarter As Int32)
    ' Starts a new deduction for pay record ai_IdPy straight from the aCoDed definition; Id stays
    ' 0 so Save inserts it. mc_Basis is never assigned here and remains 0.
    Dim lo_Cmd1 As New OleDb.OleDbCommand
    Dim lo_Rdr As OleDb.OleDbDataReader
        '
        lo_Cmd1.Connection = go_Company.Connection
        lo_Cmd1.CommandText = "SELECT * FROM aCoDed " & _
                              "WHERE Id = " & CStr(ai_IdCoDed)
        '
        lo_Rdr = lo_Cmd1.ExecuteReader
        Try
        lo_Rdr.Read()
        mi_Id = 0
        mi_IdPy = ai_IdPy
        mi_IdCoDed = CType(lo_Rdr.Item("Id"), Int32)
        mi_Calculation = CType(lo_Rdr.Item("Calculation"), Int32)
        mc_Pot = 0D
        ' The mapping differs from the employee constructor. Codes 9, 8, 100 and 101 fall to Case
        ' Else with no Rate. Codes 3, 16 and 17 always read Rate1, e.g. Calculation 16 in quarter
        ' 3 still takes Rate1. Codes 5 and 6 copy aCoDed.Basis into Amount only.
        Select Case mi_Calculation
            Case 5, _
                 6
                mc_Amount = CType(lo_Rdr.Item("Basis"), Decimal)
            Case 4, _
                 15
                Select Case ai_Quarter
                    Case 0 : mc_Rate = CType(lo_Rdr.Item("Rate0"), Decimal)
                    Case 1 : mc_Rate = CType(lo_Rdr.Item("Rate1"), Decimal)
                    Case 2 : mc_Rate = CType(lo_Rdr.Item("Rate2"), Decimal)
                    Case 3 : mc_Rate = CType(lo_Rdr.Item("Rate3"), Decimal)
                End Select
                mc_Amount = 0D
            Case 3, _
                 16, _
                 17
                mc_Rate = CType(lo_Rdr.Item("Rate1"), Decimal)
                mc_Amount = 0D
            Case Else
                mc_Amount = 0D
        End Select
        '
        mi_MaritalStatus = 0
        mi_ExemptionsA = 1
        mi_ExemptionsB = 0
        ' Round and Withhold are decoded below from this fixed string, so they take whatever
        ' cGen.BitCheck reports for bits 1 and 2 of "4".
        ms_Switches = "4"
        ms_Flags = CType(lo_Rdr.Item("Flags"), String)
        me_Payer = CType(lo_Rdr.Item("Payer"), DedPayer)
        me_TaxDed = CType(lo_Rdr.Item("TaxDed"), TaxDed)
        ms_TaxState = CType(lo_Rdr.Item("TaxState"), String)
        me_ReportCode = CType(lo_Rdr.Item("ReportCode"), ReportCode)
        ms_Title = CType(lo_Rdr.Item("Title"), String)
        ms_Abbreviation = CType(lo_Rdr.Item("Abbreviation"), String)
        me_Anchor = CType(lo_Rdr.Item("Anchor"), DedAnchor)
        mi_ListPosition = CType(lo_Rdr.Item("ListPosition"), Int32)
        mi_IdHook = CType(lo_Rdr.Item("IdHook"), Int32)
        mb_IsPaired = CType(lo_Rdr.Item("IsPaired"), Boolean)
        mc_Wagebase = CType(lo_Rdr.Item("Wagebase"), Decimal)
        Finally
            lo_Rdr.Close()
        End Try
        '
        'Set deduction constants.  The round and withhold flags are
        'gotten from the specific switches within switches.
        '
        mb_Round = cGen.BitCheck(ms_Switches, 1)
        mb_Withhold = cGen.BitCheck(ms_Switches, 2)
        '
    End Sub
    '
    'This constructor creates a new deduction.  It is used as a temporary class
    '
    Public Sub New()
        '
        mi_Id = 0
        ' Blank instance: mc_Basis, mb_Round, mb_Withhold and mb_CalcFlag keep their type defaults
        ' and are not decoded from ms_Switches. Round and Withhold therefore read False whatever
        ' "4" holds until they are set.
        mi_IdPy = 0
        mi_IdCoDed = 0
        mi_Calculation = 0
        mc_Pot = 0D
        mc_Rate = 0D
        mc_Amount = 0D
        mi_MaritalStatus = 0
        mi_ExemptionsA = 0
        mi_ExemptionsB = 0
        ms_Switches = "4"
        ms_Flags = ""
        me_Payer = DedPayer.None
        me_TaxDed = TaxDed.None
        ms_TaxState = ""
        me_ReportCode = ReportCode.None
        ms_Title = ""
        ms_Abbreviation = ""
        me_Anchor = DedAnchor.None
        mi_ListPosition = 0
        mi_IdHook = 0
        mb_IsPaired = False
        mc_Wagebase = 0D
    End Sub
    '
    'This routine saves the pay deduction to the database.
    'If this is a new record, mi_id should be set equal to 0.
    '
    Public Overloads Sub Save()
    ' Inserts when mi_Id is 0 and otherwise updates the row with that Id; the command builder
    ' derives the INSERT or UPDATE from the SELECT on aPyDed.
    Dim lo_Cmd1 As New OleDb.OleDbCommand
    Dim lo_Cmdb As OleDb.OleDbCommandBuilder
    Dim lo_Adapter As OleDb.OleDbDataAdapter
    Dim lo_Table As DataTable
    Dim lo_Row As DataRow
        '
        Try
            lo_Cmd1.Connection = go_Company.Connection
            ' Fills at most one row. A non-zero Id with no matching row makes Rows(0) throw, so
            ' the object must hold an Id that exists.
            lo_Cmd1.CommandText = "SELECT TOP 1 * FROM aPyDed " & _
                                  "WHERE Id =" & CStr(mi_Id)
            lo_Adapter = New OleDb.OleDbDataAdapter
            lo_Adapter.SelectCommand = lo_Cmd1
            lo_Cmdb = New OleDb.OleDbCommandBuilder(lo_Adapter)
            lo_Table = New DataTable
            lo_Adapter.Fill(lo_Table)
            If mi_Id = 0 Then
                lo_Row = lo_Table.NewRow
            Else
                lo_Row = lo_Table.Rows(0)
            End If
            ' Only the pay-record columns are written; Title, TaxState, Payer and the other aCoDed
            ' values live in aCoDed, and Round and Withhold persist only through Switches.
            lo_Row.Item("IdPy") = mi_IdPy
            lo_Row.Item("IdCoDed") = mi_IdCoDed
            lo_Row.Item("Flags") = ms_Flags
            lo_Row.Item("Calculation") = mi_Calculation
            lo_Row.Item("Pot") = mc_Pot
            lo_Row.Item("Wagebase") = mc_Wagebase
            lo_Row.Item("Rate") = mc_Rate
            lo_Row.Item("Basis") = mc_Basis
            lo_Row.Item("Amount") = mc_Amount
            lo_Row.Item("MaritalStatus") = mi_MaritalStatus
            lo_Row.Item("ExemptionsA") = mi_ExemptionsA
            lo_Row.Item("ExemptionsB") = mi_ExemptionsB
            lo_Row.Item("Switches") = ms_Switches
            If mi_Id = 0 Then lo_Table.Rows.Add(lo_Row)
            lo_Adapter.Update(lo_Table)
            If mi_Id = 0 Then
                ' @@IDENTITY is read on the same connection straight after the insert, so mi_Id
                ' gets the new key and a second Save updates instead of inserting again.
                lo_Cmd1.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPyDed"
                mi_Id = CType(lo_Cmd1.ExecuteScalar, Int32)
            End If
        Catch lo_Exception As Exception
            ' Rethrow keeps the original exception and stack for the caller; nothing is rolled
            ' back here.
            Throw
        End Try
    End Sub
    '
    Public Property CalcFlag() As Boolean
        Get
            ' Only set to False by the first two constructors; callers set and read it themselves.
            Return mb_CalcFlag
        End Get
        Set(ByVal Value As Boolean)
            mb_CalcFlag = Value
        End Set
    End Property
    '
    Public Property Id() As Int32
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Int32)
            mi_Id = Value
        End Set
    End Property
    '
    Public Property IdPy() As Int32
        Get
            Return mi_IdPy
        End Get
        Set(ByVal Value As Int32)
            mi_IdPy = Value
        End Set
    End Property
    '
    Public Property IdCoDed() As Int32
        Get
            Return mi_IdCoDed
        End Get
        Set(ByVal Value As Int32)
            mi_IdCoDed = Value
        End Set
    End Property
    '
    Public Property Calculation() As Int32
        Get
            Return mi_Calculation
        End Get
        Set(ByVal Value As Int32)
            mi_Calculation = Value
        End Set
    End Property
    '
    Public Property Rate() As Decimal
        Get
            ' Depending on Calculation this may be a company quarter rate, an employee rate or 0;
            ' see the constructors' Select Case.
            Return mc_Rate
        End Get
        Set(ByVal Value As Decimal)
            mc_Rate = Value
        End Set
    End Property
    '
    Public Property Basis() As Decimal
        Get
            Return mc_Basis
        End Get
        Set(ByVal Value As Decimal)
            mc_Basis = Value
        End Set
    End Property
    '
    Public Property Pot() As Decimal
        Get
            Return mc_Pot
        End Get
        Set(ByVal Value As Decimal)
            mc_Pot = Value
        End Set
    End Property
    '
    Public Property Wagebase() As Decimal
        Get
            ' Save writes this value back to aPyDed, so an employee cutoff picked in the first
            ' constructor becomes the stored Wagebase.
            Return mc_Wagebase
        End Get
        Set(ByVal Value As Decimal)
            mc_Wagebase = Value
        End Set
    End Property
    '
    Public Property Amount() As Decimal
        Get
            Return mc_Amount
        End Get
        Set(ByVal Value As Decimal)
            mc_Amount = Value
        End Set
    End Property
    '
    Public Property MaritalStatus() As Int32
        Get
            Return mi_MaritalStatus
        End Get
        Set(ByVal Value As Int32)
            mi_MaritalStatus = Value
        End Set
    End Property
    '
    Public Property ExemptionsA() As Int32
        Get
            Return mi_ExemptionsA
        End Get
        Set(ByVal Value As Int32)
            mi_ExemptionsA = Value
        End Set
    End Property
    '
    Public Property ExemptionsB() As Int32
        Get
            Return mi_ExemptionsB
        End Get
        Set(ByVal Value As Int32)
            mi_ExemptionsB = Value
        End Set
    End Property
    '
    Public Property Switches() As String
        Get
            Return ms_Switches
        End Get
        Set(ByVal Value As String)
            ' Assigning Switches does not refresh Round or Withhold; they are decoded only in the
            ' constructors.
            ms_Switches = Value
        End Set
    End Property
    '
    Public Property Round() As Boolean
        Get
            ' Setting Round does not touch bit 1 of ms_Switches, so the change is lost on Save
            ' unless Switches is updated too.
            Return mb_Round
        End Get
        Set(ByVal Value As Boolean)
            mb_Round = Value
        End Set
    End Property
    '
    Public Property Withhold() As Boolean
        Get
            ' Setting Withhold does not touch bit 2 of ms_Switches, so Save will not persist it on
            ' its own.
            Return mb_Withhold
        End Get
        Set(ByVal Value As Boolean)
            mb_Withhold = Value
        End Set
    End Property
    '
    Public Property Flags() As String
        Get
            Return ms_Flags
        End Get
        Set(ByVal Value As String)
            ms_Flags = Value
        End Set
    End Property


    Public ReadOnly Property Title() As String
        Get
            ' Read-only because it comes from aCoDed and Save never writes it.
            Return ms_Title
        End Get
    End Property
    '
    Public ReadOnly Property Abbreviation() As String
        Get
            Return ms_Abbreviation
        End Get
    End Property
    '
    Public Property TaxState() As String
        Get
            ' Settable, but Save does not store it; the first constructor reads it to find the
            ' state's Round setting before any caller can change it.
            Return ms_TaxState
        End Get
        Set(ByVal Value As String)
            ms_TaxState = Value
        End Set
    End Property
    '
    Public ReadOnly Property Anchor() As DedAnchor
        Get
            Return me_Anchor
        End Get
    End Property
    '
    Public ReadOnly Property ListPosition() As Int32
        Get
            ' Read-only and taken from aCoDed; the reload constructor's query also orders by this
            ' column.
            Return mi_ListPosition
        End Get
    End Property
    '
    Public ReadOnly Property IdHook() As Int32
        Get
            Return mi_IdHook
        End Get
    End Property
    '
    Public ReadOnly Property IsPaired() As Boolean
        Get
            Return mb_IsPaired
        End Get
    End Property
    '
    Public ReadOnly Property Payer() As DedPayer
        Get
            Return me_Payer
        End Get
    End Property
    '
    Public ReadOnly Property TaxDed() As TaxDed
        Get
            Return me_TaxDed
        End Get
    End Property
    '
    Public ReadOnly Property ReportCode() As ReportCode
        Get
            Return me_ReportCode
        End Get
    End Property
    '
    Public Property Index() As Int32
        Get
            ' Held only in memory; neither the constructors nor Save use it.
            Return mi_Index
        End Get
        Set(ByVal Value As Int32)
            mi_Index = Value
        End Set
    End Property
    '
End Class
