' Represents one deduction assigned to an employee. It combines a row of aEmDed with descriptive
' values taken from the aCoDed row it references through IdCoDed. One constructor starts a new
' assignment from an aCoDed row, and the other loads an existing aEmDed row and then its aCoDed
' row. Save writes back only the per-employee columns to aEmDed, choosing insert, update or delete
' from Status and Id. CompareTo lets lists of these objects be sorted by ListPosition, and all
' database work goes through the shared go_Company.Connection.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports RenbeTix.Support

Public Class clsEmDed
       Implements IComparable

	''' <summary>
	''' Starts an unsaved assignment: mi_Id stays 0, so Save inserts. The calculation values come
	''' from aCoDed, with its Rate0 column becoming Rate. Marital status, exemptions, the cutoff
	''' flags and the cutoff amount are zeroed because aCoDed supplies no per-employee values for
	''' them.
	''' </summary>
	Public Sub New(ByVal ai_IdEm As Integer, ByVal ai_IdCoDed As Integer)
		MyBase.New()

		mi_IdEm = ai_IdEm
		mi_IdCoDed = ai_IdCoDed
           Dim lo_Com As New OleDbCommand
           lo_Com.Connection = go_Company.Connection
		lo_Com.CommandText = "SELECT * FROM aCoDed WHERE Id =" & mi_IdCoDed
           Dim lo_Rea As OleDbDataReader = lo_Com.ExecuteReader
           Try
           ' The result of Read is not checked. If ai_IdCoDed matches no row, the Item calls
           ' throw, and the Finally still closes the reader.
           lo_Rea.Read()

		ms_Title = lo_Rea.Item("Title")
		ms_Abbreviation = lo_Rea.Item("Abbreviation")
		me_Anchor = lo_Rea.Item("Anchor")
		mi_IdHook = lo_Rea.Item("IdHook")
		ms_TaxState = lo_Rea.Item("TaxState")
		me_TaxDed = lo_Rea.Item("TaxDed")
		mi_ReportCode = lo_Rea.Item("ReportCode")
		mi_ListPosition = lo_Rea.Item("ListPosition")

		ms_Flags = lo_Rea.Item("Flags")
		me_Calculation = lo_Rea.Item("Calculation")
		mc_Rate = lo_Rea.Item("Rate0")
		mc_Basis = lo_Rea.Item("Basis")
		mi_MaritalStatus = 0
		mi_ExemptionsA = 0
		mi_ExemptionsB = 0
		mb_UseCutoff = False
		mb_CarryForward = False
		mc_Cutoff = 0

           Finally
		lo_Rea.Close()
           End Try
	End Sub
	''' <summary>
	''' Loads in two steps. The aEmDed row holds only the per-employee values and IdCoDed, and that
	''' IdCoDed is then used to fetch Title, TaxState, TaxDed, Anchor and ListPosition from aCoDed.
	''' </summary>
	Public Sub New(ByVal ai_Id As Integer)
		MyBase.New()
           Dim lo_Com As New OleDbCommand
           lo_Com.Connection = go_Company.Connection
           lo_Com.CommandText = "SELECT * FROM aEmDed WHERE Id =" & ai_Id
           Dim lo_Rea As OleDbDataReader = lo_Com.ExecuteReader
           Try
           lo_Rea.Read()


		mi_Id = ai_Id
           ' Status is not a column that Save writes, so every loaded object starts Active.
           me_Status = cEnum.Status.Active
		mi_IdEm = lo_Rea.Item("IdEm")
		mi_IdCoDed = lo_Rea.Item("IdCoDed")
		ms_Flags = lo_Rea.Item("Flags")
		me_Calculation = lo_Rea.Item("Calculation")
		mc_Rate = lo_Rea.Item("Rate")
		mc_Basis = lo_Rea.Item("Basis")
		mi_MaritalStatus = lo_Rea.Item("MaritalStatus")
		mi_ExemptionsA = lo_Rea.Item("ExemptionsA")
		mi_ExemptionsB = lo_Rea.Item("ExemptionsB")
		mb_UseCutoff = lo_Rea.Item("UseCutoff")
		mb_CarryForward = lo_Rea.Item("CarryForward")
		mc_Cutoff = lo_Rea.Item("Cutoff")

		' The first reader is closed before the same command is run again, so no reader is still
		' open on the connection when the aCoDed query starts.
		lo_Rea.Close()

		lo_Com.CommandText = "SELECT * FROM aCoDed WHERE Id =" & mi_IdCoDed
           lo_Rea = lo_Com.ExecuteReader
           lo_Rea.Read()

		ms_Title = lo_Rea.Item("Title")
		ms_Abbreviation = lo_Rea.Item("Abbreviation")
		me_Anchor = lo_Rea.Item("Anchor")
		mi_IdHook = lo_Rea.Item("IdHook")
		ms_TaxState = lo_Rea.Item("TaxState")
		me_TaxDed = lo_Rea.Item("TaxDed")
		mi_ReportCode = lo_Rea.Item("Reportcode")
		mi_ListPosition = lo_Rea.Item("ListPosition")

           Finally
		' lo_Rea now refers to the second reader, so this Finally closes that one. If an exception
		' occurs during the aEmDed reads, it closes the first reader instead.
		lo_Rea.Close()
           End Try

	End Sub
       ''' <summary>
       ''' Writes only columns owned by aEmDed. Title and the other values copied from aCoDed are
       ''' never saved here, so setting Title changes this object alone.
       ''' </summary>
       Public Sub Save()
           Dim lo_Com As New OleDbCommand
           lo_Com.Connection = go_Company.Connection

           If me_Status = cEnum.Status.Active Then
               'Get Datatable
               lo_Com.CommandText = "SELECT TOP 1 * FROM aEmDed WHERE Id =" & mi_Id
               Dim lo_Ada As New OleDbDataAdapter()
               lo_Ada.SelectCommand = lo_Com
               ' The builder attaches to the adapter, and through it Update can produce the INSERT
               ' or UPDATE for the row.
               Dim lo_Cmb As New OleDbCommandBuilder(lo_Ada)
               Dim lo_Tbl As New DataTable
               lo_Ada.Fill(lo_Tbl)

               Dim lo_Row As DataRow
               If mi_Id = 0 Then
                   lo_Row = lo_Tbl.NewRow
               Else
                   lo_Row = lo_Tbl.Rows(0)
               End If

               lo_Row.Item("IdEm") = mi_IdEm
               lo_Row.Item("IdCoDed") = mi_IdCoDed
               lo_Row.Item("Flags") = ms_Flags
               lo_Row.Item("Calculation") = me_Calculation
               lo_Row.Item("Rate") = mc_Rate
               lo_Row.Item("Basis") = mc_Basis
               lo_Row.Item("MaritalStatus") = mi_MaritalStatus
               lo_Row.Item("ExemptionsA") = mi_ExemptionsA
               lo_Row.Item("ExemptionsB") = mi_ExemptionsB
               lo_Row.Item("UseCutoff") = mb_UseCutoff
               lo_Row.Item("CarryForward") = mb_CarryForward
               lo_Row.Item("Cutoff") = mc_Cutoff

               ' A new row must be added to the table, while an existing row is already there and
               ' is only marked modified.
               If mi_Id = 0 Then lo_Tbl.Rows.Add(lo_Row)
               lo_Ada.Update(lo_Tbl)

               'Get ID for records added to the database
               If mi_Id = 0 Then
                   ' The same command is reused straight after Update, so @@IDENTITY returns the
                   ' key generated by this insert on the connection.
                   lo_Com.CommandText = "SELECT @@IDENTITY AS IdNew FROM aEmDed"
                   mi_Id = lo_Com.ExecuteScalar
               End If
           ElseIf me_Status = cEnum.Status.Delete AndAlso mi_Id > 0 Then
               lo_Com.CommandText = "DELETE FROM aEmDed WHERE Id =" & mi_Id
               lo_Com.ExecuteNonQuery()
           End If

       End Sub

       'Sorting
       Private Function IComparable_CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
           ' Orders by ListPosition ascending: when this object's position is larger, for example
           ' 5 against 3, it returns 1 and sorts after. obj must be a clsEmDed, or DirectCast
           ' throws. A Nothing argument fails at lo_Comp.ListPosition.
           Dim lo_Comp As clsEmDed = DirectCast(obj, clsEmDed)
           If lo_Comp.ListPosition < mi_ListPosition Then
               Return 1
           ElseIf lo_Comp.ListPosition = mi_ListPosition Then
               Return 0
           Else
               Return -1
           End If
       End Function

       'ID Numbers
       Private mi_Id As Integer = 0
       Public Property Id() As Integer
           Get
               Return mi_Id
           End Get
           Set(ByVal Value As Integer)
               mi_Id = Value
           End Set
       End Property
       ''' <summary>
       ''' Held in memory only; Save reads it just to decide between writing and deleting.
       ''' </summary>
       Private me_Status As cEnum.Status = cEnum.Status.Active
       Public Property Status() As cEnum.Status
           Get
               Return me_Status
           End Get
           Set(ByVal Value As cEnum.Status)
               me_Status = Value
           End Set
       End Property
       ''' <summary>
       ''' Comes from aCoDed in both constructors and is not written by Save, so a changed value
       ''' affects only in-memory sorting.
       ''' </summary>
       Private mi_ListPosition As Integer
       Public Property ListPosition() As Integer
           Get
               Return mi_ListPosition
           End Get
           Set(ByVal Value As Integer)
               mi_ListPosition = Value
           End Set
       End Property
	Private mi_IdEm As Integer
	Public Property IdEm() As Integer
		Get
			Return mi_IdEm
		End Get
		Set(ByVal Value As Integer)
			mi_IdEm = Value
		End Set
	End Property
	Private mi_IdCoDed As Integer
	''' <summary>
	''' Read-only because the constructor fixes it, and Save writes it back unchanged.
	''' </summary>
	Public ReadOnly Property IdCoDed() As Integer
		Get
			Return mi_IdCoDed
		End Get
	End Property
	Private me_Anchor As cEnum.DedAnchor
	Public ReadOnly Property Anchor() As cEnum.DedAnchor
		Get
			Return me_Anchor
		End Get
	End Property
	Private mi_IdHook As Integer
	Private ms_TaxState As String
	''' <summary>
	''' TaxState, TaxDed and Anchor are read-only here because their only source is the aCoDed row.
	''' </summary>
	Public ReadOnly Property TaxState() As String
		Get
			Return ms_TaxState
		End Get
	End Property
	Private me_TaxDed As cEnum.TaxDed
	Public ReadOnly Property TaxDed() As cEnum.TaxDed
		Get
			Return me_TaxDed
		End Get
	End Property
	Private mi_ReportCode As Integer
       Private ms_Flags As String
       Public Property Flags() As String
           Get
               Return ms_Flags
           End Get
           Set(ByVal Value As String)
               ms_Flags = Value
           End Set
       End Property

       'Regular Variables
       'Title
       Private ms_Title As String
       Public Property Title() As String
           Get
               Return ms_Title
           End Get
           Set(ByVal Value As String)
               ms_Title = Value
           End Set
       End Property
       Private ms_Abbreviation As String
       'Calculation
       Private me_Calculation As cEnum.DedCalculation
       Public Property Calculation() As cEnum.DedCalculation
           Get
               Return me_Calculation
           End Get
           Set(ByVal Value As cEnum.DedCalculation)
               me_Calculation = Value
           End Set
       End Property
       'Rate
       Private mc_Rate As Decimal
       ''' <summary>
       ''' In the template constructor this is filled from the aCoDed column Rate0, and in the load
       ''' constructor from aEmDed's Rate.
       ''' </summary>
       Public Property Rate() As Decimal
           Get
               Return mc_Rate
           End Get
           Set(ByVal Value As Decimal)
               mc_Rate = Value
           End Set
       End Property
       'Basis
       Private mc_Basis As Decimal
       Public Property Basis() As Decimal
           Get
               Return mc_Basis
           End Get
           Set(ByVal Value As Decimal)
               mc_Basis = Value
           End Set
       End Property
       'Marital Status
       Private mi_MaritalStatus As Integer
       Public Property MaritalStatus() As Integer
           Get
               Return mi_MaritalStatus
           End Get
           Set(ByVal Value As Integer)
               mi_MaritalStatus = Value
           End Set
       End Property
       'Exemptions A
       Private mi_ExemptionsA As Integer
       Public Property ExemptionsA() As Integer
           Get
               Return mi_ExemptionsA
           End Get
           Set(ByVal Value As Integer)
               mi_ExemptionsA = Value
           End Set
       End Property
       'Exemptions B
       Private mi_ExemptionsB As Integer
       Public Property ExemptionsB() As Integer
           Get
               Return mi_ExemptionsB
           End Get
           Set(ByVal Value As Integer)
               mi_ExemptionsB = Value
           End Set
       End Property
       'Use Cutoff
       Private mb_UseCutoff As Boolean
       Public Property UseCutoff() As Boolean
           Get
               Return mb_UseCutoff
           End Get
           Set(ByVal Value As Boolean)
               mb_UseCutoff = Value
           End Set
       End Property
       'Carry Forward
       Private mb_CarryForward As Boolean
       Public Property CarryForward() As Boolean
           Get
               Return mb_CarryForward
           End Get
           Set(ByVal Value As Boolean)
               mb_CarryForward = Value
           End Set
       End Property
       'Cutoff
       Private mc_Cutoff As Decimal
       Public Property Cutoff() As Decimal
           Get
               Return mc_Cutoff
           End Get
           Set(ByVal Value As Decimal)
               mc_Cutoff = Value
           End Set
       End Property

   End Class
