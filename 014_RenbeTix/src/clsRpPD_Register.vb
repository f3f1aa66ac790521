' Builds, prints and exports a check register that lists, for each register checking account,
' payroll, Form 1099, deposit and payment items dated within the controller's date range. Generate
' must run first. It checks two permissions, reads the report settings, runs one query per enabled
' category, status, check-number kind and amount sign, and fills the shared list mo_RpDataAL with
' header, detail and total rows, which it then sorts in the order held in me_Sort. PrintPage and
' SendToFile_Text only read that sorted list, along with go_RpController.MiscIntA, which Generate
' sets to 1 when the Cleared column is wanted. PrintPage runs once per page and resumes from
' go_RpController.PrintIndex, while SendToFile_Text writes the same rows as one delimited text
' file.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen
Imports System.Drawing.Printing

''' <summary>
''' Every member is Shared, so the report data exists once per process and each Generate call
''' replaces what PrintPage and SendToFile_Text see.
''' </summary>
Public Class clsRpPD_Register
	
	''' <summary>
	''' One report row. Generate sets Account to the account's index in its ordered list, not its
	''' database Id. Position is 1 for the account header, 2 for detail items and 3 for the account
	''' total, so after sorting each account's header comes first and its total last.
	''' </summary>
	Private Structure RpDataType
		Implements IComparable
		
		''' <summary>
		''' Zero-based index into the account list built in Generate; because every sort mode
		''' compares it first, accounts print in their ListPosition order.
		''' </summary>
		Dim Account As Integer
		Dim Position As Integer
		''' <summary>
		''' Header, Total or a detail kind, and both output routines branch on it. Form 1099 rows
		''' reuse the payroll source values, so only Type tells them apart.
		''' </summary>
		Dim Source As RegisterSource
		Dim Id As Integer
		
		''' <summary>
		''' Display text 'Yes', 'No' or 'N/A' for detail rows; header and total rows leave it
		''' Nothing.
		''' </summary>
		Dim Cleared As String
		''' <summary>
		''' Holds the check number as text, 'None' for items with no number, the direct deposit
		''' account or an empty string for deposits, or the EFTPS number or 'EFTPS'. The
		''' number-first sort compares it numerically only when both sides parse as numbers.
		''' </summary>
		Dim Number As String
		''' <summary>
		''' Void rows are listed with their amount marked as void, and Generate never adds them to
		''' the account total.
		''' </summary>
		Dim [Void] As Boolean
		Dim PayDate As Date
		Dim Payee As String
		''' <summary>
		''' Decimal keeps cent amounts exact when they are summed into the account total.
		''' </summary>
		Dim Amount As Decimal
		''' <summary>
		''' Category label shown in the Type column. The sort modes that use it compare these
		''' strings, so for example 'Deposit Check' sorts before 'Payroll Check'.
		''' </summary>
		Dim Type As String
		
		''' <summary>
		''' Gives ArrayList.Sort its order, returning a positive, zero or negative result according
		''' to the key sequence in the shared me_Sort. Every mode compares Account and then Position
		''' first, so rows never mix across accounts and headers and totals stay at the ends of
		''' their account. The remaining keys differ by mode. Because the mode comes from a shared
		''' field, me_Sort must be set before the list is sorted.
		''' </summary>
		Private Function IComparable_CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
			
			Dim oCompare As RpDataType
			
			Dim iResult As Integer
			
			' Late-bound conversion allowed by Option Strict Off. Generate adds only RpDataType
			' values to the list, so the unboxing succeeds during the sort.
			oCompare = obj
			
			' If me_Sort holds none of the four handled values, iResult stays 0, so every pair
			' compares equal and the rows keep no defined order.
			Select Case me_Sort
				Case RegisterSort.AcctNumDateTypePayee
					If Account > oCompare.Account Then
						iResult = 1
					ElseIf Account = oCompare.Account Then 
						If Position > oCompare.Position Then
							iResult = 1
						ElseIf Position = oCompare.Position Then 
							' Numbers are compared as numbers only when both parse, so '99' sorts
							' before '105'. Tracing it: CLng gives 99 and 105, 99 is not greater
							' and not equal, so the result is -1.
							If IsNumeric(Number) And IsNumeric(oCompare.Number) Then
								If CLng(Number) > CLng(oCompare.Number) Then
									iResult = 1
								ElseIf CLng(Number) = CLng(oCompare.Number) Then 
									If PayDate > oCompare.PayDate Then
										iResult = 1
									ElseIf PayDate = oCompare.PayDate Then 
										If Type > oCompare.Type Then
											iResult = 1
										ElseIf Type = oCompare.Type Then 
											' Final tie breaker. String.Compare may return any
											' negative or positive value rather than exactly -1 or
											' 1, which ArrayList.Sort accepts.
											iResult = String.Compare(Payee, oCompare.Payee)
										Else
											iResult = -1
										End If
									Else
										iResult = -1
									End If
								Else
									iResult = -1
								End If
							Else
								' Fallback used when either number is text such as 'None', 'EFTPS'
								' or an empty direct deposit number. Characters are compared from
								' the left, so here '99' sorts after '105' because '9' is greater
								' than '1'.
								If Number > oCompare.Number Then
									iResult = 1
								ElseIf Number = oCompare.Number Then 
									If PayDate > oCompare.PayDate Then
										iResult = 1
									ElseIf PayDate = oCompare.PayDate Then 
										If Type > oCompare.Type Then
											iResult = 1
										ElseIf Type = oCompare.Type Then 
											iResult = String.Compare(Payee, oCompare.Payee)
										Else
											iResult = -1
										End If
									Else
										iResult = -1
									End If
								Else
									iResult = -1
								End If
							End If
						Else
							iResult = -1
						End If
					Else
						iResult = -1
					End If
					
			' Within an account this mode groups by Type first, so all of one category's rows come
			' together, then orders by date and finally by payee.
			Case RegisterSort.AcctTypeDatePayee
					If Account > oCompare.Account Then
						iResult = 1
					ElseIf Account = oCompare.Account Then 
						If Position > oCompare.Position Then
							iResult = 1
						ElseIf Position = oCompare.Position Then 
							If Type > oCompare.Type Then
								iResult = 1
							ElseIf Type = oCompare.Type Then 
								If PayDate > oCompare.PayDate Then
									iResult = 1
								ElseIf PayDate = oCompare.PayDate Then 
									iResult = String.Compare(Payee, oCompare.Payee)
								Else
									iResult = -1
								End If
							Else
								iResult = -1
							End If
						Else
							iResult = -1
						End If
					Else
						iResult = -1
					End If
					
			' Same key order as the number-first mode without the number key, written as a flat
			' ElseIf chain. The explicit Position < test is what returns -1 for a lower position
			' before dates are looked at.
			Case RegisterSort.AcctDateTypePayee
					If Account > oCompare.Account Then
						iResult = 1
					ElseIf Account = oCompare.Account Then 
						If Position > oCompare.Position Then
							iResult = 1
						ElseIf Position < oCompare.Position Then
							iResult = -1
						ElseIf PayDate > oCompare.PayDate Then
							iResult = 1
						ElseIf PayDate = oCompare.PayDate Then 
							If Type > oCompare.Type Then
								iResult = 1
							ElseIf Type = oCompare.Type Then 
								iResult = String.Compare(Payee, oCompare.Payee)
							Else
								iResult = -1
							End If
						Else
							iResult = -1
						End If
					Else
						iResult = -1
					End If
					
			' Payee comes first through String.Compare. Date and Type are checked only when the
			' payees match exactly.
			Case RegisterSort.AcctPayeeTypeDate
					If Account > oCompare.Account Then
						iResult = 1
					ElseIf Account = oCompare.Account Then 
						If Position > oCompare.Position Then
							iResult = 1
						ElseIf Position = oCompare.Position Then 
							iResult = String.Compare(Payee, oCompare.Payee)
							If iResult = 0 Then
								If PayDate > oCompare.PayDate Then
									iResult = 1
								ElseIf PayDate = oCompare.PayDate Then 
									If Type > oCompare.Type Then
										iResult = 1
									ElseIf Type = oCompare.Type Then 
										iResult = 0
									Else
										iResult = -1
									End If
								Else
									iResult = -1
								End If
							End If
						Else
							iResult = -1
						End If
					Else
						iResult = -1
					End If
			End Select
			
			' Assigning to the function name sets the value returned to the sort.
			IComparable_CompareTo = iResult
			
		End Function
	End Structure
	
	''' <summary>
	''' Rows built by Generate and read by PrintPage and SendToFile_Text. Generate replaces the list
	''' with a new one on each call, so it is Nothing until Generate has reached that point once.
	''' </summary>
	Private Shared mo_RpDataAL As ArrayList
	
    ''' <summary>
    ''' Sort mode read from the company settings in Generate and read by RpDataType's comparer while
    ''' mo_RpDataAL.Sort runs.
    ''' </summary>
    Private Shared me_Sort As RegisterSort
	
	
	
    ''' <summary>
    ''' Rebuilds mo_RpDataAL for the controller's DateStart to DateEnd range. For each checking
    ''' account it may add a header row, then detail rows from four families: payroll, Form 1099,
    ''' deposits and payments. Each family is split into active and void items, numbered and
    ''' unnumbered checks, and amount sign, with every split switched by its own company setting.
    ''' Active amounts are summed into one total row per account, void rows are only listed, and the
    ''' list is sorted at the end.
    ''' </summary>
    Public Shared Sub Generate()
		
		'det if generation is permitted; if not, show error and exit
		If go_Permissions.Checked(UserPermission.PayrollDDAH) Then
			go_RpController.PermissionOK = True
		Else
			' Without the first permission the method returns before clearing or refilling
			' mo_RpDataAL. PrintPage tests PermissionOK before it reads the list and prints a
			' no-permission notice instead.
			go_RpController.EnableFileButton = False
			go_RpController.PermissionOK = False
			Exit Sub
		End If
		' Checked only after the first permission passed. Both must hold for PermissionOK to stay
		' True and for any data to be read.
		If go_Permissions.Checked(UserPermission.ManPayrollCount) Then
			go_RpController.PermissionOK = True
		Else
			go_RpController.EnableFileButton = False
			go_RpController.PermissionOK = False
			Exit Sub
		End If
		
		' One command object serves every query below. Each reader is closed before the command is
		' executed again on the same connection.
		Dim o_Command As OleDb.OleDbCommand
		Dim o_Reader As OleDb.OleDbDataReader
		' When True, direct deposit rows show the deposit Account in the Number column; otherwise
		' Number is empty.
		Dim bIncludeDDAcct As Boolean
		Dim e_NameFormat As cEnum.FormatName
		
		Dim oRpData As RpDataType
		Dim iAccount As Integer
		
		Dim sTemp As String
		Dim sTemp2 As String
		
		' Running total of the current account's non-void amounts. It is reset at the start of
		' each account and written into that account's total row.
		Dim dAccTotal As Decimal
		
		'IntA = cleared
		
		mo_RpDataAL = New ArrayList
		
		' Name order passed to cGen.FormatName for every employee and 1099 recipient payee;
		' FirstMiddleLast is used when the setting is missing.
		e_NameFormat = go_Company.GetSetting("Check Options", "Payroll Name Format", cEnum.FormatName.FirstMiddleLast)
		
		' MiscIntA carries the Include Cleared choice to PrintPage and SendToFile_Text, which add
		' the Cleared column only when it is set. CBool on the stored text turns '0' into False
		' and any other number into True.
		If CBool(go_Company.GetSetting("Reports:PD_Register", "Include Cleared", "1")) Then
			go_RpController.MiscIntA = 1
		Else
			go_RpController.MiscIntA = 0
		End If
		
		' The default '1' means direct deposit account numbers are shown unless a company stores
		' '0'.
		bIncludeDDAcct = CBool(go_Company.GetSetting("Reports:PD_Register", "Include DD Account", "1"))
		
		'determine sort option
		me_Sort = CType(go_Company.GetSetting("Reports:PD_Register", "Sort Option", 1), RegisterSort)
		
		'get checking accounts
		o_Command = New OleDb.OleDbCommand
		' Uses the company's connection as it is; Generate neither opens nor closes it.
		o_Command.Connection = go_Company.Connection
		
		' Selects active, non-trust accounts flagged for the register, in list position order.
		' That order becomes each row's Account index and therefore the order of the report.
		o_Command.CommandText = "SELECT Id, Title, InRegister " & _
		"FROM aCkAct " & _
		"WHERE Status = " & cEnumB.RecordStatus.Active & " " & _
		"AND RecordType <> " & cEnumB.CheckingAccountType.Trust & " " & _
		"AND InRegister <> 0 " & _
		"ORDER BY ListPosition"
		
		o_Reader = o_Command.ExecuteReader
		
		Dim o_AcctAL As New ArrayList
		
		Do While o_Reader.Read
			If CBool(o_Reader("InRegister")) Then
				' Each cListItem pairs the account title, used by the header row, with the account
				' Id, used in every per-account WHERE clause below.
				o_AcctAL.Add(New cListItem(CStr(o_Reader("Title")), _
				CInt(o_Reader("Id"))))
			End If
		Loop
		' Closed before the per-account queries run on o_Command again.
		o_Reader.Close()
		
		' With no qualifying accounts this loop does not run and mo_RpDataAL stays empty, which
		' PrintPage reports as a period with no items.
		For iAccount = 0 To o_AcctAL.Count - 1
			
			dAccTotal = CDec(0)
			
			' A header naming the account is added only when more than one account is reported.
			' With a single account the rows start directly with its detail items.
			If o_AcctAL.Count > 1 Then
				oRpData = New RpDataType
				With oRpData
					.Account = iAccount
					' Position 1 keeps the header ahead of every detail row of the same account in
					' every sort mode.
					.Position = 1
					.Source = RegisterSource.Header
					' The header reuses Payee to carry the account title, which PrintPage centres
					' and SendToFile_Text writes in the Payee column.
					.Payee = CType(o_AcctAL(iAccount), cListItem).Display
				End With
				mo_RpDataAL.Add(oRpData)
			End If
			
			'include regular checks?
			If CBool(go_Company.GetSetting("Reports:PD_Register", "Payroll:Act", "1")) Then
				
				' Base query for active payroll checks of this account whose PayDate falls in the
				' range, with BETWEEN including both end dates. Check-number and amount filters
				' are appended below, and each category setting defaults to '1' (included).
				sTemp2 = "SELECT aPy.Id, Cleared, PayDate, " & _
				"CheckNumber, NetPay, DDAmount, " & _
				"Prefix, FirstName, MiddleName, LastName, Suffix " & _
				"FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " & _
				"WHERE aPy.Status = " & cEnumB.RecordStatus.Active & " " & _
				"AND PayDate " & _
				"BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " " & _
				"AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " " & _
				"AND aPy.IdCkAct = " & CType(o_AcctAL(iAccount), cListItem).Id & " "
				
				'include checks with check numbers?
				If CBool(go_Company.GetSetting("Reports:PD_Register", "Payroll:Act:Num", "1")) Then
					
					' CheckNumber >= 0 selects numbered checks. Unnumbered checks are stored as
					' -1, and EFTPS deposit items use -2 further below, so these filters never
					' select the same record twice.
					sTemp = sTemp2 & "AND CheckNumber >= 0 "
					
					'include checks with amt > 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payroll:Act:Num:Plus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND NetPay - DDAmount > 0 "
						
						' The check amount is net pay minus the direct deposit part. For example,
						' NetPay 1000.00 with DDAmount 600.00 gives a 400.00 check row here, while
						' the deposit is listed by the direct deposit queries.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollCheck
								
								' Only positive checks show their stored cleared flag; the zero
								' and negative buckets below always show 'N/A'.
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								' The integer column becomes text, for example 1042 becomes
								' '1042', which the number-first sort can parse back into a
								' number.
								.Number = CStr(o_Reader("CheckNumber"))
								.Void = False
								.PayDate = CDate(o_Reader("PayDate"))
								
								' Builds the payee from the employee name columns in the
								' configured order. CStr fails on a database NULL, so these
								' columns must hold text.
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								' Computed in Decimal with the same expression the SQL filter used
								' to place the row in this bucket.
								.Amount = CDec(o_Reader("NetPay")) - CDec(o_Reader("DDAmount"))
								
								.Type = "Payroll Check"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							' Only active rows are added to dAccTotal.
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt = 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payroll:Act:Num:Zero", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND NetPay - DDAmount = 0 "
						
						' Rows whose check amount is exactly 0, for example NetPay 500.00 fully
						' paid by a 500.00 direct deposit. They are listed but do not change the
						' total.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollCheck
								' Cleared is not shown for zero-amount checks.
								.Cleared = "N/A"
								.Number = CStr(o_Reader("CheckNumber"))
								.Void = False
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("NetPay")) - CDec(o_Reader("DDAmount"))
								.Type = "Payroll Check"
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt < 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payroll:Act:Num:Minus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND NetPay - DDAmount < 0 "
						
						' Negative check amounts, for example NetPay 100.00 with DDAmount 150.00
						' gives -50.00, which lowers the account total.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollCheck
								.Cleared = "N/A"
								.Number = CStr(o_Reader("CheckNumber"))
								.Void = False
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("NetPay")) - CDec(o_Reader("DDAmount"))
								.Type = "Payroll Check"
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							' A negative amount added here reduces dAccTotal.
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
				End If
				
				'include checks without check numbers?
				If CBool(go_Company.GetSetting("Reports:PD_Register", "Payroll:Act:NoNum", "1")) Then
					
					' Checks without a number are stored with CheckNumber -1 and shown with the
					' text 'None'.
					sTemp = sTemp2 & "AND CheckNumber = -1 "
					
					'include checks with amt > 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payroll:Act:NoNum:Plus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND NetPay - DDAmount > 0 "
						
						' Positive unnumbered checks, which keep the cleared flag from the record,
						' like positive numbered checks.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								' 'None' does not parse as a number, so in the number-first sort
								' these rows are compared as text against other numbers.
								.Number = "None"
								.Void = False
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("NetPay")) - CDec(o_Reader("DDAmount"))
								
								.Type = "Payroll Check"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt = 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payroll:Act:NoNum:Zero", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND NetPay - DDAmount = 0 "
						
						' Unnumbered checks with a zero check amount; Cleared shows 'N/A'.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollCheck
								.Cleared = "N/A"
								.Number = "None"
								.Void = False
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("NetPay")) - CDec(o_Reader("DDAmount"))
								.Type = "Payroll Check"
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt < 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payroll:Act:NoNum:Minus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND NetPay - DDAmount < 0 "
						
						' Unnumbered checks with a negative amount, still counted in the total.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollCheck
								.Cleared = "N/A"
								.Number = "None"
								.Void = False
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("NetPay")) - CDec(o_Reader("DDAmount"))
								.Type = "Payroll Check"
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
				End If
				
				'include direct deposits?
				If CBool(go_Company.GetSetting("Reports:PD_Register", "Payroll:Act:DD", "1")) Then
					
					' Direct deposit splits come from aPyDD, one row per split of an active pay
					' record in this account. Only splits with Amount > 0 are read, so zero splits
					' never appear and these rows have no sign buckets.
					sTemp2 = "SELECT aPyDD.Id, PayDate, aPyDD.Cleared, " & _
					 "Account, Amount, " & _
					 "Prefix, FirstName, MiddleName, LastName, Suffix " & _
					 "FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) " & _
					 "INNER JOIN aPyDD ON aPy.Id = aPyDD.IdPy " & _
					 "WHERE aPy.Status = " & cEnumB.RecordStatus.Active & " " & _
					 "AND PayDate " & _
					 "BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " " & _
					 "AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " " & _
					 "AND aPy.IdCkAct = " & CType(o_AcctAL(iAccount), cListItem).Id & " " & _
					 "AND Amount > 0 "
					
					'include only processed
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payroll:Act:DD:Proc", "1")) Then
						
						' The processed and unprocessed filters are opposites, so turning both on
						' lists every split exactly once, and turning both off lists none.
						sTemp = sTemp2 & "AND IsProcessed <> 0"
						
						'get data
						o_Command.CommandText = sTemp
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollDrctDep
								
								' Direct deposit rows always show their own cleared flag, whatever
								' the amount.
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								' Controlled by the Include DD Account setting read at the top.
								If bIncludeDDAcct Then
									.Number = CStr(o_Reader("Account"))
								Else
									.Number = ""
								End If
								
								.Void = False
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								' The split amount is used as stored and added to the total.
								.Amount = CDec(o_Reader("Amount"))
								.Type = "Payroll Drct Dep"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
					'include only unprocessed
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payroll:Act:DD:NotProc", "1")) Then
						
						' IsProcessed = 0 is the opposite of the <> 0 filter above.
						sTemp = sTemp2 & "AND IsProcessed = 0"
						
						'get data
						o_Command.CommandText = sTemp
						' Unprocessed splits are added to the total in the same way as processed
						' ones.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollDrctDep
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								If bIncludeDDAcct Then
									.Number = CStr(o_Reader("Account"))
								Else
									.Number = ""
								End If
								
								.Void = False
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("Amount"))
								.Type = "Payroll Drct Dep"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
				End If
				
			End If
			
			'deal with void checks?
			If CBool(go_Company.GetSetting("Reports:PD_Register", "Payroll:Void", "1")) Then
				
				'reuse sTemp
				sTemp2 = "SELECT aPy.Id, Cleared, PayDate, " & _
				"CheckNumber, NetPay, DDAmount, " & _
				"Prefix, FirstName, MiddleName, LastName, Suffix " & _
				"FROM aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm " & _
				"WHERE aPy.Status = " & cEnumB.RecordStatus.Void & " " & _
				"AND PayDate " & _
				"BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " " & _
				"AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " " & _
				"AND aPy.IdCkAct = " & CType(o_AcctAL(iAccount), cListItem).Id & " "
				
				'include void checks with check numbers?
				If CBool(go_Company.GetSetting("Reports:PD_Register", "Payroll:Void:Num", "1")) Then
					
					' Void payroll checks use the same filters as active ones, with
					' RecordStatus.Void in the base query. Their rows have Void = True and are
					' never added to dAccTotal, so a voided check is still listed but no longer
					' counted.
					sTemp = sTemp2 & "AND CheckNumber >= 0 "
					
					'include checks with amt > 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payroll:Void:Num:Plus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND NetPay - DDAmount > 0 "
						
						' Void payroll checks show 'N/A' for Cleared in every bucket, unlike void
						' deposit and payment checks further below, which keep their stored flag.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollCheck
								.Cleared = "N/A"
								.Number = CStr(o_Reader("CheckNumber"))
								' Marks the row so PrintPage shows the amount as 'Void: [...]' and
								' the text export as 'Void [...]'.
								.Void = True
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("NetPay")) - CDec(o_Reader("DDAmount"))
								
								.Type = "Payroll Check"
								
							End With
							
							' No dAccTotal update for void rows.
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt = 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payroll:Void:Num:Zero", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND NetPay - DDAmount = 0 "
						
						' Void numbered checks with a zero check amount.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollCheck
								.Cleared = "N/A"
								.Number = CStr(o_Reader("CheckNumber"))
								.Void = True
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("NetPay")) - CDec(o_Reader("DDAmount"))
								.Type = "Payroll Check"
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt < 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payroll:Void:Num:Minus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND NetPay - DDAmount < 0 "
						
						' Void numbered checks whose direct deposit was larger than net pay.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollCheck
								.Cleared = "N/A"
								.Number = CStr(o_Reader("CheckNumber"))
								.Void = True
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("NetPay")) - CDec(o_Reader("DDAmount"))
								.Type = "Payroll Check"
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
				End If
				
				'include void checks without check numbers?
				If CBool(go_Company.GetSetting("Reports:PD_Register", "Payroll:Void:NoNum", "1")) Then
					
					' Void checks without a number, again shown as 'None'.
					sTemp = sTemp2 & "AND CheckNumber = -1 "
					
					'include checks with amt > 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payroll:Void:NoNum:Plus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND NetPay - DDAmount > 0 "
						
						' Positive void unnumbered checks; like all void payroll checks they show
						' 'N/A' for Cleared.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollCheck
								.Cleared = "N/A"
								.Number = "None"
								.Void = True
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("NetPay")) - CDec(o_Reader("DDAmount"))
								
								.Type = "Payroll Check"
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt = 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payroll:Void:NoNum:Zero", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND NetPay - DDAmount = 0 "
						
						' Zero-amount void unnumbered checks.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollCheck
								.Cleared = "N/A"
								.Number = "None"
								.Void = True
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("NetPay")) - CDec(o_Reader("DDAmount"))
								.Type = "Payroll Check"
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt < 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payroll:Void:NoNum:Minus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND NetPay - DDAmount < 0 "
						
						' Negative void unnumbered checks.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollCheck
								.Cleared = "N/A"
								.Number = "None"
								.Void = True
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("NetPay")) - CDec(o_Reader("DDAmount"))
								
								.Type = "Payroll Check"
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
				End If
				
				'include void direct deposits?
				If CBool(go_Company.GetSetting("Reports:PD_Register", "Payroll:Void:DD", "1")) Then
					
					'reuse sTemp
					sTemp2 = "SELECT aPyDD.Id, PayDate, aPyDD.Cleared, " & _
					"Account, Amount, " & _
					"Prefix, FirstName, MiddleName, LastName, Suffix " & _
					"FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) " & _
					"INNER JOIN aPyDD ON aPy.Id = aPyDD.IdPy " & _
					"WHERE aPy.Status = " & cEnumB.RecordStatus.Void & " " & _
					"AND PayDate " & _
					"BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " " & _
					"AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " " & _
					"AND aPy.IdCkAct = " & CType(o_AcctAL(iAccount), cListItem).Id & " " & _
					"AND Amount > 0 "
					
					'include only processed
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payroll:Void:DD:Proc", "1")) Then
						
						' Void direct deposit splits show 'N/A' for Cleared whatever the stored
						' flag says, and are listed but not totalled.
						sTemp = sTemp2 & "AND IsProcessed <> 0"
						
						'get data
						o_Command.CommandText = sTemp
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollDrctDep
								
								.Cleared = "N/A"
								
								If bIncludeDDAcct Then
									.Number = CStr(o_Reader("Account"))
								Else
									.Number = ""
								End If
								
								' Marks the split as void for both output routines.
								.Void = True
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("Amount"))
								.Type = "Payroll Drct Dep"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
					'include only unprocessed
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payroll:Void:DD:NotProc", "1")) Then
						
						' Unprocessed void splits, the opposite of the query above.
						sTemp = sTemp2 & "AND IsProcessed = 0"
						
						'get data
						o_Command.CommandText = sTemp
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollDrctDep
								
								.Cleared = "N/A"
								
								If bIncludeDDAcct Then
									.Number = CStr(o_Reader("Account"))
								Else
									.Number = ""
								End If
								
								.Void = True
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("Amount"))
								.Type = "Payroll Drct Dep"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
				End If
			End If
			
			'****************************************************************
			'1099 items
			'****************************************************************
			
			'include 1099 checks?
			If CBool(go_Company.GetSetting("Reports:PD_Register", "1099:Act", "1")) Then
				
				' The Form 1099 section repeats the payroll pattern against the recipient tables
				' aRc and aPa instead of aEm and aPy, with the same check-number, sign, cleared
				' and void rules.
				sTemp2 = "SELECT aPa.Id, Cleared, PayDate, " & _
				"CheckNumber, NetPay, DDAmount, " & _
				"Prefix, FirstName, MiddleName, LastName, Suffix " & _
				"FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc " & _
				"WHERE aPa.Status = " & cEnumB.RecordStatus.Active & " " & _
				"AND PayDate " & _
				"BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " " & _
				"AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " " & _
				"AND aPa.IdCkAct = " & CType(o_AcctAL(iAccount), cListItem).Id & " "
				
				'include checks with check numbers?
				If CBool(go_Company.GetSetting("Reports:PD_Register", "1099:Act:Num", "1")) Then
					
					' Numbered 1099 checks.
					sTemp = sTemp2 & "AND CheckNumber >= 0 "
					
					'include checks with amt > 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "1099:Act:Num:Plus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND NetPay - DDAmount > 0 "
						
						' Positive 1099 check amounts, NetPay minus DDAmount, as for payroll.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								' 1099 rows reuse the payroll source value. Only the Type text
								' 'Form 1099 Check' sets them apart in the output and in the
								' Type-based sorts.
								.Source = cEnumB.RegisterSource.PayrollCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = CStr(o_Reader("CheckNumber"))
								.Void = False
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("NetPay")) - CDec(o_Reader("DDAmount"))
								
								.Type = "Form 1099 Check"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt = 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "1099:Act:Num:Zero", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND NetPay - DDAmount = 0 "
						
						' Zero-amount numbered 1099 checks, shown with 'N/A' for Cleared.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollCheck
								.Cleared = "N/A"
								.Number = CStr(o_Reader("CheckNumber"))
								.Void = False
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("NetPay")) - CDec(o_Reader("DDAmount"))
								.Type = "Form 1099 Check"
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt < 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "1099:Act:Num:Minus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND NetPay - DDAmount < 0 "
						
						' Negative numbered 1099 checks, which lower the total.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollCheck
								.Cleared = "N/A"
								.Number = CStr(o_Reader("CheckNumber"))
								.Void = False
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("NetPay")) - CDec(o_Reader("DDAmount"))
								.Type = "Form 1099 Check"
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
				End If
				
				'include checks without check numbers?
				If CBool(go_Company.GetSetting("Reports:PD_Register", "1099:Act:NoNum", "1")) Then
					
					' Unnumbered 1099 checks, stored with CheckNumber -1.
					sTemp = sTemp2 & "AND CheckNumber = -1 "
					
					'include checks with amt > 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "1099:Act:NoNum:Plus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND NetPay - DDAmount > 0 "
						
						' Positive unnumbered 1099 checks keep their cleared flag.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = "None"
								.Void = False
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("NetPay")) - CDec(o_Reader("DDAmount"))
								
								.Type = "Form 1099 Check"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt = 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "1099:Act:NoNum:Zero", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND NetPay - DDAmount = 0 "
						
						' Zero-amount unnumbered 1099 checks.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollCheck
								.Cleared = "N/A"
								.Number = "None"
								.Void = False
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("NetPay")) - CDec(o_Reader("DDAmount"))
								.Type = "Form 1099 Check"
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt < 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "1099:Act:NoNum:Minus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND NetPay - DDAmount < 0 "
						
						' Negative unnumbered 1099 checks.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollCheck
								.Cleared = "N/A"
								.Number = "None"
								.Void = False
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("NetPay")) - CDec(o_Reader("DDAmount"))
								.Type = "Form 1099 Check"
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
				End If
				
				'include direct deposits?
				If CBool(go_Company.GetSetting("Reports:PD_Register", "1099:Act:DD", "1")) Then
					
					' 1099 direct deposit splits from aPaDD. Cleared is qualified with its table
					' because aPa also has a Cleared column, as the check queries show.
					sTemp2 = "SELECT aPaDD.Id, aPa.PayDate, aPaDD.Cleared, " & _
					 "aPaDD.Account, aPaDD.Amount, " & _
					 "Prefix, FirstName, MiddleName, LastName, Suffix " & _
					 "FROM (aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc) " & _
					 "INNER JOIN aPaDD ON aPa.Id = aPaDD.IdPa " & _
					 "WHERE aPa.Status = " & cEnumB.RecordStatus.Active & " " & _
					 "AND PayDate " & _
					 "BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " " & _
					 "AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " " & _
					 "AND aPa.IdCkAct = " & CType(o_AcctAL(iAccount), cListItem).Id & " " & _
					 "AND Amount > 0 "
					
					'include only processed
					If CBool(go_Company.GetSetting("Reports:PD_Register", "1099:Act:DD:Proc", "1")) Then
						
						' Processed 1099 splits, added to the total.
						sTemp = sTemp2 & "AND IsProcessed <> 0"
						
						'get data
						o_Command.CommandText = sTemp
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								' Uses the payroll direct deposit source; only Type marks these
								' rows as Form 1099.
								.Source = cEnumB.RegisterSource.PayrollDrctDep
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								If bIncludeDDAcct Then
									.Number = CStr(o_Reader("Account"))
								Else
									.Number = ""
								End If
								
								.Void = False
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("Amount"))
								.Type = "Form 1099 Drct Dep"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
					'include only unprocessed
					If CBool(go_Company.GetSetting("Reports:PD_Register", "1099:Act:DD:NotProc", "1")) Then
						
						' Unprocessed 1099 splits, the opposite of the query above.
						sTemp = sTemp2 & "AND IsProcessed = 0"
						
						'get data
						o_Command.CommandText = sTemp
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollDrctDep
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								If bIncludeDDAcct Then
									.Number = CStr(o_Reader("Account"))
								Else
									.Number = ""
								End If
								
								.Void = False
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("Amount"))
								.Type = "Form 1099 Drct Dep"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
				
				End If
				
			End If
			
			'deal with void checks?
			If CBool(go_Company.GetSetting("Reports:PD_Register", "1099:Void", "1")) Then
				
				'reuse sTemp
				sTemp2 = "SELECT aPa.Id, Cleared, PayDate, " & _
				"CheckNumber, NetPay, DDAmount, " & _
				"Prefix, FirstName, MiddleName, LastName, Suffix " & _
				"FROM aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc " & _
				"WHERE aPa.Status = " & cEnumB.RecordStatus.Void & " " & _
				"AND PayDate " & _
				"BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " " & _
				"AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " " & _
				"AND aPa.IdCkAct = " & CType(o_AcctAL(iAccount), cListItem).Id & " "
				
				'include void checks with check numbers?
				If CBool(go_Company.GetSetting("Reports:PD_Register", "1099:Void:Num", "1")) Then
					
					' Void 1099 checks are listed with Void = True and 'N/A' for Cleared, and are
					' never totalled.
					sTemp = sTemp2 & "AND CheckNumber >= 0 "
					
					'include checks with amt > 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "1099:Void:Num:Plus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND NetPay - DDAmount > 0 "
						
						' Positive void numbered 1099 checks.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollCheck
								.Cleared = "N/A"
								.Number = CStr(o_Reader("CheckNumber"))
								.Void = True
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("NetPay")) - CDec(o_Reader("DDAmount"))
								
								.Type = "Form 1099 Check"
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt = 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "1099:Void:Num:Zero", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND NetPay - DDAmount = 0 "
						
						' Zero-amount void numbered 1099 checks.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollCheck
								.Cleared = "N/A"
								.Number = CStr(o_Reader("CheckNumber"))
								.Void = True
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("NetPay")) - CDec(o_Reader("DDAmount"))
								.Type = "Form 1099 Check"
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt < 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "1099:Void:Num:Minus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND NetPay - DDAmount < 0 "
						
						' Negative void numbered 1099 checks.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollCheck
								.Cleared = "N/A"
								.Number = CStr(o_Reader("CheckNumber"))
								.Void = True
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("NetPay")) - CDec(o_Reader("DDAmount"))
								.Type = "Form 1099 Check"
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
				End If
				
				'include void checks without check numbers?
				If CBool(go_Company.GetSetting("Reports:PD_Register", "1099:Void:NoNum", "1")) Then
					
					' Void 1099 checks without a number, shown as 'None'.
					sTemp = sTemp2 & "AND CheckNumber = -1 "
					
					'include checks with amt > 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "1099:Void:NoNum:Plus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND NetPay - DDAmount > 0 "
						
						' Positive void unnumbered 1099 checks.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollCheck
								.Cleared = "N/A"
								.Number = "None"
								.Void = True
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("NetPay")) - CDec(o_Reader("DDAmount"))
								
								.Type = "Form 1099 Check"
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt = 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "1099:Void:NoNum:Zero", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND NetPay - DDAmount = 0 "
						
						' Zero-amount void unnumbered 1099 checks.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollCheck
								.Cleared = "N/A"
								.Number = "None"
								.Void = True
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("NetPay")) - CDec(o_Reader("DDAmount"))
								.Type = "Form 1099 Check"
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt < 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "1099:Void:NoNum:Minus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND NetPay - DDAmount < 0 "
						
						' Negative void unnumbered 1099 checks.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollCheck
								.Cleared = "N/A"
								.Number = "None"
								.Void = True
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("NetPay")) - CDec(o_Reader("DDAmount"))
								
								.Type = "Form 1099 Check"
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
				End If
				
				'include void direct deposits?
				If CBool(go_Company.GetSetting("Reports:PD_Register", "1099:Void:DD", "1")) Then
					
					'reuse sTemp
					sTemp2 = "SELECT aPaDD.Id, aPa.PayDate, aPaDD.Cleared, " & _
					 "aPaDD.Account, aPaDD.Amount, " & _
					 "Prefix, FirstName, MiddleName, LastName, Suffix " & _
					 "FROM (aRc INNER JOIN aPa ON aRc.Id = aPa.IdRc) " & _
					 "INNER JOIN aPaDD ON aPa.Id = aPaDD.IdPa " & _
					 "WHERE aPa.Status = " & cEnumB.RecordStatus.Void & " " & _
					 "AND PayDate " & _
					 "BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " " & _
					 "AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " " & _
					 "AND aPa.IdCkAct = " & CType(o_AcctAL(iAccount), cListItem).Id & " " & _
					 "AND Amount > 0 "
					
					'include only processed
					If CBool(go_Company.GetSetting("Reports:PD_Register", "1099:Void:DD:Proc", "1")) Then
						
						' Processed void 1099 direct deposit splits.
						sTemp = sTemp2 & "AND IsProcessed <> 0"
						
						'get data
						o_Command.CommandText = sTemp
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollDrctDep
								
								' Cleared is forced to 'N/A' for void splits.
								.Cleared = "N/A"
								
								If bIncludeDDAcct Then
									.Number = CStr(o_Reader("Account"))
								Else
									.Number = ""
								End If
								
								.Void = True
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("Amount"))
								.Type = "Form 1099 Drct Dep"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
					'include only unprocessed
					If CBool(go_Company.GetSetting("Reports:PD_Register", "1099:Void:DD:NotProc", "1")) Then
						
						' Unprocessed void 1099 splits; like the processed ones they are not
						' totalled.
						sTemp = sTemp2 & "AND IsProcessed = 0"
						
						'get data
						o_Command.CommandText = sTemp
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PayrollDrctDep
								
								.Cleared = "N/A"
								
								If bIncludeDDAcct Then
									.Number = CStr(o_Reader("Account"))
								Else
									.Number = ""
								End If
								
								.Void = True
								.PayDate = CDate(o_Reader("PayDate"))
								
								.Payee = cGen.FormatName(e_NameFormat, CStr(o_Reader("FirstName")), _
								CStr(o_Reader("MiddleName")), CStr(o_Reader("LastName")), _
								CStr(o_Reader("Prefix")), CStr(o_Reader("Suffix")))
								
								.Amount = CDec(o_Reader("Amount"))
								.Type = "Form 1099 Drct Dep"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
				End If
			End If
			
			'****************************************************************
			'other
			'****************************************************************
			
			'include Deposits?
			If CBool(go_Company.GetSetting("Reports:PD_Register", "Deposit:Act", "1")) Then
				
				' Deposits are aPmt records with TaxDed = Deposit, joined to aCoDpo for the Title.
				' The check amount leaves out the EFTPS part, which is listed as its own row
				' further below.
				sTemp2 = "SELECT aPmt.Id, Cleared, " & _
				"DateOfPayment, " & _
				"CheckNumber, PaymentAmount, " & _
				"aPmt.DDIsActive, " & _
				"aPmt.DDAccount, DDAmount, DDCleared, " & _
				"EFTPSIsActive, EFTPSNumber, EFTPSAmount, EFTPSCleared, " & _
				"Title, Payee " & _
				"FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
				"WHERE aPmt.Status = " & cEnumB.RecordStatus.Active & " " & _
				"AND TaxDed = " & cEnumB.TaxDed.Deposit & _
				" AND DateOfPayment " & _
				"BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " " & _
				"AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " " & _
				"AND aPmt.IdCkAct = " & CType(o_AcctAL(iAccount), cListItem).Id & " "
				
				'deposit checks
				If CBool(go_Company.GetSetting("Reports:PD_Register", "Deposit:Act:Num", "1")) Then
					
					' Numbered deposit checks.
					sTemp = sTemp2 & "AND CheckNumber >= 0 "
					
					'include checks with amt > 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Deposit:Act:Num:Plus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND PaymentAmount - EFTPSAmount > 0 "
						
						' Example: a 900.00 payment with 300.00 sent by EFTPS gives a 600.00 check
						' row here and, if enabled, a 300.00 EFTPS row below.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.DepositCheck
								
								' Deposit checks show their stored cleared flag in every sign
								' bucket, unlike payroll zero and negative checks.
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = CStr(o_Reader("CheckNumber"))
								.Void = False
								
								.PayDate = CDate(o_Reader("DateOfPayment"))
								
								' A blank or spaces-only Payee is replaced by the Title in
								' brackets, so these rows never print an empty payee.
								If Trim(CStr(o_Reader("Payee"))) <> "" Then
									.Payee = CStr(o_Reader("Payee"))
								Else
									.Payee = "[" & CStr(o_Reader("Title")) & "]"
								End If
								
								.Amount = CDec(o_Reader("PaymentAmount")) - CDec(o_Reader("EFTPSAmount"))
								.Type = "Deposit Check"
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt = 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Deposit:Act:Num:Zero", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND PaymentAmount - EFTPSAmount = 0 "
						
						' Zero-amount numbered deposits, for example a payment sent entirely by
						' EFTPS, still counted in the total with 0.00.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.DepositCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = CStr(o_Reader("CheckNumber"))
								.Void = False
								
								.PayDate = CDate(o_Reader("DateOfPayment"))
								
								If Trim(CStr(o_Reader("Payee"))) <> "" Then
									.Payee = CStr(o_Reader("Payee"))
								Else
									.Payee = "[" & CStr(o_Reader("Title")) & "]"
								End If
								
								.Amount = CDec(o_Reader("PaymentAmount")) - CDec(o_Reader("EFTPSAmount"))
								.Type = "Deposit Check"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt < 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Deposit:Act:Num:Minus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND PaymentAmount - EFTPSAmount < 0 "
						
						' Negative numbered deposits, which lower the total.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.DepositCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = CStr(o_Reader("CheckNumber"))
								.Void = False
								
								.PayDate = CDate(o_Reader("DateOfPayment"))
								
								If Trim(CStr(o_Reader("Payee"))) <> "" Then
									.Payee = CStr(o_Reader("Payee"))
								Else
									.Payee = "[" & CStr(o_Reader("Title")) & "]"
								End If
								
								.Amount = CDec(o_Reader("PaymentAmount")) - CDec(o_Reader("EFTPSAmount"))
								.Type = "Deposit Check"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
				End If
				
				'include deposit tickets without check numbers?
				If CBool(go_Company.GetSetting("Reports:PD_Register", "Deposit:Act:NoNum", "1")) Then
					
					' Deposits without a check number, stored as -1.
					sTemp = sTemp2 & "AND CheckNumber = -1 "
					
					'include checks with amt > 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Deposit:Act:NoNum:Plus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND PaymentAmount - EFTPSAmount > 0 "
						
						' Positive unnumbered deposits.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.DepositCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = "None"
								.Void = False
								
								.PayDate = CDate(o_Reader("DateOfPayment"))
								
								If Trim(CStr(o_Reader("Payee"))) <> "" Then
									.Payee = CStr(o_Reader("Payee"))
								Else
									.Payee = "[" & CStr(o_Reader("Title")) & "]"
								End If
								
								.Amount = CDec(o_Reader("PaymentAmount")) - CDec(o_Reader("EFTPSAmount"))
								.Type = "Deposit Check"
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt = 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Deposit:Act:NoNum:Zero", "0")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND PaymentAmount - EFTPSAmount = 0 "
						
						' Unlike the numbered buckets, the zero bucket for unnumbered deposits
						' defaults to '0' (off), so a company must store '1' to list them.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.DepositCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = "None"
								.Void = False
								
								.PayDate = CDate(o_Reader("DateOfPayment"))
								
								If Trim(CStr(o_Reader("Payee"))) <> "" Then
									.Payee = CStr(o_Reader("Payee"))
								Else
									.Payee = "[" & CStr(o_Reader("Title")) & "]"
								End If
								
								.Amount = CDec(o_Reader("PaymentAmount")) - CDec(o_Reader("EFTPSAmount"))
								.Type = "Deposit Check"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt < 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Deposit:Act:NoNum:Minus", "0")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND PaymentAmount - EFTPSAmount < 0 "
						
						' The negative bucket for unnumbered deposits also defaults to off.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.DepositCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = "None"
								.Void = False
								
								.PayDate = CDate(o_Reader("DateOfPayment"))
								
								If Trim(CStr(o_Reader("Payee"))) <> "" Then
									.Payee = CStr(o_Reader("Payee"))
								Else
									.Payee = "[" & CStr(o_Reader("Title")) & "]"
								End If
								
								.Amount = CDec(o_Reader("PaymentAmount")) - CDec(o_Reader("EFTPSAmount"))
								.Type = "Deposit Check"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
				End If
				
				'include EFTPS?
				If CBool(go_Company.GetSetting("Reports:PD_Register", "Deposit:Act:EFTPS", "1")) Then
					
					' EFTPS items are the records stored with CheckNumber -2. They skip the
					' check-number settings, are switched only by Deposit:Act:EFTPS, and only rows
					' with a positive EFTPS amount are read.
					o_Command.CommandText = sTemp2 & _
					"AND CheckNumber = -2 " & _
					"AND EFTPSAmount > 0 "
					
					o_Reader = o_Command.ExecuteReader
					
					'add to pool
					Do While o_Reader.Read
						oRpData = New RpDataType
						With oRpData
							
							.Account = iAccount
							.Position = 2
							.Source = cEnumB.RegisterSource.DepositEFTPS
							
							' Cleared comes from EFTPSCleared rather than the check's Cleared
							' column.
							If CBool(o_Reader("EFTPSCleared")) Then
								.Cleared = "Yes"
							Else
								.Cleared = "No"
							End If
							
							' The stored EFTPS number fills the Number column.
							.Number = CStr(o_Reader("EFTPSNumber"))
							.Void = False
							
							.PayDate = CDate(o_Reader("DateOfPayment"))
							
							If Trim(CStr(o_Reader("Payee"))) <> "" Then
								.Payee = CStr(o_Reader("Payee"))
							Else
								.Payee = "[" & CStr(o_Reader("Title")) & "]"
							End If
							
							' The full EFTPS amount, which is the part left out of the deposit
							' check rows, is added to the total.
							.Amount = CDec(o_Reader("EFTPSAmount"))
							.Type = "Deposit EFTPS"
							
						End With
						
						mo_RpDataAL.Add(oRpData)
						
						dAccTotal = dAccTotal + oRpData.Amount
					Loop
					
					o_Reader.Close()
				End If
					
			End If
			
			'deal with void items
			If CBool(go_Company.GetSetting("Reports:PD_Register", "Deposit:Void", "1")) Then
				
				sTemp2 = "SELECT aPmt.Id, Cleared, " & _
				"DateOfPayment, " & _
				"CheckNumber, PaymentAmount, " & _
				"aPmt.DDIsActive, " & _
				"aPmt.DDAccount, DDAmount, DDCleared, " & _
				"EFTPSIsActive, EFTPSNumber, EFTPSAmount, EFTPSCleared, " & _
				"Title, Payee " & _
				"FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
				"WHERE aPmt.Status = " & cEnumB.RecordStatus.Void & " " & _
				"AND TaxDed = " & cEnumB.TaxDed.Deposit & _
				" AND DateOfPayment " & _
				"BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " " & _
				"AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " " & _
				"AND aPmt.IdCkAct = " & CType(o_AcctAL(iAccount), cListItem).Id & " "
				
				'deposit checks
				If CBool(go_Company.GetSetting("Reports:PD_Register", "Deposit:Void:Num", "1")) Then
					
					' Void deposit checks keep their stored cleared flag but are not totalled.
					sTemp = sTemp2 & "AND CheckNumber >= 0 "
					
					'include checks with amt > 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Deposit:Void:Num:Plus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND PaymentAmount - EFTPSAmount > 0 "
						
						' Positive void numbered deposits.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.DepositCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = CStr(o_Reader("CheckNumber"))
								.Void = True
								
								.PayDate = CDate(o_Reader("DateOfPayment"))
								
								If Trim(CStr(o_Reader("Payee"))) <> "" Then
									.Payee = CStr(o_Reader("Payee"))
								Else
									.Payee = "[" & CStr(o_Reader("Title")) & "]"
								End If
								
								.Amount = CDec(o_Reader("PaymentAmount")) - CDec(o_Reader("EFTPSAmount"))
								.Type = "Deposit Check"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt = 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Deposit:Void:Num:Zero", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND PaymentAmount - EFTPSAmount = 0 "
						
						' Zero-amount void numbered deposits; the void zero bucket defaults to on,
						' unlike the active unnumbered one.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.DepositCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = CStr(o_Reader("CheckNumber"))
								.Void = True
								
								.PayDate = CDate(o_Reader("DateOfPayment"))
								
								If Trim(CStr(o_Reader("Payee"))) <> "" Then
									.Payee = CStr(o_Reader("Payee"))
								Else
									.Payee = "[" & CStr(o_Reader("Title")) & "]"
								End If
								
								.Amount = CDec(o_Reader("PaymentAmount")) - CDec(o_Reader("EFTPSAmount"))
								.Type = "Deposit Check"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt < 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Deposit:Void:Num:Minus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND PaymentAmount - EFTPSAmount < 0 "
						
						' Negative void numbered deposits.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.DepositCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = CStr(o_Reader("CheckNumber"))
								.Void = True
								
								.PayDate = CDate(o_Reader("DateOfPayment"))
								
								If Trim(CStr(o_Reader("Payee"))) <> "" Then
									.Payee = CStr(o_Reader("Payee"))
								Else
									.Payee = "[" & CStr(o_Reader("Title")) & "]"
								End If
								
								.Amount = CDec(o_Reader("PaymentAmount")) - CDec(o_Reader("EFTPSAmount"))
								.Type = "Deposit Check"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
				End If
				
				'include deposit tickets without check numbers?
				If CBool(go_Company.GetSetting("Reports:PD_Register", "Deposit:Void:NoNum", "1")) Then
					
					' Void deposits without a check number.
					sTemp = sTemp2 & "AND CheckNumber = -1 "
					
					'include checks with amt > 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Deposit:Void:NoNum:Plus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND PaymentAmount - EFTPSAmount > 0 "
						
						' Positive void unnumbered deposits.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.DepositCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = "None"
								.Void = True
								
								.PayDate = CDate(o_Reader("DateOfPayment"))
								
								If Trim(CStr(o_Reader("Payee"))) <> "" Then
									.Payee = CStr(o_Reader("Payee"))
								Else
									.Payee = "[" & CStr(o_Reader("Title")) & "]"
								End If
								
								.Amount = CDec(o_Reader("PaymentAmount")) - CDec(o_Reader("EFTPSAmount"))
								.Type = "Deposit Check"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt = 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Deposit:Void:NoNum:Zero", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND PaymentAmount - EFTPSAmount = 0 "
						
						' Zero-amount void unnumbered deposits.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.DepositCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = "None"
								.Void = True
								
								.PayDate = CDate(o_Reader("DateOfPayment"))
								
								If Trim(CStr(o_Reader("Payee"))) <> "" Then
									.Payee = CStr(o_Reader("Payee"))
								Else
									.Payee = "[" & CStr(o_Reader("Title")) & "]"
								End If
								
								.Amount = CDec(o_Reader("PaymentAmount")) - CDec(o_Reader("EFTPSAmount"))
								.Type = "Deposit Check"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt < 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Deposit:Void:NoNum:Minus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND PaymentAmount - EFTPSAmount < 0 "
						
						' Negative void unnumbered deposits.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.DepositCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = "None"
								.Void = True
								
								.PayDate = CDate(o_Reader("DateOfPayment"))
								
								If Trim(CStr(o_Reader("Payee"))) <> "" Then
									.Payee = CStr(o_Reader("Payee"))
								Else
									.Payee = "[" & CStr(o_Reader("Title")) & "]"
								End If
								
								.Amount = CDec(o_Reader("PaymentAmount")) - CDec(o_Reader("EFTPSAmount"))
								.Type = "Deposit Check"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
				End If
				
				'include EFTPS?
				If CBool(go_Company.GetSetting("Reports:PD_Register", "Deposit:Void:EFTPS", "1")) Then
					
					' Void EFTPS reads every void record with CheckNumber -2, with no EFTPSAmount
					' filter, so zero EFTPS amounts appear too. The Number column shows the fixed
					' text 'EFTPS' rather than the stored number.
					o_Command.CommandText = sTemp2 & _
					"AND CheckNumber = -2 "
					
					o_Reader = o_Command.ExecuteReader
					
					'add to pool
					Do While o_Reader.Read
						oRpData = New RpDataType
						With oRpData
							
							.Account = iAccount
							.Position = 2
							.Source = cEnumB.RegisterSource.DepositEFTPS
							
							If CBool(o_Reader("EFTPSCleared")) Then
								.Cleared = "Yes"
							Else
								.Cleared = "No"
							End If
							
							.Number = "EFTPS"
							' Listed as void and not added to the total.
							.Void = True
							
							.PayDate = CDate(o_Reader("DateOfPayment"))
							
							If Trim(CStr(o_Reader("Payee"))) <> "" Then
								.Payee = CStr(o_Reader("Payee"))
							Else
								.Payee = "[" & CStr(o_Reader("Title")) & "]"
							End If
							
							.Amount = CDec(o_Reader("EFTPSAmount"))
							.Type = "Deposit EFTPS"
							
						End With
						
						mo_RpDataAL.Add(oRpData)
						
					Loop
					
					o_Reader.Close()
				End If
				
			End If
			
			
			'include Payments?
			If CBool(go_Company.GetSetting("Reports:PD_Register", "Payment:Act", "1")) Then
				
				' Payments are aPmt records with TaxDed = NonTaxPay. Here the check amount
				' subtracts DDAmount rather than EFTPSAmount, and no separate EFTPS or direct
				' deposit rows are built for payments.
				sTemp2 = "SELECT aPmt.Id, Cleared, " & _
				"DateOfPayment, " & _
				"CheckNumber, PaymentAmount, " & _
				"aPmt.DDIsActive, " & _
				"aPmt.DDAccount, DDAmount, DDCleared, " & _
				"EFTPSIsActive, EFTPSNumber, EFTPSAmount, EFTPSCleared, " & _
				"Title, Payee " & _
				"FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
				"WHERE aPmt.Status = " & cEnumB.RecordStatus.Active & " " & _
				"AND TaxDed = " & cEnumB.TaxDed.NonTaxPay & _
				" AND DateOfPayment " & _
				"BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " " & _
				"AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " " & _
				"AND aPmt.IdCkAct = " & CType(o_AcctAL(iAccount), cListItem).Id & " "
				
				'Payment checks
				If CBool(go_Company.GetSetting("Reports:PD_Register", "Payment:Act:Num", "1")) Then
					
					' Numbered payment checks.
					sTemp = sTemp2 & "AND CheckNumber >= 0 "
					
					'include checks with amt > 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payment:Act:Num:Plus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND PaymentAmount - DDAmount > 0 "
						
						' Example: PaymentAmount 250.00 with DDAmount 0 gives a 250.00 check row
						' in this bucket.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								' Every payment row uses the PaymentCheck source with Type
								' 'Payment Check'.
								.Source = cEnumB.RegisterSource.PaymentCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = CStr(o_Reader("CheckNumber"))
								.Void = False
								
								.PayDate = CDate(o_Reader("DateOfPayment"))
								
								If Trim(CStr(o_Reader("Payee"))) <> "" Then
									.Payee = CStr(o_Reader("Payee"))
								Else
									.Payee = "[" & CStr(o_Reader("Title")) & "]"
								End If
								
								.Amount = CDec(o_Reader("PaymentAmount")) - CDec(o_Reader("DDAmount"))
								.Type = "Payment Check"
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt = 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payment:Act:Num:Zero", "0")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND PaymentAmount - DDAmount = 0 "
						
						' The zero and negative active payment buckets, numbered and unnumbered,
						' default to off.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PaymentCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = CStr(o_Reader("CheckNumber"))
								.Void = False
								
								.PayDate = CDate(o_Reader("DateOfPayment"))
								
								If Trim(CStr(o_Reader("Payee"))) <> "" Then
									.Payee = CStr(o_Reader("Payee"))
								Else
									.Payee = "[" & CStr(o_Reader("Title")) & "]"
								End If
								
								.Amount = CDec(o_Reader("PaymentAmount")) - CDec(o_Reader("DDAmount"))
								.Type = "Payment Check"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt < 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payment:Act:Num:Minus", "0")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND PaymentAmount - DDAmount < 0 "
						
						' Negative numbered payments; listed only when the setting is stored as
						' on.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PaymentCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = CStr(o_Reader("CheckNumber"))
								.Void = False
								
								.PayDate = CDate(o_Reader("DateOfPayment"))
								
								If Trim(CStr(o_Reader("Payee"))) <> "" Then
									.Payee = CStr(o_Reader("Payee"))
								Else
									.Payee = "[" & CStr(o_Reader("Title")) & "]"
								End If
								
								.Amount = CDec(o_Reader("PaymentAmount")) - CDec(o_Reader("DDAmount"))
								.Type = "Payment Check"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
				End If
				
				'include Payment tickets without check numbers?
				If CBool(go_Company.GetSetting("Reports:PD_Register", "Payment:Act:NoNum", "1")) Then
					
					' Payments without a check number.
					sTemp = sTemp2 & "AND CheckNumber = -1 "
					
					'include checks with amt > 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payment:Act:NoNum:Plus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND PaymentAmount - DDAmount > 0 "
						
						' Positive unnumbered payments, which keep their stored cleared flag like
						' every payment row.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PaymentCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = "None"
								.Void = False
								
								.PayDate = CDate(o_Reader("DateOfPayment"))
								
								If Trim(CStr(o_Reader("Payee"))) <> "" Then
									.Payee = CStr(o_Reader("Payee"))
								Else
									.Payee = "[" & CStr(o_Reader("Title")) & "]"
								End If
								
								.Amount = CDec(o_Reader("PaymentAmount")) - CDec(o_Reader("DDAmount"))
								.Type = "Payment Check"
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt = 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payment:Act:NoNum:Zero", "0")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND PaymentAmount - DDAmount = 0 "
						
						' Zero-amount unnumbered payments, off by default.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PaymentCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = "None"
								.Void = False
								
								.PayDate = CDate(o_Reader("DateOfPayment"))
								
								If Trim(CStr(o_Reader("Payee"))) <> "" Then
									.Payee = CStr(o_Reader("Payee"))
								Else
									.Payee = "[" & CStr(o_Reader("Title")) & "]"
								End If
								
								.Amount = CDec(o_Reader("PaymentAmount")) - CDec(o_Reader("DDAmount"))
								.Type = "Payment Check"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt < 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payment:Act:NoNum:Minus", "0")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND PaymentAmount - DDAmount < 0 "
						
						' Negative unnumbered payments, off by default.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PaymentCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = "None"
								.Void = False
								
								.PayDate = CDate(o_Reader("DateOfPayment"))
								
								If Trim(CStr(o_Reader("Payee"))) <> "" Then
									.Payee = CStr(o_Reader("Payee"))
								Else
									.Payee = "[" & CStr(o_Reader("Title")) & "]"
								End If
								
								.Amount = CDec(o_Reader("PaymentAmount")) - CDec(o_Reader("DDAmount"))
								.Type = "Payment Check"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
							dAccTotal = dAccTotal + oRpData.Amount
						Loop
						
						o_Reader.Close()
					End If
					
				End If
				
			End If
			
			'deal with void items
			If CBool(go_Company.GetSetting("Reports:PD_Register", "Payment:Void", "1")) Then
				
				sTemp2 = "SELECT aPmt.Id, Cleared, " & _
				"DateOfPayment, " & _
				"CheckNumber, PaymentAmount, " & _
				"aPmt.DDIsActive, " & _
				"aPmt.DDAccount, DDAmount, DDCleared, " & _
				"EFTPSIsActive, EFTPSNumber, EFTPSAmount, EFTPSCleared, " & _
				"Title, Payee " & _
				"FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
				"WHERE aPmt.Status = " & cEnumB.RecordStatus.Void & " " & _
				"AND TaxDed = " & cEnumB.TaxDed.NonTaxPay & _
				" AND DateOfPayment " & _
				"BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " " & _
				"AND " & DTCHAR & go_RpController.DateEnd & DTCHAR & " " & _
				"AND aPmt.IdCkAct = " & CType(o_AcctAL(iAccount), cListItem).Id & " "
				
				'Payment checks
				If CBool(go_Company.GetSetting("Reports:PD_Register", "Payment:Void:Num", "1")) Then
					
					' Void payment checks keep their stored cleared flag, have Void = True and are
					' not totalled.
					sTemp = sTemp2 & "AND CheckNumber >= 0 "
					
					'include checks with amt > 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payment:Void:Num:Plus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND PaymentAmount - DDAmount > 0 "
						
						' Positive void numbered payments.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PaymentCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = CStr(o_Reader("CheckNumber"))
								.Void = True
								
								.PayDate = CDate(o_Reader("DateOfPayment"))
								
								If Trim(CStr(o_Reader("Payee"))) <> "" Then
									.Payee = CStr(o_Reader("Payee"))
								Else
									.Payee = "[" & CStr(o_Reader("Title")) & "]"
								End If
								
								.Amount = CDec(o_Reader("PaymentAmount")) - CDec(o_Reader("DDAmount"))
								.Type = "Payment Check"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt = 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payment:Void:Num:Zero", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND PaymentAmount - DDAmount = 0 "
						
						' Zero-amount void numbered payments; unlike the active ones, the void
						' zero and negative buckets default to on.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PaymentCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = CStr(o_Reader("CheckNumber"))
								.Void = True
								
								.PayDate = CDate(o_Reader("DateOfPayment"))
								
								If Trim(CStr(o_Reader("Payee"))) <> "" Then
									.Payee = CStr(o_Reader("Payee"))
								Else
									.Payee = "[" & CStr(o_Reader("Title")) & "]"
								End If
								
								.Amount = CDec(o_Reader("PaymentAmount")) - CDec(o_Reader("DDAmount"))
								.Type = "Payment Check"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt < 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payment:Void:Num:Minus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND PaymentAmount - DDAmount < 0 "
						
						' Negative void numbered payments.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PaymentCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = CStr(o_Reader("CheckNumber"))
								.Void = True
								
								.PayDate = CDate(o_Reader("DateOfPayment"))
								
								If Trim(CStr(o_Reader("Payee"))) <> "" Then
									.Payee = CStr(o_Reader("Payee"))
								Else
									.Payee = "[" & CStr(o_Reader("Title")) & "]"
								End If
								
								.Amount = CDec(o_Reader("PaymentAmount")) - CDec(o_Reader("DDAmount"))
								.Type = "Payment Check"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
				End If
				
				'include Payment tickets without check numbers?
				If CBool(go_Company.GetSetting("Reports:PD_Register", "Payment:Void:NoNum", "1")) Then
					
					' Void payments without a check number.
					sTemp = sTemp2 & "AND CheckNumber = -1 "
					
					'include checks with amt > 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payment:Void:NoNum:Plus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND PaymentAmount - DDAmount > 0 "
						
						' Positive void unnumbered payments.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PaymentCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = "None"
								.Void = True
								
								.PayDate = CDate(o_Reader("DateOfPayment"))
								
								If Trim(CStr(o_Reader("Payee"))) <> "" Then
									.Payee = CStr(o_Reader("Payee"))
								Else
									.Payee = "[" & CStr(o_Reader("Title")) & "]"
								End If
								
								.Amount = CDec(o_Reader("PaymentAmount")) - CDec(o_Reader("DDAmount"))
								.Type = "Payment Check"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt = 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payment:Void:NoNum:Zero", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND PaymentAmount - DDAmount = 0 "
						
						' Zero-amount void unnumbered payments.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PaymentCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = "None"
								.Void = True
								
								.PayDate = CDate(o_Reader("DateOfPayment"))
								
								If Trim(CStr(o_Reader("Payee"))) <> "" Then
									.Payee = CStr(o_Reader("Payee"))
								Else
									.Payee = "[" & CStr(o_Reader("Title")) & "]"
								End If
								
								.Amount = CDec(o_Reader("PaymentAmount")) - CDec(o_Reader("DDAmount"))
								.Type = "Payment Check"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
					'include checks with amt < 0?
					If CBool(go_Company.GetSetting("Reports:PD_Register", "Payment:Void:NoNum:Minus", "1")) Then
						
						'get data
						o_Command.CommandText = sTemp & _
						"AND PaymentAmount - DDAmount < 0 "
						
						' Negative void unnumbered payments.
						o_Reader = o_Command.ExecuteReader
						
						'add to pool
						Do While o_Reader.Read
							oRpData = New RpDataType
							With oRpData
								
								.Account = iAccount
								.Position = 2
								.Source = cEnumB.RegisterSource.PaymentCheck
								
								If CBool(o_Reader("Cleared")) Then
									.Cleared = "Yes"
								Else
									.Cleared = "No"
								End If
								
								.Number = "None"
								.Void = True
								
								.PayDate = CDate(o_Reader("DateOfPayment"))
								
								If Trim(CStr(o_Reader("Payee"))) <> "" Then
									.Payee = CStr(o_Reader("Payee"))
								Else
									.Payee = "[" & CStr(o_Reader("Title")) & "]"
								End If
								
								.Amount = CDec(o_Reader("PaymentAmount")) - CDec(o_Reader("DDAmount"))
								.Type = "Payment Check"
								
							End With
							
							mo_RpDataAL.Add(oRpData)
							
						Loop
						
						o_Reader.Close()
					End If
					
				End If
				
			End If
			
			' A total row is always added, so an account with no items in range still shows a
			' total of 0.00.
			oRpData = New RpDataType
			With oRpData
				.Account = iAccount
				' Position 3 places the total after every detail row of the account in every sort
				' mode.
				.Position = 3
				.Source = cEnumB.RegisterSource.Total
				' PrintPage draws its own 'Total' label, while SendToFile_Text writes this Payee
				' text.
				.Payee = "Total"
				' Sum of the account's active rows only, including negative and zero amounts.
				.Amount = dAccTotal
			End With
			mo_RpDataAL.Add(oRpData)
			
		Next iAccount
		
		' ArrayList.Sort calls RpDataType's CompareTo using the me_Sort read above. The sort is
		' not stable, so rows equal on every key of the chosen mode may come out in any order.
		mo_RpDataAL.Sort()
		
	End Sub


    ''' <summary>
    ''' Draws one page of the register from mo_RpDataAL, starting at go_RpController.PrintIndex and
    ''' moving it forward for each row. It sets HasMorePages so the print framework calls it again
    ''' for the next page. Each page records its first row index in FirstIndex, which the stop test
    ''' below uses to end printing after the requested last page.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)
		

		' Left x positions of the columns, except index 4, which is the right edge that amounts
		' are aligned to.
		Dim iCol(8) As Single
		Dim iRow As Integer
		Dim dY As Single
		
		Dim sEntry As String
		
		Dim x As Single
		
		' Declared Integer, so under Option Strict Off the Single font heights are rounded to
		' whole units.
		Dim sgl_HeadHgt As Integer
		Dim sgl_BodyHgt As Integer
		
		Dim fnt_Head As Font
		Dim fnt_Body As Font
		
		Dim brsh_Font As Brush
		Dim pDash As Pen
		
		Dim oRpData As RpDataType
		
		Dim dRatio As Single
		Dim oSize As System.Drawing.SizeF
		
		'************************************************************
		
		'perm?
        If go_RpController.PermissionOK = False Then
			
            ' Without permission only the heading and the no-permission notice are drawn, and
            ' HasMorePages keeps its default False, so printing ends with this page.
            dY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, dY)
			Exit Sub
		End If
		
		'set the fonts
        fnt_Head = go_RpController.HeadingFont
		fnt_Body = go_RpController.BodyFont
		sgl_HeadHgt = fnt_Head.GetHeight(PArgs.Graphics)
		sgl_BodyHgt = fnt_Body.GetHeight(PArgs.Graphics)
		
		'set the brush
		brsh_Font = New SolidBrush(Color.Black)
		' Default one-unit black pen for the underlines beneath the column titles.
		pDash = New Pen(Color.Black)
		
		'set the column positions
		'adjust for page width
		dRatio = go_RpController.PageWidth / 750
		' Column widths are designed for a 750-unit page, so narrower pages scale them down and
		' wider pages keep them. Example: PageWidth 600 gives 0.8; with PageLeft 50 and Cleared
		' shown, columns start at 50, 98, 186 and 266, amounts end at 522 and Type starts at 538.
		If dRatio > 1 Then dRatio = 1
		
		iCol(0) = go_RpController.PageLeft
		
		' Without the Cleared column, Number starts at the left margin and every later column
		' moves left by the cleared width.
		If go_RpController.MiscIntA = 0 Then
			iCol(1) = go_RpController.PageLeft
		Else
			iCol(1) = iCol(0) + (60 * dRatio)
		End If
		iCol(2) = iCol(1) + (110 * dRatio)
		iCol(3) = iCol(2) + (100 * dRatio)
		iCol(4) = iCol(3) + (320 * dRatio)
		iCol(5) = iCol(4) + (20 * dRatio)
		
        'print no-data message?
		If mo_RpDataAL.Count = 0 Then
			
			' An empty list still produces one page. The page counters advance and FirstIndex
			' records this page, keeping paging consistent.
			With go_RpController
				.PageNumber += 1
				.TotalPages += 1
				.FirstIndex(.TotalPages) = .PrintIndex
				dY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
			End With
			
			dY = dY + fnt_Body.GetHeight(PArgs.Graphics)
			
			sEntry = "No Check Register Items in the Selected Period"
			' iRow holds its default 0 here, so the message is drawn at iCol(0), the page's left
			' edge.
			PArgs.Graphics.DrawString(sEntry, fnt_Body, brsh_Font, iCol(iRow), dY)
			
			' Only a single page is printed for an empty list.
			PArgs.HasMorePages = False
			
		Else
			
			'print data for all checking accounts
			If go_RpController.PrintIndex <= mo_RpDataAL.Count - 1 Then
				
				' The heading and column titles are drawn only while rows remain. The page
				' counters and this page's FirstIndex entry are updated first.
				With go_RpController
					.PageNumber += 1
					.TotalPages += 1
					.FirstIndex(.TotalPages) = .PrintIndex
					dY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
				End With
				
				'heading
				dY = dY + 10
				
				'cleared
				If go_RpController.MiscIntA <> 0 Then
					sEntry = "Cleared"
					PArgs.Graphics.DrawString(sEntry, fnt_Head, brsh_Font, iCol(0), dY)
				End If
				
				sEntry = "Number"
				PArgs.Graphics.DrawString(sEntry, fnt_Head, brsh_Font, iCol(1), dY)
				
				sEntry = "Date"
				PArgs.Graphics.DrawString(sEntry, fnt_Head, brsh_Font, iCol(2), dY)
				
				sEntry = "Payee"
				PArgs.Graphics.DrawString(sEntry, fnt_Head, brsh_Font, iCol(3), dY)
				
				sEntry = "Amount"
				' The Amount title is right-aligned to iCol(4) by subtracting its measured width,
				' like the amounts beneath it.
				oSize = PArgs.Graphics.MeasureString(sEntry, fnt_Head)
				x = iCol(4) - oSize.Width
				PArgs.Graphics.DrawString(sEntry, fnt_Head, brsh_Font, x, dY)
				
				sEntry = "Type"
				PArgs.Graphics.DrawString(sEntry, fnt_Head, brsh_Font, iCol(5), dY)
				
				dY = dY + sgl_HeadHgt
				
				'add underlines
				'cleared
				If go_RpController.MiscIntA <> 0 Then
					' Underline lengths are fixed page units; only the column start positions
					' scale with page width.
					PArgs.Graphics.DrawLine(pDash, iCol(0), dY, iCol(0) + 50, dY)
				End If
				
				'number
				PArgs.Graphics.DrawLine(pDash, iCol(1), dY, iCol(1) + 70, dY)
				
				'date
				PArgs.Graphics.DrawLine(pDash, iCol(2), dY, iCol(2) + 70, dY)
				
				'payee
				PArgs.Graphics.DrawLine(pDash, iCol(3), dY, iCol(3) + 200, dY)
				
				'amount
				PArgs.Graphics.DrawLine(pDash, iCol(4) - 70, dY, iCol(4), dY)
				
				'type
				PArgs.Graphics.DrawLine(pDash, iCol(5), dY, iCol(5) + 100, dY)
				
				' A third of a body line separates the underlines from the first row.
				dY = dY + (sgl_BodyHgt / 3)
				
			End If
			
			'print as much data as we can, by checking account
			PArgs.HasMorePages = False
			' Rows are drawn until the list ends or the page fills. HasMorePages was set False
			' first, so reaching the end of the list ends the job.
			Do While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1
				
				' PrintIndex keeps its value between calls, so each page resumes at the first row
				' not yet printed.
				oRpData = CType(mo_RpDataAL(go_RpController.PrintIndex), RpDataType)
				
				Select Case oRpData.Source
					
					Case RegisterSource.Header
						
						' Account header: a small gap, then the account title centred on the page
						' width.
						dY = dY + (sgl_BodyHgt / 3)
						sEntry = oRpData.Payee
						x = go_RpController.PageLeft + (go_RpController.PageWidth / 2)
						oSize = PArgs.Graphics.MeasureString(sEntry, fnt_Body)
						x = x - (oSize.Width / 2)
						PArgs.Graphics.DrawString(sEntry, fnt_Head, brsh_Font, x, dY)
						dY = dY + sgl_HeadHgt
						
					' All detail sources share one layout, and Cleared is drawn only when the
					' column is enabled.
					Case RegisterSource.PayrollCheck, _
					RegisterSource.PayrollDrctDep, _
					RegisterSource.Form1099_Check, _
					RegisterSource.Form1099_DrctDep, _
					RegisterSource.DepositCheck, _
					RegisterSource.DepositEFTPS, _
					RegisterSource.PaymentCheck, _
					RegisterSource.PaymentDrctDep
						
						If go_RpController.MiscIntA <> 0 Then
							PArgs.Graphics.DrawString(oRpData.Cleared, fnt_Body, brsh_Font, iCol(0), dY)
						End If
						
						PArgs.Graphics.DrawString(oRpData.Number, fnt_Body, brsh_Font, iCol(1), dY)
						
						' The date uses the company's date format string.
						sEntry = Format(oRpData.PayDate, go_Company.DateFormat)
						PArgs.Graphics.DrawString(sEntry, fnt_Body, brsh_Font, iCol(2), dY)
						
						PArgs.Graphics.DrawString(oRpData.Payee, fnt_Body, brsh_Font, iCol(3), dY)
						
						sEntry = Format(oRpData.Amount, "0.00")
						' Void amounts print as, for example, 'Void: [125.00]' and are
						' right-aligned like the others; they were left out of the account total.
						If oRpData.Void Then sEntry = "Void: [" & sEntry & "]"
						
						oSize = PArgs.Graphics.MeasureString(sEntry, fnt_Body)
						x = iCol(4) - oSize.Width
						PArgs.Graphics.DrawString(sEntry, fnt_Body, brsh_Font, x, dY)
						
						PArgs.Graphics.DrawString(oRpData.Type, fnt_Body, brsh_Font, iCol(5), dY)
						
						dY = dY + sgl_BodyHgt
						
					' The total row prints only a label and the amount, under the Payee and Amount
					' columns.
					Case RegisterSource.Total
						
						'total line
						sEntry = "Total"
						PArgs.Graphics.DrawString(sEntry, fnt_Body, brsh_Font, iCol(3), dY)
						
						sEntry = Format(oRpData.Amount, "0.00")
						oSize = PArgs.Graphics.MeasureString(sEntry, fnt_Body)
						x = iCol(4) - oSize.Width
						PArgs.Graphics.DrawString(sEntry, fnt_Body, brsh_Font, x, dY)
						
						dY = dY + sgl_BodyHgt
						
				End Select
				
				With go_RpController
					' Advanced before the page-full test, so the next call starts after the row
					' just drawn.
					.PrintIndex = .PrintIndex + 1
				End With
				
				' After each row, a y position more than 75 units above PageBottom ends the page.
				' Example: with PageBottom 1050 the page breaks once dY passes 975.
				If dY > go_RpController.PageBottom - 75 Then
					' When printing rather than measuring, this relies on FirstIndex holding the
					' first row of page ToPage. Once PrintIndex has moved past that row, no
					' further page is requested.
					If go_RpController.MeasurePages = False Then
						If go_RpController.PrintIndex > go_RpController.FirstIndex(go_RpController.ToPage) Then
							PArgs.HasMorePages = False
							Exit Do
						End If
					End If
					' Otherwise another page is requested, including while measuring, so every
					' page's first index gets recorded.
					PArgs.HasMorePages = True
					Exit Do
				End If
				
			Loop 
			
		End If
		
	End Sub
	
	
    ''' <summary>
    ''' Only shows the file-format dialog modally; nothing in this method writes a file.
    ''' </summary>
    Public Shared Sub SendToFile()
		
		'determine format
		Dim o_Form As frmRpToFile
		o_Form = New frmRpToFile
		o_Form.ShowDialog()
		
	End Sub
	
	
    ''' <summary>
    ''' Writes mo_RpDataAL, in its sorted order, to the file named by the clsRpFile options, one
    ''' delimited line per row with the printed report's columns. Generate must have run first,
    ''' because the list is read as it stands.
    ''' </summary>
    Public Shared Sub SendToFile_Text()
		
		Dim oFileInfo As clsRpFile
		
		Dim sDelimiter As String
		Dim sQuote As String
		
		'reuse
		Dim iAcct As Integer
		Dim oRpData As RpDataType
		Dim fs_File As IO.StreamWriter
		Dim sTotal As String
		
		' Export options are loaded for this report's Identifier.
		oFileInfo = New clsRpFile(go_RpController.Identifier)
		With oFileInfo
			If .OptionQuotes Then
				' With quoting on, every field, including empty ones, is wrapped in double quotes.
				sQuote = """"
			Else
				sQuote = ""
			End If
			
			Select Case .Delimiter
				Case RpDelimiter.Tab
					sDelimiter = vbTab
				Case RpDelimiter.Comma
					sDelimiter = ","
				Case RpDelimiter.Semicolon
					sDelimiter = ";"
				Case RpDelimiter.Space
					sDelimiter = " "
				Case Else
					' Any other delimiter setting writes the fields with nothing between them.
					sDelimiter = ""
			End Select
			
			' StreamWriter given a path creates the file, or overwrites it if it already exists.
			fs_File = New IO.StreamWriter(.FileSpec)
			
			' The column title line is written only when headings are enabled.
			If .OptionHeading Then
				' The Cleared column is included only when MiscIntA is exactly 1, as Generate sets
				' it.
				If go_RpController.MiscIntA = 1 Then
					fs_File.Write(sQuote)
					fs_File.Write("Cleared")
					fs_File.Write(sQuote)
					fs_File.Write(sDelimiter)
				End If
				fs_File.Write(sQuote)
				fs_File.Write("Number")
				fs_File.Write(sQuote)
				fs_File.Write(sDelimiter)
				fs_File.Write(sQuote)
				fs_File.Write("Date")
				fs_File.Write(sQuote)
				fs_File.Write(sDelimiter)
				fs_File.Write(sQuote)
				fs_File.Write("Payee")
				fs_File.Write(sQuote)
				fs_File.Write(sDelimiter)
				fs_File.Write(sQuote)
				fs_File.Write("Amount")
				fs_File.Write(sQuote)
				fs_File.Write(sDelimiter)
				fs_File.Write(sQuote)
				fs_File.Write("Type")
				fs_File.Write(sQuote)
				fs_File.WriteLine()
			End If
			
			' iAcct steps through rows, not accounts: the header, detail and total rows of all
			' accounts in sorted order.
			For iAcct = 0 To mo_RpDataAL.Count - 1
				
				oRpData = CType(mo_RpDataAL(iAcct), RpDataType)
				
				' Account header rows become lines holding only the account title in the Payee
				' field, and only when headings are on.
				If oRpData.Source = RegisterSource.Header Then
					If .OptionHeading Then
						If go_RpController.MiscIntA = 1 Then
							fs_File.Write(sQuote)
							fs_File.Write("")
							fs_File.Write(sQuote)
							fs_File.Write(sDelimiter)
						End If
						fs_File.Write(sQuote)
						fs_File.Write("")
						fs_File.Write(sQuote)
						fs_File.Write(sDelimiter)
						fs_File.Write(sQuote)
						fs_File.Write("")
						fs_File.Write(sQuote)
						fs_File.Write(sDelimiter)
						fs_File.Write(sQuote)
						fs_File.Write(oRpData.Payee)
						fs_File.Write(sQuote)
						fs_File.Write(sDelimiter)
						fs_File.Write(sQuote)
						fs_File.Write("")
						fs_File.Write(sQuote)
						fs_File.Write(sDelimiter)
						fs_File.Write(sQuote)
						fs_File.Write("")
						fs_File.Write(sQuote)
						fs_File.WriteLine()
					End If
					
				ElseIf oRpData.Source = RegisterSource.Total Then 
					
					' Total rows are written only when totals are enabled, with the Payee text in
					' its column and the amount to two decimals.
					If .OptionTotals Then
						If go_RpController.MiscIntA = 1 Then
							fs_File.Write(sQuote)
							fs_File.Write("")
							fs_File.Write(sQuote)
							fs_File.Write(sDelimiter)
						End If
						fs_File.Write(sQuote)
						fs_File.Write("")
						fs_File.Write(sQuote)
						fs_File.Write(sDelimiter)
						fs_File.Write(sQuote)
						fs_File.Write("")
						fs_File.Write(sQuote)
						fs_File.Write(sDelimiter)
						fs_File.Write(sQuote)
						fs_File.Write(oRpData.Payee)
						fs_File.Write(sQuote)
						fs_File.Write(sDelimiter)
						fs_File.Write(sQuote)
						fs_File.Write(Format(oRpData.Amount, "0.00"))
						fs_File.Write(sQuote)
						fs_File.Write(sDelimiter)
						fs_File.Write(sQuote)
						fs_File.Write("")
						fs_File.Write(sQuote)
						fs_File.WriteLine()
					End If
					
				Else
					
					' Detail rows are always written. The Cleared field is added only when the
					' column is enabled, so the field count matches the title line.
					If go_RpController.MiscIntA = 1 Then
						fs_File.Write(sQuote)
						fs_File.Write(oRpData.Cleared)
						fs_File.Write(sQuote)
						fs_File.Write(sDelimiter)
					End If
					fs_File.Write(sQuote)
					fs_File.Write(oRpData.Number)
					fs_File.Write(sQuote)
					fs_File.Write(sDelimiter)
					fs_File.Write(sQuote)
					fs_File.Write(Format(oRpData.PayDate, go_Company.DateFormat))
					fs_File.Write(sQuote)
					fs_File.Write(sDelimiter)
					fs_File.Write(sQuote)
					fs_File.Write(oRpData.Payee)
					fs_File.Write(sQuote)
					fs_File.Write(sDelimiter)
					' Void amounts become, for example, 'Void [125.00]' in the file, without the
					' colon used in the printed report.
					sTotal = Format(oRpData.Amount, "0.00")
					If oRpData.Void Then sTotal = "Void [" & sTotal & "]"
					fs_File.Write(sQuote)
					fs_File.Write(sTotal)
					fs_File.Write(sQuote)
					fs_File.Write(sDelimiter)
					fs_File.Write(sQuote)
					fs_File.Write(oRpData.Type)
					fs_File.Write(sQuote)
					fs_File.WriteLine()
					
				End If
				
			Next iAcct
			
			' Closing flushes the buffered text to the file before the message is shown.
			fs_File.Close()
			
			'show msg
            sTotal = "The report file has been created successfully."
            MessageBox.Show(sTotal, "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End With

    End Sub
End Class
