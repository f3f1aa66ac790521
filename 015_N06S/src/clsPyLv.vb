Imports RenbeTix.Support

''' <summary>
''' One leave line of a pay, stored in aPyLv: the leave earned (or accrued) or used in the pay.
''' Title, Abbreviation and OvertimeFlag come from the company leave in aCoLv, BeginningBalance and
''' MaxBalance from the employee leave in aEmLv; Save writes only the aPyLv columns.
''' </summary>
Public Class clsPyLv

    Private mi_Id As Integer
    Private mi_IdPy As Integer
    Private mi_IdCoLv As Integer
    Private me_UseEarn As cEnum.LvUseEarn
    Private me_Calculation As Integer
    Private mi_AnnualUpdate As Integer
    Private md_BeginDate As Date
    Private md_EndDate As Date
    Private mc_Rate As Decimal
    Private mc_Amount As Decimal
    ' The amount as created or read from aPyLv, before any edit.
    Private mc_AmountInitial As Decimal

    Private ms_Title As String
    Private ms_Abbreviation As String
    Private mb_OvertimeFlag As Boolean
    Private mc_BeginningBalance As Decimal
    Private mc_MaxBalance As Decimal

    Private mi_Index As Integer

    ''' <summary>
    ''' An empty line; the caller fills it.
    ''' </summary>
    Sub New()

        mi_Id = 0
        mi_IdPy = 0
        mi_IdCoLv = 0
        md_BeginDate = #1/1/1753#
        md_EndDate = #1/1/1753#
        mc_Rate = 0
        mc_Amount = 0
        mc_AmountInitial = 0
        ms_Title = ""
        ms_Abbreviation = ""
        mc_MaxBalance = -1

    End Sub

    ' new 1
    ''' <summary>
    ''' A new line (Id 0, amount 0) for the employee leave ai_IdEmLv. An earning line takes the
    ''' company's earn calculation and the employee's rate and accrue date; a use line takes the
    ''' use calculation.
    ''' </summary>
    Sub New(ByVal ai_IdEmLv As Integer, _
            ByVal ae_UseEarn As cEnum.LvUseEarn)

        Dim lo_Command As New OleDb.OleDbCommand
        Dim lo_Reader As OleDb.OleDbDataReader

        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT aEmLv.IdCoLv, aEmLv.BeginningBalance, aEmLv.Rate, " & _
                "aEmLv.MaxBalance, aEmLv.AccrueDate, Title, Abbreviation, EarnCalculation, " & _
                "UseCalculation, OvertimeFlag " & _
                "FROM aCoLv INNER JOIN aEmLv ON aCoLv.Id = aEmLv.IdCoLv " & _
                "WHERE aEmLv.Id = " & ai_IdEmLv

        lo_Reader = lo_Command.ExecuteReader
        lo_Reader.Read()

        mi_Id = 0
        mi_IdPy = 0
        mi_IdCoLv = lo_Reader.Item("IdCoLv")
        me_UseEarn = ae_UseEarn
        Select Case ae_UseEarn
            Case cEnum.LvUseEarn.Use, cEnum.LvUseEarn.UseLeave, cEnum.LvUseEarn.Used
                me_Calculation = lo_Reader.Item("UseCalculation")
                mc_Rate = 0
                md_BeginDate = #1/1/1753#
            Case Else
                me_Calculation = lo_Reader.Item("EarnCalculation")
                mc_Rate = lo_Reader.Item("Rate")
                md_BeginDate = lo_Reader.Item("AccrueDate")
        End Select
        mi_AnnualUpdate = 0
        md_EndDate = #1/1/1753#
        mc_Amount = 0
        mc_AmountInitial = 0

        ms_Title = lo_Reader.Item("Title")
        ms_Abbreviation = lo_Reader.Item("Abbreviation")
        mb_OvertimeFlag = lo_Reader.Item("OvertimeFlag")
        mc_BeginningBalance = lo_Reader.Item("BeginningBalance")
        mc_MaxBalance = lo_Reader.Item("MaxBalance")

        mi_Index = 0

        lo_Reader.Close()

    End Sub

    ' new 2
    ''' <summary>
    ''' A saved line, read by its aPyLv Id; the balances come from employee ai_IdEm's leave.
    ''' </summary>
    Sub New(ByVal ai_Id As Integer, _
            ByVal ai_IdEm As Integer)

        Dim lo_Command As New OleDb.OleDbCommand
        Dim lo_Reader As OleDb.OleDbDataReader

        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT aPyLv.*, Title, Abbreviation, OvertimeFlag " & _
                "FROM aCoLv INNER JOIN aPyLv ON aCoLv.Id = aPyLv.IdCoLv " & _
                "WHERE aPyLv.Id = " & ai_Id

        lo_Reader = lo_Command.ExecuteReader
        lo_Reader.Read()

        mi_Id = lo_Reader.Item("Id")
        mi_IdPy = lo_Reader.Item("IdPy")
        mi_IdCoLv = lo_Reader.Item("IdCoLv")
        me_UseEarn = lo_Reader.Item("UseEarn")
        me_Calculation = lo_Reader.Item("Calculation")
        mi_AnnualUpdate = lo_Reader.Item("AnnualUpdate")
        md_BeginDate = lo_Reader.Item("BeginDate")
        md_EndDate = lo_Reader.Item("EndDate")
        mc_Rate = lo_Reader.Item("Rate")
        mc_Amount = lo_Reader.Item("Amount")
        mc_AmountInitial = mc_Amount
        ms_Title = lo_Reader.Item("Title")
        ms_Abbreviation = lo_Reader.Item("Abbreviation")
        mb_OvertimeFlag = lo_Reader.Item("OvertimeFlag")

        lo_Reader.Close()

        ' An employee without this leave keeps balance 0 and no maximum (-1).
        mc_BeginningBalance = 0
        mc_MaxBalance = -1
        lo_Command.CommandText = "SELECT BeginningBalance, MaxBalance FROM aEmLv " & _
                "WHERE IdEm = " & ai_IdEm & " AND IdCoLv = " & mi_IdCoLv
        lo_Reader = lo_Command.ExecuteReader
        If lo_Reader.Read() Then
            mc_BeginningBalance = lo_Reader.Item("BeginningBalance")
            mc_MaxBalance = lo_Reader.Item("MaxBalance")
        End If
        lo_Reader.Close()

    End Sub

    Public Sub Save()

        Dim lo_Builder As OleDb.OleDbCommandBuilder
        Dim lo_Command As New OleDb.OleDbCommand
        Dim lo_Adapter As OleDb.OleDbDataAdapter
        Dim lo_Table As DataTable
        Dim lo_NewRow As DataRow

        lo_Command.Connection = go_Company.Connection
        lo_Command.CommandText = "SELECT TOP 1 * FROM aPyLv WHERE Id =" & mi_Id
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

        lo_NewRow("IdPy") = mi_IdPy
        lo_NewRow("IdCoLv") = mi_IdCoLv
        lo_NewRow("UseEarn") = me_UseEarn
        lo_NewRow("Calculation") = me_Calculation
        lo_NewRow("AnnualUpdate") = mi_AnnualUpdate
        lo_NewRow("BeginDate") = md_BeginDate
        lo_NewRow("EndDate") = md_EndDate
        lo_NewRow("Rate") = mc_Rate
        lo_NewRow("Amount") = mc_Amount

        If mi_Id = 0 Then lo_Table.Rows.Add(lo_NewRow)

        lo_Adapter.Update(lo_Table)

        If mi_Id = 0 Then
            lo_Command.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPyLv"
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

    Public Property IdCoLv() As Integer
        Get
            Return mi_IdCoLv
        End Get
        Set(ByVal Value As Integer)
            mi_IdCoLv = Value
        End Set
    End Property

    Public Property UseEarn() As cEnum.LvUseEarn
        Get
            Return me_UseEarn
        End Get
        Set(ByVal Value As cEnum.LvUseEarn)
            me_UseEarn = Value
        End Set
    End Property

    ''' <summary>
    ''' A cEnum.LvCalculation value, or one raised by 1000 where an imported pay gives the amount
    ''' (PrivaDex's Payroll), so it is kept as an Integer.
    ''' </summary>
    Public Property Calculation() As Integer
        Get
            Return me_Calculation
        End Get
        Set(ByVal Value As Integer)
            me_Calculation = Value
        End Set
    End Property

    Public Property AnnualUpdate() As Integer
        Get
            Return mi_AnnualUpdate
        End Get
        Set(ByVal Value As Integer)
            mi_AnnualUpdate = Value
        End Set
    End Property

    Public Property BeginDate() As Date
        Get
            Return md_BeginDate
        End Get
        Set(ByVal Value As Date)
            md_BeginDate = Value
        End Set
    End Property

    Public Property EndDate() As Date
        Get
            Return md_EndDate
        End Get
        Set(ByVal Value As Date)
            md_EndDate = Value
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

    ''' <summary>The amount as created or read from aPyLv, before any edit.</summary>
    Public ReadOnly Property AmountInitial() As Decimal
        Get
            Return mc_AmountInitial
        End Get
    End Property

    Public Property Title() As String
        Get
            Return ms_Title
        End Get
        Set(ByVal Value As String)
            ms_Title = Value
        End Set
    End Property

    Public ReadOnly Property Abbreviation() As String
        Get
            Return ms_Abbreviation
        End Get
    End Property

    Public ReadOnly Property OvertimeFlag() As Boolean
        Get
            Return mb_OvertimeFlag
        End Get
    End Property

    Public ReadOnly Property BeginningBalance() As Decimal
        Get
            Return mc_BeginningBalance
        End Get
    End Property

    Public ReadOnly Property MaxBalance() As Decimal
        Get
            Return mc_MaxBalance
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
