' Maps a keyed item to an account code stored in table aExAccount and reads, writes and deletes
' those rows. The key has eight parts: identifier, category, family, item id and four level ids
' (IdDp, IdJ1, IdJ2, IdJ3). clsExAccount constructors either look up a stored row to fill Id and
' Account or build an unsaved instance whose Id is 0. Save then inserts when Id is 0 and otherwise
' updates the row with that Id, and Delete removes the row by Id. The shared functions GetAccount
' and GetDefaultAccount answer lookups without an instance. Every command runs on the shared
' go_Company.Connection, which must already be open for ExecuteReader and ExecuteScalar.
Imports System.Data.OleDb

''' <summary>
''' Holds five values given once to the constructor and exposed read-only; it never touches the
''' database.
''' </summary>
Public Class clsExMissingAccount
    ''' <summary>
    ''' These fields are written only by the constructor, so an instance never changes after
    ''' creation.
    ''' </summary>
    Private me_Category As RenbeTix.Support.cEnumB.ExCategory
    Private me_Family As RenbeTix.Support.cEnum.ExFamily
    Private mi_IdItem As Integer
    Private ms_Description As String
    Private ms_Type As String
    ''' <summary>
    ''' Copies each argument into its field as given, with no checks, so a Nothing description or
    ''' type stays Nothing.
    ''' </summary>
    Public Sub New(ByVal ae_Category As RenbeTix.Support.cEnumB.ExCategory, _
                       ByVal ae_Family As RenbeTix.Support.cEnum.ExFamily, _
                        ByVal ai_IdItem As Integer, _
                           ByVal as_Description As String, _
                            ByVal as_Type As String)
        me_Category = ae_Category
        me_Family = ae_Family
        mi_IdItem = ai_IdItem
        ms_Description = as_Description
        ms_Type = as_Type
    End Sub
    Public ReadOnly Property Category() As RenbeTix.Support.cEnumB.ExCategory
        Get
            Category = me_Category
        End Get
    End Property
    Public ReadOnly Property Family() As RenbeTix.Support.cEnum.ExFamily
        Get
            Family = me_Family
        End Get
    End Property
    Public ReadOnly Property IdItem() As Integer
        Get
            IdItem = mi_IdItem
        End Get
    End Property
    Public ReadOnly Property Description() As String
        Get
            Description = ms_Description
        End Get
    End Property
    Public ReadOnly Property Type() As String
        Get
            Type = ms_Type
        End Get
    End Property
End Class
''' <summary>
''' Holds one aExAccount row in memory: the eight-part key, the Account code and the row Id, plus
''' Title, DpoTitle, Index and Status, which Save does not write.
''' </summary>
Public Class clsExAccount
    ''' <summary>
    ''' Zero means no row is known yet; Save treats 0 as the cue to insert and then stores the new
    ''' identity here.
    ''' </summary>
    Private mi_Id As Integer = 0
    ''' <summary>
    ''' Starts at -1 and is only read or written through the Index property; no query in this class
    ''' uses it.
    ''' </summary>
    Private mi_Index As Integer = -1
    ''' <summary>
    ''' Save and Delete never read this field.
    ''' </summary>
    Private me_Status As RenbeTix.Support.cEnum.Status = RenbeTix.Support.cEnum.Status.STATUS_NORMAL
    ''' <summary>
    ''' Together with item id and the four level ids this forms the lookup key; the three enum parts
    ''' are fixed after construction.
    ''' </summary>
    Private me_Identifier As RenbeTix.Support.cEnumB.ExIdentifier
    Private me_Category As RenbeTix.Support.cEnumB.ExCategory
    Private me_Family As RenbeTix.Support.cEnum.ExFamily
    ''' <summary>
    ''' Only the first constructor sets this from an argument; the second sets "", and the third
    ''' leaves it Nothing.
    ''' </summary>
    Private ms_DpoTitle As String
    Private ms_Title As String
    Private mi_IdItem As Integer
    ''' <summary>
    ''' A NULL Account column is read as "", so Save later writes "" rather than NULL for it.
    ''' </summary>
    Private ms_Account As String = ""
    ''' <summary>
    ''' The four level ids are part of the key used by GetAccount and the second constructor, and
    ''' Save writes them back.
    ''' </summary>
    Private mi_IdDp As Integer
    Private mi_IdJ1 As Integer
    Private mi_IdJ2 As Integer
    Private mi_IdJ3 As Integer
    ''' <summary>
    ''' Looks up by the first four key parts only, ignoring levels, and takes the levels from the
    ''' row it finds. With no match, Id stays 0, Account stays "" and all levels stay 1, so Save
    ''' will insert.
    ''' </summary>
    Public Sub New(ByVal ae_Identifier As RenbeTix.Support.cEnumB.ExIdentifier, _
                   ByVal ae_Category As RenbeTix.Support.cEnumB.ExCategory, _
                       ByVal ae_Family As RenbeTix.Support.cEnum.ExFamily, _
                           ByVal ai_IdItem As Integer, _
                               ByVal as_Title As String, _
                                ByVal Optional as_DpoTitle As String = "")

        me_Identifier = ae_Identifier
        me_Category = ae_Category
        me_Family = ae_Family
        ms_DpoTitle = as_DpoTitle
        ms_Title = as_Title
        mi_IdItem = ai_IdItem
        ' The four level ids start at 1 here and are replaced by the levels of the row read below,
        ' if any.
        mi_IdDp = 1
        mi_IdJ1 = 1
        mi_IdJ2 = 1
        mi_IdJ3 = 1
        Dim loOleDbCommand As New OleDbCommand
        Dim loOleDbDataReader As OleDbDataReader
        loOleDbCommand.Connection = go_Company.Connection
        ' OleDb binds ? placeholders by position, not by name, so the AddWithValue calls must stay
        ' in the same order as the ? marks; the @ names are only labels.
        loOleDbCommand.CommandText = "SELECT * FROM aExAccount " & _
                                      "WHERE Identifier = ?" & _
                                       " AND Category = ?" & _
                                        " AND Family = ?" & _
                                         " AND IdItem = ?"
        ' Enums are passed as Integer so each parameter is typed as a number, matching how Save
        ' stores them.
        loOleDbCommand.Parameters.AddWithValue("@Identifier", CInt(ae_Identifier))
        loOleDbCommand.Parameters.AddWithValue("@Category", CInt(ae_Category))
        loOleDbCommand.Parameters.AddWithValue("@Family", CInt(ae_Family))
        loOleDbCommand.Parameters.AddWithValue("@IdItem", ai_IdItem)
        ' ExecuteReader requires the shared connection to be open already.
        loOleDbDataReader = loOleDbCommand.ExecuteReader
        ' Every matching row overwrites the fields, so with several matches the last row read
        ' wins. No ORDER BY is given, so which row comes last is up to the database.
        Do While loOleDbDataReader.Read
            ' Only Account is checked for DBNull; Id and the level columns are assigned directly
            ' and must hold values for the Integer conversion to succeed.
            mi_Id = loOleDbDataReader("Id")
            If IsDBNull(loOleDbDataReader("Account")) Then ms_Account = "" Else ms_Account = loOleDbDataReader("Account")
            mi_IdDp = loOleDbDataReader("IdDp")
            mi_IdJ1 = loOleDbDataReader("IdJ1")
            mi_IdJ2 = loOleDbDataReader("IdJ2")
            mi_IdJ3 = loOleDbDataReader("IdJ3")
        Loop
        loOleDbDataReader.Close()
    End Sub
    ''' <summary>
    ''' Looks up by all eight key parts and keeps the level ids given here even if no row matches.
    ''' Only Id and Account are read, so with no match the instance has Id 0 and Account "", ready
    ''' to be inserted by Save.
    ''' </summary>
    Public Sub New(ByVal ae_Identifier As RenbeTix.Support.cEnumB.ExIdentifier, _
                       ByVal ae_Category As RenbeTix.Support.cEnumB.ExCategory, _
                           ByVal ae_Family As RenbeTix.Support.cEnum.ExFamily, _
                               ByVal ai_IdItem As Integer, _
                                   ByVal as_Title As String, _
                                    ByVal ai_IdDp As Integer, _
                                        ByVal ai_IdJ1 As Integer, _
                                            ByVal ai_IdJ2 As Integer, _
                                                ByVal ai_IdJ3 As Integer)

        me_Identifier = ae_Identifier
        me_Category = ae_Category
        me_Family = ae_Family
        ms_DpoTitle = ""
        ms_Title = as_Title
        mi_IdItem = ai_IdItem
        mi_IdDp = ai_IdDp
        mi_IdJ1 = ai_IdJ1
        mi_IdJ2 = ai_IdJ2
        mi_IdJ3 = ai_IdJ3
        Dim loOleDbCommand As New OleDbCommand
        Dim loOleDbDataReader As OleDbDataReader
        loOleDbCommand.Connection = go_Company.Connection
        ' Same positional binding as above: eight ? marks matched by the eight parameters added
        ' below, in this order.
        loOleDbCommand.CommandText = "SELECT * FROM aExAccount " & _
                                      "WHERE Identifier = ?" & _
                                       " AND Category = ?" & _
                                        " AND Family = ?" & _
                                         " AND IdItem = ?" & _
                                          " AND IdDp = ?" & _
                                           " AND IdJ1 = ?" & _
                                            " AND IdJ2 = ?" & _
                                             " AND IdJ3 = ?"
        loOleDbCommand.Parameters.AddWithValue("@Identifier", CInt(ae_Identifier))
        loOleDbCommand.Parameters.AddWithValue("@Category", CInt(ae_Category))
        loOleDbCommand.Parameters.AddWithValue("@Family", CInt(ae_Family))
        loOleDbCommand.Parameters.AddWithValue("@IdItem", ai_IdItem)
        loOleDbCommand.Parameters.AddWithValue("@IdDp", ai_IdDp)
        loOleDbCommand.Parameters.AddWithValue("@IdJ1", ai_IdJ1)
        loOleDbCommand.Parameters.AddWithValue("@IdJ2", ai_IdJ2)
        loOleDbCommand.Parameters.AddWithValue("@IdJ3", ai_IdJ3)
        loOleDbDataReader = loOleDbCommand.ExecuteReader
        ' As in the first constructor, the last matching row read supplies Id and Account.
        Do While loOleDbDataReader.Read
            mi_Id = loOleDbDataReader("Id")
            If IsDBNull(loOleDbDataReader("Account")) Then ms_Account = "" Else ms_Account = loOleDbDataReader("Account")
        Loop
        loOleDbDataReader.Close()
    End Sub
    ''' <summary>
    ''' Builds an unsaved instance without any query: Id stays 0 and the levels are 1, so Save
    ''' inserts a new row. Title and DpoTitle are left Nothing.
    ''' </summary>
    Public Sub New(ByVal ae_Identifier As RenbeTix.Support.cEnumB.ExIdentifier, _
                   ByVal ae_Category As RenbeTix.Support.cEnumB.ExCategory, _
                       ByVal ae_Family As RenbeTix.Support.cEnum.ExFamily, _
                           ByVal ai_IdItem As Integer)

        me_Identifier = ae_Identifier
        me_Category = ae_Category
        me_Family = ae_Family
        mi_IdItem = ai_IdItem
        ms_Account = ""
        mi_IdDp = 1
        mi_IdJ1 = 1
        mi_IdJ2 = 1
        mi_IdJ3 = 1
    End Sub
    ''' <summary>
    ''' Reads the row with the current Id through a data adapter so a command builder can produce
    ''' the INSERT or UPDATE. Then copies every key part, the Account and the levels into it and
    ''' sends it back. When Id is 0 the new row's identity is read afterwards so later calls update
    ''' rather than insert again.
    ''' </summary>
    Public Sub Save()
        Dim loRow As DataRow
        Dim loOleDbCommand As New OleDbCommand
        loOleDbCommand.Connection = go_Company.Connection
        loOleDbCommand.CommandText = "SELECT TOP 1 * FROM aExAccount WHERE Id = ?"
        loOleDbCommand.Parameters.AddWithValue("@Id", mi_Id)
        Dim loOleDbDataAdapter As New OleDbDataAdapter
        loOleDbDataAdapter.SelectCommand = loOleDbCommand
        ' The builder derives INSERT and UPDATE statements from this single-table SELECT;
        ' generating the UPDATE needs the table's key column in the result.
        Dim loOleDbCommandBuilder As New OleDbCommandBuilder(loOleDbDataAdapter)
        Dim loDataTable As New DataTable
        ' Fill loads the column schema even when no row matches, which NewRow needs in order to
        ' have the aExAccount columns.
        loOleDbDataAdapter.Fill(loDataTable)
        If mi_Id = 0 Then
            loRow = loDataTable.NewRow
        Else
            ' A nonzero Id with no matching row leaves the table empty, and Rows(0) then raises an
            ' error, for example after Delete removed the row.
            loRow = loDataTable.Rows(0)
        End If
        ' Enum values are stored through the DataRow, which converts them to the column types.
        loRow("Identifier") = me_Identifier
        loRow("Category") = me_Category
        loRow("Family") = me_Family
        loRow("IdItem") = mi_IdItem
        loRow("Account") = ms_Account
        loRow("IdDp") = mi_IdDp
        loRow("IdJ1") = mi_IdJ1
        loRow("IdJ2") = mi_IdJ2
        loRow("IdJ3") = mi_IdJ3
        ' Only a new row is added; an existing row is already in the table and is marked modified
        ' by the assignments above.
        If mi_Id = 0 Then
            loDataTable.Rows.Add(loRow)
        End If
        ' Update runs the generated INSERT for an added row or UPDATE for a modified one, using
        ' the adapter's connection.
        loOleDbDataAdapter.Update(loDataTable)
        If mi_Id = 0 Then
            ' The identity query has no placeholders, so the old @Id parameter must be removed
            ' before reusing the command.
            loOleDbCommand.Parameters.Clear()
            loOleDbCommand.CommandText = "SELECT @@IDENTITY AS IdNew FROM aExAccount"
            ' ExecuteScalar returns the first column of the first row, which is the identity
            ' produced by the insert just made on this connection. Storing it makes the next Save
            ' take the update path.
            mi_Id = loOleDbCommand.ExecuteScalar
        End If
    End Sub
    ''' <summary>
    ''' Removes the row with the current Id and returns True once the command has run, whether or
    ''' not a row was deleted. Fields, including Id, are left as they were, so a later Save looks
    ''' for a row that no longer exists.
    ''' </summary>
    Public Function Delete() As Boolean
        Dim loCommand As New OleDbCommand
        loCommand.Connection = go_Company.Connection
        loCommand.CommandText = "DELETE FROM aExAccount WHERE Id=?"
        loCommand.Parameters.AddWithValue("@Id", mi_Id)
        loCommand.ExecuteNonQuery()
        Delete = True
    End Function
    ''' <summary>
    ''' Returns the Account stored for an exact eight-part key without building an instance. A NULL
    ''' Account gives "". No matching row makes ExecuteScalar return Nothing, which fails the DBNull
    ''' test, so the function then returns Nothing.
    ''' </summary>
    Public Shared Function GetAccount(ByVal ae_Identifier As RenbeTix.Support.cEnumB.ExIdentifier, _
                                 ByVal ae_Category As RenbeTix.Support.cEnumB.ExCategory, _
                                      ByVal ae_Family As RenbeTix.Support.cEnum.ExFamily, _
                                          ByVal ai_IdItem As Integer, _
                                            ByVal ai_IdDp As Integer, _
                                                ByVal ai_IdJ1 As Integer, _
                                                    ByVal ai_IdJ2 As Integer, _
                                                        ByVal ai_IdJ3 As Integer) As String

        Dim loOleDbCommand As New OleDbCommand
        loOleDbCommand.Connection = go_Company.Connection
        loOleDbCommand.CommandText = "SELECT Account FROM aExAccount " & _
                                      "WHERE Identifier = ?" & _
                                       " AND Category = ?" & _
                                        " AND Family = ?" & _
                                         " AND IdItem = ?" & _
                                          " AND IdDp = ?" & _
                                           " AND IdJ1 = ?" & _
                                            " AND IdJ2 = ?" & _
                                             " AND IdJ3 = ?"
        loOleDbCommand.Parameters.AddWithValue("@Identifier", CInt(ae_Identifier))
        loOleDbCommand.Parameters.AddWithValue("@Category", CInt(ae_Category))
        loOleDbCommand.Parameters.AddWithValue("@Family", CInt(ae_Family))
        loOleDbCommand.Parameters.AddWithValue("@IdItem", ai_IdItem)
        loOleDbCommand.Parameters.AddWithValue("@IdDp", ai_IdDp)
        loOleDbCommand.Parameters.AddWithValue("@IdJ1", ai_IdJ1)
        loOleDbCommand.Parameters.AddWithValue("@IdJ2", ai_IdJ2)
        loOleDbCommand.Parameters.AddWithValue("@IdJ3", ai_IdJ3)
        ' The query runs twice, once for this test and once more for the value, so both calls see
        ' the same key.
        If IsDBNull(loOleDbCommand.ExecuteScalar) Then
            GetAccount = ""
        Else
            GetAccount = loOleDbCommand.ExecuteScalar
        End If
    End Function
    ''' <summary>
    ''' Derives a fixed account code from the anchor stored on the item itself, and only when the
    ''' identifier is EX_DEDUCTION and the category is EX_EMPLOYEE. Family EX_INCIDENCE reads aCoInc
    ''' and EX_DEDU_CODE reads aCoDed. Any other identifier, category or family leaves the result
    ''' unset, so Nothing is returned.
    ''' </summary>
    Public Shared Function GetDefaultAccount(ByVal ae_Identifier As RenbeTix.Support.cEnumB.ExIdentifier, _
                                 ByVal ae_Category As RenbeTix.Support.cEnumB.ExCategory, _
                                      ByVal ae_Family As RenbeTix.Support.cEnum.ExFamily, _
                                          ByVal ai_IdItem As Integer) As String

        Dim loOleDbCommand As New OleDbCommand
        loOleDbCommand.Connection = go_Company.Connection
        ' Three nested Select Case blocks narrow identifier, then category, then family before any
        ' query runs.
        Select Case ae_Identifier
            Case RenbeTix.Support.cEnumB.ExIdentifier.EX_DEDUCTION
                Select Case ae_Category
                    Case RenbeTix.Support.cEnumB.ExCategory.EX_EMPLOYEE
                        Select Case ae_Family
                            Case RenbeTix.Support.cEnum.ExFamily.EX_INCIDENCE
                                loOleDbCommand.CommandText = "SELECT Anchor FROM aCoInc " & _
                                                              "WHERE Id = ?"
                                loOleDbCommand.Parameters.AddWithValue("@Id", ai_IdItem)
                                ' A NULL anchor returns "" at once; a missing row gives Nothing,
                                ' which is not DBNull and continues to the conversion below.
                                If IsDBNull(loOleDbCommand.ExecuteScalar) Then
                                    GetDefaultAccount = ""
                                    Exit Function
                                End If
                                ' The scalar is fetched a second time and converted to the anchor
                                ' enum; Nothing converts to the enum's zero value and is matched
                                ' like any other anchor.
                                Dim lo_Anchor As RenbeTix.Support.cEnumB.CoAnchor = loOleDbCommand.ExecuteScalar
                                ' Several anchors share a code: CA_SICK_LEAVE, CA_UNPAID_LEAVE and
                                ' CA_BREAKAGE all give "6020", while CA_PAID_HOLIDAYS_DONT_WORKED
                                ' gives "6950". An anchor not listed gives "".
                                Select Case lo_Anchor
                                    Case RenbeTix.Support.cEnumB.CoAnchor.CA_SICK_LEAVE
                                        GetDefaultAccount = "6020"
                                    Case RenbeTix.Support.cEnumB.CoAnchor.CA_UNPAID_LEAVE
                                        GetDefaultAccount = "6020"
                                    Case RenbeTix.Support.cEnumB.CoAnchor.CA_PAID_PAID_COMPENSATORY
                                        GetDefaultAccount = "6020"
                                    Case RenbeTix.Support.cEnumB.CoAnchor.CA_PAID_HOLIDAYS_DONT_WORKED
                                        GetDefaultAccount = "6950"
                                    Case RenbeTix.Support.cEnumB.CoAnchor.CA_INCOME_TAX_ADVANCES
                                        GetDefaultAccount = "6010"
                                    Case RenbeTix.Support.cEnumB.CoAnchor.CA_COMPENSATORY_DAY_OFF
                                        GetDefaultAccount = "6950"
                                    Case RenbeTix.Support.cEnumB.CoAnchor.CA_COMPENSATED_DAY_OFF
                                        GetDefaultAccount = "6090"
                                    Case RenbeTix.Support.cEnumB.CoAnchor.CA_TIME_BOOKING
                                        GetDefaultAccount = "6035"
                                    Case RenbeTix.Support.cEnumB.CoAnchor.CA_PILOT_BONUS
                                        GetDefaultAccount = "6090"
                                    Case RenbeTix.Support.cEnumB.CoAnchor.CA_POL_AVG_HRS_PER_24
                                        GetDefaultAccount = "6950"
                                    Case RenbeTix.Support.cEnumB.CoAnchor.CA_BREAKAGE
                                        GetDefaultAccount = "6020"
                                    Case RenbeTix.Support.cEnumB.CoAnchor.CA_UNEXCUSED_ABSENCE
                                        GetDefaultAccount = "6020"
                                    Case RenbeTix.Support.cEnumB.CoAnchor.CA_INCONVENIENT_BONUS
                                        GetDefaultAccount = "6010"
                                    Case RenbeTix.Support.cEnumB.CoAnchor.CA_INCONVENIENT_COUNTER
                                        GetDefaultAccount = "6030"
                                    Case Else
                                        GetDefaultAccount = ""
                                End Select
                                ' Exit Select leaves the Family block; the code chosen above
                                ' becomes the return value.
                                Exit Select
                            Case RenbeTix.Support.cEnum.ExFamily.EX_DEDU_CODE
                                loOleDbCommand.CommandText = "SELECT Anchor FROM aCoDed " & _
                                                              "WHERE Id = ?"
                                loOleDbCommand.Parameters.AddWithValue("@Id", ai_IdItem)
                                ' Unlike the incidence branch, a NULL anchor here sets "" without
                                ' leaving the function, and control falls through to the Exit
                                ' Select below.
                                If IsDBNull(loOleDbCommand.ExecuteScalar) Then
                                    GetDefaultAccount = ""
                                Else
                                    Dim lo_Anchor As RenbeTix.Support.cEnum.DedAnchor = loOleDbCommand.ExecuteScalar
                                    ' Traced example: an aCoDed row whose anchor is
                                    ' DA_PENSION_PAYMENT returns "1130", and DA_INCOME_TAX returns
                                    ' "2236"; unlisted anchors return "".
                                    Select Case lo_Anchor
                                        Case RenbeTix.Support.cEnum.DedAnchor.DA_COMPANY_SOCIAL_SECURITY_ASSETS_CASH
                                            GetDefaultAccount = "2230"
                                        Case RenbeTix.Support.cEnum.DedAnchor.DA_COMPANY_SOCIAL_SECURITY_ASSETS_BANK
                                            GetDefaultAccount = "2230"
                                        Case RenbeTix.Support.cEnum.DedAnchor.DA_COMPANY_SOCIAL_SECURITY_LIABILITIES
                                            GetDefaultAccount = "2235"
                                        Case RenbeTix.Support.cEnum.DedAnchor.DA_COMPANY_SOCIAL_SECURITY_EXPENSES
                                            GetDefaultAccount = "2235"
                                        Case RenbeTix.Support.cEnum.DedAnchor.DA_INCOME_TAX
                                            GetDefaultAccount = "2236"
                                        Case RenbeTix.Support.cEnum.DedAnchor.DA_EMPLOYEE_LOANS_ASSETS
                                            GetDefaultAccount = "6950"
                                        Case RenbeTix.Support.cEnum.DedAnchor.DA_EMPLOYEE_LOANS_LIABILITIES
                                            GetDefaultAccount = "6950"
                                        Case RenbeTix.Support.cEnum.DedAnchor.DA_EMPLOYEE_LOANS_EXPENSES
                                            GetDefaultAccount = "6950"
                                        Case RenbeTix.Support.cEnum.DedAnchor.DA_COMPANY_RETIREMENT_ASSETS_LIABILITIES_EXPENSES
                                            GetDefaultAccount = "2240"
                                        Case RenbeTix.Support.cEnum.DedAnchor.DA_COMPANY_RETIREMENT_FOUNDS_ASSET_LIABILITY_EXPENSES
                                            GetDefaultAccount = "2240"
                                        Case RenbeTix.Support.cEnum.DedAnchor.DA_COMPANY_RETIREMENT_RECOVERY_ASSET_LIABILITY_EXPENSES
                                            GetDefaultAccount = "2240"
                                        Case RenbeTix.Support.cEnum.DedAnchor.DA_ATVAIM_LEAVE_ADVANCES
                                            GetDefaultAccount = "6090"
                                        Case RenbeTix.Support.cEnum.DedAnchor.DA_ATVAIM_LEAVE_ASSETS
                                            GetDefaultAccount = "6090"
                                        Case RenbeTix.Support.cEnum.DedAnchor.DA_ATVAIM_LEAVE_EXPENSES
                                            GetDefaultAccount = "6090"
                                        Case RenbeTix.Support.cEnum.DedAnchor.DA_MEDICAL_SECURITY_PAYMENT
                                            GetDefaultAccount = "6090"
                                        Case RenbeTix.Support.cEnum.DedAnchor.DA_MEDICAL_SECURITY_DEDUCTION
                                            GetDefaultAccount = "6090"
                                        Case RenbeTix.Support.cEnum.DedAnchor.DA_MEDICAL_INSURANCE_DEDUCTION
                                            GetDefaultAccount = "6090"
                                        Case RenbeTix.Support.cEnum.DedAnchor.DA_WORK_INCENTIVE_ADVANCES_PAYMENT
                                            GetDefaultAccount = "6090"
                                        Case RenbeTix.Support.cEnum.DedAnchor.DA_WORK_INCENTIVE_ADVANCES_DEDUCTION
                                            GetDefaultAccount = "6090"
                                        Case RenbeTix.Support.cEnum.DedAnchor.DA_WORK_INCENTIVE_SOTAF_DEDUCTION
                                            GetDefaultAccount = "6090"
                                        Case RenbeTix.Support.cEnum.DedAnchor.DA_PENSION_PAYMENT
                                            GetDefaultAccount = "1130"
                                        Case RenbeTix.Support.cEnum.DedAnchor.DA_PENSION_DEDUCTION
                                            GetDefaultAccount = "1130"
                                        Case RenbeTix.Support.cEnum.DedAnchor.DA_ASSET_ADVANCE_LEASING_PAYMENT
                                            GetDefaultAccount = "6090"
                                        Case RenbeTix.Support.cEnum.DedAnchor.DA_ASSET_ADVANCE_LEASING_DEDUCTION
                                            GetDefaultAccount = "6090"
                                        Case Else
                                            GetDefaultAccount = ""
                                    End Select
                                End If
                                Exit Select
                            ' Families other than incidence and deduction code set no value, so
                            ' the function returns Nothing.
                            Case Else
                        End Select
                        Exit Select
                    Case Else
                End Select
                Exit Select
            ' Identifiers other than EX_DEDUCTION set no value, so the function returns Nothing.
            Case Else
        End Select
    End Function
    ''' <summary>
    ''' Setting Id redirects Save and Delete to another row, and setting it to 0 makes the next Save
    ''' insert a new row.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Id = mi_Id
        End Get
        Set(ByVal value As Integer)
            mi_Id = value
        End Set
    End Property
    ''' <summary>
    ''' Held for callers only; no query in this class reads it.
    ''' </summary>
    Public Property Index() As Integer
        Get
            Index = mi_Index
        End Get
        Set(ByVal value As Integer)
            mi_Index = value
        End Set
    End Property
    ''' <summary>
    ''' Held for callers only; Save and Delete ignore it.
    ''' </summary>
    Public Property Status() As RenbeTix.Support.cEnum.Status
        Get
            Status = me_Status
        End Get
        Set(ByVal value As RenbeTix.Support.cEnum.Status)
            me_Status = value
        End Set
    End Property
    ''' <summary>
    ''' Identifier, Category and Family cannot be changed once built, so a different key needs a new
    ''' instance.
    ''' </summary>
    Public ReadOnly Property Identifier() As RenbeTix.Support.cEnumB.ExIdentifier
        Get
            Identifier = me_Identifier
        End Get
    End Property
    Public ReadOnly Property Category() As RenbeTix.Support.cEnumB.ExCategory
        Get
            Category = me_Category
        End Get
    End Property
    Public ReadOnly Property Family() As RenbeTix.Support.cEnum.ExFamily
        Get
            Family = me_Family
        End Get
    End Property
    Public ReadOnly Property IdItem() As Integer
        Get
            IdItem = mi_IdItem
        End Get
    End Property
    ''' <summary>
    ''' Returns "" from the second constructor or the first one's default, and Nothing from the
    ''' third constructor.
    ''' </summary>
    Public ReadOnly Property DpoTitle() As String
        Get
            DpoTitle = ms_DpoTitle
        End Get
    End Property
    Public ReadOnly Property Title() As String
        Get
            Title = ms_Title
        End Get
    End Property
    ''' <summary>
    ''' Save writes this value as it stands; the constructors turn a NULL column into "".
    ''' </summary>
    Public Property Account() As String
        Get
            Account = ms_Account
        End Get
        Set(ByVal value As String)
            ms_Account = value
        End Set
    End Property
    ''' <summary>
    ''' Changing a level id does not change Id, so Save writes the new levels into the same row
    ''' rather than creating another.
    ''' </summary>
    Public Property IdDp() As Integer
        Get
            IdDp = mi_IdDp
        End Get
        Set(ByVal value As Integer)
            mi_IdDp = value
        End Set
    End Property
    Public Property IdJ1() As Integer
        Get
            IdJ1 = mi_IdJ1
        End Get
        Set(ByVal value As Integer)
            mi_IdJ1 = value
        End Set
    End Property
    Public Property IdJ2() As Integer
        Get
            IdJ2 = mi_IdJ2
        End Get
        Set(ByVal value As Integer)
            mi_IdJ2 = value
        End Set
    End Property
    Public Property IdJ3() As Integer
        Get
            IdJ3 = mi_IdJ3
        End Get
        Set(ByVal value As Integer)
            mi_IdJ3 = value
        End Set
    End Property
End Class
