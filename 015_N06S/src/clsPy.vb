' Builds one employee's pay record, either fresh from the employee's setup tables (aEm, aEmInc,
' aEmLv, aEmDed, aEmDD) or by reading a saved pay from aPy and its child tables. Either way it
' fills ordered ArrayLists of income, leave, deduction and direct-deposit items, each numbered
' with a 1-based Index in list-position order. GetYTD then adds up every active pay of the same
' employee dated on or before this pay's date into YTD lists and a FICA+Med sum. All queries run
' on go_Company.Connection, one command at a time, and each reader is closed before the next query
' runs.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen

Partial Public Class clsPy

    ''' <summary>The Status of a saved pay in aPy (Status.Active), as callers name it.</summary>
    Public Enum cnEnum_Status
        ''' <summary>
        ''' Uses the same value as Status.Active, so it can be compared directly with me_Status and
        ''' with aPy.Status.
        ''' </summary>
        Active = Status.Active
    End Enum

    ''' <summary>The pay header's status values in aPy, as callers name them.</summary>
    Public Class PayHeader
        Public Enum StatusTypes
            ''' <summary>
            ''' Final carries the same stored value as Status.Active, so a final pay header and an
            ''' active pay are indistinguishable in aPy.
            ''' </summary>
            Final = Status.Active
        End Enum
    End Class

#Region " Properties "

    ''' <summary>
    ''' Zero means the pay has not been saved; both the new-pay and default constructors set it, and
    ''' only the aPy constructor loads a real key.
    ''' </summary>
    Private mi_Id As Integer                'PRIMARY KEY
    Private mi_IdEm As Integer              'Foreign Key
    Private mi_IdDp As Integer              'Foreign Key
    Private mi_IdCkAct As Integer           'Foreign Key
    Private mi_IdUser As Integer            'Foreign Key
    Private mb_PayByJob As Boolean
    Private mb_PayByTime As Boolean
    ''' <summary>
    ''' Starts as Status.Active for a new pay; GetYTD counts only pays stored with this status.
    ''' </summary>
    Private me_Status As Status
    ''' <summary>
    ''' Pay date of this clsPy instance; constructing or loading another pay
    ''' does not change it.
    ''' </summary>
    Private md_PayDate As Date
    ''' <summary>
    ''' -1 for a pay built by the new-pay or default constructor; a saved pay keeps its stored
    ''' number.
    ''' </summary>
    Private mi_CheckNumber As Integer
    Private mb_Cleared As Boolean
    Private md_BeginDate As Date
    Private md_EndDate As Date
    Private me_Frequency As Frequency
    Private mc_GrossPay As Decimal
    Private mc_DDAmount As Decimal
    Private mc_NetPay As Decimal
    ''' <summary>
    ''' Weeks in one pay period, 52 divided by the numeric value of Frequency and then rounded; for
    ''' example, a Frequency value of 26 gives 52 / 26 = 2. A saved pay reloads its stored value and
    ''' does not recompute it.
    ''' </summary>
    Private mc_Weeks As Decimal
    'Note: bit Worksite must be defined
    'Each bit is 1 if FULLY updated in database - see 'Flow of database updates' document.
    Private ms_Switches As String

    'Header list
    Private mo_IncAL As New ArrayList

    ''' <summary>
    ''' When built from the employee, holds two entries per active leave type, an Earnings entry
    ''' followed by a UseLeave entry; a saved pay holds whatever aPyLv rows exist.
    ''' </summary>
    Private mo_LvAL As New ArrayList

    Private mo_DedAL As New ArrayList
    ''' <summary>
    ''' Direct-deposit items; only active aEmDD rows are used when building a new pay.
    ''' </summary>
    Private mo_DDAL As New ArrayList

    'Header YTD list
    Private mo_IncYTDAL As New ArrayList
    ''' <summary>
    ''' GetYTD appends to the YTD lists and does not clear them first.
    ''' </summary>
    Private mo_LvYTDAL As New ArrayList
    Private mo_DedYTDAL As New ArrayList

    'Unique collection for totals
    Private mo_JbAL As New ArrayList

    'Variables to facilitate totals calculations
    Private mb_JobsLoaded As Boolean     'if True, Jobs and totals have been loaded and calculated

    'Totals
    Private mc_FedTotal As Decimal
    Private mc_FICATotal As Decimal
    Private mc_MedTotal As Decimal
    ''' <summary>
    ''' Sum of YTD deduction amounts whose Anchor is 5 or 7; GetYTD resets it to zero before
    ''' summing.
    ''' </summary>
    Private mc_FICAMedYTD As Decimal
    Private mc_MinWage As Decimal       '(US)
    Private mc_Hours As Decimal
    Private mc_OTHours As Decimal

    Private mi_VoidCheckNumber As Integer
    Private ms_VoidSwitches As String


#End Region

#Region " Methods "

    ''' <summary>
    ''' Constructor used to create new payment from an employee.
    ''' </summary>
    Public Sub New(ByVal ad_PayDate As Date, _
                   ByVal ad_BeginDate As Date, _
                   ByVal ad_EndDate As Date, _
                   ByVal ai_IdEm As Integer)

        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_DA As OleDb.OleDbDataAdapter
        Dim lo_DR As OleDb.OleDbDataReader
        Dim lo_DT As DataTable
        Dim lo_DR2 As DataRow
        Dim li_ListPos As Integer
        ' Computed once and passed to every new clsPyDed.
        Dim li_Quarter As Integer = Quarter(ad_PayDate)
        Dim lo_Inc As clsPyInc
        Dim lo_Lv As clsPyLv
        Dim lo_DD As clsPyDD
        Dim lo_Ded As clsPyDed

        'Initialize defaults
        mi_Id = 0
        ' Same defaults as the parameterless constructor, except that the department, account and
        ' frequency come from aEm below.
        me_Status = Status.Active
        mi_CheckNumber = -1
        mb_Cleared = False
        mc_GrossPay = 0
        mc_DDAmount = 0
        mc_NetPay = 0
        ms_Switches = "00"

        mi_IdEm = ai_IdEm
        md_PayDate = ad_PayDate

        md_BeginDate = ad_BeginDate
        md_EndDate = ad_EndDate

        'Get values from aEm
        lo_Cmd = New OleDb.OleDbCommand()
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText _
            = "SELECT IdDp, IdCkAct, PayByJob, Frequency FROM aEm " _
            & "WHERE Id = " & ai_IdEm
        ' Read takes the single aEm row; if no row matches ai_IdEm, reading the first field fails
        ' instead of leaving defaults.
        lo_DR = lo_Cmd.ExecuteReader
        lo_DR.Read()
        mi_IdDp = CType(lo_DR("IdDp"), Integer)
        mi_IdCkAct = CType(lo_DR("IdCkAct"), Integer)
        ' The pay is attributed to the current user, not to anyone stored on aEm.
        mi_IdUser = go_User.Id
        mb_PayByJob = CType(lo_DR("PayByJob"), Boolean)
        ' A new pay always starts with pay-by-time off, whatever the employee setting.
        mb_PayByTime = False
        me_Frequency = CType(lo_DR("Frequency"), Frequency)
        ' The reader must be closed before the same command and connection run the following
        ' queries.
        lo_DR.Close()

        'mc_Weeks is calculated from the standard length of the pay period,
        'based on Frequency, although non-standard pay periods will give a slightly imprecise result.
        mc_Weeks = RenbeTix.Support.cGen.Round(CDec(52 / me_Frequency), RenbeTix.Support.cEnum.Round.Normal)

        'clsPyInc
        lo_Cmd.CommandText = _
            "SELECT aEmInc.Id " _
            & "FROM aCoInc INNER JOIN aEmInc ON aCoInc.Id = aEmInc.IdCoInc " _
            & "WHERE IdEm = " & mi_IdEm & " ORDER BY aCoInc.ListPosition;"

        ' Each section reuses lo_Cmd with new SQL but builds a fresh adapter and table, so rows
        ' from one section never mix into the next.
        lo_DA = New OleDb.OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd
        lo_DT = New DataTable
        lo_DA.Fill(lo_DT)
        ' Index restarts at 1 for every list and follows aCoInc.ListPosition, so it reflects
        ' company display order rather than employee row order.
        li_ListPos = 0
        For Each lo_DR2 In lo_DT.Rows
            li_ListPos += 1
            lo_Inc = New clsPyInc(CType(lo_DR2("Id"), Integer), _
                                      me_Frequency)
            lo_Inc.Index = li_ListPos
            mo_IncAL.Add(lo_Inc)
        Next

        'clsPyLv
        lo_Cmd.CommandText = _
            "SELECT aEmLv.Id " _
            & "FROM aCoLv INNER JOIN aEmLv ON aCoLv.Id = aEmLv.IdCoLv " _
            & "WHERE IdEm = " & mi_IdEm & " AND aEmLv.Status = " & Status.Active & " ORDER BY aCoLv.ListPosition;"
        ' Only leave rows whose aEmLv.Status is active are included, unlike income, which has no
        ' status filter.
        lo_DA = New OleDb.OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd
        lo_DT = New DataTable
        lo_DA.Fill(lo_DT)
        li_ListPos = 0
        For Each lo_DR2 In lo_DT.Rows
            ' Each leave type takes two consecutive indexes; with two leave types the first gets
            ' Earnings 1 and UseLeave 2, and the second gets 3 and 4.
            li_ListPos += 1
            lo_Lv = New clsPyLv(CType(lo_DR2("Id"), Integer), _
                                       LvUseEarn.Earnings)
            lo_Lv.Index = li_ListPos
            mo_LvAL.Add(lo_Lv)
            li_ListPos += 1
            lo_Lv = New clsPyLv(CType(lo_DR2("Id"), Integer), _
                                       LvUseEarn.UseLeave)
            lo_Lv.Index = li_ListPos
            mo_LvAL.Add(lo_Lv)
        Next

        'clsPyDed
        lo_Cmd.CommandText = _
            "SELECT aEmDed.Id, aEmDed.IdCoDed " _
            & "FROM aCoDed INNER JOIN aEmDed ON aCoDed.Id = aEmDed.IdCoDed " _
            & "WHERE IdEm = " & mi_IdEm & " AND aCoDed.Status = " & Status.Active & " ORDER BY aCoDed.ListPosition;"

        ' This filters on the company deduction's status (aCoDed), not on the employee row.
        lo_DA = New OleDb.OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd
        lo_DT = New DataTable
        lo_DA.Fill(lo_DT)
        li_ListPos = 0
        For Each lo_DR2 In lo_DT.Rows
            ' gb_DedActive decides again per company deduction; a skipped row does not use up an
            ' index, so the deduction indexes stay consecutive.
            If gb_DedActive(lo_DR2("IdCoDed")) Then
                li_ListPos += 1
                ' The quarter of the pay date goes to each deduction built here.
                lo_Ded = New clsPyDed(CType(lo_DR2("Id"), Integer), li_Quarter)
                lo_Ded.Index = li_ListPos
                mo_DedAL.Add(lo_Ded)
            End If
        Next

        'clsPyDD
        lo_Cmd.CommandText _
            = "SELECT Id FROM aEmDD " _
            & "WHERE IdEm = " & mi_IdEm & " AND IsActive <> 0 " _
            & "ORDER BY ListPosition"

        ' Only direct deposits with IsActive non-zero are copied, in their ListPosition order.
        lo_DA = New OleDb.OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd
        lo_DT = New DataTable
        lo_DA.Fill(lo_DT)
        li_ListPos = 0
        For Each lo_DR2 In lo_DT.Rows
            li_ListPos += 1
            ' The running position is passed to the constructor and is also set as Index.
            lo_DD = New clsPyDD(CType(lo_DR2("Id"), Integer), li_ListPos)
            lo_DD.Index = li_ListPos
            mo_DDAL.Add(lo_DD)
        Next

        'Get year and period YTD
        GetYTD()

    End Sub

    ''' <summary>
    ''' Constructor to read an existing payment from the database.
    ''' </summary>
    ''' <param name="ai_Id"></param>
    ''' <param name="ab_GetYTD"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal ai_Id As Integer, _
                   ByVal ab_GetYTD As Boolean)


        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_DR As OleDb.OleDbDataReader
        Dim lo_DA As OleDb.OleDbDataAdapter
        Dim lo_DT As DataTable
        Dim lo_DR2 As DataRow
        Dim li_x As Integer
        Dim lo_Inc As clsPyInc
        Dim lo_Lv As clsPyLv
        Dim lo_Ded As clsPyDed
        Dim lo_DD As clsPyDD

        '********************************************************************
        'Part I: Read data from aPy table
        '********************************************************************
        'Read values from aPy to initialize database fields
        lo_Cmd = New OleDb.OleDbCommand()
        lo_Cmd.Connection = go_Company.Connection
        ' All header columns come from the one aPy row; a missing Id makes the first field read
        ' fail.
        lo_Cmd.CommandText = "SELECT * FROM aPy WHERE Id = " & ai_Id
        lo_DR = lo_Cmd.ExecuteReader()
        lo_DR.Read()

        'Initialize global variables
        mi_Id = CType(lo_DR("Id"), Integer)
        mi_IdEm = CType(lo_DR("IdEm"), Integer)
        mi_IdDp = CType(lo_DR("IdDp"), Integer)
        mi_IdCkAct = CType(lo_DR("IdCkAct"), Integer)
        mi_IdUser = CType(lo_DR("IdUser"), Integer)

        mb_PayByJob = CType(lo_DR("PayByJob"), Boolean)
        mb_PayByTime = CType(lo_DR("PayByTime"), Boolean)
        me_Status = CType(lo_DR("Status"), Status)
        mc_GrossPay = CType(lo_DR("GrossPay"), Decimal)
        mc_DDAmount = CType(lo_DR("DDAmount"), Decimal)
        mc_NetPay = CType(lo_DR("NetPay"), Decimal)
        md_PayDate = CType(lo_DR("PayDate"), Date)
        mi_CheckNumber = CType(lo_DR("CheckNumber"), Integer)
        mb_Cleared = CType(lo_DR("Cleared"), Boolean)
        md_BeginDate = CType(lo_DR("BeginDate"), Date)
        md_EndDate = CType(lo_DR("EndDate"), Date)
        me_Frequency = CType(lo_DR("Frequency"), Frequency)
        ' Weeks and Switches are taken as saved, so a later change in Frequency does not alter
        ' them.
        mc_Weeks = CType(lo_DR("Weeks"), Decimal)
        ms_Switches = CType(lo_DR("Switches"), String)

        ' The reader must be closed here, before the same connection runs the child queries.
        lo_DR.Close()

        '********************************************************************
        'Part II: Read aPyInc, aPyLv, aPyDed, aPyDd
        '********************************************************************

        'Fill Income array
        lo_Cmd = New OleDb.OleDbCommand()
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = _
            "SELECT aPyInc.Id " _
            & "FROM aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc " _
            & "WHERE IdPy = " & mi_Id & " ORDER BY aCoInc.ListPosition;"

        lo_DA = New OleDb.OleDbDataAdapter()
        lo_DA.SelectCommand = lo_Cmd
        lo_DT = New DataTable()
        lo_DA.Fill(lo_DT)
        li_x = 0
        For Each lo_DR2 In lo_DT.Rows
            li_x += 1
            ' The single-argument constructors load saved child rows, unlike the employee-based
            ' ones above.
            lo_Inc = New clsPyInc(CType(lo_DR2("Id"), Integer))
            lo_Inc.Index = li_x
            mo_IncAL.Add(lo_Inc)
        Next

        'Fill Leave Array
        lo_Cmd.CommandText = _
            "SELECT aPyLv.Id " _
            & "FROM aCoLv INNER JOIN aPyLv ON aCoLv.Id = aPyLv.IdCoLv " _
            & "WHERE IdPy = " & mi_Id & " ORDER BY aCoLv.ListPosition, UseEarn, aPyLv.Id;"

        ' Ordering by ListPosition, then UseEarn, then Id keeps the Earnings and UseLeave rows of
        ' one leave type together in a stable order.
        lo_DA = New OleDb.OleDbDataAdapter()
        lo_DA.SelectCommand = lo_Cmd
        lo_DT = New DataTable()
        lo_DA.Fill(lo_DT)
        li_x = 0
        For Each lo_DR2 In lo_DT.Rows
            li_x += 1
            ' The employee Id is passed along with each saved leave row.
            lo_Lv = New clsPyLv(CType(lo_DR2("Id"), Integer), _
                                      mi_IdEm)
            lo_Lv.Index = li_x
            mo_LvAL.Add(lo_Lv)
        Next

        'Fill Deduction array
        lo_Cmd.CommandText = _
            "SELECT aPyDed.Id " _
            & "FROM aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed " _
            & "WHERE IdPy = " & mi_Id & " ORDER BY aCoDed.ListPosition;"

        lo_DA = New OleDb.OleDbDataAdapter()
        lo_DA.SelectCommand = lo_Cmd
        lo_DT = New DataTable()
        lo_DA.Fill(lo_DT)
        li_x = 0
        For Each lo_DR2 In lo_DT.Rows
            li_x += 1
            lo_Ded = New clsPyDed(CType(lo_DR2("Id"), Integer))
            lo_Ded.Index = li_x
            mo_DedAL.Add(lo_Ded)
        Next

        'clsPyDD
        lo_Cmd.CommandText = _
            "SELECT Id FROM aPyDD " _
            & "WHERE IdPy = " & mi_Id _
            & " ORDER BY ListPosition"
        ' Direct deposits keep their saved ListPosition order; Index is their 1-based position.
        lo_DA = New OleDb.OleDbDataAdapter()
        lo_DA.SelectCommand = lo_Cmd
        lo_DT = New DataTable()
        lo_DA.Fill(lo_DT)
        li_x = 0
        For Each lo_DR2 In lo_DT.Rows
            li_x += 1
            lo_DD = New clsPyDD(CType(lo_DR2("Id"), Integer))
            lo_DD.Index = li_x
            mo_DDAL.Add(lo_DD)
        Next

        'Get year and period YTD
        If ab_GetYTD Then GetYTD()

    End Sub

    ''' <summary>
    ''' Default constructor.
    ''' </summary>
    Public Sub New()

        'Initialize defaults
        mi_Id = 0
        me_Status = Status.Active
        mi_CheckNumber = -1
        mb_Cleared = False
        mc_GrossPay = 0
        mc_DDAmount = 0
        mc_NetPay = 0
        ms_Switches = "00"

        ' Placeholder defaults; no employee is set, so mi_IdEm remains 0 until assigned elsewhere.
        mi_IdDp = 1
        mi_IdCkAct = 0
        mi_IdUser = go_User.Id
        mb_PayByJob = False
        mb_PayByTime = False
        ' Weekly frequency also fixes mc_Weeks on the next line.
        me_Frequency = Frequency.Weekly
        mc_Weeks = RenbeTix.Support.cGen.Round(CDec(52 / me_Frequency), RenbeTix.Support.cEnum.Round.Normal)

    End Sub

    ''' <summary>
    ''' Fills the three YTD lists and mc_FICAMedYTD from every active aPy row of mi_IdEm with
    ''' PayDate not after md_PayDate, so mi_IdEm and md_PayDate must already be set.
    ''' </summary>
    Public Sub GetYTD()

        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_DR As OleDb.OleDbDataReader
        Dim li_CoInc As Integer
        Dim lo_DedYTD As clsPyDedYTD
        Dim lo_IncYTD As clsPyIncYTD
        Dim lo_LvYTD As clsPyLvYTD

        ' The pay date is placed between DTCHAR delimiters in each query, using its default string
        ' form.
        lo_Cmd.Connection = go_Company.Connection

        'First get year and quarter to date subtotals for each income item
        'and earning+leave totals.
        lo_Cmd.CommandText _
            = "SELECT Title, ListPosition, IdCoInc, NonMonetary, " _
            & "aPyInc.Calculation, aPyInc.Amount, aPyInc.Hours " _
            & "FROM aPy INNER JOIN (aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) " _
            & "ON aPy.Id = aPyInc.IdPy " _
            & "WHERE aPy.IdEm = " & mi_IdEm _
            & " AND aPy.PayDate <= " & DTCHAR & md_PayDate & DTCHAR _
            & " AND aPy.Status = " & Status.Active _
            & " ORDER BY ListPosition, IdCoInc "

        ' Rows come sorted by ListPosition and then IdCoInc, so all rows of one income type are
        ' adjacent. A new accumulator starts whenever IdCoInc changes, and the finished one is
        ' added first; li_CoInc = 0 means no group is open yet, which assumes no IdCoInc is 0.
        lo_DR = lo_Cmd.ExecuteReader
        li_CoInc = 0
        While lo_DR.Read
            ' Example: IdCoInc values 3, 3, 5 give two entries, one summing the two rows for 3 and
            ' one holding the single row for 5.
            If CType(lo_DR("IdCoInc"), Integer) <> li_CoInc Then
                If li_CoInc <> 0 Then
                    mo_IncYTDAL.Add(lo_IncYTD)
                End If
                li_CoInc = CType(lo_DR("IdCoInc"), Integer)
                lo_IncYTD = New clsPyIncYTD
                lo_IncYTD.IdCoInc = CType(lo_DR("IdCoInc"), Integer)
                lo_IncYTD.Title = CType(lo_DR("Title"), String)
                lo_IncYTD.NonMonetary = CType(lo_DR("NonMonetary"), Boolean)
            End If
            ' The Hours column holds hours for Hourly and Salary items and counts for Quantity and
            ' Pieces; any other Calc value adds only its Amount.
            Select Case CType(lo_DR("Calculation"), Calc)
                Case Calc.Hourly, Calc.Salary
                    lo_IncYTD.Hours += CType(lo_DR("Hours"), Decimal)
                Case Calc.Quantity
                    lo_IncYTD.Pieces += CType(lo_DR("Hours"), Decimal)
                Case Calc.Pieces
                    lo_IncYTD.Pieces += CType(lo_DR("Hours"), Decimal)
            End Select
            lo_IncYTD.Amount += CType(lo_DR("Amount"), Decimal)

        End While
        lo_DR.Close()
        ' Adds the last open group; with no rows, li_CoInc is still 0 and the list stays empty.
        If li_CoInc <> 0 Then
            mo_IncYTDAL.Add(lo_IncYTD)
        End If

        ' Unlike income, leave totals are summed by the database, giving one row per leave type
        ' and UseEarn direction.
        lo_Cmd.CommandText _
            = "SELECT Title, ShortTitle, Abbreviation, ListPosition, " _
            & "IdCoLv, UseEarn, SUM(Amount) as TotalAmount, SUM(AnnualUpdate) " _
            & "as TotalUpdate FROM aPy INNER JOIN " _
            & "(aCoLv INNER JOIN aPyLv ON aCoLv.Id = aPyLv.IdCoLv) " _
            & "ON aPy.Id = aPyLv.IdPy WHERE aPy.IdEm = " & mi_IdEm _
            & " AND aPy.PayDate <= " & DTCHAR & md_PayDate & DTCHAR _
            & " AND aPy.Status = " & Status.Active _
            & " GROUP BY Title, ShortTitle, Abbreviation, ListPosition, IdCoLv, UseEarn ORDER BY ListPosition "

        lo_DR = lo_Cmd.ExecuteReader
        While lo_DR.Read
            ' Rows without an IdCoLv are skipped and add nothing to the leave YTD list.
            If Not IsDBNull(lo_DR("IdCoLv")) Then
                lo_LvYTD = New clsPyLvYTD
                lo_LvYTD.Title = CType(lo_DR("Title"), String)
                lo_LvYTD.ShortTitle = CType(lo_DR("ShortTitle"), String)
                lo_LvYTD.Abbreviation = CType(lo_DR("Abbreviation"), String)
                lo_LvYTD.IdCoLv = CType(lo_DR("IdCoLv"), Integer)
                lo_LvYTD.UseEarn = CType(lo_DR("UseEarn"), LvUseEarn)
                ' The summed AnnualUpdate is converted to Integer.
                lo_LvYTD.AnnualUpdate = CType(lo_DR("TotalUpdate"), Integer)
                lo_LvYTD.Amount = CType(lo_DR("TotalAmount"), Decimal)
                mo_LvYTDAL.Add(lo_LvYTD)
            End If
        End While
        lo_DR.Close()

        'Then get totals for each deduction
        lo_Cmd.CommandText _
            = "SELECT Title, ListPosition, IdCoDed, Anchor, Payer, TaxDed, " _
            & "SUM(Pot) AS TotalPot, SUM(Amount) AS TotalAmount " _
            & "FROM aCoDed INNER JOIN (aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy) " _
            & "ON aCoDed.Id = aPyDed.IdCoDed " _
            & "WHERE aPy.IdEm = " & mi_IdEm _
            & " AND aPy.PayDate <= " & DTCHAR & md_PayDate & DTCHAR _
            & " AND aPy.Status = " & Status.Active _
            & " GROUP BY Title, ListPosition, IdCoDed, Anchor, Payer, TaxDed ORDER BY ListPosition"

        lo_DR = lo_Cmd.ExecuteReader
        ' Reset so that the sum reflects only this query's rows.
        mc_FICAMedYTD = 0
        While lo_DR.Read
            lo_DedYTD = New clsPyDedYTD
            lo_DedYTD.Title = CType(lo_DR("Title"), String)
            lo_DedYTD.IdCoDed = CType(lo_DR("IdCoDed"), Integer)
            lo_DedYTD.Payer = CType(lo_DR("Payer"), DedPayer)
            lo_DedYTD.TaxDed = CType(lo_DR("TaxDed"), TaxDed)
            lo_DedYTD.Pot = CType(lo_DR("TotalPot"), Decimal)
            lo_DedYTD.Amount = CType(lo_DR("TotalAmount"), Decimal)
            mo_DedYTDAL.Add(lo_DedYTD)
            'Accumulate YTD FICA+Med for the YTD FICA+Med warning.
            If CType(lo_DR("Anchor"), Integer) = 5 Or CType(lo_DR("Anchor"), Integer) = 7 Then
                mc_FICAMedYTD += lo_DedYTD.Amount
            End If
        End While
        lo_DR.Close()

    End Sub


#End Region


End Class
