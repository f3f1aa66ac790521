''' <summary>
''' Import and export file settings for one report. The default row fills in values for reports
''' without a row of their own.
''' </summary>
Public Class clsRpFile
	'---------------------------------------------------------------------------------------
	'	Module		: RpFile
	'	DateTime	: 02/02/2005 13:06
	'	Purpose		: Application's report Import/Export file specifications
	'				:
	'---------------------------------------------------------------------------------------
	'	Date		Revision
	'	02/02/2005	Implemented clsrpfile.vb from N03P aRpfile.txt - with minor edits.
	'				Class does not descend from cARBase.
	'---------------------------------------------------------------------------------------
	Private mi_Id As Integer
	Private me_RpIdentifier As Global.RenbeTix.Support.cEnumR.RpIdentifier
	Private ms_FileSpec As String
	Private ms_RunSpec As String
	Private mb_OptionHeading As Boolean
	Private mb_OptionTotals As Boolean
	Private mb_OptionQuotes As Boolean
	Private me_Delimiter As Global.RenbeTix.Support.cEnumB.RpDelimiter
	Private mb_Advanced As Boolean
	'-- Added 10-Aug-2006 Option to upload DECIMAL FORMATTED FILE
	Private mb_OptionPassFile As Boolean
	'-- Added 05-Jan-2008 Option to use quotes in export file
	Private mb_OptionUseQuotes As Boolean

	'---------------------------------------------------------------------------------------
	' Purpose : Read the record from the database.
	'			If no record exists create a new instance with the default Id of 0.
	'			Do not create a record in the database at this point.
	'           Properties are only saved by calling the Save() method.
	'---------------------------------------------------------------------------------------
	'
	Friend Sub New(ByVal ae_RpIdentifier As Global.RenbeTix.Support.cEnumR.RpIdentifier)
		'-----------------------------------------------------------------------------------

		Dim ls_Sql As String

		Dim lo_Cmd As OleDb.OleDbCommand
		Dim lo_Rs As OleDb.OleDbDataReader

		me_RpIdentifier = ae_RpIdentifier

		ls_Sql = "SELECT * FROM aRpFile "
		ls_Sql &= "WHERE RpIdentifier = " & CStr(Global.RenbeTix.Support.cEnumR.RpIdentifier.Default) & " "
		ls_Sql &= "OR RpIdentifier = " & CStr(me_RpIdentifier) & " "
		'** Ensures the values from the Default record always pick up first if they exist.
		ls_Sql &= "ORDER BY RpIdentifier"

		lo_Cmd = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
		lo_Rs = lo_Cmd.ExecuteReader
		Do While lo_Rs.Read

			'** values that may come from Default show up
			ms_FileSpec = lo_Rs("FileSpec")
			ms_RunSpec = lo_Rs("RunSpec")
			mb_OptionHeading = lo_Rs("OptionHeading")
			mb_OptionTotals = lo_Rs("OptionTotals")
			mb_OptionQuotes = lo_Rs("OptionQuotes")
			me_Delimiter = CByte(lo_Rs("Delimiter"))
			mb_Advanced = lo_Rs("Advanced")
			mb_OptionPassFile = lo_Rs("OptionPassFile")
			mb_OptionUseQuotes = lo_Rs("OptionUseQuotes")

			'** but don't overwrite system values
			me_RpIdentifier = ae_RpIdentifier

			' An Id of 0 marks settings taken only from the default row, so Save inserts a new row
			' for this report instead of updating the default.
			If CInt(lo_Rs("RpIdentifier")) = Global.RenbeTix.Support.cEnumR.RpIdentifier.Default Then
				mi_Id = 0
			Else
				mi_Id = lo_Rs("Id")
			End If

		Loop
		' The reader holds the shared connection until closed, so it must be closed before Save or
		' any other command uses it.
		lo_Rs.Close()

	End Sub

	'---------------------------------------------------------------------------------------
	' Purpose : save the report file settings to this record and to the default record
	'---------------------------------------------------------------------------------------
	'
	Public Sub Save()
		'-----------------

		Dim ls_Sql As String

		Dim lo_Da As OleDb.OleDbDataAdapter
		Dim lo_Cb As OleDb.OleDbCommandBuilder
		Dim lo_Dr As DataRow
		Dim lo_Dt As DataTable

		'** insert the record first into the database if necessary
		'   - insert default values automatically
		'   - other values are updated later.
		'** Update or Insert based on identifier

		ls_Sql = "SELECT * FROM aRpFile WHERE Id = " & CStr(mi_Id)
		lo_Da = New OleDb.OleDbDataAdapter
		lo_Da.SelectCommand = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
		' The command builder writes the insert and update commands from this select, and Update
		' needs them.
		lo_Cb = New OleDb.OleDbCommandBuilder(lo_Da)
		lo_Dt = New DataTable
		lo_Da.Fill(lo_Dt)
		' A new row is only built, filled and added when the settings came from the default row or
		' from no row.
		If mi_Id = 0 Then
			lo_Dr = lo_Dt.NewRow
		Else
			' A nonzero Id requires that row to still be in the table, or Rows(0) throws.
			lo_Dr = lo_Dt.Rows(0)
		End If

		lo_Dr("RpIdentifier") = me_RpIdentifier
		lo_Dr("FileSpec") = ms_FileSpec
		lo_Dr("RunSpec") = ms_RunSpec
		lo_Dr("OptionHeading") = mb_OptionHeading
		lo_Dr("OptionTotals") = mb_OptionTotals
		lo_Dr("OptionQuotes") = mb_OptionQuotes
		lo_Dr("Delimiter") = me_Delimiter
		lo_Dr("Advanced") = mb_Advanced
		lo_Dr("OptionPassFile") = mb_OptionPassFile
		lo_Dr("OptionUseQuotes") = mb_OptionUseQuotes

		If mi_Id = 0 Then
			lo_Dt.Rows.Add(lo_Dr)
		End If

		lo_Da.Update(lo_Dt)

		'** keep the Id of the inserted row so a later Save updates it
		If mi_Id = 0 Then
			Dim lo_IdCmd As New OleDb.OleDbCommand("SELECT @@IDENTITY", go_Company.Connection)
			mi_Id = CInt(lo_IdCmd.ExecuteScalar())
		End If

		'** Update the default RpFile with the same values just in case
		ls_Sql = "SELECT * FROM aRpFile WHERE RpIdentifier = " & CStr(Global.RenbeTix.Support.cEnumR.RpIdentifier.Default)
		lo_Da = New OleDb.OleDbDataAdapter()
		lo_Da.SelectCommand = New OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
		lo_Cb = New OleDb.OleDbCommandBuilder(lo_Da)
		lo_Dt = New DataTable
		lo_Da.Fill(lo_Dt)
		' The default row must already exist, or Rows(0) throws.
		lo_Dr = lo_Dt.Rows(0)

		' RpIdentifier and OptionUseQuotes are not copied here, so the default row keeps its
		' identifier and its own quote setting.
		lo_Dr("FileSpec") = ms_FileSpec
		lo_Dr("RunSpec") = ms_RunSpec
		lo_Dr("OptionHeading") = mb_OptionHeading
		lo_Dr("OptionTotals") = mb_OptionTotals
		lo_Dr("OptionQuotes") = mb_OptionQuotes
		lo_Dr("Delimiter") = me_Delimiter
		lo_Dr("Advanced") = mb_Advanced
		lo_Dr("OptionPassFile") = mb_OptionPassFile

		lo_Da.Update(lo_Dt)

	End Sub

#Region " Properties "

	Public Property Id() As Integer
		Get
			Return mi_Id
		End Get
		Set(ByVal Value As Integer)
			mi_Id = Value
		End Set
	End Property

	Friend Property RpIdentifier() As Global.RenbeTix.Support.cEnumR.RpIdentifier
		Get
			Return me_RpIdentifier
		End Get
		Set(ByVal Value As Global.RenbeTix.Support.cEnumR.RpIdentifier)
			me_RpIdentifier = Value
		End Set
	End Property

	Public Property FileSpec() As String
		Get
			Return ms_FileSpec
		End Get
		Set(ByVal Value As String)
			ms_FileSpec = Value
		End Set
	End Property

	Public Property RunSpec() As String
		Get
			Return ms_RunSpec
		End Get
		Set(ByVal Value As String)
			ms_RunSpec = Value
		End Set
	End Property

	Public Property OptionHeading() As Boolean
		Get
			Return mb_OptionHeading
		End Get
		Set(ByVal Value As Boolean)
			mb_OptionHeading = Value
		End Set
	End Property

	Public Property OptionTotals() As Boolean
		Get
			Return mb_OptionTotals
		End Get
		Set(ByVal Value As Boolean)
			mb_OptionTotals = Value
		End Set
	End Property

	Public Property OptionQuotes() As Boolean
		Get
			Return mb_OptionQuotes
		End Get
		Set(ByVal Value As Boolean)
			mb_OptionQuotes = Value
		End Set
	End Property

	Public Property Delimiter() As Global.RenbeTix.Support.cEnumB.RpDelimiter
		Get
			Return me_Delimiter
		End Get
		Set(ByVal Value As Global.RenbeTix.Support.cEnumB.RpDelimiter)
			me_Delimiter = Value
		End Set
	End Property

	Public Property Advanced() As Boolean
		Get
			Return mb_Advanced
		End Get
		Set(ByVal Value As Boolean)
			mb_Advanced = Value
		End Set
	End Property

	Public Property OptionPassFile() As Boolean
		Get
			Return mb_OptionPassFile
		End Get
		Set(ByVal Value As Boolean)
			mb_OptionPassFile = Value
		End Set
	End Property

	Public Property OptionUseQuotes() As Boolean
		Get
			Return mb_OptionUseQuotes
		End Get
		Set(ByVal Value As Boolean)
			mb_OptionUseQuotes = Value
		End Set
	End Property

#End Region

End Class
