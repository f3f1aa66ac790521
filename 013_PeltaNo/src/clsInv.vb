' Holds one invoice header and its ordered line items, loads and saves them through OLE DB, and
' recomputes the invoice totals from the items. A new invoice is built from the item setup table
' and seeded with a balance-forward amount. An existing invoice is read by Id together with its
' saved items. Both constructors put the same item objects into a working list and a refresh list,
' then call Calculate, which walks the working list by each item's calculation type to produce
' total, subtotal, credit and the prior-balance remainder. Save writes the header first, captures
' a new Id when the invoice was unsaved (Id 0), and only then saves every item under that Id.
Imports System.Data.OleDb
Imports RenbeTix.Support

Public Class clsInv

#Region "Collection Classes"
    Public Structure SuffixItemSo
        Public so_Id As Integer
        Public title As String
    End Structure
#End Region

#Region "Member Variables"
    ''' <summary>
    ''' Zero means the invoice has not been saved yet. Save inserts a row when it is 0 and updates
    ''' the matching row otherwise, and Delete uses it as the key for both tables.
    ''' </summary>
    Private mi_Id As Int32
    Private ms_InvoiceNumber As String
    Private me_Status As RenbeTix.Support.cEnum.Status
    Private ms_AddSuffix As String
    Private mi_InvNumeric As Integer
    Private md_InvoiceDate As Date
    Private md_InvBeginDate As Date
    Private md_InvEndDate As Date
    Private md_InvSysDate As Date
    Private mb_IncludeMemo As Boolean
    Private ms_InvMemo As String
    Private mi_InvMemoOpt As Integer
    Private mi_InvTermsOpt As Integer
    Private mb_IncludeTerms As Boolean
    Private ms_InvTerms As String
    Private ms_NoNoteInv As String
    ''' <summary>
    ''' Rebuilt by Calculate, and the only computed total that Save writes back. The subtotal,
    ''' credit and balance-forward and prior-balance totals below exist only in memory and are reset
    ''' to zero at the start of every Calculate.
    ''' </summary>
    Private md_InvTotal As Decimal
    Private md_InvSubTotal As Decimal
    Private md_InvCredit As Decimal
    Private md_BalForwardTtl As Decimal
    Private md_PreBalCreditTtl As Decimal
    Private md_PreBalRemainderTtl As Decimal
    Private md_PreBalAdjTtl As Decimal
    Private mb_IncludeCoNum As Boolean
    Private mb_UseDefMemo As Boolean
    Private mb_UseDefTerms As Boolean
    Private mb_AlterInfo As Boolean
    Private mb_BasicInfo As Boolean
    Private mb_BalForward As Boolean
    Private mb_ShowRateQtyCol As Boolean
    ''' <summary>
    ''' Set by the setup constructor and copied into every BalForward-type item it creates. The
    ''' load-by-Id constructor sets it to 0 because the saved items already carry their own amounts.
    ''' </summary>
    Private md_BalForwardAmt As Decimal
    ''' <summary>
    ''' Working list that Calculate and Save walk. mo_RefreshAL holds the same item objects in load
    ''' order and is what RefreshClick rebuilds this list from.
    ''' </summary>
    Private mo_ItmAL As New ArrayList
    Private mo_SuffixAL As New ArrayList
    Private md_FixedCount As Decimal
    ''' <summary>
    ''' When True, RefreshClick marks each item with RefreshCount before refreshing it. Only the
    ''' constructors and the property ever set it back to False.
    ''' </summary>
    Private mb_RefreshCount As Boolean
    Private mo_RefreshAL As New ArrayList
    Private mi_Index As Integer
#End Region

#Region "New"
    Public Sub New(ByVal ao_CNN As OleDbConnection, ByVal ao_BalForwardAmt As Decimal)
        Dim lo_Cmd As New OleDbCommand
        Dim lo_Da As OleDbDataAdapter
        Dim li_Count As Integer
        Dim lo_CiItm As clsCoInvItm
        Dim lo_InvItm As clsInvoiceItems
        Dim lo_Dr As DataRow
        Dim lo_Dt As New DataTable
        ' Id 0 marks the invoice as unsaved, so the first Save inserts a new aInvoice row.
        mi_Id = 0
        me_Status = cEnum.Status.Active
        ms_InvoiceNumber = ""
        mb_IncludeMemo = True
        ms_AddSuffix = ""
        mi_InvNumeric = 0
        mb_IncludeTerms = True
        ms_InvTerms = ""
        ms_NoNoteInv = ""
        md_InvoiceDate = Date.Now
        md_InvBeginDate = Date.Now
        md_InvEndDate = Date.Now
        md_InvSysDate = Date.Now
        ms_InvMemo = ""
        md_InvTotal = 0
        mb_IncludeCoNum = False
        mi_InvMemoOpt = 1
        mi_InvTermsOpt = 1
        mb_UseDefTerms = False
        mb_UseDefMemo = False
        mb_AlterInfo = False
        mb_BasicInfo = True
        mb_BalForward = False
        mb_ShowRateQtyCol = False
        md_BalForwardAmt = ao_BalForwardAmt
        mb_RefreshCount = False
        lo_Cmd.Connection = ao_CNN
        ' Setup rows are read in ListPosition order, so item order and Index follow the configured
        ' list.
        lo_Cmd.CommandText = "SELECT * FROM aCoInvItemSetup ORDER BY ListPosition "
        lo_Da = New OleDbDataAdapter
        lo_Da.SelectCommand = lo_Cmd
        lo_Da.Fill(lo_Dt)
        li_Count = 0
        For Each lo_Dr In lo_Dt.Rows
            li_Count += 1
            ' Each item is loaded through go_Company.Connection. Only the setup query itself runs
            ' on ao_CNN.
            lo_CiItm = New clsCoInvItm(go_Company.Connection, CInt(lo_Dr("Id")))
            lo_InvItm = New clsInvoiceItems(lo_CiItm)
            ' Only balance-forward items take the passed amount, and both Amount and RFAmount
            ' receive it. All other setup items keep whatever their setup gives them.
            If lo_InvItm.Calc = cEnumB.InvCalc.BalForward Then
                lo_InvItm.Amount = md_BalForwardAmt
                lo_InvItm.RFAmount = md_BalForwardAmt
            End If
            ' Index is 1-based in setup order: the first row gets 1, the second gets 2.
            lo_InvItm.Index = li_Count
            ' The same instance goes into both lists, so a change made to an item through either
            ' list is seen through the other.
            mo_ItmAL.Add(lo_InvItm)
            mo_RefreshAL.Add(lo_InvItm)
        Next
        ' Totals are ready as soon as the object is constructed.
        Calculate()
    End Sub
    ''' <summary>
    ''' Loads a saved invoice header by Id, then its items in list order, and calculates totals from
    ''' them.
    ''' </summary>
    Public Sub New(ByVal ao_CNN As OleDbConnection, ByVal ai_Id As Int32)
        Dim lo_Cmd As OleDbCommand
        Dim lo_Dr As OleDbDataReader
        Dim lo_Da As OleDbDataAdapter
        Dim lo_InvItm As clsInvoiceItems
        Dim lo_Dt As DataTable
        Dim le_R As DataRow
        Dim li_Count As Int32
        mo_ItmAL = New ArrayList
        mo_SuffixAL = New ArrayList
        mo_RefreshAL = New ArrayList
        Try
            lo_Cmd = New OleDbCommand
            lo_Cmd.Connection = ao_CNN
            lo_Cmd.CommandText = "SELECT * FROM aInvoice WHERE ID = ?"
            ' This parameter stays on lo_Cmd and later supplies the IdInvoice value for the item
            ' query, which has the same single placeholder.
            lo_Cmd.Parameters.Add("?", OleDbType.Integer).Value = ai_Id
            lo_Dr = lo_Cmd.ExecuteReader
            ' Every column below goes through CStr, CBool, CInt, CDec or CDate, which throw on
            ' DBNull. Each of these fields must therefore hold a value in the stored row.
            lo_Dr.Read()
            mi_Id = ai_Id
            mb_IncludeMemo = CBool(lo_Dr.Item("IncludeMemo"))
            ms_InvoiceNumber = CStr(lo_Dr.Item("InvoiceNumber"))
            me_Status = CType(lo_Dr.Item("Status"), RenbeTix.Support.cEnum.Status)
            ms_AddSuffix = CStr(lo_Dr.Item("AddSuffix"))
            mi_InvNumeric = CInt(lo_Dr.Item("InvNumeric"))
            mb_IncludeTerms = CBool(lo_Dr.Item("IncludeTerms"))
            ms_InvTerms = CStr(lo_Dr.Item("InvTerms"))
            ms_NoNoteInv = CStr(lo_Dr.Item("NoNoteInv"))
            md_InvoiceDate = CDate(lo_Dr.Item("InvoiceDate"))
            md_InvBeginDate = CDate(lo_Dr.Item("InvBeginDate"))
            md_InvEndDate = CDate(lo_Dr.Item("InvEndDate"))
            md_InvSysDate = CDate(lo_Dr.Item("InvSysDate"))
            ms_InvMemo = CStr(lo_Dr.Item("InvMemo"))
            md_InvTotal = CDec(lo_Dr.Item("InvTotal"))
            mb_IncludeCoNum = CBool(lo_Dr.Item("PrintCoNum"))
            mi_InvMemoOpt = CInt(lo_Dr.Item("InvMemoOpt"))
            mi_InvTermsOpt = CInt(lo_Dr.Item("InvTermsOpt"))
            mb_UseDefTerms = CBool(lo_Dr.Item("UseDefTerms"))
            mb_UseDefMemo = CBool(lo_Dr.Item("UseDefMemo"))
            mb_AlterInfo = CBool(lo_Dr.Item("PrintAlterInfo"))
            mb_BasicInfo = CBool(lo_Dr.Item("PrintBasic"))
            mb_BalForward = CBool(lo_Dr.Item("BalForward"))
            mb_ShowRateQtyCol = CBool(lo_Dr.Item("ShowRateQtyCol"))
            ' Save never writes a balance-forward amount and this constructor does not read one.
            ' The loaded items keep their saved amounts instead.
            md_BalForwardAmt = 0
            mb_RefreshCount = False
        Catch lo_Ex As Exception
            MsgBox(lo_Ex.ToString)
            Throw
        Finally
            ' The reader is closed here so the same command and connection can run the item query
            ' below.
            If Not lo_Dr Is Nothing Then lo_Dr.Close()
        End Try
        ' Only the command text changes; the ? placeholder still holds ai_Id from the header
        ' query. Items come back in ListPosition order and get Index 1, 2, … as in the other
        ' constructor.
        lo_Cmd.CommandText = "SELECT * FROM aInvoiceItem WHERE IdInvoice = ? ORDER BY ListPosition"
        lo_Da = New OleDbDataAdapter
        lo_Da.SelectCommand = lo_Cmd
        lo_Dt = New DataTable
        lo_Da.Fill(lo_Dt)
        li_Count = 0
        For Each le_R In lo_Dt.Rows
            li_Count += 1
            ' Each saved item is reloaded by its own Id through go_Company.Connection, not through
            ' ao_CNN.
            lo_InvItm = New clsInvoiceItems(go_Company.Connection, CInt(le_R("Id")))
            lo_InvItm.Index = li_Count
            mo_ItmAL.Add(lo_InvItm)
            mo_RefreshAL.Add(lo_InvItm)
        Next
        Calculate()
    End Sub
#End Region

#Region "Save"
    ''' <summary>
    ''' Writes the header through a data adapter whose command builder derives INSERT and UPDATE
    ''' statements from this SELECT, then saves all items under the header's Id.
    ''' </summary>
    Public Sub Save(ByVal ao_CNN As OleDbConnection)
        Dim lo_CmdBldr As OleDbCommandBuilder
        Dim lo_Da As OleDbDataAdapter
        Dim lo_Cmd As New OleDbCommand
        lo_Cmd.Connection = ao_CNN
        lo_Cmd.CommandText = "SELECT TOP 1 * FROM aInvoice WHERE Id = ?"
        lo_Cmd.Parameters.Add("?", OleDbType.Integer).Value = mi_Id
        lo_Da = New OleDbDataAdapter
        lo_Da.SelectCommand = lo_Cmd
        lo_CmdBldr = New OleDbCommandBuilder(lo_Da)
        Dim lo_Dr As DataRow
        Dim lo_Dt As New DataTable
        Dim lo_InvItm As clsInvoiceItems
        lo_Da.Fill(lo_Dt)
        ' For Id 0 the select returns no row, so a new row is created. For a nonzero Id, Rows(0)
        ' must exist, meaning the invoice must still be in aInvoice, or this line throws.
        If mi_Id = 0 Then
            lo_Dr = lo_Dt.NewRow
        Else
            lo_Dr = lo_Dt.Rows(0)
        End If
        lo_Dr.Item("Status") = me_Status
        lo_Dr.Item("IncludeMemo") = mb_IncludeMemo
        lo_Dr.Item("InvMemoOpt") = mi_InvMemoOpt
        lo_Dr.Item("InvTermsOpt") = mi_InvTermsOpt
        lo_Dr.Item("InvoiceNumber") = ms_InvoiceNumber
        lo_Dr.Item("AddSuffix") = ms_AddSuffix
        lo_Dr.Item("InvNumeric") = mi_InvNumeric
        lo_Dr.Item("IncludeTerms") = mb_IncludeTerms
        lo_Dr.Item("InvTerms") = ms_InvTerms
        lo_Dr.Item("NoNoteInv") = ms_NoNoteInv
        lo_Dr.Item("InvoiceDate") = md_InvoiceDate
        lo_Dr.Item("InvBeginDate") = md_InvBeginDate
        lo_Dr.Item("InvEndDate") = md_InvEndDate
        lo_Dr.Item("InvSysDate") = md_InvSysDate
        lo_Dr.Item("InvMemo") = ms_InvMemo
        ' The stored total is whatever Calculate, or the InvTotal setter, last left in the field.
        lo_Dr.Item("InvTotal") = md_InvTotal
        lo_Dr.Item("PrintCoNum") = mb_IncludeCoNum
        lo_Dr.Item("UseDefTerms") = mb_UseDefTerms
        lo_Dr.Item("UseDefMemo") = mb_UseDefMemo
        lo_Dr.Item("PrintAlterInfo") = mb_AlterInfo
        lo_Dr.Item("PrintBasic") = mb_BasicInfo
        lo_Dr.Item("BalForward") = mb_BalForward
        lo_Dr.Item("ShowRateQtyCol") = mb_ShowRateQtyCol
        If mi_Id = 0 Then
            lo_Dt.Rows.Add(lo_Dr)
        End If
        ' Runs the generated INSERT for an added row, or UPDATE for the modified existing row.
        lo_Da.Update(lo_Dt)

        'Retrieve last record ID
        If mi_Id = 0 Then
            ' The identity query has no placeholder, so the old Id parameter is cleared. It runs
            ' on the same connection right after the insert, so @@IDENTITY returns the key that
            ' insert just created.
            lo_Cmd.Parameters.Clear()
            lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aInvoice"
            mi_Id = CInt(lo_Cmd.ExecuteScalar)
        End If

        ' Each item receives the invoice Id before its own Save, which is why the header has to be
        ' written first. Items are saved through go_Company.Connection.
        For Each lo_InvItm In mo_ItmAL
            lo_InvItm.IdInv = mi_Id
            lo_InvItm.Save(go_Company.Connection)
        Next
    End Sub

    ''' <summary>
    ''' Appends one row holding the given text to aAddSuffix. The whole table is filled first so the
    ''' command builder has a schema and the adapter has a table to add the row to.
    ''' </summary>
    Public Sub Save_Suffix(ByVal ao_Suffix As String, ByVal ao_CNN As OleDbConnection)
        Dim lo_Da As OleDbDataAdapter
        Dim lo_Cb As OleDbCommandBuilder
        Dim lo_Dt As New DataTable
        Dim lo_Dr As DataRow
        Try
            lo_Da = New OleDbDataAdapter
            lo_Da.SelectCommand = New OleDbCommand("SELECT * FROM aAddSuffix", ao_CNN)
            lo_Cb = New OleDbCommandBuilder(lo_Da)

            'Fill data table
            lo_Da.Fill(lo_Dt)
            lo_Dr = lo_Dt.NewRow
            lo_Dr.Item("SuffixItem") = ao_Suffix
            lo_Dt.Rows.Add(lo_Dr)
            lo_Da.Update(lo_Dt)
        Catch ex As Exception
            ' Errors are only shown in a message box and not rethrown, so the caller gets no
            ' signal that the row was not added.
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Delete"
    ''' <summary>
    ''' Deletes the invoice's item rows first and then the header row, both keyed by mi_Id. The
    ''' object, its lists and mi_Id are left unchanged. It returns True once both commands run; an
    ''' exception from either propagates rather than producing False.
    ''' </summary>
    Public Function Delete(ByVal ao_CNN As OleDbConnection) As Boolean
        Dim lo_Cmd As New OleDbCommand
        lo_Cmd.Connection = ao_CNN
        lo_Cmd.CommandText = "DELETE * FROM aInvoiceItem WHERE IdInvoice=?"
        lo_Cmd.Parameters.Add("?", OleDbType.Integer).Value = mi_Id
        lo_Cmd.ExecuteNonQuery()
        ' A fresh command is built so the second delete carries exactly one parameter.
        lo_Cmd = New OleDbCommand
        lo_Cmd.Connection = ao_CNN
        lo_Cmd.CommandText = "DELETE * FROM aInvoice WHERE Id=?"
        lo_Cmd.Parameters.Add("?", OleDbType.Integer).Value = mi_Id
        lo_Cmd.ExecuteNonQuery()
        Return True
    End Function
#End Region

#Region "Calculation"
    ''' <summary>
    ''' Resets every total and rebuilds them from mo_ItmAL in list order. Subtotal collects positive
    ''' contributions, credit collects the absolute value of negative ones, and total is the signed
    ''' sum. For example, items of +100 and -30 give subtotal 100, credit 30 and total 70.
    ''' </summary>
    Public Sub Calculate()
        Dim lo_Itm As clsInvoiceItems
        Dim lb_BalForward As Boolean = False

        md_InvTotal = 0
        md_InvSubTotal = 0
        md_InvCredit = 0

        md_BalForwardTtl = 0
        md_PreBalCreditTtl = 0
        md_PreBalRemainderTtl = 0
        md_PreBalAdjTtl = 0

        For Each lo_Itm In mo_ItmAL
            Select Case lo_Itm.Calc
                ' Percentage, discount and per-100 types fall here and add nothing to any total in
                ' this method.
                Case cEnumB.InvCalc.PctINC, cEnumB.InvCalc.PctSub, _
                        cEnumB.InvCalc.Discount, cEnumB.InvCalc.Rate_Per100Qt, _
                        cEnumB.InvCalc.PctDisc
                    'Pass
                Case cEnumB.InvCalc.ExpReimbursement, cEnumB.InvCalc.Add_Crdt
                    If lo_Itm.NoEffectTtl = False Then
                        ' ApplyNeg forces the item negative whatever its stored sign. An Amount of
                        ' 40 or -40 both add 40 to credit and subtract 40 from total, and neither
                        ' touches subtotal.
                        If lo_Itm.ApplyNeg Then
                            md_InvCredit += Math.Abs(lo_Itm.Amount)
                            md_InvTotal += Math.Abs(lo_Itm.Amount) * -1
                        Else
                            ' A zero amount adds to neither subtotal nor credit, and it leaves
                            ' total unchanged.
                            If lo_Itm.Amount > 0 Then
                                md_InvSubTotal += lo_Itm.Amount
                            ElseIf lo_Itm.Amount < 0 Then
                                md_InvCredit += Math.Abs(lo_Itm.Amount)
                            End If
                            md_InvTotal += lo_Itm.Amount
                        End If
                    End If
                Case cEnumB.InvCalc.BalForward
                    'NOTE:  BalForward amount does not include subsequent
                    'Invoice adjustments to Balance Forward amount or
                    'credits applied to the Balance Forward
                    If lo_Itm.NoEffectTtl = False Then
                        If lo_Itm.Amount > 0 Then
                            md_InvSubTotal += lo_Itm.Amount
                        ElseIf lo_Itm.Amount < 0 Then
                            md_InvCredit += Math.Abs(lo_Itm.Amount)
                        End If
                        md_InvTotal += lo_Itm.Amount
                    End If
                    ' Accumulated even when NoEffectTtl is set. The prior-balance remainder below
                    ' therefore still counts a balance forward that was kept out of the invoice
                    ' total.
                    md_BalForwardTtl += lo_Itm.Amount

                Case cEnumB.InvCalc.PreBalCr
                    ' Prior-balance credits always count as negative: 200 and -200 both add -200.
                    ' NoEffectTtl is not checked for this type.
                    md_PreBalCreditTtl += Math.Abs(lo_Itm.Amount) * -1
                Case cEnumB.InvCalc.PreBalAdj
                    ' Adjustments keep their own sign and also ignore NoEffectTtl.
                    md_PreBalAdjTtl += lo_Itm.Amount
                Case cEnumB.InvCalc.PreBalRemainder
                    ' This flag decides whether the remainder is computed after the loop. With
                    ' several such items, the last one's NoEffectTtl setting wins.
                    lb_BalForward = True
                    If lo_Itm.NoEffectTtl Then
                        lb_BalForward = False
                    Else
                        If lo_Itm.Amount > 0 Then
                            md_InvSubTotal += lo_Itm.Amount
                        ElseIf lo_Itm.Amount < 0 Then
                            md_InvCredit += Math.Abs(lo_Itm.Amount)
                        End If
                        md_InvTotal += lo_Itm.Amount
                    End If
                Case cEnumB.InvCalc.Fixed_Amount
                    If lo_Itm.NoEffectTtl = False Then
                        ' With UseFixedAmt the stored Amount is kept. Otherwise Amount is
                        ' overwritten with Rate × QtyCount (rate 25 and count 4 give 100), and the
                        ' result is then signed and totalled the same way.
                        If lo_Itm.UseFixedAmt Then
                            If lo_Itm.ApplyNeg Then
                                md_InvCredit += Math.Abs(lo_Itm.Amount)
                                md_InvTotal += Math.Abs(lo_Itm.Amount) * -1
                            Else
                                If lo_Itm.Amount > 0 Then
                                    md_InvSubTotal += lo_Itm.Amount
                                ElseIf lo_Itm.Amount < 0 Then
                                    md_InvCredit += Math.Abs(lo_Itm.Amount)
                                End If
                                md_InvTotal += lo_Itm.Amount
                            End If
                        Else
                            lo_Itm.Amount = lo_Itm.Rate * lo_Itm.QtyCount
                            If lo_Itm.ApplyNeg Then
                                md_InvCredit += Math.Abs(lo_Itm.Amount)
                                md_InvTotal += Math.Abs(lo_Itm.Amount) * -1
                            Else
                                If lo_Itm.Amount > 0 Then
                                    md_InvSubTotal += lo_Itm.Amount
                                ElseIf lo_Itm.Amount < 0 Then
                                    md_InvCredit += Math.Abs(lo_Itm.Amount)
                                End If
                                md_InvTotal += lo_Itm.Amount
                            End If
                        End If
                    End If
                    ' The column flag is only ever set to True here and never cleared, so once any
                    ' item qualifies it stays True across later calls. An item qualifies when it
                    ' prints count or rate and either has a nonzero rate or count, or prints
                    ' zeros.
                    If lo_Itm.PrintCount = True Or lo_Itm.PrintRate = True Then
                        If lo_Itm.Rate <> 0 Or lo_Itm.QtyCount <> 0 Then
                            mb_ShowRateQtyCol = True
                        End If
                        If lo_Itm.PrintZero = True Then
                            mb_ShowRateQtyCol = True
                        End If
                    End If
                ' All remaining types are priced as Rate × QtyCount, but only when NoEffectTtl is
                ' False. When it is True, Amount keeps its previous value and adds nothing.
                Case Else
                    If lo_Itm.NoEffectTtl = False Then
                        lo_Itm.Amount = lo_Itm.Rate * lo_Itm.QtyCount
                        If lo_Itm.ApplyNeg Then
                            md_InvCredit += Math.Abs(lo_Itm.Amount)
                            md_InvTotal += Math.Abs(lo_Itm.Amount) * -1
                        Else
                            If lo_Itm.Amount > 0 Then
                                md_InvSubTotal += lo_Itm.Amount
                            ElseIf lo_Itm.Amount < 0 Then
                                md_InvCredit += Math.Abs(lo_Itm.Amount)
                            End If
                            md_InvTotal += lo_Itm.Amount
                        End If
                    End If
                    If lo_Itm.PrintCount = True Or lo_Itm.PrintRate = True Then
                        If lo_Itm.Rate <> 0 Or lo_Itm.QtyCount <> 0 Then
                            mb_ShowRateQtyCol = True
                        End If
                        If lo_Itm.PrintZero = True Then
                            mb_ShowRateQtyCol = True
                        End If
                    End If
            End Select
        Next
        ' The remainder is balance forward plus prior credits (already negative) plus adjustments,
        ' for example 500 − 200 + 50 = 350. Without an effective PreBalRemainder item it stays at
        ' its reset value of 0, so the two additions below add nothing.
        If lb_BalForward = True Then
            md_PreBalRemainderTtl = md_BalForwardTtl + md_PreBalCreditTtl + md_PreBalAdjTtl
        End If
        ' The remainder is added to both total and subtotal, on top of anything the
        ' PreBalRemainder items' own amounts contributed inside the loop.
        md_InvTotal += md_PreBalRemainderTtl
        md_InvSubTotal += md_PreBalRemainderTtl
    End Sub
#End Region

#Region "Refresh Click"
    ''' <summary>
    ''' Restores the working list from the refresh list, pushes the invoice period into each item,
    ''' lets each item refresh itself, then recalculates.
    ''' </summary>
    Public Sub RefreshClick()
        Dim lo_Itm As clsInvoiceItems
        Dim li_ItemCount As Integer = 0

        mo_ItmAL.Clear()
        For Each lo_Itm In mo_RefreshAL
            ' li_ItemCount follows the For Each position, so this adds lo_Itm itself. mo_ItmAL
            ' ends as a copy of mo_RefreshAL in the same order, dropping any list assigned through
            ' ItmAL.
            mo_ItmAL.Add(mo_RefreshAL.Item(li_ItemCount))
            If mb_RefreshCount Then
                lo_Itm.RefreshCount = True
            End If
            ' The dates are set before each item's own RefreshClick so it works from the invoice's
            ' current period.
            lo_Itm.InvBeginDate = md_InvBeginDate
            lo_Itm.InvEndDate = md_InvEndDate
            lo_Itm.RefreshClick()
            li_ItemCount += 1
        Next
        ' Totals are recomputed from the refreshed items.
        Calculate()

    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Changing Id changes which row Save updates and which rows Delete removes. Setting it to 0
    ''' makes the next Save insert a new row.
    ''' </summary>
    Public Property Id() As Int32
        Get
            Return mi_Id
        End Get
        Set(ByVal Value As Int32)
            mi_Id = Value
        End Set
    End Property
    Friend Property Status() As RenbeTix.Support.cEnum.Status
        Get
            Return me_Status
        End Get
        Set(ByVal Value As RenbeTix.Support.cEnum.Status)
            me_Status = Value
        End Set
    End Property
    Public Property IncludeMemo() As Boolean
        Get
            Return mb_IncludeMemo
        End Get
        Set(ByVal value As Boolean)
            mb_IncludeMemo = value
        End Set
    End Property
    Public Property InvMemoOpt() As Integer
        Get
            Return mi_InvMemoOpt
        End Get
        Set(ByVal value As Integer)
            mi_InvMemoOpt = value
        End Set
    End Property
    Public Property InvTermsOpt() As Integer
        Get
            Return mi_InvTermsOpt
        End Get
        Set(ByVal value As Integer)
            mi_InvTermsOpt = value
        End Set
    End Property
    Public Property InvoiceNumber() As String
        Get
            Return ms_InvoiceNumber
        End Get
        Set(ByVal value As String)
            ms_InvoiceNumber = value
        End Set
    End Property
    Public Property AddSuffix() As String
        Get
            Return ms_AddSuffix
        End Get
        Set(ByVal value As String)
            ms_AddSuffix = value
        End Set
    End Property
    Public Property InvNumeric() As Integer
        Get
            Return mi_InvNumeric
        End Get
        Set(ByVal value As Integer)
            mi_InvNumeric = value
        End Set
    End Property
    Public Property IncludeTerms() As Boolean
        Get
            Return mb_IncludeTerms
        End Get
        Set(ByVal value As Boolean)
            mb_IncludeTerms = value
        End Set
    End Property
    Public Property InvTerms() As String
        Get
            Return ms_InvTerms
        End Get
        Set(ByVal value As String)
            ms_InvTerms = value
        End Set
    End Property
    Public Property InvMemo() As String
        Get
            Return ms_InvMemo
        End Get
        Set(ByVal Value As String)
            ms_InvMemo = Value
        End Set
    End Property
    Public Property NoNoteInv() As String
        Get
            Return ms_NoNoteInv
        End Get
        Set(ByVal value As String)
            ms_NoNoteInv = value
        End Set
    End Property
    Public Property InvoiceDate() As Date
        Get
            Return md_InvoiceDate
        End Get
        Set(ByVal Value As Date)
            md_InvoiceDate = Value
        End Set
    End Property
    Public Property InvBeginDate() As Date
        Get
            Return md_InvBeginDate
        End Get
        Set(ByVal Value As Date)
            md_InvBeginDate = Value
        End Set
    End Property
    Public Property InvEndDate() As Date
        Get
            Return md_InvEndDate
        End Get
        Set(ByVal Value As Date)
            md_InvEndDate = Value
        End Set
    End Property
    Public Property InvSysDate() As Date
        Get
            Return md_InvSysDate
        End Get
        Set(ByVal Value As Date)
            md_InvSysDate = Value
        End Set
    End Property
    ''' <summary>
    ''' A value set here lasts only until the next Calculate resets and rebuilds it. Save stores
    ''' whichever value is current.
    ''' </summary>
    Public Property InvTotal() As Decimal
        Get
            Return md_InvTotal
        End Get
        Set(ByVal Value As Decimal)
            md_InvTotal = Value
        End Set
    End Property
    Public Property InvSubTotal() As Decimal
        Get
            Return md_InvSubTotal
        End Get
        Set(ByVal value As Decimal)
            md_InvSubTotal = value
        End Set
    End Property
    Public Property InvCredit() As Decimal
        Get
            Return md_InvCredit
        End Get
        Set(ByVal value As Decimal)
            md_InvCredit = value
        End Set
    End Property
    ''' <summary>
    ''' Like the other computed totals, this is reset and recomputed by every Calculate.
    ''' </summary>
    Public Property PreBalRemainderTtl() As Decimal
        Get
            Return md_PreBalRemainderTtl
        End Get
        Set(ByVal value As Decimal)
            md_PreBalRemainderTtl = value
        End Set
    End Property
    Public Property IncludeCoNum() As Boolean
        Get
            Return mb_IncludeCoNum
        End Get
        Set(ByVal Value As Boolean)
            mb_IncludeCoNum = Value
        End Set
    End Property
    Public Property UseDefMemo() As Boolean
        Get
            Return mb_UseDefMemo
        End Get
        Set(ByVal Value As Boolean)
            mb_UseDefMemo = Value
        End Set
    End Property
    Public Property UseDefTerms() As Boolean
        Get
            Return mb_UseDefTerms
        End Get
        Set(ByVal Value As Boolean)
            mb_UseDefTerms = Value
        End Set
    End Property
    Public Property AlterInfo() As Boolean
        Get
            Return mb_AlterInfo
        End Get
        Set(ByVal Value As Boolean)
            mb_AlterInfo = Value
        End Set
    End Property
    Public Property BasicInfo() As Boolean
        Get
            Return mb_BasicInfo
        End Get
        Set(ByVal Value As Boolean)
            mb_BasicInfo = Value
        End Set
    End Property
    Public Property BalForward() As Boolean
        Get
            Return mb_BalForward
        End Get
        Set(ByVal Value As Boolean)
            mb_BalForward = Value
        End Set
    End Property
    ''' <summary>
    ''' Setting this changes only the field. Items built by the setup constructor keep the amount
    ''' they were given there.
    ''' </summary>
    Public Property BalForwardAmt() As Decimal
        Get
            Return md_BalForwardAmt
        End Get
        Set(ByVal Value As Decimal)
            md_BalForwardAmt = Value
        End Set
    End Property
    ''' <summary>
    ''' The setter is the only way to turn this back to False after Calculate has set it.
    ''' </summary>
    Public Property ShowRateQtyCol() As Boolean
        Get
            Return mb_ShowRateQtyCol
        End Get
        Set(ByVal Value As Boolean)
            mb_ShowRateQtyCol = Value
        End Set
    End Property
    Public Property RefreshCount() As Boolean
        Get
            Return mb_RefreshCount
        End Get
        Set(ByVal value As Boolean)
            mb_RefreshCount = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the live working list, so edits are seen by Calculate and Save. A list assigned here
    ''' is replaced from mo_RefreshAL on the next RefreshClick.
    ''' </summary>
    Public Property ItmAL() As ArrayList
        Get
            Return mo_ItmAL
        End Get
        Set(ByVal Value As ArrayList)
            mo_ItmAL = Value
        End Set
    End Property
#End Region
End Class
