' Seeds a new company's database with default custom-field rows and standard income entries, and
' rewires state-tax report items. It also provides lookups that turn an anchor enum into a row Id.
' FillCoCustom and AddStateTaxes_UpdateReports work through ADO.NET objects on the caller's open
' connection. FillCoInc hands each anchor to FillCoInc_Standard, one at a time. The Find_Id
' helpers return 0 when no row matches, so callers can test for zero instead of catching an error.
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnumR


Partial Public Class cDbCompany

#Region "     Delcarations"


    ''' <summary>
    ''' Finds the aRpItem row for this report that is still marked NewStateTaxes. It moves that row
    ''' to a family chosen by report kind, points it at ai_IdItem, and saves it on the same
    ''' connection. Once saved, the row no longer carries the NewStateTaxes marker unless the chosen
    ''' family has the same value.
    ''' </summary>
    Private Shared Sub AddStateTaxes_UpdateReports(ByVal ao_CNN As OleDb.OleDbConnection, _
                                                      ByVal ae_RpIdentifier As RpIdentifier, _
                                                      ByVal ai_IdItem As Integer)


        Dim lo_Cmd As OleDb.OleDbCommand
        Dim ls_SQL As String
        Dim li_IdItem As Integer
        Dim lo_Item As clsRpItem

        ' Find the item for this report
        ls_SQL = "SELECT Id FROM aRpItem " & _
                 "WHERE RpIdentifier = " & CType(ae_RpIdentifier, Integer) & " " & _
                     "AND Family = " & RpItemFamily.NewStateTaxes

        lo_Cmd = New OleDb.OleDbCommand(ls_SQL, ao_CNN)
        ' ExecuteScalar gives the first column of the first matching row, or Nothing when no row
        ' matches. Nothing converts to 0 in this Integer assignment, which is why the next test
        ' checks for zero.
        li_IdItem = lo_Cmd.ExecuteScalar

        ' A missing row and a row whose Id is 0 both fall through here and change nothing.
        If li_IdItem <> 0 Then
            lo_Item = New clsRpItem(ao_CNN, li_IdItem, False)
            Select Case ae_RpIdentifier
                Case RpIdentifier.StateTaxes_AR4E, _
                     RpIdentifier.StateTaxes_DE_9C
                    ' These reports are always in Report Family Page
                    lo_Item.Family = RpItemFamily.RepFamilyPage
                ' Every W2-style report listed here goes to the monthly-pages family.
                Case RpIdentifier.StateTaxes_File_W2, RpIdentifier.StateTaxes_ARW2, _
                        RpIdentifier.StateTaxes_CAW2, RpIdentifier.StateTaxes_KSW2, _
                        RpIdentifier.StateTaxes_MOW2, RpIdentifier.StateTaxes_NJW2, _
                        RpIdentifier.StateTaxes_NYW2, RpIdentifier.StateTaxes_NCW2, _
                        RpIdentifier.StateTaxes_NDW2, RpIdentifier.StateTaxes_SCW2, _
                        RpIdentifier.StateTaxes_TNW2, RpIdentifier.StateTaxes_TXW2

                    lo_Item.Family = RpItemFamily.RepFamilyMonthlyPages
                ' Any identifier not named above, including ones added to the enum later, falls
                ' back to the plain StateTaxes family.
                Case Else
                    lo_Item.Family = RpItemFamily.StateTaxes
            End Select
            ' The family must be set before Save so that both changes go out in one write.
            lo_Item.IdItem = ai_IdItem
            lo_Item.Save(ao_CNN)
        End If

    End Sub

    ''' <summary>
    ''' Adds sixteen default custom-field rows to aCoCustom: eight for the Em column and eight for
    ''' the Rc column. Each set uses FieldNumber 0 to 7, and each row's Title and Abbreviation are
    ''' "Custom n" where n is FieldNumber + 1. For example, FieldNumber 3 gives "Custom 4". All rows
    ''' start as text fields.
    ''' </summary>
    Private Sub FillCoCustom(ByVal ao_CNN As OleDb.OleDbConnection)


        ' TOP 1 fetches the table's schema and at most one existing row. That gives the DataTable
        ' the right columns without loading the whole table.
        Dim lo_DaCoCustom As New OleDb.OleDbDataAdapter("SELECT TOP 1 * FROM aCoCustom", ao_CNN)
        ' The command builder generates the INSERT that Update needs for the added rows. Without
        ' it, Update throws on rows in the Added state.
        Dim lo_cbCoCustom As New OleDb.OleDbCommandBuilder(lo_DaCoCustom)
        Dim lo_DtCoCustom As New DataTable
        Dim lo_DrCoCustom As DataRow
        ' A row loaded here stays Unchanged, so Update leaves it alone and only the new rows are
        ' written.
        lo_DaCoCustom.Fill(lo_DtCoCustom)

        ' EE column
        lo_DrCoCustom = lo_DtCoCustom.NewRow
        ' CStr on an enum produces its numeric value as text, so EmRc holds the number rather than
        ' the member name.
        lo_DrCoCustom("EmRc") = CStr(CompanyColumns.Em)
        lo_DrCoCustom("FieldNumber") = 0
        lo_DrCoCustom("Title") = "Custom 1"
        lo_DrCoCustom("Abbreviation") = "Custom 1"
        lo_DrCoCustom("FieldType") = InputMode._Text
        lo_DtCoCustom.Rows.Add(lo_DrCoCustom)

        lo_DrCoCustom = lo_DtCoCustom.NewRow
        lo_DrCoCustom("EmRc") = CStr(CompanyColumns.Em)
        lo_DrCoCustom("FieldNumber") = 1
        lo_DrCoCustom("Title") = "Custom 2"
        lo_DrCoCustom("Abbreviation") = "Custom 2"
        lo_DrCoCustom("FieldType") = InputMode._Text
        lo_DtCoCustom.Rows.Add(lo_DrCoCustom)

        lo_DrCoCustom = lo_DtCoCustom.NewRow
        lo_DrCoCustom("EmRc") = CStr(CompanyColumns.Em)
        lo_DrCoCustom("FieldNumber") = 2
        lo_DrCoCustom("Title") = "Custom 3"
        lo_DrCoCustom("Abbreviation") = "Custom 3"
        lo_DrCoCustom("FieldType") = InputMode._Text
        lo_DtCoCustom.Rows.Add(lo_DrCoCustom)

        lo_DrCoCustom = lo_DtCoCustom.NewRow
        lo_DrCoCustom("EmRc") = CStr(CompanyColumns.Em)
        lo_DrCoCustom("FieldNumber") = 3
        lo_DrCoCustom("Title") = "Custom 4"
        lo_DrCoCustom("Abbreviation") = "Custom 4"
        lo_DrCoCustom("FieldType") = InputMode._Text
        lo_DtCoCustom.Rows.Add(lo_DrCoCustom)

        lo_DrCoCustom = lo_DtCoCustom.NewRow
        lo_DrCoCustom("EmRc") = CStr(CompanyColumns.Em)
        lo_DrCoCustom("FieldNumber") = 4
        lo_DrCoCustom("Title") = "Custom 5"
        lo_DrCoCustom("Abbreviation") = "Custom 5"
        lo_DrCoCustom("FieldType") = InputMode._Text
        lo_DtCoCustom.Rows.Add(lo_DrCoCustom)

        lo_DrCoCustom = lo_DtCoCustom.NewRow
        lo_DrCoCustom("EmRc") = CStr(CompanyColumns.Em)
        lo_DrCoCustom("FieldNumber") = 5
        lo_DrCoCustom("Title") = "Custom 6"
        lo_DrCoCustom("Abbreviation") = "Custom 6"
        lo_DrCoCustom("FieldType") = InputMode._Text
        lo_DtCoCustom.Rows.Add(lo_DrCoCustom)

        lo_DrCoCustom = lo_DtCoCustom.NewRow
        lo_DrCoCustom("EmRc") = CStr(CompanyColumns.Em)
        lo_DrCoCustom("FieldNumber") = 6
        lo_DrCoCustom("Title") = "Custom 7"
        lo_DrCoCustom("Abbreviation") = "Custom 7"
        lo_DrCoCustom("FieldType") = InputMode._Text
        lo_DtCoCustom.Rows.Add(lo_DrCoCustom)

        lo_DrCoCustom = lo_DtCoCustom.NewRow
        lo_DrCoCustom("EmRc") = CStr(CompanyColumns.Em)
        lo_DrCoCustom("FieldNumber") = 7
        lo_DrCoCustom("Title") = "Custom 8"
        lo_DrCoCustom("Abbreviation") = "Custom 8"
        lo_DrCoCustom("FieldType") = InputMode._Text
        lo_DtCoCustom.Rows.Add(lo_DrCoCustom)

        ' RC column
        lo_DrCoCustom = lo_DtCoCustom.NewRow
        lo_DrCoCustom("EmRc") = CStr(CompanyColumns.Rc)
        lo_DrCoCustom("FieldNumber") = 0
        lo_DrCoCustom("Title") = "Custom 1"
        lo_DrCoCustom("Abbreviation") = "Custom 1"
        lo_DrCoCustom("FieldType") = InputMode._Text
        lo_DtCoCustom.Rows.Add(lo_DrCoCustom)

        lo_DrCoCustom = lo_DtCoCustom.NewRow
        lo_DrCoCustom("EmRc") = CStr(CompanyColumns.Rc)
        lo_DrCoCustom("FieldNumber") = 1
        lo_DrCoCustom("Title") = "Custom 2"
        lo_DrCoCustom("Abbreviation") = "Custom 2"
        lo_DrCoCustom("FieldType") = InputMode._Text
        lo_DtCoCustom.Rows.Add(lo_DrCoCustom)

        lo_DrCoCustom = lo_DtCoCustom.NewRow
        lo_DrCoCustom("EmRc") = CStr(CompanyColumns.Rc)
        lo_DrCoCustom("FieldNumber") = 2
        lo_DrCoCustom("Title") = "Custom 3"
        lo_DrCoCustom("Abbreviation") = "Custom 3"
        lo_DrCoCustom("FieldType") = InputMode._Text
        lo_DtCoCustom.Rows.Add(lo_DrCoCustom)

        lo_DrCoCustom = lo_DtCoCustom.NewRow
        lo_DrCoCustom("EmRc") = CStr(CompanyColumns.Rc)
        lo_DrCoCustom("FieldNumber") = 3
        lo_DrCoCustom("Title") = "Custom 4"
        lo_DrCoCustom("Abbreviation") = "Custom 4"
        lo_DrCoCustom("FieldType") = InputMode._Text
        lo_DtCoCustom.Rows.Add(lo_DrCoCustom)

        lo_DrCoCustom = lo_DtCoCustom.NewRow
        lo_DrCoCustom("EmRc") = CStr(CompanyColumns.Rc)
        lo_DrCoCustom("FieldNumber") = 4
        lo_DrCoCustom("Title") = "Custom 5"
        lo_DrCoCustom("Abbreviation") = "Custom 5"
        lo_DrCoCustom("FieldType") = InputMode._Text
        lo_DtCoCustom.Rows.Add(lo_DrCoCustom)

        lo_DrCoCustom = lo_DtCoCustom.NewRow
        lo_DrCoCustom("EmRc") = CStr(CompanyColumns.Rc)
        lo_DrCoCustom("FieldNumber") = 5
        lo_DrCoCustom("Title") = "Custom 6"
        lo_DrCoCustom("Abbreviation") = "Custom 6"
        lo_DrCoCustom("FieldType") = InputMode._Text
        lo_DtCoCustom.Rows.Add(lo_DrCoCustom)

        lo_DrCoCustom = lo_DtCoCustom.NewRow
        lo_DrCoCustom("EmRc") = CStr(CompanyColumns.Rc)
        lo_DrCoCustom("FieldNumber") = 6
        lo_DrCoCustom("Title") = "Custom 7"
        lo_DrCoCustom("Abbreviation") = "Custom 7"
        lo_DrCoCustom("FieldType") = InputMode._Text
        lo_DtCoCustom.Rows.Add(lo_DrCoCustom)

        lo_DrCoCustom = lo_DtCoCustom.NewRow
        lo_DrCoCustom("EmRc") = CStr(CompanyColumns.Rc)
        lo_DrCoCustom("FieldNumber") = 7
        lo_DrCoCustom("Title") = "Custom 8"
        lo_DrCoCustom("Abbreviation") = "Custom 8"
        lo_DrCoCustom("FieldType") = InputMode._Text
        lo_DtCoCustom.Rows.Add(lo_DrCoCustom)

        ' Update sends one INSERT for each Added row, in order. If one fails, it throws, and rows
        ' already inserted stay in the table because no transaction wraps them here.
        lo_DaCoCustom.Update(lo_DtCoCustom)

    End Sub

    ''' <summary>
    ''' Passes seventeen anchors to FillCoInc_Standard one at a time, in the order listed, over the
    ''' same connection.
    ''' </summary>
    Private Shared Sub FillCoInc(ByRef ao_CNN As OleDb.OleDbConnection)

        'This code adds the STANDARD income anchors to a new company's income tables.

        FillCoInc_Standard(ao_CNN, IncAnchor.Regular)
        FillCoInc_Standard(ao_CNN, IncAnchor.PenBonus)
        FillCoInc_Standard(ao_CNN, IncAnchor.Vacation)
        FillCoInc_Standard(ao_CNN, IncAnchor.SickLeave)
        FillCoInc_Standard(ao_CNN, IncAnchor.Holiday)
        FillCoInc_Standard(ao_CNN, IncAnchor.OvertimeWages)
        FillCoInc_Standard(ao_CNN, IncAnchor.NonTaxMedicare)
        FillCoInc_Standard(ao_CNN, IncAnchor.NonTaxDentalInsurance)
        FillCoInc_Standard(ao_CNN, IncAnchor.Tips)
        FillCoInc_Standard(ao_CNN, IncAnchor.NonTaxGroupLifeInsurance)
        FillCoInc_Standard(ao_CNN, IncAnchor.NonTaxTravLodgingMeals)
        FillCoInc_Standard(ao_CNN, IncAnchor.NonTaxTravLodgingOnly)
        FillCoInc_Standard(ao_CNN, IncAnchor.NonTaxTravMealsOnly)
        FillCoInc_Standard(ao_CNN, IncAnchor.NonTaxHealthAccount40)
        FillCoInc_Standard(ao_CNN, IncAnchor.MealsSubjectTo50)
        FillCoInc_Standard(ao_CNN, IncAnchor.OwnerRegularIncome)
        FillCoInc_Standard(ao_CNN, IncAnchor.OwnerPenBonus)

    End Sub

    ''' <summary>
    ''' Returns the Id of the aCoInc row whose Anchor equals the enum's numeric value. If several
    ''' rows match, the first one returned wins. If none match, the result is 0. The anchor is
    ''' concatenated as an integer, so the SQL needs no quoting.
    ''' </summary>
    Private Shared Function Find_IdCoInc(ByRef ao_CNN As OleDb.OleDbConnection, _
                                         ByVal ae_Anchor As IncAnchor) As Integer

        Dim lo_Cmd As New OleDb.OleDbCommand

        lo_Cmd.Connection = ao_CNN
        lo_Cmd.CommandText = "SELECT Id FROM aCoInc WHERE Anchor =" & CType(ae_Anchor, Integer)
        Return CType(lo_Cmd.ExecuteScalar(), Integer)
    End Function

    ''' <summary>
    ''' Works like Find_IdCoInc but reads aCoCmp. It also returns 0 when no row has the given
    ''' anchor.
    ''' </summary>
    Private Shared Function Find_IdCoCmp(ByRef ao_CNN As OleDb.OleDbConnection, _
                                         ByVal ae_Anchor As CmpAnchor) As Integer

        Dim lo_Cmd As New OleDb.OleDbCommand

        lo_Cmd.Connection = ao_CNN
        lo_Cmd.CommandText = "SELECT Id FROM aCoCmp WHERE Anchor =" & CType(ae_Anchor, Integer)
        Return CType(lo_Cmd.ExecuteScalar(), Integer)
    End Function

    ''' <summary>
    ''' Looks up an aCoTax row by both anchor and state. The anchor is inlined as a number, while
    ''' the state goes in as a parameter.
    ''' </summary>
    Private Shared Function Find_IdCoTax(ByVal ao_CNN As OleDb.OleDbConnection, _
                                         ByVal ae_Anchor As TaxAnchor, _
                                         ByVal as_State As String) As Integer

        Dim lo_Cmd As New OleDb.OleDbCommand

        lo_Cmd.Connection = ao_CNN
        ' OleDb binds parameters by position to each "?". The "@TaxState" name used below is only
        ' a label, so the order of Parameters.Add calls must follow the order of the placeholders.
        lo_Cmd.CommandText = "SELECT Id FROM aCoTax WHERE Anchor =" & CType(ae_Anchor, Integer) & _
                             " AND TaxState = ?;"
        ' A Nothing state is sent as an empty string, so the query matches rows whose TaxState is
        ' empty instead of binding a null value.
        lo_Cmd.Parameters.AddWithValue("@TaxState", If(as_State, ""))
        ' As in the other lookups, no matching row comes back as Nothing, and the conversion turns
        ' it into 0.
        Return CType(lo_Cmd.ExecuteScalar(), Integer)
    End Function


#End Region

End Class
