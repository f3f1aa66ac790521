' Holds one aCoDpo row in memory together with its aCoDpoLine child objects, and reads and writes
' them through the shared connection go_Company.Connection. One constructor builds an unsaved
' record with default values and the next free Anchor. The other loads an existing row by Id, then
' loads its lines in ListPosition order. Save inserts or updates the row depending on whether Id
' is 0, picks up the new identity, and only then saves the lines under that Id. Delete refuses,
' marks as Deleted or removes the row according to references from aPmt and aCoDed, while the
' shared functions read single columns without building an object.
Imports System.Data.OleDb
Imports RenbeTix.Support
Public Class clsCoDpo
	''' <summary>
	''' Zero marks an object not yet written; Save inserts when it is 0, updates otherwise, and
	''' replaces it with the database identity after an insert.
	''' </summary>
	Private mi_Id As Integer
	Private mi_IdCkAct As Integer
	Private me_Status As cEnum.Status
	Private mi_SId As Integer
	Private me_RecordType As cEnum.RecordType
	Private ms_Title As String
	Private mi_ListPosition As Integer
	Private me_Anchor As cEnum.DpoAnchor
	Private me_SAnchor As cEnum_Solvino.ppTTAnchor
	Private me_TaxDed As cEnum.TaxDed
	Private me_ProgramMode As cEnum.ProgramMode
	Private ms_TaxState As String
	Private ms_Payee As String
	''' <summary>
	''' Created with the object so both constructors can assign its fields directly; the Address
	''' setter can swap in another instance.
	''' </summary>
	Private mo_Address As New cAddress
	Private ms_EmailAddress As String
	Private mi_CheckMemoOption As Integer
	Private ms_CheckMemo As String
	Private ms_CheckMemoUI As String
	Private ms_CheckMemoWH As String
	Private ms_DDBankACH As String
	Private ms_DDAccount As String
	Private me_DDTransactionCode As cEnum.DDTransactionCode
	Private ms_DDIdNumber As String
	Private mb_DDIsActive As Boolean
	Private mb_DDUseAddenda As Boolean
	Private ms_DDRelatedInfo As String
	Private mi_MsgOption As Integer
	Private ms_MsgFile As String
	Private ms_MsgText As String
	''' <summary>
	''' Holds clsCoDpoLine objects; the loading constructor fills it with Index 1..n, and Save
	''' stamps each entry with this record's Id before saving it.
	''' </summary>
	Private mo_LineAL As New ArrayList
	Private mb_MsgActive As Boolean

#Region " Constructor "

	''' <summary>
	''' Builds a new unsaved record; nothing is written until Save, but the Anchor is chosen here
	''' from what is already stored in aCoDpo.
	''' </summary>
	Public Sub New(ByVal ae_TaxDed As cEnum.TaxDed, _
							 ByVal ae_ProgramMode As cEnum.ProgramMode)

		Dim loDataCommand As New OleDbCommand
		Dim liAnchor As Integer

		'-- Get New Anchor
		loDataCommand.Connection = go_Company.Connection
		loDataCommand.CommandText = "SELECT MAX(Anchor) AS NewAnchor" _
				& " FROM aCoDpo"
		' MAX over an empty table yields NULL, which ExecuteScalar returns as DBNull, so both
		' DBNull and Nothing fall back to the starting value.
		Dim loMaxAnchor As Object = loDataCommand.ExecuteScalar
		If IsDBNull(loMaxAnchor) OrElse loMaxAnchor Is Nothing Then
			liAnchor = 1000
		Else
			liAnchor = CType(loMaxAnchor, Integer) + 1
		End If
		' Keeps new anchors at 1000 or above: a stored maximum of 250 gives 251, raised to 1000,
		' while a maximum of 1500 gives 1501.
		If liAnchor < 1000 Then liAnchor = 1000

		'-- Initialize Variables
		mi_Id = 0
		mi_IdCkAct = 0
		me_Status = cEnum.Status.Active
		mi_SId = 0
		me_RecordType = cEnum.RecordType.Detail
		ms_Title = ""
		mi_ListPosition = 10000
		' The integer is cast to the enum without checking that it matches a defined member.
		me_Anchor = CType(liAnchor, cEnum.DpoAnchor)
		me_SAnchor = cEnum_Solvino.ppTTAnchor.A0001
		me_TaxDed = ae_TaxDed
		me_ProgramMode = ae_ProgramMode
		' GetId(anchor, state) compares TaxState exactly, so a record saved with this default is
		' found only by passing "**".
		ms_TaxState = "**"
		ms_Payee = ""
		mo_Address.Street1 = ""
		mo_Address.Street2 = ""
		mo_Address.City = ""
		mo_Address.State = ""
		mo_Address.PostalCode = ""
		mo_Address.IncludeCountry = False
		mo_Address.Country = ""
		ms_EmailAddress = ""
		mi_CheckMemoOption = 0
		ms_CheckMemo = ""
		ms_CheckMemoUI = ""
		ms_CheckMemoWH = ""
		ms_DDBankACH = ""
		ms_DDAccount = ""
		me_DDTransactionCode = cEnum.DDTransactionCode.Demand_Credit
		ms_DDIdNumber = ""
		mb_DDIsActive = False
		mb_DDUseAddenda = False
		ms_DDRelatedInfo = ""
		mi_MsgOption = 0
		ms_MsgFile = ""
		ms_MsgText = ""

	End Sub

	''' <summary>
	''' Loads the row with the given Id; if none exists Rows(0) raises an exception, and each column
	''' must be non-null because CType of DBNull to String, Integer or Boolean raises
	''' InvalidCastException.
	''' </summary>
	Public Sub New(ByVal ai_Id As Integer)

		Dim loDataCommand As New OleDbCommand
		Dim loDataAdapter As New OleDbDataAdapter
		Dim loDataTable As New DataTable
		Dim loDataRow As DataRow
		Dim liListPosition As Integer
		Dim loLine As clsCoDpoLine

		'-- Retrieve Data from aCoDpo
		loDataCommand.Connection = go_Company.Connection
		loDataCommand.CommandText = "SELECT * FROM aCoDpo WHERE Id =" _
				& CStr(ai_Id)
		loDataAdapter.SelectCommand = loDataCommand
		loDataAdapter.Fill(loDataTable)
		loDataRow = loDataTable.Rows(0)

		'-- Initialize Variables
		Me.mi_Id = CType(loDataRow("Id"), Integer)
		Me.mi_IdCkAct = CType(loDataRow("IdCkAct"), Integer)
		Me.me_Status = CType(loDataRow("Status"), cEnum.Status)
		mi_SId = CType(loDataRow("SId"), Integer)
		me_RecordType = CType(loDataRow("RecordType"), cEnum.RecordType)
		Me.ms_Title = CType(loDataRow("Title"), String)
		Me.mi_ListPosition = CType(loDataRow("ListPosition"), Integer)
		me_Anchor = CType(loDataRow("Anchor"), cEnum.DpoAnchor)
		me_SAnchor = CType(loDataRow("SAnchor"), cEnum_Solvino.ppTTAnchor)
		Me.me_TaxDed = CType(loDataRow("TaxDed"), cEnum.TaxDed)
		Me.me_ProgramMode = CType(loDataRow("ProgramMode"), cEnum.ProgramMode)
		Me.ms_TaxState = CType(loDataRow("TaxState"), String)
		Me.ms_Payee = CType(loDataRow("Payee"), String)
		mo_Address.Street1 = CType(loDataRow("Street1"), String)
		mo_Address.Street2 = CType(loDataRow("Street2"), String)
		mo_Address.City = CType(loDataRow("City"), String)
		mo_Address.State = CType(loDataRow("State"), String)
		mo_Address.PostalCode = CType(loDataRow("PostalCode"), String)
		mo_Address.IncludeCountry = CType(loDataRow("IncludeCountry"), Boolean)
		mo_Address.Country = CType(loDataRow("Country"), String)
		Me.ms_EmailAddress = CType(loDataRow("EmailAddress"), String)
		mi_CheckMemoOption = CType(loDataRow("CheckMemoOption"), Integer)
		Me.ms_CheckMemo = CType(loDataRow("CheckMemo"), String)
		Me.ms_CheckMemoUI = CType(loDataRow("CheckMemoUI"), String)
		Me.ms_CheckMemoWH = CType(loDataRow("CheckMemoWH"), String)
		Me.ms_DDBankACH = CType(loDataRow("DDBankACH"), String)
		Me.ms_DDAccount = CType(loDataRow("DDAccount"), String)
		me_DDTransactionCode = CType(loDataRow("DDTransactionCode"), cEnum.DDTransactionCode)
		Me.ms_DDIdNumber = CType(loDataRow("DDIdNumber"), String)
		Me.mb_DDIsActive = CType(loDataRow("DDIsActive"), Boolean)
		Me.mb_DDUseAddenda = CType(loDataRow("DDUseAddenda"), Boolean)
		Me.ms_DDRelatedInfo = CType(loDataRow("DDRelatedInfo"), String)
		Me.mi_MsgOption = CType(loDataRow("MsgOption"), Integer)
		Me.ms_MsgFile = CType(loDataRow("MsgFile"), String)

		'-- Get Lines
		loDataCommand.CommandText = "SELECT Id" _
				& " FROM aCoDpoLine" _
				& " WHERE IdCoDpo =" & CStr(mi_Id) _
				& " ORDER BY ListPosition;"
		loDataAdapter.SelectCommand = loDataCommand
		loDataTable = New DataTable
		loDataAdapter.Fill(loDataTable)
		' Index is the 1-based position in this ordered result, not the stored ListPosition:
		' stored positions 5, 20 and 30 become Index 1, 2 and 3.
		liListPosition = 0
		For Each loDataRow In loDataTable.Rows
			liListPosition += 1
			loLine = New clsCoDpoLine(CType(loDataRow("Id"), Integer))
			loLine.Index = liListPosition
			mo_LineAL.Add(loLine)
		Next

	End Sub

#End Region

#Region " Save "

	''' <summary>
	''' Writes the header row, then the lines; the order matters because new lines need the header's
	''' Id, which exists only after the insert.
	''' </summary>
	Public Sub Save()

		Dim loDataCommand As New OleDbCommand
		Dim loDataAdapter As New OleDbDataAdapter
		Dim loCommandBuilder As OleDbCommandBuilder
		Dim loDataTable As New DataTable
		Dim loDataRow As DataRow
		Dim loLine As clsCoDpoLine

		'-- Retrieve Data from aCoDpo
		loDataCommand.Connection = go_Company.Connection
		loDataCommand.CommandText = "SELECT * FROM aCoDpo WHERE Id =" _
				& CStr(mi_Id)
		loDataAdapter.SelectCommand = loDataCommand
		' The command builder derives the INSERT and UPDATE the adapter runs from this SELECT, so
		' it must stay a single-table select of aCoDpo.
		loCommandBuilder = New OleDbCommandBuilder(loDataAdapter)
		' For a new record the filter matches no row, but Fill still creates the table's columns,
		' which NewRow needs.
		loDataAdapter.Fill(loDataTable)

		'-- Use Existing or New Data Row?
		If Me.mi_Id = 0 Then
			loDataRow = loDataTable.NewRow
		Else
			loDataRow = loDataTable.Rows(0)
		End If

		'-- Assign Values to Columns in Data Row
		loDataRow("IdCkAct") = CType(mi_IdCkAct, Integer)
		loDataRow("Status") = CType(me_Status, cEnum.Status)
		loDataRow("SId") = CType(mi_SId, Integer)
		loDataRow("RecordType") = CType(me_RecordType, cEnum.RecordType)
		loDataRow("Title") = CType(ms_Title, String)
		loDataRow("ListPosition") = CType(mi_ListPosition, Integer)
		loDataRow("Anchor") = CType(me_Anchor, cEnum.DpoAnchor)
		loDataRow("SAnchor") = CType(me_SAnchor, cEnum_Solvino.ppTTAnchor)
		loDataRow("TaxDed") = CType(me_TaxDed, cEnum.TaxDed)
		loDataRow("ProgramMode") = CType(me_ProgramMode, cEnum.ProgramMode)
		loDataRow("TaxState") = CType(ms_TaxState, String)
		loDataRow("Payee") = CType(ms_Payee, String)
		loDataRow("Street1") = CType(mo_Address.Street1, String)
		loDataRow("Street2") = CType(mo_Address.Street2, String)
		loDataRow("City") = CType(mo_Address.City, String)
		loDataRow("State") = CType(mo_Address.State, String)
		loDataRow("Postalcode") = CType(mo_Address.PostalCode, String)
		loDataRow("IncludeCountry") = CType(mo_Address.IncludeCountry, Boolean)
		loDataRow("Country") = CType(mo_Address.Country, String)
		loDataRow("EmailAddress") = CType(ms_EmailAddress, String)
		loDataRow("CheckMemoOption") = CType(mi_CheckMemoOption, Integer)
		loDataRow("CheckMemo") = CType(ms_CheckMemo, String)
		loDataRow("CheckMemoUI") = CType(ms_CheckMemoUI, String)
		loDataRow("CheckMemoWH") = CType(ms_CheckMemoWH, String)
		loDataRow("DDBankACH") = CType(ms_DDBankACH, String)
		loDataRow("DDAccount") = CType(ms_DDAccount, String)
		loDataRow("DDTransactionCode") = CType(me_DDTransactionCode, cEnum.DDTransactionCode)
		loDataRow("DDIdNumber") = CType(ms_DDIdNumber, String)
		loDataRow("DDIsActive") = CType(mb_DDIsActive, Boolean)
		loDataRow("DDUseAddenda") = CType(mb_DDUseAddenda, Boolean)
		loDataRow("DDRelatedInfo") = CType(ms_DDRelatedInfo, String)
		loDataRow("MsgOption") = CType(mi_MsgOption, Integer)
		loDataRow("MsgFile") = CType(ms_MsgFile, String)

		'-- Add Row (If New) and Update Database
		If mi_Id = 0 Then loDataTable.Rows.Add(loDataRow)
		loDataAdapter.Update(loDataTable)

		'-- On New Records, Update Id in Object Variable
		If mi_Id = 0 Then
			' @@IDENTITY gives the last identity created on this connection, so it is read right
			' after the insert and before any line is saved, since saving lines can insert rows
			' and change it.
			loDataCommand.CommandText = "SELECT @@IDENTITY AS IdNew FROM aCoDpo"
			mi_Id = CType(loDataCommand.ExecuteScalar, Integer)
		End If

		'-- Save Lines
		If mo_LineAL.Count = 0 Then
			loLine = New clsCoDpoLine
			loLine.IdCoDpo = mi_Id
			loLine.Title = ms_Title
			loLine.Save()
			loLine.Index = 1
			mo_LineAL.Add(loLine)
		Else
			For Each loLine In mo_LineAL
				loLine.IdCoDpo = mi_Id
				' Lines with a blank Title take the record's Title at save time; lines already
				' titled keep theirs.
				If loLine.Title = "" Then loLine.Title = ms_Title
				loLine.Save()
			Next
		End If

	End Sub

#End Region

#Region " Shared Properties "

	''' <summary>
	''' Reads Payee without loading the object; the Id must exist, because a missing row returns
	''' Nothing and the Length check then fails. A blank Payee with Title "Rent" returns "[Rent]";
	''' unlike the Payee property, a blank Title gives "[]" rather than "".
	''' </summary>
	Public Shared Function GetPayee(ByVal ai_Id As Integer) As String

		Dim loDataCommand As New OleDbCommand
		Dim lsPayee As String
		Dim lsTitle As String

		'-- Get Payee
		loDataCommand.Connection = go_Company.Connection
		loDataCommand.CommandText = "SELECT Payee" _
				& " FROM aCoDpo" _
				& " WHERE Id = " & CStr(ai_Id)
		lsPayee = CType(loDataCommand.ExecuteScalar, String)

		'-- If Payee Blank, Use Title
		If lsPayee.Length = 0 Then
			loDataCommand.CommandText = "SELECT Title" _
				& " FROM aCoDpo" _
				& " WHERE Id = " & CStr(ai_Id)
			lsTitle = CType(loDataCommand.ExecuteScalar, String)
			lsPayee = "[" & lsTitle & "]"
		End If

		GetPayee = lsPayee

	End Function

#End Region

#Region " Delete "

	''' <summary>
	''' Returns 1 when active payments use the record, 2 when active deductions use any of its
	''' lines, 0 after marking it Deleted or removing it, and 100 when the final delete raises an
	''' exception. The active checks run first so a record in live use is never touched.
	''' </summary>
	Public Function Delete() As Integer

		Dim loDataCommand As New OleDbCommand
		Dim liCount As Integer

		'-- Check to see if Deposit is Used in Existing Payments
		loDataCommand.Connection = go_Company.Connection
		loDataCommand.CommandText = "SELECT Count(*)" _
				& " FROM aPmt" _
				& " WHERE IdCoDpo = " & CStr(mi_Id) _
				& " AND Status = " & CInt(cEnum.Status.Active)
		liCount = CType(loDataCommand.ExecuteScalar, Integer)
		If liCount > 0 Then Return 1

		'-- Check to see if a Deposit Deduction is Still Active
		loDataCommand.CommandText = "SELECT Count(*) " _
				& " FROM (aCoDpo INNER JOIN aCoDpoLine" _
				& " ON aCoDpo.Id = aCoDpoLine.IdCoDpo)" _
				& " INNER JOIN aCoDed" _
				& " ON aCoDpoLine.Id = aCoDed.IdCoDpoLine" _
				& " WHERE aCoDpoLine.IdCoDpo = " & CStr(mi_Id) _
				& " AND aCoDed.Status = " & CInt(cEnum.Status.Active)
		liCount = CType(loDataCommand.ExecuteScalar, Integer)
		If liCount > 0 Then Return 2

		'-- Check to see if Deposit Used in Inactive Payments
		loDataCommand.CommandText = "SELECT Count(*)" _
				& " FROM aPmt" _
				& " WHERE IdCoDpo = " & CStr(mi_Id) _
				& " AND Status <> " & CInt(cEnum.Status.Active)
		liCount = CType(loDataCommand.ExecuteScalar, Integer)
		If liCount > 0 Then
			loDataCommand.CommandText = "UPDATE aCoDpo" _
					& " SET Status = " & CInt(cEnum.Status.Deleted) _
					& " WHERE Id = " & CStr(mi_Id)
			loDataCommand.ExecuteNonQuery()
			Return 0
		End If

		'-- Check to see if Deposit Used in Inactive Deductions
		loDataCommand.CommandText = "SELECT Count(*) " _
				& " FROM (aCoDpo INNER JOIN aCoDpoLine" _
				& " ON aCoDpo.Id = aCoDpoLine.IdCoDpo)" _
				& " INNER JOIN aCoDed" _
				& " ON aCoDpoLine.Id = aCoDed.IdCoDpoLine" _
				& " WHERE aCoDpoLine.IdCoDpo = " & CStr(mi_Id) _
				& " AND aCoDed.Status <> " & CInt(cEnum.Status.Active)
		liCount = CType(loDataCommand.ExecuteScalar, Integer)
		' Same soft delete when only non-active deductions reference the record's lines.
		If liCount > 0 Then
			loDataCommand.CommandText = "UPDATE aCoDpo" _
					& " SET Status = " & CInt(cEnum.Status.Deleted) _
					& " WHERE Id = " & CStr(mi_Id)
			loDataCommand.ExecuteNonQuery()
			Return 0
		End If

		'-- Delete Record
		Try
			loDataCommand.CommandText = "DELETE FROM aCoDpo" _
					& " WHERE Id=" & CStr(Me.mi_Id)
			loDataCommand.ExecuteNonQuery()
			Return 0
		Catch loException As Exception
			Return 100
		End Try

	End Function

#End Region

#Region " GetTitle, GetPosition, GetId "

	''' <summary>
	''' Id 0 returns an empty string without querying; any other Id should exist, or ExecuteScalar
	''' yields Nothing.
	''' </summary>
	Public Shared Function GetTitle(ByVal ai_Id As Integer) As String

		Dim loDataCommand As OleDbCommand

		If ai_Id = 0 Then
			Return ""
		Else
			loDataCommand = New OleDbCommand
			loDataCommand.Connection = go_Company.Connection
			loDataCommand.CommandText = "SELECT Title" _
					& " FROM aCoDpo" _
					& " WHERE Id = " & CStr(ai_Id)
			Return CType(loDataCommand.ExecuteScalar, String)
		End If

	End Function

	''' <summary>
	''' Id 0 returns 0 without querying; CType of Nothing to Integer also gives 0 when no row
	''' matches.
	''' </summary>
	Public Shared Function GetPosition(ByVal ai_Id As Integer) As Integer

		Dim loDataCommand As OleDbCommand

		If ai_Id = 0 Then
			Return 0
		Else
			loDataCommand = New OleDbCommand
			loDataCommand.Connection = go_Company.Connection
			loDataCommand.CommandText = "SELECT ListPosition" _
					& " FROM aCoDpo" _
					& " WHERE Id = " & CStr(ai_Id)
			Return CType(loDataCommand.ExecuteScalar, Integer)
		End If

	End Function

	''' <summary>
	''' Returns 0 when no row has this SId, because CType(Nothing, Integer) is 0; with several
	''' matches the provider's first row wins.
	''' </summary>
	Public Shared Function GetId(ByVal ai_SId As Integer) As Integer

		Dim loDataCommand As New OleDbCommand

		loDataCommand.Connection = go_Company.Connection
		loDataCommand.CommandText = "SELECT Id" _
				& " FROM aCoDpo" _
				& " WHERE SId = " & CStr(ai_SId)
		Return CType(loDataCommand.ExecuteScalar, Integer)

	End Function

	''' <summary>
	''' Finds a record by Anchor and TaxState, returning 0 when none matches. The anchor goes in as
	''' its integer value; the state is bound to the positional "?", since OleDb matches parameters
	''' by order, not name, and Nothing is sent as "".
	''' </summary>
	Public Shared Function GetId(ByVal ae_Anchor As cEnum.DpoAnchor, _
															 ByVal as_State As String) As Integer

		Dim loDataCommand As New OleDbCommand
		Dim liId As Integer

		loDataCommand.Connection = go_Company.Connection
		loDataCommand.CommandText = "SELECT Id" _
				& " FROM aCoDpo" _
				& " WHERE Anchor = " & CStr(CInt(ae_Anchor)) _
				& " AND TaxState = ?"
		loDataCommand.Parameters.AddWithValue("@TaxState", If(as_State, ""))
		liId = CType(loDataCommand.ExecuteScalar, Integer)

		Return liId

	End Function

#End Region

#Region " Properties "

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

	Public Property Status() As cEnum.Status
		Get
			Return me_Status
		End Get
		Set(ByVal Value As cEnum.Status)
			me_Status = Value
		End Set
	End Property

	Public Property SId() As Integer
		Get
			Return mi_SId
		End Get
		Set(ByVal Value As Integer)
			mi_SId = Value
		End Set
	End Property

	Public Property RecordType() As cEnum.RecordType
		Get
			Return me_RecordType
		End Get
		Set(ByVal Value As cEnum.RecordType)
			me_RecordType = Value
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

	Public Property ListPosition() As Integer
		Get
			Return mi_ListPosition
		End Get
		Set(ByVal Value As Integer)
			mi_ListPosition = Value
		End Set
	End Property

	Public Property Anchor() As cEnum.DpoAnchor
		Get
			Return me_Anchor
		End Get
		Set(ByVal Value As cEnum.DpoAnchor)
			me_Anchor = Value
		End Set
	End Property

	Public Property SAnchor() As cEnum_Solvino.ppTTAnchor
		Get
			Return me_SAnchor
		End Get
		Set(ByVal Value As cEnum_Solvino.ppTTAnchor)
			me_SAnchor = Value
		End Set
	End Property

	Public Property TaxDed() As cEnum.TaxDed
		Get
			Return me_TaxDed
		End Get
		Set(ByVal Value As cEnum.TaxDed)
			me_TaxDed = Value
		End Set
	End Property

	Public Property ProgramMode() As cEnum.ProgramMode
		Get
			Return me_ProgramMode
		End Get
		Set(ByVal Value As cEnum.ProgramMode)
			me_ProgramMode = Value
		End Set
	End Property

	Public Property TaxState() As String
		Get
			Return ms_TaxState
		End Get
		Set(ByVal Value As String)
			ms_TaxState = Value
		End Set
	End Property

	''' <summary>
	''' The getter falls back to the Title in brackets when Payee is blank (Payee "" with Title
	''' "Rent" gives "[Rent]"), and returns "" only when both are blank; the setter stores the raw
	''' value.
	''' </summary>
	Public Property Payee() As String
		Get
			If ms_Payee = "" Then
				If ms_Title = "" Then
					Return ""
				Else
					Return "[" & ms_Title & "]"
				End If
			Else
				Return ms_Payee
			End If
		End Get
		Set(ByVal Value As String)
			ms_Payee = Value
		End Set
	End Property

	''' <summary>
	''' Gives the stored Payee without the Title fallback; this raw value is the one Save writes.
	''' </summary>
	Public ReadOnly Property Payee_Clean() As String
		Get
			Return ms_Payee
		End Get
	End Property

	''' <summary>
	''' The getter returns the object itself, so changes a caller makes to it reach Save.
	''' </summary>
	Public Property Address() As cAddress
		Get
			Return mo_Address
		End Get
		Set(ByVal Value As cAddress)
			mo_Address = Value
		End Set
	End Property

	Public Property EmailAddress() As String
		Get
			Return ms_EmailAddress
		End Get
		Set(ByVal Value As String)
			ms_EmailAddress = Value
		End Set
	End Property

	Public Property CheckMemoOption() As Integer
		Get
			Return mi_CheckMemoOption
		End Get
		Set(ByVal Value As Integer)
			mi_CheckMemoOption = Value
		End Set
	End Property

	Public Property CheckMemo() As String
		Get
			Return ms_CheckMemo
		End Get
		Set(ByVal Value As String)
			ms_CheckMemo = Value
		End Set
	End Property

	Public Property CheckMemoUI() As String
		Get
			Return ms_CheckMemoUI
		End Get
		Set(ByVal Value As String)
			ms_CheckMemoUI = Value
		End Set
	End Property

	Public Property CheckMemoWH() As String
		Get
			Return ms_CheckMemoWH
		End Get
		Set(ByVal Value As String)
			ms_CheckMemoWH = Value
		End Set
	End Property

	Public Property DDBankACH() As String
		Get
			Return ms_DDBankACH
		End Get
		Set(ByVal Value As String)
			ms_DDBankACH = Value
		End Set
	End Property

	Public Property DDAccount() As String
		Get
			Return ms_DDAccount
		End Get
		Set(ByVal Value As String)
			ms_DDAccount = Value
		End Set
	End Property

	Public Property DDTransactionCode() As cEnum.DDTransactionCode
		Get
			Return me_DDTransactionCode
		End Get
		Set(ByVal Value As cEnum.DDTransactionCode)
			me_DDTransactionCode = Value
		End Set
	End Property

	Public Property DDIdNumber() As String
		Get
			Return ms_DDIdNumber
		End Get
		Set(ByVal Value As String)
			ms_DDIdNumber = Value
		End Set
	End Property

	Public Property DDIsActive() As Boolean
		Get
			Return mb_DDIsActive
		End Get
		Set(ByVal Value As Boolean)
			mb_DDIsActive = Value
		End Set
	End Property

	Public Property DDUseAddenda() As Boolean
		Get
			Return mb_DDUseAddenda
		End Get
		Set(ByVal Value As Boolean)
			mb_DDUseAddenda = Value
		End Set
	End Property

	Public Property DDRelatedInfo() As String
		Get
			Return ms_DDRelatedInfo
		End Get
		Set(ByVal Value As String)
			ms_DDRelatedInfo = Value
		End Set
	End Property

	Public Property MsgOption() As Integer
		Get
			Return mi_MsgOption
		End Get
		Set(ByVal Value As Integer)
			mi_MsgOption = Value
		End Set
	End Property

	Public Property MsgFile() As String
		Get
			Return ms_MsgFile
		End Get
		Set(ByVal Value As String)
			ms_MsgFile = Value
		End Set
	End Property

	''' <summary>
	''' Replacing the list changes which lines Save writes; assigning an empty list leads Save to
	''' create one default line.
	''' </summary>
	Public Property LineAL() As ArrayList
		Get
			Return mo_LineAL
		End Get
		Set(ByVal Value As ArrayList)
			mo_LineAL = Value
		End Set
	End Property

#End Region

End Class
