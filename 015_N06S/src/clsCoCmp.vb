' Holds one row of the aCoCmp table in memory and moves it between the object and the company
' database reached through go_Company.Connection. One constructor builds an unsaved record whose
' default box follows a 1099 form type, and the other loads an existing row by Id. Save inserts
' when Id is 0 and then reads back the identity the database gave the row, so that later Save
' calls update that same row. Delete and GetTitle act on a row by Id, and every call here expects
' the shared connection to be open already.
Option Explicit On 

Imports RenbeTix.Support

Public Class clsCoCmp

	'_________________________________________________________________   New
	Public Sub New(ByVal ae_FormType As cEnum.Form1099Type)

		'// Default Values
		mi_Id = 0
		me_Status = cEnum.Status.Active
		me_RecordType = cEnum.RecordType.Setup
		ms_Title = ""
		ms_Abbreviation = ""
		me_Anchor = cEnum.CmpAnchor.Company
		me_SAnchor = cEnum_Solvino.ppCmpAnchor.None
		' Flags starts as a string of 70 'F' characters, and nothing in this class checks the
		' length of a value assigned later through Flags.
		ms_Flags = New String("F"c, 70)
		me_Calculation = cEnum.CmpCalculation.AsEntered
		mc_Rate = Decimal.Zero
		mc_Basis = Decimal.Zero
		me_FormType = ae_FormType

		' The starting box follows the form type; for example, a DIV record starts on
		' DIV_OrdinaryTotal. A form type outside these four cases leaves me_Box at the enum's zero
		' value, and ListPosition, which this constructor never sets, also stays 0.
		Select Case me_FormType
			Case cEnum.Form1099Type.MISC
				me_Box = cEnum.Form1099Box.MISC_Other
			Case cEnum.Form1099Type.DIV
				me_Box = cEnum.Form1099Box.DIV_OrdinaryTotal
			Case cEnum.Form1099Type.INT
				me_Box = cEnum.Form1099Box.INT_Interest
			Case cEnum.Form1099Type.R
				me_Box = cEnum.Form1099Box.R_Distributions
		End Select

		mi_ReportCode = 0

	End Sub

    '_________________________________________________________________   New
    Public Sub New(ByVal ai_Id As Integer)

        ' Loads the row whose Id matches. If none does, every field keeps its type default (0,
        ' Nothing or the enum's zero value) and Id stays 0, so a later Save would insert a new
        ' row.
        Dim l_cmd As New OleDb.OleDbCommand, l_r As OleDb.OleDbDataReader

        l_cmd.Connection = go_Company.Connection


        ' Columns are copied straight into typed fields, so each must hold a value that converts
        ' to the field's type; a DBNull would fail the conversion.
        l_cmd.CommandText = "SELECT * FROM aCoCmp WHERE Id =" & ai_Id
        l_r = l_cmd.ExecuteReader

        ' If several rows matched, each one read would overwrite the fields and the last one would
        ' win.
        Do While l_r.Read
            mi_Id = l_r("Id")
            me_Status = l_r("Status")
            me_RecordType = l_r("RecordType")
            ms_Title = l_r("Title")
            ms_Abbreviation = l_r("Abbreviation")
            mi_ListPosition = l_r("ListPosition")
            me_Anchor = l_r("Anchor")
            me_SAnchor = l_r("SAnchor")
            ms_Flags = l_r("Flags")
            me_Calculation = l_r("Calculation")
            mc_Rate = l_r("Rate")
            mc_Basis = l_r("Basis")
            me_FormType = l_r("FormType")
            me_Box = l_r("Box")
            mi_ReportCode = l_r("ReportCode")
        Loop

        ' Closing the reader frees the shared connection for the next command run on it.
        l_r.Close()

    End Sub

    '_________________________________________________________________   Save
    Public Sub Save()

        Dim l_cmd As New OleDb.OleDbCommand
        Dim l_Adp As OleDb.OleDbDataAdapter
        Dim l_Cbr As OleDb.OleDbCommandBuilder
        Dim l_row As DataRow, l_tbl As DataTable
        Dim ls_SQL As String

        l_cmd.Connection = go_Company.Connection

        ' With Id 0 the fill supplies the column layout from which the new row is built; otherwise
        ' it brings back the row to be updated.
        ls_SQL = "SELECT TOP 1 * FROM aCoCmp WHERE Id =" & mi_Id
        l_cmd.CommandText = ls_SQL

        l_Adp = New OleDb.OleDbDataAdapter
        l_Adp.SelectCommand = l_cmd
        ' The command builder derives the INSERT and UPDATE statements that Update runs from this
        ' select, so it has to exist before Update is called.
        l_Cbr = New OleDb.OleDbCommandBuilder(l_Adp)
        l_tbl = New DataTable
        l_Adp.Fill(l_tbl)

        If mi_Id = 0 Then
            l_row = l_tbl.NewRow
        Else
            ' An existing record needs its row to still be present; if the row was deleted
            ' elsewhere, Rows(0) throws and nothing is written.
            l_row = l_tbl.Rows(0)
        End If

        ' The Id column is never written here; for an insert the database supplies it, which the
        ' identity read below relies on.
        l_row.Item("Status") = me_Status
        l_row.Item("RecordType") = me_RecordType
        l_row.Item("Title") = ms_Title
        l_row.Item("Abbreviation") = ms_Abbreviation
        l_row.Item("ListPosition") = mi_ListPosition
        l_row.Item("Anchor") = me_Anchor
        l_row.Item("SAnchor") = me_SAnchor
        l_row.Item("Flags") = ms_Flags
        l_row.Item("Calculation") = me_Calculation
        l_row.Item("Rate") = mc_Rate
        l_row.Item("Basis") = mc_Basis
        l_row.Item("FormType") = me_FormType
        l_row.Item("Box") = me_Box
        l_row.Item("ReportCode") = mi_ReportCode

        ' Only a new row is added to the table; an existing row was changed in place, so Update
        ' sends an UPDATE for it.
        If mi_Id = 0 Then
            l_tbl.Rows.Add(l_row)
        End If
        l_Adp.Update(l_tbl)

        If mi_Id = 0 Then
            ' Runs on the same connection right after the insert to read the identity it
            ' generated. ExecuteScalar takes the first column of the first row, and that value
            ' becomes Id so the next Save updates instead of inserting.
            l_cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aCoCmp"
            mi_Id = l_cmd.ExecuteScalar
        End If

    End Sub

    '_________________________________________________________________   Delete
    Public Function Delete() As Boolean

        Dim l_cmd As New OleDb.OleDbCommand()

        l_cmd.Connection = go_Company.Connection
        l_cmd.CommandText = "DELETE FROM aCoCmp WHERE Id=" & mi_Id
        ' Returns True only when at least one row was removed, so Id 0 or an already deleted row
        ' gives False. The object's fields, Id included, are left unchanged either way.
        Delete = l_cmd.ExecuteNonQuery() > 0

    End Function

	'_________________________________________________________________   GetTitle
	Public Shared Function GetTitle(ByVal ai_Id As Integer) As String
		Dim l_Cmd As New OleDb.OleDbCommand
		l_Cmd.Connection = go_Company.Connection
		l_Cmd.CommandText = "SELECT Title FROM aCoCmp WHERE Id = " & ai_Id
		' When no row has that Id, ExecuteScalar returns Nothing and so does this method.
		Return CType(l_Cmd.ExecuteScalar, String)
	End Function

	'================================================================================   Properties

	Public Property Id() As Integer
		Get
			Id = mi_Id
		End Get
		Set(ByVal Value As Integer)
			' Changing Id points Save and Delete at another row, and setting it to 0 makes the
			' next Save insert.
			mi_Id = Value
		End Set
	End Property
	Public Property Status() As cEnum.Status
		Get
			Status = me_Status
		End Get
		Set(ByVal Value As cEnum.Status)
			me_Status = Value
		End Set
	End Property
	Public Property RecordType() As cEnum.RecordType
		Get
			RecordType = me_RecordType
		End Get
		Set(ByVal Value As cEnum.RecordType)
			me_RecordType = Value
		End Set
	End Property
	Public Property Title() As String
		Get
			Title = ms_Title
		End Get
		Set(ByVal Value As String)
			ms_Title = Value
		End Set
	End Property
	Public Property Abbreviation() As String
		Get
			Abbreviation = ms_Abbreviation
		End Get
		Set(ByVal Value As String)
			ms_Abbreviation = Value
		End Set
	End Property
	Public Property Anchor() As cEnum.CmpAnchor
		Get
			Anchor = me_Anchor
		End Get
		Set(ByVal Value As cEnum.CmpAnchor)
			me_Anchor = Value
		End Set
	End Property
	Public Property SAnchor() As cEnum_Solvino.ppCmpAnchor
		Get
			SAnchor = me_SAnchor
		End Get
		Set(ByVal Value As cEnum_Solvino.ppCmpAnchor)
			me_SAnchor = Value
		End Set
	End Property
	Public Property ListPosition() As Integer
		Get
			ListPosition = mi_ListPosition
		End Get
		Set(ByVal Value As Integer)
			mi_ListPosition = Value
		End Set
	End Property
	Public Property Flags() As String
		Get
			Flags = ms_Flags
		End Get
		Set(ByVal Value As String)
			ms_Flags = Value
		End Set
	End Property
	Public Property Calculation() As cEnum.CmpCalculation
		Get
			Calculation = me_Calculation
		End Get
		Set(ByVal Value As cEnum.CmpCalculation)
			me_Calculation = Value
		End Set
	End Property
	Public Property Rate() As Decimal
		Get
			Rate = mc_Rate
		End Get
		Set(ByVal Value As Decimal)
			mc_Rate = Value
		End Set
	End Property
	Public Property Basis() As Decimal
		Get
			Basis = mc_Basis
		End Get
		Set(ByVal Value As Decimal)
			mc_Basis = Value
		End Set
	End Property
	Public Property FormType() As cEnum.Form1099Type
		Get
			FormType = me_FormType
		End Get
		Set(ByVal Value As cEnum.Form1099Type)
			me_FormType = Value
		End Set
	End Property
	Public Property Box() As cEnum.Form1099Box
		Get
			Box = me_Box
		End Get
		Set(ByVal Value As cEnum.Form1099Box)
			me_Box = Value
		End Set
	End Property
	Public Property ReportCode() As Integer
		Get
			ReportCode = mi_ReportCode
		End Get
		Set(ByVal Value As Integer)
			mi_ReportCode = Value
		End Set
	End Property

	'================================================================================   Fields

	Private mi_Id As Integer
	Private me_Status As cEnum.Status
	Private me_RecordType As cEnum.RecordType
	Private ms_Title As String
	Private ms_Abbreviation As String
	Private me_Anchor As cEnum.CmpAnchor
	Private me_SAnchor As cEnum_Solvino.ppCmpAnchor
	Private mi_ListPosition As Integer
	Private ms_Flags As String
	Private me_Calculation As cEnum.CmpCalculation
	Private mc_Rate As Decimal
	Private mc_Basis As Decimal
	Private me_FormType As cEnum.Form1099Type
	Private me_Box As cEnum.Form1099Box
	Private mi_ReportCode As Integer


End Class
