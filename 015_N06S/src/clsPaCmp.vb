' Loads one component row for aPaCmp, keeps its values in fields, and writes them back to aPaCmp.
' There are three ways to load it: an aRcCmp row joined to aCoCmp, an existing aPaCmp row joined
' to aCoCmp, or an aCoCmp row alone. Title, Abbreviation, Anchor, ListPosition, ReportCode and Box
' always come from aCoCmp, are read-only, and Save never writes them. Save inserts when Id is 0
' and then stores the new identity in Id, so a later Save on the same instance updates that row
' instead. Index is neither read from nor written to the database.
Imports RenbeTix.Support
Imports System.Data.OleDb
Public Class clsPaCmp

#Region " Declarations "

	Private mi_Id As Integer
	Private mi_IdPa As Integer
	Private mi_IdCoCmp As Integer
	''' <summary>
	''' Each constructor starts Amount from this value: Variable and Fixed start at Basis, and every
	''' other calculation starts at 0.
	''' </summary>
	Private me_Calculation As cEnum.CmpCalculation
	Private mb_NonMonetary As Boolean
	Private mc_Hours As Decimal
	Private mc_Rate As Decimal
	Private mc_Basis As Decimal
	Private mc_Amount As Decimal
	Private ms_Flags As String
	Private ms_Title As String
	Private ms_Abbreviation As String
	Private me_Anchor As cEnum.CmpAnchor
	Private mi_ListPosition As Integer
	Private me_ReportCode As cEnum.ReportCode
	Private me_Box As cEnum.Form1099Box
	''' <summary>
	''' Only the Index property changes this position; the first and third constructors reset it to
	''' 0.
	''' </summary>
	Private mi_Index As Integer

#End Region

#Region " Constructors "

    '****************************************************************************************************
    ' Constructor for new instance of the class with data from the Id of an aRcCmp row.
    '****************************************************************************************************
	Public Sub New(ByVal ai_IdRcCmp As Integer, ByVal ab_Dummy As Boolean)

		' ab_Dummy is never read; its Boolean type lets this overload differ from New(Integer,
		' Integer) when called.
		Dim lo_Cmd As New OleDbCommand
		Dim lo_Dr As OleDbDataReader

		' get current data
		lo_Cmd.Connection = go_Company.Connection()
		' The WHERE on aRcCmp.Id picks a single aRcCmp row, and the join adds the matching aCoCmp
		' row's description fields.
		lo_Cmd.CommandText = "SELECT Title, Abbreviation, Anchor, ListPosition, " & _
			"ReportCode, Box, aRcCmp.IdCoCmp, aRcCmp.Calculation, aRcCmp.Flags, " & _
			"aRcCmp.Rate, aRcCmp.Basis FROM aCoCmp LEFT JOIN aRcCmp ON " & _
			"aCoCmp.Id = aRcCmp.IdCoCmp WHERE aRcCmp.Id = " & ai_IdRcCmp
		lo_Dr = lo_Cmd.ExecuteReader()
		Try
		' The result of Read is not checked, so a missing aRcCmp Id makes the first field access
		' below throw; the Finally still closes the reader.
		lo_Dr.Read()

		' fill the data into local variables, applying aCoCmp data and aRcCmp's calculation code and flags
		mi_Id = 0
		mi_IdPa = 0
		mi_IdCoCmp = CInt(lo_Dr("IdCoCmp"))
		' use Rc's properties
		me_Calculation = CType(lo_Dr("Calculation"), cEnum.CmpCalculation)
		mc_Hours = 0
		mc_Rate = CDec(lo_Dr("Rate"))
		mc_Basis = CDec(lo_Dr("Basis"))
		' Variable and Fixed components start with Amount equal to Basis, and all other calculations
		' start at 0. For example, a Basis of 12.50 gives an Amount of 12.50.
		Select Case me_Calculation
			Case cEnum.CmpCalculation.Variable, _
				cEnum.CmpCalculation.Fixed
				mc_Amount = mc_Basis
			Case Else
				mc_Amount = 0
		End Select
		ms_Flags = CStr(lo_Dr("Flags"))
		' use Co's properties
		ms_Title = CStr(lo_Dr("Title"))
		ms_Abbreviation = CStr(lo_Dr("Abbreviation"))
		me_Anchor = CType(lo_Dr("Anchor"), cEnum.CmpAnchor)
		mi_ListPosition = CInt(lo_Dr("ListPosition"))
		me_ReportCode = CType(lo_Dr("ReportCode"), cEnum.ReportCode)
        me_Box = CType(lo_Dr("Box"), cEnum.Form1099Box)
        ' NonMonetary is derived here rather than read: a ReportCode with the NonMonetary bit set
        ' gives a nonzero And result, so CBool yields True; otherwise it is False.
        mb_NonMonetary = CBool(Me.me_ReportCode And cEnum.ReportCode.NonMonetary)
        mi_Index = 0

		Finally
			lo_Dr.Close()
		End Try

	End Sub

	'****************************************************************************************************
	' Constructor of class instance for existing PaCmp row.
	'****************************************************************************************************
	Public Sub New(ByVal ai_Id As Integer)

		Dim lo_Cmd As New OleDbCommand
		Dim lo_Dr As OleDbDataReader

		' get current data
		lo_Cmd.Connection = go_Company.Connection()
		' Unlike the other two constructors, this one reads Hours, Amount and NonMonetary as
		' stored, so earlier edits survive a reload.
		lo_Cmd.CommandText = "SELECT Title, Abbreviation, Anchor, ListPosition, ReportCode, " & _
			"Box, aPaCmp.Id, aPaCmp.IdPa, aPaCmp.IdCoCmp, aPaCmp.Calculation, aPaCmp.NonMonetary, " & _
			"aPaCmp.Hours, aPaCmp.Rate, aPaCmp.Amount, aPaCmp.Basis, aPaCmp.Flags " & _
			"FROM aCoCmp LEFT JOIN aPaCmp ON aCoCmp.Id = " & _
			"aPaCmp.IdCoCmp WHERE aPaCmp.Id = " & ai_Id & _
			" ORDER BY ListPosition"
		lo_Dr = lo_Cmd.ExecuteReader()
		' Read's result is not checked, so an Id with no aPaCmp row makes the first field access
		' throw. This reader is not closed inside a Try.
		lo_Dr.Read()

		' fill the data into local variables
		mi_Id = CInt(lo_Dr("Id"))
		mi_IdPa = CInt(lo_Dr("IdPa"))
		mi_IdCoCmp = CInt(lo_Dr("IdCoCmp"))
		me_Calculation = CType(lo_Dr("Calculation"), cEnum.CmpCalculation)
		' The stored flag is used as is and is not recomputed from ReportCode, so the two can
		' differ after the NonMonetary property is set.
		mb_NonMonetary = CBool(lo_Dr("NonMonetary"))
		mc_Hours = CDec(lo_Dr("Hours"))
		mc_Rate = CDec(lo_Dr("Rate"))
		mc_Basis = CDec(lo_Dr("Basis"))
		mc_Amount = CDec(lo_Dr("Amount"))
		ms_Flags = CStr(lo_Dr("Flags"))
		' use Co's properties
		ms_Title = CStr(lo_Dr("Title"))
		ms_Abbreviation = CStr(lo_Dr("Abbreviation"))
		me_Anchor = CType(lo_Dr("Anchor"), cEnum.CmpAnchor)
		mi_ListPosition = CInt(lo_Dr("ListPosition"))
		me_ReportCode = CType(lo_Dr("ReportCode"), cEnum.ReportCode)
		me_Box = CType(lo_Dr("Box"), cEnum.Form1099Box)

		' close reader
		lo_Dr.Close()

	End Sub

	'****************************************************************************************************
	' Constructor for new instance of the class based on a aCoCmp row type.
	'****************************************************************************************************
	Public Sub New(ByVal ai_IdCoCmp As Integer, ByVal ai_OldIdPa As Integer)

		Dim lo_Cmd As New OleDbCommand
		Dim lo_Dr As OleDbDataReader

		' get current data
		lo_Cmd.Connection = go_Company.Connection()
		' All defaults, including Calculation, Rate, Basis and Flags, come from the aCoCmp row
		' itself.
		lo_Cmd.CommandText = "SELECT * FROM aCoCmp WHERE Id = " & ai_IdCoCmp
		lo_Dr = lo_Cmd.ExecuteReader()
		lo_Dr.Read()

		' fill the data into local variables
		mi_Id = 0
		' ai_OldIdPa is kept as the owning IdPa, while Id 0 makes Save insert a new aPaCmp row.
		mi_IdPa = ai_OldIdPa
		mi_IdCoCmp = ai_IdCoCmp
		me_Calculation = CType(lo_Dr("Calculation"), cEnum.CmpCalculation)
		mc_Hours = 0
		mc_Rate = CDec(lo_Dr("Rate"))
		mc_Basis = CDec(lo_Dr("Basis"))
        Select Case me_Calculation
            Case cEnum.CmpCalculation.Variable, _
                cEnum.CmpCalculation.Fixed
                mc_Amount = mc_Basis
            Case Else
                mc_Amount = 0
        End Select
		ms_Flags = CStr(lo_Dr("Flags"))
		ms_Title = CStr(lo_Dr("Title"))
		ms_Abbreviation = CStr(lo_Dr("Abbreviation"))
		me_Anchor = CType(lo_Dr("Anchor"), cEnum.CmpAnchor)
		mi_ListPosition = CInt(lo_Dr("ListPosition"))
		me_ReportCode = CType(lo_Dr("ReportCode"), cEnum.ReportCode)
        me_Box = CType(lo_Dr("Box"), cEnum.Form1099Box)
        ' Same derivation as in the aRcCmp constructor: the NonMonetary bit of the aCoCmp
        ' ReportCode decides the flag.
        mb_NonMonetary = CBool(Me.me_ReportCode And cEnum.ReportCode.NonMonetary)
        mi_Index = 0

        lo_Dr.Close()
		lo_Cmd = Nothing
		lo_Dr = Nothing

	End Sub

#End Region

#Region " Methods "

	'****************************************************************************************************
	' Insert or update current row
	'****************************************************************************************************
	Public Sub Save()

		Dim lo_Cmd As OleDbCommand
		Dim lo_DA As OleDbDataAdapter
		Dim lo_Cb As OleDbCommandBuilder

		' setup command/data adapter and command builder
		lo_Cmd = New OleDbCommand()
		lo_Cmd.Connection = go_Company.Connection
		' With Id 0 this select matches no row, which leaves the table empty but still gives the
		' command builder the schema for the insert.
		lo_Cmd.CommandText = "SELECT TOP 1 * FROM aPaCmp WHERE Id =" & mi_Id
		lo_DA = New OleDbDataAdapter
		lo_DA.SelectCommand = lo_Cmd
		' The command builder produces the INSERT and UPDATE commands from this single-table
		' select when Update runs.
		lo_Cb = New OleDbCommandBuilder(lo_DA)

		' set save field values
		Dim lo_Dt As New DataTable
		Dim lo_Row As DataRow
		lo_DA.Fill(lo_Dt)
		If mi_Id = 0 Then
			lo_Row = lo_Dt.NewRow
		Else
			' A nonzero Id with no matching row leaves Rows empty, and Rows(0) throws.
			lo_Row = lo_Dt.Rows(0)
		End If
		' Only these nine columns are written; the aCoCmp-derived values and Index are not saved.
		lo_Row("IdPa") = mi_IdPa
		lo_Row("IdCoCmp") = mi_IdCoCmp
		lo_Row("Calculation") = me_Calculation
		lo_Row("NonMonetary") = mb_NonMonetary
		lo_Row("Hours") = mc_Hours
		lo_Row("Rate") = mc_Rate
		lo_Row("Basis") = mc_Basis
		lo_Row("Amount") = mc_Amount
		lo_Row("Flags") = ms_Flags
		If mi_Id = 0 Then
			' Only a new row is added; an existing row was changed in place and the adapter
			' updates it.
			lo_Dt.Rows.Add(lo_Row)
		End If

		' update dataAdapter and retrieve Identity value
		lo_DA.Update(lo_Dt)
		If mi_Id = 0 Then
			' The identity is read on the same connection right after the insert and becomes Id,
			' so the next Save updates instead of inserting again.
			lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aPaCmp"
			mi_Id = CInt(lo_Cmd.ExecuteScalar())
		End If


	End Sub

#End Region

#Region " Properties "

    '****************************************************************************************************
    ' Id passed from constructor, as unique row identifier.
    '****************************************************************************************************
	Public Property Id() As Integer
		Get
			Return mi_Id
		End Get
		Set(ByVal Value As Integer)
			' Changing Id redirects the next Save to another aPaCmp row, and setting it to 0 makes
			' that Save insert.
			mi_Id = Value
		End Set
	End Property

    '****************************************************************************************************
    ' IdPa passed from constructor, as row identifier.
    '****************************************************************************************************
	Public Property IdPa() As Integer
		Get
			Return mi_IdPa
		End Get
		Set(ByVal Value As Integer)
			mi_IdPa = Value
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

	Public Property Calculation() As cEnum.CmpCalculation
		Get
			Return me_Calculation
		End Get
		Set(ByVal Value As cEnum.CmpCalculation)
			me_Calculation = Value
		End Set
	End Property

    '****************************************************************************************************
    ' Cmp flags, depending on the calculation method (as [] array).
    '****************************************************************************************************
	Public Property Flags() As String
		Get
			Return ms_Flags
		End Get
		Set(ByVal Value As String)
			ms_Flags = Value
		End Set
	End Property

    '****************************************************************************************************
    ' Calculate this cmp for Liability/Insurance/Report purposes?
    '****************************************************************************************************
	Public Property NonMonetary() As Boolean
		Get
			' For the aRcCmp and aCoCmp constructors this starts as the NonMonetary bit of
			' ReportCode; the aPaCmp constructor uses the stored column.
			Return mb_NonMonetary
		End Get
		Set(ByVal Value As Boolean)
			mb_NonMonetary = Value
		End Set
	End Property

	Public Property Rate() As Decimal
		Get
			Return mc_Rate
		End Get
		Set(ByVal Value As Decimal)
			' Saved as is; nothing in this class recomputes Amount when Rate, Basis or Hours
			' change.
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

	Public Property Hours() As Decimal
		Get
			Return mc_Hours
		End Get
		Set(ByVal Value As Decimal)
			mc_Hours = Value
		End Set
	End Property

	Public Property Amount() As Decimal
		Get
			' Starts at Basis for Variable and Fixed calculations in the aRcCmp and aCoCmp
			' constructors. For example, a Basis of 12.50 gives an Amount of 12.50. Otherwise it
			' starts at 0, or takes the stored value when loaded from aPaCmp.
			Return mc_Amount
		End Get
		Set(ByVal Value As Decimal)
			mc_Amount = Value
		End Set
	End Property

	Public ReadOnly Property Title() As String
		Get
			Return ms_Title
		End Get
	End Property

	Public ReadOnly Property Abbreviation() As String
		Get
			Return ms_Abbreviation
		End Get
	End Property

	Public ReadOnly Property Anchor() As cEnum.CmpAnchor
		Get
			Return me_Anchor
		End Get
	End Property

	Public ReadOnly Property ListPosition() As Integer
		Get
			Return mi_ListPosition
		End Get
	End Property

	Public ReadOnly Property ReportCode() As cEnum.ReportCode
		Get
			Return me_ReportCode
		End Get
	End Property

	Public ReadOnly Property Box() As cEnum.Form1099Box
		Get
			Return me_Box
		End Get
	End Property

	Public Property Index() As Integer
		Get
			' Held only in memory: it is set to 0 on load and is not saved.
			Return Me.mi_Index
		End Get
		Set(ByVal ai_Index As Integer)
			Me.mi_Index = ai_Index
		End Set
	End Property

#End Region

End Class
