' Models one invoice line item: its title, calculation kind, rate, amount, quantity and print
' flags, read from and written to the aInvoiceItem table through OleDb. There are four ways to
' build one: a blank item, a copy of a clsCoInvItm setup item whose quantity is computed at once,
' a stored row loaded by Id, or an item built from a non-master record plus an hours figure.
' QtyDBItems derives the quantity from the calculation kind, mostly by counting active pay records
' in a date range on go_Company.Connection. Each constructor copies rate, amount, quantity and
' title into the RF fields, and RefreshClick later puts those copies back, recounting against
' InvBeginDate and InvEndDate only when RefreshCount is set. Save inserts or updates the row and
' Delete removes it.
Imports System.Data.OleDb
Imports System.Data.Common.DbDataAdapter
Imports System.Data.Odbc
Imports RenbeTix.Support
''' <summary>
''' Property setters only store values and recompute nothing. A change to Calc, FixedCount or the
''' invoice dates affects the quantity only through a later QtyDBItems call, which RefreshClick
''' makes when RefreshCount is True.
''' </summary>
Public Class clsInvoiceItems
    ''' <summary>
    ''' mi_Id stays 0 until Save inserts the row and reads back the generated identity. Save treats
    ''' 0 as "insert" and any other value as "update".
    ''' </summary>
    Private mi_Id, mi_IdInv, mi_IdMaster As Integer
    ''' <summary>
    ''' Filled by Master_Title from aMasterBillItem. Save does not write it, so it is rebuilt on
    ''' every load.
    ''' </summary>
    Private me_MastStatus As cEnum.Status
    Private ms_KeyWord, ms_Title As String
    Private mi_ListPosition As Integer
    Private md_QtyCount As Double
    Private me_Calc As cEnumB.InvCalc
    Private md_Rate As Double
    Private md_Amount As Decimal
    Private mb_PrintZero As Boolean
    Private mb_PrintCount As Boolean
    Private mb_PrintRate As Boolean
    Private mb_ApplyNeg As Boolean
    Private mb_EditTitle As Boolean
    Private mb_UseFixedAmt As Boolean
    Private md_FixedCount As Double
    Private mb_UseKeyWord As Boolean
    Private mb_NoEffectTtl As Boolean
    ''' <summary>
    ''' The RF fields hold the values RefreshClick restores. The constructors set all four, and
    ''' QtyDBItems also updates the quantity and title copies.
    ''' </summary>
    Private md_RFQtyCount As Double
    Private md_RFRate As Double
    Private md_RFAmount As Decimal
    Private ms_RFTitle As String
    ''' <summary>
    ''' Set to True only for the length of RefreshClick. It switches QtyDBItems to the invoice dates
    ''' and stops it from appending the date suffix to the title a second time.
    ''' </summary>
    Private mb_Refresh As Boolean = False
    ''' <summary>
    ''' When False, RefreshClick restores the saved quantity instead of querying the database again.
    ''' </summary>
    Private mb_RefreshCount As Boolean = False
    ''' <summary>
    ''' These dates are read only by QtyDBItems, and only when mb_Refresh is True. A caller must set
    ''' them before a RefreshClick that recounts, or the default Date value is used.
    ''' </summary>
    Private md_InvBeginDate As Date
    Private md_InvEndDate As Date
    ''' <summary>
    ''' Held in memory only; none of the database code here reads or writes it.
    ''' </summary>
    Private mi_Index As Integer
    ''' <summary>
    ''' Builds a blank item: every number is zero, every flag is off, status is Active and the calc
    ''' kind is NoCalc, so the RF copies start as zeros and an empty title.
    ''' </summary>
    Public Sub New()
        mi_Id = 0
        mi_IdInv = 0
        mi_IdMaster = 0
        ms_KeyWord = ""
        me_MastStatus = cEnum.Status.Active
        ms_Title = ""
        mi_ListPosition = 0
        me_Calc = cEnumB.InvCalc.NoCalc
        md_Rate = 0
        md_Amount = 0
        md_QtyCount = 0
        mb_PrintZero = False
        mb_PrintCount = False
        mb_PrintRate = False
        mb_ApplyNeg = False
        md_FixedCount = 0
        mb_UseFixedAmt = False
        mb_EditTitle = False
        mb_UseKeyWord = False
        mb_NoEffectTtl = False
        'Refresh Amounts of MasterItem belonged to
        md_RFRate = md_Rate
        md_RFAmount = md_Amount
        md_RFQtyCount = md_QtyCount
        ms_RFTitle = ms_Title
        'Calculate Count from last check
        mb_RefreshCount = False
    End Sub
    ' ----------------------------------------------------------------------------------
    ' Invoice SetUp Items gets its Master Item Details
    ' ----------------------------------------------------------------------------------
    Public Sub New(ByVal ao_CoInvItm As clsCoInvItm)
        mi_Id = 0
        mi_IdInv = 0
        mi_IdMaster = ao_CoInvItm.IdMaster
        ms_KeyWord = ao_CoInvItm.KeyWord
        ms_Title = ao_CoInvItm.Title
        me_MastStatus = ao_CoInvItm.MastStatus
        mi_ListPosition = ao_CoInvItm.ListPosition
        me_Calc = ao_CoInvItm.Calc
        md_Rate = ao_CoInvItm.Rate
        md_Amount = ao_CoInvItm.Amount
        ' The quantity starts at 0 and the RF copies are taken both before and after QtyDBItems.
        ' The copies that remain therefore hold the computed quantity and the title with its date
        ' suffix.
        md_QtyCount = 0
        md_RFQtyCount = md_QtyCount
        md_RFRate = md_Rate
        md_RFAmount = md_Amount
        ms_RFTitle = ms_Title
        mb_PrintZero = ao_CoInvItm.PrintZero
        mb_PrintCount = ao_CoInvItm.PrintCount
        mb_PrintRate = ao_CoInvItm.PrintRate
        mb_ApplyNeg = ao_CoInvItm.ApplyNeg
        mb_EditTitle = ao_CoInvItm.EditTitle
        md_FixedCount = ao_CoInvItm.FixedCount
        mb_UseFixedAmt = ao_CoInvItm.UseFixedAmt
        mb_UseKeyWord = ao_CoInvItm.UseKeyWord()
        mb_NoEffectTtl = ao_CoInvItm.NoEffectTtl
        'Calculate Count from last check 
        QtyDBItems(me_Calc)
        md_RFRate = md_Rate
        md_RFAmount = md_Amount
        md_RFQtyCount = md_QtyCount
        ms_RFTitle = ms_Title
        'Calculate Count from last check
        mb_RefreshCount = False
    End Sub
    ' ----------------------------------------------------------------------------------
    ' Get data from aInvoiceItem
    ' ----------------------------------------------------------------------------------
    Public Sub New(ByVal ao_CNN As System.Data.OleDb.OleDbConnection, ByVal ai_Id As Integer)
        ' ao_CNN must already be open, because ExecuteReader is called on it directly. The result
        ' of Read is not tested, so the Id must exist or the Item reads below raise.
        Dim lo_Cmd As OleDbCommand
        Dim lo_DR As OleDbDataReader
        lo_Cmd = New OleDbCommand
        With lo_Cmd
            .Connection = ao_CNN
            .CommandText = "SELECT * FROM aInvoiceItem WHERE Id = " & ai_Id
        End With
        lo_DR = lo_Cmd.ExecuteReader()
        lo_DR.Read()
        Me.mi_Id = ai_Id
        Me.mi_IdInv = lo_DR.Item("IdInvoice")
        Me.ms_Title = lo_DR.Item("Title")
        Me.mi_IdMaster = lo_DR.Item("IdMaster")
        Me.ms_KeyWord = lo_DR.Item("KeyWord")
        Me.mi_ListPosition = lo_DR.Item("ListPosition")
        ' Calc is stored as an integer column and assigned straight into the enum field.
        Me.me_Calc = lo_DR.Item("Calc") ' cEnum.InvCalc
        Me.md_Rate = lo_DR.Item("Rate")
        Me.md_Amount = lo_DR.Item("Amount")
        ' Qty_Count and FixedCount go through CDec and are then held in the Double fields.
        Me.md_QtyCount = CDec(lo_DR.Item("Qty_Count"))
        Me.mb_PrintZero = lo_DR.Item("PrintZero")
        Me.mb_PrintCount = lo_DR.Item("PrintCount")
        Me.mb_PrintRate = lo_DR.Item("PrintRate")
        Me.mb_ApplyNeg = lo_DR.Item("ApplyNeg")
        Me.md_FixedCount = CDec(lo_DR.Item("FixedCount"))
        Me.mb_UseFixedAmt = lo_DR.Item("UseFixedAmt")
        Me.mb_EditTitle = lo_DR.Item("EditTitle")
        Me.mb_NoEffectTtl = lo_DR.Item("NoEffectTtl")
        ' Items whose Calc is EmRcFixTm, EmRcHrs or EmRcAmt skip the master lookup below and keep
        ' UseKeyWord False and the default MastStatus. All other items run Master_Title on
        ' go_Program.Connection.
        lo_DR.Close()
        'Calculate Count from last check
        md_RFRate = md_Rate
        md_RFAmount = md_Amount
        md_RFQtyCount = md_QtyCount
        ms_RFTitle = ms_Title
        'Calculate Count from last check
        'If a SetUp Item data was record then the KeyWord Boolean is assign True
        If Me.me_Calc <> cEnumB.InvCalc.EmRcFixTm _
        And Me.me_Calc <> cEnumB.InvCalc.EmRcHrs _
        And Me.me_Calc <> cEnumB.InvCalc.EmRcAmt Then
            'Get Master KeyWord and Status
            Master_Title(go_Program.Connection)
        End If

    End Sub
    ' ----------------------------------------------------------------------------------
    ' This Constructor gets the Master Item record from a non master item record
    ' ----------------------------------------------------------------------------------
    Friend Sub New(ByVal aNonMaster_Id As Integer, _
                   ByVal as_Title As String, _
                   ByVal ad_Hours As Decimal, _
                   ByVal ae_EmRcCalc As cEnumB.InvCalc)
        mi_Id = 0
        mi_IdInv = 0
        ' The non-master record's Id is stored as IdMaster, and the title is also used as the
        ' KeyWord.
        mi_IdMaster = aNonMaster_Id
        ms_KeyWord = as_Title
        me_MastStatus = cEnum.Status.Active
        ms_Title = as_Title
        mi_ListPosition = 0
        me_Calc = ae_EmRcCalc
        ' Rate and amount start at 0, so the RF copies of both are 0 as well.
        md_Rate = 0
        md_Amount = 0
        md_QtyCount = ad_Hours
        md_FixedCount = ad_Hours
        ' The calc kind sets the print and fixed-amount flags. For example, 7.5 hours with EmRcHrs
        ' gives QtyCount 7.5, FixedCount 7.5 and PrintRate True. EmRcFixTm uses the fixed amount
        ' and prints the count. Any other kind resets FixedCount to 0 and prints neither the count
        ' nor the rate.
        Select Case ae_EmRcCalc
            Case cEnumB.InvCalc.EmRcFixTm
                mb_PrintRate = False
                mb_UseFixedAmt = True
                mb_PrintCount = True
            Case cEnumB.InvCalc.EmRcHrs
                mb_PrintRate = True
                mb_ApplyNeg = False
                mb_UseFixedAmt = False
                mb_PrintCount = True
            Case Else
                md_FixedCount = 0
                mb_UseFixedAmt = False
                mb_PrintRate = False
                mb_ApplyNeg = False
                mb_PrintCount = False
        End Select
        ' ApplyNeg ends up False for every calc kind, whatever the Select above set.
        mb_ApplyNeg = False
        mb_PrintZero = False
        mb_UseKeyWord = False
        mb_NoEffectTtl = False
        mb_EditTitle = False
        'Refresh Amounts of MasterItem belonged to
        md_RFRate = md_Rate
        md_RFAmount = md_Amount
        md_RFQtyCount = md_QtyCount
        ms_RFTitle = ms_Title
        'Calculate Count from last check
        mb_RefreshCount = False
    End Sub
    ' ----------------------------------------------------------------------------------
    ' Get Title and Status from Common Database for a Bill Item Master
    ' ----------------------------------------------------------------------------------
    Public Sub Master_Title(ByVal ao_CNN As System.Data.OleDb.OleDbConnection)
        ' Becomes True at the first row whose Id matches mi_IdMaster and is never reset during the
        ' scan.
        Dim blUsekeyWord As Boolean = False
        Dim lo_DataRow As DataRow
        Dim lo_Cmd As OleDbCommand
        Dim lo_DataSet As DataTable
        Dim lo_Dta As OleDbDataAdapter
        Dim lo_DtaB As OleDbCommandBuilder
        ' Opens the passed connection itself and closes it in Finally, so the connection is
        ' expected to be closed on entry. Calling Open on an already open OleDbConnection raises.
        ao_CNN.Open()
        ' ------------------------------------- 
        ' Get Master KeyWord  
        ' -------------------------------------
        lo_Cmd = New OleDbCommand
        With lo_Cmd
            ' The query runs on go_Program.Connection whatever ao_CNN is. The loading constructor
            ' passes that same connection.
            .Connection = go_Program.Connection
            .CommandText = "SELECT * FROM  aMasterBillItem"
        End With
        lo_Dta = New OleDbDataAdapter
        lo_Dta.SelectCommand = lo_Cmd
        lo_DtaB = New OleDbCommandBuilder(lo_Dta)
        lo_DataSet = New DataTable
        lo_Dta.Fill(lo_DataSet)
        Try
            For Each lo_DataRow In lo_DataSet.Rows
                'Loop until the right master is found
                If lo_DataRow("Id") = mi_IdMaster Then
                    blUsekeyWord = True
                End If
                If blUsekeyWord Then
                    Me.me_MastStatus = lo_DataRow("Status")
                    If Me.ms_KeyWord = lo_DataRow("KeyWord") Then
                        ' ------------------------------------------------------
                        ' Use KeyWord is true if the Master KeyWord is the same 
                        ' of the invoice KeyWord
                        ' ------------------------------------------------------
                        Me.mb_UseKeyWord = False
                        Exit For
                    Else
                        Me.mb_UseKeyWord = True
                        Exit For
                    End If
                Else
                    'Is possible that the master item was deleted from the common database
                    Me.me_MastStatus = cEnum.Status.Active
                    Me.mb_UseKeyWord = True
                End If
            Next
        Catch
            ' Only errors raised while scanning rows reach this handler. The fields keep whatever
            ' the loop had already set.
            MsgBox(" There is a problem with the aMasterBillItem in the Common Database, Please call Program Support.")
        Finally
            ao_CNN.Close()
        End Try
    End Sub
    ' ----------------------------------------------------------------------------------
    ' Save aInvoiceItem : Retrieve the Id Number if is a New SetUp  
    ' ----------------------------------------------------------------------------------
    Public Sub Save(ByVal ao_CNN As System.Data.OleDb.OleDbConnection)
        Dim lo_Cmd As OleDbCommand
        Dim lo_Adp As OleDbDataAdapter
        Dim lo_Dtb As OleDbCommandBuilder
        Dim lo_Dt As DataTable
        Dim lo_Row As DataRow
        Dim lo_Err As Exception
        Try
            lo_Cmd = New OleDbCommand
            With lo_Cmd
                .Connection = ao_CNN
                ' With mi_Id = 0 the SELECT returns no rows but still supplies the column schema
                ' that NewRow needs. The command builder derives the INSERT and UPDATE statements
                ' from this SELECT.
                .CommandText = "SELECT TOP 1 * FROM aInvoiceItem WHERE Id = " & mi_Id
            End With
            lo_Adp = New OleDbDataAdapter
            lo_Adp.SelectCommand = lo_Cmd
            lo_Dtb = New OleDbCommandBuilder(lo_Adp)
            lo_Dt = New DataTable
            lo_Adp.Fill(lo_Dt)
            If mi_Id = 0 Then
                lo_Row = lo_Dt.NewRow()
            Else
                ' For a nonzero Id the row must exist; otherwise Rows(0) raises.
                lo_Row = lo_Dt.Rows(0)
            End If
            ' Every column read by the loading constructor is written back. MastStatus, UseKeyWord
            ' and Index are not saved.
            lo_Row("IdInvoice") = Me.mi_IdInv
            lo_Row("IdMaster") = Me.mi_IdMaster
            lo_Row("Title") = Me.ms_Title
            lo_Row("KeyWord") = Me.ms_KeyWord
            lo_Row("ListPosition") = Me.mi_ListPosition
            lo_Row("Calc") = Me.me_Calc
            lo_Row("Rate") = Me.md_Rate
            lo_Row("Amount") = Me.md_Amount
            lo_Row("Qty_Count") = Me.md_QtyCount
            lo_Row("PrintZero") = Me.mb_PrintZero
            lo_Row("PrintCount") = Me.mb_PrintCount
            lo_Row("PrintRate") = Me.mb_PrintRate
            lo_Row("ApplyNeg") = Me.mb_ApplyNeg
            lo_Row("FixedCount") = Me.md_FixedCount
            lo_Row("UseFixedAmt") = Me.mb_UseFixedAmt
            lo_Row("EditTitle") = Me.mb_EditTitle
            lo_Row("NoEffectTtl") = Me.mb_NoEffectTtl
            If mi_Id = 0 Then
                lo_Dt.Rows.Add(lo_Row)
            End If
            ' Update sends an INSERT for the added row, or an UPDATE for the modified one, through
            ' the builder's commands.
            lo_Adp.Update(lo_Dt)
            ' -----------------------------------------------
            ' Retrieve the Id Number
            ' ----------------------------------------------
            If mi_Id = 0 Then
                ' @@IDENTITY is scoped to the connection. Reusing lo_Cmd on the same connection
                ' that performed the insert returns the Id just generated, which is stored so that
                ' later saves update this row.
                lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aInvoiceItem "
                mi_Id = lo_Cmd.ExecuteScalar()
            End If


        Catch lo_Err
            ' The exception is rethrown unchanged, so callers see the original error.
            Throw
        End Try
    End Sub
    ' ----------------------------------------------------------------------------------
    ' Delete aInvoiceItem
    ' ----------------------------------------------------------------------------------
    Public Function Delete(ByVal ao_CNN As System.Data.OleDb.OleDbConnection) As Boolean
        ' Runs the DELETE on ao_CNN, which must be open. It returns True whenever ExecuteNonQuery
        ' does not throw, including when no row matched.
        Dim lo_Cmd As OleDbCommand
        lo_Cmd = New OleDbCommand
        With lo_Cmd
            .Connection = ao_CNN
            '
            ' Invoice items are physically deleted  
            '
            .CommandText = "DELETE * FROM aInvoiceItem" & _
                " WHERE Id=" & Me.mi_Id
            .ExecuteNonQuery()
        End With
        Return True
    End Function
    ' ----------------------------------------------------------------------------------
    ' Calculate the Quantities
    ' ----------------------------------------------------------------------------------
    Private Sub QtyDBItems(ByVal calc As Integer)
        ' Sets md_QtyCount from the calc kind. Pay-record counts use the report controller dates
        ' normally and the invoice dates during RefreshClick. When not refreshing, it may also
        ' append dates to the title and refresh the RF title copy.
        Dim lo_Cmd As OleDbCommand
        Dim ls_SQL, ls_EmpId, ls_BeginDate, ls_EndDate As String
        Dim lo_Ex As Exception
        '
        ' Formating Dates to be insert in the SQL stament WHERE (from the CoInvoice Class)
        '
        If mb_Refresh = True Then
            ' The date strings are filled only when refreshing, and only the refresh branches
            ' below read them.
            ls_BeginDate = Format(md_InvBeginDate, go_Company.DateFormat)
            ls_EndDate = Format(md_InvEndDate, go_Company.DateFormat)
        End If
        Try

            Select Case calc
                Case Is = cEnumB.InvCalc.EmpRcpAuto,
                        cEnumB.InvCalc.EmpRcpFixTm,
                        cEnumB.InvCalc.AutoPU,
                        cEnumB.InvCalc.AutoPY,
                        cEnumB.InvCalc.AutoPD,
                        cEnumB.InvCalc.NoCalc
                    ' These kinds carry a rate rather than a count, so their quantity is always 0.
                    md_QtyCount = 0 'Rates there are not Quantity
                Case Is = cEnumB.InvCalc.FixedCount
                    ' The quantity equals whatever FixedCount holds at the moment of the call.
                    md_QtyCount = md_FixedCount
                Case Is = cEnumB.InvCalc.PyCount
                    ' --------------------------------------------
                    ' Numbers of Paychecks
                    ' --------------------------------------------
                    If mb_Refresh = False Then
                        ' Counts the active aPy rows whose PayDate falls in the range, with each
                        ' date wrapped in DTCHAR.
                        ls_SQL = "SELECT DISTINCT COUNT(Id) AS TotalRecords " & _
                        "FROM aPy WHERE Status =" & cEnum.Status.Active & _
                        " AND aPy.PayDate BETWEEN " & DTCHAR & _
                        go_RpController.DateStart & DTCHAR & " AND " & DTCHAR & _
                        go_RpController.DateEnd & DTCHAR
                    Else
                        ls_SQL = "SELECT DISTINCT COUNT(Id) AS TotalRecords " & _
                        "FROM aPy WHERE Status =" & cEnum.Status.Active & _
                        " AND aPy.PayDate BETWEEN " & DTCHAR & _
                        ls_BeginDate & DTCHAR & " AND " & DTCHAR & _
                        ls_EndDate & DTCHAR
                    End If
                    lo_Cmd = New OleDbCommand(ls_SQL, go_Company.Connection)
                    ' A null scalar gives 0. Otherwise the value is converted to Decimal and
                    ' stored in the Double field.
                    If IsDBNull(lo_Cmd.ExecuteScalar()) Then
                        md_QtyCount = 0
                    Else
                        md_QtyCount = CDec(lo_Cmd.ExecuteScalar())
                    End If
                Case Is = cEnumB.InvCalc.PyDdCount
                    ' --------------------------------------------
                    ' Numbers of Deduction in the Paycheck
                    ' --------------------------------------------
                    If mb_Refresh = False Then
                        ' The join counts one row per aPyDD entry that belongs to an active aPy in
                        ' the range, so a paycheck with three deductions adds 3.
                        ls_SQL = "SELECT DISTINCT COUNT(aPyDD.Id) " & _
                        "AS TotalDD " & _
                        "FROM aPy INNER JOIN aPyDD ON aPy.Id = aPyDD.IdPy " & _
                        "WHERE (((aPy.Status)=" & cEnum.Status.Active & ")) " & _
                        "AND aPy.PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & _
                        " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR
                    Else
                        ls_SQL = "SELECT DISTINCT COUNT(aPyDD.Id) " & _
                        "AS TotalDD " & _
                        "FROM aPy INNER JOIN aPyDD ON aPy.Id = aPyDD.IdPy " & _
                        "WHERE (((aPy.Status)=" & cEnum.Status.Active & ")) " & _
                        "AND aPy.PayDate BETWEEN " & DTCHAR & ls_BeginDate & DTCHAR & _
                        " AND " & DTCHAR & ls_EndDate & DTCHAR
                    End If
                    lo_Cmd = New OleDbCommand(ls_SQL, go_Company.Connection)
                    If IsDBNull(lo_Cmd.ExecuteScalar()) Then
                        md_QtyCount = 0
                    Else
                        md_QtyCount = CDec(lo_Cmd.ExecuteScalar())
                    End If
                Case Is = cEnumB.InvCalc.PyCkCount
                    ' --------------------------------------------
                    ' Numbers of Paychecks with CheckNumber
                    ' --------------------------------------------
                    If mb_Refresh = False Then
                        ' Counts the same aPy rows but keeps only those whose CheckNumber is
                        ' greater than -1.
                        ls_SQL = "SELECT DISTINCT COUNT(Id) AS TotalPayPnt " & _
                        "FROM aPy WHERE CheckNumber > -1 " & _
                          "AND Status =" & cEnum.Status.Active & " AND " & _
                          "aPy.PayDate BETWEEN " & DTCHAR & _
                          go_RpController.DateStart & DTCHAR & " AND " & DTCHAR & _
                          go_RpController.DateEnd & DTCHAR
                    Else
                        ls_SQL = "SELECT DISTINCT COUNT(Id) AS TotalPayPnt " & _
                          "FROM aPy WHERE CheckNumber > -1 " & _
                          "AND Status =" & cEnum.Status.Active & " AND " & _
                          "aPy.PayDate BETWEEN " & DTCHAR & _
                          ls_BeginDate & DTCHAR & " AND " & DTCHAR & _
                          ls_EndDate & DTCHAR
                    End If
                    lo_Cmd = New OleDbCommand(ls_SQL, go_Company.Connection)
                    If IsDBNull(lo_Cmd.ExecuteScalar()) Then
                        md_QtyCount = 0
                    Else
                        md_QtyCount = CDec(lo_Cmd.ExecuteScalar())
                    End If
                Case Is = cEnumB.InvCalc.PaCount
                    ' --------------------------------------------
                    ' Count the Number of Paychecks 
                    ' --------------------------------------------
                    If mb_Refresh = False Then
                        ' Same count as the aPy case, run against the aPa table.
                        ls_SQL = "SELECT DISTINCT COUNT(Id) AS TotalRecordsDD " & _
                          "FROM aPa WHERE Status =" & cEnum.Status.Active & _
                          " AND aPa.PayDate BETWEEN " & DTCHAR & _
                          go_RpController.DateStart & DTCHAR & " AND " & DTCHAR & _
                          go_RpController.DateEnd & DTCHAR
                    Else
                        ls_SQL = "SELECT DISTINCT COUNT(Id) AS TotalRecordsDD " & _
                          "FROM aPa WHERE Status =" & cEnum.Status.Active & _
                          " AND aPa.PayDate BETWEEN " & DTCHAR & _
                          ls_BeginDate & DTCHAR & " AND " & DTCHAR & _
                          ls_EndDate & DTCHAR
                    End If
                    lo_Cmd = New OleDbCommand(ls_SQL, go_Company.Connection)
                    If IsDBNull(lo_Cmd.ExecuteScalar()) Then
                        md_QtyCount = 0
                    Else
                        md_QtyCount = CDec(lo_Cmd.ExecuteScalar())
                    End If
                Case Is = cEnumB.InvCalc.PaCkCount
                    ' --------------------------------------------
                    ' Count the Number of Paychecks with CheckNumber
                    ' --------------------------------------------
                    If mb_Refresh = False Then
                        ' Counts the aPa rows in the range whose CheckNumber is greater than -1.
                        ls_SQL = "SELECT DISTINCT COUNT(Id) AS TotalDDPnt " & _
                          "FROM aPa WHERE CheckNumber > -1 " & _
                          "AND Status =" & cEnum.Status.Active & " AND " & _
                          "aPa.PayDate BETWEEN " & _
                          DTCHAR & go_RpController.DateStart & DTCHAR & _
                          " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR
                    Else
                        ls_SQL = "SELECT DISTINCT COUNT(Id) AS TotalDDPnt " & _
                          "FROM aPa WHERE CheckNumber > -1 " & _
                          "AND Status =" & cEnum.Status.Active & " AND " & _
                          "aPa.PayDate BETWEEN " & _
                          DTCHAR & ls_BeginDate & DTCHAR & _
                          " AND " & DTCHAR & ls_EndDate & DTCHAR
                    End If
                    lo_Cmd = New OleDbCommand(ls_SQL, go_Company.Connection)
                    If IsDBNull(lo_Cmd.ExecuteScalar()) Then
                        md_QtyCount = 0
                    Else
                        md_QtyCount = CDec(lo_Cmd.ExecuteScalar())
                    End If
                Case Is = cEnumB.InvCalc.Pa1099DDCount
                    ' --------------------------------------------
                    ' Count the Number of Deductions in the Paychecks
                    ' --------------------------------------------
                    If mb_Refresh = False Then
                        ' One row per aPaDD entry joined to an active aPa in the range.
                        ls_SQL = "SELECT DISTINCT COUNT(aPaDD.Id) " & _
                        "AS Tota1099DD " & _
                        "FROM aPa INNER JOIN aPaDD ON aPa.Id = aPaDD.IdPa " & _
                        "WHERE (((aPa.Status)=" & cEnum.Status.Active & ")) " & _
                        "AND aPa.PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & _
                        " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR
                    Else
                        ls_SQL = "SELECT DISTINCT COUNT(aPaDD.Id) " & _
                        "AS Tota1099DD " & _
                        "FROM aPa INNER JOIN aPaDD ON aPa.Id = aPaDD.IdPa " & _
                        "WHERE (((aPa.Status)=" & cEnum.Status.Active & ")) " & _
                        "AND aPa.PayDate BETWEEN " & DTCHAR & ls_BeginDate & DTCHAR & _
                        " AND " & DTCHAR & ls_EndDate & DTCHAR
                    End If
                    lo_Cmd = New OleDbCommand(ls_SQL, go_Company.Connection)
                    If IsDBNull(lo_Cmd.ExecuteScalar()) Then
                        md_QtyCount = 0
                    Else
                        md_QtyCount = CDec(lo_Cmd.ExecuteScalar())
                    End If
                Case Is = cEnumB.InvCalc.EmRcHrs
                    ' The first five characters of the IdMaster digits are dropped before the rest
                    ' is used as aEm.Id. For example, 1234567 becomes "67". An Id with fewer than
                    ' five digits makes Remove raise, which the handler below turns into a message
                    ' and a quantity of 0.
                    ls_EmpId = CStr(mi_IdMaster)
                    If mb_Refresh = False Then
                        md_QtyCount = GetEmRcHours(ls_EmpId.Remove(0, 5), _
                        go_RpController.DateStart, go_RpController.DateEnd)
                    Else
                        md_QtyCount = GetEmRcHours(ls_EmpId.Remove(0, 5), _
                        ls_BeginDate, ls_EndDate)
                    End If
                    ' FixedCount mirrors the summed hours, so both fields hold the same figure
                    ' afterward.
                    md_FixedCount = md_QtyCount
                    Exit Select
                Case Else
                    ' Any calc kind not listed above gets a quantity of 0.
                    md_QtyCount = 0
            End Select
            ' Reached only when no exception occurred. After a failure the previous RF quantity is
            ' kept while md_QtyCount becomes 0.
            md_RFQtyCount = md_QtyCount 'Calculate Count from last check
        Catch lo_Ex
            ' Any error, whether from a query, a conversion or the Remove call, is shown in a
            ' message box and the quantity is zeroed instead of propagating.
            MsgBox(lo_Ex.ToString())
            md_QtyCount = 0
        End Try
        If mb_Refresh = False Then
            ' The title suffix is added only outside a refresh. EmpRcpAuto appends the formatted
            ' start date, EmpRcpFixTm the end date, and AutoPD "start - end", all formatted with
            ' go_Company.DateFormat.
            If me_Calc = cEnumB.InvCalc.EmpRcpAuto Then
                ' ----------------------------------------------
                ' In case is a Employee Reciepts item epends on the 
                ' master was or not listed in Bill Record Item list
                ' ----------------------------------------------
                ms_Title = ms_Title & " " & Format(go_RpController.DateStart, go_Company.DateFormat)
            ElseIf me_Calc = cEnumB.InvCalc.EmpRcpFixTm Then
                ms_Title = ms_Title & " " & Format(go_RpController.DateEnd, go_Company.DateFormat)
            ElseIf me_Calc = cEnumB.InvCalc.AutoPD Then
                ms_Title = ms_Title & " " & Format(go_RpController.DateStart, go_Company.DateFormat) & _
                                " - " & Format(go_RpController.DateEnd, go_Company.DateFormat)
            End If
            ' Saving the suffixed title lets RefreshClick restore it without adding a second
            ' suffix.
            ms_RFTitle = ms_Title
        End If
    End Sub

    ''' <summary>
    ''' Restores rate, amount and title from the RF copies. The quantity is recounted against
    ''' InvBeginDate and InvEndDate when RefreshCount is True; otherwise the stored copy is used.
    ''' mb_Refresh is raised first so QtyDBItems picks the invoice dates and leaves the title alone,
    ''' and the title is restored after the count.
    ''' </summary>
    Public Sub RefreshClick()
        Me.mb_Refresh = True
        Me.md_Rate = md_RFRate
        Me.md_Amount = md_RFAmount
        If Me.mb_RefreshCount Then
            Me.QtyDBItems(me_Calc)
        Else
            Me.md_QtyCount = Me.md_RFQtyCount
        End If
        Me.ms_Title = ms_RFTitle
        Me.mb_Refresh = False
    End Sub
    ''' <summary>
    ''' Finds the active aPy rows for one employee whose PayDate is in the range, loads each one as
    ''' a clsPy, and adds up the Hours of every entry in its IncAL list. No matching paychecks gives
    ''' 0. The employee Id is placed unquoted in the SQL and compared with aEm.Id.
    ''' </summary>
    Private Function GetEmRcHours(ByVal as_EmployeeId As String, _
                          ByVal as_DateStart As String, _
                          ByVal as_DateEnd As String) As Decimal
        Dim lo_cmd = New OleDbCommand
        Dim lo_Adp As OleDbDataAdapter
        With lo_cmd
            .Connection = go_Company.Connection
            .CommandText = "SELECT aPy.Id FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm WHERE " & _
            "PayDate BETWEEN " & DTCHAR & as_DateStart & DTCHAR & " AND " & DTCHAR & as_DateEnd & _
            DTCHAR & "  AND " & as_EmployeeId & " = aEm.Id AND aPy.Status = " & cEnum.Status.Active
        End With
        lo_Adp = New OleDbDataAdapter
        lo_Adp.SelectCommand = lo_cmd
        Dim ld_Source As New DataTable
        Dim ld_Row As DataRow
        Dim lo_Py As clsPy
        Dim lo_Inc As clsPyInc
        Dim ld_Hours As Decimal
        lo_Adp.Fill(ld_Source)
        ' ld_Hours starts at 0, and each paycheck's entries add to one running total across all
        ' rows.
        For Each ld_Row In ld_Source.Rows
            lo_Py = New clsPy(ld_Row("Id"), False)
            For Each lo_Inc In lo_Py.IncAL
                ld_Hours += lo_Inc.Hours
            Next
        Next
        Return ld_Hours
    End Function
    ''' <summary>
    ''' Setting a nonzero Id makes the next Save update that row instead of inserting a new one.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Return mi_Id
        End Get
        Set(ByVal value As Integer)
            mi_Id = value
        End Set
    End Property
    Friend Property MastStatus() As cEnum.Status
        Get
            Return me_MastStatus
        End Get
        Set(ByVal value As cEnum.Status)
            me_MastStatus = value
        End Set
    End Property
    ''' <summary>
    ''' An in-memory position only; none of the database code here uses it.
    ''' </summary>
    Public Property Index As Integer
        Get
            Return mi_Index
        End Get
        Set(value As Integer)
            mi_Index = value
        End Set
    End Property
    Public Property IdInv() As Integer
        Get
            Return mi_IdInv
        End Get
        Set(ByVal value As Integer)
            mi_IdInv = value
        End Set
    End Property
    Public Property IdMaster() As Integer
        Get
            Return mi_IdMaster
        End Get
        Set(ByVal value As Integer)
            mi_IdMaster = value
        End Set
    End Property
    Public Property Title() As String
        Get
            Return ms_Title
        End Get
        Set(ByVal value As String)
            ms_Title = value
        End Set
    End Property
    Public Property KeyWord() As String
        Get
            Return ms_KeyWord
        End Get
        Set(ByVal value As String)
            ms_KeyWord = value
        End Set
    End Property
    Public Property ListPosition() As Integer
        Get
            Return mi_ListPosition
        End Get
        Set(ByVal value As Integer)
            mi_ListPosition = value
        End Set
    End Property
    ''' <summary>
    ''' Changing Calc does not recompute the quantity until RefreshClick runs with RefreshCount
    ''' True.
    ''' </summary>
    Friend Property Calc() As cEnumB.InvCalc
        Get
            Return me_Calc
        End Get
        Set(ByVal value As cEnumB.InvCalc)
            me_Calc = value
        End Set
    End Property
    ''' <summary>
    ''' RefreshClick overwrites Rate with the RF copy taken at construction. No property exposes
    ''' that copy, so a Rate change is undone by the next refresh.
    ''' </summary>
    Public Property Rate() As Double
        Get
            Return md_Rate
        End Get
        Set(ByVal value As Double)
            md_Rate = value
        End Set
    End Property
    Public Property Amount() As Decimal
        Get
            Return md_Amount
        End Get
        Set(ByVal value As Decimal)
            md_Amount = value
        End Set
    End Property
    ''' <summary>
    ''' This is the amount RefreshClick restores. Setting it changes what a later refresh puts back
    ''' into Amount.
    ''' </summary>
    Public Property RFAmount() As Decimal
        Get
            Return md_RFAmount
        End Get
        Set(ByVal value As Decimal)
            md_RFAmount = value
        End Set
    End Property
    ''' <summary>
    ''' Also set by QtyDBItems, and replaced by the RF copy during RefreshClick.
    ''' </summary>
    Public Property QtyCount() As Double
        Get
            Return md_QtyCount
        End Get
        Set(ByVal value As Double)
            md_QtyCount = value
        End Set
    End Property
    ''' <summary>
    ''' QtyDBItems copies this into the quantity for the FixedCount kind and overwrites it with the
    ''' summed hours for EmRcHrs.
    ''' </summary>
    Public Property FixedCount() As Double
        Get
            Return md_FixedCount
        End Get
        Set(ByVal value As Double)
            md_FixedCount = value
        End Set
    End Property
    Public Property PrintZero() As Boolean
        Get
            Return mb_PrintZero
        End Get
        Set(ByVal value As Boolean)
            mb_PrintZero = value
        End Set
    End Property
    Public Property PrintCount() As Boolean
        Get
            Return mb_PrintCount
        End Get
        Set(ByVal value As Boolean)
            mb_PrintCount = value
        End Set
    End Property
    Public Property PrintRate() As Boolean
        Get
            Return mb_PrintRate
        End Get
        Set(ByVal value As Boolean)
            mb_PrintRate = value
        End Set
    End Property
    Public Property ApplyNeg() As Boolean
        Get
            Return mb_ApplyNeg
        End Get
        Set(ByVal value As Boolean)
            mb_ApplyNeg = value
        End Set
    End Property
    Public Property EditTitle() As Boolean
        Get
            Return mb_EditTitle
        End Get
        Set(ByVal value As Boolean)
            mb_EditTitle = value
        End Set
    End Property
    Public Property UseFixedAmt() As Boolean
        Get
            Return mb_UseFixedAmt
        End Get
        Set(ByVal value As Boolean)
            mb_UseFixedAmt = value
        End Set
    End Property
    ''' <summary>
    ''' Set by Master_Title from the master KeyWord comparison. It is not saved with the row.
    ''' </summary>
    Public Property UseKeyWord() As Boolean
        Get
            Return mb_UseKeyWord
        End Get
        Set(ByVal value As Boolean)
            mb_UseKeyWord = value
        End Set
    End Property
    ''' <summary>
    ''' Controls whether RefreshClick queries the database again or reuses the stored quantity.
    ''' </summary>
    Public Property RefreshCount() As Boolean
        Get
            Return mb_RefreshCount
        End Get
        Set(ByVal value As Boolean)
            mb_RefreshCount = value
        End Set
    End Property
    ''' <summary>
    ''' Saved to and loaded from the NoEffectTtl column; no code here uses it.
    ''' </summary>
    Public Property NoEffectTtl() As Boolean
        Get
            Return mb_NoEffectTtl
        End Get
        Set(ByVal value As Boolean)
            mb_NoEffectTtl = value
        End Set
    End Property
    ''' <summary>
    ''' The start of the range used only by recounts during RefreshClick.
    ''' </summary>
    Public Property InvBeginDate() As Date
        Get
            Return md_InvBeginDate
        End Get
        Set(ByVal value As Date)
            md_InvBeginDate = value
        End Set
    End Property
    ''' <summary>
    ''' The end of the range used only by recounts during RefreshClick.
    ''' </summary>
    Public Property InvEndDate() As Date
        Get
            Return md_InvEndDate
        End Get
        Set(ByVal value As Date)
            md_InvEndDate = value
        End Set
    End Property
End Class
