Imports RenbeTix.Support

Public Class clsConMdYr_Solvino

	''' <summary>
	''' Connection to the old database. The three transfer methods open it. After a successful
	''' TransferPayrollData or Transfer1099Data it stays open, so DoPyConversion,
	''' DoForm1099Conversion and the methods they call can keep querying it.
	''' </summary>
	Private mo_OldDBCNN As OleDb.OleDbConnection
	''' <summary>
	''' Header entries, one PyPaStructure per old Py or Pa row that mapped to a new employee or
	''' recipient. FillPyItems and FillForm1099Items both clear and refill it, so it holds whichever
	''' kind was loaded last; ConvertOldLv and ConvertOldPaTax search it.
	''' </summary>
	Private mo_PyPaAL As New ArrayList
	''' <summary>
	''' TmStructure entries read from the separate timesheet database. Save_Payroll saves the ones
	''' whose IdPyOld equals the Py being saved; Save_Extras saves those whose po_Tm.IdPy is still
	''' 0.
	''' </summary>
	Private mo_TmAL As New ArrayList
	''' <summary>
	''' clsCertifiedProject objects built from the old Project table; only Save_Extras saves them,
	''' with Id reset to 0.
	''' </summary>
	Private mo_TmPrjAL As New ArrayList
	''' <summary>
	''' LvStructure entries from ConvertOldLv. Save_Payroll saves entries with a non-zero IdPyOld,
	''' and SaveZeroPyRecLv gives entries with IdPy 0 a new Py. CheckZeroAmtLv reads the whole list
	''' afterwards.
	''' </summary>
	Private mo_PyLvAL As New ArrayList
	Private mo_NewPyLvAL As New ArrayList
	''' <summary>
	''' DD objects for the record now being converted: clsPyDD on the Py path, clsPaDD on the Pa
	''' path. Each Do*Conversion clears it at the start, and the matching Save method writes it.
	''' </summary>
	Private mo_PyPaDDAL As New ArrayList
	''' <summary>
	''' One supplement per old Py row, including rows left out of mo_PyPaAL, so ConvertOldPyDed can
	''' find the withholding details of any old Py id.
	''' </summary>
	Private mo_PyPaDedTaxSplmtAL As New ArrayList
	''' <summary>
	''' The current record's clsPyDed objects from ConvertOldPyDed or clsPaTax objects from
	''' ConvertOldPaTax; each Save method casts the entries to the type of its own path.
	''' </summary>
	Private mo_PyPaDedTaxAL As New ArrayList
	''' <summary>
	''' Job objects of the current record, clsPyJb or clsPaJb, each carrying its own income or
	''' compensation rows.
	''' </summary>
	Private mo_PyPaJbAL As New ArrayList
	''' <summary>
	''' PyPaIncCmpStructure entries of the current record; the Py path fills po_PyInc and the Pa
	''' path fills po_PaCmp.
	''' </summary>
	Private mo_PyPaIncCmpAL As New ArrayList
	''' <summary>
	''' Array passed in by the caller. ReconcileFlags walks indexes 1 to the upper bound, skips
	''' index 0 and any entry that is not positive, and uses each positive value as a bit position
	''' in the new flags string.
	''' </summary>
	Private mi_IdCoDedNew() As Integer
	''' <summary>
	''' Array passed in by the caller. ConvertOldLv and CheckZeroAmtLv read only indexes 1, 2 and 3,
	''' which match old leave types 1, 2 and 3 to new IdCoLv values, so the array needs at least
	''' four elements.
	''' </summary>
	Private mi_IdCoLvNew() As Integer
	''' <summary>
	''' Old-to-new id lists of SelectNewCoId entries. Every lookup in this class scans the whole
	''' list, the last entry whose OldCoId matches wins, and no match yields 0.
	''' </summary>
	Private mo_SIdIncAL As New ArrayList
	Private mo_SIdCmpAL As New ArrayList
	Private mo_SIdDedAL As New ArrayList
	Private mo_SIdTaxAL As New ArrayList
	Private mo_SIdCkActAL As New ArrayList
	Private mo_SIdDpAL As New ArrayList
	Private mo_SIdJ1AL As New ArrayList
	Private mo_SIdJ2AL As New ArrayList
	Private mo_SIdJ3AL As New ArrayList
	''' <summary>
	''' InvStr entries built by DoInvConversion, exposed through InvoiceDataAL and cleared when
	''' TransferInvData fails.
	''' </summary>
	Private mo_InvAL As New ArrayList
	''' <summary>
	''' InvItemStr entries for every old invoice; Save_Invoice picks those whose IdInvoice equals
	''' the invoice's OldId.
	''' </summary>
	Private mo_InvItmAL As New ArrayList

	''' <summary>
	''' Connection string of the separate old timesheet database; ConvertOldTimeSheets uses it only
	''' when mb_HasTimesheets is True.
	''' </summary>
	Private ms_OldTmCnnString As String
	''' <summary>
	''' Old company file read through fs_file_coRead for timesheet, payroll and 1099 settings.
	''' </summary>
	Private ms_OLD_CFileName As String

	''' <summary>
	''' When False, ConvertOldTimeSheets reads nothing and Save_Payroll skips the Weeks update.
	''' </summary>
	Private mb_HasTimesheets As Boolean

	''' <summary>
	''' Status the last saved Py or Pa had before it was forced to vb_N06_Authorize for saving;
	''' GetPayStatus reports it.
	''' </summary>
	Private me_PyPaStatus As cEnum.Status
	''' <summary>
	''' Timesheets that Save_Extras saved without a Py.
	''' </summary>
	Private mi_UnprocTmSheets As Integer
	''' <summary>
	''' Records that got DD rows while their status was vb_N06_Authorize; GetPyDDAmount and
	''' GetPaDDAmount add to it.
	''' </summary>
	Private mi_UnprocDD As Integer
	''' <summary>
	''' Py records that SaveZeroPyRecLv created for leave without a matching Py.
	''' </summary>
	Private mi_NewPyAddLv As Integer

#Region " Structures "
	''' <summary>
	''' One old InvoiceItem row. When go_IdInvMstrOldConvtAL has a match, IdMaster is replaced by
	''' the new id and Title and KeyWord are filled. Otherwise IdMaster keeps the old id and Title
	''' and KeyWord stay Nothing.
	''' </summary>
	Private Structure InvItemStr
		Dim Id As Integer
		Dim IdInvoice As Integer
		Dim IdMaster As Integer
		Dim ListPosition As Integer
		Dim Calc As cEnumB.InvCalc
		Dim QtyCount As Double
		Dim Rate As Double
		Dim Amount As Decimal
		Dim PrintZero As Boolean
		Dim PrintCount As Boolean
		Dim PrintRate As Boolean
		Dim ApplyNeg As Boolean
		Dim KeyWord As String
		Dim Title As String
	End Structure

	''' <summary>
	''' One old Invoice row. OldId links the items in mo_InvItmAL. Save_Invoice fills NewId from the
	''' identity of the inserted aInvoice row and uses it for the item and aGlobalNum rows.
	''' </summary>
	Private Structure InvStr
		Dim OldId As Integer
		Dim NewId As Integer
		Dim InvoiceNumber As String
		Dim InvoiceDate As Date
		Dim InvBeginDate As Date
		Dim InvEndDate As Date
		Dim IncludeMemo As Boolean
		Dim InvMemo As String
		Dim IncludeTerms As Boolean
		Dim InvTerms As String
		Dim InvTotal As Decimal
		Dim AlterInfo As Boolean
		Dim BasicInfo As Boolean
	End Structure

	''' <summary>
	''' One leave entry. IdPyOld holds the old Py id when the first pass of ConvertOldLv found an
	''' authorized Py with the same employee and pay date. Otherwise it is 0, and PayDate and
	''' IdEmOld let SaveZeroPyRecLv group the entry into a new Py.
	''' </summary>
	Private Structure LvStructure
		Dim IdEmNew As Integer
		Dim po_PyLv As clsPyLv
		Dim PayDate As Date
		Dim IdEmOld As Integer
		Dim IdPyOld As Integer
	End Structure

	''' <summary>
	''' Withholding details taken from an old Py row, kept apart from the header because
	''' ConvertOldPyDed looks them up by OldPyPaId while converting each deduction row.
	''' </summary>
	Private Structure PyPaDedTaxSupplement
		Dim OldPyPaId As Integer        'old Py/Pa id
		Dim CoDedTaxId As Integer
		Dim IdEmRcNew As Integer        'aEmId/aRcId 
		Dim PayDate As Date
		Dim FedMarital As String
		Dim FedExempt As Integer
		Dim StateMarital As String
		Dim StateExempt1 As Integer
		Dim StateExempt2 As Integer
		Dim TaxState As String
	End Structure

	''' <summary>
	''' Wrapper for one income row on the Py path or one compensation row on the Pa path; only the
	''' member of the current path is set. ListOrder is copied from the ListPosition of the mapped
	''' company item.
	''' </summary>
	Private Structure PyPaIncCmpStructure
		Dim po_PyInc As clsPyInc
		Dim po_PaCmp As clsPaCmp
		Dim ListOrder As Integer
	End Structure

	''' <summary>
	''' Header shared by both paths: FillPyItems sets po_Py and FillForm1099Items sets po_Pa, never
	''' both. IdEmRcNew is the mapped new employee or recipient id, 0 when unmapped, and Marker is
	''' the old Markers string passed to the DD methods.
	''' </summary>
	Private Structure PyPaStructure
		Dim CurPayDate As Date      'PayDate
		Dim po_Py As clsPy
		Dim po_Pa As clsPa
		Dim IdEmRcNew As Integer
		Dim Marker As String
	End Structure

	''' <summary>
	''' Pairs an old company item id with the new one. IsLocalTax is filled only for aCoDed entries,
	''' and ListOrder only for income, deduction, compensation and tax entries; elsewhere they stay
	''' False and 0.
	''' </summary>
	Private Structure SelectNewCoId
		Dim OldCoId As Integer
		Dim NewCoId As Integer
		Dim IsLocalTax As Boolean
		Dim ListOrder As Integer
	End Structure

	Private Structure SelectNewInvId
		Dim OldInvId As Integer
		Dim NewInvId As Integer
	End Structure

	''' <summary>
	''' One old timesheet. IdPyOld keeps the old Py id because Save_Payroll overwrites po_Tm.IdPy
	''' with the new id when it saves the timesheet.
	''' </summary>
	Private Structure TmStructure
		Dim po_Tm As clsTmMdyr
		Dim IdPyOld As Integer
	End Structure
#End Region

	''' <summary>
	''' Starts the payroll transfer. It stores the arguments, empties aPy and aTm in the new
	''' database, opens the old database, and loads mapping lists, Py headers, leave and timesheets.
	''' modMain.go_IdEmOldConvtAL must already hold the old-to-new employee pairs. On success the
	''' old connection stays open for DoPyConversion.
	''' </summary>
	Public Sub TransferPayrollData(ByVal ao_OldDBCNN As OleDb.OleDbConnection, ByVal ai_IdCoDedNew() As Integer, ByVal ai_IdCoLvNew() As Integer, ByVal as_OLD_CFileName As String, ByVal ab_HasTimesheets As Boolean, Optional ByVal as_OldTmCnnString As String = "")
		mo_OldDBCNN = ao_OldDBCNN            'DB setup for old data structure
		mi_IdCoDedNew = ai_IdCoDedNew
		mi_IdCoLvNew = ai_IdCoLvNew
		mb_HasTimesheets = ab_HasTimesheets
		ms_OldTmCnnString = as_OldTmCnnString
		ms_OLD_CFileName = as_OLD_CFileName

		Try
			' ClearPayData uses the new company connection and runs before the old database is
			' opened, so aPy and aTm are already empty even if the open or the load then fails.
			ClearPayData()
			OpenOldDBConnection()

			FillPyItems()

		Catch ex As Exception
			' The old connection is closed only on failure; on success it stays open.
			MessageBox.Show(ex.ToString)
			If mo_OldDBCNN.State <> ConnectionState.Closed Then
				mo_OldDBCNN.Close()
			End If
		Finally
			' The global employee map is cleared whatever the outcome. FillPyItems, ConvertOldLv
			' and ConvertOldTimeSheets have already used it, and later steps rely on the IdEmRcNew
			' and IdEmNew values stored in the structures.
			modMain.go_IdEmOldConvtAL.Clear()
		End Try
	End Sub

	''' <summary>
	''' OleDbConnection.Open throws if the connection is already open, so each transfer expects a
	''' closed connection. The function returns Boolean's default False, and no caller reads it.
	''' </summary>
	Private Function OpenOldDBConnection() As Boolean
		mo_OldDBCNN.Open()
	End Function

	''' <summary>
	''' Closes the old connection if it is still open. TransferPayrollData and Transfer1099Data
	''' leave it open on success, so call this after the per-record conversions.
	''' </summary>
	Public Function CloseOldDBConnection() As Boolean
		If Not mo_OldDBCNN.State = ConnectionState.Closed Then
			mo_OldDBCNN.Close()
		End If
	End Function

	''' <summary>
	''' Starts the 1099 transfer and does not delete existing aPa rows. FillForm1099Items maps IdDp
	''' and IdCkAct through mo_SIdDpAL and mo_SIdCkActAL, and DoForm1099Conversion maps jobs through
	''' the J lists. Only FillPyItems fills those lists, so on an instance where TransferPayrollData
	''' has not run, these ids come out 0.
	''' </summary>
	Public Sub Transfer1099Data(ByVal as_OldDBCNN As OleDb.OleDbConnection)
		mo_OldDBCNN = as_OldDBCNN            'DB setup for old data structure

		Try
			OpenOldDBConnection()

			FillForm1099Items()

		Catch ex As Exception
			MessageBox.Show(ex.ToString)
			If mo_OldDBCNN.State <> ConnectionState.Closed Then
				mo_OldDBCNN.Close()
			End If
		Finally
			' Clears the global recipient map after FillForm1099Items has stored each mapped id in
			' IdEmRcNew.
			modMain.go_IdRcOldConvtAL.Clear()
		End Try
	End Sub

	''' <summary>
	''' Loads old invoices and items into memory, to be saved later by Save_Invoice. Errors are
	''' shown in a message box and the invoice list is left empty. The connection is always closed here, unlike the other two
	''' transfers.
	''' </summary>
	Public Sub TransferInvData(ByVal as_OldDBCNN As OleDb.OleDbConnection)
		mo_OldDBCNN = as_OldDBCNN            'DB setup for old data structure

		Try
			' Opened directly and closed in Finally, because Save_Invoice writes only through the
			' company and program connections and never reads the old database.
			mo_OldDBCNN.Open()

			DoInvConversion()

		Catch ex As Exception
			MessageBox.Show(ex.ToString)
			mo_InvAL.Clear()
		Finally
			If Not mo_OldDBCNN.State = ConnectionState.Closed Then
				mo_OldDBCNN.Close()
			End If

			' Cleared after DoInvConversion has copied the new master ids and titles into the
			' items.
			modMain.go_IdInvMstrOldConvtAL.Clear()
		End Try
	End Sub

	''' <summary>
	''' First builds the old-to-new id lists from the new company tables. Then it reads every old Py
	''' row into a header plus a supplement, and runs ConvertOldLv and ConvertOldTimeSheets, which
	''' depend on those lists and on mo_PyPaAL. Any exception reaches TransferPayrollData. The
	''' Boolean result is never set.
	''' </summary>
	Private Function FillPyItems() As Boolean
		Dim lo_OleAdptr As OleDb.OleDbDataAdapter
		Dim lo_OleCmmdBldr As OleDb.OleDbCommandBuilder
		Dim lo_DataRow As DataRow

		Dim lo_CoId As SelectNewCoId
		Dim lo_IdEmOldConvtAL As clsConMdYr_OldEmRcIdToNewId
		Dim lo_PyPaDedTaxSplmt As PyPaDedTaxSupplement
		Dim lo_PyStr As PyPaStructure

		Dim lo_DtTable As New DataTable

		' Clears the lists this method refills, plus the leave and timesheet lists that
		' ConvertOldLv and ConvertOldTimeSheets append to.
		mo_SIdDpAL.Clear()
		mo_SIdJ1AL.Clear()
		mo_SIdJ2AL.Clear()
		mo_SIdJ3AL.Clear()
		mo_SIdIncAL.Clear()
		mo_PyPaAL.Clear()
		mo_PyLvAL.Clear()
		mo_TmPrjAL.Clear()
		mo_TmAL.Clear()

		Dim li_IdIncNew As Integer
		Dim li_IdCkActNew As Integer
		Dim li_IdDpNew As Integer
		Dim li_IdJ1New As Integer
		Dim li_IdJ2New As Integer
		Dim li_IdJ3New As Integer

		li_IdIncNew = 0
		li_IdCkActNew = 0
		li_IdDpNew = 0
		li_IdJ1New = 0
		li_IdJ2New = 0
		li_IdJ3New = 0

		' The counters start at 0 for every payroll transfer; DoPyConversion and Save_Extras add
		' to them later.
		mi_UnprocTmSheets = 0
		mi_UnprocDD = 0
		mi_NewPyAddLv = 0

		'FILL ARRAY...Cominc
		lo_OleAdptr = New OleDb.OleDbDataAdapter
		' The mapping tables come from the new company database: Id is the item's new id and SId
		' the id it had in the old database.
		lo_OleAdptr.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM aCoInc", go_Company.Connection)
		lo_OleCmmdBldr = New OleDb.OleDbCommandBuilder(lo_OleAdptr)
		lo_DtTable = New DataTable
		lo_OleAdptr.Fill(lo_DtTable)

		For Each lo_DataRow In lo_DtTable.Rows
			lo_CoId = New SelectNewCoId
			With lo_CoId
				.NewCoId = lo_DataRow("Id")
				.OldCoId = lo_DataRow("SId")
				' ListPosition becomes ListOrder, which is later copied onto each converted income
				' row.
				.ListOrder = CInt(lo_DataRow("ListPosition"))
				mo_SIdIncAL.Add(lo_CoId)
			End With
		Next

		'FILL ARRAY...coded
		lo_OleAdptr = New OleDb.OleDbDataAdapter
		lo_OleAdptr.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM aCoDed", go_Company.Connection)
		lo_OleCmmdBldr = New OleDb.OleDbCommandBuilder(lo_OleAdptr)
		lo_DtTable = New DataTable
		lo_OleAdptr.Fill(lo_DtTable)

		For Each lo_DataRow In lo_DtTable.Rows
			lo_CoId = New SelectNewCoId
			With lo_CoId
				.NewCoId = lo_DataRow("Id")
				.OldCoId = lo_DataRow("SId")
				.ListOrder = lo_DataRow("ListPosition")
				' ConvertOldPyDed uses IsLocalTax to choose which aEm switch bit decides the basis
				' switch.
				.IsLocalTax = CBool(lo_DataRow("IsLocalTax"))
				mo_SIdDedAL.Add(lo_CoId)
			End With
		Next

		'FILL ARRAY...Ckact
		lo_OleAdptr = New OleDb.OleDbDataAdapter
		' Check accounts, departments and the three job levels need only the id pair.
		lo_OleAdptr.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM aCkAct", go_Company.Connection)
		lo_OleCmmdBldr = New OleDb.OleDbCommandBuilder(lo_OleAdptr)
		lo_DtTable = New DataTable
		lo_OleAdptr.Fill(lo_DtTable)
		For Each lo_DataRow In lo_DtTable.Rows
			lo_CoId = New SelectNewCoId
			With lo_CoId
				.NewCoId = lo_DataRow("Id")
				.OldCoId = lo_DataRow("SId")
				mo_SIdCkActAL.Add(lo_CoId)
			End With
		Next

		'FILL ARRAY...Dp
		lo_OleAdptr = New OleDb.OleDbDataAdapter
		lo_OleAdptr.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM aDp", go_Company.Connection)
		lo_OleCmmdBldr = New OleDb.OleDbCommandBuilder(lo_OleAdptr)
		lo_DtTable = New DataTable
		lo_OleAdptr.Fill(lo_DtTable)
		For Each lo_DataRow In lo_DtTable.Rows
			lo_CoId = New SelectNewCoId
			With lo_CoId
				.NewCoId = lo_DataRow("Id")
				.OldCoId = lo_DataRow("SId")
				mo_SIdDpAL.Add(lo_CoId)
			End With
		Next

		'FILL ARRAY...J1
		lo_OleAdptr = New OleDb.OleDbDataAdapter
		lo_OleAdptr.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM aJ1", go_Company.Connection)
		lo_OleCmmdBldr = New OleDb.OleDbCommandBuilder(lo_OleAdptr)
		lo_DtTable = New DataTable
		lo_OleAdptr.Fill(lo_DtTable)
		For Each lo_DataRow In lo_DtTable.Rows
			lo_CoId = New SelectNewCoId
			With lo_CoId
				.NewCoId = lo_DataRow("Id")
				.OldCoId = lo_DataRow("SId")
				mo_SIdJ1AL.Add(lo_CoId)
			End With
		Next

		'FILL ARRAY...J2
		lo_OleAdptr = New OleDb.OleDbDataAdapter
		lo_OleAdptr.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM aJ2", go_Company.Connection)
		lo_OleCmmdBldr = New OleDb.OleDbCommandBuilder(lo_OleAdptr)
		lo_DtTable = New DataTable
		lo_OleAdptr.Fill(lo_DtTable)
		For Each lo_DataRow In lo_DtTable.Rows
			lo_CoId = New SelectNewCoId
			With lo_CoId
				.NewCoId = lo_DataRow("Id")
				.OldCoId = lo_DataRow("SId")
				mo_SIdJ2AL.Add(lo_CoId)
			End With
		Next

		'FILL ARRAY...J3
		lo_OleAdptr = New OleDb.OleDbDataAdapter
		lo_OleAdptr.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM aJ3", go_Company.Connection)
		lo_OleCmmdBldr = New OleDb.OleDbCommandBuilder(lo_OleAdptr)
		lo_DtTable = New DataTable
		lo_OleAdptr.Fill(lo_DtTable)
		For Each lo_DataRow In lo_DtTable.Rows
			lo_CoId = New SelectNewCoId
			With lo_CoId
				.NewCoId = lo_DataRow("Id")
				.OldCoId = lo_DataRow("SId")
				mo_SIdJ3AL.Add(lo_CoId)
			End With
		Next

		'**********************************************************************************
		'*******************************PY-PA TABLE**************************************
		'**********************************************************************************
		lo_OleAdptr = New OleDb.OleDbDataAdapter
		' Old Py rows in Id order, read through the old connection.
		lo_OleAdptr.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM Py ORDER BY Id", mo_OldDBCNN)
		lo_OleCmmdBldr = New OleDb.OleDbCommandBuilder(lo_OleAdptr)
		lo_DtTable = New DataTable
		lo_OleAdptr.Fill(lo_DtTable)

		For Each lo_DataRow In lo_DtTable.Rows
			lo_PyStr = New PyPaStructure
			With lo_PyStr
				.po_Py = New clsPy
				.po_Py.Id = lo_DataRow("Id")
				.po_Py.IdEm = lo_DataRow("IdEm")
				' The structure is new for each row, so IdEmRcNew stays 0 when the map has no
				' entry for the old employee id.
				For Each lo_IdEmOldConvtAL In go_IdEmOldConvtAL
					If .po_Py.IdEm = lo_IdEmOldConvtAL.IdOld Then
						.IdEmRcNew = lo_IdEmOldConvtAL.IdNew
					End If
				Next

				' Department and check account ids not found in their maps become 0.
				li_IdDpNew = 0
				For Each lo_CoId In mo_SIdDpAL
					If lo_CoId.OldCoId = CInt(lo_DataRow("IdDp")) Then
						li_IdDpNew = lo_CoId.NewCoId
					End If
				Next
				.po_Py.IdDp = li_IdDpNew

				li_IdCkActNew = 0
				For Each lo_CoId In mo_SIdCkActAL
					If lo_CoId.OldCoId = CInt(lo_DataRow("IdCkAct")) Then
						li_IdCkActNew = lo_CoId.NewCoId
					End If
				Next
				.po_Py.IdCkAct = li_IdCkActNew
				' GetStatus folds unknown old status values into vb_N06_Authorize.
				.po_Py.Status = GetStatus(lo_DataRow("Status"))
				.po_Py.PayByJob = CBool(lo_DataRow("PayByJob"))
				.po_Py.PayByTime = CBool(lo_DataRow("PayByClock"))
				.po_Py.PayDate = CDate(lo_DataRow("PayDate"))
				' CurPayDate duplicates PayDate. ConvertOldLv matches leave on it, and
				' Save_Payroll writes it back to po_Py.PayDate.
				.CurPayDate = CDate(lo_DataRow("PayDate"))
				.po_Py.BeginDate = CDate(lo_DataRow("BeginDate"))
				.po_Py.EndDate = CDate(lo_DataRow("EndDate"))
				.po_Py.Frequency = CType(CInt(lo_DataRow("Frequency")), cEnum.Frequency)
				.po_Py.NetPay = CDec(lo_DataRow("NetPay"))
				.po_Py.CheckNumber = CInt(lo_DataRow("CkNum"))
				.po_Py.DDAmount = CDec(lo_DataRow("DDAmount"))
				' Markers is kept raw; GetPyDDAmount tests bit 7 of it.
				.Marker = CStr(lo_DataRow("Markers"))
				.po_Py.Weeks = CDec(lo_DataRow("Weeks"))
				' cGen.BitSetAs applies the old Exported flag to bit 2 of the new Switches string.
				.po_Py.Switches = cGen.BitSetAs(.po_Py.Switches, 2, CBool(lo_DataRow("Exported")))

				' Rows whose old IdEm is 0 or has no mapped employee are left out of mo_PyPaAL.
				' They are never converted or saved, and ConvertOldLv cannot attach leave to them.
				If .IdEmRcNew <> 0 And .po_Py.IdEm <> 0 Then
					mo_PyPaAL.Add(lo_PyStr)
				End If
			End With

			' A supplement is added for every row, including rows left out above, whose IdEmRcNew
			' is then 0.
			lo_PyPaDedTaxSplmt = New PyPaDedTaxSupplement
			With lo_PyPaDedTaxSplmt
				.OldPyPaId = CInt(lo_DataRow("Id"))
				.IdEmRcNew = lo_PyStr.IdEmRcNew
				.PayDate = CDate(lo_DataRow("PayDate"))
				.FedMarital = CStr(lo_DataRow("FedMarital"))
				.FedExempt = CInt(lo_DataRow("FedExempt"))
				.StateMarital = CStr(lo_DataRow("StateMarital"))
				.StateExempt1 = CInt(lo_DataRow("StateExempt1"))
				.StateExempt2 = CInt(lo_DataRow("StateExempt2"))
				.TaxState = CStr(lo_DataRow("TaxState"))
				mo_PyPaDedTaxSplmtAL.Add(lo_PyPaDedTaxSplmt)
			End With
		Next

		'**********************************************************************************
		'************************************LV***********************************
		'**********************************************************************************
		ConvertOldLv()

		' Runs after the Py headers, ConvertOldLv and all mapping lists, because timesheets map
		' employee, income, department and job ids through them.
		ConvertOldTimeSheets()

	End Function


	''' <summary>
	''' Builds the compensation and tax mapping lists, then reads every old Pa row into a header.
	''' aCoCmp rows carry the old item's anchor instead of its id, so each needs a query on the old
	''' CoCmp table. An exception while building the maps ends the method with mo_PyPaAL empty; an
	''' exception in the Pa section reaches Transfer1099Data.
	''' </summary>
	Private Function FillForm1099Items() As Boolean
		'********************TABLE DECLARATIONS**********************************

		Dim lo_OleAdptr As OleDb.OleDbDataAdapter
		Dim lo_OleCmmdBldr As OleDb.OleDbCommandBuilder
		Dim lo_DataRow As DataRow
		Dim lo_DbCmd As OleDb.OleDbCommand

		Dim lo_CoId As SelectNewCoId
		Dim lo_PyStr As PyPaStructure

		Dim lo_IdEmOldConvtAL As clsConMdYr_OldEmRcIdToNewId

		Dim lo_DtTable As New DataTable

		mo_SIdCmpAL.Clear()
		mo_PyPaAL.Clear()

		Dim li_IdCkActNew As Integer
		Dim li_IdDpNew As Integer
		Dim li_IdJ1New As Integer
		Dim li_IdJ2New As Integer
		Dim li_IdJ3New As Integer

		li_IdCkActNew = 0
		li_IdDpNew = 0
		li_IdJ1New = 0
		li_IdJ2New = 0
		li_IdJ3New = 0

		mi_UnprocDD = 0

		Try
			'FILL ARRAY...CoCmp
			lo_OleAdptr = New OleDb.OleDbDataAdapter
			lo_OleAdptr.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM aCoCmp", go_Company.Connection)
			lo_OleCmmdBldr = New OleDb.OleDbCommandBuilder(lo_OleAdptr)
			lo_DtTable = New DataTable
			lo_OleAdptr.Fill(lo_DtTable)
			For Each lo_DataRow In lo_DtTable.Rows
				lo_CoId = New SelectNewCoId
				With lo_CoId
					.NewCoId = lo_DataRow("Id")
					' Rows without SAnchor get OldCoId 0. Otherwise the old id is looked up by
					' anchor; ExecuteScalar returns Nothing when no row matches, and CInt turns
					' that into 0.
					If IsDBNull(lo_DataRow("SAnchor")) Or IsNothing(lo_DataRow("SAnchor")) Then
						.OldCoId = 0
					Else
						lo_DbCmd = New OleDb.OleDbCommand
						lo_DbCmd.Connection = mo_OldDBCNN
						lo_DbCmd.CommandText = "SELECT Id FROM CoCmp WHERE Anchor = " & CStr(lo_DataRow("SAnchor"))
						.OldCoId = CInt(lo_DbCmd.ExecuteScalar)
					End If
					' A null ListPosition becomes ListOrder 0.
					If IsDBNull(lo_DataRow("ListPosition")) Or IsNothing(lo_DataRow("ListPosition")) Then
						.ListOrder = 0
					Else
						.ListOrder = lo_DataRow("ListPosition")
					End If
					mo_SIdCmpAL.Add(lo_CoId)
				End With
			Next

			'FILL ARRAY.....cotax
			lo_OleAdptr = New OleDb.OleDbDataAdapter
			lo_OleAdptr.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM aCoTax", go_Company.Connection)
			lo_OleCmmdBldr = New OleDb.OleDbCommandBuilder(lo_OleAdptr)
			lo_DtTable = New DataTable
			lo_OleAdptr.Fill(lo_DtTable)
			For Each lo_DataRow In lo_DtTable.Rows
				lo_CoId = New SelectNewCoId
				With lo_CoId
					.NewCoId = lo_DataRow("Id")
					' Tax entries use SId, like the payroll maps.
					.OldCoId = lo_DataRow("SId")
					.ListOrder = lo_DataRow("ListPosition")
					mo_SIdTaxAL.Add(lo_CoId)
				End With
			Next

		Catch ex As Exception
			MessageBox.Show(ex.ToString)
			' Skips the Pa section, so mo_PyPaAL stays empty and Transfer1099Data finishes with
			' nothing to convert.
			Exit Function
		Finally

		End Try

		'*****************************************************************************
		'*******************************PA TABLE**************************************
		'*****************************************************************************
		lo_OleAdptr = New OleDb.OleDbDataAdapter
		' Old Pa rows, read without an ORDER BY.
		lo_OleAdptr.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM Pa", mo_OldDBCNN)
		lo_OleCmmdBldr = New OleDb.OleDbCommandBuilder(lo_OleAdptr)
		lo_DtTable = New DataTable
		lo_OleAdptr.Fill(lo_DtTable)

		For Each lo_DataRow In lo_DtTable.Rows
			lo_PyStr = New PyPaStructure

			With lo_PyStr
				.po_Pa = New clsPa
				.po_Pa.Id = lo_DataRow("Id")
				' The old column is IdRe. It is matched against go_IdRcOldConvtAL, and the last
				' matching entry wins.
				.po_Pa.IdRc = lo_DataRow("IdRe")
				For Each lo_IdEmOldConvtAL In go_IdRcOldConvtAL
					If .po_Pa.IdRc = lo_IdEmOldConvtAL.IdOld Then
						.IdEmRcNew = lo_IdEmOldConvtAL.IdNew
					End If
				Next

				li_IdDpNew = 0
				' Uses the department and check account maps that FillPyItems built.
				For Each lo_CoId In mo_SIdDpAL
					If lo_CoId.OldCoId = CInt(lo_DataRow("IdDp")) Then
						li_IdDpNew = lo_CoId.NewCoId
					End If
				Next
				.po_Pa.IdDp = li_IdDpNew

				li_IdCkActNew = 0
				For Each lo_CoId In mo_SIdCkActAL
					If lo_CoId.OldCoId = CInt(lo_DataRow("IdCkAct")) Then
						li_IdCkActNew = lo_CoId.NewCoId
					End If
				Next
				.po_Pa.IdCkAct = li_IdCkActNew
				.po_Pa.Status = GetStatus(lo_DataRow("Status"))
				.po_Pa.PayByJob = CBool(lo_DataRow("PayByJob"))
				.po_Pa.PayDate = CDate(lo_DataRow("PayDate"))
				.CurPayDate = CDate(lo_DataRow("PayDate"))
				.po_Pa.BeginDate = CDate(lo_DataRow("BeginDate"))
				.po_Pa.EndDate = CDate(lo_DataRow("EndDate"))
				' GetFormType turns any form type other than the three listed into vR.
				.po_Pa.FormType = GetFormType(CType(CInt(lo_DataRow("FormType")), cEnum_Solvino.ppForm1099Type))
				' Frequency is not read from the row; every Pa gets enum value 12.
				.po_Pa.Frequency = CType(12, cEnum.Frequency)
				.po_Pa.NetPay = CDec(lo_DataRow("NetPay"))
				.po_Pa.CheckNumber = CInt(lo_DataRow("CkNum"))
				.po_Pa.DDAmount = CDec(lo_DataRow("DDAmount"))
				.Marker = CStr(lo_DataRow("Markers"))

				' Same filter as for Py rows: a Pa with no recipient or no mapped recipient is not
				' converted.
				If .IdEmRcNew <> 0 And .po_Pa.IdRc <> 0 Then
					mo_PyPaAL.Add(lo_PyStr)
				End If
			End With
		Next

	End Function


	''' <summary>
	''' Converts one Py header taken from PayrollDataAL. It clears the per-record lists and reads
	''' the old PyJb rows with their PyJbInc rows, then the old PyInc rows. Then it builds DD rows
	''' and the DD amount, sums gross pay, converts deductions and calls Save_Payroll. The old
	''' connection must be open, FillPyItems must have filled the maps, and the argument must hold a
	''' PyPaStructure, or CType throws. The Boolean result is never set.
	''' </summary>
	Public Function DoPyConversion(ByVal ao_PyStr As Object) As Boolean
		'********************TABLE DECLARATIONS**********************************
		Dim lo_OleAdptr As OleDb.OleDbDataAdapter
		Dim lo_OleCmmdBldr As OleDb.OleDbCommandBuilder
		Dim lo_DataRow As DataRow
		Dim lo_DataRow2 As DataRow

		Dim lo_SelectNewCoIdJ As SelectNewCoId
		Dim lo_SelectNewCoIdJBI As SelectNewCoId
		Dim lo_SelectNewCoIdInc As SelectNewCoId
		Dim lo_PyInc As clsPyInc
		Dim lo_PyIncCmpStr As PyPaIncCmpStructure
		Dim lo_PyJb As clsPyJb
		Dim lo_PyJbInc As clsPyJbInc
		Dim lo_PyStr As PyPaStructure

		Dim lo_DtTable As New DataTable

		mo_PyPaIncCmpAL.Clear()
		mo_PyPaJbAL.Clear()
		mo_PyPaDedTaxAL.Clear()
		mo_PyPaDDAL.Clear()

		Dim li_IdIncNew As Integer
		Dim li_IdJ1New As Integer
		Dim li_IdJ2New As Integer
		Dim li_IdJ3New As Integer
		Dim li_ListOrder As Integer
		Dim ldec_GrossPay As Decimal

		li_IdIncNew = 0
		li_IdJ1New = 0
		li_IdJ2New = 0
		li_IdJ3New = 0

		lo_PyStr = CType(ao_PyStr, PyPaStructure)

		'**********************************************************************
		'******************************JB TABLE********************************
		'**********************************************************************
		Try
			' Any exception in the job section is shown in a message box. The paycheck is still
			' saved with the job rows collected before the failure.
			lo_OleAdptr = New OleDb.OleDbDataAdapter
			' Jobs are looked up by the old Py id, which po_Py.Id holds until Save_Payroll resets
			' it.
			lo_OleAdptr.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM PyJb WHERE IdPy = " & lo_PyStr.po_Py.Id, mo_OldDBCNN)
			lo_OleCmmdBldr = New OleDb.OleDbCommandBuilder(lo_OleAdptr)
			lo_DtTable = New DataTable
			lo_OleAdptr.Fill(lo_DtTable)
			For Each lo_DataRow In lo_DtTable.Rows
				' Each job level is mapped separately; an unmapped level becomes 0 but the job row
				' is kept.
				li_IdJ1New = 0
				For Each lo_SelectNewCoIdJ In mo_SIdJ1AL
					If lo_SelectNewCoIdJ.OldCoId = CInt(lo_DataRow("IdJ1")) Then
						li_IdJ1New = lo_SelectNewCoIdJ.NewCoId
					End If
				Next
				li_IdJ2New = 0
				For Each lo_SelectNewCoIdJ In mo_SIdJ2AL
					If lo_SelectNewCoIdJ.OldCoId = CInt(lo_DataRow("IdJ2")) Then
						li_IdJ2New = lo_SelectNewCoIdJ.NewCoId
					End If
				Next
				li_IdJ3New = 0
				For Each lo_SelectNewCoIdJ In mo_SIdJ3AL
					If lo_SelectNewCoIdJ.OldCoId = CInt(lo_DataRow("IdJ3")) Then
						li_IdJ3New = lo_SelectNewCoIdJ.NewCoId
					End If
				Next
				' The job keeps its old Id so the PyJbInc query below can find its rows;
				' Save_Payroll resets Id to 0 before saving.
				lo_PyJb = New clsPyJb(CInt(lo_DataRow("Id")))
				lo_PyJb.Id = CInt(lo_DataRow("Id"))
				lo_PyJb.IdPy = CInt(lo_DataRow("IdPy"))
				lo_PyJb.IdJ1 = li_IdJ1New
				lo_PyJb.IdJ2 = li_IdJ2New
				lo_PyJb.IdJ3 = li_IdJ3New

				'**********************************************************************
				'*****************************PyJbInc TablE**************************************
				'**********************************************************************
				Dim lo_OleAdptr2 As OleDb.OleDbDataAdapter
				Dim lo_OleCmmdBldr2 As OleDb.OleDbCommandBuilder
				Dim lo_DataTable2 As DataTable

				lo_OleAdptr2 = New OleDb.OleDbDataAdapter
				' Income rows of this job, selected by the old job id.
				lo_OleAdptr2.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM PyJbInc WHERE IdPyJb = " & lo_PyJb.Id, mo_OldDBCNN)
				lo_OleCmmdBldr2 = New OleDb.OleDbCommandBuilder(lo_OleAdptr2)
				lo_DataTable2 = New DataTable
				lo_OleAdptr2.Fill(lo_DataTable2)
				For Each lo_DataRow2 In lo_DataTable2.Rows
					li_IdIncNew = 0
					For Each lo_SelectNewCoIdJBI In mo_SIdIncAL
						If lo_SelectNewCoIdJBI.OldCoId = CInt(lo_DataRow2("IdCoInc")) Then
							li_IdIncNew = lo_SelectNewCoIdJBI.NewCoId
						End If
					Next

					' The constructor gets the mapped company income id, which is 0 when IdCoInc
					' has no mapping.
					lo_PyJbInc = New clsPyJbInc(li_IdIncNew)
					lo_PyJbInc.IdPyJb = CInt(lo_DataRow2("IdPyJb"))
					lo_PyJbInc.Calculation = CType(CInt(lo_DataRow2("Method")), cEnum.IncCalculation)
					lo_PyJbInc.Hours = CDec(lo_DataRow2("Count"))
					lo_PyJbInc.Rate = CDec(lo_DataRow2("Rate"))
					lo_PyJbInc.Amount = CDec(lo_DataRow2("Amount"))
					' Id 0 for the job income row, as Save_Payroll does for the other child rows
					' before saving them.
					lo_PyJbInc.Id = 0
					lo_PyJb.JbIncAL.Add(lo_PyJbInc)
				Next
				'**********************************************************************
				'*****************************PyJbInc TablEND************************************
				'**********************************************************************
				mo_PyPaJbAL.Add(lo_PyJb)

			Next

		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		Finally
		End Try
		'**********************************************************************
		'******************************JB TABLE********************************
		'**********************************************************************

		'***************************************************************************
		'***********************PYINC TABLE*****************************************
		'***************************************************************************
		lo_OleAdptr = New OleDb.OleDbDataAdapter
		' This is outside the job Try, so an exception from here on reaches the caller and nothing
		' of this Py is saved.
		lo_OleAdptr.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM PyInc WHERE IdPy = " & lo_PyStr.po_Py.Id, mo_OldDBCNN)
		lo_OleCmmdBldr = New OleDb.OleDbCommandBuilder(lo_OleAdptr)
		lo_DtTable = New DataTable
		lo_OleAdptr.Fill(lo_DtTable)

		For Each lo_DataRow In lo_DtTable.Rows
			li_IdIncNew = 0
			li_ListOrder = 0
			For Each lo_SelectNewCoIdInc In mo_SIdIncAL
				If lo_SelectNewCoIdInc.OldCoId = CInt(lo_DataRow("IdCoInc")) Then
					li_IdIncNew = lo_SelectNewCoIdInc.NewCoId
					' ListOrder follows the mapped income; an unmatched income gets 0 for both the
					' id and the order.
					li_ListOrder = lo_SelectNewCoIdInc.ListOrder
				End If
			Next

			' Every income gets frequency enum value 52. IdPy is the old Py id until Save_Payroll
			' replaces it.
			lo_PyInc = New clsPyInc(li_IdIncNew, CInt(lo_DataRow("IdPy")), CType(52, cEnum.Frequency))
			lo_PyIncCmpStr = New PyPaIncCmpStructure
			With lo_PyIncCmpStr
				.po_PyInc = lo_PyInc
				.po_PyInc.Calculation = CType(CInt(lo_DataRow("Method")), cEnum.IncCalculation)
				.po_PyInc.Hours = CDec(lo_DataRow("Count"))
				.po_PyInc.Rate = CDec(lo_DataRow("Rate"))
				.po_PyInc.Basis = CDec(lo_DataRow("Basis"))
				.po_PyInc.Amount = CDec(lo_DataRow("Amount"))

				' ReconcileFlags starts from the Flags value the new income object already has and
				' copies the old flag bits into the positions given by mi_IdCoDedNew.
				.po_PyInc.Flags = ReconcileFlags(.po_PyInc.Flags, CStr(lo_DataRow("Flags")))

				.ListOrder = li_ListOrder
				' The old PyInc id stays only until Save_Payroll sets Id to 0.
				.po_PyInc.Id = CInt(lo_DataRow("Id"))
				mo_PyPaIncCmpAL.Add(lo_PyIncCmpStr)
			End With
		Next

		'----------------------------------------------------------------------------------------
		lo_PyStr.po_Py.DDAmount = GetPyDDAmount(lo_PyStr.po_Py.Id, lo_PyStr.IdEmRcNew, lo_PyStr.po_Py.NetPay, lo_PyStr.po_Py.DDAmount, lo_PyStr.Marker, lo_PyStr.po_Py.Status, lo_PyStr.po_Py.CheckNumber)

		' Gross pay is the sum of this Py's income amounts whose ReportCode does not have the 1024
		' bit. Example: incomes of 500 and 40, where the second has ReportCode 1024, give GrossPay
		' 500. ReportCode is whatever clsPyInc holds after construction; nothing here sets it.
		ldec_GrossPay = 0
		For Each lo_PyIncCmpStr In mo_PyPaIncCmpAL
			' Every entry was built from PyInc rows selected by this Py's id, so this test always
			' passes here.
			If lo_PyStr.po_Py.Id = lo_PyIncCmpStr.po_PyInc.IdPy Then
				If (CInt(lo_PyIncCmpStr.po_PyInc.ReportCode) And 1024) <> 1024 Then
					ldec_GrossPay = ldec_GrossPay + lo_PyIncCmpStr.po_PyInc.Amount
				End If
			End If
		Next
		lo_PyStr.po_Py.GrossPay = ldec_GrossPay

		' Must run before Save_Payroll, which saves whatever mo_PyPaDedTaxAL holds. It reads the
		' old PyDed rows through the same open connection.
		ConvertOldPyDed(lo_PyStr.po_Py.Id, mo_OldDBCNN)
		Save_Payroll(lo_PyStr)          'SAVE ALL THE NEW DATA

	End Function


	''' <summary>
	''' Converts one Pa header from PayrollDataAL after Transfer1099Data. It reads PaCmp rows, then
	''' PaJb rows with their PaJbCmp rows, builds DD rows and the DD amount, sums gross pay,
	''' converts PaTax rows and calls Save_Form1099. A failure while reading PaCmp rows ends the
	''' method without saving the Pa. The argument must hold a PyPaStructure whose po_Pa is set.
	''' </summary>
	Public Function DoForm1099Conversion(ByVal ao_PaStr As Object) As Boolean
		'********************TABLE DECLARATIONS**********************************
		Dim lo_OleAdptr As OleDb.OleDbDataAdapter
		Dim lo_OleCmmdBldr As OleDb.OleDbCommandBuilder
		Dim lo_DataRow As DataRow
		Dim lo_DataRow2 As DataRow

		Dim lo_SelectNewCoIdJ As SelectNewCoId
		Dim lo_SelectNewCoIdJBI As SelectNewCoId
		Dim lo_SelectNewCoIdInc As SelectNewCoId
		Dim lo_PaCmp As clsPaCmp
		Dim lo_PyIncCmpStr As PyPaIncCmpStructure
		Dim lo_PaJb As clsPaJb
		Dim lo_PyJbCmp As clsPaJbCmp
		Dim lo_PaStr As PyPaStructure

		Dim lo_DtTable As New DataTable

		mo_PyPaIncCmpAL.Clear()
		mo_PyPaJbAL.Clear()
		mo_PyPaDedTaxAL.Clear()
		mo_PyPaDDAL.Clear()

		Dim li_IdIncNew As Integer
		Dim li_IdJ1New As Integer
		Dim li_IdJ2New As Integer
		Dim li_IdJ3New As Integer
		Dim li_ListOrder As Integer
		Dim ldec_GrossPay As Decimal

		li_IdIncNew = 0
		li_IdJ1New = 0
		li_IdJ2New = 0
		li_IdJ3New = 0

		lo_PaStr = CType(ao_PaStr, PyPaStructure)

		'************************************************************************************
		'*************************************PACMP TABLE************************************
		'************************************************************************************
		Try
			lo_OleAdptr = New OleDb.OleDbDataAdapter
			lo_OleAdptr.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM PaCmp WHERE PaCmp.IdPa = " & lo_PaStr.po_Pa.Id, mo_OldDBCNN)
			lo_OleCmmdBldr = New OleDb.OleDbCommandBuilder(lo_OleAdptr)
			lo_DtTable = New DataTable
			lo_OleAdptr.Fill(lo_DtTable)
			For Each lo_DataRow In lo_DtTable.Rows
				li_IdIncNew = 0
				li_ListOrder = 0
				' Compensation ids are mapped through mo_SIdCmpAL, whose OldCoId values came from
				' the anchor lookup in FillForm1099Items.
				For Each lo_SelectNewCoIdInc In mo_SIdCmpAL
					If lo_SelectNewCoIdInc.OldCoId = CInt(lo_DataRow("IdCoCmp")) Then
						li_IdIncNew = lo_SelectNewCoIdInc.NewCoId
						li_ListOrder = lo_SelectNewCoIdInc.ListOrder
					End If
				Next

				' The Pa id passed here is the old one; Save_Form1099 points the row at the new
				' Pa.
				lo_PaCmp = New clsPaCmp(li_IdIncNew, CInt(lo_DataRow("IdPa")))
				lo_PyIncCmpStr = New PyPaIncCmpStructure
				With lo_PyIncCmpStr
					.po_PaCmp = lo_PaCmp
					.po_PaCmp.Id = CInt(lo_DataRow("Id"))
					.po_PaCmp.IdCoCmp = li_IdIncNew
					' GetCmpCalc turns any old method other than the four it lists into
					' vb_N06_HrsRate.
					.po_PaCmp.Calculation = GetCmpCalc(CType(CInt(lo_DataRow("Method")), cEnum_Solvino.ppIncMethod))
					.po_PaCmp.Hours = CDec(lo_DataRow("Count"))
					.po_PaCmp.Rate = CDec(lo_DataRow("Rate"))
					.po_PaCmp.Basis = CDec(lo_DataRow("Basis"))
					.po_PaCmp.Amount = CDec(lo_DataRow("Amount"))
					' The whole 70-character flag string is filled with "0" for a tax-exempt row
					' and with "F" otherwise; no per-item bits are copied as on the Py path.
					If CBool(lo_DataRow("TaxExempt")) Then
						.po_PaCmp.Flags = StrDup(70, "0")
					Else
						.po_PaCmp.Flags = StrDup(70, "F")
					End If
					.ListOrder = li_ListOrder
					mo_PyPaIncCmpAL.Add(lo_PyIncCmpStr)
				End With
			Next
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
			' Returns without saving. mo_PyPaIncCmpAL keeps any rows read before the failure until
			' the next conversion clears it.
			Exit Function
		Finally

		End Try
		'************************************************************************************
		'************************************PACMP TABLE*************************************
		'************************************************************************************

		'****************************************************************************************************************
		'*********************************************PAJB TABLE*********************************************************
		'****************************************************************************************************************
		Try
			' A failure in the job section is shown in a message box, and the payment is still saved
			' with the jobs read so far.
			lo_OleAdptr = New OleDb.OleDbDataAdapter
			lo_OleAdptr.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM PaJb WHERE PaJb.IdPa = " & lo_PaStr.po_Pa.Id, mo_OldDBCNN)
			lo_OleCmmdBldr = New OleDb.OleDbCommandBuilder(lo_OleAdptr)
			lo_DtTable = New DataTable
			lo_OleAdptr.Fill(lo_DtTable)
			For Each lo_DataRow In lo_DtTable.Rows
				' Same per-level job mapping as on the Py path; an unmapped level becomes 0.
				li_IdJ1New = 0
				For Each lo_SelectNewCoIdJ In mo_SIdJ1AL
					If lo_SelectNewCoIdJ.OldCoId = CInt(lo_DataRow("IdJ1")) Then
						li_IdJ1New = lo_SelectNewCoIdJ.NewCoId
					End If
				Next
				li_IdJ2New = 0
				For Each lo_SelectNewCoIdJ In mo_SIdJ2AL
					If lo_SelectNewCoIdJ.OldCoId = CInt(lo_DataRow("IdJ2")) Then
						li_IdJ2New = lo_SelectNewCoIdJ.NewCoId
					End If
				Next
				li_IdJ3New = 0
				For Each lo_SelectNewCoIdJ In mo_SIdJ3AL
					If lo_SelectNewCoIdJ.OldCoId = CInt(lo_DataRow("IdJ3")) Then
						li_IdJ3New = lo_SelectNewCoIdJ.NewCoId
					End If
				Next
				' The PaJbCmp query below uses the old job Id passed to this constructor.
				lo_PaJb = New clsPaJb(CInt(lo_DataRow("Id")))
				lo_PaJb.IdPa = CInt(lo_DataRow("IdPa"))
				lo_PaJb.IdJ1 = li_IdJ1New
				lo_PaJb.IdJ2 = li_IdJ2New
				lo_PaJb.IdJ3 = li_IdJ3New

				'****************************************************************************************************************
				'**********************************************PAJBCMP TABLE*****************************************************
				'****************************************************************************************************************
				Dim lo_OleAdptr2 As OleDb.OleDbDataAdapter
				Dim lo_OleCmmdBldr2 As OleDb.OleDbCommandBuilder
				Dim lo_DataTable2 As DataTable

				lo_OleAdptr2 = New OleDb.OleDbDataAdapter
				' Compensation rows of this job, selected by the old job id.
				lo_OleAdptr2.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM PaJbCmp WHERE IdPaJb = " & lo_PaJb.Id, mo_OldDBCNN)
				lo_OleCmmdBldr2 = New OleDb.OleDbCommandBuilder(lo_OleAdptr2)
				lo_DataTable2 = New DataTable
				lo_OleAdptr2.Fill(lo_DataTable2)
				For Each lo_DataRow2 In lo_DataTable2.Rows
					li_IdIncNew = 0
					For Each lo_SelectNewCoIdJBI In mo_SIdCmpAL
						If lo_SelectNewCoIdJBI.OldCoId = CInt(lo_DataRow2("IdCoCmp")) Then
							li_IdIncNew = lo_SelectNewCoIdJBI.NewCoId
						End If
					Next

					lo_PyJbCmp = New clsPaJbCmp
					lo_PyJbCmp.IdCoCmp = li_IdIncNew
					lo_PyJbCmp.IdPaJb = CInt(lo_DataRow2("IdPaJb"))
					lo_PyJbCmp.Calculation = GetCmpCalc(CType(CInt(lo_DataRow2("Method")), cEnum_Solvino.ppIncMethod))
					lo_PyJbCmp.Hours = CDec(lo_DataRow2("Count"))
					lo_PyJbCmp.Rate = CDec(lo_DataRow2("Rate"))
					lo_PyJbCmp.Amount = CDec(lo_DataRow2("Amount"))
					lo_PyJbCmp.Id = CInt(lo_DataRow2("Id"))

					lo_PyJbCmp.Id = 0
					lo_PaJb.JbCmpAL.Add(lo_PyJbCmp)
				Next
				'****************************************************************************************************************
				'*******************************************PAJBCMP TABLE END****************************************************
				'****************************************************************************************************************
				mo_PyPaJbAL.Add(lo_PaJb)

			Next
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		Finally

		End Try
		'****************************************************************************************************************
		'*********************************************PAJB TABLE*********************************************************
		'****************************************************************************************************************

		'**************************************************************************************
		'*********************************PADED/PATAX TABLE************************************
		'**************************************************************************************
		lo_PaStr.po_Pa.DDAmount = GetPaDDAmount(lo_PaStr.po_Pa.Id, lo_PaStr.IdEmRcNew, lo_PaStr.po_Pa.NetPay, lo_PaStr.po_Pa.DDAmount, lo_PaStr.Marker, lo_PaStr.po_Pa.Status, lo_PaStr.po_Pa.CheckNumber)
		'**************************************************************************************
		'*********************************PADED TABLE******************************************
		'**************************************************************************************

		ldec_GrossPay = 0
		' Same gross rule as DoPyConversion: compensation rows whose ReportCode has the 1024 bit
		' are left out.
		For Each lo_PyIncCmpStr In mo_PyPaIncCmpAL
			If lo_PaStr.po_Pa.Id = lo_PyIncCmpStr.po_PaCmp.IdPa Then
				If (CInt(lo_PyIncCmpStr.po_PaCmp.ReportCode) And 1024) <> 1024 Then
					ldec_GrossPay = ldec_GrossPay + lo_PyIncCmpStr.po_PaCmp.Amount
				End If
			End If
		Next
		lo_PaStr.po_Pa.GrossPay = ldec_GrossPay

		' When a tax has an amount but a zero rate, ConvertOldPaTax takes its Pot from the
		' GrossPay of the matching mo_PyPaAL entry. It must run before Save_Form1099 saves
		' mo_PyPaDedTaxAL.
		ConvertOldPaTax(lo_PaStr.po_Pa.Id, mo_OldDBCNN)
		Save_Form1099(lo_PaStr)            'SAVE ALL THE NEW DATA

	End Function


	''' <summary>
	''' Reads every old invoice and every old invoice item into memory without linking them;
	''' Save_Invoice later links items to an invoice where IdInvoice equals OldId. Item master ids
	''' are translated through go_IdInvMstrOldConvtAL, which TransferInvData clears afterwards. Any
	''' exception reaches TransferInvData.
	''' </summary>
	Private Function DoInvConversion() As Boolean
		Dim lo_OleCmmdBldr As OleDb.OleDbCommandBuilder
		Dim lo_OleAdptr As OleDb.OleDbDataAdapter
		Dim lo_DataTable As DataTable
		Dim lo_DataRow As DataRow
		Dim lo_InvStr As InvStr
		Dim lo_InvItemStr As InvItemStr
		Dim lo_IdmstrOldConvtAL As clsConMdYr_OldEmRcIdToNewId
		Dim loArSaveInvNewId As New ArrayList

		Dim ls_Sql As String

		' Both lists start empty on each call, so a repeated transfer does not duplicate invoices
		' in memory.
		mo_InvAL.Clear()
		mo_InvItmAL.Clear()

		'********************************************************************************************
		'***************************************INVOICE***************************************************
		'********************************************************************************************
		lo_OleAdptr = New OleDb.OleDbDataAdapter
		ls_Sql = "SELECT * FROM Invoice"
		lo_OleAdptr.SelectCommand = New OleDb.OleDbCommand(ls_Sql, mo_OldDBCNN)
		lo_OleCmmdBldr = New OleDb.OleDbCommandBuilder(lo_OleAdptr)
		lo_DataTable = New DataTable
		lo_OleAdptr.Fill(lo_DataTable)
		For Each lo_DataRow In lo_DataTable.Rows
			lo_InvStr = New InvStr
			With lo_InvStr
				.OldId = CInt(lo_DataRow("Id"))
				.InvoiceNumber = CStr(lo_DataRow("InvoiceNumber"))
				.InvoiceDate = CDate(lo_DataRow("InvoiceDate"))
				.IncludeMemo = CBool(lo_DataRow("IncludeMemo"))
				.InvMemo = CStr(lo_DataRow("Memo"))
				.IncludeTerms = CBool(lo_DataRow("IncludeTerms"))
				.InvTerms = CStr(lo_DataRow("Terms"))
				.InvBeginDate = CDate(lo_DataRow("BeginDate"))
				.InvEndDate = CDate(lo_DataRow("endDate"))
				.InvTotal = CDec(lo_DataRow("Amount"))
				.AlterInfo = CBool(lo_DataRow("PrintAlternate"))
				.BasicInfo = CBool(lo_DataRow("PrintBasic"))
				mo_InvAL.Add(lo_InvStr)
			End With
		Next

		lo_OleAdptr = New OleDb.OleDbDataAdapter
		ls_Sql = "SELECT * FROM InvoiceItem"
		lo_OleAdptr.SelectCommand = New OleDb.OleDbCommand(ls_Sql, mo_OldDBCNN)
		lo_OleCmmdBldr = New OleDb.OleDbCommandBuilder(lo_OleAdptr)
		lo_DataTable = New DataTable
		lo_OleAdptr.Fill(lo_DataTable)
		For Each lo_DataRow In lo_DataTable.Rows
			lo_InvItemStr = New InvItemStr
			With lo_InvItemStr
				.Id = CInt(lo_DataRow("Id"))
				.IdInvoice = CInt(lo_DataRow("IdInvoice"))
				.IdMaster = CInt(lo_DataRow("IdMaster"))
				' The old Order column becomes ListPosition.
				.ListPosition = CInt(lo_DataRow("Order"))
				' Method is cast straight to cEnumB.InvCalc without any translation table.
				.Calc = CType(CInt(lo_DataRow("Method")), cEnumB.InvCalc)
				.Rate = CDbl(lo_DataRow("Rate"))
				.QtyCount = CDbl(lo_DataRow("Count"))
				.Amount = CDec(lo_DataRow("Amount"))
				.PrintZero = CBool(lo_DataRow("PrintZero"))
				.PrintCount = CBool(lo_DataRow("PrintCount"))
				.PrintRate = CBool(lo_DataRow("PrintRate"))
				.ApplyNeg = CBool(lo_DataRow("Negative"))

				' The last matching map entry wins, and Title and KeyWord both get the master
				' title.
				For Each lo_IdmstrOldConvtAL In go_IdInvMstrOldConvtAL
					If lo_IdmstrOldConvtAL.IdOld = .IdMaster Then
						.Title = lo_IdmstrOldConvtAL.MastInvTitle
						.KeyWord = lo_IdmstrOldConvtAL.MastInvTitle
						.IdMaster = lo_IdmstrOldConvtAL.IdNew
					End If
				Next

				mo_InvItmAL.Add(lo_InvItemStr)
			End With
		Next
	End Function


	''' <summary>
	''' Translates an old Py or Pa status code. Only Edit, Error and Purge have their own targets.
	''' Every other value, including numbers the old enum does not name, becomes vb_N06_Authorize,
	''' the status that ConvertOldLv and the DD methods test for.
	''' </summary>
	Private Function GetStatus(ByVal ai_SelectOldStatus As Integer) As cEnum.Status
		Dim le_Status As cEnum.Status              'switch to new Py-Pa structure
		Dim le_SelectStatus As pe_PyPaStat_03     'Py-Pa/Tm status in old database

		le_SelectStatus = CType(ai_SelectOldStatus, pe_PyPaStat_03)
		Select Case le_SelectStatus
			Case pe_PyPaStat_03.Edit
				le_Status = cEnum.Status.vb_N06_Checks
			Case pe_PyPaStat_03.Error
				le_Status = cEnum.Status.vb_N06_Backups
			Case pe_PyPaStat_03.Purge
				le_Status = cEnum.Status.vb_N06_Printing
			Case Else
				le_Status = cEnum.Status.vb_N06_Authorize
		End Select
		Return le_Status
	End Function

	''' <summary>
	''' Translates an old timesheet status; values other than Approved and Authorized become
	''' vb_N06_OPEN.
	''' </summary>
	Private Function GetTmStatus(ByVal ai_SelectOldStatus As Integer) As cEnum.Status
		Dim le_Status As cEnum.Status              'switch to new Py-Tm structure
		Dim le_SelectStatus As pe_PyTmStat_03     'Py-Tm/Tm status in old database

		le_SelectStatus = CType(ai_SelectOldStatus, pe_PyTmStat_03)
		Select Case le_SelectStatus
			Case pe_PyTmStat_03.Approved
				le_Status = cEnum.Status.vb_N06_APPROVED
			Case pe_PyTmStat_03.Authorized
				le_Status = cEnum.Status.vb_N06_Authorized
			Case Else
				le_Status = cEnum.Status.vb_N06_OPEN
		End Select
		Return le_Status
	End Function

	''' <summary>
	''' Translates the old contractor flag of a project; unknown values become Unknown.
	''' </summary>
	Private Function GetTmContractor(ByVal ai_OldConSub As Integer) As clsCertifiedProject.ppProjectContractor
		Dim le_Con As clsCertifiedProject.ppProjectContractor
		Dim le_SelectContractor As pe_conSub

		le_SelectContractor = CType(ai_OldConSub, pe_conSub)
		Select Case le_SelectContractor
			Case pe_conSub.contractor
				le_Con = clsCertifiedProject.ppProjectContractor.Contractor
			Case pe_conSub.subcontractor
				le_Con = clsCertifiedProject.ppProjectContractor.SubContractor
			Case Else
				le_Con = clsCertifiedProject.ppProjectContractor.Unknown
		End Select
		Return le_Con
	End Function

	''' <summary>
	''' Translates the old Records setting of a project. ConvertOldTimeSheets uses the result to
	''' pick the map that translates IdDpJb; All, the default, gets no mapping.
	''' </summary>
	Private Function GetTmRecord(ByVal ai_OldRecord As Integer) As clsCertifiedProject.ppRecords
		Dim le_Rc As clsCertifiedProject.ppRecords
		Dim le_SelectRecord As pe_Records

		le_SelectRecord = CType(ai_OldRecord, pe_Records)
		Select Case le_SelectRecord
			Case pe_Records.cJbCategory
				le_Rc = clsCertifiedProject.ppRecords.JobCategory
			Case pe_Records.cJbClass
				le_Rc = clsCertifiedProject.ppRecords.JobClass
			Case pe_Records.cJbCode
				le_Rc = clsCertifiedProject.ppRecords.JobCode
			Case pe_Records.cDepartment
				le_Rc = clsCertifiedProject.ppRecords.Department
			Case Else
				le_Rc = clsCertifiedProject.ppRecords.All
		End Select
		Return le_Rc
	End Function

	''' <summary>
	''' Translates the old work class; unmatched values become JobTitle.
	''' </summary>
	Private Function GetTmWorkClass(ByVal ai_OldWorkClass As Integer) As clsCertifiedProject.ppWorkClass
		Dim le_Wc As clsCertifiedProject.ppWorkClass
		Dim le_SelectWorkClass As pe_Work

		le_SelectWorkClass = CType(ai_OldWorkClass, pe_Work)
		Select Case le_SelectWorkClass
			Case pe_Work.cJobCategory
				le_Wc = clsCertifiedProject.ppWorkClass.JobCategory
			Case pe_Work.cJobClass
				le_Wc = clsCertifiedProject.ppWorkClass.JobClass
			Case pe_Work.cJobCode
				le_Wc = clsCertifiedProject.ppWorkClass.JobCode
			Case pe_Work.cDepartment
				le_Wc = clsCertifiedProject.ppWorkClass.Department
			Case Else
				le_Wc = clsCertifiedProject.ppWorkClass.JobTitle
		End Select
		Return le_Wc
	End Function

	''' <summary>
	''' Translates an old timesheet mode. There is no Case Else, so a value not listed returns the
	''' zero value of TGeneral.ppTmMode, whichever member that is.
	''' </summary>
	Private Function GetTmMode(ByVal ai_SelectOldTimeMode As Integer) As TGeneral.ppTmMode
		Dim le_Mode As TGeneral.ppTmMode              'switch to new Py-PaTimesheet structure
		Dim le_SelectTmMode As pe_Mode                'Timesheet mode in old database

		le_SelectTmMode = CType(ai_SelectOldTimeMode, pe_Mode)
		Select Case le_SelectTmMode
			Case pe_Mode.A
				le_Mode = TGeneral.ppTmMode.A_Mode
			Case pe_Mode.B
				le_Mode = TGeneral.ppTmMode.B_Mode
			Case pe_Mode.C
				le_Mode = TGeneral.ppTmMode.C_Mode
			Case pe_Mode.D_Mode
				le_Mode = TGeneral.ppTmMode.DHourly_Mode
			Case pe_Mode.E
				le_Mode = TGeneral.ppTmMode.E_Mode
			Case pe_Mode.F
				le_Mode = TGeneral.ppTmMode.F_Mode
			Case pe_Mode.G_Mode
				le_Mode = TGeneral.ppTmMode.GHourly_Mode
			Case pe_Mode.H
				le_Mode = TGeneral.ppTmMode.H_Mode
			Case pe_Mode.I
				le_Mode = TGeneral.ppTmMode.I_Mode
			Case pe_Mode.J_Mode
				le_Mode = TGeneral.ppTmMode.JHourly_Mode
			Case pe_Mode.K_Mode
				le_Mode = TGeneral.ppTmMode.JHourly_Mode
		End Select
		Return le_Mode
	End Function

	''' <summary>
	''' Translates the old 1099 form type; anything other than A, B and M becomes vR.
	''' </summary>
	Private Function GetFormType(ByVal ae_FormType As cEnum_Solvino.ppForm1099Type) As cEnum.Form1099Type
		Dim le_FormType As cEnum.Form1099Type
		Select Case ae_FormType
			Case cEnum_Solvino.ppForm1099Type.pp1099A
				le_FormType = cEnum.Form1099Type.v1099A
			Case cEnum_Solvino.ppForm1099Type.pp1099B
				le_FormType = cEnum.Form1099Type.v1099B
			Case cEnum_Solvino.ppForm1099Type.pp1099M
				le_FormType = cEnum.Form1099Type.v1099MISC
			Case Else
				le_FormType = cEnum.Form1099Type.vR
		End Select
		Return le_FormType
	End Function

	''' <summary>
	''' Translates an old income method into a compensation calculation for PaCmp and PaJbCmp rows.
	''' </summary>
	Private Function GetCmpCalc(ByVal ae_CmpCalc As cEnum_Solvino.ppIncMethod) As cEnum.CmpCalculation
		Dim le_Calc As cEnum.CmpCalculation
		Select Case ae_CmpCalc
			Case cEnum_Solvino.ppIncMethod.cAmount
				le_Calc = cEnum.CmpCalculation.vb_N06_AmtRate
			Case cEnum_Solvino.ppIncMethod.cPercent
				le_Calc = cEnum.CmpCalculation.vb_N06_PctBasis
			Case cEnum_Solvino.ppIncMethod.cCountPercent
				le_Calc = cEnum.CmpCalculation.vb_N06_HrsRatePctBasis
			Case cEnum_Solvino.ppIncMethod.cCountPercentCut
				le_Calc = cEnum.CmpCalculation.vb_N06_HrsRatePctBasisCut
			Case Else
				le_Calc = cEnum.CmpCalculation.vb_N06_HrsRate
		End Select
		Return le_Calc
	End Function

	''' <summary>
	''' Builds the DD rows of one Py in mo_PyPaDDAL and returns the DD amount to store on it. Bit 7
	''' of the old marker string, tested by fb_spBitCheck, chooses the path. When the bit is clear,
	''' one clsPyDD is created per active aEmDD row of the new employee, in ListPosition order, and
	''' their amounts are recomputed from net pay. When it is set, a single placeholder DD row
	''' carries the old DD amount unchanged.
	''' </summary>
	Private Function GetPyDDAmount(ByVal ai_OldPyId As Integer, ByVal ai_IdEmNew As Integer, ByVal ai_NetPay As Decimal, ByVal ai_DDAmount As Decimal, ByVal as_Marker As String, ByVal ae_Status As cEnum.Status, ByVal ai_CheckNum As Integer) As Decimal
		Dim lo_DataAdapter As OleDb.OleDbDataAdapter
		Dim lo_CommandBuilder As OleDb.OleDbCommandBuilder

		Dim LDec_PyDDAmt As Decimal
		Dim LI_PyDDSeq As Integer
		Dim lb_BlankCheck As Boolean     'check is blank, default to first DD record with 100% or remainder
		Dim ldec_RunningBalance As Decimal
		Dim ldec_CalcAmt As Decimal
		Dim le_PyDDTransCode As cEnum.DDTransactionCode

		Dim lo_DataRow As DataRow
		Dim lo_DataTable As New DataTable
		Dim ls_Sql As String

		Dim le_PyDDTransCd As cEnum.DDTransactionCode
		' Bit index 7 of the marker string.
		Dim likOff As Short = 7
		lb_BlankCheck = fb_spBitCheck(as_Marker, likOff)

		'*******************************************************************************************
		'************************BUILD UP PYDD OBJECT ARRAY LIST************************************
		'*******************************************************************************************
		lo_DataAdapter = New OleDb.OleDbDataAdapter
		' The new employee's DD setup is read from the new company database, not from the old
		' data.
		ls_Sql = "SELECT Id,TransactionCode FROM aEmDD WHERE IdEm = " & CType(ai_IdEmNew, String)
		ls_Sql &= " AND IsActive <> 0 ORDER BY ListPosition"
		lo_DataAdapter.SelectCommand = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
		lo_CommandBuilder = New OleDb.OleDbCommandBuilder(lo_DataAdapter)
		lo_DataTable = New DataTable
		lo_DataAdapter.Fill(lo_DataTable)

		If lb_BlankCheck = False Then
			LI_PyDDSeq = 0

			For Each lo_DataRow In lo_DataTable.Rows
				' A Py with a zero old DD amount gets no DD rows unless its check number is -1.
				' The test exits before the first row, so it applies to the whole Py.
				If ai_DDAmount = 0 And ai_CheckNum <> -1 Then
					Exit For       'New Py 
				Else
					' Numbers the rows 1, 2, 3 in ListPosition order and ends as the count of rows
					' added.
					LI_PyDDSeq += 1
					''*******************************************************************************************
					''***********************************DD RECORD*******************************************
					''*******************************************************************************************
					Dim lo_PyDD As New clsPyDD(CInt(lo_DataRow("Id")), LI_PyDDSeq)
					' Always False here, because this branch runs only when bit 7 is clear.
					lo_PyDD.IsProcessed = lb_BlankCheck
					lo_PyDD.IdPy = ai_OldPyId
					lo_PyDD.Index = LI_PyDDSeq
					mo_PyPaDDAL.Add(lo_PyDD)
				End If
			Next

			' Counts the Py once, not once per DD row, and only when its status after GetStatus is
			' vb_N06_Authorize.
			If LI_PyDDSeq <> 0 And ae_Status = cEnum.Status.vb_N06_Authorize Then
				mi_UnprocDD += 1
			End If
		End If

		'*******************************************************************************************
		'************************BUILD UP PYDD OBJECT ARRAY LIST************************************
		'*******************************************************************************************

		If lb_BlankCheck Then
			'*******************************************************************************************
			'************************ADD THE TABLE ONLY CONTAINS ONE ROW ONLY!!!************************
			'*******************************************************************************************

			le_PyDDTransCode = CType(22, cEnum.DDTransactionCode)
			' Each row overwrites the code, so only the last active row's code survives.
			For Each lo_DataRow In lo_DataTable.Rows
				le_PyDDTransCode = CType(CInt(lo_DataRow("TransactionCode")), cEnum.DDTransactionCode)
			Next
			' 32 and 33 both become 32; every other code, including the starting 22, becomes 22.
			Select Case le_PyDDTransCode
				Case CType(32, cEnum.DDTransactionCode), CType(33, cEnum.DDTransactionCode)
					le_PyDDTransCode = CType(32, cEnum.DDTransactionCode)
				Case Else
					le_PyDDTransCode = CType(22, cEnum.DDTransactionCode)
			End Select
			LI_PyDDSeq = 1
			' Placeholder row with Id 0 and ListPosition 0; Save_Payroll sets its IdPy to the new
			' Py id.
			Dim lo_PyDD As clsPyDD = New clsPyDD(0, LI_PyDDSeq)
			lo_PyDD.Id = 0
			lo_PyDD.ListPosition = 0
			lo_PyDD.IsProcessed = lb_BlankCheck
			lo_PyDD.IdPy = ai_OldPyId
			' Nine zeros fill the routing and account fields; GetPaDDAmount writes empty strings
			' instead.
			lo_PyDD.BankACH = "000000000"
			lo_PyDD.Account = "000000000"
			lo_PyDD.Index = LI_PyDDSeq
			lo_PyDD.Calculation = cEnum.DDCalculation.vb_N06_AmountRate
			' Rate and Amount both hold the old DD amount, and the method returns it unchanged.
			lo_PyDD.Rate = ai_DDAmount
			lo_PyDD.TransactionCode = le_PyDDTransCode
			lo_PyDD.Amount = ai_DDAmount
			lo_PyDD.Cleared = False
			mo_PyPaDDAL.Add(lo_PyDD)

			LDec_PyDDAmt = ai_DDAmount
		Else
			'****************************************************************************
			'*******************************RECONCILE PYDD*******************************
			'****************************************************************************
			ldec_RunningBalance = ai_NetPay
			ldec_CalcAmt = 0

			' The list holds only the rows added above for this Py, since DoPyConversion cleared
			' it.
			For Each lo_PyDD As clsPyDD In mo_PyPaDDAL
				If lo_PyDD.IdPy = ai_OldPyId Then
					'*******************************************************************************
					'***************************READ BUILD_UP DD RECORD*****************************
					'*******************************************************************************
					le_PyDDTransCd = lo_PyDD.TransactionCode
					' Only transaction codes 22, 32 and 42 get an amount; a row with any other
					' code ends at 0 and leaves the balance alone. TransactionCode, Calculation
					' and Rate are whatever clsPyDD holds after being built from the aEmDD row id;
					' this branch does not set them.
					Select Case le_PyDDTransCd
						Case CType(22, cEnum.DDTransactionCode), CType(32, cEnum.DDTransactionCode), CType(42, cEnum.DDTransactionCode)
							'***************************************************************************
							'******************************CALCULATE BY TYPE****************************
							Select Case lo_PyDD.Calculation
								Case cEnum.DDCalculation.vb_N06_AmountRate
									' Rate -1 takes the whole remaining balance and leaves 0 for
									' any later row.
									If lo_PyDD.Rate = -1 Then
										lo_PyDD.Amount = ldec_RunningBalance
										ldec_RunningBalance = 0
									Else
										' A fixed amount is capped at the remaining balance.
										' Example: rate 300 with 120 left gives 120 and leaves 0.
										If lo_PyDD.Rate <= ldec_RunningBalance Then
											lo_PyDD.Amount = lo_PyDD.Rate
										Else
											lo_PyDD.Amount = ldec_RunningBalance
										End If
										ldec_RunningBalance = ldec_RunningBalance - lo_PyDD.Amount
									End If
								Case cEnum.DDCalculation.vb_N06_PercentBasis
									If lo_PyDD.Rate = -1 Then
										lo_PyDD.Amount = ldec_RunningBalance
										ldec_RunningBalance = 0
									Else
										' Percent rows are taken of the full net pay, not of the
										' balance, rounded by cGen.Round with mode 1, then capped
										' at the balance. Example: 25 percent of 800 is 200, but
										' if only 150 is left the row gets 150.
										lo_PyDD.Amount = cGen.Round(((lo_PyDD.Rate / 100) * ai_NetPay), CType(1, cEnum.Round))
										If lo_PyDD.Amount > ldec_RunningBalance Then
											lo_PyDD.Amount = ldec_RunningBalance
										End If
										ldec_RunningBalance -= lo_PyDD.Amount
									End If
							End Select
							'******************************CALCULATE BY TYPE****************************
							'***************************************************************************
						Case Else
							lo_PyDD.Amount = 0
					End Select
					' Clamps negative results, which can come from a negative net pay.
					If lo_PyDD.Amount < 0 Then
						lo_PyDD.Amount = 0
					End If
					'*******************************************************************************
					'***************************READ BUILD_UP DD RECORD*****************************
					'*******************************************************************************
					ldec_CalcAmt = ldec_CalcAmt + lo_PyDD.Amount
				End If
			Next
			If lb_BlankCheck = True AndAlso Not (ai_DDAmount = ldec_CalcAmt) Then
				LDec_PyDDAmt = ldec_CalcAmt
			Else
				LDec_PyDDAmt = ldec_CalcAmt
			End If
			'****************************************************************************
			'*******************************RECONCILE PYDD*******************************
			'****************************************************************************
		End If
		' Returns the old DD amount on the placeholder path, or the recomputed sum otherwise.
		Return LDec_PyDDAmt
	End Function

	''' <summary>
	''' Pa counterpart of GetPyDDAmount, with the same two paths, rules and counter. It reads the
	''' recipient's active aRcDD rows and builds clsPaDD objects, and its placeholder row uses empty
	''' strings for BankACH and Account.
	''' </summary>
	Private Function GetPaDDAmount(ByVal ai_OldPaId As Integer, ByVal ai_IdRcNew As Integer, ByVal ai_NetPay As Decimal, ByVal ai_DDAmount As Decimal, ByVal as_Marker As String, ByVal ae_Status As cEnum.Status, ByVal ai_CheckNum As Integer) As Decimal
		Dim lo_DataAdapter As OleDb.OleDbDataAdapter
		Dim lo_CommandBuilder As OleDb.OleDbCommandBuilder

		Dim LDec_PaDDAmt As Decimal
		Dim LI_PaDDSeq As Integer
		Dim lb_BlankCheck As Boolean     'check is blank, default to first DD record with 100% or remainder
		Dim ldec_RunningBalance As Decimal
		Dim ldec_CalcAmt As Decimal
		Dim le_PaDDTransCode As cEnum.DDTransactionCode

		Dim lo_DataRow As DataRow
		Dim lo_DataTable As New DataTable
		Dim ls_Sql As String

		Dim le_PaDDTransCd As cEnum.DDTransactionCode
		Dim likOff As Short = 7
		' The same marker bit 7 chooses between the placeholder and the recompute.
		lb_BlankCheck = fb_spBitCheck(as_Marker, likOff)

		'*******************************************************************************************
		'************************BUILD UP PADD OBJECT ARRAY LIST************************************
		'*******************************************************************************************
		lo_DataAdapter = New OleDb.OleDbDataAdapter
		ls_Sql = "SELECT Id, TransactionCode FROM aRcDD WHERE IdRc = " & CType(ai_IdRcNew, String)
		ls_Sql &= " AND IsActive <> 0 ORDER BY ListPosition"
		lo_DataAdapter.SelectCommand = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
		lo_CommandBuilder = New OleDb.OleDbCommandBuilder(lo_DataAdapter)
		lo_DataTable = New DataTable
		lo_DataAdapter.Fill(lo_DataTable)

		If lb_BlankCheck = False Then
			LI_PaDDSeq = 0

			For Each lo_DataRow In lo_DataTable.Rows
				' A zero old DD amount with a check number other than -1 adds no rows, as on the
				' Py path.
				If ai_DDAmount = 0 And ai_CheckNum <> -1 Then
					Exit For        'New Form1099
				Else
					LI_PaDDSeq += 1
					'*******************************************************************************************
					'***********************************ADJ RECORD*******************************************
					'*******************************************************************************************
					Dim lo_PaDD As New clsPaDD(CInt(lo_DataRow("Id")), LI_PaDDSeq)
					lo_PaDD.IsProcessed = lb_BlankCheck
					lo_PaDD.IdPa = ai_OldPaId
					lo_PaDD.Index = LI_PaDDSeq
					mo_PyPaDDAL.Add(lo_PaDD)
				End If
			Next

			' Counted once per Pa, and only for vb_N06_Authorize status.
			If LI_PaDDSeq <> 0 And ae_Status = cEnum.Status.vb_N06_Authorize Then
				mi_UnprocDD += 1
			End If
		End If
		'*******************************************************************************************
		'************************BUILD UP PADD OBJECT ARRAY LIST************************************
		'*******************************************************************************************


		'****************************************************************************
		'*******************************RECONCILE PADD*******************************
		'****************************************************************************
		If lb_BlankCheck Then
			'*******************************************************************************************
			'************************ADD THE TABLE ONLY CONTAINS ONE ROW ONLY!!!************************
			'*******************************************************************************************

			le_PaDDTransCode = CType(22, cEnum.DDTransactionCode)
			' The last active row's code wins; 32 and 33 become 32, and everything else becomes
			' 22.
			For Each lo_DataRow In lo_DataTable.Rows
				le_PaDDTransCode = CType(CInt(lo_DataRow("TransactionCode")), cEnum.DDTransactionCode)
			Next
			Select Case le_PaDDTransCode
				Case CType(32, cEnum.DDTransactionCode), CType(33, cEnum.DDTransactionCode)
					le_PaDDTransCode = CType(32, cEnum.DDTransactionCode)
				Case Else
					le_PaDDTransCode = CType(22, cEnum.DDTransactionCode)
			End Select
			LI_PaDDSeq = 1
			Dim lo_PaDD As clsPaDD = New clsPaDD(0, LI_PaDDSeq)
			lo_PaDD.Id = 0
			lo_PaDD.ListPosition = 0
			lo_PaDD.IsProcessed = lb_BlankCheck
			lo_PaDD.IdPa = ai_OldPaId
			' Empty strings here, not the zeros the Py path writes.
			lo_PaDD.BankACH = ""
			lo_PaDD.Account = ""
			lo_PaDD.Index = LI_PaDDSeq
			lo_PaDD.Calculation = cEnum.DDCalculation.vb_N06_AmountRate
			lo_PaDD.Rate = ai_DDAmount
			lo_PaDD.TransactionCode = le_PaDDTransCode
			lo_PaDD.Amount = ai_DDAmount
			lo_PaDD.Cleared = False
			mo_PyPaDDAL.Add(lo_PaDD)

			LDec_PaDDAmt = ai_DDAmount
		Else
			'****************************************************************************
			'*******************************RECONCILE PADD*******************************
			'****************************************************************************
			ldec_RunningBalance = ai_NetPay
			ldec_CalcAmt = 0

			For Each lo_PaDD As clsPaDD In mo_PyPaDDAL
				If lo_PaDD.IdPa = ai_OldPaId Then
					'*******************************************************************************
					'***************************READ BUILD_UP DD RECORD*****************************
					'*******************************************************************************
					le_PaDDTransCd = lo_PaDD.TransactionCode
					Select Case le_PaDDTransCd
						Case CType(22, cEnum.DDTransactionCode), CType(32, cEnum.DDTransactionCode), CType(42, cEnum.DDTransactionCode)
							'***************************************************************************
							'******************************CALCULATE BY TYPE****************************
							Select Case lo_PaDD.Calculation
								Case cEnum.DDCalculation.vb_N06_AmountRate
									If lo_PaDD.Rate = -1 Then
										lo_PaDD.Amount = ldec_RunningBalance
										ldec_RunningBalance = 0
									Else
										If lo_PaDD.Rate <= ldec_RunningBalance Then
											lo_PaDD.Amount = lo_PaDD.Rate
										Else
											lo_PaDD.Amount = ldec_RunningBalance
										End If
										ldec_RunningBalance = ldec_RunningBalance - lo_PaDD.Amount
									End If

								Case cEnum.DDCalculation.vb_N06_PercentBasis
									If lo_PaDD.Rate = -1 Then
										lo_PaDD.Amount = ldec_RunningBalance
										ldec_RunningBalance = 0
									Else
										' Example: with net pay 400, a 50 percent row gives 200
										' (200 left), and a following 75 percent row computes 300
										' and is capped to 200.
										lo_PaDD.Amount = cGen.Round(((lo_PaDD.Rate / 100) * ai_NetPay), CType(1, cEnum.Round))
										If lo_PaDD.Amount > ldec_RunningBalance Then
											lo_PaDD.Amount = ldec_RunningBalance
										End If
										ldec_RunningBalance = ldec_RunningBalance - lo_PaDD.Amount
									End If
							End Select
							'******************************CALCULATE BY TYPE****************************
							'***************************************************************************
						Case Else
							lo_PaDD.Amount = 0
					End Select
					If lo_PaDD.Amount < 0 Then
						lo_PaDD.Amount = 0
					End If
					'*******************************************************************************
					'***************************READ BUILD_UP DD RECORD*****************************
					'*******************************************************************************
					ldec_CalcAmt = ldec_CalcAmt + lo_PaDD.Amount
				End If
			Next
			If lb_BlankCheck = True AndAlso Not (ai_DDAmount = ldec_CalcAmt) Then
				LDec_PaDDAmt = ldec_CalcAmt
			Else
				LDec_PaDDAmt = ldec_CalcAmt
			End If
			'****************************************************************************
			'*******************************RECONCILE PADD*******************************
			'****************************************************************************
		End If
		Return LDec_PaDDAmt
	End Function

	''' <summary>
	''' Converts old Lv rows into LvStructure entries in mo_PyLvAL. For each employee and leave type
	''' it makes sure an authorized aEmLv account exists, creating one in the new database if
	''' needed. The first pass attaches each row to the first authorized Py in mo_PyPaAL with the
	''' same old employee and pay date; the second pass collects rows with no such Py for
	''' SaveZeroPyRecLv. It must run after the Py headers are loaded and while go_IdEmOldConvtAL is
	''' still filled.
	''' </summary>
	Public Sub ConvertOldLv()     'TABLE Py: LvA-LvB... Lv: LvA-LvB... mo_PyLvAL ArrayList of PyLv object
		'********************TABLE DECLARATIONS**********************************

		Dim lo_OleAdptr As OleDb.OleDbDataAdapter
		Dim lo_OleCmmdBldr As OleDb.OleDbCommandBuilder
		Dim lo_DataRow As DataRow
		Dim lo_DbCmd As OleDb.OleDbCommand

		Dim lo_SelectNewCoIdLv As SelectNewCoId
		Dim lo_IdEmOldConvtAL As clsConMdYr_OldEmRcIdToNewId
		Dim lo_EmLv As clsEmLv
		Dim lo_PyLv As clsPyLv
		Dim lo_LvStructure As LvStructure

		Dim lo_LvOldAL As New ArrayList    'distinct PayDates
		Dim ldt_PayDate As Date

		Dim li_PyLvCoNewId As Integer               'new IdCoLv of the old Lv type
		Dim li_IdPyLvNew As Integer                'Id of aEmLv
		Dim li_IdEmOldNew As Integer               'hold the new Id of the given old id
		Dim lb_NoPaRecord As Boolean               'Lv table contains extra Id, have no detail info in PyPa

		Dim lo_DtTableLvOld As New DataTable
		Dim lo_PyLvCoIdOldAL As New ArrayList

		Dim lo_PyStrAr As PyPaStructure            'loop throug Py array list

		' Old leave types 1, 2 and 3 map to indexes 1, 2 and 3 of mi_IdCoLvNew; any other old type
		' maps to IdCoLv 0.
		lo_SelectNewCoIdLv = New SelectNewCoId     'Assign old assoc. id to New Lv table
		lo_SelectNewCoIdLv.NewCoId = mi_IdCoLvNew(1)
		lo_SelectNewCoIdLv.OldCoId = 1
		lo_PyLvCoIdOldAL.Add(lo_SelectNewCoIdLv)

		lo_SelectNewCoIdLv = New SelectNewCoId     'Assign old assoc. id to New Lv table
		lo_SelectNewCoIdLv.NewCoId = mi_IdCoLvNew(2)
		lo_SelectNewCoIdLv.OldCoId = 2
		lo_PyLvCoIdOldAL.Add(lo_SelectNewCoIdLv)

		lo_SelectNewCoIdLv = New SelectNewCoId     'Assign old assoc. id to New Lv table
		lo_SelectNewCoIdLv.NewCoId = mi_IdCoLvNew(3)
		lo_SelectNewCoIdLv.OldCoId = 3
		lo_PyLvCoIdOldAL.Add(lo_SelectNewCoIdLv)

		'*************************************************************************************************************
		'*******************************************FILL ARRAY OF DISTINCT PAYDATE************************************
		'*************************************************************************************************************
		lo_OleAdptr = New OleDb.OleDbDataAdapter
		' Distinct pay dates in ascending order; they only drive the first pass.
		lo_OleAdptr.SelectCommand = New OleDb.OleDbCommand("SELECT DISTINCT(PayDate) FROM Lv ORDER BY PayDate", mo_OldDBCNN)
		lo_OleCmmdBldr = New OleDb.OleDbCommandBuilder(lo_OleAdptr)
		lo_DtTableLvOld = New DataTable
		lo_OleAdptr.Fill(lo_DtTableLvOld)

		For Each lo_DataRow In lo_DtTableLvOld.Rows
			ldt_PayDate = CDate(lo_DataRow("PayDate"))
			lo_LvOldAL.Add(ldt_PayDate)
		Next
		'*************************************************************************************************************
		'******************************************FILL ARRAY OF DISTINCT PAYDATE*************************************
		'*************************************************************************************************************

		lo_OleAdptr = New OleDb.OleDbDataAdapter
		lo_OleAdptr.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM Lv ORDER BY PayDate, StartDate, EndDate ", mo_OldDBCNN)
		lo_OleCmmdBldr = New OleDb.OleDbCommandBuilder(lo_OleAdptr)
		lo_DtTableLvOld = New DataTable
		lo_OleAdptr.Fill(lo_DtTableLvOld)

		'*******************************************************************************************************************
		'*****************************This save the manually enter Py, updates IdPsng based on PayDate*********************
		'*****************************Lv always based on PayDate and IdEm no matter any P/T/B/H change*********************
		'*******************************************************************************************************************
		For Each ldt_PayDate In lo_LvOldAL        'get PayDate
			' Every row is tested against every pay date, so each row is handled once, under its
			' own date.
			For Each lo_DataRow In lo_DtTableLvOld.Rows
				If ldt_PayDate = CDate(lo_DataRow("PayDate")) Then

					'-------------------------------------------------------------------------------------------
					For Each lo_PyStrAr In mo_PyPaAL          'get IdEm and lookup the corresponding aLv(.PyLV.IdCoLv,.PyLV.Id most important fields
						' po_Py.IdEm still holds the old employee id here, so it compares directly
						' with the old Lv row. Only headers whose mapped status is
						' vb_N06_Authorize and whose pay date equals the row's receive leave.
						If lo_PyStrAr.po_Py.IdEm = CInt(lo_DataRow("IdEm")) And lo_PyStrAr.po_Py.Status = cEnum.Status.vb_N06_Authorize And ldt_PayDate = lo_PyStrAr.CurPayDate Then
							'set corresponding aLv and update PyLvAL object

							'*************************************************************************************************
							'Find IdCoLv new and old IdPyPsng(ie using PayDate to find Lv.IdPyPsng)
							'*************************************************************************************************
							li_PyLvCoNewId = 0
							li_IdPyLvNew = 0           'reset it to 0 before save the PyLV re-enforce the authorize rule
							For Each lo_SelectNewCoIdLv In lo_PyLvCoIdOldAL
								If lo_SelectNewCoIdLv.OldCoId = CInt(lo_DataRow("LvType")) Then
									li_PyLvCoNewId = lo_SelectNewCoIdLv.NewCoId
								End If
							Next

							'*******************************************************************************************************
							'check against Emlv...check against aEmLv - EmId, PyLvCoIdOldAL, Status "Authorize"-one record only 
							'add to aEmLv
							'*******************************************************************************************************
							lo_DbCmd = New OleDb.OleDbCommand
							lo_DbCmd.Connection = go_Company.Connection
							' Looks for an authorized aEmLv account of this employee and leave
							' type. ExecuteScalar returns Nothing when none exists, and CInt turns
							' that into 0.
							lo_DbCmd.CommandText = "SELECT Id FROM aEmLv WHERE  IdCoLv = " & CStr(li_PyLvCoNewId) & " AND IdEm = " & CStr(lo_PyStrAr.IdEmRcNew) & " AND Status = " & CStr(cEnum.Status.vb_N06_Authorize)
							li_IdPyLvNew = CInt(lo_DbCmd.ExecuteScalar)

							If li_IdPyLvNew = 0 Then
								'old lv not found, add to aEmLv
								lo_EmLv = New clsEmLv(lo_PyStrAr.IdEmRcNew, li_PyLvCoNewId)
								' Saving creates the account. Its Id is read back as the leave's
								' aEmLv id, and later rows of the same employee and type then find
								' it in the query above.
								lo_EmLv.Save()
								li_IdPyLvNew = lo_EmLv.Id
							End If
							''*************************************************************************************************
							'Find IdCoLv new and old IdPyPsng
							'*************************************************************************************************
							lo_LvStructure = New LvStructure
							With lo_LvStructure
								' Old UseEarn 1 becomes Accum; any other value becomes Earn.
								If CInt(lo_DataRow("UseEarn")) = 1 Then
									lo_PyLv = New clsPyLv(li_IdPyLvNew, cEnum.LvUseEarn.Accum)		' was LvA
									lo_PyLv.UseEarn = cEnum.LvUseEarn.Accum
								Else
									lo_PyLv = New clsPyLv(li_IdPyLvNew, cEnum.LvUseEarn.Earn)		' was LvB
									lo_PyLv.UseEarn = cEnum.LvUseEarn.Earn
								End If
								'*******************************************************************************************************
								lo_PyLv.IdCoLv = li_PyLvCoNewId
								'*******************************************************************************************************
								If "12:00:00 AM" = CType(lo_DataRow("StartDate"), String).Trim Then
									lo_PyLv.BeginDate = #1/1/1753#
								Else
									lo_PyLv.BeginDate = CDate(lo_DataRow("StartDate"))
								End If
								If CDate("12:00:00 AM") = CType(lo_DataRow("EndDate"), String).Trim Then
									lo_PyLv.EndDate = #1/1/1753#
								Else
									lo_PyLv.EndDate = CDate(lo_DataRow("EndDate"))
								End If
								' Old amounts may be negative; the absolute value is stored and
								' copied into Rate. Example: -8.5 gives Amount 8.5 and Rate 8.5.
								lo_PyLv.Amount = Math.Abs(CDec(lo_DataRow("Amount")))
								lo_PyLv.Rate = lo_PyLv.Amount
								' The old Py id. Save_Payroll matches IdPyOld against it and
								' replaces IdPy with the new id when that Py is saved; this pass
								' also keeps zero amounts.
								lo_PyLv.IdPy = lo_PyStrAr.po_Py.Id
								'*******************************************************************************************************
								.po_PyLv = lo_PyLv
								.IdPyOld = lo_PyLv.IdPy
								.IdEmNew = lo_PyStrAr.IdEmRcNew
								'*******************************************************************************************************
								mo_PyLvAL.Add(lo_LvStructure)
							End With
							' Only the first matching Py receives the row, even when several
							' authorized Py share the employee and pay date.
							Exit For
						End If
					Next
					'-------------------------------------------------------------------------------------------

				End If
			Next
		Next
		'*******************************************************************************************************************
		'*****************************This save the manually enter Py, updates IdPsng based on PayDate*********************
		'*****************************Lv always based on PayDate and IdEm no matter any P/T/B/H change*********************
		'*******************************************************************************************************************

		'*********************************************************************************************************************
		'******************************************FILL IN WHICH Lv BUT NO Py*************************************************
		'*********************************************************************************************************************
		lb_NoPaRecord = False
		' This is the second pass over the same rows. It picks up leave that has no authorized
		' paycheck on its pay date. Leave of paychecks dropped in FillPyItems for lack of a mapped
		' employee is dropped here too.
		For Each lo_DataRow In lo_DtTableLvOld.Rows       'no payroll record and add to EmLv table
			For Each lo_PyStrAr In mo_PyPaAL
				If lo_PyStrAr.po_Py.IdEm = CInt(lo_DataRow("IdEm")) And lo_PyStrAr.po_Py.Status = cEnum.Status.vb_N06_Authorize And CDate(lo_DataRow("PayDate")) = lo_PyStrAr.CurPayDate Then
					' Set when a matching Py exists; the row was attached in the first pass and is
					' skipped below.
					lb_NoPaRecord = True
					Exit For
				End If
			Next  'do nothing if found any record.

			'-------------------------------------------------------------------------------------------
			If lb_NoPaRecord = False Then


				'*******************************************************************************************************
				'********************Find IdCoLv new and old IdPyPsng
				'*******************************************************************************************************
				li_PyLvCoNewId = 0
				li_IdPyLvNew = 0
				For Each lo_SelectNewCoIdLv In lo_PyLvCoIdOldAL
					If lo_SelectNewCoIdLv.OldCoId = CInt(lo_DataRow("LvType")) Then
						li_PyLvCoNewId = lo_SelectNewCoIdLv.NewCoId
					End If
				Next


				'*******************************************************************************************************					
				'**************************************************here we check the old lv against New EmLv
				'*******************************************************************************************************
				li_IdEmOldNew = 0
				' An old employee missing from the map leaves the new id at 0, and his leave is then
				' dropped, as FillPyItems drops his paychecks.
				For Each lo_IdEmOldConvtAL In go_IdEmOldConvtAL
					If CInt(lo_DataRow("IdEm")) = lo_IdEmOldConvtAL.IdOld Then
						li_IdEmOldNew = lo_IdEmOldConvtAL.IdNew
					End If
				Next
				If li_IdEmOldNew = 0 Then Continue For

				lo_DbCmd = New OleDb.OleDbCommand
				lo_DbCmd.Connection = go_Company.Connection
				lo_DbCmd.CommandText = "SELECT Id FROM aEmLv WHERE  IdCoLv = " & CStr(li_PyLvCoNewId) & " AND IdEm = " & CStr(li_IdEmOldNew) & " AND Status = " & CStr(cEnum.Status.vb_N06_Authorize)
				' Same find-or-create of the authorized aEmLv account as in the first pass.
				li_IdPyLvNew = CInt(lo_DbCmd.ExecuteScalar)

				If li_IdPyLvNew = 0 Then
					'old lv not found, add to aEmLv
					lo_EmLv = New clsEmLv(li_IdEmOldNew, li_PyLvCoNewId)
					lo_EmLv.Save()
					li_IdPyLvNew = lo_EmLv.Id
				End If
				'*******************************************************************************************************
				'********************Find IdCoLv new and old IdPyPsng
				'*******************************************************************************************************
				lo_LvStructure = New LvStructure
				With lo_LvStructure
					If CInt(lo_DataRow("UseEarn")) = 1 Then
						lo_PyLv = New clsPyLv(li_IdPyLvNew, cEnum.LvUseEarn.Accum)		' was LvA
						lo_PyLv.UseEarn = cEnum.LvUseEarn.Accum
					Else
						lo_PyLv = New clsPyLv(li_IdPyLvNew, cEnum.LvUseEarn.Earn)		' was LvB
						lo_PyLv.UseEarn = cEnum.LvUseEarn.Earn
					End If
					lo_PyLv.IdCoLv = li_PyLvCoNewId
					' IdPy 0 marks the entry for SaveZeroPyRecLv, which creates a Py for it.
					lo_PyLv.IdPy = 0
					If "12:00:00 AM" = CType(lo_DataRow("StartDate"), String).Trim Then
						lo_PyLv.BeginDate = #1/1/1753#
					Else
						lo_PyLv.BeginDate = CDate(lo_DataRow("StartDate"))
					End If
					If CDate("12:00:00 AM") = CType(lo_DataRow("EndDate"), String).Trim Then
						lo_PyLv.EndDate = #1/1/1753#
					Else
						lo_PyLv.EndDate = CDate(lo_DataRow("EndDate"))
					End If
					lo_PyLv.Amount = Math.Abs(CDec(lo_DataRow("Amount")))
					lo_PyLv.Rate = lo_PyLv.Amount
					.po_PyLv = lo_PyLv
					.IdPyOld = 0
					' PayDate and the old employee id let SaveZeroPyRecLv group the entries into
					' one new Py per date and employee.
					.PayDate = CDate(lo_DataRow("PayDate"))
					.IdEmOld = CInt(lo_DataRow("IdEm"))
					.IdEmNew = li_IdEmOldNew
					'*******************************************************************************************************
					'exclude 0 amount
					If lo_PyLv.Amount <> 0 Then
						mo_PyLvAL.Add(lo_LvStructure)
					End If
				End With
			End If
			' Reset for the next row, since it is only ever set to True inside the inner loop.
			lb_NoPaRecord = False
		Next

	End Sub

	''' <summary>
	''' Reads old timesheets and certified projects from the separate timesheet database, and copies
	''' timesheet settings from the old company file into company settings. Nothing happens unless
	''' mb_HasTimesheets is True. Ids are translated through go_IdEmOldConvtAL and the income,
	''' department and job maps built by FillPyItems. An exception is shown in a message box and
	''' skips everything after the failing step, settings included.
	''' </summary>
	Public Sub ConvertOldTimeSheets()
		Dim lo_TmOleDbCnn As OleDb.OleDbConnection

		Dim lo_SelectNewCoIdIncTm As SelectNewCoId
		Dim lo_CertifiedProject As clsCertifiedProject


		Dim lo_SelectNewCoId1DpTSA As SelectNewCoId
		Dim lo_SelectNewCoId1J1TSA As SelectNewCoId
		Dim lo_SelectNewCoId1J2TSA As SelectNewCoId
		Dim lo_SelectNewCoId1J3TSA As SelectNewCoId

		Dim lo_PsngDBAdptr As OleDb.OleDbDataAdapter
		Dim lo_PsngDBCmdBldr As OleDb.OleDbCommandBuilder
		Dim lo_IdEmOldConvtAL As clsConMdYr_OldEmRcIdToNewId
		Dim lo_TmStr As TmStructure
		Dim lo_DataRow As DataRow
		Dim lo_DataRowTmPrjAl As DataRow
		Dim lo_DataTableTm As New DataTable
		Dim lo_DataTableTmPrjAl As DataTable

		Dim ls_Value As String
		Dim li_IdEmRcNew As Integer
		Dim li_IdIncNew As Integer
		Dim li_IdDp As Integer
		Dim li_IdJ1 As Integer
		Dim li_IdJ2 As Integer
		Dim li_IdJ3 As Integer
		Dim lo_Tmmode As TGeneral.ppTmMode
		Dim lo_TmModeNew As TGeneral.ppTmMode

		'********************************************************************************************************************
		'********************************************TIMESHEET INITIALIZATION************************************************
		'********************************************************************************************************************

		'********************************************************************************************************************
		'**********************************************FILL ARRAY...PROJECT**************************************************
		'**********************************************must do first.....echo Old PrjId*************************************
		'********************************************************************************************************************

		li_IdIncNew = 0
		li_IdDp = 0
		li_IdJ1 = 0
		li_IdJ2 = 0
		li_IdJ3 = 0

		If mb_HasTimesheets Then      'if Timesheet data being Uncheck, this section will not run
			Try
				' A separate connection, opened and closed in this method; the main old connection
				' is not used here.
				lo_TmOleDbCnn = New OleDb.OleDbConnection(ms_OldTmCnnString)
				lo_TmOleDbCnn.Open()

				'**********************************************************************************************************
				'****************************************TM TABLE**********************************************************
				'****************************************TRANSFER TM/T TO TM***********************************************
				'**********************************************************************************************************
				lo_PsngDBAdptr = New OleDb.OleDbDataAdapter
				lo_PsngDBAdptr.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM Tm", lo_TmOleDbCnn)
				lo_PsngDBCmdBldr = New OleDb.OleDbCommandBuilder(lo_PsngDBAdptr)
				lo_DataTableTm = New DataTable
				lo_PsngDBAdptr.Fill(lo_DataTableTm)

				For Each lo_DataRow In lo_DataTableTm.Rows
					' A timesheet whose employee has no mapping keeps employee id 0 and is still
					' converted, unlike Py rows.
					li_IdEmRcNew = 0
					For Each lo_IdEmOldConvtAL In go_IdEmOldConvtAL
						If CInt(lo_DataRow("IdEm")) = lo_IdEmOldConvtAL.IdOld Then
							li_IdEmRcNew = lo_IdEmOldConvtAL.IdNew
						End If
					Next

					li_IdIncNew = 0
					For Each lo_SelectNewCoIdIncTm In mo_SIdIncAL
						If lo_SelectNewCoIdIncTm.OldCoId = CInt(lo_DataRow("IdCoInc")) Then
							li_IdIncNew = lo_SelectNewCoIdIncTm.NewCoId
						End If
					Next

					' The mode is translated per row and passed to the constructor with the new
					' employee id.
					lo_TmModeNew = GetTmMode(CInt(lo_DataRow("Mode")))

					' lo_TmStr is reused for every row, but Add stores a boxed copy and po_Tm is a
					' new object each time, so entries never share a timesheet.
					lo_TmStr.po_Tm = New clsTmMdyr(li_IdEmRcNew, lo_TmModeNew)
					' The old Id and IdPy are kept here; Save_Payroll or Save_Extras set Id to 0
					' before saving.
					lo_TmStr.po_Tm.Id = CInt(lo_DataRow("Id"))
					lo_TmStr.po_Tm.IdPy = CInt(lo_DataRow("IdPy"))

					' Copied to IdPyOld because Save_Payroll overwrites po_Tm.IdPy with the new Py
					' id.
					lo_TmStr.IdPyOld = CInt(lo_DataRow("IdPy"))

					lo_TmStr.po_Tm.IdCoInc = li_IdIncNew
					' IncCode is cast straight to TGeneral.ppTmIncType without a translation
					' table.
					lo_TmStr.po_Tm.IncType = CType(CInt(lo_DataRow("IncCode")), TGeneral.ppTmIncType)
					lo_TmStr.po_Tm.Status = GetTmStatus(CInt(lo_DataRow("Status")))
					lo_TmStr.po_Tm.PunchIn = CDate(lo_DataRow("PunchIn"))
					lo_TmStr.po_Tm.PunchOut = CDate(lo_DataRow("PunchOut"))
					lo_TmStr.po_Tm.Hours = CDec(lo_DataRow("Hours"))
					lo_TmStr.po_Tm.Rate = CDec(lo_DataRow("Rate"))

					li_IdDp = 0
					For Each lo_SelectNewCoId1DpTSA In mo_SIdDpAL
						If lo_SelectNewCoId1DpTSA.OldCoId = CInt(lo_DataRow("IdDp")) Then
							li_IdDp = lo_SelectNewCoId1DpTSA.NewCoId
						End If
					Next
					lo_TmStr.po_Tm.IdDp = li_IdDp

					li_IdJ1 = 0
					For Each lo_SelectNewCoId1J1TSA In mo_SIdJ1AL
						If lo_SelectNewCoId1J1TSA.OldCoId = CInt(lo_DataRow("IdJ1")) Then
							li_IdJ1 = lo_SelectNewCoId1J1TSA.NewCoId
						End If
					Next
					lo_TmStr.po_Tm.IdJ1 = li_IdJ1

					li_IdJ2 = 0
					For Each lo_SelectNewCoId1J2TSA In mo_SIdJ2AL
						If lo_SelectNewCoId1J2TSA.OldCoId = CInt(lo_DataRow("IdJ2")) Then
							li_IdJ2 = lo_SelectNewCoId1J2TSA.NewCoId
						End If
					Next
					lo_TmStr.po_Tm.IdJ2 = li_IdJ2

					li_IdJ3 = 0
					For Each lo_SelectNewCoId1J3TSA In mo_SIdJ3AL
						If lo_SelectNewCoId1J3TSA.OldCoId = CInt(lo_DataRow("IdJ3")) Then
							li_IdJ3 = lo_SelectNewCoId1J3TSA.NewCoId
						End If
					Next
					lo_TmStr.po_Tm.IdJ3 = li_IdJ3
					mo_TmAL.Add(lo_TmStr)
				Next

				'**********************************************************************************************************
				'****************************************TM/T MST PROJECT**************************************************
				'****************************************TRANSFER TM/T MST PROJECT TO TM MST PROJECT***********************
				'**********************************************************************************************************
				lo_PsngDBAdptr = New OleDb.OleDbDataAdapter
				lo_PsngDBAdptr.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM Project", lo_TmOleDbCnn)
				lo_PsngDBCmdBldr = New OleDb.OleDbCommandBuilder(lo_PsngDBAdptr)
				lo_DataTableTmPrjAl = New DataTable
				lo_PsngDBAdptr.Fill(lo_DataTableTmPrjAl)

				For Each lo_DataRowTmPrjAl In lo_DataTableTmPrjAl.Rows

					lo_CertifiedProject = New clsCertifiedProject

					lo_CertifiedProject.Id = CInt(lo_DataRowTmPrjAl("Id"))
					' The old Order column becomes ListPosition.
					lo_CertifiedProject.ListPosition = CInt(lo_DataRowTmPrjAl("Order"))
					lo_CertifiedProject.Contractor = GetTmContractor(CInt(lo_DataRowTmPrjAl("ConSub")))
					lo_CertifiedProject.Title = CStr(lo_DataRowTmPrjAl("Title"))
					lo_CertifiedProject.Location = CStr(lo_DataRowTmPrjAl("Location"))
					lo_CertifiedProject.Contract = CStr(lo_DataRowTmPrjAl("Contract"))
					lo_CertifiedProject.Records = GetTmRecord(CInt(lo_DataRowTmPrjAl("Records")))
					lo_CertifiedProject.WorkClass = GetTmWorkClass(CInt(lo_DataRowTmPrjAl("Work")))

					lo_CertifiedProject.IncludeRace = CBool(lo_DataRowTmPrjAl("Race"))
					lo_CertifiedProject.IncludeSex = CBool(lo_DataRowTmPrjAl("Sex"))
					' IdDpJb is translated through the map that matches the Records setting:
					' JobCategory uses the J3 map, JobClass J2, JobCode J1 and Department the Dp
					' map. For All no case applies, and IdDpJb keeps its default.
					Select Case lo_CertifiedProject.Records
						Case clsCertifiedProject.ppRecords.JobCategory
							li_IdJ3 = 0
							For Each lo_SelectNewCoId1J3TSA In mo_SIdJ3AL
								If lo_SelectNewCoId1J3TSA.OldCoId = CInt(lo_DataRowTmPrjAl("IdDpJb")) Then
									li_IdJ3 = lo_SelectNewCoId1J3TSA.NewCoId
								End If
							Next
							lo_CertifiedProject.IdDpJb = li_IdJ3

						Case clsCertifiedProject.ppRecords.JobClass
							li_IdJ2 = 0
							For Each lo_SelectNewCoId1J2TSA In mo_SIdJ2AL
								If lo_SelectNewCoId1J2TSA.OldCoId = CInt(lo_DataRowTmPrjAl("IdDpJb")) Then
									li_IdJ2 = lo_SelectNewCoId1J2TSA.NewCoId
								End If
							Next
							lo_CertifiedProject.IdDpJb = li_IdJ2

						Case clsCertifiedProject.ppRecords.JobCode
							li_IdJ1 = 0
							For Each lo_SelectNewCoId1J1TSA In mo_SIdJ1AL
								If lo_SelectNewCoId1J1TSA.OldCoId = CInt(lo_DataRowTmPrjAl("IdDpJb")) Then
									li_IdJ1 = lo_SelectNewCoId1J1TSA.NewCoId
								End If
							Next
							lo_CertifiedProject.IdDpJb = li_IdJ1

						Case clsCertifiedProject.ppRecords.Department
							li_IdDp = 0
							For Each lo_SelectNewCoId1DpTSA In mo_SIdDpAL
								If lo_SelectNewCoId1DpTSA.OldCoId = CInt(lo_DataRowTmPrjAl("IdDpJb")) Then
									li_IdDp = lo_SelectNewCoId1DpTSA.NewCoId
								End If
							Next
							lo_CertifiedProject.IdDpJb = li_IdDp
					End Select
					mo_TmPrjAL.Add(lo_CertifiedProject)
				Next

				'*********************************************************************************************************
				'****************************SETTING DEFAULT CONSTANTS****************************************************
				'*********************************************************************************************************

				'**********************************************************************************************************************
				ls_Value = fs_file_coRead("TimeSheet", "Cert Warnings", "", ms_OLD_CFileName)
				' An empty value means the old file has no such setting, and nothing is saved. A
				' non-empty value that CBool cannot read throws, and the outer Catch then skips
				' the remaining settings.
				If Not (ls_Value.Trim = "") Then
					' The value is normalized to "False" or "True" and saved under the new key
					' name.
					If CBool(ls_Value) = False Then
						ls_Value = "False"
					Else
						ls_Value = "True"
					End If
					go_Company.SaveSetting("Timesheet", "Week Limit Warning", ls_Value)
				End If

				' A_Mode is the fallback when the old file has no Mode. Current Mode is saved only
				' when a value is present, but the fallback still selects the first group below.
				lo_Tmmode = TGeneral.ppTmMode.A_Mode              'Set to default A_mode
				ls_Value = fs_file_coRead("TimeSheet", "Mode", "", ms_OLD_CFileName)
				If Not (ls_Value.Trim = "") Then
					lo_Tmmode = GetTmMode(CInt(ls_Value))
					go_Company.SaveSetting("Timesheet", "Current Mode", CType(lo_Tmmode, String))
				End If

				Select Case lo_Tmmode
					' Modes in this group copy the cut hours, days shown, regular and overtime
					' income ids, and the clock type.
					Case TGeneral.ppTmMode.A_Mode, TGeneral.ppTmMode.B_Mode, TGeneral.ppTmMode.C_Mode, TGeneral.ppTmMode.E_Mode, TGeneral.ppTmMode.F_Mode
						ls_Value = fs_file_coRead("TimeSheet", "Type 1 Hour Cut", "", ms_OLD_CFileName)
						If Not (ls_Value.Trim = "") Then
							' A cut value also switches the overtime option to CutPayroll.
							go_Company.SaveSetting("Timesheet", "Type-1 Overtime Option", CType(cEnum.OTPayroll.CutPayroll, String))
							go_Company.SaveSetting("Timesheet", "Type-1 OTPayroll CutPayroll", ls_Value)
						End If

						ls_Value = fs_file_coRead("TimeSheet", "Number of Rows", "", ms_OLD_CFileName)
						If Not (ls_Value.Trim = "") Then
							go_Company.SaveSetting("Timesheet", "Type-1 Days Displayed", ls_Value)
						End If

						ls_Value = fs_file_coRead("TimeSheet", "Type 1 Regular Income", "", ms_OLD_CFileName)
						If Not (ls_Value.Trim = "") Then
							li_IdIncNew = 0
							For Each lo_SelectNewCoIdIncTm In mo_SIdIncAL
								' The old income id is translated through mo_SIdIncAL; an unmapped
								' id is saved as "0".
								If lo_SelectNewCoIdIncTm.OldCoId = CInt(ls_Value) Then
									li_IdIncNew = lo_SelectNewCoIdIncTm.NewCoId
								End If
							Next
							go_Company.SaveSetting("Timesheet", "Type-1 OTPayroll Regular", CType(li_IdIncNew, String))
						End If

						ls_Value = fs_file_coRead("TimeSheet", "Type 1 Overtime Income", "", ms_OLD_CFileName)
						If Not (ls_Value.Trim = "") Then
							li_IdIncNew = 0
							For Each lo_SelectNewCoIdIncTm In mo_SIdIncAL
								If lo_SelectNewCoIdIncTm.OldCoId = CInt(ls_Value) Then
									li_IdIncNew = lo_SelectNewCoIdIncTm.NewCoId
								End If
							Next
							go_Company.SaveSetting("Timesheet", "Type-1 OTPayroll Overtime", CType(li_IdIncNew, String))
						End If

						ls_Value = fs_file_coRead("TimeSheet", "Clock Type", "", ms_OLD_CFileName)
						If Not (ls_Value.Trim = "") Then
							' Old clock types move up by one: 3 becomes 4, 2 becomes 3, 1 becomes
							' 2, and any other number becomes 1, so "0" is saved as "1". A
							' non-numeric value makes CInt throw.
							Select Case CInt(ls_Value)
								Case 3
									ls_Value = CStr(4)
								Case 2
									ls_Value = CStr(3)
								Case 1
									ls_Value = CStr(2)
								Case Else
									ls_Value = CStr(1)
							End Select
							go_Company.SaveSetting("Timesheet", "Type-1 Clock Option", ls_Value)
						End If

					' The hourly modes D and G copy only the number of rows.
					Case TGeneral.ppTmMode.DHourly_Mode, TGeneral.ppTmMode.GHourly_Mode
						ls_Value = fs_file_coRead("TimeSheet", "Number of Rows", "", ms_OLD_CFileName)
						If Not (ls_Value.Trim = "") Then
							go_Company.SaveSetting("Timesheet", "Type-2 Days Displayed", ls_Value)
						End If

					' Mode H copies the period dates with their locks set to "False", and turns
					' the auto overtime flag into Manual or CutPayroll. The overtime start is
					' saved as the cut value without changing the option.
					Case TGeneral.ppTmMode.H_Mode
						ls_Value = fs_file_coRead("TimeSheet", "Type 3 Period Start", "", ms_OLD_CFileName)
						If Not (ls_Value.Trim = "") Then
							go_Company.SaveSetting("Timesheet", "Mode H Beginning Date", ls_Value)
							go_Company.SaveSetting("Timesheet", "Mode H Beginning Lock", "False")
						End If

						ls_Value = fs_file_coRead("TimeSheet", "Type 3 Period End", "", ms_OLD_CFileName)
						If Not (ls_Value.Trim = "") Then
							go_Company.SaveSetting("Timesheet", "Mode H Ending Date", ls_Value)
							go_Company.SaveSetting("Timesheet", "Mode H Ending Lock", "False")
						End If

						ls_Value = fs_file_coRead("TimeSheet", "Type 3 Auto Overtime", "", ms_OLD_CFileName)
						If Not (ls_Value.Trim = "") Then
							If CBool(ls_Value) = False Then
								go_Company.SaveSetting("Timesheet", "Type-3 Overtime Option", CType(cEnum.OTPayroll.Manual, String))
							Else
								go_Company.SaveSetting("Timesheet", "Type-3 Overtime Option", CType(cEnum.OTPayroll.CutPayroll, String))
							End If
						End If

						ls_Value = fs_file_coRead("TimeSheet", "Type 3 Overtime Start", "", ms_OLD_CFileName)
						If Not (ls_Value.Trim = "") Then
							go_Company.SaveSetting("Timesheet", "Type-3 OTPayroll CutPayroll", ls_Value)
						End If

					Case TGeneral.ppTmMode.I_Mode
						ls_Value = fs_file_coRead("TimeSheet", "Type 3 Period Start", "", ms_OLD_CFileName)
						If Not (ls_Value.Trim = "") Then
							go_Company.SaveSetting("Timesheet", "Mode I Beginning Date", ls_Value)
							go_Company.SaveSetting("Timesheet", "Mode I Beginning Lock", "False")
						End If

						ls_Value = fs_file_coRead("TimeSheet", "Type 3 Period End", "", ms_OLD_CFileName)
						If Not (ls_Value.Trim = "") Then
							go_Company.SaveSetting("Timesheet", "Mode I Ending Date", ls_Value)
							go_Company.SaveSetting("Timesheet", "Mode I Ending Lock", "False")
						End If

						ls_Value = fs_file_coRead("TimeSheet", "Type 3 Auto Overtime", "", ms_OLD_CFileName)
						If Not (ls_Value.Trim = "") Then
							If CBool(ls_Value) = False Then
								go_Company.SaveSetting("Timesheet", "Type-3 Overtime Option", CType(cEnum.OTPayroll.Manual, String))
							Else
								go_Company.SaveSetting("Timesheet", "Type-3 Overtime Option", CType(cEnum.OTPayroll.CutPayroll, String))
							End If
						End If

						ls_Value = fs_file_coRead("TimeSheet", "Type 3 Overtime Start", "", ms_OLD_CFileName)
						If Not (ls_Value.Trim = "") Then
							go_Company.SaveSetting("Timesheet", "Type-3 Overtime Option", CType(cEnum.OTPayroll.CutPayroll, String))
							go_Company.SaveSetting("Timesheet", "Type-3 OTPayroll CutPayroll", ls_Value)
						End If

						ls_Value = fs_file_coRead("TimeSheet", "Clock Type", "", ms_OLD_CFileName)
						If Not (ls_Value.Trim = "") Then
							Select Case CInt(ls_Value)
								Case 3
									ls_Value = CStr(4)
								Case 2
									ls_Value = CStr(3)
								Case 1
									ls_Value = CStr(2)
								Case Else
									ls_Value = CStr(1)
							End Select
							go_Company.SaveSetting("Timesheet", "Type-3 Clock Option", ls_Value)
						End If

					' Every other mode, including the J hourly mode, copies only the period dates,
					' under Mode J keys.
					Case Else
						ls_Value = fs_file_coRead("TimeSheet", "Type 3 Period Start", "", ms_OLD_CFileName)
						If Not (ls_Value.Trim = "") Then
							go_Company.SaveSetting("Timesheet", "Mode J Beginning Date", ls_Value)
							go_Company.SaveSetting("Timesheet", "Mode J Beginning Lock", "False")
						End If

						ls_Value = fs_file_coRead("TimeSheet", "Type 3 Period End", "", ms_OLD_CFileName)
						If Not (ls_Value.Trim = "") Then
							go_Company.SaveSetting("Timesheet", "Mode J Ending Date", ls_Value)
							go_Company.SaveSetting("Timesheet", "Mode J Ending Lock", "False")
						End If

				End Select

			Catch exfatal As Exception
				MessageBox.Show(exfatal.ToString)

			Finally
				If lo_TmOleDbCnn.State <> ConnectionState.Closed Then
					lo_TmOleDbCnn.Close()
				End If
			End Try
		End If
	End Sub

	'******************************************************
	'save default py, the "Marker does not allow blank"
	'******************************************************
	Private Sub SaveZeroPyRecLv()
		' Gives leave without a Py its own Py. It pairs every distinct old pay date with every
		' distinct old employee from the Lv table and looks for an mo_PyLvAL entry with that date
		' and employee and IdPy 0. For each pair found, it saves a new authorized Py with zero
		' amounts for the mapped employee, then points every such entry at that Py and saves it.
		Dim lo_OleAdptr As OleDb.OleDbDataAdapter
		Dim lo_OleCmmdBldr As OleDb.OleDbCommandBuilder
		Dim lo_DataTable As New DataTable
		Dim lo_DataRow As DataRow
		Dim lo_DbCmd As OleDb.OleDbCommand
		Dim lo_DbReader As OleDb.OleDbDataReader

		Dim lo_LvPyPsngStructure As LvStructure
		Dim lo_Py As clsPy

		Dim ldt_PayDate As Date 'distinct PayDates
		Dim li_IdEm As Integer
		Dim lb_SkipAdd As Boolean  'to skip add but update only
		Dim lo_DtTablePy As New DataTable 'Py
		Dim lo_LvPyDateAL As ArrayList       'distinct PayDates
		Dim lo_LvPyIdEmAL As ArrayList       'distinct IdEm

		lo_LvPyIdEmAL = New ArrayList
		lo_LvPyDateAL = New ArrayList

		lo_OleAdptr = New OleDb.OleDbDataAdapter
		' Distinct pay dates and old employee ids of the old Lv table; each pair is checked below,
		' so the work grows with their product.
		lo_OleAdptr.SelectCommand = New OleDb.OleDbCommand("SELECT DISTINCT(PayDate) FROM Lv ORDER BY PayDate", mo_OldDBCNN)
		lo_OleCmmdBldr = New OleDb.OleDbCommandBuilder(lo_OleAdptr)
		lo_DataTable = New DataTable
		lo_OleAdptr.Fill(lo_DataTable)
		For Each lo_DataRow In lo_DataTable.Rows
			ldt_PayDate = CDate(lo_DataRow("PayDate"))
			lo_LvPyDateAL.Add(ldt_PayDate)
		Next

		lo_OleAdptr = New OleDb.OleDbDataAdapter
		lo_OleAdptr.SelectCommand = New OleDb.OleDbCommand("SELECT DISTINCT(IdEm) FROM Lv", mo_OldDBCNN)
		lo_OleCmmdBldr = New OleDb.OleDbCommandBuilder(lo_OleAdptr)
		lo_DataTable = New DataTable
		lo_OleAdptr.Fill(lo_DataTable)
		For Each lo_DataRow In lo_DataTable.Rows
			li_IdEm = CInt(lo_DataRow("IdEm"))
			lo_LvPyIdEmAL.Add(li_IdEm)
		Next

		'*********************************************************************************************
		'*********************************************************************************************
		For Each ldt_PayDate In lo_LvPyDateAL
			For Each li_IdEm In lo_LvPyIdEmAL
				lb_SkipAdd = False
				For Each lo_LvPyPsngStructure In mo_PyLvAL
					' Matches the entries from the second pass of ConvertOldLv: same date, same
					' old employee, not yet attached.
					If ldt_PayDate = lo_LvPyPsngStructure.PayDate And li_IdEm = lo_LvPyPsngStructure.IdEmOld And lo_LvPyPsngStructure.po_PyLv.IdPy = 0 Then
						lb_SkipAdd = True
						Exit For
					End If
				Next

				'add record, lo_LvPyPsngStructure still holding infor to be able add record
				If lb_SkipAdd = True Then
					lo_Py = New clsPy
					lo_Py.Id = 0
					lo_Py.IdEm = lo_LvPyPsngStructure.IdEmNew
					lo_Py.PayDate = lo_LvPyPsngStructure.PayDate
					lo_Py.PayByJob = False
					lo_Py.PayByTime = False
					' Saved as vb_N06_Authorize with zero gross, net and DD amounts, zero weeks
					' and check number -1.
					lo_Py.Status = cEnum.Status.vb_N06_Authorize
					' The begin and end dates come from the first matching leave entry only.
					lo_Py.BeginDate = lo_LvPyPsngStructure.po_PyLv.BeginDate
					lo_Py.EndDate = lo_LvPyPsngStructure.po_PyLv.EndDate
					lo_Py.GrossPay = 0
					lo_Py.NetPay = 0
					lo_Py.CheckNumber = -1
					lo_Py.DDAmount = 0
					lo_Py.Weeks = 0

					'-----------------------------------------------------------------
					lo_DbCmd = New OleDb.OleDbCommand
					lo_DbCmd.Connection = go_Company.Connection
					' Department, check account and frequency are copied from the employee's aEm
					' row in the new database; the reader expects that row to exist.
					lo_DbCmd.CommandText = "SELECT IdDp, IdCkAct, PayByJob, Frequency FROM aEm WHERE Id = " & CStr(lo_LvPyPsngStructure.IdEmNew)
					lo_DbReader = lo_DbCmd.ExecuteReader
					lo_DbReader.Read()
					lo_Py.IdDp = CInt(lo_DbReader("IdDp"))
					lo_Py.IdCkAct = CInt(lo_DbReader("IdCkAct"))
					lo_Py.Frequency = CType(CInt(lo_DbReader("Frequency")), cEnum.Frequency)
					lo_DbReader.Close()
					'-----------------------------------------------------------------

					lo_Py.Save()
					' Counted for NewPyAdded.
					mi_NewPyAddLv += 1

					' When a user is set but lacks a logon name or name, the new row's IdUser is
					' set to 1, as Save_Payroll does.
					If go_User.Id <> 0 Then
						If IsNothing(go_User.LogonName) Or IsNothing(go_User.Name) Then
							lo_DbCmd = New OleDb.OleDbCommand
							lo_DbCmd.Connection = go_Company.Connection
							lo_DbCmd.CommandText = "UPDATE aPy SET IdUser = 1 WHERE Id = " & CStr(lo_Py.Id)
							lo_DbCmd.ExecuteNonQuery()
						End If
					End If

					'Search all LvPsng with the same IdEm 
					For Each lo_LvPyPsngStructure In mo_PyLvAL
						' Same test as above; every matching entry, not just the first, gets the
						' new Py id and is saved.
						If ldt_PayDate = lo_LvPyPsngStructure.PayDate And li_IdEm = lo_LvPyPsngStructure.IdEmOld And lo_LvPyPsngStructure.po_PyLv.IdPy = 0 Then
							lo_LvPyPsngStructure.po_PyLv.IdPy = lo_Py.Id
							lo_LvPyPsngStructure.po_PyLv.Save()
						End If
					Next

				End If
			Next
		Next

	End Sub


	'/ The old Ps may be entered with 0.00 amount. In the old version it
	'/ has no problem.

	Private Sub CheckZeroAmtLv()
		' Gives each Py that has rows in aPyLv a row for all six combinations of the three leave
		' types and the two UseEarn values. For each distinct IdPy it notes which combinations
		' mo_PyLvAL already holds. It then saves a zero-amount clsPyLv for each missing
		' combination, on each aEmLv account of the employee whose IdCoLv is one of the three
		' mapped types. Example: if a Py has only an Earn row for type 1 and the employee has one
		' account per type, five zero rows are saved.
		Dim lo_OleAdptr As OleDb.OleDbDataAdapter
		Dim lo_OleCmmdBldr As OleDb.OleDbCommandBuilder
		Dim lo_DataTable As DataTable
		Dim lo_DataRow As DataRow
		Dim ls_Sql As String

		Dim lo_PyLv As clsPyLv
		Dim lo_LvStru As LvStructure
		Dim li_IdPy As Integer
		Dim li_IdEm As Integer

		Dim lo_DtTable As New DataTable
		Dim lo_DtTableLvPs As New DataTable
		Dim lo_LvPyPsngIdAL As New ArrayList

		Dim lb_CoLvAAuthorize As Boolean
		Dim lb_CoLvACalc As Boolean
		Dim lb_CoLvAPost As Boolean
		Dim lb_CoLvBAuthorize As Boolean
		Dim lb_CoLvBCalc As Boolean
		Dim lb_CoLvBPost As Boolean

		lb_CoLvAAuthorize = False
		lb_CoLvACalc = False
		lb_CoLvAPost = False

		lb_CoLvBAuthorize = False
		lb_CoLvBCalc = False
		lb_CoLvBPost = False

		'********************************************************************************************************
		'***************************************GET DISTINCT PyId************************************************
		'********************************************************************************************************
		lo_OleAdptr = New OleDb.OleDbDataAdapter
		' These ids come from aPyLv in the new database, so they are new Py ids.
		lo_OleAdptr.SelectCommand = New OleDb.OleDbCommand("SELECT DISTINCT(IdPy) FROM aPyLv", go_Company.Connection)
		lo_OleCmmdBldr = New OleDb.OleDbCommandBuilder(lo_OleAdptr)
		lo_DataTable = New DataTable
		lo_OleAdptr.Fill(lo_DataTable)
		For Each lo_DataRow In lo_DataTable.Rows
			li_IdPy = CInt(lo_DataRow("IdPy"))
			lo_LvPyPsngIdAL.Add(li_IdPy)
		Next

		For Each li_IdPy In lo_LvPyPsngIdAL
			lb_CoLvAAuthorize = False
			lb_CoLvACalc = False
			lb_CoLvAPost = False
			lb_CoLvBAuthorize = False
			lb_CoLvBCalc = False
			lb_CoLvBPost = False

			For Each lo_LvStru In mo_PyLvAL
				' Compares against po_PyLv.IdPy, so it finds only entries whose IdPy was set to
				' the new Py id before this runs; Save_Payroll and SaveZeroPyRecLv set it.
				If li_IdPy = lo_LvStru.po_PyLv.IdPy Then
					' The lb_CoLvA flags record Earn rows and the lb_CoLvB flags record Accum
					' rows; Calc, Authorize and Post correspond to indexes 1, 2 and 3 of
					' mi_IdCoLvNew.
					If lo_LvStru.po_PyLv.UseEarn = cEnum.LvUseEarn.Earn Then
						If lo_LvStru.po_PyLv.IdCoLv = mi_IdCoLvNew(1) Then
							lb_CoLvACalc = True
						End If
						If lo_LvStru.po_PyLv.IdCoLv = mi_IdCoLvNew(2) Then
							lb_CoLvAAuthorize = True
						End If
						If lo_LvStru.po_PyLv.IdCoLv = mi_IdCoLvNew(3) Then
							lb_CoLvAPost = True
						End If
					End If

					If lo_LvStru.po_PyLv.UseEarn = cEnum.LvUseEarn.Accum Then
						If lo_LvStru.po_PyLv.IdCoLv = mi_IdCoLvNew(1) Then
							lb_CoLvBCalc = True
						End If
						If lo_LvStru.po_PyLv.IdCoLv = mi_IdCoLvNew(2) Then
							lb_CoLvBAuthorize = True
						End If
						If lo_LvStru.po_PyLv.IdCoLv = mi_IdCoLvNew(3) Then
							lb_CoLvBPost = True
						End If
					End If


					' The employee of the matching entries; the aEmLv query below uses it.
					li_IdEm = lo_LvStru.IdEmNew
				End If
			Next

			'***************************************************************************************************************
			'*****************************************GET Id, IdCoLv, Id***************************************************
			'***************************************************************************************************************
			lo_OleAdptr = New OleDb.OleDbDataAdapter
			' All aEmLv accounts of the employee, whatever their status, so an employee with two
			' accounts of one type gets zero rows on both.
			ls_Sql = "SELECT Id , IdCoLv FROM aEmLv WHERE IdEm = " & CStr(li_IdEm)
			lo_OleAdptr.SelectCommand = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
			lo_OleCmmdBldr = New OleDb.OleDbCommandBuilder(lo_OleAdptr)
			lo_DataTable = New DataTable
			lo_OleAdptr.Fill(lo_DataTable)
			For Each lo_DataRow In lo_DataTable.Rows
				' Each zero row uses the account's own Id and the Py id, with Amount and Rate 0.
				If CInt(lo_DataRow("IdCoLv")) = mi_IdCoLvNew(1) Then
					If lb_CoLvBCalc = False Then
						lo_PyLv = New clsPyLv(CInt(lo_DataRow("Id")), cEnum.LvUseEarn.Accum)
						lo_PyLv.IdPy = li_IdPy
						lo_PyLv.Amount = 0
						lo_PyLv.Rate = lo_PyLv.Amount
						lo_PyLv.Save()
					End If
					If lb_CoLvACalc = False Then
						lo_PyLv = New clsPyLv(CInt(lo_DataRow("Id")), cEnum.LvUseEarn.Earn)
						lo_PyLv.IdPy = li_IdPy
						lo_PyLv.Amount = 0
						lo_PyLv.Rate = lo_PyLv.Amount
						lo_PyLv.Save()
					End If
				End If

				If CInt(lo_DataRow("IdCoLv")) = mi_IdCoLvNew(2) Then
					If lb_CoLvBAuthorize = False Then
						lo_PyLv = New clsPyLv(CInt(lo_DataRow("Id")), cEnum.LvUseEarn.Accum)
						lo_PyLv.IdPy = li_IdPy
						lo_PyLv.Amount = 0
						lo_PyLv.Rate = lo_PyLv.Amount
						lo_PyLv.Save()
					End If
					If lb_CoLvAAuthorize = False Then
						lo_PyLv = New clsPyLv(CInt(lo_DataRow("Id")), cEnum.LvUseEarn.Earn)
						lo_PyLv.IdPy = li_IdPy
						lo_PyLv.Amount = 0
						lo_PyLv.Rate = lo_PyLv.Amount
						lo_PyLv.Save()
					End If
				End If

				If CInt(lo_DataRow("IdCoLv")) = mi_IdCoLvNew(3) Then
					If lb_CoLvBPost = False Then
						lo_PyLv = New clsPyLv(CInt(lo_DataRow("Id")), cEnum.LvUseEarn.Accum)
						lo_PyLv.IdPy = li_IdPy
						lo_PyLv.Amount = 0
						lo_PyLv.Rate = lo_PyLv.Amount
						lo_PyLv.Save()
					End If
					If lb_CoLvAPost = False Then
						lo_PyLv = New clsPyLv(CInt(lo_DataRow("Id")), cEnum.LvUseEarn.Earn)
						lo_PyLv.IdPy = li_IdPy
						lo_PyLv.Amount = 0
						lo_PyLv.Rate = lo_PyLv.Amount
						lo_PyLv.Save()
					End If
				End If


			Next
		Next

	End Sub

	''' <summary>
	''' Converts the old PyDed rows of one Py into clsPyDed objects in mo_PyPaDedTaxAL. A row whose
	''' deduction has no mapping in mo_SIdDedAL is skipped. The calculation code, marital status,
	''' exemptions and two switch bits come from the row, the supplement of the same old Py, the old
	''' CoDed anchor, the new company settings and the employee's aEm switches. Rows are only
	''' collected here; Save_Payroll saves them.
	''' </summary>
	Private Sub ConvertOldPyDed(ByVal ai_IdPy As Integer, ByVal ao_OldCNN As OleDb.OleDbConnection)
		'********************TABLE DECLARATIONS**********************************

		Dim lo_OleAdptr As OleDb.OleDbDataAdapter
		Dim lo_OleCmmdBldr As OleDb.OleDbCommandBuilder
		Dim lo_DataRow As DataRow
		Dim lo_DbCmd As OleDb.OleDbCommand

		Dim lo_PyDed As clsPyDed
		Dim lo_SelectNewCoIdDed As SelectNewCoId
		Dim lo_PyPaDedTaxSplmt As PyPaDedTaxSupplement

		Dim les_DedAnchor As cEnum_Solvino.ppDedAnchor
		Dim les_DedMethod As cEnum_Solvino.ppDedMethod
		Dim li_IdCoDedNew As Integer = 0
		Dim li_IdcoDedOld As Integer = 0
		Dim lb_Round As Boolean
		Dim lb_IsDedLocalTax As Boolean
		Dim lb_SearchLocalTaxWildCard As Boolean
		Dim lb_usertaxtable As Boolean
		Dim lb_BasisSet As Boolean
		Dim ls_Round As String
		Dim li_Quarter As Integer
		Dim li_IdEmRc As Integer
		Dim ls_FedMarital As String
		Dim li_FedExempt As Integer
		Dim ls_StateMarital As String
		Dim li_StateExempt1 As Integer
		Dim li_StateExempt2 As Integer
		Dim ls_State As String
		Dim ls_Bit As String

		Dim lo_DtTableDed As New DataTable

		lo_OleAdptr = New OleDb.OleDbDataAdapter
		lo_OleAdptr.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM PyDed Where IdPy = " & CType(ai_IdPy, String), ao_OldCNN)
		lo_OleCmmdBldr = New OleDb.OleDbCommandBuilder(lo_OleAdptr)
		lo_DtTableDed = New DataTable
		lo_OleAdptr.Fill(lo_DtTableDed)
		For Each lo_DataRow In lo_DtTableDed.Rows
			' Both flags start False for each row; the other locals keep earlier values and change
			' only when a match is found.
			lb_usertaxtable = False        'Add for solve record already exist---4/1/02
			lb_SearchLocalTaxWildCard = False
			' The last matching entry wins; lb_SearchLocalTaxWildCard only records that a mapping
			' was found.
			For Each lo_SelectNewCoIdDed In mo_SIdDedAL
				If lo_SelectNewCoIdDed.OldCoId = CInt(lo_DataRow("IdCoDed")) Then
					li_IdcoDedOld = lo_SelectNewCoIdDed.OldCoId
					li_IdCoDedNew = lo_SelectNewCoIdDed.NewCoId
					lb_IsDedLocalTax = lo_SelectNewCoIdDed.IsLocalTax
					lb_SearchLocalTaxWildCard = True
				End If
			Next


			'*******************************************************************************************************
			'the following dedtax required table PyPa-EmRc id check and the PyJs Ded...PyAdj tax
			'*******************************************************************************************************
			If lb_SearchLocalTaxWildCard Then
				' FillPyItems stored a supplement for every old Py row, so one is expected here;
				' the quarter comes from its pay date.
				For Each lo_PyPaDedTaxSplmt In mo_PyPaDedTaxSplmtAL
					If lo_PyPaDedTaxSplmt.OldPyPaId = CInt(lo_DataRow("IdPy")) Then
						li_Quarter = cGen.Quarter(lo_PyPaDedTaxSplmt.PayDate)

						li_IdEmRc = lo_PyPaDedTaxSplmt.IdEmRcNew
						ls_FedMarital = lo_PyPaDedTaxSplmt.FedMarital
						li_FedExempt = lo_PyPaDedTaxSplmt.FedExempt
						ls_StateMarital = lo_PyPaDedTaxSplmt.StateMarital
						li_StateExempt1 = lo_PyPaDedTaxSplmt.StateExempt1
						li_StateExempt2 = lo_PyPaDedTaxSplmt.StateExempt2
						ls_State = lo_PyPaDedTaxSplmt.TaxState
					End If
				Next

				' The constructor gets the new deduction id, the old Py id and the quarter;
				' Save_Payroll later replaces IdPy.
				lo_PyDed = New clsPyDed(li_IdCoDedNew, CInt(lo_DataRow("IdPy")), li_Quarter)
				lo_PyDed.Rate = CDec(lo_DataRow("Rate"))
				lo_PyDed.Basis = CDec(lo_DataRow("Basis"))
				lo_PyDed.Pot = CDec(lo_DataRow("Pot"))
				lo_PyDed.Wagebase = CDec(lo_DataRow("Wagebase"))
				lo_PyDed.Amount = CDec(lo_DataRow("Amount"))
				' Old flag bits are copied into the new flags as for incomes.
				lo_PyDed.Flags = ReconcileFlags(lo_PyDed.Flags, CStr(lo_DataRow("Flags")))

				les_DedMethod = CType(CInt(lo_DataRow("Method")), cEnum_Solvino.ppDedMethod)
				' State exemption counts 1 and 2 go into ExemptionsA and ExemptionsB; for FedTax
				' the anchor switch below overwrites ExemptionsA with the federal count.
				lo_PyDed.ExemptionsA = li_StateExempt1
				lo_PyDed.ExemptionsB = li_StateExempt2

				lo_DbCmd = New OleDb.OleDbCommand
				lo_DbCmd.Connection = ao_OldCNN
				lo_DbCmd.CommandText = "SELECT Anchor FROM CoDed WHERE Id = " & CType(li_IdcoDedOld, String)
				' The anchor is read from the old CoDed table by the old deduction id; a missing
				' row gives 0.
				les_DedAnchor = CType(CInt(lo_DbCmd.ExecuteScalar), cEnum_Solvino.ppDedAnchor)
				' Maps the old method to the new calculation code. Methods with an empty case,
				' such as cLess, cPercent_TaxSupp and cPercent_cYTD_Max, keep the Calculation the
				' constructor set. Unlisted methods above 100 mark a user tax table, and 1000 is
				' added at the end; a constructor calculation of 8 would end as 1008.
				Select Case les_DedMethod
					Case cEnum_Solvino.ppDedMethod.cRate         '1
						lo_PyDed.Calculation = 1
					Case cEnum_Solvino.ppDedMethod.cBase         '2
						lo_PyDed.Calculation = 2
					Case cEnum_Solvino.ppDedMethod.cLess          '3
						'both are same 5.2.2
					Case cEnum_Solvino.ppDedMethod.cWage         '4 ******************Wage-138, wage-139, TaxSDI   ......cm. changed 4/22/02
						' For the wage method, anchors _103 through _199 give 4, and every other
						' anchor gives 3.
						Select Case les_DedAnchor
							Case cEnum_Solvino.ppDedAnchor._103 To cEnum_Solvino.ppDedAnchor._199
								lo_PyDed.Calculation = 4           'New Calculation 4
							Case Else                              'D_StateTaxUI                                           
								lo_PyDed.Calculation = 3           'uses PyDedExemption....AND will pop up the wagebase
						End Select
					Case cEnum_Solvino.ppDedMethod.c2Rate       '5
						lo_PyDed.Calculation = 5           'uses PyDedExemption....AND will pop up the wagebase
					Case cEnum_Solvino.ppDedMethod.c2Base       '6
						lo_PyDed.Calculation = 6           'uses PyDedExemption....AND will pop up the wagebase
					Case cEnum_Solvino.ppDedMethod.cFica         '7
						lo_PyDed.Calculation = 7
					Case cEnum_Solvino.ppDedMethod.cTax          '8
						' For the tax method, anchors 126 and 127 keep the constructor's
						' calculation. Anchors 133 and 134 keep it when it is 200 to 203 or 210 to
						' 213, and otherwise get 9. Every other anchor gets 8.
						Select Case les_DedAnchor
							Case cEnum_Solvino.ppDedAnchor._126, cEnum_Solvino.ppDedAnchor._127
								'just try to trap the older structure gross are dif all same-8
							Case cEnum_Solvino.ppDedAnchor._133, cEnum_Solvino.ppDedAnchor._134
								'for ca dis and md lo, all lookup taxTbl-8
								Select Case lo_PyDed.Calculation
									Case 200, 201, 202, 203, 210, 211, 212, 213
										'old calculation to lookup taxtable, max of 14.te must have allow eXtable access
									Case Else
										lo_PyDed.Calculation = 9  'MUST BE NOT PICK NEG(SPECIAL CASE OF PASSING AMOUNT)
								End Select
							Case Else
								lo_PyDed.Calculation = 8
						End Select
					Case cEnum_Solvino.ppDedMethod.cNonTax       '9
						lo_PyDed.Calculation = 10
					Case cEnum_Solvino.ppDedMethod.cNon_Tax       '10
						lo_PyDed.Calculation = 12
					Case cEnum_Solvino.ppDedMethod.c2Percent_PayCmp_Tax       '23
						lo_PyDed.Calculation = 11
					Case cEnum_Solvino.ppDedMethod.c2Percent_Wage_Tax   '13
						lo_PyDed.Calculation = 13
					Case cEnum_Solvino.ppDedMethod.cYTD_UI_Tax      '16
						lo_PyDed.Calculation = 14
					Case cEnum_Solvino.ppDedMethod.cClientWorkersCompUI      '17
						lo_PyDed.Calculation = 15
					Case cEnum_Solvino.ppDedMethod.cPercent_TaxSupp      '18
					Case cEnum_Solvino.ppDedMethod.c2Percent_Wage_TaxSupp   '19
						' For this method only anchors 133 and 134 with those same calculation
						' values change anything: Rate becomes -9999 and the calculation is kept.
						Select Case les_DedAnchor
							Case cEnum_Solvino.ppDedAnchor._126, cEnum_Solvino.ppDedAnchor._127
								'Do nothing....
							Case cEnum_Solvino.ppDedAnchor._133, cEnum_Solvino.ppDedAnchor._134
								'For ca dis and md lo, all lookup taxTbl-200...213...trap rate problem
								Select Case lo_PyDed.Calculation
									Case 200, 201, 202, 203, 210, 211, 212, 213
										lo_PyDed.Rate = -9999
								End Select
						End Select
					Case cEnum_Solvino.ppDedMethod.c100Percent   '20
						lo_PyDed.Calculation = 100
					Case cEnum_Solvino.ppDedMethod.cPercent_cYTD_Max  '21 -----5.2.2
					Case cEnum_Solvino.ppDedMethod.ctd_cAmount  '22 -----5.2.2
						lo_PyDed.Calculation = 101
					Case Else
						If les_DedMethod > 100 Then
							lb_usertaxtable = True
						End If
				End Select

				'above are Taxtable calculation, now check if p row
				'check solvino lib for AddCalP1 and AddCalP6....row 8 and 13
				'in newer corto2, on these 2 rows, use include all code....pay all...use accrue all

				'*******************************************************************************************************
				'socodedFlag is discrete....000 means rate, marstat, exempt
				'all other flags between 010-070 AMOUNT....no marstat, exempt
				'fedtaxflag is discrete....00 means rate, marstat, exempt
				'fedtaxflag is included...F means amount, no marstat, no exempt
				'*******************************************************************************************************

				Select Case lo_PyDed.Anchor
					' Marital status and exemptions depend on the Anchor of the new deduction
					' object, not on the old anchor read above.
					Case cEnum.DedAnchor.FedTax
						' Only "M" means married; any other value, blank included, means single.
						If ls_FedMarital = "M" Then
							lo_PyDed.MaritalStatus = cEnum_Solvino.ppFedMarital.Married               '1
						Else
							lo_PyDed.MaritalStatus = cEnum_Solvino.ppFedMarital.Single           '0
						End If
						lo_PyDed.ExemptionsA = li_FedExempt         'standard method uses exempt1 only

					Case cEnum.DedAnchor.StateTax
						' Tests the deduction object's own TaxState, not the TaxState read from
						' the old Py row. For "MD", the letters A to K follow a fixed table, and
						' an unlisted letter leaves MaritalStatus as it was.
						If lo_PyDed.TaxState = "MD" Then
							Select Case ls_StateMarital             'COMPLETE COPY FROM SOLVINO LIB 03/28/2002
								Case "A" : lo_PyDed.MaritalStatus = 23
								Case "B" : lo_PyDed.MaritalStatus = 20
								Case "C" : lo_PyDed.MaritalStatus = 13
								Case "D" : lo_PyDed.MaritalStatus = 1
								Case "E" : lo_PyDed.MaritalStatus = 6
								Case "F" : lo_PyDed.MaritalStatus = 3
								Case "G" : lo_PyDed.MaritalStatus = 0
								Case "H" : lo_PyDed.MaritalStatus = 2
								Case "I" : lo_PyDed.MaritalStatus = 19
								Case "J" : lo_PyDed.MaritalStatus = 24
								Case "K" : lo_PyDed.MaritalStatus = 25
							End Select
						Else
							' Other states number the letters from 0: "A" gives 0 and "C" gives 2.
							lo_PyDed.MaritalStatus = Asc(ls_StateMarital) - 65  'id 0(A) and up for all other states
						End If
				End Select


				' One command object on the new connection serves both the round lookup and the
				' switches query below.
				lo_DbCmd = New OleDb.OleDbCommand
				lo_DbCmd.Connection = go_Company.Connection

				Select Case lo_PyDed.Calculation
					Case 1, 10, 11, 12
						' Calculations 1, 10, 11 and 12 take rounding from the company's Federal
						' Round setting, reading an empty value as "0".
						ls_Round = go_Company.GetSetting("Federal", "Round", "0")            'must do to get certain switches earlier
						If ls_Round = "" Then
							ls_Round = "0"
						End If
						lb_Round = CBool(ls_Round)
					Case 2
						' Calculation 2 takes rounding from aCoState for the old Py row's state
						' abbreviation, with Nothing sent as "". The parameter is then cleared so
						' the command can be reused.
						lo_DbCmd.CommandText = "SELECT Round FROM aCoState WHERE Abbreviation = ?"
						lo_DbCmd.Parameters.AddWithValue("@Abbreviation", If(ls_State, ""))
						lb_Round = CBool(lo_DbCmd.ExecuteScalar)
						lo_DbCmd.Parameters.Clear()
					Case Else
						lb_Round = False
				End Select

				'----------------------------------------------------------------------------------------------------------------------
				If lb_Round Then
					' Switches is rebuilt from "0", replacing any value the constructor set; bit 1
					' holds the rounding choice.
					lo_PyDed.Switches = cGen.BitSet("0", 1)
				Else
					lo_PyDed.Switches = cGen.BitReset("0", 1)
				End If

				' The employee's switches in the new database decide the basis bit.
				lo_DbCmd.CommandText = "SELECT Switches FROM aEm WHERE Id = " & CType(li_IdEmRc, String)
				ls_Bit = CType(lo_DbCmd.ExecuteScalar, String)


				' Calculation 1 reads employee bit 0, calculation 2 bit 1, and local taxes bit 2;
				' every other deduction has the basis bit set. The result goes into bit 2 of the
				' deduction's switches.
				Select Case lo_PyDed.Calculation
					Case 1
						lb_BasisSet = cGen.BitCheck(ls_Bit, 0)
					Case 2
						lb_BasisSet = cGen.BitCheck(ls_Bit, 1)
					Case Else        'no taxtable standard method
						If lb_IsDedLocalTax = True Then
							lb_BasisSet = cGen.BitCheck(ls_Bit, 2)
						Else
							lb_BasisSet = True   'no code...laser
						End If
				End Select

				If lb_BasisSet = True Then
					lo_PyDed.Switches = cGen.BitSet(lo_PyDed.Switches, 2)
				Else
					lo_PyDed.Switches = cGen.BitReset(lo_PyDed.Switches, 2)
				End If

				If lb_usertaxtable = True Then
					' Added after rounding and basis were decided, so both used the calculation
					' without the 1000 offset.
					lo_PyDed.Calculation += 1000
				End If
				'***********************************************************************************************************************
				mo_PyPaDedTaxAL.Add(lo_PyDed)
			End If
		Next

	End Sub

	''' <summary>
	''' Converts the old PaTax rows of one Pa into clsPaTax objects in mo_PyPaDedTaxAL, skipping
	''' taxes with no mapping in mo_SIdTaxAL. Its method table differs from ConvertOldPyDed's:
	''' c2Rate gives 4 here but 5 there, and cTax gives 6 here. Pot is derived from amount and rate,
	''' or from the Pa's gross pay when the rate is 0.
	''' </summary>
	Private Sub ConvertOldPaTax(ByVal ai_IdPa As Integer, ByVal ao_OldCNN As OleDb.OleDbConnection)
		'********************TABLE DECLARATIONS**********************************
		Dim lo_OleAdptr As OleDb.OleDbDataAdapter
		Dim lo_OleCmmdBldr As OleDb.OleDbCommandBuilder
		Dim lo_DataRow As DataRow
		Dim lo_DbCmd As OleDb.OleDbCommand

		Dim lo_PaTax As clsPaTax
		Dim lo_SelectNewCoIdDed As SelectNewCoId
		Dim lo_PyStr As PyPaStructure

		Dim les_TaxAnchor As cEnum_Solvino.ppTaxAnchor
		Dim les_DedMethod As cEnum_Solvino.ppDedMethod
		Dim li_IdcoDedNew As Integer = 0
		Dim li_IdcoDedOld As Integer = 0
		Dim lb_usertaxtable As Boolean
		Dim lb_SearchLocalTaxWildCard As Boolean

		Dim lo_DtTableTax As New DataTable

		lo_OleAdptr = New OleDb.OleDbDataAdapter
		lo_OleAdptr.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM PaTax Where IdPa = " & CType(ai_IdPa, String), ao_OldCNN)
		lo_OleCmmdBldr = New OleDb.OleDbCommandBuilder(lo_OleAdptr)
		lo_DtTableTax = New DataTable
		lo_OleAdptr.Fill(lo_DtTableTax)
		For Each lo_DataRow In lo_DtTableTax.Rows
			lb_usertaxtable = False
			lb_SearchLocalTaxWildCard = False
			For Each lo_SelectNewCoIdDed In mo_SIdTaxAL
				If lo_SelectNewCoIdDed.OldCoId = CInt(lo_DataRow("IdCoTax")) Then
					li_IdcoDedOld = lo_SelectNewCoIdDed.OldCoId
					li_IdcoDedNew = lo_SelectNewCoIdDed.NewCoId
					lb_SearchLocalTaxWildCard = True
				End If
			Next

			'*******************************************************************************************************
			'the following dedtax required table PyPa-EmRc id check and the PyJs Ded...PyAdj tax
			'*******************************************************************************************************
			If lb_SearchLocalTaxWildCard = True Then
				' The constructor gets the new tax id, the old Pa id and True; Save_Form1099 later
				' replaces IdPa.
				lo_PaTax = New clsPaTax(li_IdcoDedNew, CInt(lo_DataRow("IdPa")), True)
				lo_PaTax.Rate = CDec(lo_DataRow("Rate"))
				lo_PaTax.Basis = CDec(lo_DataRow("Basis"))
				lo_PaTax.Cutoff = CDec(lo_DataRow("Cutoff"))
				lo_PaTax.Amount = CDec(lo_DataRow("Amount"))

				les_DedMethod = CType(CInt(lo_DataRow("Method")), cEnum_Solvino.ppDedMethod)

				lo_DbCmd = New OleDb.OleDbCommand
				lo_DbCmd.Connection = ao_OldCNN
				lo_DbCmd.CommandText = "SELECT Anchor FROM CoTax WHERE Id = " & CType(li_IdcoDedOld, String)
				les_TaxAnchor = CType(CInt(lo_DbCmd.ExecuteScalar), cEnum_Solvino.ppTaxAnchor)

				Select Case les_DedMethod
					Case cEnum_Solvino.ppDedMethod.cRate         '1
						lo_PaTax.Calculation = 1
					Case cEnum_Solvino.ppDedMethod.cBase         '2
						lo_PaTax.Calculation = 2
					' cLess and the methods with an empty case below keep the constructor's
					' calculation; unlisted methods above 100 add 1000 below.
					Case cEnum_Solvino.ppDedMethod.cLess          '3
					Case cEnum_Solvino.ppDedMethod.cWage        '4 ******************Wage-138, wage-139, TaxSDI   ......cm. changed 4/22/02
						lo_PaTax.Calculation = 3
					Case cEnum_Solvino.ppDedMethod.c2Rate       '5
						lo_PaTax.Calculation = 4
					Case cEnum_Solvino.ppDedMethod.c2Base       '6
						lo_PaTax.Calculation = 5
					Case cEnum_Solvino.ppDedMethod.cTax          '8
						lo_PaTax.Calculation = 6
					Case cEnum_Solvino.ppDedMethod.cPercent_TaxSupp      '18
					Case cEnum_Solvino.ppDedMethod.c2Percent_Wage_TaxSupp   '19
					Case cEnum_Solvino.ppDedMethod.cPercent_cYTD_Max     '21
					Case Else
						If les_DedMethod > 100 Then
							lb_usertaxtable = True
						End If
				End Select
				'-------this special tax method is used
				If lb_usertaxtable = True Then
					lo_PaTax.Calculation += 1000
				End If

				' Pot is derived only for a non-zero amount: the amount divided by the rate taken
				' as a fraction, so amount 50 at rate 5 gives Pot 1000. With rate 0, Pot is the
				' GrossPay of the mo_PyPaAL entry whose Pa id equals this IdPa, and the last match
				' wins. A zero amount leaves Pot as the constructor set it.
				If lo_PaTax.Amount <> 0 Then
					If lo_PaTax.Rate <> 0 Then
						lo_PaTax.Pot = lo_PaTax.Amount / (lo_PaTax.Rate / 100)
					Else
						For Each lo_PyStr In mo_PyPaAL
							If lo_PyStr.po_Pa.Id = lo_PaTax.IdPa Then
								lo_PaTax.Pot = lo_PyStr.po_Pa.GrossPay
							End If
						Next
					End If
				End If
				'***********************************************************************************************************************
				mo_PyPaDedTaxAL.Add(lo_PaTax)
			End If
		Next

	End Sub


	''' <summary>
	''' Saves one converted Py and everything collected for it. The header is saved as
	''' vb_N06_Authorize, and if the old status differed, an UPDATE then writes that status on the
	''' new row; timesheets get the same treatment with vb_N06_APPROVED. po_Py.Id holds the new Py
	''' id after the header's Save, and every child row is pointed at it. Old Ids are set to 0
	''' before each Save, except on DD rows and leave.
	''' </summary>
	Private Function Save_Payroll(ByVal ao_PyStr As Object) As Boolean
		Dim lb_IsEdit As Boolean
		Dim lo_PyStr As PyPaStructure
		Dim lo_PyStatus As cEnum.Status
		Dim lo_DbCmd As OleDb.OleDbCommand
		Dim lo_DtTable As New DataTable

		lo_PyStr = CType(ao_PyStr, PyPaStructure)

		Dim li_OldPyRecId As Integer = 0
		' The old Py id is still needed after po_Py.Id is overwritten, to find this Py's
		' timesheets and leave.
		li_OldPyRecId = lo_PyStr.po_Py.Id

		Dim li_OldPyIncId As Integer
		Dim li_OldPyJbId As Integer
		Dim li_OldPyDedId As Integer

		lo_PyStatus = cEnum.Status.vb_N06_Authorize
		' The original status is kept in lo_PyStatus while the header is saved as authorized.
		If lo_PyStr.po_Py.Status <> cEnum.Status.vb_N06_Authorize Then
			lo_PyStatus = lo_PyStr.po_Py.Status
			lo_PyStr.po_Py.Status = cEnum.Status.vb_N06_Authorize
		End If

		lo_PyStr.po_Py.Id = 0
		lo_PyStr.po_Py.PayDate = lo_PyStr.CurPayDate
		' IdEm still held the old employee id; the mapped one replaces it before saving.
		lo_PyStr.po_Py.IdEm = lo_PyStr.IdEmRcNew
		lo_PyStr.po_Py.Save()
		' When a user is set but has no logon name or name, IdUser of the new row is set to 1.
		If go_User.Id <> 0 Then
			If IsNothing(go_User.LogonName) Or IsNothing(go_User.Name) Then
				lo_DbCmd = New OleDb.OleDbCommand
				lo_DbCmd.Connection = go_Company.Connection
				lo_DbCmd.CommandText = "UPDATE aPy SET IdUser = 1 WHERE Id = " & CStr(lo_PyStr.po_Py.Id)
				lo_DbCmd.ExecuteNonQuery()
			End If
		End If

		If mb_HasTimesheets Then
			lo_DbCmd = New OleDb.OleDbCommand
			lo_DbCmd.Connection = go_Company.Connection
			' Weeks is rounded by cGen.Round with mode 1 and written by SQL only when timesheets
			' were converted.
			lo_DbCmd.CommandText = "UPDATE aPy SET Weeks = " & CType(cGen.Round(lo_PyStr.po_Py.Weeks, CType(1, cEnum.Round)), String) & " WHERE Id = " & CType(lo_PyStr.po_Py.Id, String)
			lo_DbCmd.ExecuteNonQuery()
		End If

		If lo_PyStatus <> cEnum.Status.vb_N06_Authorize Then
			lo_DbCmd = New OleDb.OleDbCommand
			lo_DbCmd.Connection = go_Company.Connection
			' Writes the original status after the header's Save and before any child row is
			' saved.
			lo_DbCmd.CommandText = "UPDATE aPy SET Status = " & CType(lo_PyStatus, String) & " WHERE Id = " & CType(lo_PyStr.po_Py.Id, String)
			lo_DbCmd.ExecuteNonQuery()
		End If

		' GetPayStatus later reports whether this original status was vb_N06_Authorize.
		me_PyPaStatus = lo_PyStatus
		Dim lo_PyIncCmp As PyPaIncCmpStructure
		For Each lo_PyIncCmp In mo_PyPaIncCmpAL
			li_OldPyIncId = lo_PyIncCmp.po_PyInc.Id
			' Child rows get the new Py id and Id 0 before saving.
			lo_PyIncCmp.po_PyInc.IdPy = lo_PyStr.po_Py.Id
			lo_PyIncCmp.po_PyInc.Id = 0
			lo_PyIncCmp.po_PyInc.Save()
		Next
		Dim lo_PyJb As clsPyJb
		For Each lo_PyJb In mo_PyPaJbAL
			li_OldPyJbId = lo_PyJb.Id
			lo_PyJb.IdPy = lo_PyStr.po_Py.Id
			lo_PyJb.Id = 0
			lo_PyJb.Save()
		Next

		Dim lo_PyDed As clsPyDed
		For Each lo_PyDed In mo_PyPaDedTaxAL
			li_OldPyDedId = lo_PyDed.Id
			lo_PyDed.IdPy = lo_PyStr.po_Py.Id
			lo_PyDed.Id = 0
			lo_PyDed.Save()
		Next

		Dim lo_PyDD As clsPyDD
		For Each lo_PyDD In mo_PyPaDDAL
			' DD rows keep the Id they got in GetPyDDAmount; only IdPy changes.
			lo_PyDD.IdPy = lo_PyStr.po_Py.Id
			lo_PyDD.Save()
		Next

		Dim lo_TmStr As TmStructure
		For Each lo_TmStr In mo_TmAL
			' Only timesheets whose old IdPy equals this Py's old id are saved here; Save_Extras
			' saves those whose IdPy is 0.
			If li_OldPyRecId = lo_TmStr.IdPyOld Then
				Dim li_OldTmId As Integer = lo_TmStr.po_Tm.Id
				lo_TmStr.po_Tm.IdPy = lo_PyStr.po_Py.Id
				lo_TmStr.po_Tm.Id = 0

				' lo_PyStatus is reused for the timesheet's own original status, after the
				' header's status was stored in me_PyPaStatus.
				lo_PyStatus = cEnum.Status.vb_N06_APPROVED
				If lo_TmStr.po_Tm.Status <> cEnum.Status.vb_N06_APPROVED Then
					lo_PyStatus = lo_TmStr.po_Tm.Status
					lo_TmStr.po_Tm.Status = cEnum.Status.vb_N06_APPROVED
				End If
				lo_TmStr.po_Tm.Save()

				If lo_PyStatus <> cEnum.Status.vb_N06_APPROVED Then
					lo_DbCmd = New OleDb.OleDbCommand
					lo_DbCmd.Connection = go_Company.Connection
					lo_DbCmd.CommandText = "UPDATE aTm SET Status = " & CType(lo_PyStatus, String) & " WHERE Id = " & CType(lo_TmStr.po_Tm.Id, String)
					lo_DbCmd.ExecuteNonQuery()
				End If
			End If
		Next

		'the lv that has the amount is not added to the payroll
		'Fixed by adding this loop, it will updated the PyLv is Id match
		Dim lo_LvStru As LvStructure
		' Attaches the leave entries from the first pass of ConvertOldLv whose old Py id matches
		' this Py.
		For Each lo_LvStru In mo_PyLvAL
			If lo_LvStru.IdPyOld = li_OldPyRecId Then
				lo_LvStru.po_PyLv.IdPy = lo_PyStr.po_Py.Id
				lo_LvStru.po_PyLv.Save()
			End If
		Next

	End Function

	''' <summary>
	''' Pa counterpart of Save_Payroll. It saves the header as vb_N06_Authorize, writes the original
	''' status back by SQL, then saves compensation, job, tax and DD rows against the new Pa id. It
	''' handles no timesheets, leave or Weeks.
	''' </summary>
	Private Function Save_Form1099(ByVal ao_PaStr As Object) As Boolean
		Dim lo_PyStr As PyPaStructure
		Dim lo_PyStatus As cEnum.Status
		Dim lo_DbCmd As OleDb.OleDbCommand

		lo_PyStr = CType(ao_PaStr, PyPaStructure)

		Dim li_OldPaRecId As Integer = 0
		li_OldPaRecId = lo_PyStr.po_Pa.Id

		Dim li_OldPaCmpId As Integer
		Dim li_OldPaJbId As Integer
		Dim li_OldPaTaxId As Integer

		lo_PyStatus = cEnum.Status.vb_N06_Authorize
		If lo_PyStr.po_Pa.Status <> cEnum.Status.vb_N06_Authorize Then
			lo_PyStatus = lo_PyStr.po_Pa.Status
			lo_PyStr.po_Pa.Status = cEnum.Status.vb_N06_Authorize
		End If

		lo_PyStr.po_Pa.Id = 0
		lo_PyStr.po_Pa.PayDate = lo_PyStr.CurPayDate
		' IdRc is replaced by the mapped recipient id before saving.
		lo_PyStr.po_Pa.IdRc = lo_PyStr.IdEmRcNew
		lo_PyStr.po_Pa.Save()
		If go_User.Id <> 0 Then
			If IsNothing(go_User.LogonName) Or IsNothing(go_User.Name) Then
				lo_DbCmd = New OleDb.OleDbCommand
				lo_DbCmd.Connection = go_Company.Connection
				lo_DbCmd.CommandText = "UPDATE aPa SET IdUser = 1 WHERE Id = " & CStr(lo_PyStr.po_Pa.Id)
				lo_DbCmd.ExecuteNonQuery()
			End If
		End If

		If lo_PyStatus <> cEnum.Status.vb_N06_Authorize Then
			lo_DbCmd = New OleDb.OleDbCommand
			lo_DbCmd.Connection = go_Company.Connection
			lo_DbCmd.CommandText = "UPDATE aPa SET Status = " & CType(lo_PyStatus, String) & " WHERE Id = " & CType(lo_PyStr.po_Pa.Id, String)
			lo_DbCmd.ExecuteNonQuery()
		End If

		me_PyPaStatus = lo_PyStatus
		Dim lo_PyIncCmp As PyPaIncCmpStructure
		For Each lo_PyIncCmp In mo_PyPaIncCmpAL
			li_OldPaCmpId = lo_PyIncCmp.po_PaCmp.Id
			lo_PyIncCmp.po_PaCmp.IdPa = lo_PyStr.po_Pa.Id
			lo_PyIncCmp.po_PaCmp.Id = 0
			lo_PyIncCmp.po_PaCmp.Save()
		Next
		Dim lo_PaJb As clsPaJb
		For Each lo_PaJb In mo_PyPaJbAL
			li_OldPaJbId = lo_PaJb.Id
			lo_PaJb.IdPa = lo_PyStr.po_Pa.Id
			lo_PaJb.Id = 0
			lo_PaJb.Save()
		Next

		Dim lo_PaTax As clsPaTax
		For Each lo_PaTax In mo_PyPaDedTaxAL
			li_OldPaTaxId = lo_PaTax.Id
			' Taxes get the new Pa id and Id 0 before saving.
			lo_PaTax.IdPa = lo_PyStr.po_Pa.Id
			lo_PaTax.Id = 0
			lo_PaTax.Save()
		Next

		Dim lo_PaDD As clsPaDD
		For Each lo_PaDD In mo_PyPaDDAL
			lo_PaDD.IdPa = lo_PyStr.po_Pa.Id
			lo_PaDD.Save()
		Next

	End Function

	''' <summary>
	''' Copies deduction flag bits from an old flags string into a new one. For each index from 1 to
	''' the upper bound of mi_IdCoDedNew whose value is positive, fb_spBitCheck tests that bit index
	''' in the old string, and the bit at the value's position in the new string is set or reset to
	''' match. Example: with mi_IdCoDedNew(3) = 12, a set old bit 3 sets new bit 12. Positions no
	''' positive value names keep what as_CoFlags had.
	''' </summary>
	Private Function ReconcileFlags(ByVal as_CoFlags As String, ByVal as_OldFlags As String) As String
		Dim li_Slot As Integer
		Dim ls_Bit As Short
		Dim ls_CmpFlags As String

		ls_CmpFlags = as_CoFlags
		For li_Slot = 1 To mi_IdCoDedNew.Length - 1
			If mi_IdCoDedNew(li_Slot) > 0 Then
				ls_Bit = CType(li_Slot, Short)
				If fb_spBitCheck(as_OldFlags, ls_Bit) Then
					ls_CmpFlags = cGen.BitSet(ls_CmpFlags, mi_IdCoDedNew(li_Slot))
				Else
					ls_CmpFlags = cGen.BitReset(ls_CmpFlags, mi_IdCoDedNew(li_Slot))
				End If
			End If
		Next
		Return ls_CmpFlags
	End Function

	Public Function Save_Invoice(ByVal ao_InvStr As Object) As Boolean
		Dim lo_CommandBuilder As OleDb.OleDbCommandBuilder
		Dim lo_DataAdapter As OleDb.OleDbDataAdapter
		Dim lo_DataTable As New DataTable
		Dim lo_DataRow As DataRow
		Dim lo_DbCmd As OleDb.OleDbCommand
		Dim lo_InvStr As InvStr
		Dim lo_InvItemStr As InvItemStr

		lo_InvStr = CType(ao_InvStr, InvStr)

		lo_DbCmd = New OleDb.OleDbCommand
		lo_DbCmd.Connection = go_Company.Connection
		' Used only for its columns: NewRow needs the aInvoice schema and the command builder
		' derives the INSERT from this select. The Id = 0 filter returns no rows as long as no row
		' has Id 0.
		lo_DbCmd.CommandText = "SELECT TOP 1 * FROM aInvoice WHERE Id = 0"

		lo_DataAdapter = New OleDb.OleDbDataAdapter
		lo_DataAdapter.SelectCommand = lo_DbCmd
		lo_CommandBuilder = New OleDb.OleDbCommandBuilder(lo_DataAdapter)
		lo_DataAdapter.Fill(lo_DataTable)

		lo_DataRow = lo_DataTable.NewRow()
		lo_DataRow("InvoiceNumber") = lo_InvStr.InvoiceNumber
		lo_DataRow("InvoiceDate") = lo_InvStr.InvoiceDate
		lo_DataRow("IncludeMemo") = lo_InvStr.IncludeMemo
		lo_DataRow("InvMemo") = lo_InvStr.InvMemo
		lo_DataRow("IncludeTerms") = lo_InvStr.IncludeTerms
		lo_DataRow("InvTerms") = lo_InvStr.InvTerms
		lo_DataRow("InvBeginDate") = lo_InvStr.InvBeginDate
		lo_DataRow("InvEndDate") = lo_InvStr.InvEndDate
		lo_DataRow("InvTotal") = lo_InvStr.InvTotal
		lo_DataRow("PrintAlterInfo") = lo_InvStr.AlterInfo
		lo_DataRow("PrintBasic") = lo_InvStr.BasicInfo
		' New invoices are written as vb_N06_Authorize, with numeric part 0 and the current system
		' date.
		lo_DataRow("Status") = cEnum.Status.vb_N06_Authorize
		lo_DataRow("AddSuffix") = ""
		lo_DataRow("InvNumeric") = 0
		lo_DataRow("NoNoteInv") = ""
		lo_DataRow("InvSysDate") = Date.Now
		lo_DataRow("InvMemoOpt") = cEnumB.InvMemoTerms.Standard
		lo_DataRow("InvTermsOpt") = cEnumB.InvMemoTerms.Standard
		lo_DataRow("PrintCoNum") = False
		lo_DataRow("UseDefMemo") = False
		lo_DataRow("UseDefTerms") = False
		lo_DataRow("BalForward") = False
		lo_DataRow("ShowRateQtyCol") = False

		lo_DataTable.Rows.Add(lo_DataRow)
		lo_DataAdapter.Update(lo_DataTable)

		' lo_DbCmd is also the select command of the adapter just used; its text changes only
		' after that adapter's Update has run, and the item adapter below reuses the same command
		' object.
		lo_DbCmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aInvoice"
		lo_InvStr.NewId = CType(lo_DbCmd.ExecuteScalar, Integer)

		'**********************************************************************************************************
		'**********************************************************************************************************
		lo_DbCmd.CommandText = "SELECT TOP 1 * FROM aInvoiceItem WHERE Id = 0"
		lo_DataAdapter = New OleDb.OleDbDataAdapter
		lo_DataAdapter.SelectCommand = lo_DbCmd
		lo_CommandBuilder = New OleDb.OleDbCommandBuilder(lo_DataAdapter)
		lo_DataTable = New DataTable
		lo_DataAdapter.Fill(lo_DataTable)

		' Items are picked by old invoice id. Each is added and written at once with Update, which
		' inserts only the rows added since the previous Update.
		For Each lo_InvItemStr In mo_InvItmAL
			If lo_InvStr.OldId = lo_InvItemStr.IdInvoice Then
				lo_DataRow = lo_DataTable.NewRow()
				lo_DataRow("IdInvoice") = lo_InvStr.NewId
				lo_DataRow("IdMaster") = lo_InvItemStr.IdMaster
				lo_DataRow("ListPosition") = lo_InvItemStr.ListPosition
				lo_DataRow("Calc") = lo_InvItemStr.Calc
				lo_DataRow("Rate") = lo_InvItemStr.Rate
				lo_DataRow("Amount") = lo_InvItemStr.Amount
				lo_DataRow("Qty_Count") = lo_InvItemStr.QtyCount
				lo_DataRow("PrintZero") = lo_InvItemStr.PrintZero
				lo_DataRow("PrintCount") = lo_InvItemStr.PrintCount
				lo_DataRow("PrintRate") = lo_InvItemStr.PrintRate
				lo_DataRow("ApplyNeg") = lo_InvItemStr.ApplyNeg
				lo_DataRow("Title") = lo_InvItemStr.Title
				' KeyWord gets the same master title as Title.
				lo_DataRow("KeyWord") = lo_InvItemStr.KeyWord
				lo_DataRow("EditTitle") = False
				lo_DataRow("UseFixedAmt") = False
				lo_DataRow("FixedCount") = 0
				lo_DataRow("NoEffectTtl") = False
				lo_DataTable.Rows.Add(lo_DataRow)
				lo_DataAdapter.Update(lo_DataTable)
			End If
		Next
		'******************************DOES NOT TRANSFER INVOICE NO.***************************************
		'**************************************************************************************************
		lo_DataAdapter = New OleDb.OleDbDataAdapter
		' aGlobalNum is on the program connection, not the company one; the whole table is filled
		' only to get its schema before one row is added.
		lo_DataAdapter.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM aGlobalNum", go_Program.Connection)
		lo_CommandBuilder = New OleDb.OleDbCommandBuilder(lo_DataAdapter)
		lo_DataTable = New DataTable
		lo_DataAdapter.Fill(lo_DataTable)

		lo_DataRow = lo_DataTable.NewRow()
		' Records the old invoice number with the new invoice id, date and total, plus this
		' company's id and name.
		lo_DataRow("GlobalNum") = lo_InvStr.InvoiceNumber
		lo_DataRow("InvId") = lo_InvStr.NewId
		lo_DataRow("InvoiceDate") = lo_InvStr.InvoiceDate
		lo_DataRow("InvNumeric") = 0
		lo_DataRow("InvTotal") = lo_InvStr.InvTotal
		lo_DataRow("CoId") = go_Company.Id
		lo_DataRow("CoName") = go_Company.Name
		lo_DataRow("Status") = cEnum.Status.vb_N06_Authorize
		lo_DataTable.Rows.Add(lo_DataRow)
		lo_DataAdapter.Update(lo_DataTable)

	End Function


	''' <summary>
	''' Finishes a payroll transfer after all Py records have been through DoPyConversion. It
	''' creates Py records for unattached leave, adds zero leave rows, saves projects and timesheets
	''' without a Py, and copies payroll and 1099 dates and locks from the old company file. The
	''' leave steps run only when mo_PyLvAL has entries.
	''' </summary>
	Public Sub Save_Extras()
		'*******************************************************************************************************
		'*******************************************************************************************************
		If mo_PyLvAL.Count > 0 Then
			' SaveZeroPyRecLv must run first, so that CheckZeroAmtLv sees the new Py ids on those
			' leave entries.
			SaveZeroPyRecLv()
		End If

		'Check if zero amount
		If mo_PyLvAL.Count > 0 Then
			CheckZeroAmtLv()
		End If

		'*******************************************************************************************************
		Dim li_TmProjIdCt As Integer = 0
		Dim lo_TmPrj As clsCertifiedProject
		Dim lo_TmStr As TmStructure
		Dim ls_Value As String

		' Every project is saved as a new row.
		For Each lo_TmPrj In mo_TmPrjAL
			li_TmProjIdCt += 1
			lo_TmPrj.Id = 0
			lo_TmPrj.Save()
		Next


		'*******************************************************************************************************
		For Each lo_TmStr In mo_TmAL
			' Only timesheets whose IdPy is still 0 are saved here; those linked in Save_Payroll
			' already carry the new Py id. They are saved as vb_N06_APPROVED, and their old status
			' is not written back.
			If lo_TmStr.po_Tm.IdPy = 0 Then
				lo_TmStr.po_Tm.Id = 0

				If lo_TmStr.po_Tm.Status <> cEnum.Status.vb_N06_APPROVED Then
					lo_TmStr.po_Tm.Status = cEnum.Status.vb_N06_APPROVED
				End If
				lo_TmStr.po_Tm.Save()
				' Counted for UnprocessedTime.
				mi_UnprocTmSheets += 1
			End If
		Next

		'*******************************************************************************************************
		'*******************************************************************************************************
		'paper based parameters conversion
		Try
			' Each setting is copied only when present. A "Lock 0" or "Lock 1" value of 0 becomes
			' "False" and any other number "True". A non-numeric value makes CInt throw, and the
			' Catch then skips the remaining settings.
			ls_Value = fs_file_coRead("Payroll", "Pay Date", "", ms_OLD_CFileName)
			If Not (ls_Value.Trim = "") Then
				go_Company.SaveSetting("Payroll", "Pay Date", ls_Value)
				' The pay date lock is written as "False" whenever a pay date was found.
				go_Company.SaveSetting("Payroll", "Pay Date Lock", CType(False, String))     '5.2.2
			End If

			ls_Value = fs_file_coRead("Payroll", "Beginning Date", "", ms_OLD_CFileName)
			If Not (ls_Value.Trim = "") Then
				go_Company.SaveSetting("Payroll", "Begin Date", ls_Value)
			End If
			ls_Value = fs_file_coRead("Payroll", "Lock 0", "", ms_OLD_CFileName)
			If Not (ls_Value.Trim = "") Then
				If CInt(ls_Value) = 0 Then
					ls_Value = CType(False, String)
				Else
					ls_Value = CType(True, String)
				End If
				go_Company.SaveSetting("Payroll", "Begin Lock", ls_Value)
			End If

			ls_Value = fs_file_coRead("Payroll", "Ending Date", "", ms_OLD_CFileName)
			If Not (ls_Value.Trim = "") Then
				go_Company.SaveSetting("Payroll", "End Date", ls_Value)
			End If
			ls_Value = fs_file_coRead("Payroll", "Lock 1", "", ms_OLD_CFileName)
			If Not (ls_Value.Trim = "") Then
				If CInt(ls_Value) = 0 Then
					ls_Value = CType(False, String)
				Else
					ls_Value = CType(True, String)
				End If
				go_Company.SaveSetting("Payroll", "End Lock", ls_Value)
			End If


			' The 1099 dates are saved under Payroll 1099, each with its lock written as "False".
			ls_Value = fs_file_coRead("1099", "Pay Date", "", ms_OLD_CFileName)
			If Not (ls_Value.Trim = "") Then
				go_Company.SaveSetting("Payroll 1099", "Pay Date", ls_Value)
				go_Company.SaveSetting("Payroll 1099", "Pay Date Lock", CType(False, String))
			End If

			ls_Value = fs_file_coRead("1099", "Beginning Date", "", ms_OLD_CFileName)
			If Not (ls_Value.Trim = "") Then
				go_Company.SaveSetting("Payroll 1099", "Begin Date", ls_Value)
				go_Company.SaveSetting("Payroll 1099", "Begin Lock", CType(False, String))
			End If

			ls_Value = fs_file_coRead("1099", "Ending Date", "", ms_OLD_CFileName)
			If Not (ls_Value.Trim = "") Then
				go_Company.SaveSetting("Payroll 1099", "End Date", ls_Value)
				go_Company.SaveSetting("Payroll 1099", "End Lock", CType(False, String))
			End If

		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub


	''' <summary>
	''' Timesheets that Save_Extras saved without a Py.
	''' </summary>
	Public Function UnprocessedTime() As Integer
		UnprocessedTime = mi_UnprocTmSheets
	End Function

	''' <summary>
	''' Py and Pa records that got DD rows while authorized.
	''' </summary>
	Public Function UnprocessedDD() As Integer
		Return mi_UnprocDD
	End Function
	''' <summary>
	''' Py records that SaveZeroPyRecLv created for leave.
	''' </summary>
	Public Function NewPyAdded() As Integer
		Return mi_NewPyAddLv
	End Function

	''' <summary>
	''' True when the last Py or Pa saved had vb_N06_Authorize as its original status.
	''' </summary>
	Public Function GetPayStatus() As Boolean
		If me_PyPaStatus = cEnum.Status.vb_N06_Authorize Then
			GetPayStatus = True
		Else
			GetPayStatus = False
		End If
	End Function

	''' <summary>
	''' Deletes every aPy and aTm row in the new company database before a payroll transfer. Child
	''' tables declared with ON DELETE CASCADE on aPy, as in CreateNewPayTables, lose their rows
	''' along with aPy.
	''' </summary>
	Private Sub ClearPayData()
		Dim lo_DbCmd As OleDb.OleDbCommand

		lo_DbCmd = New OleDb.OleDbCommand
		lo_DbCmd.Connection = go_Company.Connection

		lo_DbCmd.CommandText = "DELETE FROM aPy"
		lo_DbCmd.ExecuteNonQuery()

		lo_DbCmd.CommandText = "DELETE FROM aTm"
		lo_DbCmd.ExecuteNonQuery()
	End Sub

	Private Sub CreateNewPayTables()
		Dim lo_DbCmd As OleDb.OleDbCommand
		Dim ls_SqlString As String

		lo_DbCmd = New OleDb.OleDbCommand
		lo_DbCmd.Connection = go_Company.Connection

		Try
			ls_SqlString = "CREATE TABLE aPy "
			ls_SqlString += "(Id               INT IDENTITY PRIMARY KEY, "
			ls_SqlString += "IdEm              INT REFERENCES aEm(Id) ON DELETE CASCADE, "
			ls_SqlString += "IdDp              INT REFERENCES aDp(Id), "
			ls_SqlString += "IdCkAct           INT REFERENCES aCkAct(Id), "
			ls_SqlString += "IdUser            INT, "
			ls_SqlString += "PayByJob          BIT, "
			ls_SqlString += "PayByTime         BIT, "
			ls_SqlString += "Status            TINYINT, "
			ls_SqlString += "PayDate           DATETIME, "
			ls_SqlString += "CheckNumber       INT, "
			ls_SqlString += "Cleared           BIT, "
			ls_SqlString += "GrossPay          DECIMAL(12,2), "
			ls_SqlString += "DDAmount          DECIMAL(12,2), "
			ls_SqlString += "NetPay            DECIMAL(12,2), "
			ls_SqlString += "BeginDate         DATETIME, "
			ls_SqlString += "EndDate           DATETIME, "
			ls_SqlString += "Weeks             DECIMAL(4,2), "
			ls_SqlString += "Switches          CHAR(2), "
			ls_SqlString += "Frequency         SMALLINT)"
			lo_DbCmd.CommandText = ls_SqlString
			lo_DbCmd.ExecuteNonQuery()

			ls_SqlString = "CREATE TABLE aPyInc "
			ls_SqlString += "(Id               INT IDENTITY PRIMARY KEY, "
			ls_SqlString += "IdPy              INT REFERENCES aPy(Id) ON DELETE CASCADE, "
			ls_SqlString += "IdCoInc           INT REFERENCES aCoInc(Id), "
			ls_SqlString += "Calculation       SMALLINT, "
			ls_SqlString += "NonMonetary       BIT, "
			ls_SqlString += "Hours             DECIMAL(12,4), "
			ls_SqlString += "Rate              DECIMAL(12,6), "
			ls_SqlString += "Basis             DECIMAL(12,2), "
			ls_SqlString += "Amount            DECIMAL(12,2), "
			ls_SqlString += "Flags             CHAR(70))"
			lo_DbCmd.CommandText = ls_SqlString
			lo_DbCmd.ExecuteNonQuery()

			ls_SqlString = "CREATE TABLE aPyLv "
			ls_SqlString += "(Id               INT IDENTITY PRIMARY KEY, "
			ls_SqlString += "IdPy              INT REFERENCES aPy(Id) ON DELETE CASCADE, "
			ls_SqlString += "IdCoLv            INT REFERENCES aCoLv(Id), "
			ls_SqlString += "UseEarn           TINYINT, "
			ls_SqlString += "Calculation       SMALLINT, "
			ls_SqlString += "AnnualUpdate      TINYINT, "
			ls_SqlString += "BeginDate         DATETIME, "
			ls_SqlString += "EndDate           DATETIME, "
			ls_SqlString += "Rate              DECIMAL(12,4), "
			ls_SqlString += "Amount            DECIMAL(12,4))"
			lo_DbCmd.CommandText = ls_SqlString
			lo_DbCmd.ExecuteNonQuery()

			ls_SqlString = "CREATE TABLE aPyDed "
			ls_SqlString += "(Id               INT IDENTITY PRIMARY KEY, "
			ls_SqlString += "IdPy              INT REFERENCES aPy(Id) ON DELETE CASCADE, "
			ls_SqlString += "IdCoDed           INT REFERENCES aCoDed(Id), "
			ls_SqlString += "Calculation       SMALLINT, "
			ls_SqlString += "Pot               DECIMAL(12,2), "
			ls_SqlString += "Wagebase          DECIMAL(12,2), "
			ls_SqlString += "Rate              DECIMAL(12,6), "
			ls_SqlString += "Basis             DECIMAL(12,2), "
			ls_SqlString += "Amount            DECIMAL(12,2), "
			ls_SqlString += "MaritalStatus     TINYINT, "
			ls_SqlString += "ExemptionsA       SMALLINT, "
			ls_SqlString += "ExemptionsB       SMALLINT, "
			ls_SqlString += "Switches          CHAR(1), "
			ls_SqlString += "Flags             CHAR(70))"
			lo_DbCmd.CommandText = ls_SqlString
			lo_DbCmd.ExecuteNonQuery()

			ls_SqlString = "CREATE TABLE aPyDD "
			ls_SqlString += "(Id               INT IDENTITY PRIMARY KEY, "
			ls_SqlString += "IdPy              INT REFERENCES aPy(Id) ON DELETE CASCADE, "
			ls_SqlString += "ListPosition      INT, "
			ls_SqlString += "BankACH           VARCHAR(9), "
			ls_SqlString += "Account           VARCHAR(17), "
			ls_SqlString += "Calculation       SMALLINT, "
			ls_SqlString += "Rate              DECIMAL(12,2), "
			ls_SqlString += "Amount            DECIMAL(12,2), "
			ls_SqlString += "TransactionCode   SMALLINT, "
			ls_SqlString += "Cleared           BIT, "
			ls_SqlString += "IsProcessed       BIT)"
			lo_DbCmd.CommandText = ls_SqlString
			lo_DbCmd.ExecuteNonQuery()

			ls_SqlString = "CREATE TABLE aPyJb "
			ls_SqlString += "(Id               INT IDENTITY PRIMARY KEY, "
			ls_SqlString += "IdPy              INT REFERENCES aPy(Id) ON DELETE CASCADE, "
			ls_SqlString += "IdJ1              INT, "
			ls_SqlString += "IdJ2              INT, "
			ls_SqlString += "IdJ3              INT)"
			lo_DbCmd.CommandText = ls_SqlString
			lo_DbCmd.ExecuteNonQuery()

			ls_SqlString = "CREATE TABLE aPyJbInc "
			ls_SqlString += "(Id               INT IDENTITY PRIMARY KEY, "
			ls_SqlString += "IdPyJb            INT REFERENCES aPyJb(Id) ON DELETE CASCADE, "
			ls_SqlString += "IdCoInc           INT REFERENCES aCoInc(Id), "
			ls_SqlString += "Calculation       SMALLINT, "
			ls_SqlString += "Hours             DECIMAL(12,4), "
			ls_SqlString += "Rate              DECIMAL(12,6), "
			ls_SqlString += "Amount            DECIMAL(12,2))"
			lo_DbCmd.CommandText = ls_SqlString
			lo_DbCmd.ExecuteNonQuery()

		Catch ex As Exception
			Try
				ls_SqlString = "Drop TABLE aPyLv"
				lo_DbCmd.CommandText = ls_SqlString
				lo_DbCmd.ExecuteNonQuery()

				ls_SqlString = "Drop TABLE aPyDed"
				lo_DbCmd.CommandText = ls_SqlString
				lo_DbCmd.ExecuteNonQuery()

				ls_SqlString = "Drop TABLE aPyJbInc"
				lo_DbCmd.CommandText = ls_SqlString
				lo_DbCmd.ExecuteNonQuery()

				ls_SqlString = "Drop TABLE aPyInc"
				lo_DbCmd.CommandText = ls_SqlString
				lo_DbCmd.ExecuteNonQuery()

				ls_SqlString = "Drop TABLE aPyJb"
				lo_DbCmd.CommandText = ls_SqlString
				lo_DbCmd.ExecuteNonQuery()

				ls_SqlString = "Drop TABLE aPyDD"
				lo_DbCmd.CommandText = ls_SqlString
				lo_DbCmd.ExecuteNonQuery()

				ls_SqlString = "Drop TABLE aPy "
				lo_DbCmd.CommandText = ls_SqlString
				lo_DbCmd.ExecuteNonQuery()

				ls_SqlString = "CREATE TABLE aPy "
				ls_SqlString += "(Id               INT IDENTITY PRIMARY KEY, "
				ls_SqlString += "IdEm              INT REFERENCES aEm(Id) ON DELETE CASCADE, "
				ls_SqlString += "IdDp              INT REFERENCES aDp(Id), "
				ls_SqlString += "IdCkAct           INT REFERENCES aCkAct(Id), "
				ls_SqlString += "IdUser            INT, "
				ls_SqlString += "PayByJob          BIT, "
				ls_SqlString += "PayByTime         BIT, "
				ls_SqlString += "Status            TINYINT, "
				ls_SqlString += "PayDate           DATETIME, "
				ls_SqlString += "CheckNumber       INT, "
				ls_SqlString += "Cleared           BIT, "
				ls_SqlString += "GrossPay          DECIMAL(12,2), "
				ls_SqlString += "DDAmount          DECIMAL(12,2), "
				ls_SqlString += "NetPay            DECIMAL(12,2), "
				ls_SqlString += "BeginDate         DATETIME, "
				ls_SqlString += "EndDate           DATETIME, "
				ls_SqlString += "Weeks             DECIMAL(4,2), "
				ls_SqlString += "Switches          CHAR(2), "
				ls_SqlString += "Frequency         SMALLINT)"
				lo_DbCmd.CommandText = ls_SqlString
				lo_DbCmd.ExecuteNonQuery()

				ls_SqlString = "CREATE TABLE aPyInc "
				ls_SqlString += "(Id               INT IDENTITY PRIMARY KEY, "
				ls_SqlString += "IdPy              INT REFERENCES aPy(Id) ON DELETE CASCADE, "
				ls_SqlString += "IdCoInc           INT REFERENCES aCoInc(Id), "
				ls_SqlString += "Calculation       SMALLINT, "
				ls_SqlString += "NonMonetary       BIT, "
				ls_SqlString += "Hours             DECIMAL(12,4), "
				ls_SqlString += "Rate              DECIMAL(12,6), "
				ls_SqlString += "Basis             DECIMAL(12,2), "
				ls_SqlString += "Amount            DECIMAL(12,2), "
				ls_SqlString += "Flags             CHAR(70))"
				lo_DbCmd.CommandText = ls_SqlString
				lo_DbCmd.ExecuteNonQuery()

				ls_SqlString = "CREATE TABLE aPyLv "
				ls_SqlString += "(Id               INT IDENTITY PRIMARY KEY, "
				ls_SqlString += "IdPy              INT REFERENCES aPy(Id) ON DELETE CASCADE, "
				ls_SqlString += "IdCoLv            INT REFERENCES aCoLv(Id), "
				ls_SqlString += "UseEarn           TINYINT, "
				ls_SqlString += "Calculation       SMALLINT, "
				ls_SqlString += "AnnualUpdate      TINYINT, "
				ls_SqlString += "BeginDate         DATETIME, "
				ls_SqlString += "EndDate           DATETIME, "
				ls_SqlString += "Rate              DECIMAL(12,4), "
				ls_SqlString += "Amount            DECIMAL(12,4))"
				lo_DbCmd.CommandText = ls_SqlString
				lo_DbCmd.ExecuteNonQuery()

				ls_SqlString = "CREATE TABLE aPyDed "
				ls_SqlString += "(Id               INT IDENTITY PRIMARY KEY, "
				ls_SqlString += "IdPy              INT REFERENCES aPy(Id) ON DELETE CASCADE, "
				ls_SqlString += "IdCoDed           INT REFERENCES aCoDed(Id), "
				ls_SqlString += "Calculation       SMALLINT, "
				ls_SqlString += "Pot               DECIMAL(12,2), "
				ls_SqlString += "Wagebase          DECIMAL(12,2), "
				ls_SqlString += "Rate              DECIMAL(12,6), "
				ls_SqlString += "Basis             DECIMAL(12,2), "
				ls_SqlString += "Amount            DECIMAL(12,2), "
				ls_SqlString += "MaritalStatus     TINYINT, "
				ls_SqlString += "ExemptionsA       SMALLINT, "
				ls_SqlString += "ExemptionsB       SMALLINT, "
				ls_SqlString += "Switches          CHAR(1), "
				ls_SqlString += "Flags             CHAR(70))"
				lo_DbCmd.CommandText = ls_SqlString
				lo_DbCmd.ExecuteNonQuery()

				ls_SqlString = "CREATE TABLE aPyDD "
				ls_SqlString += "(Id               INT IDENTITY PRIMARY KEY, "
				ls_SqlString += "IdPy              INT REFERENCES aPy(Id) ON DELETE CASCADE, "
				ls_SqlString += "ListPosition      INT, "
				ls_SqlString += "BankACH           VARCHAR(9), "
				ls_SqlString += "Account           VARCHAR(17), "
				ls_SqlString += "Calculation       SMALLINT, "
				ls_SqlString += "Rate              DECIMAL(12,2), "
				ls_SqlString += "Amount            DECIMAL(12,2), "
				ls_SqlString += "TransactionCode   SMALLINT, "
				ls_SqlString += "Cleared           BIT, "
				ls_SqlString += "IsProcessed       BIT)"
				lo_DbCmd.CommandText = ls_SqlString
				lo_DbCmd.ExecuteNonQuery()

				ls_SqlString = "CREATE TABLE aPyJb "
				ls_SqlString += "(Id               INT IDENTITY PRIMARY KEY, "
				ls_SqlString += "IdPy              INT REFERENCES aPy(Id) ON DELETE CASCADE, "
				ls_SqlString += "IdJ1              INT, "
				ls_SqlString += "IdJ2              INT, "
				ls_SqlString += "IdJ3              INT)"
				lo_DbCmd.CommandText = ls_SqlString
				lo_DbCmd.ExecuteNonQuery()

				ls_SqlString = "CREATE TABLE aPyJbInc "
				ls_SqlString += "(Id               INT IDENTITY PRIMARY KEY, "
				ls_SqlString += "IdPyJb            INT REFERENCES aPyJb(Id) ON DELETE CASCADE, "
				ls_SqlString += "IdCoInc           INT REFERENCES aCoInc(Id), "
				ls_SqlString += "Calculation       SMALLINT, "
				ls_SqlString += "Hours             DECIMAL(12,4), "
				ls_SqlString += "Rate              DECIMAL(12,6), "
				ls_SqlString += "Amount            DECIMAL(12,2))"
				lo_DbCmd.CommandText = ls_SqlString
				lo_DbCmd.ExecuteNonQuery()
			Catch lo_Ex1Failed As Exception
				MessageBox.Show(lo_Ex1Failed.ToString)
			End Try
		End Try

		Try
			'--add pyinc id,pa id,flag field
			ls_SqlString = "CREATE TABLE aPyInc "
			ls_SqlString += "(Id               INT IDENTITY PRIMARY KEY, "
			ls_SqlString += "IdPy              INT REFERENCES aPy(Id) ON DELETE CASCADE, "
			ls_SqlString += "IdCoInc           INT REFERENCES aCoInc(Id), "
			ls_SqlString += "Calculation       SMALLINT, "
			ls_SqlString += "NonMonetary       BIT, "
			ls_SqlString += "Hours             DECIMAL(12,4), "
			ls_SqlString += "Rate              DECIMAL(12,6), "
			ls_SqlString += "Basis             DECIMAL(12,2), "
			ls_SqlString += "Amount            DECIMAL(12,2), "
			ls_SqlString += "Flags             CHAR(70))"
			lo_DbCmd.CommandText = ls_SqlString
			lo_DbCmd.ExecuteNonQuery()
		Catch l_Ex2Failed As Exception
			Try
				ls_SqlString = "Drop TABLE aPyInc "
				lo_DbCmd.CommandText = ls_SqlString
				lo_DbCmd.ExecuteNonQuery()

				ls_SqlString = "CREATE TABLE aPyInc "
				ls_SqlString += "(Id               INT IDENTITY PRIMARY KEY, "
				ls_SqlString += "IdPy              INT REFERENCES aPy(Id) ON DELETE CASCADE, "
				ls_SqlString += "IdCoInc           INT REFERENCES aCoInc(Id), "
				ls_SqlString += "Calculation       SMALLINT, "
				ls_SqlString += "NonMonetary       BIT, "
				ls_SqlString += "Hours             DECIMAL(12,4), "
				ls_SqlString += "Rate              DECIMAL(12,6), "
				ls_SqlString += "Basis             DECIMAL(12,2), "
				ls_SqlString += "Amount            DECIMAL(12,2), "
				ls_SqlString += "Flags             CHAR(70))"
				lo_DbCmd.CommandText = ls_SqlString
				lo_DbCmd.ExecuteNonQuery()
			Catch lo_Ex1Failed As Exception
				MessageBox.Show(lo_Ex1Failed.ToString)
			End Try
		End Try

	End Sub

	''' <summary>
	''' Returns the live header list, not a copy; each entry is a PyPaStructure to pass to
	''' DoPyConversion or DoForm1099Conversion.
	''' </summary>
	Public ReadOnly Property PayrollDataAL() As ArrayList
		Get
			PayrollDataAL = mo_PyPaAL
		End Get
	End Property

	''' <summary>
	''' Returns the live invoice list, not a copy; each entry is an InvStr to pass to Save_Invoice.
	''' </summary>
	Public ReadOnly Property InvoiceDataAL() As ArrayList
		Get
			InvoiceDataAL = mo_InvAL
		End Get
	End Property

End Class
