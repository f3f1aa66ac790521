' Holds one component entry that links a record (IdRc) to a component definition in aCoCmp, and
' persists it as a row of aRcCmp. One constructor builds a new unsaved entry from the aCoCmp
' defaults. The other loads a stored aRcCmp row and then its aCoCmp definition. Save inserts,
' updates or deletes according to Status and Id. Both constructors set Status to Changed, so a
' Save straight after construction always writes the row. Entries sort by ListPosition through
' IComparable, and every query runs on go_Company.Connection, which must already be open.
Imports System.Data.OleDb
Imports RenbeTix
Public Class clsRcCmp
    Implements IComparable
	Private me_Status As Support.cEnum.Status
	Private ms_Title As String
	Private ms_Abbreviation As String
	Private mi_ListPosition As Integer
	Private me_Anchor As Support.cEnum.CmpAnchor
	''' <summary>
	''' Zero means the entry is not yet stored: Save inserts a new row when it is 0 and then
	''' replaces it with the generated identity.
	''' </summary>
	Private mi_Id As Integer = 0
	Private mi_IdRc As Integer
	Private mi_IdCoCmp As Integer
	Private ms_Flags As String
	Private me_Calculation As Support.cEnum.CmpCalculation
	Private mc_Rate As Decimal
	Private mc_Basis As Decimal

	''' <summary>
	''' Starts a new entry for record ai_IdRc. The display fields and the default Flags,
	''' Calculation, Rate and Basis are copied from the aCoCmp row, and Id stays 0 so the first Save
	''' inserts.
	''' </summary>
	Public Sub New(ByVal ai_IdRc As Integer, ByVal ai_IdCoCmp As Integer)
		Dim lco_Cmd As New OleDbCommand
		Dim lco_RS As OleDbDataReader
		mi_IdRc = ai_IdRc
		mi_IdCoCmp = ai_IdCoCmp
		me_Status = Support.cEnum.Status.Changed
		lco_Cmd.Connection = go_Company.Connection
		lco_Cmd.CommandText = "SELECT * FROM aCoCmp WHERE Id = " & mi_IdCoCmp
		lco_RS = lco_Cmd.ExecuteReader
		' The result of Read is not checked, so an unknown ai_IdCoCmp fails on the first field
		' read. Enum fields take the stored numbers through implicit conversion.
		lco_RS.Read()
		ms_Title = lco_RS("Title")
		ms_Abbreviation = lco_RS("Abbreviation")
		me_Anchor = lco_RS("Anchor")
		mi_ListPosition = lco_RS("ListPosition")
		ms_Flags = lco_RS("Flags")
		me_Calculation = lco_RS("Calculation")
		mc_Rate = lco_RS("Rate")
		mc_Basis = lco_RS("Basis")
		lco_RS.Close()
	End Sub

	''' <summary>
	''' Loads a saved entry. A missing Id makes the first field read throw.
	''' </summary>
	Public Sub New(ByVal ai_Id As Integer)
		Dim lco_Cmd As New OleDbCommand
		Dim lco_RS As OleDbDataReader
		lco_Cmd.Connection = go_Company.Connection
		lco_Cmd.CommandText = "SELECT * FROM aRcCmp WHERE Id = " & ai_Id
		lco_RS = lco_Cmd.ExecuteReader
		lco_RS.Read()
		mi_Id = ai_Id
		me_Status = Support.cEnum.Status.Changed
		mi_IdRc = lco_RS("IdRc")
		mi_IdCoCmp = lco_RS("IdCoCmp")
		ms_Flags = lco_RS("Flags")
		me_Calculation = lco_RS("Calculation")
		mc_Rate = lco_RS("Rate")
		mc_Basis = lco_RS("Basis")
		lco_RS.Close()
		' The first reader is closed before the same command runs again, because an OleDb
		' connection serves one open reader at a time.
		lco_Cmd.CommandText = "SELECT * FROM aCoCmp WHERE Id = " & mi_IdCoCmp
		lco_RS = lco_Cmd.ExecuteReader
		lco_RS.Read()
		ms_Title = lco_RS("Title")
		ms_Abbreviation = lco_RS("Abbreviation")
		me_Anchor = lco_RS("Anchor")
		mi_ListPosition = lco_RS("ListPosition")
		lco_RS.Close()
	End Sub

	Public Sub Save()
		Dim lo_Cmd As New OleDbCommand
		Dim lo_DT As DataTable
		Dim lo_DR As DataRow
		Dim lo_DA As OleDbDataAdapter
		Dim lo_CB As OleDbCommandBuilder

		lo_Cmd.Connection = go_Company.Connection
		If me_Status = Support.cEnum.Status.Changed Then
			lo_DA = New OleDbDataAdapter
			' For Id 0 this matches no row, but Fill still gives the table its columns, so NewRow
			' below gets the right schema.
			lo_Cmd.CommandText = "SELECT TOP 1 * FROM aRcCmp WHERE Id = " & mi_Id
			lo_DA.SelectCommand = lo_Cmd
			' The builder derives from this SELECT the INSERT and UPDATE commands that Update
			' needs.
			lo_CB = New OleDbCommandBuilder(lo_DA)
			lo_DT = New DataTable
			lo_DA.Fill(lo_DT)
			If mi_Id = 0 Then
				lo_DR = lo_DT.NewRow
			Else
				lo_DR = lo_DT.Rows(0)
			End If
			' Only the per-record columns are written. Title, Abbreviation, Anchor and
			' ListPosition come from aCoCmp, and changes to them are not saved.
			lo_DR("IdRc") = mi_IdRc
			lo_DR("IdCoCmp") = mi_IdCoCmp
			lo_DR("Flags") = ms_Flags
			lo_DR("Calculation") = me_Calculation
			lo_DR("Rate") = mc_Rate
			lo_DR("Basis") = mc_Basis
			If mi_Id = 0 Then
				lo_DT.Rows.Add(lo_DR)
			End If
			lo_DA.Update(lo_DT)
			If mi_Id = 0 Then
				' @@IDENTITY reports the last identity made on this connection, so it must run
				' here, right after Update. For example, an insert given identity 57 sets Id to
				' 57, and the next Save updates that row.
				lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew" &
							" FROM aRcCmp"
				mi_Id = lo_Cmd.ExecuteScalar
			End If
		ElseIf me_Status = Support.cEnum.Status.Deleted AndAlso mi_Id > 0 Then
			lo_Cmd.CommandText = "DELETE FROM aRcCmp WHERE Id = " & mi_Id
			lo_Cmd.ExecuteNonQuery()
		End If
	End Sub

	''' <summary>
	''' Orders by ListPosition ascending: this entry at 3 against another at 5 returns -1, so
	''' sorting places this one first, and equal positions return 0. Any object that is not a
	''' clsRcCmp makes the cast throw.
	''' </summary>
	Private Function Compareto(ByVal obj As Object) As Integer Implements IComparable.CompareTo
		Dim lo_Obj As clsRcCmp
		lo_Obj = CType(obj, clsRcCmp)

		If lo_Obj.ListPosition < mi_ListPosition Then
			Return 1
		ElseIf lo_Obj.ListPosition = mi_ListPosition Then
			Return 0
		Else
			Return -1
		End If
	End Function

	Public Property Id() As Integer
		Get
			Return mi_Id
		End Get
		Set(ByVal Value As Integer)
			mi_Id = Value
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

	Public Property ListPosition() As Integer
		Get
			Return mi_ListPosition
		End Get
		Set(ByVal Value As Integer)
			mi_ListPosition = Value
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

	Public Property IdCoCmp() As Integer
		Get
			Return mi_IdCoCmp
		End Get
		Set(ByVal Value As Integer)
			mi_IdCoCmp = Value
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

	Public ReadOnly Property Abbreviation() As String
		Get
			Return ms_Abbreviation
		End Get
	End Property

	Public Property Flags() As String
		Get
			Return ms_Flags
		End Get
		Set(ByVal Value As String)
			ms_Flags = Value
		End Set
	End Property
	Public Property Calculation() As Support.cEnum.CmpCalculation
		Get
			Return me_Calculation
		End Get
		Set(ByVal Value As Support.cEnum.CmpCalculation)
			me_Calculation = Value
		End Set
	End Property

	Public Property Rate() As Decimal
		Get
			Return mc_Rate
		End Get
		Set(ByVal Value As Decimal)
			mc_Rate = Value
		End Set
	End Property

	Public Property Basis() As Decimal
		Get
			Return mc_Basis
		End Get
		Set(ByVal Value As Decimal)
			mc_Basis = Value
		End Set
	End Property

End Class
