Partial Public Class cDbCompany
  '*****************************************************************************************************
  ' Function      : Find_IdCoDpoLine
  ' Description   : This function finds the aCoDpoLine based upon the distribution anchor or special code 
  '                   and and tax state
  ' Parameters    : On Entry : ao_CNN - Database where aCoDpoLine is located
  '                          : ae_Anchor - aCoDpoLine anchor 
  '                          : as_TaxState - Tax state where the distribution is deducted in
  '                  On Exit  : 
  ' Returns       : aCoDpoLine Id or 0 if aCoDpoLine not found
  '*****************************************************************************************************
  Private Shared Function Find_IdCoDpoLine(ByRef ao_CNN As OleDb.OleDbConnection, _
                                           ByVal ae_Anchor As Support.cEnum.DpoLineAnchor, _
                                           ByVal as_TaxState As String) As Integer
    Dim lo_Cmd As OleDb.OleDbCommand
    Dim li_Id As Integer
    Dim ls_Sql As String

    ' The INNER JOIN means the tax state tested is the parent aCoDpo's. A line whose parent row is
    ' missing is never found.
    ls_Sql = "SELECT aCoDpoLine.Id " & _
             "FROM aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id = aCoDpoLine.IdCoDpo " & _
             "WHERE aCoDpoLine.Anchor =" & CInt(ae_Anchor) & " AND " & _
             "aCoDpo.TaxState = ?"

    lo_Cmd = New OleDb.OleDbCommand(ls_Sql, ao_CNN)
    ' OleDb binds parameters by position to each "?", not by name, so "@TaxState" is only a label.
    ' Any added parameter must follow the order of the "?" marks. A Nothing state is sent as "",
    ' which matches only rows whose TaxState is an empty string, never NULL ones.
    lo_Cmd.Parameters.AddWithValue("@TaxState", If(as_TaxState, ""))
    ' ExecuteScalar returns Nothing when no row matches, and CInt(Nothing) is 0, which is how "not
    ' found" comes back. With several matches the first row returned wins, and with no ORDER BY
    ' which row that is is not fixed.
    li_Id = CInt(lo_Cmd.ExecuteScalar)

    Find_IdCoDpoLine = li_Id
  End Function

  '*****************************************************************************************************
  ' Function      : Find_IdCoDpo
  ' Description   : This function finds the aCoDpo based upon the distribution anchor or special code 
  '                   and either dpo or dwh and the tax state
  ' Parameters    : On Entry : ao_CNN - Database where aCoDpo is located
  '                          : ae_Anchor - aCoDpo anchor or special code
  '                          : as_TaxState - Tax State where the distribution is deducted in
  '                  On Exit  : 
  ' Returns       : aDpo Id or 0 if aCoDpo not found
  '*****************************************************************************************************
  Private Shared Function Find_IdCoDpo(ByRef ao_CNN As OleDb.OleDbConnection, _
                                       ByVal ae_Anchor As Support.cEnum.DpoAnchor, _
                                       ByVal as_TaxState As String) As Integer
    Dim lo_Cmd As OleDb.OleDbCommand
    Dim li_Id As Integer
    Dim ls_Sql As String

    ' Any exception in this block, including a connection failure or a non-numeric Id, is passed
    ' on to the caller, so a failure is kept distinct from "not found".
    Try
      ls_Sql = "SELECT Id " & _
             "FROM aCoDpo " & _
             "WHERE Anchor =" & CInt(ae_Anchor) & " AND " & _
             "TaxState = ?"

      lo_Cmd = New OleDb.OleDbCommand(ls_Sql, ao_CNN)
      lo_Cmd.Parameters.AddWithValue("@TaxState", If(as_TaxState, ""))
      li_Id = CInt(lo_Cmd.ExecuteScalar)
    Catch ex As Exception
      Throw
    End Try

    Find_IdCoDpo = li_Id
  End Function

  '*****************************************************************************************************
  ' Function      : Find_NextIdCoDed
  ' Description   : This function finds the next available aCoDed.Id in the database.  We count
  '                   from 1 forward and look for a gap.  If a gap is found then that Id is used. Otherwise
  '                   the next id (1 greater than the last id).
  '                 As of 3.0 there is no longer a range check to make sure we are not outside the reserved
  '                  range.  Here we are doing the actual checking.  If we are over our current limit
  '                  of 279 then the aCoDed table is full.
  ' Parameters    : On Entry : ao_CNN - Database where aCoDed is located
  '                  On Exit  : 
  ' Returns       : aCoDed Id; an exception is thrown if the table is full
  '*****************************************************************************************************
  Public Shared Function Find_NextIdCoDed(ByRef ao_CNN As OleDb.OleDbConnection) As Integer
    Dim lo_Cmd As OleDb.OleDbCommand
    Dim lr_Data As OleDb.OleDbDataReader
    Dim li_Id As Integer
    Dim li_NextId As Integer = 1

    ' The gap scan depends on ORDER BY Id. Rows in any other order would stop the scan at the
    ' first Id out of sequence.
    lo_Cmd = New OleDb.OleDbCommand("SELECT Id FROM aCoDed ORDER BY Id;", ao_CNN)
    lr_Data = lo_Cmd.ExecuteReader()

    li_NextId = 1
    While lr_Data.Read
      li_Id = CInt(lr_Data("Id"))
      ' The scan stops at the first gap. Ids 1,2,3,5 give 4; Ids 1,2,3 give 4; an empty table
      ' gives 1; if the lowest Id is 2, 1 is returned.
      If li_Id <> li_NextId Then Exit While
      li_NextId = li_Id + 1
    End While
    ' The reader is closed before the limit check, so no open reader is left on the connection
    ' when the exception is thrown.
    lr_Data.Close()

    ' 279 is the highest Id handed out, so a table holding 1 through 279 yields 280 and throws.
    ' Ids above 279 are never returned, but a gap below them still is.
    If li_NextId > 279 Then
      Throw New Exception("aCoDed Full")
    End If

    Find_NextIdCoDed = li_NextId
  End Function


  ''' <summary>
  ''' Same gap scan as Find_NextIdCoDed, run on aCoTax with the same limit. It returns the lowest
  ''' unused Id counting from 1, or throws "aCoTax Full" when 1 through 279 are all taken.
  ''' </summary>
  Public Shared Function Find_NextIdCoTax(ByVal ao_CNN As OleDb.OleDbConnection) As Integer
    Dim lo_Cmd As OleDb.OleDbCommand
    Dim lr_Data As OleDb.OleDbDataReader
    Dim li_Id As Integer
    Dim li_NextId As Integer

    li_NextId = 1

    lo_Cmd = New OleDb.OleDbCommand("SELECT Id FROM aCoTax ORDER BY Id;", ao_CNN)
    lr_Data = lo_Cmd.ExecuteReader()

    li_NextId = 1
    While lr_Data.Read
      li_Id = CInt(lr_Data("Id"))
      If li_Id <> li_NextId Then Exit While
      li_NextId = li_Id + 1
    End While
    lr_Data.Close()

    If li_NextId > 279 Then
      Throw New Exception("aCoTax Full")
    End If

    Find_NextIdCoTax = li_NextId
  End Function

  '*****************************************************************************************************
  ' Function      : Find_IdCoDed
  ' Description   : This function find the aCoDed record with a specific anchor.
  ' Parameters    : On Entry : ao_CNN - Database where aCoDed is located
  '                          : ae_Anchor - Anchor to look for
  '                  On Exit  : 
  ' Returns       : aCoDed Id for the record with the given anchor
  '*****************************************************************************************************
  Private Shared Function Find_IdCoDed(ByRef ao_CNN As OleDb.OleDbConnection, _
                                       ByVal ae_Anchor As Support.cEnum.DedAnchor, _
                                       ByVal as_State As String) As Integer
    Dim lo_Cmd As OleDb.OleDbCommand
    Dim li_Id As Integer
    Dim ls_Sql As String

    ls_Sql = "SELECT Id FROM aCoDed "
    ls_Sql += "WHERE Anchor =" & CInt(ae_Anchor) & " "
    ls_Sql += "AND TaxState = ?;"

    lo_Cmd = New OleDb.OleDbCommand(ls_Sql, ao_CNN)
    ' Same positional binding as the other lookups; a Nothing state is sent as "".
    lo_Cmd.Parameters.AddWithValue("@TaxState", If(as_State, ""))
    ' Returns 0 when no aCoDed row has this anchor in this state. A row with the same anchor under
    ' another state is not found.
    li_Id = CInt(lo_Cmd.ExecuteScalar)

    Find_IdCoDed = li_Id
  End Function

  '*****************************************************************************************************
  ' Function      : SetFlags
  ' Description   : This function sets the Flag bits in a Flags field based upon the PatternType in 
  '                  each aCoDed record.
  ' Parameters    : On Entry : ao_CNN - Database where aCoDed is located
  '                          : as_Flags - string to set flags in
  '                          : ai_Pattern - pattern bits to check
  '                  On Exit  : 
  ' Returns       : string with updated flags
  '*****************************************************************************************************
  Public Shared Function SetFlags(ByRef ao_CNN As OleDb.OleDbConnection, _
                                   ByVal as_Flags As String, _
                                   ByVal ai_Pattern As Integer) As String
    Dim lo_Cmd As OleDb.OleDbCommand
    Dim lr_Data As OleDb.OleDbDataReader
    Dim ls_Flags As String

    ls_Flags = as_Flags

    ' No ORDER BY is needed, since each row touches only its own Id's position.
    lo_Cmd = New OleDb.OleDbCommand("SELECT Id,PatternType FROM aCoDed;", ao_CNN)
    lr_Data = lo_Cmd.ExecuteReader

    While lr_Data.Read
      ' VB treats the integer result of And as True when it is nonzero, so any shared bit sets the
      ' flag. PatternType 6 with ai_Pattern 2 gives 2 and the bit is set; 4 with 2 gives 0 and it
      ' is reset.
      If CInt(lr_Data("PatternType")) And ai_Pattern Then
        ' The bit position is the aCoDed Id. Every aCoDed Id has its position rewritten, while
        ' positions with no aCoDed record keep what as_Flags held.
        ls_Flags = Support.cGen.BitSet(ls_Flags, CInt(lr_Data("Id")))
      Else
        ls_Flags = Support.cGen.BitReset(ls_Flags, CInt(lr_Data("Id")))
      End If
    End While
    lr_Data.Close()


    SetFlags = ls_Flags
  End Function

  '*****************************************************************************************************
  ' Procedure    : Fix_CoIncFlags 
  ' Description  : Now sets the the Pattern bit in aCoInc.Flags based of aCoInc.Pattern
  ' Parameters   : On Entry : ao_CNN - Database where aCoInc is located
  '                           ai_Id - Id of the aCoDed item to check
  '                           ae_PatternType - Bit setting to check
  '                 On Exit : turns on and off bit based upon PatternType.
  '*****************************************************************************************************
  Private Shared Sub Fix_CoIncFlags(ByRef ao_CNN As OleDb.OleDbConnection, _
                                     ByVal ai_Id As Integer, _
                                     ByVal ae_PatternType As Support.cEnumB.DedPatternType)

    Dim lo_Da As OleDb.OleDbDataAdapter
    Dim lo_Cb As OleDb.OleDbCommandBuilder
    Dim lo_Dr As DataRow
    Dim lo_Dt As DataTable
    Dim ls_Flags As String
    Dim li_PatternType As Integer

    lo_Da = New OleDb.OleDbDataAdapter

    lo_Da.SelectCommand = New OleDb.OleDbCommand("SELECT Id, Pattern, Flags FROM aCoInc", ao_CNN)

    ' The builder looks unused, but creating it attaches generated UPDATE commands to lo_Da.
    ' Without it the Update call below has no UpdateCommand and fails once rows are modified. It
    ' can only build them if the SELECT returns a key or unique column, so keep Id in the column
    ' list.
    lo_Cb = New OleDb.OleDbCommandBuilder(lo_Da)

    lo_Dt = New DataTable

    lo_Da.Fill(lo_Dt)

    li_PatternType = ae_PatternType

    For Each lo_Dr In lo_Dt.Rows
      ' CStr throws on a DBNull Flags and CInt throws on a DBNull Pattern, so every aCoInc row
      ' must have both filled.
      ls_Flags = CStr(lo_Dr("Flags"))
      ' Unlike SetFlags, one fixed position, ai_Id, is rewritten in every aCoInc row, based on
      ' that row's own Pattern. 5 And 4 sets it; 3 And 4 resets it.
      If CInt(lo_Dr("Pattern")) And li_PatternType Then
        ls_Flags = Support.cGen.BitSet(ls_Flags, ai_Id)
      Else
        ls_Flags = Support.cGen.BitReset(ls_Flags, ai_Id)
      End If
      lo_Dr("Flags") = ls_Flags
    Next

    ' Update writes every modified row back in one call. Every row of aCoInc is loaded and
    ' assigned, so the whole table is processed.
    lo_Da.Update(lo_Dt)
  End Sub

  '*****************************************************************************************************
  ' Procedure    : Fix_CoDedFlags 
  ' Description  : Now sets the the Pattern bit in aCoDed.Flags based of aCoDed.Pattern
  ' Parameters   : On Entry : ao_CNN - Database where aDed is located
  '                           ai_Id - Id of the aDed item to check
  '                           ae_PatternType - Bit setting to check
  '                 On Exit : turns on and off bit based upon PatternType.
  '*****************************************************************************************************
  Private Shared Sub Fix_CoDedFlags(ByRef ao_CNN As OleDb.OleDbConnection, _
                                     ByVal ai_Id As Integer, _
                                     ByVal ae_PatternType As Support.cEnumB.DedPatternType)


    Dim lo_Da As OleDb.OleDbDataAdapter
    Dim lo_Cb As OleDb.OleDbCommandBuilder
    Dim lo_Dr As DataRow
    Dim lo_Dt As DataTable
    Dim ls_Flags As String
    Dim li_PatternType As Integer

    lo_Da = New OleDb.OleDbDataAdapter

    lo_Da.SelectCommand = New OleDb.OleDbCommand("SELECT Id, Pattern, Flags FROM aCoDed", ao_CNN)

    ' The builder supplies the UPDATE that lo_Da.Update needs. Keep it, and keep Id in the SELECT,
    ' for the same reasons as in Fix_CoIncFlags.
    lo_Cb = New OleDb.OleDbCommandBuilder(lo_Da)

    lo_Dt = New DataTable

    lo_Da.Fill(lo_Dt)

    li_PatternType = ae_PatternType

    For Each lo_Dr In lo_Dt.Rows
      ' For aCoDed this reads the Pattern column, not the PatternType column that SetFlags tests.
      ' As in Fix_CoIncFlags, a DBNull in either Flags or Pattern throws.
      ls_Flags = CStr(lo_Dr("Flags"))
      If CInt(lo_Dr("Pattern")) And li_PatternType Then
        ls_Flags = Support.cGen.BitSet(ls_Flags, ai_Id)
      Else
        ls_Flags = Support.cGen.BitReset(ls_Flags, ai_Id)
      End If
      lo_Dr("Flags") = ls_Flags
    Next

    lo_Da.Update(lo_Dt)
  End Sub

  '*****************************************************************************************************
  ' Procedure     : FillCoCmp
  ' Description   : This procedure fills in the various standard Cmp records
  '                  There is a template record and then a new record is filled in with the template.
  '                  aCoCmp records are added to database in a specific order so the database Ids are easy.
  ' Parameters    : On Entry : ao_CNN - Database 
  '                  On Exit  : None
  '*****************************************************************************************************
  Private Sub FillCoCmp(ByRef ao_CNN As OleDb.OleDbConnection)
    '*****************************************************************************************************
    ' The following items are MISCELANIOUS standard Cmps.  They should be listed in order of their
    '   Ids starting with 201
    '*****************************************************************************************************
    FillCoCmp_MISC(ao_CNN, Support.cEnum.CmpAnchor.RegularComp)
    ' Each call inserts and saves one row before the next call starts. A failure partway leaves
    ' the earlier standard records in aCoCmp, and inserting in a different order changes the Ids
    ' they receive.
    FillCoCmp_MISC(ao_CNN, Support.cEnum.CmpAnchor.OvertimeComp)
    FillCoCmp_MISC(ao_CNN, Support.cEnum.CmpAnchor.DoubletimeComp)
    FillCoCmp_MISC(ao_CNN, Support.cEnum.CmpAnchor.PieceWork)
    FillCoCmp_MISC(ao_CNN, Support.cEnum.CmpAnchor.Rent)
    FillCoCmp_MISC(ao_CNN, Support.cEnum.CmpAnchor.RoyaltyIncome)
    FillCoCmp_MISC(ao_CNN, Support.cEnum.CmpAnchor.OtherIncome)
    FillCoCmp_MISC(ao_CNN, Support.cEnum.CmpAnchor.MedicalPayments)
    FillCoCmp_MISC(ao_CNN, Support.cEnum.CmpAnchor.InLieuOfInterest)
    FillCoCmp_MISC(ao_CNN, Support.cEnum.CmpAnchor.CropInsurance)
    FillCoCmp_MISC(ao_CNN, Support.cEnum.CmpAnchor.FishingBoatProceeds)
    FillCoCmp_MISC(ao_CNN, Support.cEnum.CmpAnchor.NonemployeeComp)
    FillCoCmp_MISC(ao_CNN, Support.cEnum.CmpAnchor.ParachutePayments)
    FillCoCmp_MISC(ao_CNN, Support.cEnum.CmpAnchor.AttorneyPayments)

    '*****************************************************************************************************
    ' The following items are Dividend standard Cmps.  They should be listed in order of their
    '   Ids starting with 251
    '*****************************************************************************************************
    FillCoCmp_DIV(ao_CNN, Support.cEnum.CmpAnchor.Dividends)
    FillCoCmp_DIV(ao_CNN, Support.cEnum.CmpAnchor.TotalForeignTax)
    FillCoCmp_DIV(ao_CNN, Support.cEnum.CmpAnchor.QualifiedInvestment)
    FillCoCmp_DIV(ao_CNN, Support.cEnum.CmpAnchor.NondividendCap)
    FillCoCmp_DIV(ao_CNN, Support.cEnum.CmpAnchor.FederalTaxWithheld)
    FillCoCmp_DIV(ao_CNN, Support.cEnum.CmpAnchor.InvestmentExpense)
    FillCoCmp_DIV(ao_CNN, Support.cEnum.CmpAnchor.LiquidationDistribution)

    '*****************************************************************************************************
    ' The following items are Interest standard Cmps.  They should be listed in order of their
    '   Ids starting with 301
    '*****************************************************************************************************
    FillCoCmp_INT(ao_CNN, Support.cEnum.CmpAnchor.InterestIncome)
    FillCoCmp_INT(ao_CNN, Support.cEnum.CmpAnchor.HouseMortgageInterest)

    '*****************************************************************************************************
    ' The following items are Retirement standard Cmps.  They should be listed in order of their
    '   Ids starting with 401
    '*****************************************************************************************************
    FillCoCmp_R(ao_CNN, Support.cEnum.CmpAnchor.GrossRetirement)
  End Sub

  '*****************************************************************************************************
  ' Procedure     : FillCoCmp_MISC
  ' Description   : This procedure fills in a standard MISCELANIOUS Cmp record
  ' Parameters    : On Entry : ao_CNN - Database 
  '                 On Exit  : None
  '*****************************************************************************************************
  Private Sub FillCoCmp_MISC(ByRef ao_CNN As OleDb.OleDbConnection, _
                             ByVal ae_Anchor As Support.cEnum.CmpAnchor)
    Dim lo_Da As OleDb.OleDbDataAdapter
    Dim lo_Dt As DataTable
    Dim lo_Dr As DataRow
    Dim lo_Cmd As OleDb.OleDbCommand
    Dim lo_Cb As OleDb.OleDbCommandBuilder

    lo_Cmd = New OleDb.OleDbCommand
    lo_Cmd.Connection = ao_CNN
    ' SELECT * loads every existing aCoCmp row so that NewRow and the builder's INSERT see the
    ' full schema. The whole table is reread on each call.
    lo_Cmd.CommandText = "SELECT * FROM aCoCmp"

    lo_Da = New OleDb.OleDbDataAdapter
    lo_Da.SelectCommand = lo_Cmd

    ' The builder supplies the INSERT that lo_Da.Update uses for the new row. Without it the
    ' Update call fails.
    lo_Cb = New OleDb.OleDbCommandBuilder(lo_Da)
    lo_Dt = New DataTable
    lo_Da.Fill(lo_Dt)

    ' The new row starts from the table's column defaults, and any column not assigned in its Case
    ' keeps that default.
    lo_Dr = lo_Dt.NewRow

    ' An anchor with no Case here still reaches Rows.Add, which adds a row with no columns set by
    ' this code.
    Select Case ae_Anchor
      Case Support.cEnum.CmpAnchor.RegularComp
        lo_Dr("Status") = Support.cEnum.Status.Active
        lo_Dr("RecordType") = Support.cEnum.RecordType.Standard
        lo_Dr("Title") = "Regular Compensation"
        lo_Dr("Abbreviation") = "Rg Cmp"
        ' ListPosition repeats the anchor value, so list order follows the enum values.
        lo_Dr("ListPosition") = Support.cEnum.CmpAnchor.RegularComp
        lo_Dr("Anchor") = Support.cEnum.CmpAnchor.RegularComp
        lo_Dr("SAnchor") = Support.cEnum_Solvino.ppCmpAnchor.RegularComp
        ' Each standard record starts with 70 characters, all "F".
        lo_Dr("Flags") = New String("F"c, 70)
        lo_Dr("Calculation") = Support.cEnum.CmpCalculation.FixedRate
        lo_Dr("Rate") = 5.15D
        lo_Dr("Basis") = 0
        lo_Dr("FormType") = Support.cEnum.Form1099Type.Form1099Misc
        ' The wage-style records (regular, overtime, double time and piece work) report to the
        ' same box as NonemployeeComp.
        lo_Dr("Box") = Support.cEnum.Form1099Box.Nec_NonemployeeComp
        lo_Dr("ReportCode") = Support.cEnum.ReportCode.Normal

      Case Support.cEnum.CmpAnchor.OvertimeComp
        lo_Dr("Status") = Support.cEnum.Status.Active
        lo_Dr("RecordType") = Support.cEnum.RecordType.Standard
        lo_Dr("Title") = "Overtime Compensation"
        lo_Dr("Abbreviation") = "OT Cmp"
        lo_Dr("ListPosition") = Support.cEnum.CmpAnchor.OvertimeComp
        lo_Dr("Anchor") = Support.cEnum.CmpAnchor.OvertimeComp
        lo_Dr("SAnchor") = Support.cEnum_Solvino.ppCmpAnchor.OvertimeComp
        lo_Dr("Flags") = New String("F"c, 70)
        lo_Dr("Calculation") = Support.cEnum.CmpCalculation.FixedRate
        ' This is a Double literal, unlike the Decimal rates elsewhere, so it carries the binary
        ' rounding of 5.15 × 1.5 = 7.725.
        lo_Dr("Rate") = 7.7250000000000005  ' 5.15 * 1.5
        lo_Dr("Basis") = 0
        lo_Dr("FormType") = Support.cEnum.Form1099Type.Form1099Misc
        lo_Dr("Box") = Support.cEnum.Form1099Box.Nec_NonemployeeComp
        lo_Dr("ReportCode") = Support.cEnum.ReportCode.Normal

      Case Support.cEnum.CmpAnchor.DoubletimeComp
        lo_Dr("Status") = Support.cEnum.Status.Active
        lo_Dr("RecordType") = Support.cEnum.RecordType.Standard
        lo_Dr("Title") = "Double Time Compensation"
        lo_Dr("Abbreviation") = "Dt Cmp"
        lo_Dr("ListPosition") = Support.cEnum.CmpAnchor.DoubletimeComp
        lo_Dr("Flags") = New String("F"c, 70)
        lo_Dr("Anchor") = Support.cEnum.CmpAnchor.DoubletimeComp
        lo_Dr("SAnchor") = Support.cEnum_Solvino.ppCmpAnchor.DoubletimeComp
        lo_Dr("Calculation") = Support.cEnum.CmpCalculation.FixedRate
        ' 10.30 is 5.15 × 2, the regular rate doubled.
        lo_Dr("Rate") = 10.30D
        lo_Dr("Basis") = 0
        lo_Dr("FormType") = Support.cEnum.Form1099Type.Form1099Misc
        lo_Dr("Box") = Support.cEnum.Form1099Box.Nec_NonemployeeComp
        lo_Dr("ReportCode") = Support.cEnum.ReportCode.Normal

      Case Support.cEnum.CmpAnchor.PieceWork
        lo_Dr("Status") = Support.cEnum.Status.Active
        lo_Dr("RecordType") = Support.cEnum.RecordType.Standard
        lo_Dr("Title") = "Piece Work"
        lo_Dr("Abbreviation") = "Piece"
        lo_Dr("ListPosition") = Support.cEnum.CmpAnchor.PieceWork
        lo_Dr("Anchor") = Support.cEnum.CmpAnchor.PieceWork
        lo_Dr("SAnchor") = Support.cEnum_Solvino.ppCmpAnchor.PieceWork
        lo_Dr("Flags") = New String("F"c, 70)
        lo_Dr("Calculation") = Support.cEnum.CmpCalculation.PerUnit
        lo_Dr("Rate") = 5.15D   ' Like Reqular Rate
        lo_Dr("Basis") = 0
        lo_Dr("FormType") = Support.cEnum.Form1099Type.Form1099Misc
        lo_Dr("Box") = Support.cEnum.Form1099Box.Nec_NonemployeeComp
        lo_Dr("ReportCode") = Support.cEnum.ReportCode.Normal

      Case Support.cEnum.CmpAnchor.Rent
        lo_Dr("Status") = Support.cEnum.Status.Active
        lo_Dr("RecordType") = Support.cEnum.RecordType.Standard
        lo_Dr("Title") = "Rent"
        lo_Dr("Abbreviation") = "Rent"
        lo_Dr("ListPosition") = Support.cEnum.CmpAnchor.Rent
        lo_Dr("Anchor") = Support.cEnum.CmpAnchor.Rent
        lo_Dr("SAnchor") = Support.cEnum_Solvino.ppCmpAnchor.Rent
        lo_Dr("Flags") = New String("F"c, 70)
        ' WhatsEntered records are seeded with Rate 0 and Basis 0. Only the FixedRate and PerUnit
        ' records carry a rate.
        lo_Dr("Calculation") = Support.cEnum.CmpCalculation.WhatsEntered
        lo_Dr("Rate") = 0
        lo_Dr("Basis") = 0
        lo_Dr("FormType") = Support.cEnum.Form1099Type.Form1099Misc
        lo_Dr("Box") = Support.cEnum.Form1099Box.Rents
        lo_Dr("ReportCode") = Support.cEnum.ReportCode.Normal

      Case Support.cEnum.CmpAnchor.RoyaltyIncome
        lo_Dr("Status") = Support.cEnum.Status.Active
        lo_Dr("RecordType") = Support.cEnum.RecordType.Standard
        lo_Dr("Title") = "Royalty"
        lo_Dr("Abbreviation") = "Royalty"
        lo_Dr("ListPosition") = Support.cEnum.CmpAnchor.RoyaltyIncome
        lo_Dr("Anchor") = Support.cEnum.CmpAnchor.RoyaltyIncome
        lo_Dr("SAnchor") = Support.cEnum_Solvino.ppCmpAnchor.RoyaltyIncome
        lo_Dr("Flags") = New String("F"c, 70)
        lo_Dr("Calculation") = Support.cEnum.CmpCalculation.WhatsEntered
        lo_Dr("Rate") = 0
        lo_Dr("Basis") = 0
        lo_Dr("FormType") = Support.cEnum.Form1099Type.Form1099Misc
        lo_Dr("Box") = Support.cEnum.Form1099Box.Royalties
        lo_Dr("ReportCode") = Support.cEnum.ReportCode.Normal

      Case Support.cEnum.CmpAnchor.OtherIncome
        lo_Dr("Status") = Support.cEnum.Status.Active
        lo_Dr("RecordType") = Support.cEnum.RecordType.Standard
        lo_Dr("Title") = "Other Income"
        lo_Dr("Abbreviation") = "Other"
        lo_Dr("ListPosition") = Support.cEnum.CmpAnchor.OtherIncome
        lo_Dr("Anchor") = Support.cEnum.CmpAnchor.OtherIncome
        lo_Dr("SAnchor") = Support.cEnum_Solvino.ppCmpAnchor.OtherIncome
        lo_Dr("Flags") = New String("F"c, 70)
        lo_Dr("Calculation") = Support.cEnum.CmpCalculation.WhatsEntered
        lo_Dr("Rate") = 0
        lo_Dr("Basis") = 0
        lo_Dr("FormType") = Support.cEnum.Form1099Type.Form1099Misc
        lo_Dr("Box") = Support.cEnum.Form1099Box.OtherIncome
        lo_Dr("ReportCode") = Support.cEnum.ReportCode.Normal

      Case Support.cEnum.CmpAnchor.MedicalPayments
        lo_Dr("Status") = Support.cEnum.Status.Active
        lo_Dr("RecordType") = Support.cEnum.RecordType.Standard
        lo_Dr("Title") = "Medical/Health Payments"
        lo_Dr("Abbreviation") = "Medical"
        lo_Dr("ListPosition") = Support.cEnum.CmpAnchor.MedicalPayments
        lo_Dr("Anchor") = Support.cEnum.CmpAnchor.MedicalPayments
        lo_Dr("SAnchor") = Support.cEnum_Solvino.ppCmpAnchor.MedicalPayments
        lo_Dr("Flags") = New String("F"c, 70)
        lo_Dr("Calculation") = Support.cEnum.CmpCalculation.WhatsEntered
        lo_Dr("Rate") = 0
        lo_Dr("Basis") = 0
        lo_Dr("FormType") = Support.cEnum.Form1099Type.Form1099Misc
        lo_Dr("Box") = Support.cEnum.Form1099Box.MedicalHealth
        lo_Dr("ReportCode") = Support.cEnum.ReportCode.Normal

      Case Support.cEnum.CmpAnchor.InLieuOfInterest
        lo_Dr("Status") = Support.cEnum.Status.Active
        lo_Dr("RecordType") = Support.cEnum.RecordType.Standard
        lo_Dr("Title") = "In Lieu of Interest"
        lo_Dr("Abbreviation") = "In Lieu"
        lo_Dr("ListPosition") = Support.cEnum.CmpAnchor.InLieuOfInterest
        lo_Dr("Anchor") = Support.cEnum.CmpAnchor.InLieuOfInterest
        lo_Dr("SAnchor") = Support.cEnum_Solvino.ppCmpAnchor.InLieuOfInterest
        lo_Dr("Flags") = New String("F"c, 70)
        lo_Dr("Calculation") = Support.cEnum.CmpCalculation.WhatsEntered
        lo_Dr("Rate") = 0
        lo_Dr("Basis") = 0
        lo_Dr("FormType") = Support.cEnum.Form1099Type.Form1099Misc
        lo_Dr("Box") = Support.cEnum.Form1099Box.SubstitutePayments
        lo_Dr("ReportCode") = Support.cEnum.ReportCode.Normal

      Case Support.cEnum.CmpAnchor.CropInsurance
        lo_Dr("Status") = Support.cEnum.Status.Active
        lo_Dr("RecordType") = Support.cEnum.RecordType.Standard
        lo_Dr("Title") = "Crop Insurance"
        lo_Dr("Abbreviation") = "Crop"
        lo_Dr("ListPosition") = Support.cEnum.CmpAnchor.CropInsurance
        lo_Dr("Anchor") = Support.cEnum.CmpAnchor.CropInsurance
        lo_Dr("SAnchor") = Support.cEnum_Solvino.ppCmpAnchor.CropInsurance
        lo_Dr("Flags") = New String("F"c, 70)
        lo_Dr("Calculation") = Support.cEnum.CmpCalculation.WhatsEntered
        lo_Dr("Rate") = 0
        lo_Dr("Basis") = 0
        lo_Dr("FormType") = Support.cEnum.Form1099Type.Form1099Misc
        lo_Dr("Box") = Support.cEnum.Form1099Box.CropDisasters_Insurance
        lo_Dr("ReportCode") = Support.cEnum.ReportCode.Normal

      Case Support.cEnum.CmpAnchor.FishingBoatProceeds
        lo_Dr("Status") = Support.cEnum.Status.Active
        lo_Dr("RecordType") = Support.cEnum.RecordType.Standard
        lo_Dr("Title") = "Fishing Boat Proceeds"
        lo_Dr("Abbreviation") = "Fishing"
        lo_Dr("ListPosition") = Support.cEnum.CmpAnchor.FishingBoatProceeds
        lo_Dr("Anchor") = Support.cEnum.CmpAnchor.FishingBoatProceeds
        lo_Dr("SAnchor") = Support.cEnum_Solvino.ppCmpAnchor.FishingBoatProceeds
        lo_Dr("Flags") = New String("F"c, 70)
        lo_Dr("Calculation") = Support.cEnum.CmpCalculation.WhatsEntered
        lo_Dr("Rate") = 0
        lo_Dr("Basis") = 0
        lo_Dr("FormType") = Support.cEnum.Form1099Type.Form1099Misc
        lo_Dr("Box") = Support.cEnum.Form1099Box.FishingBoatProceeds
        lo_Dr("ReportCode") = Support.cEnum.ReportCode.Normal

      Case Support.cEnum.CmpAnchor.NonemployeeComp
        lo_Dr("Status") = Support.cEnum.Status.Active
        lo_Dr("RecordType") = Support.cEnum.RecordType.Standard
        lo_Dr("Title") = "Nonemployee Compensation"
        lo_Dr("Abbreviation") = "Non Em"
        lo_Dr("ListPosition") = Support.cEnum.CmpAnchor.NonemployeeComp
        lo_Dr("Anchor") = Support.cEnum.CmpAnchor.NonemployeeComp
        lo_Dr("SAnchor") = Support.cEnum_Solvino.ppCmpAnchor.NonemployeeComp
        lo_Dr("Flags") = New String("F"c, 70)
        lo_Dr("Calculation") = Support.cEnum.CmpCalculation.WhatsEntered
        lo_Dr("Rate") = 0
        lo_Dr("Basis") = 0
        lo_Dr("FormType") = Support.cEnum.Form1099Type.Form1099Misc
        lo_Dr("Box") = Support.cEnum.Form1099Box.Nec_NonemployeeComp
        lo_Dr("ReportCode") = Support.cEnum.ReportCode.Normal

      Case Support.cEnum.CmpAnchor.ParachutePayments
        lo_Dr("Status") = Support.cEnum.Status.Active
        lo_Dr("RecordType") = Support.cEnum.RecordType.Standard
        lo_Dr("Title") = "Golden Parachute"
        lo_Dr("Abbreviation") = "Parachut"
        lo_Dr("ListPosition") = Support.cEnum.CmpAnchor.ParachutePayments
        lo_Dr("Anchor") = Support.cEnum.CmpAnchor.ParachutePayments
        lo_Dr("SAnchor") = Support.cEnum_Solvino.ppCmpAnchor.ParachutePayments
        lo_Dr("Flags") = New String("F"c, 70)
        lo_Dr("Calculation") = Support.cEnum.CmpCalculation.WhatsEntered
        lo_Dr("Rate") = 0
        lo_Dr("Basis") = 0
        lo_Dr("FormType") = Support.cEnum.Form1099Type.Form1099Misc
        lo_Dr("Box") = Support.cEnum.Form1099Box.GoldenParachute
        lo_Dr("ReportCode") = Support.cEnum.ReportCode.Normal

      Case Support.cEnum.CmpAnchor.AttorneyPayments
        lo_Dr("Status") = Support.cEnum.Status.Active
        lo_Dr("RecordType") = Support.cEnum.RecordType.Standard
        lo_Dr("Title") = "Payments to Attorney"
        lo_Dr("Abbreviation") = "Attorney"
        lo_Dr("ListPosition") = Support.cEnum.CmpAnchor.AttorneyPayments
        lo_Dr("Anchor") = Support.cEnum.CmpAnchor.AttorneyPayments
        lo_Dr("SAnchor") = Support.cEnum_Solvino.ppCmpAnchor.AttorneyPayments
        lo_Dr("Flags") = New String("F"c, 70)
        lo_Dr("Calculation") = Support.cEnum.CmpCalculation.WhatsEntered
        lo_Dr("Rate") = 0
        lo_Dr("Basis") = 0
        lo_Dr("FormType") = Support.cEnum.Form1099Type.Form1099Misc
        lo_Dr("Box") = Support.cEnum.Form1099Box.AttorneyPayments
        lo_Dr("ReportCode") = Support.cEnum.ReportCode.Normal

    End Select

    lo_Dt.Rows.Add(lo_Dr)
    ' Update sends the one added row as an INSERT. The existing rows loaded by Fill are unchanged,
    ' so they are not written.
    lo_Da.Update(lo_Dt)

  End Sub

End Class
