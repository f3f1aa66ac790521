' Holds one aRcDD row belonging to record IdRc, with bank and account strings, a calculation mode,
' a rate and a transaction code. The one-argument constructor builds an unsaved entry in memory
' only, and the two-argument one loads a stored row. Save inserts, updates or deletes according to
' Status and Id, reading the generated identity back after an insert. Unlike the other entry
' classes here, Status and ListPosition are stored columns of this table, and the class defines no
' sort order.
Imports System.Data.OleDb
Imports RenbeTix
Public Class clsRcDD

	Private mi_Id As Integer = 0
	Private mi_IdRc As Integer
	Private me_Status As Support.cEnum.Status
	Private mi_ListPosition As Integer
	Private ms_BankACH As String
	Private ms_Account As String
	Private me_Calculation As Support.cEnum.DDCalculation
	Private md_Rate As Decimal
	Private mb_IsActive As Boolean
	Private me_TransactionCode As Support.cEnum.DDTransactionCode
	Private mi_Index As Integer

	''' <summary>
	''' Builds an unsaved entry with fixed defaults and no database access. Id stays 0 so the first
	''' Save inserts it.
	''' </summary>
	Public Sub New(ByVal ai_IdRc As Integer)
		mi_IdRc = ai_IdRc
		me_Status = Support.cEnum.Status.Changed
		mi_ListPosition = 0
		ms_BankACH = ""
		ms_Account = ""
		me_Calculation = Support.cEnum.DDCalculation.Constant
		md_Rate = 0 - 1
		mb_IsActive = True
		me_TransactionCode = Support.cEnum.DDTransactionCode.Create
	End Sub

	Public Sub New(ByRef ao_CNN As OleDbConnection, ByVal ai_Id As Integer)
		Dim lco_Cmd As New OleDbCommand
		Dim lco_RS As OleDbDataReader
		' The query runs on go_Company.Connection, which must already be open. A missing Id makes
		' the first field read throw.
		lco_Cmd.Connection = go_Company.Connection
		lco_Cmd.CommandText = "SELECT * FROM aRcDD" &
					" WHERE Id = " & ai_Id
		lco_RS = lco_Cmd.ExecuteReader
		lco_RS.Read()
		mi_Id = (ai_Id)
		mi_IdRc = (lco_RS("IdRc"))
		' Status comes from the stored row instead of being forced to Changed, so what Save does
		' next depends on the stored value.
		me_Status = (lco_RS("Status"))
		mi_ListPosition = (lco_RS("ListPosition"))
		ms_BankACH = (lco_RS("BankACH"))
		ms_Account = (lco_RS("Account"))
		me_Calculation = (lco_RS("Calculation"))
		md_Rate = (lco_RS("Rate"))
		mb_IsActive = (lco_RS("IsActive"))
		me_TransactionCode = (lco_RS("TransactionCode"))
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
			' For Id 0 no row matches, but Fill still supplies the columns NewRow needs. A nonzero
			' Id with no stored row makes Rows(0) throw.
			lo_Cmd.CommandText = "SELECT TOP 1 * FROM aRcDD" &
						" WHERE Id =" & mi_Id
			lo_DA = New OleDbDataAdapter
			lo_DA.SelectCommand = lo_Cmd
			lo_CB = New OleDbCommandBuilder(lo_DA)
			lo_DT = New DataTable
			lo_DA.Fill(lo_DT)
			If mi_Id = 0 Then
				lo_DR = lo_DT.NewRow
			Else
				lo_DR = lo_DT.Rows(0)
			End If
			lo_DR("IdRc") = mi_IdRc
			' Within this branch the value written is always Changed, so entries saved here load
			' back as Changed and are rewritten by any later Save.
			lo_DR("Status") = me_Status
			lo_DR("ListPosition") = mi_ListPosition
			lo_DR("BankACH") = ms_BankACH
			lo_DR("Account") = ms_Account
			lo_DR("Calculation") = me_Calculation
			lo_DR("Rate") = md_Rate
			lo_DR("IsActive") = mb_IsActive
			lo_DR("TransactionCode") = me_TransactionCode
			If mi_Id = 0 Then
				lo_DT.Rows.Add(lo_DR)
			End If
			lo_DA.Update(lo_DT)
			If mi_Id = 0 Then
				' This must follow Update on the same connection, since @@IDENTITY gives the last
				' identity that connection generated. The new Id makes later Saves update rather
				' than insert.
				lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew" &
							" FROM aRcDD"
				mi_Id = lo_Cmd.ExecuteScalar
			End If
		ElseIf me_Status = Support.cEnum.Status.Deleted AndAlso mi_Id > 0 Then
			lo_Cmd.CommandText = "DELETE FROM aRcDD" &
						" WHERE Id =" & mi_Id
			lo_Cmd.ExecuteNonQuery()
		End If
	End Sub


	Public Property Id() As Integer
		Get
			Return mi_Id
		End Get
		Set(ByVal Value As Integer)
			mi_Id = Value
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

	Public Property BankACH() As String
		Get
			Return ms_BankACH
		End Get
		Set(ByVal Value As String)
			ms_BankACH = Value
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
	Public Property Calculation() As Support.cEnum.DDCalculation
		Get
			Return me_Calculation
		End Get
		Set(ByVal Value As Support.cEnum.DDCalculation)
			me_Calculation = Value
		End Set
	End Property

	Public Property Rate() As Decimal
		Get
			Return md_Rate
		End Get
		Set(ByVal Value As Decimal)
			md_Rate = Value
		End Set
	End Property

	Public Property IsActive() As Boolean
		Get
			Return mb_IsActive
		End Get
		Set(ByVal Value As Boolean)
			mb_IsActive = Value
		End Set
	End Property

	Public Property TransactionCode() As Support.cEnum.DDTransactionCode
		Get
			Return me_TransactionCode
		End Get
		Set(ByVal Value As Support.cEnum.DDTransactionCode)
			me_TransactionCode = Value
		End Set
	End Property

	''' <summary>
	''' Index is kept in memory only; neither constructor nor Save reads or writes it.
	''' </summary>
	Public Property Index() As Integer
		Get
			Return mi_Index
		End Get
		Set(ByVal Value As Integer)
			mi_Index = Value
		End Set
	End Property

End Class
