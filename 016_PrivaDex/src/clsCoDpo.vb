' Represents one record of table aCoDpo together with its ordered child lines (clsCoDpoLine),
' reading and writing through the shared connection go_Company.Connection. The first constructor
' builds an unsaved record with defaults and picks the next free anchor number; the second loads a
' row by Id and then its lines sorted by ListPosition. Save inserts or updates the row depending
' on whether Id is 0, reads back the new identity, then saves every line under that Id, creating
' one line when the list is empty. Delete blocks, marks or removes the record depending on what
' payments and deductions still reference it. Shared helpers read single columns without building
' an object.
Option Explicit On 
Option Strict On

Imports System.Data.OleDb

Imports PrivaDex.RenbeTix.Support

Friend Class clsCoDpo

#Region " Class-level Members ******************************************************"

#Region " Member Variables "

	''' <summary>
	''' Id 0 means the record is not yet in the database; Save uses that to choose insert over
	''' update and replaces it with the new identity afterwards.
	''' </summary>
	Private mi_Id As Integer
	Private mi_IdCkAct As Integer
	Private me_Status As cEnum.Status
	Private mi_SId As Integer
	Private me_RecordType As cEnum.RecordType
	Private ms_Title As String
	Private mi_ListPosition As Integer
	''' <summary>
	''' For new records this is one above the current highest Anchor in aCoDpo, never below 1000.
	''' </summary>
	Private me_Anchor as cEnum.DpoAnchor
	Private me_SAnchor as cEnum_Solvino.ppTTAnchor
	Private me_TaxDed as cEnum.TaxDed
	Private me_ProgramMode as cEnum.ProgramMode
	''' <summary>
	''' Defaults to "**" for new records; the GetId overload taking an anchor matches this column
	''' exactly.
	''' </summary>
	Private ms_TaxState As String
	''' <summary>
	''' May be empty; the Payee property then substitutes the bracketed Title, while Payee_Clean
	''' returns it unchanged.
	''' </summary>
	Private ms_Payee As String
	Private mo_Address As New cAddress()
	Private ms_EmailAddress as String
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
	''' Holds clsCoDpoLine objects whose Index is 1-based in the order they were loaded.
	''' </summary>
	Private mo_LineAL As New ArrayList()
	Private mb_MsgActive As Boolean

#End Region

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Creates an unsaved record (Id 0) with empty strings and default enum values, taking TaxDed
    ''' and ProgramMode from the caller.
    ''' </summary>
    Public Sub New(ByVal ae_TaxDed As cEnum.TaxDed, ByVal ae_ProgramMode As cEnum.ProgramMode)
		Dim lo_Command As OleDbCommand = New OleDbCommand
		lo_Command.Connection = go_Company.Connection
		lo_Command.CommandText = "SELECT MAX(Anchor) AS NewAnchor " & _
								 "FROM aCoDpo"
		' MAX over an empty table yields DBNull, which the next line treats as 0.
		Dim lo_MaxAnchor As Object = lo_Command.ExecuteScalar()
		' Examples: no rows gives 0 + 1 = 1, raised to 1000 below; a highest anchor of 1500 gives
		' 1501. The number is chosen now, not when Save runs.
		Dim li_NewAnchor As Integer = If(IsDBNull(lo_MaxAnchor), 0, CInt(lo_MaxAnchor)) + 1
		If (li_NewAnchor < 1000) Then
			li_NewAnchor = 1000
		End If

		mi_Id =	0
		mi_IdCkAct = 0
		me_Status = cEnum.Status.Active
		mi_SId = 0
		me_RecordType = cEnum.RecordType.Normal
		ms_Title = ""
        mi_ListPosition = 10000
        me_Anchor = CType(li_NewAnchor, cEnum.DpoAnchor)

		me_SAnchor = cEnum_Solvino.ppTTAnchor.ppTT_None
		me_TaxDed = ae_TaxDed
		me_ProgramMode = ae_ProgramMode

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
		me_DDTransactionCode = cEnum.DDTransactionCode.CheckingDeposit
		ms_DDIdNumber = ""
		mb_DDIsActive = False
		mb_DDUseAddenda = False
		ms_DDRelatedInfo = ""
		mi_MsgOption = 0
		ms_MsgFile = ""
		ms_MsgText = ""

	End Sub

    ''' <summary>
    ''' Loads the record with the given Id and all its lines; Rows(0) throws when no row matches,
    ''' and a DBNull in any column makes its CInt, CStr or CBool conversion throw.
    ''' </summary>
    Public Sub New(ByVal ai_Id As Integer)
		' Create local objects for Data access
		Dim lo_Command As New OleDbCommand
		lo_Command.Connection = go_Company.Connection
		lo_Command.CommandText = "SELECT * FROM aCoDpo WHERE Id =" & ai_Id
		Dim lo_DA As New OleDbDataAdapter(lo_Command)
		Dim lo_DT As New DataTable
		Dim lo_DR As DataRow
		lo_DA.Fill(lo_DT)
		lo_DR = lo_DT.Rows(0)

		mi_Id = CInt(lo_DR("Id"))
		mi_IdCkAct = CInt(lo_DR("IdCkAct"))
		me_Status = CType(CInt(lo_DR("Status")), cEnum.Status)
		mi_SId = CInt(lo_DR("SId"))
		me_RecordType = CType(CInt(lo_DR("RecordType")), cEnum.RecordType)
		ms_Title = CStr(lo_DR("Title"))
		mi_ListPosition = CInt(lo_DR("ListPosition"))
        me_Anchor = CType(CInt(lo_DR("Anchor")), cEnum.DpoAnchor)
        me_SAnchor = CType(CInt(lo_DR("SAnchor")), cEnum_Solvino.ppTTAnchor)


		me_TaxDed = CType(CInt(lo_DR("TaxDed")), cEnum.TaxDed)
		me_ProgramMode = CType(CInt(lo_DR("ProgramMode")), cEnum.ProgramMode)
		ms_TaxState = CStr(lo_DR("TaxState"))
		ms_Payee = CStr(lo_DR("Payee"))

		mo_Address.Street1 = CStr(lo_DR("Street1"))
		mo_Address.Street2 = CStr(lo_DR("Street2"))
		mo_Address.City = CStr(lo_DR("City"))
		mo_Address.State = CStr(lo_DR("State"))
		mo_Address.PostalCode = CStr(lo_DR("PostalCode"))
		mo_Address.IncludeCountry = CBool(lo_DR("IncludeCountry"))
		mo_Address.Country = CStr(lo_DR("Country"))

		ms_EmailAddress = CStr(lo_DR("EmailAddress"))

		mi_CheckMemoOption = CInt(lo_DR("CheckMemoOption"))
		ms_CheckMemo = CStr(lo_DR("CheckMemo"))
		ms_CheckMemoUI = CStr(lo_DR("CheckMemoUI"))
		ms_CheckMemoWH = CStr(lo_DR("CheckMemoWH"))

		ms_DDBankACH = CStr(lo_DR("DDBankACH"))
		ms_DDAccount = CStr(lo_DR("DDAccount"))
		me_DDTransactionCode = CType(CInt(lo_DR("DDTransactionCode")), cEnum.DDTransactionCode)
		ms_DDIdNumber = CStr(lo_DR("DDIdNumber"))
		mb_DDIsActive = CBool(lo_DR("DDIsActive"))
		mb_DDUseAddenda = CBool(lo_DR("DDUseAddenda"))
		ms_DDRelatedInfo = CStr(lo_DR("DDRelatedInfo"))

		mi_MsgOption = CInt(lo_DR("MsgOption"))
		ms_MsgFile = CStr(lo_DR("MsgFile"))

		' Reuses the same command and adapter for the child query; ordering by ListPosition makes
		' Index follow that order.
		lo_Command.CommandText = "SELECT Id FROM aCoDpoLine WHERE IdCoDpo =" & mi_Id & _
								 " ORDER BY ListPosition;"
		lo_DA.SelectCommand = lo_Command
		lo_DT = New DataTable
		lo_DA.Fill(lo_DT)
		Dim li_Index As Integer = 0
		Dim lo_Line As clsCoDpoLine
		' lo_DR is reused as the loop variable over the line rows.
		For Each lo_DR In lo_DT.Rows
			li_Index += 1
			' Each line loads its own data by Id, so one query runs per line.
			lo_Line = New clsCoDpoLine(CInt(lo_DR("Id")))
			' The first line gets Index 1, the second 2, and so on.
			lo_Line.Index = li_Index
			mo_LineAL.Add(lo_Line)
		Next

	End Sub

#End Region

#Region " Operations "

    ''' <summary>
    ''' Writes every field to aCoDpo, then saves the lines; the parent row must be stored first so a
    ''' new record has an Id to give its lines.
    ''' </summary>
    Public Sub Save()
        ' Create local objects for Data access
        Dim lo_Command As New OleDbCommand
		lo_Command.Connection = go_Company.Connection
		lo_Command.CommandText = "SELECT * FROM aCoDpo WHERE Id =" & mi_Id
		Dim lo_DA As New OleDbDataAdapter(lo_Command)
		' The command builder derives the INSERT or UPDATE statement from the SELECT * query when
		' Update runs.
		Dim lo_CB As OleDbCommandBuilder = New OleDbCommandBuilder(lo_DA)
		Dim lo_DT As New DataTable
		Dim lo_DR As DataRow
		' When mi_Id is 0 the fill serves to give the table its column schema for NewRow.
		lo_DA.Fill(lo_DT)
		If (mi_Id = 0) Then
			'Neu data row
			lo_DR = lo_DT.NewRow
		Else
			'data row existierte
			lo_DR = lo_DT.Rows(0)
		End If

		' The Id column is never written here; the database assigns it on insert.
		lo_DR.Item("IdCkAct") =	mi_IdCkAct
		lo_DR.Item("Status") = me_Status
		lo_DR.Item("SId") = mi_SId
		lo_DR.Item("RecordType") = me_RecordType
		lo_DR.Item("Title") =ms_Title
		lo_DR.Item("ListPosition") = mi_ListPosition
		lo_DR.Item("Anchor") = me_Anchor
		lo_DR.Item("SAnchor") = me_SAnchor
		lo_DR.Item("TaxDed") = me_TaxDed
		lo_DR.Item("ProgramMode") = me_ProgramMode
		lo_DR.Item("TaxState") = ms_TaxState
		lo_DR.Item("Payee") = ms_Payee

		lo_DR.Item("Street1") = mo_Address.Street1
		lo_DR.Item("Street2") = mo_Address.Street2
		lo_DR.Item("City") = mo_Address.City
		lo_DR.Item("State") = mo_Address.State
		lo_DR.Item("Postalcode") = mo_Address.PostalCode
		lo_DR.Item("IncludeCountry") = mo_Address.IncludeCountry
		lo_DR.Item("Country") = mo_Address.Country

		lo_DR.Item("EmailAddress") = ms_EmailAddress

		lo_DR.Item("CheckMemoOption") = mi_CheckMemoOption
		lo_DR.Item("CheckMemo") = ms_CheckMemo
		lo_DR.Item("CheckMemoUI") = ms_CheckMemoUI
		lo_DR.Item("CheckMemoWH") = ms_CheckMemoWH

		lo_DR.Item("DDBankACH") = ms_DDBankACH
		lo_DR.Item("DDAccount") = ms_DDAccount
		lo_DR.Item("DDTransactionCode") = me_DDTransactionCode
		lo_DR.Item("DDIdNumber") = ms_DDIdNumber
		lo_DR.Item("DDIsActive") = mb_DDIsActive
		lo_DR.Item("DDUseAddenda") = mb_DDUseAddenda
		lo_DR.Item("DDRelatedInfo") = ms_DDRelatedInfo

		lo_DR.Item("MsgOption") = mi_MsgOption
		lo_DR.Item("MsgFile") = ms_MsgFile

		' A new row has to be in the table before Update, or the adapter has nothing to insert.
		If (mi_Id = 0) Then
			'neue data row
			lo_DT.Rows.Add(lo_DR)
		End If

		lo_DA.Update(lo_DT)
		If (mi_Id = 0) Then
			' Wir hatten eine neue Data row:
			lo_Command.CommandText = "SELECT @@IDENTITY AS IdNew " & _
									 "FROM aCoDpo"
			' @@IDENTITY reports the last identity created on this connection, so it is read right
			' after Update and before any line is saved, because the line saves below can insert
			' rows of their own.
			mi_Id = CInt(lo_Command.ExecuteScalar())
		End If

        ' Save lines
        If mo_LineAL.Count = 0 Then
            'Ensure anyway one line
            Dim lo_Line As New clsCoDpoLine
            ' With no lines at all, one line titled like the record is created and saved, so every
            ' saved record ends up with at least one line.
            lo_Line.IdCoDpo = mi_Id
            lo_Line.Title = ms_Title
            lo_Line.Save()
            lo_Line.Index = 1
            mo_LineAL.Add(lo_Line)
        Else
            'add/remove other lines
            Dim lo_Line As clsCoDpoLine
            ' Every line receives the current Id, which matters after a first insert; lines with
            ' an empty Title take the record's Title. Only lines still in the list are saved here.
            For Each lo_Line In mo_LineAL
                lo_Line.IdCoDpo = mi_Id
                If lo_Line.Title = "" Then
                    lo_Line.Title = ms_Title
                End If
                lo_Line.Save()
            Next
        End If
    End Sub

	''' <summary>
	''' Returns Payee for the given Id, or the Title in square brackets when Payee is empty; for
	''' example Payee "" and Title "Rent" give "[Rent]".
	''' </summary>
	Shared Function GetPayee(ByVal ai_Id As Integer) As String
		Dim lo_Command As OleDbCommand = New OleDbCommand
		lo_Command.Connection = go_Company.Connection
		lo_Command.CommandText = "SELECT Payee FROM aCoDpo WHERE Id = " & ai_Id 
		Dim ls_Payee As String = CStr(lo_Command.ExecuteScalar())
		If ls_Payee.Length = 0 Then
			'Nehme Title
			lo_Command.CommandText = "SELECT Title FROM aCoDpo WHERE Id = " & ai_Id
			ls_Payee = "[" & CStr(lo_Command.ExecuteScalar()) & "]"
		End If
		Return(ls_Payee)
	End Function

    ''' <summary>
    ''' Checks run from blocking to softer cases: status-1 payments return 1, status-1 deductions
    ''' return 2, any other payment or deduction sets Status to 5 and returns 0, and only an
    ''' unreferenced record is physically deleted. A return of 0 therefore means either marked or
    ''' deleted.
    ''' </summary>
    Function Delete() As Integer
        ' ######################################################################
        ' returns: 0 = ok, 1 = there are postings, 2 = used/ 100 = sql error
        ' ######################################################################
        ' Create local objects for Data access
        Dim lo_Command As New OleDbCommand
        lo_Command.Connection = go_Company.Connection

        'Pruefe check account Transaktionen:
        lo_Command.CommandText = "SELECT Count(*) FROM aPmt " & _
                                 "WHERE IdCoDpo = " & mi_Id & _
                                 " AND Status = " & 1
        If CInt(lo_Command.ExecuteScalar()) > 0 Then
            'Darf nicht loeschen.
            Return (1)
        End If

        ' Counts deductions attached to any line of this record by joining the record, its lines
        ' and aCoDed.
        lo_Command.CommandText = "SELECT Count(*) " & _
                                 " FROM (aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id = aCoDpoLine.IdCoDpo) INNER JOIN aCoDed ON aCoDpoLine.Id = aCoDed.IdCoDpoLine" & _
                                 " WHERE aCoDpoLine.IdCoDpo = " & mi_Id & _
                                 " AND aCoDed.Status = " & 1
        If CInt(lo_Command.ExecuteScalar()) > 0 Then
            'Darf nicht loeschen.
            Return (2)
        End If

        'If CheckAccount would no more been used, change to non selectable status
        lo_Command.CommandText = "SELECT Count(*) FROM aPmt " & _
                                 "WHERE IdCoDpo = " & mi_Id & _
                                 " AND Status <> " & 1
        If CInt(lo_Command.ExecuteScalar()) > 0 Then
            'Change status to non selectable and exit
            lo_Command.CommandText = "UPDATE aCoDpo " & _
                                     "SET Status = " & 5 & " " & _
                                     "WHERE Id = " & mi_Id
            ' The status change goes to the database only; me_Status on this object keeps its old
            ' value, and a later Save writes that value back.
            lo_Command.ExecuteNonQuery()
            Return (0)
        End If

        lo_Command.CommandText = "SELECT Count(*) " & _
                                 " FROM (aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id = aCoDpoLine.IdCoDpo) INNER JOIN aCoDed ON aCoDpoLine.Id = aCoDed.IdCoDpoLine" & _
                                 " WHERE aCoDpoLine.IdCoDpo = " & mi_Id & _
                                 " AND aCoDed.Status <> " & 1
        If CInt(lo_Command.ExecuteScalar()) > 0 Then
            'DPO still used, change status to non selectable and exit
            lo_Command.CommandText = "UPDATE aCoDpo " & _
                                     "SET Status = " & 5 & " " & _
                                     "WHERE Id = " & mi_Id
            lo_Command.ExecuteNonQuery()
            Return (0)
        End If

        ' Only the final DELETE is guarded; a failure in one of the earlier queries propagates
        ' instead of returning 100. The statement removes the aCoDpo row only.
        Try
            lo_Command.CommandText = "DELETE FROM aCoDpo " & _
                                     "WHERE Id=" & mi_Id
            lo_Command.ExecuteNonQuery()
            Return (0)
        Catch ex As Exception
            Return (100)
        End Try
    End Function

#End Region

#Region " Static utility methodes "

	''' <summary>
	''' Id 0 returns an empty string without querying the database.
	''' </summary>
	Shared Function GetTitle(ByVal ai_Id As Integer) As String
		If (ai_Id = 0) Then
			Return ("")
		Else
			Dim lo_Command As OleDbCommand = New OleDbCommand
			lo_Command.Connection = go_Company.Connection
			lo_Command.CommandText = "SELECT Title FROM aCoDpo WHERE Id = " & ai_Id
			Return CStr(lo_Command.ExecuteScalar())
		End If
	End Function


	''' <summary>
	''' Id 0 returns 0 without querying the database.
	''' </summary>
	Shared Function GetPosition(ByVal ai_Id As Integer) As Integer
		If (ai_Id = 0) Then
			Return (0)
		Else
			Dim lo_Command As OleDbCommand = New OleDbCommand
			lo_Command.Connection = go_Company.Connection
			lo_Command.CommandText = "SELECT ListPosition FROM aCoDpo WHERE Id = " & ai_Id
			Return CInt(lo_Command.ExecuteScalar())
		End If
	End Function

	''' <summary>
	''' Returns the Id of the first row with this SId; when none matches, CInt of Nothing yields 0.
	''' </summary>
	Shared Function GetId(ByVal ai_SId As Integer) As Integer
		Dim lo_Command As OleDbCommand = New OleDbCommand
		lo_Command.Connection = go_Company.Connection
		lo_Command.CommandText = "SELECT Id FROM aCoDpo WHERE SId = " & ai_SId
		Return CInt(lo_Command.ExecuteScalar())
	End Function

	''' <summary>
	''' Finds a record by anchor and tax state; the anchor is embedded as its integer value, while
	''' the state goes in as a positional OleDb parameter for the ? placeholder.
	''' </summary>
	Shared Function GetId(ByVal ae_Anchor As cEnum.DpoAnchor, ByVal as_State As String) As Integer
		Dim lo_Command As OleDbCommand = New OleDbCommand
		lo_Command.Connection = go_Company.Connection
		lo_Command.CommandText = "SELECT Id FROM aCoDpo WHERE Anchor = " & CInt(ae_Anchor) & _
								 " AND TaxState = ?"
		' A Nothing state is sent as an empty string. New records default to "**", so looking one
		' up needs that value.
		lo_Command.Parameters.AddWithValue("@TaxState", If(as_State, ""))
		Return CInt(lo_Command.ExecuteScalar())
	End Function

#End Region

#Region " Properties "

	''' <summary>
	''' Setting a nonzero Id makes Save update that row, and setting 0 makes it insert a new row.
	''' </summary>
	Public Property Id() As Integer
		Get
			Return (mi_Id)
		End Get
		Set(ByVal Value As Integer)
			mi_Id = Value
		End Set
	End Property

	Public Property IdCkAct() As Integer
		Get
			Return (mi_IdCkAct)
		End Get
		Set(ByVal Value As Integer)
			mi_IdCkAct = Value
		End Set
	End Property

	Friend Property Status() As cEnum.Status
		Get
			Return (me_Status)
		End Get
		Set(ByVal Value As cEnum.Status)
			me_Status = Value
		End Set
	End Property

	Public Property SId() As Integer
		Get
			Return (mi_SId)
		End Get
		Set(ByVal Value As Integer)
			mi_SId = Value
		End Set
	End Property

	Public Property RecordType() As cEnum.RecordType
		Get
			Return (me_RecordType)
		End Get
		Set(ByVal Value As cEnum.RecordType)
			me_RecordType = Value
		End Set
	End Property

	Public Property Title() As String
		Get
			Return (ms_Title)
		End Get
		Set(ByVal Value As String)
			ms_Title = Value
		End Set
	End Property

	Public Property ListPosition() As Integer
		Get
			Return (mi_ListPosition)
		End Get
		Set(ByVal Value As Integer)
			mi_ListPosition = Value
		End Set
	End Property

	Public Property Anchor() As cEnum.DpoAnchor
		Get
			Return (me_Anchor)
		End Get
		Set(ByVal Value As cEnum.DpoAnchor)
			me_Anchor = Value
		End Set
	End Property

	Public Property SAnchor() As cEnum_Solvino.ppTTAnchor
		Get
			Return (me_SAnchor)
		End Get
		Set(ByVal Value As cEnum_Solvino.ppTTAnchor)
			me_SAnchor = Value
		End Set
	End Property

	Public Property TaxDed() As cEnum.TaxDed
		Get
			Return (me_TaxDed)
		End Get
		Set(ByVal Value As cEnum.TaxDed)
			me_TaxDed = Value
		End Set
	End Property

	Public Property ProgramMode() As cEnum.ProgramMode
		Get
			Return (me_ProgramMode)
		End Get
		Set(ByVal Value As cEnum.ProgramMode)
			me_ProgramMode = Value
		End Set
	End Property

	Public Property TaxState() As String
		Get
			Return (ms_TaxState)
		End Get
		Set(ByVal Value As String)
			ms_TaxState = Value
		End Set
	End Property

	''' <summary>
	''' Falls back to the bracketed Title when Payee is empty, and to an empty string when both are
	''' empty; for example Title "Rent" gives "[Rent]".
	''' </summary>
	Public Property Payee() As String
		Get
			If ms_Payee = "" Then
				If ms_Title = "" Then
					Return ""
				Else
					Return ("[" & ms_Title & "]")
				End If
			Else
				Return (ms_Payee)
			End If
		End Get
		Set(ByVal Value As String)
			ms_Payee = Value
		End Set
	End Property

    ''' <summary>
    ''' Payee but no title when not filled.
    ''' </summary>
    Public ReadOnly Property Payee_Clean() As String
        Get
            Return (ms_Payee)
        End Get
    End Property

	''' <summary>
	''' Returns the object itself, so changes made through it are what Save writes to the address
	''' columns.
	''' </summary>
	Public Property Address() As cAddress
		Get
			Return (mo_Address)
		End Get
		Set(ByVal Value As cAddress)
			mo_Address = Value
		End Set
	End Property

	Public Property EmailAddress() As String
		Get
			Return (ms_EmailAddress)
		End Get
		Set(ByVal Value As String)
			ms_EmailAddress = Value
		End Set
	End Property

	Public Property CheckMemoOption() As Integer
		Get
			Return (mi_CheckMemoOption)
		End Get
		Set(ByVal Value As Integer)
			mi_CheckMemoOption = Value
		End Set
	End Property

	Public Property CheckMemo() As String
		Get
			Return (ms_CheckMemo)
		End Get
		Set(ByVal Value As String)
			ms_CheckMemo = Value
		End Set
	End Property

	Public Property CheckMemoUI() As String
		Get
			Return (ms_CheckMemoUI)
		End Get
		Set(ByVal Value As String)
			ms_CheckMemoUI = Value
		End Set
	End Property

	Public Property CheckMemoWH() As String
		Get
			Return (ms_CheckMemoWH)
		End Get
		Set(ByVal Value As String)
			ms_CheckMemoWH = Value
		End Set
	End Property

	Public Property DDBankACH() As String
		Get
			Return (ms_DDBankACH)
		End Get
		Set(ByVal Value As String)
			ms_DDBankACH = Value
		End Set
	End Property

	Public Property DDAccount() As String
		Get
			Return (ms_DDAccount)
		End Get
		Set(ByVal Value As String)
			ms_DDAccount = Value
		End Set
	End Property

	Public Property DDTransactionCode() As cEnum.DDTransactionCode
		Get
			Return (me_DDTransactionCode)
		End Get
		Set(ByVal Value As cEnum.DDTransactionCode)
			me_DDTransactionCode = Value
		End Set
	End Property

	Public Property DDIdNumber() As String
		Get
			Return (ms_DDIdNumber)
		End Get
		Set(ByVal Value As String)
			ms_DDIdNumber = Value
		End Set
	End Property

	Public Property DDIsActive() As Boolean
		Get
			Return (mb_DDIsActive)
		End Get
		Set(ByVal Value As Boolean)
			mb_DDIsActive = Value
		End Set
	End Property

	Public Property DDUseAddenda() As Boolean
		Get
			Return (mb_DDUseAddenda)
		End Get
		Set(ByVal Value As Boolean)
			mb_DDUseAddenda = Value
		End Set
	End Property

	Public Property DDRelatedInfo() As String
		Get
			Return (ms_DDRelatedInfo)
		End Get
		Set(ByVal Value As String)
			ms_DDRelatedInfo = Value
		End Set
	End Property

	Public Property MsgOption() As Integer
		Get
			Return (mi_MsgOption)
		End Get
		Set(ByVal Value As Integer)
			mi_MsgOption = Value
		End Set
	End Property

	Public Property MsgFile() As String
		Get
			Return (ms_MsgFile)
		End Get
		Set(ByVal Value As String)
			ms_MsgFile = Value
		End Set
	End Property

    ''' <summary>
    ''' Returns the live list that Save iterates; each entry must be a clsCoDpoLine because the loop
    ''' in Save casts to that type.
    ''' </summary>
    Public Property LineAL() As ArrayList
        Get
            Return (mo_LineAL)
        End Get
        Set(ByVal Value As ArrayList)
            mo_LineAL = Value
        End Set
    End Property

#End Region

End Class
