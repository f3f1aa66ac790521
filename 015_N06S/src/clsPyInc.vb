' Builds one pay-increment line for a pay and writes it back to aPyInc. The first and third
' constructors start an unsaved line with Id 0: the first works from an employee increment in
' aEmInc and the third from a company increment in aCoInc, and both derive Hours and Amount from
' the calculation kind. The second constructor reloads a stored aPyInc row as it is. Each
' constructor also reads the descriptive columns of the matching aCoInc row, which stay read-only
' here. Save inserts the line when Id is 0 and then reads back its new key, and otherwise updates
' the row in place. Every query runs on the shared go_Company.Connection, which must already be
' open.
Imports RenbeTix.Support

Public Class clsPyInc

    ''' <summary>
    ''' Primary key in aPyInc; 0 marks a line not yet saved, which makes Save insert rather than
    ''' update.
    ''' </summary>
    Private mi_Id As Integer
    Private mi_IdPy As Integer
    Private mi_IdCoInc As Integer
    Private me_Calculation As cEnum.IncCalculation
    ''' <summary>
    ''' Taken from the row's own column when a stored line is reloaded; otherwise derived from the
    ''' NonMonetary bit of the company report code.
    ''' </summary>
    Private mb_NonMonetary As Boolean
    Private mc_Hours As Decimal
    Private mc_Rate As Decimal
    Private mc_Basis As Decimal
    Private mc_Amount As Decimal
    Private ms_Flags As String

    ''' <summary>
    ''' The fields from here through me_ReportCode come from aCoInc and are never written by Save.
    ''' </summary>
    Private ms_Title As String
    Private ms_Abbreviation As String
    Private me_Anchor As cEnum.IncAnchor
    Private mi_IdCoLv As Integer
    Private mi_ListPosition As Integer
    Private me_ReportCode As cEnum.ReportCode

    ''' <summary>
    ''' Held only in memory: Save does not store it, and only the first constructor sets it, to 0.
    ''' </summary>
    Private mi_Index As Integer

    ' new 1
    Sub New(ByVal ai_IdEmInc As Integer, _
                    ByVal ae_Frequency As cEnum.Frequency)

        ' COMMENT: We want to convert the amount from employee-increment
        '          to pay-frequency value
        '    
        '          Data comes from aEmInc table
        '
        '          Input: Id of EmInc

        Dim lo_Command As New OleDb.OleDbCommand
        Dim lo_Reader As OleDb.OleDbDataReader

        ' The caller must pass an existing aEmInc Id whose selected columns are all non-null,
        ' because the values are read straight from the first returned row and converted to the
        ' field types.
        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT IdCoLv, Title, Abbreviation, Anchor, ListPosition, ReportCode, " & _
                "aEmInc.IdCoInc, aEmInc.Calculation, aEmInc.Rate, aEmInc.Basis, aEmInc.Flags " & _
                "FROM aCoInc LEFT JOIN aEmInc ON aCoInc.Id = aEmInc.IdCoInc " & _
                "WHERE aEmInc.Id = " & ai_IdEmInc

        lo_Reader = lo_Command.ExecuteReader
        Try
        lo_Reader.Read()

        ' Id and IdPy stay 0, so the line is tied to neither a stored row nor a pay until the
        ' caller sets IdPy and calls Save.
        mi_Id = 0
        mi_IdPy = 0
        mi_IdCoInc = lo_Reader.Item("IdCoInc")
        me_Calculation = lo_Reader.Item("Calculation")
        mc_Hours = 0
        mc_Rate = lo_Reader.Item("Rate")
        mc_Basis = lo_Reader.Item("Basis")

        ' Percent spreads the basis by dividing it by the frequency's numeric value: a basis of
        ' 1200 with a frequency whose value is 12 gives 100. For HoursAmount the Rate column holds
        ' the hours, so Rate 8 and Basis 150 give Hours 8 and Amount 150. Kinds not listed get
        ' Amount 0.
        Select Case me_Calculation
            Case cEnum.IncCalculation.Percent
                mc_Amount = mc_Basis / ae_Frequency
            Case cEnum.IncCalculation.Amount, cEnum.IncCalculation.PiecesAmount
                mc_Amount = mc_Basis
            Case cEnum.IncCalculation.HoursAmount
                mc_Hours = mc_Rate
                mc_Amount = mc_Basis
            Case Else
                mc_Amount = 0
        End Select

        ms_Flags = lo_Reader.Item("Flags")

        ms_Title = lo_Reader.Item("Title")
        ms_Abbreviation = lo_Reader.Item("Abbreviation")
        me_Anchor = lo_Reader.Item("Anchor")
        mi_IdCoLv = lo_Reader.Item("IdCoLv")
        mi_ListPosition = lo_Reader.Item("ListPosition")
        me_ReportCode = lo_Reader.Item("ReportCode")
        ' True when the NonMonetary bit is set in the report code, whatever other bits are also
        ' set.
        mb_NonMonetary = (me_ReportCode And cEnum.ReportCode.NonMonetary) <> 0

        mi_Index = 0

        Finally
            ' Closing the reader in Finally, even when a column conversion throws, keeps an open
            ' reader from blocking later commands on the shared connection.
            lo_Reader.Close()
        End Try

    End Sub

    ' new 2
    Sub New(ByVal ai_Id As Integer)

        ' Get data from db
        Dim lo_Command As New OleDb.OleDbCommand
        Dim lo_Reader As OleDb.OleDbDataReader

        lo_Command.Connection = go_Company.Connection
        ' Every stored value, including Amount, Hours and NonMonetary, is taken from the aPyInc
        ' row without recomputing; Index keeps its default of 0.
        lo_Command.CommandText = "SELECT IdCoLv, Title, Abbreviation, Anchor, ListPosition, " & _
                                "ReportCode, aPyInc.Id, " & _
                                "aPyInc.IdPy, aPyInc.IdCoInc, aPyInc.Calculation, " & _
                                "aPyInc.NonMonetary, aPyInc.Hours, " & _
                                "aPyInc.Rate, aPyInc.Amount, aPyInc.Basis, aPyInc.Flags " & _
                                "FROM aCoInc LEFT JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc " & _
                                "WHERE aPyInc.Id = " & ai_Id & _
                                " ORDER BY ListPosition"

        lo_Reader = lo_Command.ExecuteReader
        Try
        lo_Reader.Read()

        mi_Id = lo_Reader.Item("Id")
        mi_IdPy = lo_Reader.Item("IdPy")
        mi_IdCoInc = lo_Reader.Item("IdCoInc")
        me_Calculation = lo_Reader.Item("Calculation")
        mb_NonMonetary = lo_Reader.Item("NonMonetary")
        mc_Hours = lo_Reader.Item("Hours")
        mc_Rate = lo_Reader.Item("Rate")
        mc_Basis = lo_Reader.Item("Basis")
        mc_Amount = lo_Reader.Item("Amount")
        ms_Flags = lo_Reader.Item("Flags")

        ms_Title = lo_Reader.Item("Title")
        ms_Abbreviation = lo_Reader.Item("Abbreviation")
        me_Anchor = lo_Reader.Item("Anchor")
        mi_IdCoLv = lo_Reader.Item("IdCoLv")
        mi_ListPosition = lo_Reader.Item("ListPosition")
        me_ReportCode = lo_Reader.Item("ReportCode")

        Finally
            lo_Reader.Close()
        End Try

    End Sub

    ' new 3

    Sub New(ByVal ai_IdCoInc As Integer, _
                ByVal ai_IdPy As Integer, _
                ByVal ae_Frequency As cEnum.Frequency)

        ' Get data from db
        Dim lo_Command As New OleDb.OleDbCommand
        Dim lo_Reader As OleDb.OleDbDataReader

        lo_Command.Connection = go_Company.Connection
        ' Starts a new line for pay ai_IdPy from company defaults; the aCoInc row must exist, and
        ' SELECT * must supply every column read below with non-null values.
        lo_Command.CommandText = "SELECT * " & _
                                "FROM aCoInc " & _
                                "WHERE Id = " & ai_IdCoInc

        lo_Reader = lo_Command.ExecuteReader
        Try
        lo_Reader.Read()

        ' If new increment, options must be filled with company defaults
        ' Provided fields are: id, description, calculation, basis ...
        mi_Id = 0
        mi_IdPy = ai_IdPy
        mi_IdCoInc = lo_Reader.Item("Id")
        me_Calculation = lo_Reader.Item("Calculation")
        me_ReportCode = lo_Reader.Item("ReportCode")
        mb_NonMonetary = (me_ReportCode And cEnum.ReportCode.NonMonetary) = cEnum.ReportCode.NonMonetary
        mc_Hours = 0
        mc_Rate = lo_Reader.Item("Rate")
        mc_Basis = lo_Reader.Item("Basis")
        mc_Amount = 0
        ms_Flags = lo_Reader.Item("Flags")
        ms_Title = lo_Reader.Item("Title")
        ms_Abbreviation = lo_Reader.Item("Abbreviation")
        me_Anchor = lo_Reader.Item("Anchor")
        mi_IdCoLv = lo_Reader.Item("IdCoLv")

        '   ListPosition = 1000 for auto-added

        mi_ListPosition = 1000 ' To be used to group user-added increments
        ' Same derivation as the first constructor, but with no Case Else: any other kind keeps
        ' the Amount 0 and Hours 0 set above.
        Select Case me_Calculation
            Case cEnum.IncCalculation.Amount, cEnum.IncCalculation.PiecesAmount
                mc_Amount = mc_Basis
            Case cEnum.IncCalculation.HoursAmount
                mc_Amount = mc_Basis
                mc_Hours = mc_Rate
            Case cEnum.IncCalculation.Percent
                mc_Amount = mc_Basis / ae_Frequency
        End Select
        Finally
            lo_Reader.Close()
        End Try

        lo_Command = Nothing
        lo_Reader = Nothing

    End Sub

    ''' <summary>
    ''' Writes only the persisted columns; Title, Abbreviation, Anchor, IdCoLv, ListPosition,
    ''' ReportCode and Index are not stored in aPyInc.
    ''' </summary>
    Public Sub Save()

        Dim lo_Builder As OleDb.OleDbCommandBuilder
        Dim lo_Command As New OleDb.OleDbCommand

        Dim lo_Adapter As OleDb.OleDbDataAdapter
        Dim lo_Table As DataTable
        Dim lo_NewRow As DataRow

        ' Get table
        lo_Command.Connection = go_Company.Connection
        ' With Id 0 no row matches, so Fill leaves the table empty but still gives it aPyInc's
        ' schema, which NewRow needs.
        lo_Command.CommandText = "SELECT TOP 1 * FROM aPyInc WHERE Id =" & mi_Id
        lo_Adapter = New OleDb.OleDbDataAdapter
        lo_Adapter.SelectCommand = lo_Command
        ' The command builder derives the INSERT and UPDATE commands from this SELECT. It must
        ' exist before Update is called, and it needs the table's key in the selected columns.
        lo_Builder = New OleDb.OleDbCommandBuilder(lo_Adapter)
        lo_Table = New DataTable
        lo_Adapter.Fill(lo_Table)

        ' Set new row
        If mi_Id = 0 Then
            lo_NewRow = lo_Table.NewRow
        Else
            ' A non-zero Id must name an existing aPyInc row, since that row is edited in place.
            lo_NewRow = lo_Table.Rows(0)
        End If

        ' Assign values
        lo_NewRow("IdPy") = mi_IdPy
        lo_NewRow("IdCoInc") = mi_IdCoInc
        lo_NewRow("Calculation") = me_Calculation
        lo_NewRow("NonMonetary") = mb_NonMonetary
        lo_NewRow("Hours") = mc_Hours
        lo_NewRow("Rate") = mc_Rate
        lo_NewRow("Basis") = mc_Basis
        lo_NewRow("Amount") = mc_Amount
        lo_NewRow("Flags") = ms_Flags

        ' Only a new row is added; an existing row is already in the table and becomes modified
        ' through the assignments above.
        If mi_Id = 0 Then lo_Table.Rows.Add(lo_NewRow)

        ' Update
        lo_Adapter.Update(lo_Table)

        ' ReGet idNew
        If mi_Id = 0 Then
            ' @@IDENTITY returns the last key generated on this connection, so it must run right
            ' after Update on the same connection; ExecuteScalar keeps the first column of the
            ' first row.
            lo_Command.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPyInc"
            mi_Id = lo_Command.ExecuteScalar()
        End If

    End Sub

    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property

    Public Property IdPy() As Integer
        Get
            Return mi_IdPy
        End Get
        Set(ByVal Value As Integer)
            mi_IdPy = Value
        End Set
    End Property

    Public Property IdCoInc() As Integer
        Get
            Return mi_IdCoInc
        End Get
        Set(ByVal Value As Integer)
            mi_IdCoInc = Value
        End Set
    End Property

    Public Property Calculation() As cEnum.IncCalculation
        Get
            Return me_Calculation
        End Get
        Set(ByVal Value As cEnum.IncCalculation)
            me_Calculation = Value
        End Set
    End Property

    Public Property NonMonetary() As Boolean
        Get
            Return mb_NonMonetary
        End Get
        Set(ByVal Value As Boolean)
            mb_NonMonetary = Value
        End Set
    End Property

    Public Property Rate() As Decimal
        Get
            Return mc_Rate
        End Get
        Set(ByVal Value As Decimal)
            mc_Rate = Value
        End Set
    End Property

    Public Property Basis() As Decimal
        Get
            Return mc_Basis
        End Get
        Set(ByVal Value As Decimal)
            mc_Basis = Value
        End Set
    End Property

    Public Property Hours() As Decimal
        Get
            Return mc_Hours
        End Get
        Set(ByVal Value As Decimal)
            mc_Hours = Value
        End Set
    End Property

    Public Property Amount() As Decimal
        Get
            Return mc_Amount
        End Get
        Set(ByVal Value As Decimal)
            mc_Amount = Value
        End Set
    End Property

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
            Return ms_Title
        End Get
    End Property

    Public ReadOnly Property Abbreviation() As String
        Get
            Return ms_Abbreviation
        End Get
    End Property

    Public ReadOnly Property Anchor() As cEnum.IncAnchor
        Get
            Return me_Anchor
        End Get
    End Property

    Public ReadOnly Property IdCoLv() As Integer
        Get
            Return mi_IdCoLv
        End Get
    End Property


    Public ReadOnly Property ListPosition() As Integer
        Get
            Return mi_ListPosition
        End Get
    End Property


    Public ReadOnly Property ReportCode() As cEnum.ReportCode
        Get
            Return me_ReportCode
        End Get
    End Property

    ''' <summary>
    ''' A position managed by the caller; nothing in this class reads it.
    ''' </summary>
    Public Property Index() As Integer
        Get
            Return mi_Index
        End Get
        Set(ByVal Value As Integer)
            mi_Index = Value
        End Set
    End Property

End Class
