' Holds one tax or deduction setup row of the aCoDed table and moves it between the object and the
' company database on go_Company.Connection. The TaxDed constructor builds an unsaved record: it
' picks the next Anchor, at least 1000, from the table and fills the rest with defaults. The Id
' constructor loads an existing row instead. Save takes a fresh Id from
' cDbCompany.Find_NextIdCoDed for a new record and writes it to both Id and IdHook, or updates the
' row in place otherwise. Delete also removes the record's Acr and Agc account rows from
' aExAccount, and shared helpers look up an Id, Title or Abbreviation without building an object.
Option Explicit On

Imports RenbeTix
Imports RenbeTix.Support
Imports RenbeTix.Database

Public Class clsCoDed

       ''' <summary>The TaxDed values of aCoDed, as callers name them.</summary>
       Public Enum DedTaxType
           ''' <summary>
           ''' Each member copies its number from cEnum, so converting between these enums and the
           ''' cEnum ones keeps the stored value unchanged.
           ''' </summary>
           Tax = cEnum.TaxDed.Tax
           Deduction = cEnum.TaxDed.Deduction
       End Enum

       ''' <summary>The Anchor values of aCoDed, as callers name them.</summary>
       Public Enum EnumAnchor
           ''' <summary>
           ''' These names differ from the cEnum members they take their values from; the Anchor
           ''' column holds only the number.
           ''' </summary>
           Tax_SWH = cEnum.DedAnchor.State
           Tax_FUTA = cEnum.DedAnchor.StateUI
       End Enum

       ''' <summary>The Status values of aCoDed, as callers name them.</summary>
       Public Enum DedTaxStatus
           Active = cEnum.Status.Active
       End Enum

       '_________________________________________________________________   New
       Public Sub New(ByVal ae_TaxDed As cEnum.TaxDed)

           ' Reads the highest Anchor in the whole table before any default is set, so the new
           ' record's Anchor is fixed when the object is built, not when it is saved.
           Dim l_cmd As New OleDb.OleDbCommand, li_NewId As Integer

           l_cmd.Connection = go_Company.Connection

           '// Find Next Anchor
           l_cmd.CommandText = "SELECT MAX(Anchor) AS NewAnchor FROM aCoDed "
           Dim lo_Max As Object = l_cmd.ExecuteScalar
           ' MAX over an empty table yields DBNull, which is counted here as 0.
           If lo_Max Is Nothing OrElse IsDBNull(lo_Max) Then lo_Max = 0
           li_NewId = CType(lo_Max, Integer) + 1
           ' Anchors start at 1000. An empty table gives 0+1=1, raised to 1000; a maximum of 250
           ' gives 251, also raised to 1000; a maximum of 1004 gives 1005.
           If li_NewId < 1000 Then li_NewId = 1000

           '// Default Values
           mi_Id = 0
           ' IdCoDpoLine defaults to 1, while Id, SId, IdHook and Pattern start at 0; Id and
           ' IdHook receive real values only in Save.
           mi_IdCoDpoLine = 1
           me_Status = cEnum.Status.Active
           mi_SId = 0
           me_RecordType = cEnum.RecordType.Setup
           ms_Title = ""
           ms_Abbreviation = ""
           mi_ListPosition = 0
           me_TaxDed = ae_TaxDed
           me_Payer = cEnum.DedPayer.Employee
           ' The computed number is cast to DedAnchor whether or not it matches a named member of
           ' that enum.
           me_Anchor = CType(li_NewId, cEnum.DedAnchor)
           mi_SAnchor = 0
           mi_IdHook = 0
           mb_IsPaired = False
           ' Flags starts as 70 '0' characters, unlike the 'F' fill that clsCoCmp uses.
           ms_Flags = New String("0"c, 70)
           mi_Pattern = 0
           ' A LocalTax record gets the local pattern type, and the same test below sets
           ' IsLocalTax to True; every other TaxDed value gets the state pattern type with
           ' IsLocalTax False.
           If ae_TaxDed = cEnum.TaxDed.LocalTax Then
               me_PatternType = cEnumB.DedPatternType.tpx_Local
           Else
               me_PatternType = cEnumB.DedPatternType.tpx_State
           End If
           ' GetId matches records on this column, so a new record holds "**" there until the
           ' caller sets a state.
           ms_TaxState = "**"
           mb_StateSetup = False

           me_Calculation = cEnum.DedCalculation.PercentOfGross
           mc_Rate0 = 0
           mc_Rate1 = 0
           mc_Rate2 = 0
           mc_Rate3 = 0
           mc_Basis = 0
           mc_Wagebase = -1
           me_Priority = cEnum.DedPriority.Normal
           ms_W2Code = " "
           ms_TaxEntityCode = ""
           ms_TaxTypeCode = ""
           If ae_TaxDed = cEnum.TaxDed.LocalTax Then
               mb_IsLocalTax = True
           Else
               mb_IsLocalTax = False
           End If
           ' ReportCode is not set here, so a new record keeps the enum's zero value, and Save
           ' writes that value unless the caller assigns one.
           me_ModCodeC = cEnumB.DedModCodeC.Equal
           me_ModCodeE = cEnumB.DedModCodeE.Always

       End Sub

       '_________________________________________________________________   New
       Public Sub New(ByVal ai_Id As Integer)

           ' Loads the row with the given Id. With no match, every field keeps its type default
           ' and Id stays 0, so a later Save would insert a new record.
           Dim l_cmd As New OleDb.OleDbCommand, l_r As OleDb.OleDbDataReader

           l_cmd.Connection = go_Company.Connection

           l_cmd.CommandText = "SELECT * FROM aCoDed WHERE Id =" & ai_Id
           l_r = l_cmd.ExecuteReader

           ' If several rows matched, the last one read would supply the fields.
           Do While l_r.Read

               ' CInt, CStr, CBool and CType throw on a DBNull, so every column read here must
               ' hold a value.
               mi_Id = CInt(l_r("Id"))
               mi_IdCoDpoLine = CInt(l_r("IdCoDpoLine"))
               me_Status = CType(l_r("Status"), cEnum.Status)
               mi_SId = CInt(l_r("SId"))
               me_RecordType = CType(l_r("RecordType"), cEnum.RecordType)
               ms_Title = CStr(l_r("Title"))
               ms_Abbreviation = CStr(l_r("Abbreviation"))
               mi_ListPosition = CInt(l_r("ListPosition"))

               me_TaxDed = CType(l_r("TaxDed"), cEnum.TaxDed)
               me_Payer = CType(l_r("Payer"), cEnum.DedPayer)
               me_Anchor = CType(l_r("Anchor"), cEnum.DedAnchor)
               mi_SAnchor = CInt(l_r("SAnchor"))
               mi_IdHook = CInt(l_r("IdHook"))
               mb_IsPaired = CBool(l_r("IsPaired"))
               ms_Flags = CStr(l_r("Flags"))
               mi_Pattern = CInt(l_r("Pattern"))
               me_PatternType = CType(l_r("PatternType"), cEnumB.DedPatternType)
               ms_TaxState = CStr(l_r("TaxState"))
               mb_StateSetup = CBool(l_r("StateSetup"))
               mb_IsLocalTax = CBool(l_r("IsLocalTax"))

               me_Calculation = CType(l_r("Calculation"), cEnum.DedCalculation)
               ' The amounts pass through Val, which returns a Double, before CDec makes them
               ' Decimal again.
               mc_Rate0 = CDec(Val(l_r("Rate0")))
               mc_Rate1 = CDec(Val(l_r("Rate1")))
               mc_Rate2 = CDec(Val(l_r("Rate2")))
               mc_Rate3 = CDec(Val(l_r("Rate3")))
               mc_Basis = CDec(Val(l_r("Basis")))
               mc_Wagebase = CDec(Val(l_r("Wagebase")))
               me_Priority = CType(l_r("Priority"), cEnum.DedPriority)
               ms_W2Code = CStr(l_r("W2Code"))
               ms_TaxEntityCode = CStr(l_r("TaxEntityCode"))
               ms_TaxTypeCode = CStr(l_r("TaxTypeCode"))
               me_ReportCode = CType(l_r("ReportCode"), cEnum.ReportCode)
               me_ModCodeC = CType(l_r("ModCodeC"), cEnumB.DedModCodeC)
               me_ModCodeE = CType(l_r("ModCodeE"), cEnumB.DedModCodeE)

           Loop

           ' Closing the reader frees the shared connection for the next command.
           l_r.Close()

       End Sub

       '_________________________________________________________________   Save
       Public Sub Save()

           Dim l_Adp As OleDb.OleDbDataAdapter
           Dim l_Cbr As OleDb.OleDbCommandBuilder
           Dim l_row As DataRow, l_tbl As DataTable
           Dim ls_SQL As String, li_NewId As Integer

           ' A new record gets its Id before its row is built, because Save writes the Id column
           ' itself instead of reading one back from the database.
           If mi_Id = 0 Then

               Try
				' If the next Id cannot be found, nothing is written, Id stays 0 and the exception
				' goes to the caller.
				li_NewId = cDbCompany.Find_NextIdCoDed(go_Company.Connection)
			Catch l_e As Exception
                   Throw
               End Try

           End If

           ' With Id 0 the select serves only for the column layout of the new row; otherwise it
           ' brings back the row to update.
           ls_SQL = "SELECT TOP 1 * FROM aCoDed WHERE Id =" & mi_Id

           l_Adp = New OleDb.OleDbDataAdapter
           l_Adp.SelectCommand = New OleDb.OleDbCommand(ls_SQL, go_Company.Connection)
           ' The command builder derives the INSERT and UPDATE statements that Update runs from
           ' this select, so it must be created before Update is called.
           l_Cbr = New OleDb.OleDbCommandBuilder(l_Adp)
           l_tbl = New DataTable
           l_Adp.Fill(l_tbl)

           ' A new row gets the same number in Id and IdHook, so a fresh record hooks to itself.
           ' An existing row takes the IdHook the object holds, which a caller may have changed.
           If mi_Id = 0 Then
               l_row = l_tbl.NewRow
               l_row.Item("Id") = li_NewId
               l_row.Item("IdHook") = li_NewId
           Else
               ' If the row was removed since the object was loaded, Rows(0) throws and nothing is
               ' written.
               l_row = l_tbl.Rows(0)
               l_row.Item("Id") = mi_Id
               l_row.Item("IdHook") = mi_IdHook
           End If

           l_row.Item("IdCoDpoLine") = mi_IdCoDpoLine
           l_row.Item("Status") = me_Status
           l_row.Item("SId") = mi_SId
           l_row.Item("RecordType") = me_RecordType
           l_row.Item("Title") = ms_Title
           l_row.Item("Abbreviation") = ms_Abbreviation
           l_row.Item("ListPosition") = mi_ListPosition

           l_row.Item("TaxDed") = me_TaxDed
           l_row.Item("Payer") = me_Payer
           l_row.Item("Anchor") = me_Anchor
           l_row.Item("SAnchor") = mi_SAnchor
           l_row.Item("IsPaired") = mb_IsPaired
           l_row.Item("Flags") = ms_Flags
           l_row.Item("Pattern") = mi_Pattern
           l_row.Item("PatternType") = me_PatternType
           l_row.Item("TaxState") = ms_TaxState
           l_row.Item("StateSetup") = mb_StateSetup
           l_row.Item("IsLocalTax") = mb_IsLocalTax

           l_row.Item("Calculation") = me_Calculation
           l_row.Item("Rate0") = mc_Rate0
           l_row.Item("Rate1") = mc_Rate1
           l_row.Item("Rate2") = mc_Rate2
           l_row.Item("Rate3") = mc_Rate3
           l_row.Item("Basis") = mc_Basis
           l_row.Item("Wagebase") = mc_Wagebase

           l_row.Item("Priority") = me_Priority
           l_row.Item("W2Code") = ms_W2Code
           l_row.Item("TaxEntityCode") = ms_TaxEntityCode
           l_row.Item("TaxTypeCode") = ms_TaxTypeCode
           l_row.Item("ReportCode") = me_ReportCode
           l_row.Item("ModCodeC") = me_ModCodeC
           l_row.Item("ModCodeE") = me_ModCodeE

           ' Only a new row is added to the table; an existing one was edited in place, and Update
           ' sends an UPDATE for it.
           If mi_Id = 0 Then
               l_tbl.Rows.Add(l_row)
           End If
           l_Adp.Update(l_tbl)

           ' Storing the new Id makes the next Save update this row. The object's IdHook field is
           ' not refreshed here and keeps the value it held before the insert.
           If mi_Id = 0 Then
               mi_Id = li_NewId
           End If

       End Sub

       '_________________________________________________________________   Delete
       Public Function Delete() As Boolean

           ' Deletes the aCoDed row first and then the account rows tied to it; neither statement
           ' checks how many rows it removed.
           Dim l_cmd As New OleDb.OleDbCommand()

           l_cmd.Connection = go_Company.Connection
           l_cmd.CommandText = "DELETE FROM aCoDed WHERE Id=" & mi_Id
           l_cmd.ExecuteNonQuery()

           ' The parentheses group the two Family tests, so the Category and IdItem conditions
           ' apply to both Acr and Agc rows. For example, Id 42 removes Deduction accounts of
           ' either family whose IdItem is 42.
           l_cmd.CommandText = "DELETE From aExAccount" & _
                               " WHERE Category = " & CInt(cEnum.ExAccountCategory.Deduction) & _
                               " AND (Family = " & CInt(cEnum.ExAccountFamily.Acr) & _
                               " OR Family = " & CInt(cEnum.ExAccountFamily.Agc) & _
                               ") AND IdItem = " & mi_Id
           ' The result of this delete is discarded, and the method returns True whenever both
           ' statements ran without an exception, even if nothing matched.
           l_cmd.ExecuteScalar()
           Return True

       End Function

       '_________________________________________________________________   GetId
       Public Shared Function GetId(ByVal ae_Anchor As cEnum.DedAnchor, ByVal as_State As String) As Integer
           '// Used internally to access Pay Codes (Gross/Taxes) and retrieve the Id.
           '// Use == as_State == " " to access state independt taxes (such as FIT)

           Dim l_cmd As New OleDb.OleDbCommand, li_Id As Integer
           l_cmd.Connection = go_Company.Connection
           ' Anchor is written into the SQL as its number, while TaxState goes through a
           ' parameter. OleDb binds parameters by position to the ? mark, so the name given to it
           ' plays no part in matching.
           l_cmd.CommandText = "SELECT Id FROM aCoDed WHERE Anchor =" & CInt(ae_Anchor) & " AND TaxState = ?;"
           ' A Nothing state is sent as an empty string.
           l_cmd.Parameters.AddWithValue("@TaxState", If(as_State, ""))
           ' When no row matches, ExecuteScalar returns Nothing and CType turns that into 0. When
           ' several match, the Id of the first row returned is used.
           li_Id = CType(l_cmd.ExecuteScalar(), Integer)
           Return li_Id
       End Function

       '_________________________________________________________________   GetTitle
       Public Shared Function GetTitle(ByVal ai_Id As Integer) As String
           Dim l_Cmd As New OleDb.OleDbCommand
           l_Cmd.Connection = go_Company.Connection
           l_Cmd.CommandText = "SELECT Title FROM aCoDed WHERE Id = " & ai_Id
           ' Nothing comes back when no row has that Id.
           Return CType(l_Cmd.ExecuteScalar, String)
       End Function

       '_________________________________________________________________   GetAbbreviation
       Public Shared Function GetAbbreviation(ByVal ai_Id As Integer) As String
           Dim l_Cmd As New OleDb.OleDbCommand
           l_Cmd.Connection = go_Company.Connection
           l_Cmd.CommandText = "SELECT Abbreviation FROM aCoDed WHERE Id = " & ai_Id
           ' As with GetTitle, this returns Nothing when no row has the given Id.
           Return CType(l_Cmd.ExecuteScalar, String)
       End Function

       '================================================================================   Properties

       Public Property Id() As Integer
           Get
               Id = mi_Id
           End Get
           Set(ByVal Value As Integer)
               ' Changing Id points Save and Delete at another row, and setting it to 0 makes the
               ' next Save insert with a new Id.
               mi_Id = Value
           End Set
       End Property
       Public Property IdCoDpoLine() As Integer
           Get
               IdCoDpoLine = mi_IdCoDpoLine
           End Get
           Set(ByVal Value As Integer)
               mi_IdCoDpoLine = Value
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
       Public Property SId() As Integer
           Get
               SId = mi_SId
           End Get
           Set(ByVal Value As Integer)
               mi_SId = Value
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
       Public Property ListPosition() As Integer
           Get
               ListPosition = mi_ListPosition
           End Get
           Set(ByVal Value As Integer)
               mi_ListPosition = Value
           End Set
       End Property

	Public Property TaxDed() As cEnum.TaxDed
		Get
			TaxDed = me_TaxDed
		End Get
		Set(ByVal Value As cEnum.TaxDed)
			me_TaxDed = Value
		End Set
	End Property

	Public Property Payer() As cEnum.DedPayer
		Get
			Payer = me_Payer
		End Get
		Set(ByVal Value As cEnum.DedPayer)
			me_Payer = Value
		End Set
	End Property
	Public Property Anchor() As cEnum.DedAnchor
		Get
			Anchor = me_Anchor
		End Get
		Set(ByVal Value As cEnum.DedAnchor)
			me_Anchor = Value
		End Set
	End Property
       Public Property SAnchor() As Integer
           Get
               SAnchor = mi_SAnchor
           End Get
           Set(ByVal Value As Integer)
               mi_SAnchor = Value
           End Set
       End Property
	Public Property IdHook() As Integer
		Get
			IdHook = mi_IdHook
		End Get
		Set(ByVal Value As Integer)
			' Save writes this value only for an existing record; a new record's IdHook column is
			' set to its new Id instead.
			mi_IdHook = Value
		End Set
	End Property
       Public Property IsPaired() As Boolean
           Get
               IsPaired = mb_IsPaired
           End Get
           Set(ByVal Value As Boolean)
               mb_IsPaired = Value
           End Set
       End Property
       Public Property Pattern() As Integer
           Get
               Pattern = mi_Pattern
           End Get
           Set(ByVal Value As Integer)
               mi_Pattern = Value
           End Set
       End Property
       Public Property PatternType() As cEnumB.DedPatternType
           Get
               PatternType = me_PatternType
           End Get
           Set(ByVal Value As cEnumB.DedPatternType)
               me_PatternType = Value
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
       Public Property TaxState() As String
           Get
               TaxState = ms_TaxState
           End Get
           Set(ByVal Value As String)
               ' GetId finds a record by its Anchor together with this exact value.
               ms_TaxState = Value
           End Set
       End Property
       Public Property StateSetup() As Boolean
           Get
               StateSetup = mb_StateSetup
           End Get
           Set(ByVal Value As Boolean)
               mb_StateSetup = Value
           End Set
       End Property
       Public Property IsLocalTax() As Boolean
           Get
               IsLocalTax = mb_IsLocalTax
           End Get
           Set(ByVal Value As Boolean)
               mb_IsLocalTax = Value
           End Set
       End Property
       Public Property Calculation() As cEnum.DedCalculation
           Get
               Calculation = me_Calculation
           End Get
           Set(ByVal Value As cEnum.DedCalculation)
               me_Calculation = Value
           End Set
       End Property
       Public Property Rate0() As Decimal
           Get
               Rate0 = mc_Rate0
           End Get
           Set(ByVal Value As Decimal)
               mc_Rate0 = Value
           End Set
       End Property
       Public Property Rate1() As Decimal

           Get
               Rate1 = mc_Rate1
           End Get
           Set(ByVal Value As Decimal)
               mc_Rate1 = Value
           End Set
       End Property
       Public Property Rate2() As Decimal
           Get
               Rate2 = mc_Rate2
           End Get
           Set(ByVal Value As Decimal)
               mc_Rate2 = Value
           End Set
       End Property
       Public Property Rate3() As Decimal
           Get
               Rate3 = mc_Rate3
           End Get
           Set(ByVal Value As Decimal)
               mc_Rate3 = Value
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
       Public Property Wagebase() As Decimal
           Get
               Wagebase = mc_Wagebase
           End Get
           Set(ByVal Value As Decimal)
               mc_Wagebase = Value
           End Set
       End Property
       Public Property Priority() As cEnum.DedPriority
           Get
               Priority = me_Priority
           End Get
           Set(ByVal Value As cEnum.DedPriority)
               me_Priority = Value
           End Set
       End Property
       Public Property W2Code() As String
           Get
               W2Code = ms_W2Code
           End Get
           Set(ByVal Value As String)
               ms_W2Code = Value
           End Set
       End Property
       Public Property TaxEntityCode() As String
           Get
               TaxEntityCode = ms_TaxEntityCode
           End Get
           Set(ByVal Value As String)
               ms_TaxEntityCode = Value
           End Set
       End Property
       Public Property TaxTypeCode() As String
           Get
               TaxTypeCode = ms_TaxTypeCode
           End Get
           Set(ByVal Value As String)
               ms_TaxTypeCode = Value
           End Set
       End Property
       Public Property ReportCode() As cEnum.ReportCode
           Get
               ReportCode = me_ReportCode
           End Get
           Set(ByVal Value As cEnum.ReportCode)
               me_ReportCode = Value
           End Set
       End Property
       Public Property ModCodeC() As cEnumB.DedModCodeC
           Get
               ModCodeC = me_ModCodeC
           End Get
           Set(ByVal Value As cEnumB.DedModCodeC)
               me_ModCodeC = Value
           End Set
       End Property
       Public Property ModCodeE() As cEnumB.DedModCodeE
           Get
               ModCodeE = me_ModCodeE
           End Get
           Set(ByVal Value As cEnumB.DedModCodeE)
               me_ModCodeE = Value
           End Set
       End Property

       '================================================================================   Fields

       Private mi_Id As Integer
       Private mi_IdCoDpoLine As Integer
       Private me_Status As cEnum.Status
       Private mi_SId As Integer
       Private me_RecordType As cEnum.RecordType
       Private ms_Title As String
       Private ms_Abbreviation As String
       Private mi_ListPosition As Integer
       Private me_TaxDed As cEnum.TaxDed
       Private me_Payer As cEnum.DedPayer
       Private me_Anchor As cEnum.DedAnchor
       Private mi_SAnchor As Integer
       Private mi_IdHook As Integer
       Private mb_IsPaired As Boolean
       ''' <summary>
       ''' Built as 70 characters by the TaxDed constructor; a loaded value keeps whatever length
       ''' the column held.
       ''' </summary>
       Private ms_Flags As String
       Private mi_Pattern As Integer
       Private me_PatternType As cEnumB.DedPatternType
       Private ms_TaxState As String
       Private mb_StateSetup As Boolean
       Private mb_IsLocalTax As Boolean
       Private me_Calculation As cEnum.DedCalculation
       Private mc_Rate0 As Decimal
       Private mc_Rate1 As Decimal
       Private mc_Rate2 As Decimal
       Private mc_Rate3 As Decimal
       Private mc_Basis As Decimal
       Private mc_Wagebase As Decimal
       Private me_Priority As cEnum.DedPriority
       Private ms_W2Code As String
       Private ms_TaxEntityCode As String
       Private ms_TaxTypeCode As String
       ''' <summary>
       ''' Not set by the TaxDed constructor, so a new object holds the enum's zero value until the
       ''' property is assigned.
       ''' </summary>
       Private me_ReportCode As cEnum.ReportCode
       Private me_ModCodeC As cEnumB.DedModCodeC
       Private me_ModCodeE As cEnumB.DedModCodeE


   End Class
