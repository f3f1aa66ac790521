' Holds one pay record from table aPa, together with its component, tax, direct-deposit and job
' child lists and year-to-date totals, all read and written through the shared go_Company
' connection. One constructor builds an unsaved record from a recurring setup in aRc and always
' loads YTD, another reloads a saved record by Id with optional YTD, and the parameterless one
' starts a blank record. ApplyJobs folds loaded job lines into component hours and amounts.
' Calculate then works only in memory: it fills tax pots and gross pay from components, computes
' anchored taxes before the rest so the state tax sees mc_FedTotal, and finally splits net pay
' across direct deposits. Save writes the header and then each child under the header's Id, and
' VoidOnly, VoidAndModify and Delete each set status and switches before calling Save.
Imports RenbeTix

Public Class clsPa

#Region " Declarations "

    'PayHeader table
    Private mi_Id As Integer
    ''' <summary>
    ''' Links the record to its recurring setup; GetYTD filters on this Id, so YTD totals cover
    ''' every Complete record of the same setup.
    ''' </summary>
    Private mi_IdRc As Integer
    Private mi_IdDp As Integer
    Private mi_IdCkAct As Integer
    Private mi_IdUser As Integer
    Private me_FormType As Support.cEnum.Form1099Type
    Private mb_PayByJob As Boolean
    Private me_Status As Support.cEnum.Status
    Private md_PayDate As Date
    ''' <summary>
    ''' Stays -1 until a number is assigned; ModifyText treats any value of 0 or more as assigned.
    ''' </summary>
    Private mi_CheckNumber As Integer
    Private mb_Cleared As Boolean

    Private md_BeginDate As Date
    Private md_EndDate As Date
    Private me_Frequency As Support.cEnum.Frequency
    Private mc_GrossPay As Decimal
    Private mc_DDAmount As Decimal
    Private mc_NetPay As Decimal
    ''' <summary>
    ''' Flag string that is read and changed only through Support.cGen bit helpers with PySwitches
    ''' members; every new record starts as "00".
    ''' </summary>
    Private ms_Switches As String

    'Collections
    Private mo_CmpAL As New ArrayList
    Private mo_TaxAL As New ArrayList
    Private mo_DDAL As New ArrayList
    ''' <summary>
    ''' Filled only by GetYTD, which appends to both YTD lists and never clears them.
    ''' </summary>
    Private mo_CmpYTDAL As New ArrayList
    ''' <summary>
    ''' CalculateCutoff reads an empty list as a check with no history and caps each tax by its
    ''' Cutoff alone.
    ''' </summary>
    Private mo_TaxYTDAL As New ArrayList
    ''' <summary>
    ''' Empty until LoadJobs runs or a list is assigned through JbAL; Save and ApplyJobs both use
    ''' whatever it holds at that moment.
    ''' </summary>
    Private mo_JbAL As New ArrayList

    ''' <summary>
    ''' Set by LoadJobs so its query runs at most once per object.
    ''' </summary>
    Private mb_JobsLoaded As Boolean

    'Calc decimals
    Private mc_FedTotal As Decimal
    ''' <summary>
    ''' Total hourly hours, rebuilt from zero by each Calculate.
    ''' </summary>
    Private mc_Hours As Decimal

    'Void extents
    Private mi_VoidCheckNumber As Integer
    ''' <summary>
    ''' Switch string Save writes for the voided row, filled by VoidOnly or through VoidSwitches.
    ''' </summary>
    Private ms_VoidSwitches As String

#End Region

#Region " Public Properties "

    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Integer)
            mi_Id = Value
        End Set
    End Property
    Public Property IdRc() As Integer
        Get
            Return mi_IdRc
        End Get
        Set(ByVal Value As Integer)
            mi_IdRc = Value
        End Set
    End Property
    Public Property IdDp() As Integer
        Get
            Return mi_IdDp
        End Get
        Set(ByVal Value As Integer)
            mi_IdDp = Value
        End Set
    End Property
    Public Property IdCkAct() As Integer
        Get
            Return mi_IdCkAct
        End Get
        Set(ByVal Value As Integer)
            mi_IdCkAct = Value
        End Set
    End Property
    Public Property IdUser() As Integer
        Get
            Return mi_IdUser
        End Get
        Set(ByVal Value As Integer)
            mi_IdUser = Value
        End Set
    End Property
    Public Property FormType() As Support.cEnum.Form1099Type
        Get
            Return me_FormType
        End Get
        Set(ByVal Value As Support.cEnum.Form1099Type)
            me_FormType = Value
        End Set
    End Property
    Public Property PayByJob() As Boolean
        Get
            Return mb_PayByJob
        End Get
        Set(ByVal Value As Boolean)
            mb_PayByJob = Value
        End Set
    End Property
    Public Property Status() As Support.cEnum.Status
        Get
            Return me_Status
        End Get
        Set(ByVal Value As Support.cEnum.Status)
            me_Status = Value
        End Set
    End Property
    Public Property CheckNumber() As Integer
        Get
            Return mi_CheckNumber
        End Get
        Set(ByVal Value As Integer)
            mi_CheckNumber = Value
        End Set
    End Property
    Public Property Cleared() As Boolean
        Get
            Return mb_Cleared
        End Get
        Set(ByVal Value As Boolean)
            mb_Cleared = Value
        End Set
    End Property
    Public Property GrossPay() As Decimal
        Get
            Return mc_GrossPay
        End Get
        Set(ByVal Value As Decimal)
            mc_GrossPay = Value
        End Set
    End Property
    Public Property DDAmount() As Decimal
        Get
            Return mc_DDAmount
        End Get
        Set(ByVal Value As Decimal)
            mc_DDAmount = Value
        End Set
    End Property
    Public Property NetPay() As Decimal
        Get
            Return mc_NetPay
        End Get
        Set(ByVal Value As Decimal)
            mc_NetPay = Value
        End Set
    End Property
    Public Property PayDate() As Date
        Get
            Return md_PayDate
        End Get
        Set(ByVal Value As Date)
            md_PayDate = Value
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
    Public Property Frequency() As Support.cEnum.Frequency
        Get
            Return me_Frequency
        End Get
        Set(ByVal Value As Support.cEnum.Frequency)
            me_Frequency = Value
        End Set
    End Property
    Public Property Switches() As String
        Get
            Return ms_Switches
        End Get
        Set(ByVal Value As String)
            ms_Switches = Value
        End Set
    End Property
    Public ReadOnly Property HoursMap() As String
        Get
            ' Builds a bit mask of the component kinds present: hourly adds 1, piece adds 2, tips
            ' adds 4, so hourly plus tips components give 5, which is passed to HoursAsString.
            Dim l_Map As Integer
            Dim lk_PaCmp As clsPaCmp

            For Each lk_PaCmp In mo_CmpAL
                Select Case lk_PaCmp.Calculation
                    Case Support.cEnum.CmpCalculation.Hourly : l_Map = l_Map Or 1
                    Case Support.cEnum.CmpCalculation.Piece : l_Map = l_Map Or 2
                    Case Support.cEnum.CmpCalculation.Tips : l_Map = l_Map Or 4
                End Select
            Next

            Return Support.cGen.HoursAsString(l_Map)
        End Get
    End Property

    'Collections
    Public Property CmpAL() As ArrayList
        Get
            ' Returns the list object itself, so callers that add or remove items change this
            ' record's children directly.
            Return mo_CmpAL
        End Get
        Set(ByVal Value As ArrayList)
            mo_CmpAL = Value
        End Set
    End Property
    Public ReadOnly Property CmpYTDAL() As ArrayList
        Get
            ' Read-only because only GetYTD fills it.
            Return mo_CmpYTDAL
        End Get
    End Property
    Public Property TaxAL() As ArrayList
        Get
            Return mo_TaxAL
        End Get
        Set(ByVal Value As ArrayList)
            mo_TaxAL = Value
        End Set
    End Property
    Public ReadOnly Property TaxYTDAL() As ArrayList
        Get
            Return mo_TaxYTDAL
        End Get
    End Property
    Public Property DDAL() As ArrayList
        Get
            Return mo_DDAL
        End Get
        Set(ByVal Value As ArrayList)
            mo_DDAL = Value
        End Set
    End Property
    Public Property JbAL() As ArrayList
        Get
            Return mo_JbAL
        End Get
        Set(ByVal Value As ArrayList)
            mo_JbAL = Value
        End Set
    End Property
    Public ReadOnly Property JobsLoaded() As Boolean
        Get
            ' True after the first LoadJobs call, even when that call found no job rows.
            Return mb_JobsLoaded
        End Get
    End Property

    'Void extents
    Public WriteOnly Property VoidCheckNumber() As Integer
        Set(ByVal Value As Integer)
            ' Must be set before VoidAndModify, because that method reads this value without
            ' setting it.
            mi_VoidCheckNumber = Value
        End Set
    End Property
    Public WriteOnly Property VoidSwitches() As String
        Set(ByVal Value As String)
            ' Must be set before VoidAndModify; Save toggles its Exported bit and writes it to the
            ' old row.
            ms_VoidSwitches = Value
        End Set
    End Property

#End Region

#Region " mu_ReadOnlyProperties "

    Public ReadOnly Property ModifyText() As String
        Get
            ' Builds a warning from the check number and three switches; the result is empty when
            ' none of them applies.
            Dim lb_Printed As Boolean
            Dim lb_CheckPrinted As Boolean
            Dim lb_Exported As Boolean
            Dim lb_DDPrinted As Boolean
            Dim ls_Text As String

            ' A check number of 0 or more counts as assigned, which is separate from the
            ' CheckPrinted switch, so either one alone gives its own message.
            lb_Printed = (mi_CheckNumber >= 0)
            lb_CheckPrinted = Support.cGen.BitCheck(ms_Switches, Support.cEnum.PySwitches.CheckPrinted)
            lb_DDPrinted = Support.cGen.BitCheck(ms_Switches, Support.cEnum.PySwitches.DDProcessed)
            lb_Exported = Support.cGen.BitCheck(ms_Switches, Support.cEnum.PySwitches.Exported)
            ' Each message ends in a space so the parts join without separators; with all four
            ' flags set the text holds three sentences.
            ls_Text = ""

            If lb_Printed Or lb_CheckPrinted Then
                If lb_Printed And lb_CheckPrinted Then
                    ls_Text = "This record has been assigned a check number and the check has been printed. "
                ElseIf lb_Printed Then
                    ls_Text = "This record has been assigned a check number. "
                Else
                    ls_Text = "A check for this record has been printed. "
                End If
            End If

            If lb_DDPrinted Then
                ls_Text = ls_Text & "The direct deposit data for this record has already been processed. "
            End If

            If lb_Exported Then
                ls_Text = ls_Text & "The data in this record has been exported. "
            End If

            Return ls_Text
        End Get
    End Property

#End Region

#Region " Constructors "

    'Intended to create new Pa from the recurring record
    Public Sub New(ByVal ad_PayDate As Date, ByVal ad_BeginDate As Date, ByVal ad_EndDate As Date, ByVal ai_IdRc As Integer)
        ' This builds an unsaved record (Id 0, Active) from a recurring setup. Children come from
        ' the setup's lines, and YTD is always loaded so cutoffs count earlier checks.
        Dim lk_Command As OleDb.OleDbCommand
        ' Any failed query throws out of the constructor, leaving the object unbuilt.
        Dim lk_Adapter As OleDb.OleDbDataAdapter
        Dim lk_Data As OleDb.OleDbDataReader

        Dim lk_PaCmp As clsPaCmp
        Dim lk_PaDD As clsPaDD
        Dim lk_PaTax As clsPaTax
        Dim lk_Row As DataRow
        Dim ll_Table As DataTable

        Dim li_Count As Integer
        Dim li_Quarter As Integer

        ' The quarter of the pay date is passed to every tax child built below.
        li_Quarter = Support.cGen.Quarter(ad_PayDate)

        'Instantiate
        mi_Id = 0
        ' Id 0 is what makes Save insert instead of update.
        me_Status = Support.cEnum.Status.Active
        ' -1 marks no check number, the value ModifyText reads as unassigned.
        mi_CheckNumber = -1
        mb_Cleared = False
        mc_GrossPay = 0
        mc_DDAmount = 0
        mc_NetPay = 0
        ms_Switches = "00"

        'Read IDs and info from aRc 
        mi_IdRc = ai_IdRc
        md_PayDate = ad_PayDate
        md_BeginDate = ad_BeginDate
        md_EndDate = ad_EndDate

        'Create new command object
        lk_Command = New OleDb.OleDbCommand
        ' OleDb commands need the shared connection already open before ExecuteReader runs.
        lk_Command.Connection = go_Company.Connection
        ' The Id is joined into the SQL text as a number.
        lk_Command.CommandText = "SELECT IdDp, IdCkAct, PayByJob, FormType, Frequency FROM aRc WHERE Id = " & ai_IdRc

        'Read, set,and close
        lk_Data = lk_Command.ExecuteReader
        ' If no aRc row matches, Read returns False and the field reads that follow throw.
        lk_Data.Read()
        mi_IdDp = lk_Data("IdDp")
        mi_IdCkAct = lk_Data("IdCkAct")
        ' The user comes from the signed-in user, not from the setup row.
        mi_IdUser = go_User.Id
        me_FormType = lk_Data("FormType")
        mb_PayByJob = lk_Data("PayByJob")
        me_Frequency = lk_Data("Frequency")
        ' The reader is closed before the same command is reused, since the connection serves one
        ' open reader at a time.
        lk_Data.Close()

        'Get Cmp IDs
        lk_Command.CommandText = "SELECT aRcCmp.Id " & _
                                "FROM aCoCmp INNER JOIN aRcCmp ON aCoCmp.Id = aRcCmp.IdCoCmp " & _
                                "WHERE IdRc = " & mi_IdRc & _
                                " ORDER BY aCoCmp.ListPosition;"
        'Create new Data Adapter and DataTable
        lk_Adapter = New OleDb.OleDbDataAdapter
        ' The join to aCoCmp exists for its ListPosition, so children follow the company list
        ' order and not their own row order.
        lk_Adapter.SelectCommand = lk_Command
        ll_Table = New DataTable

        'Fill, instantiate child Pa, and add to AL
        lk_Adapter.Fill(ll_Table)

        ' Index restarts at 1 for each list and matches the position in the list.
        li_Count = 0
        For Each lk_Row In ll_Table.Rows
            li_Count = li_Count + 1
            ' The Id here is an aRcCmp row Id, whereas the standard constructor passes aPaCmp Ids
            ' with the one-argument form.
            lk_PaCmp = New clsPaCmp(lk_Row("Id"), True)
            lk_PaCmp.Index = li_Count
            mo_CmpAL.Add(lk_PaCmp)
        Next

        'Get Tax IDs
        lk_Command.CommandText = "SELECT aRcTax.Id " & _
                                "FROM aCoTax INNER JOIN aRcTax ON aCoTax.Id = aRcTax.IdCoTax " & _
                                "WHERE IdRc = " & mi_IdRc & _
                                " ORDER BY aCoTax.ListPosition;"

        'Create new Data Adapter and DataTable
        lk_Adapter = New OleDb.OleDbDataAdapter
        lk_Adapter.SelectCommand = lk_Command
        ll_Table = New DataTable

        'Fill, instantiate child Pa, and add to AL
        lk_Adapter.Fill(ll_Table)

        li_Count = 0
        For Each lk_Row In ll_Table.Rows
            li_Count = li_Count + 1
            ' Each tax child receives the pay-date quarter computed above.
            lk_PaTax = New clsPaTax(lk_Row("Id"), li_Quarter)
            lk_PaTax.Index = li_Count
            mo_TaxAL.Add(lk_PaTax)
        Next

        'Get DD IDs
        lk_Command.CommandText = "SELECT Id FROM aRcDD " & _
                                "WHERE IdRc = " & mi_IdRc & _
                                " AND IsActive <> 0 " & _
                                "ORDER BY ListPosition"

        'CreateNewDataAdapter and DataTable
        lk_Adapter = New OleDb.OleDbDataAdapter
        lk_Adapter.SelectCommand = lk_Command
        ll_Table = New DataTable

        'Fill, instantiate child Pa, and add to AL
        lk_Adapter.Fill(ll_Table)

        li_Count = 0
        For Each lk_Row In ll_Table.Rows
            li_Count = li_Count + 1
            ' The running count goes to the constructor and is also written to Index.
            lk_PaDD = New clsPaDD(lk_Row("Id"), li_Count)
            lk_PaDD.Index = li_Count
            mo_DDAL.Add(lk_PaDD)
        Next

        'Execute GetYTD subroutine
        GetYTD()
    End Sub

    'Standard constructor
    Public Sub New(ByVal ai_Id As Integer, ByVal ab_GetYTD As Boolean)
        ' Rebuilds a saved record and its children in the same list orders as the recurring
        ' constructor; without ab_GetYTD the YTD lists stay empty, so cutoffs cap each tax by this
        ' check alone.
        Dim lk_Adapter As OleDb.OleDbDataAdapter
        Dim lk_Command As OleDb.OleDbCommand
        Dim lk_Data As OleDb.OleDbDataReader
        Dim lk_PaCmp As clsPaCmp
        Dim lk_PaDD As clsPaDD
        Dim lk_PaTax As clsPaTax
        Dim ls_SQL As String
        Dim lk_Row As DataRow
        Dim ll_Table As DataTable
        Dim li_Count As Integer

        lk_Command = New OleDb.OleDbCommand
        lk_Command.Connection = go_Company.Connection

        ' SELECT * supplies every header column read below.
        lk_Command.CommandText = "SELECT * FROM aPa WHERE Id = " & ai_Id

        'Read, set and close
        lk_Data = lk_Command.ExecuteReader
        ' As in the recurring constructor, a missing row makes the field reads throw.
        lk_Data.Read()
        mi_Id = lk_Data("Id")
        mi_IdRc = lk_Data("IdRc")
        mi_IdDp = lk_Data("IdDp")
        mi_IdCkAct = lk_Data("IdCkAct")
        mi_IdUser = lk_Data("IdUser")
        me_FormType = lk_Data("FormType")
        mb_PayByJob = lk_Data("PayByJob")
        me_Status = lk_Data("Status")
        mc_GrossPay = lk_Data("GrossPay")
        mc_DDAmount = lk_Data("DDAmount")
        mc_NetPay = lk_Data("NetPay")
        md_PayDate = lk_Data("PayDate")
        ' Saved check numbers come back as stored, so -1 still means none was assigned.
        mi_CheckNumber = lk_Data("CheckNumber")
        mb_Cleared = lk_Data("Cleared")
        md_BeginDate = lk_Data("BeginDate")
        md_EndDate = lk_Data("EndDate")
        me_Frequency = lk_Data("Frequency")
        ms_Switches = lk_Data("Switches")
        lk_Data.Close()

        'Get Cmp IDs
        lk_Command.CommandText = "SELECT aPaCmp.Id " & _
                                "FROM aCoCmp INNER JOIN aPaCmp ON aCoCmp.Id = aPaCmp.IdCoCmp " & _
                                "WHERE IdPa = " & mi_Id & _
                                " ORDER BY aCoCmp.ListPosition;"
        'Create New Data Adapter And DataTable
        lk_Adapter = New OleDb.OleDbDataAdapter
        lk_Adapter.SelectCommand = lk_Command
        ll_Table = New DataTable

        'Fill, instantiate child Pa, and add To AL
        lk_Adapter.Fill(ll_Table)

        li_Count = 0
        For Each lk_Row In ll_Table.Rows
            li_Count = li_Count + 1
            ' The one-argument child constructors load saved aPaCmp, aPaTax and aPaDD rows by Id.
            lk_PaCmp = New clsPaCmp(lk_Row("Id"))
            lk_PaCmp.Index = li_Count
            mo_CmpAL.Add(lk_PaCmp)
        Next

        'Get Tax IDs
        lk_Command.CommandText = "SELECT aPaTax.Id " & _
                                "FROM aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax " & _
                                "WHERE IdPa = " & mi_Id & _
                                " ORDER BY aCoTax.ListPosition;"
        'Create New Data Adapter And DataTable
        lk_Adapter = New OleDb.OleDbDataAdapter
        lk_Adapter.SelectCommand = lk_Command
        ll_Table = New DataTable

        'Fill, instantiate child Pa, and add To AL
        lk_Adapter.Fill(ll_Table)

        li_Count = 0
        For Each lk_Row In ll_Table.Rows
            li_Count = li_Count + 1
            lk_PaTax = New clsPaTax(lk_Row("Id"))
            lk_PaTax.Index = li_Count
            mo_TaxAL.Add(lk_PaTax)
        Next

        'Build SQL string and retrieve child Ids
        ls_SQL = "SELECT Id FROM aPaDD " & _
                 "WHERE IdPa = " & mi_Id & _
                 " ORDER BY ListPosition"
        'Create New Data Adapter And DataTable
        lk_Adapter = New OleDb.OleDbDataAdapter
        ' The direct-deposit query uses a new command on the same connection and orders by the
        ' lines' own ListPosition, with no join to a company table.
        lk_Adapter.SelectCommand = New OleDb.OleDbCommand(ls_SQL, go_Company.Connection)
        ll_Table = New DataTable

        'Fill, instantiate child Pa, and add To AL
        lk_Adapter.Fill(ll_Table)

        li_Count = 0
        For Each lk_Row In ll_Table.Rows
            li_Count = li_Count + 1
            lk_PaDD = New clsPaDD(lk_Row("Id"))
            lk_PaDD.Index = li_Count
            mo_DDAL.Add(lk_PaDD)
        Next

        'Execute GetYTD subroutine
        If ab_GetYTD Then GetYTD()

    End Sub

    'Initializes properties prior to entry of new variable pay period
    Public Sub New()
        'Instantiate
        mi_Id = 0
        ' This starts an unsaved Active record with empty collections and the current user.
        me_Status = Support.cEnum.Status.Active
        ' Collections stay empty and no YTD is loaded, so any cutoff applies to this check alone.
        mi_CheckNumber = -1
        mb_Cleared = False
        mc_GrossPay = 0
        mc_DDAmount = 0
        mc_NetPay = 0
        ms_Switches = "00"
        ' Department, check account, frequency and form type get fixed starting values that
        ' callers overwrite for real entries.
        mi_IdDp = 1
        mi_IdCkAct = 0
        mi_IdUser = go_User.Id
        mb_PayByJob = False
        me_Frequency = 52
        me_FormType = 4
    End Sub

#End Region

#Region " Private Subroutines "

    ''' <summary>
    ''' Loads totals from every Complete record of the same recurring setup with a pay date on or
    ''' before this one, including this record itself when it is saved and Complete; components are
    ''' grouped in code, while taxes are summed by the query.
    ''' </summary>
    Public Sub GetYTD()
        Dim lk_Command As New OleDb.OleDbCommand
        Dim lk_Data As OleDb.OleDbDataReader
        ' Starts as Nothing so the compiler accepts its use inside the loop before the first group
        ' creates it.
        Dim lk_PaCmpYTD As clsPaCmpYTD = Nothing
        Dim lk_PaTaxYTD As clsPaTaxYTD
        Dim li_Idx As Integer

        ' The date literal below is built with CStr, so its text follows the current culture,
        ' wrapped in DTCHAR delimiters.
        lk_Command.Connection = go_Company.Connection

        'YTD Cmps
        lk_Command.CommandText = "SELECT Title, ListPosition, IdCoCmp, NonMonetary, aPaCmp.Calculation, " & _
                                 "aPaCmp.Amount, aPaCmp.Hours " & _
                                 "FROM aPa INNER JOIN (aCoCmp INNER JOIN aPaCmp ON aCoCmp.Id = aPaCmp.IdCoCmp) " & _
                                 "ON aPa.Id = aPaCmp.IdPa " & _
                                 "WHERE aPa.IdRc = " & mi_IdRc & _
                                 " AND aPa.PayDate <= " & DTCHAR & CStr(md_PayDate) & DTCHAR & _
                                 " AND aPa.Status = " & Support.cEnum.Status.Complete & _
                                 " ORDER BY ListPosition, IdCoCmp "

        lk_Data = lk_Command.ExecuteReader
        ' Zero means no group is open yet, which relies on no component having IdCoCmp 0.
        li_Idx = 0

        While lk_Data.Read
            ' A new group starts whenever IdCoCmp changes; since rows are sorted by ListPosition
            ' and then IdCoCmp, rows (5, 8 h), (5, 10 h), (7, 4 h) give a component 5 total of 18
            ' hours and then a new component 7.
            If lk_Data("IdCoCmp") <> li_Idx Then 'New record
                If li_Idx <> 0 Then 'Pass on
                    mo_CmpYTDAL.Add(lk_PaCmpYTD)
                End If
                li_Idx = lk_Data("IdCoCmp")
                lk_PaCmpYTD = New clsPaCmpYTD
                lk_PaCmpYTD.IdCoCmp = lk_Data("IdCoCmp")
                lk_PaCmpYTD.Title = lk_Data("Title")
                lk_PaCmpYTD.NonMonetary = lk_Data("NonMonetary")
            End If
            ' The Hours column feeds Hours for hourly components and Pieces for piece and tips
            ' components.
            Select Case lk_Data("Calculation")
                Case Support.cEnum.CmpCalculation.Hourly 'hourly
                    lk_PaCmpYTD.Hours += lk_Data("Hours")
                Case Support.cEnum.CmpCalculation.Piece, _
                     Support.cEnum.CmpCalculation.Tips 'piece, tips
                    lk_PaCmpYTD.Pieces += lk_Data("Hours")
            End Select
            ' Amount adds up whatever the calculation type, including types that add to neither
            ' Hours nor Pieces.
            lk_PaCmpYTD.Amount += lk_Data("Amount")
        End While

        lk_Data.Close()

        ' Flushes the last group; with no rows li_Idx stays 0 and nothing is added.
        If li_Idx <> 0 Then
            mo_CmpYTDAL.Add(lk_PaCmpYTD)
        End If


        'YTD Taxes
        lk_Command.CommandText = "SELECT Title, ListPosition, IdCoTax, TaxDed, " & _
                                 "SUM(Pot) AS TotalPot, SUM(Amount) AS TotalAmount " & _
                                 "FROM aCoTax INNER JOIN (aPa INNER JOIN aPaTax ON aPa.Id = aPaTax.IdPa) " & _
                                 "ON aCoTax.Id = aPaTax.IdCoTax " & _
                                 "WHERE aPa.IdRc = " & mi_IdRc & _
                                 " AND aPa.PayDate <= " & DTCHAR & CStr(md_PayDate) & DTCHAR & _
                                 " AND aPa.Status = " & Support.cEnum.Status.Complete & _
                                 " GROUP BY Title, ListPosition, IdCoTax, TaxDed " & _
                                 "ORDER BY ListPosition"

        ' The query already returns one summed row per tax, so each row becomes one YTD entry; for
        ' example, three Complete checks of 40.00 each give Amount 120.00.
        lk_Data = lk_Command.ExecuteReader

        While lk_Data.Read
            lk_PaTaxYTD = New clsPaTaxYTD
            lk_PaTaxYTD.Title = lk_Data("Title")
            lk_PaTaxYTD.IdCoTax = lk_Data("IdCoTax")
            lk_PaTaxYTD.TaxDed = lk_Data("TaxDed")
            lk_PaTaxYTD.Pot = lk_Data("TotalPot")
            lk_PaTaxYTD.Amount = lk_Data("TotalAmount")
            mo_TaxYTDAL.Add(lk_PaTaxYTD)
        End While

        lk_Data.Close()

    End Sub

#End Region

#Region " Public Subroutines "

    'Save item
    Public Sub Save()
        ' Save branches on status: NonSelCheck and ExtensionVoid update the stored row and then
        ' insert a copy, Void rewrites the same row, and every other status saves the header as it
        ' stands.
        Dim lk_Command As OleDb.OleDbCommand
        Dim lk_Adapter As OleDb.OleDbDataAdapter
        Dim lk_CmdBuilder As OleDb.OleDbCommandBuilder
        Dim lk_PaCmp As clsPaCmp
        Dim lk_PaDD As clsPaDD
        Dim lk_PaJb As clsPaJb
        Dim lk_PaTax As clsPaTax
        Dim lk_Row As DataRow
        Dim ll_Table As DataTable
        Dim ls_Switches As String

        lk_Command = New OleDb.OleDbCommand
        lk_Command.Connection = go_Company.Connection
        ' For Id 0 this returns no rows, which still gives an empty table with the aPa schema for
        ' the insert.
        lk_Command.CommandText = "SELECT TOP 1 * FROM aPa WHERE Id =" & CStr(mi_Id)
        lk_Adapter = New OleDb.OleDbDataAdapter
        lk_Adapter.SelectCommand = lk_Command
        ' The command builder derives the insert and update commands from this single-table
        ' SELECT.
        lk_CmdBuilder = New OleDb.OleDbCommandBuilder(lk_Adapter)
        ll_Table = New DataTable

        lk_Adapter.Fill(ll_Table)

        ' NonSelCheck and ExtensionVoid read Rows(0), so they need a record that is already saved.
        ' The stored row is updated first with the new status and switches. The object then
        ' becomes a new Active record, and the code below inserts it as a copy.
        If me_Status = Support.cEnum.Status.NonSelCheck Or me_Status = Support.cEnum.Status.ExtensionVoid Then
            lk_Row = ll_Table.Rows(0)

            'Void and extend
            If me_Status = Support.cEnum.Status.ExtensionVoid Then
                ' For ExtensionVoid the stored row becomes Extension and gets the void switches
                ' with Exported toggled, so a set bit is cleared and a clear bit is set.
                me_Status = Support.cEnum.Status.Extension
                mi_CheckNumber = mi_VoidCheckNumber
                If Support.cGen.BitCheck(ms_VoidSwitches, Support.cEnum.PySwitches.Exported) Then
                    ls_Switches = Support.cGen.BitReset(ms_VoidSwitches, Support.cEnum.PySwitches.Exported)
                Else
                    ls_Switches = Support.cGen.BitSet(ms_VoidSwitches, Support.cEnum.PySwitches.Exported)
                End If

                'Extend
            Else
                ' For NonSelCheck the status stays NonSelCheck on the stored row, and Exported is
                ' toggled from the record's own switches.
                me_Status = Support.cEnum.Status.NonSelCheck
                If Support.cGen.BitCheck(ms_Switches, Support.cEnum.PySwitches.Exported) Then
                    ls_Switches = Support.cGen.BitReset(ms_Switches, Support.cEnum.PySwitches.Exported)
                Else
                    ls_Switches = Support.cGen.BitSet(ms_Switches, Support.cEnum.PySwitches.Exported)
                End If
            End If

            lk_Row("Switches") = ls_Switches
            lk_Row("Status") = me_Status
            ' This first Update writes only the stored row; by default the adapter then accepts
            ' its changes, so the later Update sends only the new row.
            lk_Adapter.Update(ll_Table)

            'Reset several values to begin to create new record
            mi_Id = 0
            ' Only the Extension path clears check number and switches; a NonSelCheck copy keeps
            ' the current check number and untoggled switches.
            If me_Status = Support.cEnum.Status.Extension Then
                mi_CheckNumber = -1
                ms_Switches = "00"
            End If
            me_Status = Support.cEnum.Status.Active

            'Treat all children as new
            For Each lk_PaCmp In mo_CmpAL
                lk_PaCmp.Id = 0
                lk_PaCmp.IdPa = 0
            Next

            For Each lk_PaTax In mo_TaxAL
                lk_PaTax.Id = 0
                lk_PaTax.IdPa = 0
            Next

            For Each lk_PaDD In DDAL
                lk_PaDD.Id = 0
                lk_PaDD.IdPa = 0
            Next

            ' If LoadJobs was never called, JbAL is empty and no job lines go to the copy.
            For Each lk_PaJb In JbAL
                lk_PaJb.Id = 0
                lk_PaJb.IdPa = 0
            Next

            'Other status 
        Else
            ' The same row is rewritten as Extension (the voided status) with the check number and
            ' switches that VoidOnly set aside.
            If me_Status = Support.cEnum.Status.Void Then
                me_Status = Support.cEnum.Status.Extension
                mi_CheckNumber = mi_VoidCheckNumber
                ms_Switches = ms_VoidSwitches
            End If
        End If

        ' After a copy branch the table still holds the accepted stored row, and the new row is
        ' added beside it.
        If mi_Id = 0 Then lk_Row = ll_Table.NewRow Else lk_Row = ll_Table.Rows(0)

        lk_Row("IdRc") = mi_IdRc
        lk_Row("IdDp") = mi_IdDp
        lk_Row("IdCkAct") = mi_IdCkAct
        ' The saved user is always the signed-in user, whatever mi_IdUser holds.
        lk_Row("IdUser") = go_User.Id
        lk_Row("FormType") = me_FormType
        lk_Row("PayByJob") = mb_PayByJob
        lk_Row("Status") = me_Status
        lk_Row("CheckNumber") = mi_CheckNumber
        lk_Row("Cleared") = mb_Cleared

        lk_Row("GrossPay") = mc_GrossPay
        lk_Row("DDAmount") = mc_DDAmount
        lk_Row("NetPay") = mc_NetPay

        lk_Row("PayDate") = md_PayDate
        lk_Row("BeginDate") = md_BeginDate
        lk_Row("EndDate") = md_EndDate
        lk_Row("Frequency") = me_Frequency
        lk_Row("Switches") = ms_Switches

        If mi_Id = 0 Then ll_Table.Rows.Add(lk_Row)
        ' A single Update either inserts the new row or changes the existing one.
        lk_Adapter.Update(ll_Table)

        If mi_Id = 0 Then
            ' @@IDENTITY gives the last identity created on this connection, so it must run right
            ' after the insert and on the same connection.
            lk_Command.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPa"
            mi_Id = lk_Command.ExecuteScalar
        End If

        ' Children are saved after the header so every one carries the header's final Id, in the
        ' order components, taxes, deposits and jobs.
        For Each lk_PaCmp In mo_CmpAL
            lk_PaCmp.IdPa = mi_Id
            lk_PaCmp.Save()
        Next

        For Each lk_PaTax In mo_TaxAL
            lk_PaTax.IdPa = mi_Id
            lk_PaTax.Save()
        Next

        For Each lk_PaDD In mo_DDAL
            lk_PaDD.IdPa = mi_Id
            lk_PaDD.Save()
        Next

        For Each lk_PaJb In mo_JbAL
            lk_PaJb.IdPa = mi_Id
            lk_PaJb.Save()
        Next

    End Sub

    'Assign and save new check number
    Public Sub SaveCheckNumber()
        ' Writes only the CheckNumber column; with Id 0 no row matches and nothing changes.
        Dim lk_Command As New OleDb.OleDbCommand

        lk_Command.Connection = go_Company.Connection
        lk_Command.CommandText = "UPDATE aPa SET CheckNumber = " & CStr(mi_CheckNumber) & " WHERE Id = " & CStr(mi_Id)
        lk_Command.ExecuteNonQuery()
    End Sub

    'Set switch state and save
    Public Sub ThrowSwitch(ByVal ae_Switch As Support.cEnum.PySwitches, ByVal ab_State As Boolean)
        Dim lk_Command As New OleDb.OleDbCommand
        Dim ls_Switches As String

        ' The switches are read from the stored row rather than ms_Switches, and the in-memory
        ' value is not updated afterward.
        lk_Command.Connection = go_Company.Connection
        lk_Command.CommandText = "SELECT Switches FROM aPa WHERE Id = " & mi_Id
        ls_Switches = lk_Command.ExecuteScalar
        ' Sets the given bit to ab_State and leaves the others as they are.
        ls_Switches = Support.cGen.BitSetAs(ls_Switches, ae_Switch, ab_State)
        lk_Command.CommandText = "UPDATE aPa SET Switches = ? WHERE ID = " & mi_Id
        ' The new switch string is passed as the positional parameter that fills the ?
        ' placeholder.
        lk_Command.Parameters.AddWithValue("Switches", ls_Switches)
        lk_Command.ExecuteNonQuery()
    End Sub

    'Void and modify
    Public Sub VoidAndModify()
        ' Save updates the stored row to Extension using the preset void values and then inserts
        ' an Active copy with check number -1 and switches "00".
        me_Status = Support.cEnum.Status.ExtensionVoid

        Me.Save()

    End Sub

    'Void only
    Public Sub VoidOnly()
        Dim ls_Switches As String

        ' Keeps the current check number and switches as void values, so Save rewrites the same
        ' row as Extension with these and not with fresh ones.
        me_Status = Support.cEnum.Status.Void
        ms_VoidSwitches = ms_Switches
        mi_VoidCheckNumber = mi_CheckNumber

        ' Exported is toggled, so if it was set the stored void row has it cleared, and the other
        ' way round.
        If Support.cGen.BitCheck(ms_VoidSwitches, Support.cEnum.PySwitches.Exported) Then
            ls_Switches = Support.cGen.BitReset(ms_VoidSwitches, Support.cEnum.PySwitches.Exported)
        Else
            ls_Switches = Support.cGen.BitSet(ms_VoidSwitches, Support.cEnum.PySwitches.Exported)
        End If

        ms_VoidSwitches = ls_Switches

        Me.Save()

    End Sub

    'Delete only
    Public Sub Delete()
        Dim ls_Switches As String

        ' Deleted takes Save's default path, so a saved record updates its row and a record with
        ' Id 0 is inserted as Deleted.
        me_Status = Support.cEnum.Status.Deleted

        ' Exported is toggled in ms_Switches itself, unlike VoidOnly, which toggles only the void
        ' copy.
        If Support.cGen.BitCheck(ms_Switches, Support.cEnum.PySwitches.Exported) Then
            ls_Switches = Support.cGen.BitReset(ms_Switches, Support.cEnum.PySwitches.Exported)
        Else
            ls_Switches = Support.cGen.BitSet(ms_Switches, Support.cEnum.PySwitches.Exported)
        End If

        ms_Switches = ls_Switches

        Me.Save()

    End Sub

    'Create child objects
    Public Sub LoadJobs(ByVal ab_GetAbbreviations As Boolean)
        Dim lk_Command As OleDb.OleDbCommand
        Dim lk_Adapter As OleDb.OleDbDataAdapter
        Dim lk_PaJb As clsPaJb
        Dim lk_Row As DataRow
        Dim ll_Count As Integer
        Dim ll_Table As DataTable

        ' The guard makes later calls do nothing, even after Save has given an unsaved record its
        ' Id.
        If Not mb_JobsLoaded Then
            'Create new command object
            lk_Command = New OleDb.OleDbCommand
            lk_Command.Connection = go_Company.Connection

            'Get child Ids
            lk_Command.CommandText = "SELECT Id FROM aPaJb " & _
                                     "WHERE IdPa = " & mi_Id

            'Create new Data Adapter and DataTable
            lk_Adapter = New OleDb.OleDbDataAdapter
            lk_Adapter.SelectCommand = lk_Command
            ll_Table = New DataTable

            'Fill, instantiate child Pa, set properties
            lk_Adapter.Fill(ll_Table)

            ll_Count = 0
            For Each lk_Row In ll_Table.Rows
                ll_Count += 1
                ' ab_GetAbbreviations is handed unchanged to each job child.
                lk_PaJb = New clsPaJb(lk_Row("Id"), ab_GetAbbreviations)
                lk_PaJb.Index = ll_Count
                mo_JbAL.Add(lk_PaJb)
            Next
            mb_JobsLoaded = True
        End If

    End Sub

    'Calculations are performed for each Cmp, Tax and DD in each record.
    Public Sub Calculate(ByVal ab_CmpOption As Boolean)
        ' Calculate recomputes pots, gross pay, taxes, net pay and deposits from the current
        ' children and writes the results back onto the child objects.
        Dim lk_PaCmp As clsPaCmp
        Dim lk_PaDD As clsPaDD
        Dim lk_PaTax As clsPaTax
        Dim lc_CurrentPay As Decimal
        Dim lc_Remainder As Decimal
        Dim le_DDTransCode As Support.cEnum.DDTransactionCode

        'Reset decimals
        For Each lk_PaTax In mo_TaxAL
            ' Pots are rebuilt because the loop below adds into them, and clearing CalcFlag lets
            ' both tax passes run again; tax Amounts are not reset here.
            lk_PaTax.Pot = 0
            lk_PaTax.CalcFlag = False
        Next
        ' lc_CurrentPay needs no reset because it is a local that starts at 0 on each call.
        mc_Hours = 0
        mc_GrossPay = 0
        mc_NetPay = 0
        mc_FedTotal = 0

        'Calculate pots, gross and total hours
        For Each lk_PaCmp In mo_CmpAL
            Select Case lk_PaCmp.Calculation
                Case Support.cEnum.CmpCalculation.Hourly 'hourly
                    ' With ab_CmpOption True, amounts are recomputed from hours times rate, for
                    ' example 40 × 15.50 = 620.00; with False the entered amounts are kept.
                    If ab_CmpOption Then lk_PaCmp.Amount = lk_PaCmp.Hours * lk_PaCmp.Rate
                    ' lc_CurrentPay is a running total of hourly hours, not pay. A TipsGross pot
                    ' takes the total reached at the last flagged cmp, so cmp order changes the
                    ' pot.
                    lc_CurrentPay += lk_PaCmp.Hours
                    mc_Hours += lk_PaCmp.Hours
                Case Support.cEnum.CmpCalculation.Piece 'piece
                    If ab_CmpOption Then lk_PaCmp.Amount = lk_PaCmp.Hours * lk_PaCmp.Rate
                Case Support.cEnum.CmpCalculation.Tips 'tips
                    ' The tips rate is a percentage, so 200 × 15 / 100 gives 30.00.
                    If ab_CmpOption Then lk_PaCmp.Amount = lk_PaCmp.Hours * lk_PaCmp.Rate / 100
            End Select
            ' Rounding applies to every component, including amounts kept when ab_CmpOption is
            ' False.
            lk_PaCmp.Amount = Support.cGen.Round(lk_PaCmp.Amount, Support.cEnum.Round.Dollar)
            ' Non-monetary cmps (report bit 1024) stay out of gross pay but still feed the tax
            ' pots below.
            If (lk_PaCmp.ReportCode And Support.cEnum.CmpReport.Tips) <> Support.cEnum.CmpReport.Tips Then
                mc_GrossPay += lk_PaCmp.Amount
            End If
            For Each lk_PaTax In mo_TaxAL
                ' The tax's IdCoTax is used as a bit position in the component's Flags, so a
                ' component adds to the pot of every tax whose bit it has set.
                If Support.cGen.BitCheck(lk_PaCmp.Flags, lk_PaTax.IdCoTax) Then
                    Select Case lk_PaTax.Calculation
                        Case Support.cEnum.PaTaxCalculation.TipsGross
                            ' A TipsGross pot is replaced rather than added to.
                            lk_PaTax.Pot = lc_CurrentPay
                        Case Else
                            lk_PaTax.Pot += lk_PaCmp.Amount
                    End Select
                End If
            Next
        Next

        'Calculate taxes with anchor
        For Each lk_PaTax In mo_TaxAL
            If Not lk_PaTax.CalcFlag Then
                ' The first pass covers only Employee and Employer anchored taxes, in list order,
                ' so mc_FedTotal is complete before any tax left for the second pass runs.
                Select Case lk_PaTax.Anchor
                    Case Support.cEnum.TaxAnchor.Employee, Support.cEnum.TaxAnchor.Employer
                        CalculateTax(lk_PaTax)
                        mc_FedTotal += lk_PaTax.Amount
                        lk_PaTax.CalcFlag = True
                    Case Else
                        ' Taxes with other anchors are skipped here and picked up by the second
                        ' pass.
                        Continue For
                End Select
            End If
        Next

        'Calculate remaining taxes
        For Each lk_PaTax In mo_TaxAL
            ' Handles every tax the first pass skipped; CalcFlag keeps anchored taxes from running
            ' twice.
            If Not lk_PaTax.CalcFlag Then
                CalculateTax(lk_PaTax)
                lk_PaTax.CalcFlag = True
            End If
        Next


        'Calculate Net Pay
        mc_NetPay = mc_GrossPay
        ' Every tax line's Amount is subtracted, whatever its anchor; for example, gross 1,000.00
        ' with taxes 76.50 and 50.00 gives net 873.50.
        For Each lk_PaTax In mo_TaxAL
            mc_NetPay -= lk_PaTax.Amount
        Next

        'Calculate Direct Deposits
        lc_Remainder = mc_NetPay
        ' Example with net 1,000.00: a 300 Amount line takes 300 and leaves 700, a 10 Percent line
        ' takes 100 and leaves 600, and a remainder line takes the last 600.
        mc_DDAmount = 0

        For Each lk_PaDD In mo_DDAL
            le_DDTransCode = lk_PaDD.TransactionCode
            Select Case le_DDTransCode
                Case Support.cEnum.DDTransactionCode.Earned, Support.cEnum.DDTransactionCode.Expense, Support.cEnum.DDTransactionCode.IRA
                    Select Case lk_PaDD.Calculation
                        Case Support.cEnum.DDCalculation.Amount
                            ' A rate of -1 takes all that is left and sets the remainder to zero,
                            ' so any later lines receive nothing.
                            If lk_PaDD.Rate = -1 Then 'Remainder
                                lk_PaDD.Amount = lc_Remainder
                                lc_Remainder = 0
                            Else
                                ' A fixed amount is capped at what remains, so 300 against a
                                ' remainder of 200 pays 200.
                                If lk_PaDD.Rate <= lc_Remainder Then
                                    lk_PaDD.Amount = lk_PaDD.Rate
                                Else
                                    lk_PaDD.Amount = lc_Remainder
                                End If
                                lc_Remainder = lc_Remainder - lk_PaDD.Amount
                            End If
                        Case Support.cEnum.DDCalculation.Percent
                            If lk_PaDD.Rate = -1 Then 'Remainder
                                lk_PaDD.Amount = lc_Remainder
                                lc_Remainder = 0
                            Else
                                ' Percent lines work from the full net pay, not the remainder, so
                                ' together they can push the remainder below zero.
                                lk_PaDD.Amount = Support.cGen.Round(lk_PaDD.Rate / 100 * mc_NetPay, Support.cEnum.Round.Dollar)
                                lc_Remainder = lc_Remainder - lk_PaDD.Amount
                            End If
                    End Select
                Case Else
                    ' Transaction codes other than Earned, Expense and IRA get no deposit.
                    lk_PaDD.Amount = 0
            End Select

            ' Negative amounts, such as a remainder line after the remainder went below zero, are
            ' clamped to zero before being added to the total.
            If lk_PaDD.Amount < 0 Then lk_PaDD.Amount = 0
            mc_DDAmount += lk_PaDD.Amount

        Next

    End Sub

    ''' <summary>
    ''' Sets one tax's Amount by its calculation type: Dollar and Percent keep the existing Amount
    ''' and apply only the cutoff, PercentHours and TipsGross compute from the pot before the
    ''' cutoff, Federal and State hand off to clsPy with no cutoff, and any other type leaves Amount
    ''' unchanged.
    ''' </summary>
    Private Sub CalculateTax(ByVal ao_PaTax As clsPaTax)
        Select Case ao_PaTax.Calculation
            Case Support.cEnum.PaTaxCalculation.Dollar, Support.cEnum.PaTaxCalculation.Percent
                CalculateCutoff(ao_PaTax)
            Case Support.cEnum.PaTaxCalculation.PercentHours
                ' For example, a pot of 1,000.00 at rate 7.65 gives 76.50.
                ao_PaTax.Amount = ao_PaTax.Pot * ao_PaTax.Rate / 100
                ao_PaTax.Amount = Support.cGen.Round(ao_PaTax.Amount, Support.cEnum.Round.Dollar)
                CalculateCutoff(ao_PaTax)
            Case Support.cEnum.PaTaxCalculation.TipsGross
                ' The rate multiplies the pot directly with no division by 100.
                ao_PaTax.Amount = ao_PaTax.Pot * ao_PaTax.Rate
                ao_PaTax.Amount = Support.cGen.Round(ao_PaTax.Amount, Support.cEnum.Round.Dollar)
                CalculateCutoff(ao_PaTax)
            Case Support.cEnum.PaTaxCalculation.Federal
                Dim lk_PyDed As New clsPyDed

                'Initialize lk_PyDed and pass parameters to new method
                lk_PyDed.Pot = ao_PaTax.Pot
                lk_PyDed.MaritalStatus = ao_PaTax.MaritalStatus
                lk_PyDed.ExemptionsA = ao_PaTax.ExemptionsA
                lk_PyDed.Calculation = Support.cEnum.PyDedCalculation.Federal
                lk_PyDed.Round = ao_PaTax.Round
                ' Pay frequency is passed so clsPy can work on this record's period.
                clsPy.CalculateDedFederal(lk_PyDed, me_Frequency)
                ao_PaTax.Amount = lk_PyDed.Amount

            Case Support.cEnum.PaTaxCalculation.State
                Dim lk_PyDed As New clsPyDed

                'Initialize lk_PyDed and pass parameters to new method
                lk_PyDed.Pot = ao_PaTax.Pot
                lk_PyDed.MaritalStatus = ao_PaTax.MaritalStatus
                lk_PyDed.ExemptionsA = ao_PaTax.ExemptionsA
                lk_PyDed.TaxState = ao_PaTax.TaxState
                lk_PyDed.Calculation = Support.cEnum.PyDedCalculation.State
                lk_PyDed.Round = ao_PaTax.Round
                ' mc_FedTotal holds the anchored tax total from Calculate's first pass.
                clsPy.CalculateDedState(lk_PyDed, me_Frequency, mc_FedTotal, 0, 0, 0, Me.PayDate)
                ao_PaTax.Amount = lk_PyDed.Amount
        End Select
    End Sub

    'Calculate cutoff based on amount of year to date
    Private Sub CalculateCutoff(ByVal ao_PaTax As clsPaTax)
        ' Caps Amount so this check plus YTD never goes over Cutoff.
        Dim lc_YtdAmount As Decimal
        Dim lk_PaTaxYtd As clsPaTaxYTD
        Dim lb_Found As Boolean

        ' A negative Cutoff or a calculation code above 1000 leaves Amount alone; a Cutoff of 0 is
        ' not skipped and caps Amount at 0.
        If ao_PaTax.Cutoff < 0 Or ao_PaTax.Calculation > 1000 Then
            'No cutoff, or no amount to temporarily accumulate - Do nothing
        Else
            ' For example, Amount 120 with Cutoff 100 becomes 100.
            If mo_TaxYTDAL.Count = 0 Then 'Not a recurring check, just a lower cutoff
                If ao_PaTax.Amount > ao_PaTax.Cutoff Then ao_PaTax.Amount = ao_PaTax.Cutoff
            Else 'Recurring check
                For Each lk_PaTaxYtd In mo_TaxYTDAL
                    ' If YTD data exists but holds no line for this tax, Cutoff caps this check alone.
                    If lk_PaTaxYtd.IdCoTax = ao_PaTax.IdCoTax Then 'Run only one tax code
                        lb_Found = True
                        lc_YtdAmount = lk_PaTaxYtd.Amount
                        ' For example, YTD 950 plus 80 against Cutoff 1,000 leaves 50; with YTD
                        ' already at 1,020 the result is -20 and is raised to 0.
                        If (lc_YtdAmount + ao_PaTax.Amount) > ao_PaTax.Cutoff Then
                            ao_PaTax.Amount = ao_PaTax.Cutoff - lc_YtdAmount
                            If ao_PaTax.Amount < 0 Then ao_PaTax.Amount = 0
                        End If
                    End If
                Next
                If Not lb_Found AndAlso ao_PaTax.Amount > ao_PaTax.Cutoff Then ao_PaTax.Amount = ao_PaTax.Cutoff
            End If
        End If

    End Sub

    'Sum total hours and amount of job with cmp, and use job's last rate
    Public Sub ApplyJobs()
        ' Hours and amounts are rebuilt only from the job list, so if LoadJobs has not filled
        ' JbAL, every component ends at zero.
        Dim lk_PaCmp As clsPaCmp
        Dim lk_PaJb As clsPaJb
        Dim lk_PaJbCmp As clsPaJbCmp

        'Reset previous Hours and Amount
        For Each lk_PaCmp In mo_CmpAL
            ' The reset keeps repeated calls from adding job totals twice.
            lk_PaCmp.Hours = 0
            lk_PaCmp.Amount = 0
        Next

        'Sum job totals
        For Each lk_PaCmp In mo_CmpAL
            ' Every job line whose IdCoCmp matches the component adds to it, across all jobs; a
            ' component with no matching lines stays at zero.
            For Each lk_PaJb In mo_JbAL
                For Each lk_PaJbCmp In lk_PaJb.JbCmpAL
                    If lk_PaCmp.IdCoCmp = lk_PaJbCmp.IdCoCmp Then
                        lk_PaCmp.Hours += lk_PaJbCmp.Hours
                        lk_PaCmp.Amount += lk_PaJbCmp.Amount
                        ' After one mismatch the rate stays -9999, since later lines are compared
                        ' against it; rates 15, 15 and 18 on a rate-15 component end at -9999.
                        If lk_PaCmp.Rate <> lk_PaJbCmp.Rate Then lk_PaCmp.Rate = -9999 'Force SP to divide amount by total hours to achieve effective rate
                    End If
                Next
            Next
        Next

    End Sub

#End Region

End Class
