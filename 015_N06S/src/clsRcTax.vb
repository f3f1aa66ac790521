' Holds one tax entry linking record IdRc to a tax definition in aCoTax, stored as a row of
' aRcTax. The three-argument constructor creates an unsaved entry from the aCoTax defaults, and a
' form type of R can override its calculation. The one-argument constructor loads an aRcTax row
' and then its aCoTax definition. Save writes only the per-record columns, inserting when Id is 0
' and deleting when Status is Deleted and Id is positive. Both constructors set Status to Changed,
' and entries sort by ListPosition through IComparable.
Imports System.Data.OleDb
Imports RenbeTix
Public Class clsRcTax
    Implements IComparable

	Private me_Status As Support.cEnum.Status
	Private ms_Title As String
	Private ms_Abbreviation As String
	Private mi_ListPosition As Integer
	Private me_Anchor As Support.cEnum.TaxAnchor
	Private ms_TaxState As String
	Private me_TaxDed As Support.cEnum.TaxDed
	Private mi_ReportCode As Integer
	Private mi_Id As Integer = 0
	Private mi_IdCoTax As Integer
	Private mi_IdRc As Integer
	Private me_Calculation As Support.cEnum.TaxCalculation
	Private mc_Rate As Decimal
	Private mc_Basis As Decimal
	''' <summary>
	''' MaritalStatus through Cutoff exist only in aRcTax. A new entry starts them at 0 or False,
	''' loading reads them, and Save writes them.
	''' </summary>
	Private mi_MaritalStatus As Integer

	Private mi_ExemptionsA As Integer
	Private mi_ExemptionsB As Integer


	Private mb_UseCutoff As Boolean
	Private mb_CarryForward As Boolean
	Private mc_Cutoff As Decimal


	'New Tax-------------------------------------
	Public Sub New(ByVal ai_IdRc As Integer, ByVal ai_IdCoTax As Integer, ByVal ae_FormType As Support.cEnum.Form1099Type)
		' Copies the title, anchor, state, deduction type, report code, list position, rate and
		' basis from the aCoTax row given by ai_IdCoTax. Id stays 0 so the first Save inserts.
		Dim lco_Cmd As New OleDbCommand
		Dim lco_RS As OleDbDataReader
		mi_IdRc = ai_IdRc
		mi_IdCoTax = ai_IdCoTax
		me_Status = Support.cEnum.Status.Changed
		lco_Cmd.Connection = go_Company.Connection
		lco_Cmd.CommandText = "SELECT * FROM aCoTax WHERE Id =" & mi_IdCoTax
		lco_RS = lco_Cmd.ExecuteReader
		lco_RS.Read()
		ms_Title = lco_RS("Title")
		ms_Abbreviation = lco_RS("Abbreviation")
		me_Anchor = lco_RS("Anchor")
		ms_TaxState = lco_RS("TaxState")
		me_TaxDed = lco_RS("TaxDed")
		mi_ReportCode = lco_RS("ReportCode")
		mi_ListPosition = lco_RS("ListPosition")
		' For form type R the anchor picks the calculation: FederalTaxes gives ExtendedMatrix and
		' CompensationTotal gives StateWthTotal, whatever aCoTax holds. Any other anchor, or any
		' other form type, keeps the stored Calculation. For example, an R entry anchored to
		' CompensationTotal gets StateWthTotal even if aCoTax says otherwise.
		If ae_FormType = Support.cEnum.Form1099Type.R Then
			If me_Anchor = Support.cEnum.TaxAnchor.FederalTaxes Then
				me_Calculation = Support.cEnum.TaxCalculation.ExtendedMatrix
			ElseIf me_Anchor = Support.cEnum.TaxAnchor.CompensationTotal Then
				me_Calculation = Support.cEnum.TaxCalculation.StateWthTotal
			Else
				me_Calculation = lco_RS("Calculation")
			End If

		Else
			me_Calculation = lco_RS("Calculation")
		End If
		' Rate and Basis are always taken from aCoTax, even when the calculation was overridden
		' above.
		mc_Rate = lco_RS("Rate")
		mc_Basis = lco_RS("Basis")
		mi_MaritalStatus = 0
		mi_ExemptionsA = 0
		mi_ExemptionsB = 0
		mb_UseCutoff = False
		mb_CarryForward = False
		mc_Cutoff = 0
		lco_RS.Close()
	End Sub

	Public Sub New(ByVal ai_Id As Integer)
		Dim lco_Cmd As New OleDbCommand
		Dim lco_RS As OleDbDataReader
		lco_Cmd.Connection = go_Company.Connection

		lco_Cmd.CommandText = "SELECT * FROM aRcTax WHERE Id =" & ai_Id
		lco_RS = lco_Cmd.ExecuteReader
		lco_RS.Read()
		mi_Id = ai_Id
		me_Status = Support.cEnum.Status.Changed
		mi_IdRc = lco_RS("IdRc")
		mi_IdCoTax = lco_RS("IdCoTax")
		me_Calculation = lco_RS("Calculation")
		mc_Rate = lco_RS("Rate")
		mc_Basis = lco_RS("Basis")
		mi_MaritalStatus = lco_RS("MaritalStatus")
		mi_ExemptionsA = lco_RS("ExemptionsA")
		mi_ExemptionsB = lco_RS("ExemptionsB")
		mb_UseCutoff = lco_RS("UseCutoff")
		mb_CarryForward = lco_RS("CarryForward")
		mc_Cutoff = lco_RS("Cutoff")
		' The reader is closed before the same command and connection run the aCoTax query,
		' because only one reader may be open at a time.
		lco_RS.Close()

		lco_Cmd.CommandText = "SELECT * FROM aCoTax WHERE Id =" & mi_IdCoTax
		lco_RS = lco_Cmd.ExecuteReader
		lco_RS.Read()
		ms_Title = lco_RS("Title")
		ms_Abbreviation = lco_RS("Abbreviation")
		me_Anchor = lco_RS("Anchor")
		ms_TaxState = lco_RS("TaxState")
		me_TaxDed = lco_RS("TaxDed")
		' Lookup by column name falls back to a case-insensitive match, so "Reportcode" reaches
		' the ReportCode column.
		mi_ReportCode = lco_RS("Reportcode")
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
			' Id 0 matches nothing, but Fill still provides the columns for NewRow. A nonzero Id
			' without a stored row makes Rows(0) throw.
			lo_Cmd.CommandText = "SELECT TOP 1 * FROM aRcTax WHERE Id =" & mi_Id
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
			' The descriptive fields from aCoTax are not written; only the link, the calculation
			' settings and the per-record values are.
			lo_DR("IdRc") = mi_IdRc
			lo_DR("IdCoTax") = mi_IdCoTax
			lo_DR("Calculation") = me_Calculation
			lo_DR("Rate") = mc_Rate
			lo_DR("Basis") = mc_Basis
			lo_DR("MaritalStatus") = mi_MaritalStatus
			lo_DR("ExemptionsA") = mi_ExemptionsA
			lo_DR("ExemptionsB") = mi_ExemptionsB
			lo_DR("UseCutoff") = mb_UseCutoff
			lo_DR("CarryForward") = mb_CarryForward
			lo_DR("Cutoff") = mc_Cutoff
			If mi_Id = 0 Then
				lo_DT.Rows.Add(lo_DR)
			End If
			lo_DA.Update(lo_DT)
			If mi_Id = 0 Then
				' This runs straight after Update on the same connection, so @@IDENTITY returns
				' the id just inserted, which turns later Saves into updates.
				lo_Cmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aRcTax"
				mi_Id = lo_Cmd.ExecuteScalar
			End If
		ElseIf me_Status = Support.cEnum.Status.Deleted AndAlso mi_Id > 0 Then
			lo_Cmd.CommandText = "DELETE FROM aRcTax WHERE Id =" & mi_Id
			lo_Cmd.ExecuteNonQuery()
		End If
	End Sub

	''' <summary>
	''' Sorts ascending by ListPosition: this entry at 2 against another at 7 returns -1, and equal
	''' positions return 0. A non-clsRcTax argument makes the cast throw.
	''' </summary>
	Private Function Compareto(ByVal obj As Object) As Integer Implements IComparable.CompareTo
		Dim lo_Obj As clsRcTax
		lo_Obj = CType(obj, clsRcTax)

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

	''' <summary>
	''' Read-only because the link to aCoTax is fixed when the entry is built; Save writes this
	''' value back unchanged.
	''' </summary>
	Public ReadOnly Property IdCoTax() As Integer
		Get
			Return mi_IdCoTax
		End Get
	End Property

	''' <summary>
	''' Anchor, TaxState and TaxDed come from aCoTax and are never saved, so they offer no setter.
	''' </summary>
	Public ReadOnly Property Anchor() As Support.cEnum.TaxAnchor
		Get
			Return me_Anchor
		End Get
	End Property
	Public ReadOnly Property TaxState() As String
		Get
			Return ms_TaxState
		End Get
	End Property
	Public ReadOnly Property TaxDed() As Support.cEnum.TaxDed
		Get
			Return me_TaxDed
		End Get
	End Property
	''' <summary>
	''' Title can be changed here, but only in memory; Save does not write it.
	''' </summary>
	Public Property Title() As String
		Get
			Return ms_Title
		End Get
		Set(ByVal Value As String)
			ms_Title = Value
		End Set
	End Property
	Public Property Calculation() As Support.cEnum.TaxCalculation
		Get
			Return me_Calculation
		End Get
		Set(ByVal Value As Support.cEnum.TaxCalculation)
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

	Public Property MaritalStatus() As Integer
		Get
			Return mi_MaritalStatus
		End Get
		Set(ByVal Value As Integer)
			mi_MaritalStatus = Value
		End Set
	End Property

	Public Property ExemptionsA() As Integer
		Get
			Return mi_ExemptionsA
		End Get
		Set(ByVal Value As Integer)
			mi_ExemptionsA = Value
		End Set
	End Property

	Public Property ExemptionsB() As Integer
		Get
			Return mi_ExemptionsB
		End Get
		Set(ByVal Value As Integer)
			mi_ExemptionsB = Value
		End Set
	End Property


	Public Property UseCutoff() As Boolean
		Get
			Return mb_UseCutoff
		End Get
		Set(ByVal Value As Boolean)
			mb_UseCutoff = Value
		End Set
	End Property

	Public Property CarryForward() As Boolean
		Get
			Return mb_CarryForward
		End Get
		Set(ByVal Value As Boolean)
			mb_CarryForward = Value
		End Set
	End Property

	Public Property Cutoff() As Decimal
		Get
			Return mc_Cutoff
		End Get
		Set(ByVal Value As Decimal)
			mc_Cutoff = Value
		End Set
	End Property

End Class
