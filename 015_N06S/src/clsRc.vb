' Holds one aRc record and its child lists in memory, and moves them to and from the company
' database over the shared go_Company.Connection. The three constructors give a blank record, a
' new record seeded from a form type or from another aRc row, or a record loaded by Id together
' with its aRcCmp, aRcTax and aRcDD children. Save writes the aRc row first and learns the new Id
' when inserting. It then stamps that Id on every child before saving it, and writes aRcCustom
' only after GetCustom has loaded those fields. Shared functions read single values by Id, SSAN or
' EIN without building an object.
Imports System.Data.OleDb
Imports RenbeTix.Support
 
Public Class clsRc
	
	''' <summary>
	''' Zero means the record is not yet in aRc; Save inserts in that case and then replaces it with
	''' the new identity value.
	''' </summary>
	Private mi_Id As Integer 'id of the object
	Private mi_IdCkAct As Integer 'cash account from which salaries are disburse
	Private mi_IdUser As Integer
	
	Private me_FormType As cEnum.Form1099Type
	Private me_Status As cEnum.Status
	
	Private mi_ListPosition As Integer
	
	Private mo_Name As New cName
	Private ms_FederalEIN As String
	Private ms_SSAN As String
	
	''' <summary>
	''' Eight group flags at indices 0 to 7. In the table they live together in the single Groups
	''' string, read with cGen.BitCheck and written with cGen.BitSetAs.
	''' </summary>
	Private mb_Group(7) As Boolean
	
	Private mi_IdDp As Integer 'fkey -> aDp ...default Regular
	Private mb_PayByJob As Boolean
	
	Private mi_IdJ1 As Integer 'fkey -> aJ1 ...default null, job category
	Private mi_IdJ2 As Integer 'fkey -> aJ2 ...default null, cost center
	Private mi_IdJ3 As Integer 'fkey -> aJ3 ...default null, disbursement center
	
	'Address
	Private mo_Address As New cAddress
	
	'Additional Data
	Private ms_HomePhone As String
	Private ms_SpouseName As String
	Private ms_EmergencyPhone As String
	Private ms_ContactName As String
	Private ms_MobilePhone As String
	Private ms_EMailAddress As String
	Private ms_Sex As String
	Private md_DateOfBirth As Date
	Private ms_Race As String
	Private ms_CkMemo As String
	
	Private ms_Contract As String
	Private ms_Account As String
	
	Private md_DateStart As Date
	Private mb_IsTerminated As Boolean
	Private md_DateTerminated As Date
	Private ms_TerminationReason As String
	
	Private me_Frequency As cEnum.Frequency 'default monthly
	
	Private ms_DistributionCodes As String
	Private mb_IsIRASEPSIMPLE As Boolean
	
	Private ms_Notes As String
	
	''' <summary>
	''' Scratch references reused by the constructors while filling the lists below; they do not
	''' track a current item.
	''' </summary>
	Private mo_RcCmp As clsRcCmp
	Private mo_RcTax As clsRcTax
	Private mo_RcDD As clsRcDD
	
	'loaded from DB
	Private mo_CmpAL As New ArrayList
	Private mo_TaxAL As New ArrayList
	Private mo_DDAL As New ArrayList
	
	'custom fields, loaded on demand
	Private mb_CustomAvailable As Boolean = False
	Private ms_Custom0 As String = ""
	Private ms_Custom1 As String = ""
	Private ms_Custom2 As String = ""
	Private ms_Custom3 As String = ""
	Private ms_Custom4 As String = ""
	Private ms_Custom5 As String = ""
	Private ms_Custom6 As String = ""
	Private ms_Custom7 As String = ""
	
	''' <summary>
	''' Builds a blank, unsaved record with Id 0, the cash account that cGen.FindCkAct returns for
	''' the company connection, the current user and Active status. Department and the three job
	''' keys are set to 1 and frequency to Monthly. FormType is not assigned here, so it keeps the
	''' enum's zero value.
	''' </summary>
	Public Sub New()
		'default constructor
		mi_Id = 0
		mi_IdCkAct = cGen.FindCkAct(go_Company.Connection)
		mi_IdUser = go_User.Id
		me_Status = cEnum.Status.Active
		mi_ListPosition = 0
		mo_Name.Last = ""
		mo_Name.First = ""
		mo_Name.Middle = ""
		mo_Name.Prefix = ""
		mo_Name.Suffix = ""
		ms_FederalEIN = ""
		ms_SSAN = ""
		
		Dim i As Integer
		For i = 0 To 7
			mb_Group(i) = False
		Next i
		
		mi_IdDp = 1
		mb_PayByJob = False
		mi_IdJ1 = 1
		mi_IdJ2 = 1
		mi_IdJ3 = 1
		mo_Address.Street1 = ""
		mo_Address.Street2 = ""
		mo_Address.City = ""
		mo_Address.State = ""
		mo_Address.PostalCode = ""
		mo_Address.IncludeCountry = False
		mo_Address.Country = ""
		mo_Address.UseCountryCode = False
		mo_Address.Province = ""
		mo_Address.CountryCode = ""
		
		ms_HomePhone = ""
		ms_SpouseName = ""
		ms_EmergencyPhone = ""
		ms_ContactName = ""
		ms_MobilePhone = ""
		ms_EMailAddress = ""
		ms_Sex = ""
		' Dates start at 1/1/1753 rather than Date's default; the start and termination dates
		' below use the same value.
		md_DateOfBirth = #1/1/1753#
		ms_Race = ""
		ms_CkMemo = ""
		ms_Contract = ""
		ms_Account = ""
		
		md_DateStart = #1/1/1753#
		mb_IsTerminated = False
		md_DateTerminated = #1/1/1753#
		ms_TerminationReason = ""
		
		me_Frequency = cEnum.Frequency.Monthly
		ms_DistributionCodes = ""
		mb_IsIRASEPSIMPLE = False
		ms_Notes = ""
	End Sub
	
	''' <summary>
	''' Builds a new, unsaved record for the given form type. With ai_IdDefaultRc zero, it seeds the
	''' component list from aCoCmp by form type. Otherwise it copies the address, frequency,
	''' distribution, IRA and group settings, plus the component rows, from that existing aRc
	''' record.
	''' </summary>
	Public Sub New(ByVal ae_FormType As cEnum.Form1099Type, Optional ByVal ai_IdDefaultRc As Integer = 0, Optional ByVal as_State As String = "")
		'called from FrmRc
		mi_Id = 0
		mi_IdCkAct = cGen.FindCkAct(go_Company.Connection)
		mi_IdUser = go_User.Id
		me_Status = cEnum.Status.Active
		me_FormType = ae_FormType
		mi_ListPosition = 0
		mo_Name.Last = ""
		mo_Name.First = ""
		mo_Name.Middle = ""
		mo_Name.Prefix = ""
		mo_Name.Suffix = ""
		ms_FederalEIN = ""
		ms_SSAN = ""
		
		Dim i As Integer
		For i = 0 To 7
			mb_Group(i) = False
		Next i
		
		mi_IdDp = 1
		mb_PayByJob = False
		mi_IdJ1 = 1
		mi_IdJ2 = 1
		mi_IdJ3 = 1
		mo_Address.Street1 = ""
		mo_Address.Street2 = ""
		mo_Address.City = ""
		' as_State is only a starting value; a default record found below overwrites it with its
		' own State.
		mo_Address.State = as_State
		mo_Address.PostalCode = ""
		mo_Address.IncludeCountry = False
		mo_Address.Country = ""
		mo_Address.UseCountryCode = False
		mo_Address.Province = ""
		mo_Address.CountryCode = ""
		
		ms_HomePhone = ""
		ms_SpouseName = ""
		ms_EmergencyPhone = ""
		ms_ContactName = ""
		ms_MobilePhone = ""
		ms_EMailAddress = ""
		ms_Sex = ""
		md_DateOfBirth = #1/1/1753#
		ms_Race = ""
		ms_CkMemo = ""
		ms_Contract = ""
		ms_Account = ""
		
		md_DateStart = #1/1/1753#
		mb_IsTerminated = False
		md_DateTerminated = #1/1/1753#
		ms_TerminationReason = ""
		
		me_Frequency = cEnum.Frequency.Monthly
		ms_DistributionCodes = ""
		mb_IsIRASEPSIMPLE = False
		ms_Notes = ""
		
		Dim lo_Cmd As New OleDbCommand
		lo_Cmd.Connection = go_Company.Connection
		Dim lo_Reader As OleDbDataReader
		Dim lo_Dr As DataRow
		Dim lo_Da As OleDbDataAdapter
		Dim lo_Dt As DataTable
		Dim ls_Sql As String
		Dim ls_Groups As String
		
		' Only the city-level address fields are copied, not Street1, Street2, the name or the tax
		' ids. If the Id matches no row, the loop never runs and the blank defaults stay.
		If ai_IdDefaultRc <> 0 Then
			lo_Cmd.CommandText = "SELECT * FROM aRc " & _
			"WHERE Id = " & ai_IdDefaultRc
			lo_Reader = lo_Cmd.ExecuteReader
			Do While lo_Reader.Read
				mo_Address.City = lo_Reader("City")
				mo_Address.State = lo_Reader("State")
				mo_Address.PostalCode = lo_Reader("PostalCode")
				mo_Address.IncludeCountry = lo_Reader("IncludeCountry")
				mo_Address.Country = lo_Reader("Country")
				mo_Address.UseCountryCode = lo_Reader("UseCountryCode")
				mo_Address.Province = lo_Reader("Province")
				mo_Address.CountryCode = lo_Reader("CountryCode")
				
				me_Frequency = lo_Reader("Frequency")
				ms_DistributionCodes = lo_Reader("DistributionCodes")
				mb_IsIRASEPSIMPLE = lo_Reader("IsIRASEPSIMPLE")
				ls_Groups = lo_Reader("Groups")
				For i = 0 To 7
					mb_Group(i) = cGen.BitCheck(ls_Groups, i)
				Next i
			Loop
			lo_Reader.Close()
		End If
		
		' The component objects are built with mi_Id, still 0 here, and get their real IdRc from
		' Save.
		If ai_IdDefaultRc = 0 Then
			' New Rc, the Cmps are selected based on the form type 
			ls_Sql = "SELECT Id FROM aCoCmp "
			' NEC takes both the federal and state NEC anchors, C takes Federal1042, K71 takes
			' FederalOID and K72 takes FederalOIC. Any other form type adds no WHERE clause, so
			' every aCoCmp row is taken.
			Select Case ae_FormType
				Case cEnum.Form1099Type.NEC
					ls_Sql = ls_Sql & "WHERE Anchor = " & cEnum.CoCmpAnchor.FederalNEC & " "
					ls_Sql = ls_Sql & "OR Anchor = " & cEnum.CoCmpAnchor.StateNEC
				Case cEnum.Form1099Type.C
					ls_Sql = ls_Sql & "WHERE Anchor = " & cEnum.CoCmpAnchor.Federal1042
				Case cEnum.Form1099Type.K71
					ls_Sql = ls_Sql & "WHERE Anchor = " & cEnum.CoCmpAnchor.FederalOID
				Case cEnum.Form1099Type.K72
					ls_Sql = ls_Sql & "WHERE Anchor = " & cEnum.CoCmpAnchor.FederalOIC
			End Select
			lo_Cmd.CommandText = ls_Sql
			lo_Da = New OleDbDataAdapter()
			lo_Da.SelectCommand = lo_Cmd
			lo_Dt = New DataTable
			lo_Da.Fill(lo_Dt)
			For Each lo_Dr In lo_Dt.Rows
				mo_RcCmp = New clsRcCmp(mi_Id, lo_Dr("Id"))
				mo_CmpAL.Add(mo_RcCmp)
			Next
		Else
			'defaulted emp, the cmps are selected based on the current default emp
			ls_Sql = "SELECT DISTINCT  Title, ListPosition, aRcCmp.* " 
			ls_Sql = ls_Sql & "FROM aCoCmp LEFT JOIN aRcCmp ON aCoCmp.Id = aRcCmp.IdCoCmp "
			ls_Sql = ls_Sql & "WHERE aRcCmp.IdRc = " & ai_IdDefaultRc
			lo_Cmd.CommandText = ls_Sql
			lo_Da = New OleDbDataAdapter()
			lo_Da.SelectCommand = lo_Cmd
			lo_Dt = New DataTable
			lo_Da.Fill(lo_Dt)
			For Each lo_Dr In lo_Dt.Rows
				' Built from the parent Id and the aCoCmp Id, as in the branch above, so the copy
				' becomes a component of this record. The settings of the default record's row are
				' then copied onto it.
				mo_RcCmp = New clsRcCmp(mi_Id, lo_Dr("IdCoCmp"))
				mo_RcCmp.Calculation = lo_Dr("Calculation")
				mo_RcCmp.Title = lo_Dr("Title")
				mo_RcCmp.ListPosition = lo_Dr("ListPosition")
				mo_RcCmp.Flags = lo_Dr("Flags")
				mo_RcCmp.Basis = lo_Dr("Basis")
				mo_RcCmp.Rate = lo_Dr("Rate")
				mo_CmpAL.Add(mo_RcCmp)
			Next
		End If
		
		' ArrayList.Sort uses the elements' own comparison, so the order depends on how clsRcCmp
		' compares itself.
		mo_CmpAL.Sort()
	End Sub
	
	''' <summary>
	''' Loads the aRc row with Id ai_Id, then its components, taxes and direct deposits by IdRc. If
	''' no row matches, the fields keep their type defaults, mi_Id stays 0, and the child queries
	''' look for IdRc 0.
	''' </summary>
	Public Sub New(ByVal ai_Id As Integer)
		'constructor for load from database
		Dim lo_Cmd As OleDbCommand
		Dim lo_Reader As OleDbDataReader
		Dim ls_Sql As String
		Dim lo_Dt As New DataTable
		Dim lo_Da As OleDbDataAdapter
		Dim lo_Dr As DataRow
		Dim li_Id As Integer
		Dim ls_Groups As String
		
		ls_Sql = "SELECT * FROM aRc WHERE Id = " & ai_Id
		lo_Cmd = New OleDbCommand(ls_Sql, go_Company.Connection)
		lo_Reader = lo_Cmd.ExecuteReader
		' Every column is assigned directly, so each must hold a non-NULL value convertible to the
		' field's type.
		Do While lo_Reader.Read()
			mi_Id = lo_Reader("Id")
			mi_IdCkAct = lo_Reader("IdCkAct")
			mi_IdUser = lo_Reader("IdUser")
			
			me_FormType = lo_Reader("FormType")
			me_Status = lo_Reader("Status")
			
			mi_ListPosition = lo_Reader("ListPosition")
			
			mo_Name.Prefix = lo_Reader("Prefix")
			mo_Name.First = lo_Reader("FirstName")
			mo_Name.Middle = lo_Reader("MiddleName")
			mo_Name.Last = lo_Reader("LastName")
			mo_Name.Suffix = lo_Reader("Suffix")
			
			ms_FederalEIN = lo_Reader("FederalEIN")
			ms_SSAN = lo_Reader("SSAN")
			
			ls_Groups = lo_Reader("Groups")
			For i As Integer = 0 To 7
				mb_Group(i) = cGen.BitCheck(ls_Groups, i)
			Next i
			
			mi_IdDp = lo_Reader("IdDp")
			mb_PayByJob = lo_Reader("PayByJob")
			mi_IdJ1 = lo_Reader("IdJ1")
			mi_IdJ2 = lo_Reader("IdJ2")
			mi_IdJ3 = lo_Reader("IdJ3")
			
			mo_Address.Street1 = lo_Reader("Street1")
			mo_Address.Street2 = lo_Reader("Street2")
			mo_Address.City = lo_Reader("City")
			mo_Address.State = lo_Reader("State")
			mo_Address.PostalCode = lo_Reader("PostalCode")
			mo_Address.IncludeCountry = lo_Reader("IncludeCountry")
			mo_Address.Country = lo_Reader("Country")
			mo_Address.UseCountryCode = lo_Reader("UseCountryCode")
			mo_Address.Province = lo_Reader("Province")
			mo_Address.CountryCode = lo_Reader("CountryCode")
			
			ms_HomePhone = lo_Reader("HomePhone")
			ms_SpouseName = lo_Reader("SpouseName")
			ms_EmergencyPhone = lo_Reader("EmergencyPhone")
			ms_ContactName = lo_Reader("ContactName")
			ms_MobilePhone = lo_Reader("MobilePhone")
			ms_EMailAddress = lo_Reader("EmailAddress")
			ms_Sex = lo_Reader("Sex")
			md_DateOfBirth = lo_Reader("DateOfBirth")
			ms_Race = lo_Reader("Race")
			ms_CkMemo = lo_Reader("CkMemo")
			ms_Contract = lo_Reader("Contract")
			ms_Account = lo_Reader("Account")
			
			md_DateStart = lo_Reader("DateStart")
			mb_IsTerminated = lo_Reader("IsTerminated")
			md_DateTerminated = lo_Reader("DateTerminated")
			ms_TerminationReason = lo_Reader("TerminationReason")
			
			me_Frequency = lo_Reader("Frequency")
			ms_DistributionCodes = lo_Reader("DistributionCodes")
			mb_IsIRASEPSIMPLE = lo_Reader("IsIRASEPSIMPLE")
			
			' Trimmed on load to remove the trailing space that Save appends.
			ms_Notes = CStr(lo_Reader("Notes")).Trim
		Loop
		lo_Reader.Close()
		
		' The same DataTable is cleared and refilled for each child query. Clear drops the rows
		' but keeps the Id column, which all three queries share.
		lo_Dt.Clear()
		ls_Sql = "SELECT Id FROM aRcCmp WHERE IdRc =" & mi_Id
		lo_Da = New OleDbDataAdapter
		lo_Da.SelectCommand = New OleDbCommand(ls_Sql, go_Company.Connection)
		lo_Da.Fill(lo_Dt)
		For Each lo_Dr In lo_Dt.Rows
			li_Id = lo_Dr("Id")
			' The one-argument clsRcCmp constructor is given the aRcCmp row Id, unlike the
			' two-argument form used for new records.
			mo_RcCmp = New clsRcCmp(li_Id)
			mo_CmpAL.Add(mo_RcCmp)
		Next
		mo_CmpAL.Sort()
		
		' Taxes 
		lo_Dt.Clear()
		ls_Sql = "SELECT Id FROM aRcTax " & _
		"WHERE IdRc = " & mi_Id
		lo_Da = New OleDbDataAdapter
		lo_Da.SelectCommand = New OleDbCommand(ls_Sql, go_Company.Connection)
		lo_Da.Fill(lo_Dt)
		For Each lo_Dr In lo_Dt.Rows
			li_Id = lo_Dr("Id")
			mo_RcTax = New clsRcTax(li_Id)
			mo_TaxAL.Add(mo_RcTax)
		Next
		mo_TaxAL.Sort()
		
		' Direct Deposit
		lo_Dt.Clear()
		' Reuses the command from the aRc query and the adapter from the tax query. These rows
		' arrive in ListPosition order from SQL, and the list is not sorted afterwards, unlike the
		' component and tax lists.
		lo_Cmd.CommandText = "SELECT Id FROM aRcDD " & _
		"WHERE IdRc = " & mi_Id & " ORDER BY ListPosition"
		lo_Da.SelectCommand = lo_Cmd
		lo_Da.Fill(lo_Dt)
		For Each lo_Dr In lo_Dt.Rows
			li_Id = lo_Dr("Id")
			mo_RcDD = New clsRcDD(go_Company.Connection, li_Id)
			mo_DDAL.Add(mo_RcDD)
		Next
	End Sub
	
	''' <summary>
	''' Inserts or updates the aRc row through a command builder, then saves every child list and,
	''' when loaded, the custom fields. The children are saved after the parent so they can take its
	''' Id.
	''' </summary>
	Public Sub Save()
		'create command used by builder
		Dim lo_Da As New OleDbDataAdapter
		Dim lo_Cmd As New OleDbCommand
		lo_Cmd.Connection = go_Company.Connection
		' With mi_Id 0 the query returns no rows but still gives the table its schema, so NewRow
		' has every column and the builder can derive INSERT and UPDATE commands. For a nonzero Id
		' the row must exist, since Rows(0) is read directly.
		lo_Cmd.CommandText = "SELECT TOP 1 * FROM aRc " & _
		"WHERE Id =" & mi_Id
		lo_Da = New OleDbDataAdapter
		lo_Da.SelectCommand = lo_Cmd
		Dim lo_Cb As New OleDbCommandBuilder(lo_Da)
		Dim lo_Dt As New DataTable
		lo_Da.Fill(lo_Dt)
		
		Dim lo_Dr As DataRow
		If mi_Id = 0 Then
			lo_Dr = lo_Dt.NewRow
		Else
			lo_Dr = lo_Dt.Rows(0)
			lo_Dr("Id") = mi_Id
		End If
		
		lo_Dr("IdCkAct") = mi_IdCkAct
		' Writes the current user rather than mi_IdUser, so the stored IdUser is whoever saved
		' last.
		lo_Dr("IdUser") = go_User.Id
		
		lo_Dr("FormType") = me_FormType
		lo_Dr("Status") = me_Status
		
		lo_Dr("ListPosition") = mi_ListPosition
		
		lo_Dr("Prefix") = mo_Name.Prefix
		lo_Dr("FirstName") = mo_Name.First
		lo_Dr("MiddleName") = mo_Name.Middle
		lo_Dr("LastName") = mo_Name.Last
		lo_Dr("Suffix") = mo_Name.Suffix
		
		lo_Dr("FederalEIN") = ms_FederalEIN
		lo_Dr("SSAN") = ms_SSAN
		
		' Starts from a fixed seed string and sets each of the eight group bits in turn from
		' mb_Group, the reverse of the BitCheck loops in the constructors.
		Dim ls As String = "FF"
		For i As Integer = 0 To 7
			ls = cGen.BitSetAs(ls, i, mb_Group(i))
		Next i
		lo_Dr("Groups") = ls
		
		lo_Dr("IdDp") = mi_IdDp
		lo_Dr("PayByJob") = mb_PayByJob
		lo_Dr("IdJ1") = mi_IdJ1
		lo_Dr("IdJ2") = mi_IdJ2
		lo_Dr("IdJ3") = mi_IdJ3
		
		lo_Dr("Street1") = mo_Address.Street1
		lo_Dr("Street2") = mo_Address.Street2
		lo_Dr("City") = mo_Address.City
		lo_Dr("State") = mo_Address.State
		lo_Dr("Postalcode") = mo_Address.PostalCode
		lo_Dr("IncludeCountry") = mo_Address.IncludeCountry
		lo_Dr("Country") = mo_Address.Country
		lo_Dr("UseCountryCode") = mo_Address.UseCountryCode
		lo_Dr("Province") = mo_Address.Province
		lo_Dr("CountryCode") = mo_Address.CountryCode
		
		lo_Dr("HomePhone") = ms_HomePhone
		lo_Dr("SpouseName") = ms_SpouseName
		lo_Dr("EmergencyPhone") = ms_EmergencyPhone
		lo_Dr("ContactName") = ms_ContactName
		lo_Dr("MobilePhone") = ms_MobilePhone
		lo_Dr("EMailAddress") = ms_EMailAddress
		lo_Dr("Sex") = ms_Sex
		lo_Dr("DateOfBirth") = md_DateOfBirth
		lo_Dr("Race") = ms_Race
		lo_Dr("CkMemo") = ms_CkMemo
		lo_Dr("Contract") = ms_Contract
		lo_Dr("Account") = ms_Account
		
		lo_Dr("DateStart") = md_DateStart
		lo_Dr("IsTerminated") = mb_IsTerminated
		lo_Dr("DateTerminated") = md_DateTerminated
		lo_Dr("TerminationReason") = ms_TerminationReason
		
		lo_Dr("Frequency") = me_Frequency
		lo_Dr("DistributionCodes") = ms_DistributionCodes
		lo_Dr("IsIRASEPSIMPLE") = mb_IsIRASEPSIMPLE
		
		' A trailing space is appended; the load constructor trims it off again.
		lo_Dr("Notes") = ms_Notes & " "
		
		' Only a new row is added. An existing row was edited in place, so Update issues an UPDATE
		' for it.
		If mi_id = 0 Then lo_Dt.Rows.Add(lo_Dr)
		lo_Da.Update(lo_Dt)
		
		If mi_Id = 0 Then
			' @@IDENTITY is read on the same connection right after the insert; another insert on
			' that connection in between would change the value returned.
			lo_Cmd.CommandText = "SELECT @@IDENTITY as IdNew FROM aRc"
			mi_Id = lo_Cmd.ExecuteScalar
		End If
		
		Dim lo_Cmp As clsRcCmp
		' Each child gets the parent Id before its own Save, which matters for new records whose
		' children were built with Id 0. For Each casts each element, so the lists must hold only
		' the matching class.
		For Each lo_Cmp In mo_CmpAL
			lo_Cmp.IdRc = mi_Id
			lo_Cmp.Save()
		Next
		
		Dim lo_Tax As clsRcTax
		For Each lo_Tax In mo_TaxAL
			lo_Tax.IdRc = mi_Id
			lo_Tax.Save()
		Next
		
		Dim lo_DD As clsRcDD
		For Each lo_DD In mo_DDAL
			lo_DD.IdRc = mi_Id
			lo_DD.Save()
		Next
		
		If mb_CustomAvailable Then SaveCustom()
	End Sub
	
	''' <summary>
	''' Returns False while any aPa row with Active status refers to this record, and True when the
	''' count is zero.
	''' </summary>
	Public Function CanDelete() As Boolean
		Dim lo_Cmd As New OleDbCommand
		lo_Cmd.Connection = go_Company.Connection
		lo_Cmd.CommandText = "SELECT COUNT(*) AS Total FROM aPa " & _
		"WHERE IdRc = " & mi_Id & " AND Status = " & cEnum.Status.Active
		If CInt(lo_Cmd.ExecuteScalar) > 0 Then
			Return False
		Else
			Return True
		End If
	End Function
	
	''' <summary>
	''' Issues a delete for the aRc row only. It does not call CanDelete and sends no delete to
	''' aRcCmp, aRcTax, aRcDD or aRcCustom, so the caller decides when it may run.
	''' </summary>
	Public Sub Delete()
		Dim lo_Cmd As New OleDbCommand
		lo_Cmd.CommandText = "DELETE FROM aRc WHERE Id =" & mi_Id
		lo_Cmd.Connection = go_Company.Connection
		lo_Cmd.ExecuteNonQuery()
	End Sub
	
	''' <summary>
	''' Loads the eight custom strings for this record and marks them available. With no aRcCustom
	''' row the loop does not run, the fields keep their current values and the flag is still set,
	''' so the next Save creates the row.
	''' </summary>
	Public Sub GetCustom()
		Dim lo_Cmd As New OleDbCommand
		lo_Cmd.Connection = go_Company.Connection
		lo_Cmd.CommandText = "SELECT * FROM aRcCustom " & _
		"WHERE IdRc = " & mi_Id
		Dim lo_Reader As OleDbDataReader
		lo_Reader = lo_Cmd.ExecuteReader
		
		Do While lo_Reader.Read()
			ms_Custom0 = lo_Reader("Custom0")
			ms_Custom1 = lo_Reader("Custom1")
			ms_Custom2 = lo_Reader("Custom2")
			ms_Custom3 = lo_Reader("Custom3")
			ms_Custom4 = lo_Reader("Custom4")
			ms_Custom5 = lo_Reader("Custom5")
			ms_Custom6 = lo_Reader("Custom6")
			ms_Custom7 = lo_Reader("Custom7")
		Loop
		lo_Reader.Close()
		mb_CustomAvailable = True
	End Sub
	
	''' <summary>
	''' Reads one custom column, Custom0 to Custom7 chosen by ai_Index, for the given record; a NULL
	''' value gives an empty string. The query runs twice, once for the check and once for the
	''' value. When no row exists, ExecuteScalar returns Nothing rather than DBNull, so the result
	''' is Nothing.
	''' </summary>
	Public Shared Function GetCustom(ByVal ai_IdRc As Integer, ByVal ai_Index As Integer) As String
		Dim lo_Cmd As New OleDbCommand
		lo_Cmd.Connection = go_Company.Connection
		
		lo_Cmd.CommandText = "SELECT Custom" & ai_Index & " FROM aRcCustom " & _
		"WHERE IdRc = " & ai_IdRc
		
		If IsDBNull(lo_Cmd.ExecuteScalar) Then
			Return ""
		Else
			Return lo_Cmd.ExecuteScalar
		End If
	End Function
	
	''' <summary>
	''' Updates the existing aRcCustom row for mi_Id, or adds one if none exists. It runs only from
	''' Save, after the aRc Id is known.
	''' </summary>
	Private Sub SaveCustom()
		Dim lo_Cmd As New OleDbCommand
		lo_Cmd.Connection = go_Company.Connection
		lo_Cmd.CommandText = "SELECT TOP 1 * FROM aRcCustom " & _
		"WHERE IdRc =" & mi_Id
		Dim lo_Da As New OleDbDataAdapter
		lo_Da.SelectCommand = lo_Cmd
		Dim lo_cb As New OleDbCommandBuilder(lo_Da)
		Dim lo_Dt As New DataTable
		lo_Da.Fill(lo_Dt)
		Dim lo_Dr As DataRow
		If lo_Dt.Rows.Count = 0 Then
			lo_Dr = lo_Dt.NewRow
		Else
			lo_Dr = lo_Dt.Rows(0)
		End If
		
		lo_Dr("IdRc") = mi_Id
		lo_Dr("Custom0") = ms_Custom0
		lo_Dr("Custom1") = ms_Custom1
		lo_Dr("Custom2") = ms_Custom2
		lo_Dr("Custom3") = ms_Custom3
		lo_Dr("Custom4") = ms_Custom4
		lo_Dr("Custom5") = ms_Custom5
		lo_Dr("Custom6") = ms_Custom6
		lo_Dr("Custom7") = ms_Custom7
		
		If lo_Dt.Rows.Count = 0 Then lo_Dt.Rows.Add(lo_Dr)
		lo_Da.Update(lo_Dt)
	End Sub
	
	''' <summary>
	''' Returns the Id of an aRc row whose SSAN equals the argument, or 0 when none matches, since
	''' the Nothing from ExecuteScalar converts to 0. With several matches, the first row's Id is
	''' returned. A Nothing argument is searched as an empty string.
	''' </summary>
	Public Shared Function GetId_SSAN(ByVal as_SSAN As String) As Integer
		Dim lo_Cmd As New OleDbCommand
		lo_Cmd.Connection = go_Company.Connection
		lo_Cmd.CommandText = "SELECT Id FROM aRc " & _
		"WHERE SSAN = ?"
		lo_Cmd.Parameters.AddWithValue("@SSAN", If(as_SSAN, ""))
		If IsDBNull(lo_Cmd.ExecuteScalar) Then
			Return 0
		Else
			Return lo_Cmd.ExecuteScalar
		End If
	End Function
	
	''' <summary>
	''' Same lookup as GetId_SSAN, by FederalEIN.
	''' </summary>
	Public Shared Function GetId_EIN(ByVal as_EIN As String) As Integer
		Dim lo_Cmd As New OleDbCommand
		lo_Cmd.Connection = go_Company.Connection
		lo_Cmd.CommandText = "SELECT Id FROM aRc " & _
		"WHERE FederalEIN = ?"
		lo_Cmd.Parameters.AddWithValue("@FederalEIN", If(as_EIN, ""))
		If IsDBNull(lo_Cmd.ExecuteScalar) Then
			Return 0
		Else
			Return lo_Cmd.ExecuteScalar
		End If
	End Function
	
	''' <summary>
	''' Formats the stored name parts with cGen.FormatName in the requested layout. The Read result
	''' is not checked, so the Id must exist. The Finally closes the reader even when reading fails.
	''' </summary>
	Public Shared Function GetName(ByVal ai_Id As Integer, ByVal ae_Format As cEnum.FormatName) As String
		Dim lo_Cmd As New OleDbCommand
		lo_Cmd.Connection = go_Company.Connection
		lo_Cmd.CommandText = "SELECT Prefix, FirstName, MiddleName, LastName, Suffix " & _
		"FROM aRc WHERE Id = " & ai_Id
		Dim lo_Reader As OleDbDataReader
		lo_Reader = lo_Cmd.ExecuteReader
		Dim ls_Name As String
		Try
			lo_Reader.Read()
			ls_Name = cGen.FormatName(ae_Format, lo_Reader("FirstName"), lo_Reader("MiddleName"), lo_Reader("LastName"), lo_Reader("Prefix"), lo_Reader("Suffix"))
		Finally
			lo_Reader.Close()
		End Try
		Return ls_Name
	End Function
	
	''' <summary>
	''' Returns ListPosition for the Id; an unknown Id gives Nothing, which converts to 0.
	''' </summary>
	Public Shared Function GetPosition(ByVal ai_Id As Integer) As Integer
		Dim lo_Cmd As New OleDbCommand
		lo_Cmd.Connection = go_Company.Connection
		lo_Cmd.CommandText = "SELECT ListPosition FROM aRc " & _
		"WHERE Id = " & ai_Id
		Return lo_Cmd.ExecuteScalar
	End Function
	
	''' <summary>
	''' Decodes the stored Groups string into a new eight-element array, the same way the
	''' constructors fill mb_Group, without loading the whole record.
	''' </summary>
	Public Shared Function GetGroup(ByVal ai_Id As Integer) As Boolean()
		Dim lb_Groups(7) As Boolean
		Dim lo_Cmd As New OleDbCommand
		lo_Cmd.Connection = go_Company.Connection
		lo_Cmd.CommandText = "SELECT Groups FROM aRc " & _
		"WHERE Id = " & ai_Id
		Dim ls_Groups As String = lo_Cmd.ExecuteScalar
		For i As Integer = 0 To 7
			lb_Groups(i) = cGen.BitCheck(ls_Groups, i)
		Next i
		Return lb_Groups
	End Function
	
	Public Property Id() As Integer
		Get
			Return mi_Id
		End Get
		Set(ByVal Value As Integer)
			mi_Id = Value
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
	
	Public Property FormType() As cEnum.Form1099Type
		Get
			Return me_FormType
		End Get
		Set(ByVal Value As cEnum.Form1099Type)
			me_FormType = Value
		End Set
	End Property
	
	Public Property Status() As cEnum.Status
		Get
			Return me_Status
		End Get
		Set(ByVal Value As cEnum.Status)
			me_Status = Value
		End Set
	End Property
	
	Public Property ListPosition() As Integer
		Get
			Return mi_ListPosition
		End Get
		Set(ByVal Value As Integer)
			mi_ListPosition = Value
		End Set
	End Property
	
	''' <summary>
	''' Returns the held cName object, so callers edit this record's name in place.
	''' </summary>
	Public Property Name() As cName
		Get
			Name = mo_Name
		End Get
		Set(ByVal Value As cName)
			mo_Name = Value
		End Set
	End Property
	
	Public Property FederalEIN() As String
		Get
			Return ms_FederalEIN
		End Get
		Set(ByVal Value As String)
			ms_FederalEIN = Value
		End Set
	End Property
	
	Public Property SSAN() As String
		Get
			Return ms_SSAN
		End Get
		Set(ByVal Value As String)
			ms_SSAN = Value
		End Set
	End Property
	
	''' <summary>
	''' The index must be 0 to 7, the bounds of mb_Group.
	''' </summary>
	Public Property Group(ByVal ai_Index As Integer) As Boolean
		Get
			Return mb_Group(ai_Index)
		End Get
		Set(ByVal Value As Boolean)
			mb_Group(ai_Index) = Value
		End Set
	End Property
	
	''' <summary>
	''' Group membership by index 0 to 7 (groups A to H), the same as Group(ai_Index).
	''' </summary>
	Default Public Property Item(ByVal ai_Index As Integer) As Boolean
		Get
			Return mb_Group(ai_Index)
		End Get
		Set(ByVal Value As Boolean)
			mb_Group(ai_Index) = Value
		End Set
	End Property
	
	''' <summary>
	''' Returns the internal array itself, so changes made through it change this record. A
	''' replacement array needs at least eight elements, because Save reads indices 0 to 7.
	''' </summary>
	Public Property Group() As Boolean()
		Get
			Return mb_Group
		End Get
		Set(ByVal Value As Boolean())
			mb_Group = Value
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
	
	Public Property PayByJob() As Boolean
		Get
			Return mb_PayByJob
		End Get
		Set(ByVal Value As Boolean)
			mb_PayByJob = Value
		End Set
	End Property
	
	Public Property IdJ1() As Integer
		Get
			Return mi_IdJ1
		End Get
		Set(ByVal Value As Integer)
			mi_IdJ1 = Value
		End Set
	End Property
	
	Public Property IdJ2() As Integer
		Get
			Return mi_IdJ2
		End Get
		Set(ByVal Value As Integer)
			mi_IdJ2 = Value
		End Set
	End Property
	
	Public Property IdJ3() As Integer
		Get
			Return mi_IdJ3
		End Get
		Set(ByVal Value As Integer)
			mi_IdJ3 = Value
		End Set
	End Property
	
	Public Property Frequency() As cEnum.Frequency
		Get
			Return me_Frequency
		End Get
		Set(ByVal Value As cEnum.Frequency)
			me_Frequency = Value
		End Set
	End Property
	
	Public Property DistributionCodes() As String
		Get
			Return ms_DistributionCodes
		End Get
		Set(ByVal Value As String)
			ms_DistributionCodes = Value
		End Set
	End Property
	
	Public Property IsIRASEPSIMPLE() As Boolean
		Get
			Return mb_IsIRASEPSIMPLE
		End Get
		Set(ByVal Value As Boolean)
			mb_IsIRASEPSIMPLE = Value
		End Set
	End Property
	
	Public Property Notes() As String
		Get
			Return ms_Notes
		End Get
		Set(ByVal Value As String)
			ms_Notes = Value
		End Set
	End Property
	
	''' <summary>
	''' Returns the held cAddress object, so edits through it go straight into this record and are
	''' written by the next Save.
	''' </summary>
	Public Property Address() As cAddress
		Get
			Address = mo_Address
		End Get
		Set(ByVal Value As cAddress)
			mo_Address = Value
		End Set
	End Property
	
	Public Property HomePhone() As String
		Get
			Return ms_HomePhone
		End Get
		Set(ByVal Value As String)
			ms_HomePhone = Value
		End Set
	End Property
	
	Public Property SpouseName() As String
		Get
			Return ms_SpouseName
		End Get
		Set(ByVal Value As String)
			ms_SpouseName = Value
		End Set
	End Property
	
	Public Property EmergencyPhone() As String
		Get
			Return ms_EmergencyPhone
		End Get
		Set(ByVal Value As String)
			ms_EmergencyPhone = Value
		End Set
	End Property
	
	Public Property ContactName() As String
		Get
			Return ms_ContactName
		End Get
		Set(ByVal Value As String)
			ms_ContactName = Value
		End Set
	End Property
	
	Public Property MobilePhone() As String
		Get
			Return ms_MobilePhone
		End Get
		Set(ByVal Value As String)
			ms_MobilePhone = Value
		End Set
	End Property
	
	Public Property EMailAddress() As String
		Get
			Return ms_EMailAddress
		End Get
		Set(ByVal Value As String)
			ms_EMailAddress = Value
		End Set
	End Property
	
	Public Property Sex() As String
		Get
			Return ms_Sex
		End Get
		Set(ByVal Value As String)
			ms_Sex = Value
		End Set
	End Property
	
	Public Property DateOfBirth() As Date
		Get
			Return md_DateOfBirth
		End Get
		Set(ByVal Value As Date)
			md_DateOfBirth = Value
		End Set
	End Property
	
	Public Property Race() As String
		Get
			Return ms_Race
		End Get
		Set(ByVal Value As String)
			ms_Race = Value
		End Set
	End Property
	
	Public Property CkMemo() As String
		Get
			Return ms_CkMemo
		End Get
		Set(ByVal Value As String)
			ms_CkMemo = Value
		End Set
	End Property
	
	''' <summary>
	''' True once GetCustom has run; until then the Custom properties hold empty strings.
	''' </summary>
	Public ReadOnly Property CustomAvailable() As Boolean
		Get
			Return mb_CustomAvailable
		End Get
	End Property
	
	Public Property Custom0() As String
		Get
			Return ms_Custom0
		End Get
		Set(ByVal Value As String)
			ms_Custom0 = Value
		End Set
	End Property
	
	Public Property Custom1() As String
		Get
			Return ms_Custom1
		End Get
		Set(ByVal Value As String)
			ms_Custom1 = Value
		End Set
	End Property
	
	Public Property Custom2() As String
		Get
			Return ms_Custom2
		End Get
		Set(ByVal Value As String)
			ms_Custom2 = Value
		End Set
	End Property
	
	Public Property Custom3() As String
		Get
			Return ms_Custom3
		End Get
		Set(ByVal Value As String)
			ms_Custom3 = Value
		End Set
	End Property
	
	Public Property Custom4() As String
		Get
			Return ms_Custom4
		End Get
		Set(ByVal Value As String)
			ms_Custom4 = Value
		End Set
	End Property
	
	Public Property Custom5() As String
		Get
			Return ms_Custom5
		End Get
		Set(ByVal Value As String)
			ms_Custom5 = Value
		End Set
	End Property
	
	Public Property Custom6() As String
		Get
			Return ms_Custom6
		End Get
		Set(ByVal Value As String)
			ms_Custom6 = Value
		End Set
	End Property
	
	Public Property Custom7() As String
		Get
			Return ms_Custom7
		End Get
		Set(ByVal Value As String)
			ms_Custom7 = Value
		End Set
	End Property
	
	Public Property Contract() As String
		Get
			Return ms_Contract
		End Get
		Set(ByVal Value As String)
			ms_Contract = Value
		End Set
	End Property
	
	Public Property Account() As String
		Get
			Return ms_Account
		End Get
		Set(ByVal Value As String)
			ms_Account = Value
		End Set
	End Property
	
	Public Property DateStart() As Date
		Get
			Return md_DateStart
		End Get
		Set(ByVal Value As Date)
			md_DateStart = Value
		End Set
	End Property
	
	Public Property IsTerminated() As Boolean
		Get
			Return mb_IsTerminated
		End Get
		Set(ByVal Value As Boolean)
			mb_IsTerminated = Value
		End Set
	End Property
	
	Public Property DateTerminated() As Date
		Get
			Return md_DateTerminated
		End Get
		Set(ByVal Value As Date)
			md_DateTerminated = Value
		End Set
	End Property
	
	Public Property TerminationReason() As String
		Get
			Return ms_TerminationReason
		End Get
		Set(ByVal Value As String)
			ms_TerminationReason = Value
		End Set
	End Property
	
	''' <summary>
	''' Returns the live list that Save walks, so items added here are saved with this record's Id.
	''' </summary>
	Public Property CmpAL() As ArrayList
		Get
			Return mo_CmpAL
		End Get
		Set(ByVal Value As ArrayList)
			mo_CmpAL = Value
		End Set
	End Property
	
	Public Property TaxAL() As ArrayList
		Get
			Return mo_TaxAL
		End Get
		Set(ByVal Value As ArrayList)
			mo_TaxAL = Value
		End Set
	End Property
	
	Public Property DDAL() As ArrayList
		Get
			Return mo_DDAL
		End Get
		Set(ByVal Value As ArrayList)
			mo_DDAL = Value
		End Set
	End Property
End Class
