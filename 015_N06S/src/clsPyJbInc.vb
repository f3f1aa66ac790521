Imports RenbeTix.Support

''' <summary>
''' One income item of a pay's job package (clsPyJb), stored in aPyJbInc. Title, Abbreviation and
''' Anchor come from the company income in aCoInc; Save writes only the aPyJbInc columns.
''' </summary>
Public Class clsPyJbInc

    Private mi_Id As Integer
    Private mi_IdPyJb As Integer
    Private mi_IdCoInc As Integer
    Private me_Calculation As cEnum.IncCalculation
    Private mc_Hours As Decimal
    Private mc_Rate As Decimal
    Private mc_Amount As Decimal

    Private ms_Title As String
    Private ms_Abbreviation As String
    Private me_Anchor As cEnum.IncAnchor
    Private mi_ListPosition As Integer
    Private me_ReportCode As cEnum.ReportCode

    Private mi_Index As Integer

    ''' <summary>
    ''' An empty item; the caller fills it.
    ''' </summary>
    Sub New()

        mi_Id = 0
        mi_IdPyJb = 0
        mi_IdCoInc = 0
        mc_Hours = 0
        mc_Rate = 0
        mc_Amount = 0
        ms_Title = ""
        ms_Abbreviation = ""

    End Sub

    ''' <summary>
    ''' A new item (Id 0, no hours or amount) of the company income ai_IdCoInc, with its
    ''' calculation and rate.
    ''' </summary>
    Sub New(ByVal ai_IdCoInc As Integer)

        Dim lo_Command As New OleDb.OleDbCommand
        Dim lo_Reader As OleDb.OleDbDataReader

        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT Id, Title, Abbreviation, Anchor, Calculation, Rate, ListPosition, ReportCode " & _
                "FROM aCoInc WHERE Id = " & ai_IdCoInc
        lo_Reader = lo_Command.ExecuteReader
        lo_Reader.Read()

        mi_Id = 0
        mi_IdPyJb = 0
        mi_IdCoInc = lo_Reader.Item("Id")
        me_Calculation = lo_Reader.Item("Calculation")
        mc_Hours = 0
        mc_Rate = lo_Reader.Item("Rate")
        mc_Amount = 0
        ms_Title = lo_Reader.Item("Title")
        ms_Abbreviation = lo_Reader.Item("Abbreviation")
        me_Anchor = lo_Reader.Item("Anchor")
        mi_ListPosition = lo_Reader.Item("ListPosition")
        me_ReportCode = lo_Reader.Item("ReportCode")

        lo_Reader.Close()

    End Sub

    ''' <summary>
    ''' A saved item, read by its aPyJbInc Id. ab_GetAbbreviations is the package's choice of
    ''' abbreviations over titles; the item reads both.
    ''' </summary>
    Sub New(ByVal ai_Id As Integer, _
            ByVal ab_GetAbbreviations As Boolean)

        Dim lo_Command As New OleDb.OleDbCommand
        Dim lo_Reader As OleDb.OleDbDataReader

        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT aPyJbInc.*, Title, Abbreviation, Anchor, ListPosition, ReportCode " & _
                "FROM aCoInc INNER JOIN aPyJbInc ON aCoInc.Id = aPyJbInc.IdCoInc " & _
                "WHERE aPyJbInc.Id = " & ai_Id
        lo_Reader = lo_Command.ExecuteReader
        lo_Reader.Read()

        mi_Id = lo_Reader.Item("Id")
        mi_IdPyJb = lo_Reader.Item("IdPyJb")
        mi_IdCoInc = lo_Reader.Item("IdCoInc")
        me_Calculation = lo_Reader.Item("Calculation")
        mc_Hours = lo_Reader.Item("Hours")
        mc_Rate = lo_Reader.Item("Rate")
        mc_Amount = lo_Reader.Item("Amount")
        ms_Title = lo_Reader.Item("Title")
        ms_Abbreviation = lo_Reader.Item("Abbreviation")
        me_Anchor = lo_Reader.Item("Anchor")
        mi_ListPosition = lo_Reader.Item("ListPosition")
        me_ReportCode = lo_Reader.Item("ReportCode")

        lo_Reader.Close()

    End Sub

    ''' <summary>
    ''' A copy with the same Id, so Save on it writes the same row unless Id is set to 0.
    ''' </summary>
    Sub New(ByVal ao_PyJbInc As clsPyJbInc)

        mi_Id = ao_PyJbInc.Id
        mi_IdPyJb = ao_PyJbInc.IdPyJb
        mi_IdCoInc = ao_PyJbInc.IdCoInc
        me_Calculation = ao_PyJbInc.Calculation
        mc_Hours = ao_PyJbInc.Hours
        mc_Rate = ao_PyJbInc.Rate
        mc_Amount = ao_PyJbInc.Amount
        ms_Title = ao_PyJbInc.Title
        ms_Abbreviation = ao_PyJbInc.Abbreviation
        me_Anchor = ao_PyJbInc.Anchor
        mi_ListPosition = ao_PyJbInc.ListPosition
        me_ReportCode = ao_PyJbInc.ReportCode
        mi_Index = ao_PyJbInc.Index

    End Sub

    Public Sub Save()

        Dim lo_Builder As OleDb.OleDbCommandBuilder
        Dim lo_Command As New OleDb.OleDbCommand
        Dim lo_Adapter As OleDb.OleDbDataAdapter
        Dim lo_Table As DataTable
        Dim lo_NewRow As DataRow

        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT TOP 1 * FROM aPyJbInc WHERE Id =" & mi_Id
        lo_Adapter = New OleDb.OleDbDataAdapter
        lo_Adapter.SelectCommand = lo_Command
        lo_Builder = New OleDb.OleDbCommandBuilder(lo_Adapter)
        lo_Table = New DataTable
        lo_Adapter.Fill(lo_Table)

        If mi_Id = 0 Then
            lo_NewRow = lo_Table.NewRow
        Else
            lo_NewRow = lo_Table.Rows(0)
        End If

        lo_NewRow("IdPyJb") = mi_IdPyJb
        lo_NewRow("IdCoInc") = mi_IdCoInc
        lo_NewRow("Calculation") = me_Calculation
        lo_NewRow("Hours") = mc_Hours
        lo_NewRow("Rate") = mc_Rate
        lo_NewRow("Amount") = mc_Amount

        If mi_Id = 0 Then lo_Table.Rows.Add(lo_NewRow)

        lo_Adapter.Update(lo_Table)

        If mi_Id = 0 Then
            lo_Command.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPyJbInc"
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

    Public Property IdPyJb() As Integer
        Get
            Return mi_IdPyJb
        End Get
        Set(ByVal Value As Integer)
            mi_IdPyJb = Value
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

    Public Property Hours() As Decimal
        Get
            Return mc_Hours
        End Get
        Set(ByVal Value As Decimal)
            mc_Hours = Value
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

    Public Property Amount() As Decimal
        Get
            Return mc_Amount
        End Get
        Set(ByVal Value As Decimal)
            mc_Amount = Value
        End Set
    End Property

    Public Property Title() As String
        Get
            Return ms_Title
        End Get
        Set(ByVal Value As String)
            ms_Title = Value
        End Set
    End Property

    Public Property Abbreviation() As String
        Get
            Return ms_Abbreviation
        End Get
        Set(ByVal Value As String)
            ms_Abbreviation = Value
        End Set
    End Property

    Public Property Anchor() As cEnum.IncAnchor
        Get
            Return me_Anchor
        End Get
        Set(ByVal Value As cEnum.IncAnchor)
            me_Anchor = Value
        End Set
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
    ''' True when the company income's report code carries the NonMonetary flag.
    ''' </summary>
    Public ReadOnly Property NonMonetary() As Boolean
        Get
            Return (me_ReportCode And cEnum.ReportCode.NonMonetary) <> 0
        End Get
    End Property

    Public Property Index() As Integer
        Get
            Return mi_Index
        End Get
        Set(ByVal Value As Integer)
            mi_Index = Value
        End Set
    End Property

End Class
