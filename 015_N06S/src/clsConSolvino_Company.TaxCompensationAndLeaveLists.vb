' Converts a company's taxes, compensations and leave accounts from old data into the current
' company database. Each public function returns an integer array that maps an old record number
' to the Id of the record saved in the new database. TaxList and CompensationList read an old
' table through the connection they are given. They look up or create matching records through
' go_Company.Connection. LeaveList reads three fixed leave slots from the old company file named
' by the converter instead. The private helpers translate old enumeration values into current
' ones, and each falls back to a default for any value it does not list.
Imports RenbeTix.Support

Partial Friend Class clsConSolvino_Company

#Region "  Taxes "
  ''' <summary>
  ''' Returns an array indexed by old CoTax Id that holds the new tax Id; slots for Ids absent from
  ''' the table, and for taxes that are not saved, stay 0. ao_OldCNN must be closed on entry, since
  ''' Open on an already open connection throws before lb_Read is set, and the call then returns
  ''' Nothing.
  ''' </summary>
  Public Shared Function TaxList(ByVal ao_OldCNN As System.Data.OleDb.OleDbConnection) As Integer()
    Dim lo_CMD As System.Data.OleDb.OleDbCommand, li_SAnchor As Integer, lo_OldCMD As System.Data.OleDb.OleDbCommand, lo_OldReader As System.Data.OleDb.OleDbDataReader
    Dim lo_Tax As clsCoTax, li_Id As Integer, lb_TaxWrong As Boolean, li_NewId As Integer
    ' Starts with the single slot 0 and grows to fit the largest old Id met.
    Dim li_Temp(0) As Integer
    Dim lb_Read As Boolean = False

    Try
      lo_CMD = New System.Data.OleDb.OleDbCommand
      lo_CMD.Connection = go_Company.Connection

      ao_OldCNN.Open()
      lo_OldCMD = New System.Data.OleDb.OleDbCommand
      lo_OldCMD.Connection = ao_OldCNN
      lo_OldCMD.CommandText = "SELECT * FROM CoTax"
      lo_OldReader = lo_OldCMD.ExecuteReader
      ' Marks that the old table was opened, so the Catch can tell a missing table (swallowed)
      ' from a failure during conversion (rethrown).
      lb_Read = True
      Do While lo_OldReader.Read
        lb_TaxWrong = False
        li_SAnchor = CInt(lo_OldReader.Item("Id"))

        ' Example: upper bound 0 and Id 4 gives 4 > -1, so the array becomes 0..4; Preserve keeps
        ' mappings already stored.
        If li_SAnchor > (li_Temp.GetUpperBound(0) - 1) Then ReDim Preserve li_Temp(li_SAnchor)

        ' Finds a tax already in the new database with the same anchor, accepting the old row's
        ' state or the '**' and 'US' state values. OleDb binds ? placeholders by the order
        ' parameters are added, so @SAnchor must be added before @State.
        lo_CMD.Parameters.Clear()
        lo_CMD.CommandText = "SELECT Id FROM aCoTax WHERE SAnchor=? AND " & _
                            "(TaxState = ? OR TaxState = '**' OR TaxState = 'US')"
        lo_CMD.Parameters.Add("@SAnchor", System.Data.OleDb.OleDbType.Integer).Value = CInt(lo_OldReader.Item("Anchor"))
        lo_CMD.Parameters.Add("@State", System.Data.OleDb.OleDbType.VarWChar).Value = CStr(lo_OldReader.Item("State"))

        ' ExecuteScalar returns Nothing when no row matches, and CInt(Nothing) is 0, so 0 means no
        ' existing tax.
        li_NewId = CInt(lo_CMD.ExecuteScalar)
        lo_CMD.Parameters.Clear()

        If li_NewId = 0 Then
          'taxwasn't added automatically, so do it "by-hand"

          'need to know if we "know" how to deduct this tax, and its box 
          'affiliations, so this first check prevents the ugliness which
          'we've seen in the past ! ! !

          If CInt(lo_OldReader.Item("TaxDed")) = 2 Then
            lo_Tax = New clsCoTax(cEnum.TaxDed.DEDUCTION)

          ElseIf CInt(lo_OldReader.Item("TaxDed")) = 3 Then
            lo_Tax = New clsCoTax(cEnum.TaxDed.GROSSUP)

          Else
            ' Any TaxDed other than 2 or 3 sets lb_TaxWrong, which skips the field copying and the
            ' Save below, so that old Id's slot stays 0. Example: TaxDed 1 on old Id 7 leaves
            ' li_Temp(7) at 0.
            lo_Tax = New clsCoTax(cEnum.TaxDed.INACTIVE)
            lb_TaxWrong = True

          End If

          lo_Tax.Title = CStr(lo_OldReader.Item("Title0"))
          ' TAXES > IRS Description (Short Description) - we're storing 20 characters in Abbrev0-9
          lo_Tax.Abbreviation = CStr(lo_OldReader.Item("Abbrev0"))

          lo_Tax.SAnchor = CInt(lo_OldReader.Item("Anchor"))

          'the nature of the CoTax.IdTt field, is it CoDpoLine.Id or
          'CoDpo.Id; are we adding the DpoLine affiliation for this tax
          li_Id = CInt(lo_OldReader.Item("IdTt"))

          ' The old IdTt is translated through clsCoDpo.GetId and the line is then found by
          ' IdCoDpo; if no line matches, CInt(Nothing) gives 0 and IdCoDpoLine becomes 0.
          li_Id = clsCoDpo.GetId(li_Id)

          lo_CMD.CommandText = "SELECT Id FROM aCoDpoLine WHERE IdCoDpo = " & li_Id
          li_Id = CInt(lo_CMD.ExecuteScalar)

          lo_Tax.IdCoDpoLine = li_Id

          ' TAXES > Federal Box Affiliation
          ' TAXES > MW Box Number (1 - 70) (School District Abbr.)
          lo_Tax.Box = New1099Box(CType(CInt(lo_OldReader.Item("Box")), cEnum_Solvino.ppForm1099Box))

        Else
          ' A matched tax keeps its stored title, abbreviation, anchor, line and box; only the
          ' fields set below come from the old row. lb_TaxWrong was reset at the top of the loop,
          ' so matched taxes are always saved.
          lo_Tax = New clsCoTax(li_NewId)

        End If

        If Not lb_TaxWrong Then
          ' SId holds the old row's Id, while SAnchor, set only for newly built taxes, holds the
          ' old Anchor.
          lo_Tax.SId = li_SAnchor

          ' TAXES > Tax Basis
          lo_Tax.ListPosition = CInt(lo_OldReader.Item("Order"))

          ' TAXES > Tax Calculation
          lo_Tax.Calculation = TaxMethod(CType(CInt(lo_OldReader.Item("Method")), cEnum_Solvino.ppDedMethod), CType(CInt(lo_OldReader.Item("Anchor")), cEnum_Solvino.ppTaxAnchor))

          ' TAXES > Tax Rate %
          lo_Tax.Rate = CDec(lo_OldReader.Item("Rate"))

          ' TAXES > Balancing (Taxable) Amt
          lo_Tax.Basis = CDec(lo_OldReader.Item("Basis"))

          ' TAXES > Excess amount over (desc) -also Depreciation Limit
          lo_Tax.Cutoff = CDec(lo_OldReader.Item("Cutoff"))

          lo_Tax.Save()
          ' The Id is read after Save and stored under the old Id, which builds the mapping
          ' returned to the caller.
          li_Temp(li_SAnchor) = lo_Tax.Id

        End If

      Loop

      ' The reader is closed only on the normal path; on an exception the Finally still closes the
      ' connection.
      lo_OldReader.Close()

      ' An exception before the old table is read (no CoTax table) returns Nothing. Once it is
      ' read, the Catch rethrows it to the caller, so no partial table is returned.
      TaxList = li_Temp

    Catch ex As Exception
      ' Throw on its own rethrows the original exception with its stack trace.
      If lb_Read Then Throw

    Finally
      ' Runs on success and failure alike; the state test skips a connection that never opened.
      If ao_OldCNN.State = ConnectionState.Open Then ao_OldCNN.Close()

    End Try

  End Function
  ''' <summary>
  ''' Maps an old deduction method to a tax calculation; any other value, including one outside the
  ''' old enumeration, becomes Percent_of_Net, the same result as the Percent_of_Net case.
  ''' </summary>
  Private Shared Function TaxMethod(ByVal ae_Method As cEnum_Solvino.ppDedMethod, ByVal ae_OLDAnchor As cEnum_Solvino.ppTaxAnchor) As cEnum.TaxCalculation
    Select Case ae_Method

      Case cEnum_Solvino.ppDedMethod.Percentage_of_Wages
        TaxMethod = cEnum.TaxCalculation.Percent_of_Wages

      Case cEnum_Solvino.ppDedMethod.Flat_Dollars_Per_Period
        TaxMethod = cEnum.TaxCalculation.Flat_Dollars

      Case cEnum_Solvino.ppDedMethod.Units_Times_Rate
        TaxMethod = cEnum.TaxCalculation.Units_Times_Rate

      Case cEnum_Solvino.ppDedMethod.Percent_of_Net
        TaxMethod = cEnum.TaxCalculation.Percent_of_Net

      Case Else
        ' added 20031210 because of odd version of Po36 that occurred ... 
        TaxMethod = cEnum.TaxCalculation.Percent_of_Net

    End Select

  End Function
  ''' <summary>
  ''' Maps each old 1099 or W-2G box to the current box of the same name; used by both taxes and
  ''' compensations.
  ''' </summary>
  Private Shared Function New1099Box(ByVal ae_OLDBox As cEnum_Solvino.ppForm1099Box) As cEnum.Form1099Box
    Select Case ae_OLDBox

      Case cEnum_Solvino.ppForm1099Box.No_Affiliation
        New1099Box = cEnum.Form1099Box.No_Affiliation

      Case cEnum_Solvino.ppForm1099Box.B1099_R_Gross_Distribution
        New1099Box = cEnum.Form1099Box.B1099_R_Gross_Distribution
      Case cEnum_Solvino.ppForm1099Box.B1099_R_Taxable_Amount
        New1099Box = cEnum.Form1099Box.B1099_R_Taxable_Amount
      Case cEnum_Solvino.ppForm1099Box.B1099_R_Capital_Gain
        New1099Box = cEnum.Form1099Box.B1099_R_Capital_Gain
      Case cEnum_Solvino.ppForm1099Box.B1099_R_Fed_Tax_Withheld
        New1099Box = cEnum.Form1099Box.B1099_R_Fed_Tax_Withheld
      Case cEnum_Solvino.ppForm1099Box.B1099_R_Net_Unrealized
        New1099Box = cEnum.Form1099Box.B1099_R_Net_Unrealized
      Case cEnum_Solvino.ppForm1099Box.B1099_R_Employee_Contributions
        New1099Box = cEnum.Form1099Box.B1099_R_Employee_Contributions
      Case cEnum_Solvino.ppForm1099Box.B1099_R_Other
        New1099Box = cEnum.Form1099Box.B1099_R_Other
      Case cEnum_Solvino.ppForm1099Box.B1099_R_State_Tax_Withheld
        New1099Box = cEnum.Form1099Box.B1099_R_State_Tax_Withheld

      Case cEnum_Solvino.ppForm1099Box.B1099_INT_Interest
        New1099Box = cEnum.Form1099Box.B1099_INT_Interest
      Case cEnum_Solvino.ppForm1099Box.B1099_INT_Fed_Tax_Withheld
        New1099Box = cEnum.Form1099Box.B1099_INT_Fed_Tax_Withheld

      Case cEnum_Solvino.ppForm1099Box.B1099_MISC_Rents
        New1099Box = cEnum.Form1099Box.B1099_MISC_Rents
      Case cEnum_Solvino.ppForm1099Box.B1099_MISC_Royalties
        New1099Box = cEnum.Form1099Box.B1099_MISC_Royalties
      Case cEnum_Solvino.ppForm1099Box.B1099_MISC_Other_Income
        New1099Box = cEnum.Form1099Box.B1099_MISC_Other_Income
      Case cEnum_Solvino.ppForm1099Box.B1099_MISC_Fed_Tax_Withheld
        New1099Box = cEnum.Form1099Box.B1099_MISC_Fed_Tax_Withheld
      Case cEnum_Solvino.ppForm1099Box.B1099_MISC_Fishing_Boat
        New1099Box = cEnum.Form1099Box.B1099_MISC_Fishing_Boat
      Case cEnum_Solvino.ppForm1099Box.B1099_MISC_Medical
        New1099Box = cEnum.Form1099Box.B1099_MISC_Medical
      Case cEnum_Solvino.ppForm1099Box.B1099_MISC_NonEmployee_Comp
        New1099Box = cEnum.Form1099Box.B1099_MISC_NonEmployee_Comp
      Case cEnum_Solvino.ppForm1099Box.B1099_MISC_Substitute_Payments
        New1099Box = cEnum.Form1099Box.B1099_MISC_Substitute_Payments
      Case cEnum_Solvino.ppForm1099Box.B1099_MISC_State_Tax_Withheld
        New1099Box = cEnum.Form1099Box.B1099_MISC_State_Tax_Withheld
      Case cEnum_Solvino.ppForm1099Box.B1099_MISC_Crop_Insurance
        New1099Box = cEnum.Form1099Box.B1099_MISC_Crop_Insurance

      Case cEnum_Solvino.ppForm1099Box.W2G_Winnings
        New1099Box = cEnum.Form1099Box.W2G_Winnings
      Case cEnum_Solvino.ppForm1099Box.W2G_Fed_Tax_Withheld
        New1099Box = cEnum.Form1099Box.W2G_Fed_Tax_Withheld
      Case cEnum_Solvino.ppForm1099Box.W2G_Other_Winnings
        New1099Box = cEnum.Form1099Box.W2G_Other_Winnings
      Case cEnum_Solvino.ppForm1099Box.W2G_State_Tax_Withheld
        New1099Box = cEnum.Form1099Box.W2G_State_Tax_Withheld
      Case cEnum_Solvino.ppForm1099Box.W2G_Local_Tax_Withheld
        New1099Box = cEnum.Form1099Box.W2G_Local_Tax_Withheld

      ' An unlisted box number becomes No_Affiliation rather than raising an error.
      Case Else
        New1099Box = cEnum.Form1099Box.No_Affiliation
    End Select

  End Function
#End Region

#Region "  Compensations "
  ''' <summary>
  ''' Follows the same pattern as TaxList, returning an array indexed by old CoCmp Id. It differs in
  ''' three ways: it matches on anchor alone, it copies every field even for matched records, and it
  ''' saves every row.
  ''' </summary>
  Public Shared Function CompensationList(ByVal ao_OldCNN As System.Data.OleDb.OleDbConnection, ByVal ai_IdCoTaxNew() As Integer) As Integer()
    Dim lo_CMD As System.Data.OleDb.OleDbCommand, li_SAnchor As Integer, lo_OldCmd As System.Data.OleDb.OleDbCommand, lo_OldReader As System.Data.OleDb.OleDbDataReader
    Dim lo_Cmp As clsCoCmp
    Dim li_NewId As Integer, li_TaxID As Integer

    Dim li_Temp(0) As Integer
    Dim lb_Read As Boolean = False

    Try
      lo_CMD = New System.Data.OleDb.OleDbCommand
      lo_CMD.Connection = go_Company.Connection

      ao_OldCNN.Open()
      lo_OldCmd = New System.Data.OleDb.OleDbCommand
      lo_OldCmd.Connection = ao_OldCNN
      lo_OldCmd.CommandText = "SELECT * FROM CoCmp"
      lo_OldReader = lo_OldCmd.ExecuteReader
      lb_Read = True
      Do While lo_OldReader.Read
        li_SAnchor = CInt(lo_OldReader.Item("Id"))
        ' Here the test is against the upper bound itself: an Id of 3 with upper bound 3 needs no
        ' resize.
        If li_SAnchor > li_Temp.GetUpperBound(0) Then ReDim Preserve li_Temp(li_SAnchor)

        lo_CMD.Parameters.Clear()
        lo_CMD.CommandText = "SELECT Id FROM aCoCmp WHERE SAnchor = ?"
        lo_CMD.Parameters.Add("@SAnchor", System.Data.OleDb.OleDbType.Integer).Value = CInt(lo_OldReader.Item("Anchor"))

        ' 0 means no aCoCmp row has this anchor, because CInt(Nothing) is 0.
        li_NewId = CInt(lo_CMD.ExecuteScalar)

        If li_NewId = 0 Then


          ' FormType 3 gives deferred and 2 gives withholding; every other value, such as 0 or 1,
          ' gives normal, so no row is rejected here.
          Select Case CInt(lo_OldReader.Item("FormType"))
            Case 3
              lo_Cmp = New clsCoCmp(cEnum.Form1099Type.DEFERRED)
            Case 2
              lo_Cmp = New clsCoCmp(cEnum.Form1099Type.WITHHOLDING)
            Case Else
              lo_Cmp = New clsCoCmp(cEnum.Form1099Type.NORMAL)
          End Select


          ' COMPENSATIONS > Compensation Title  (used for correlation between this Company and its associated Employee(s) compensations.)
          lo_Cmp.Title = CStr(lo_OldReader.Item("Title0"))

          ' COMPENSATIONS > Report Footer
          lo_Cmp.Abbreviation = CStr(lo_OldReader.Item("Abbrev0"))

          ' COMPENSATIONS > Anchor
          lo_Cmp.SAnchor = CType(CInt(lo_OldReader.Item("Anchor")), cEnum_Solvino.ppCmpAnchor)


        Else
          ' A matched compensation keeps its stored title, abbreviation and anchor; the fields
          ' below overwrite the rest from the old row.
          lo_Cmp = New clsCoCmp(li_NewId)

        End If

        ' COMPENSATIONS > Compensation Calculation
        lo_Cmp.Calculation = CmpMethod(CType(CInt(lo_OldReader.Item("Method")), cEnum_Solvino.ppIncMethod))
        ' COMPENSATIONS > Flat Amount per Pay Period
        lo_Cmp.Rate = CDec(lo_OldReader.Item("Rate"))
        ' COMPENSATIONS > Hourly Rate %
        lo_Cmp.Basis = CDec(lo_OldReader.Item("Basis"))

        ' COMPENSATIONS > List Position
        lo_Cmp.ListPosition = CInt(lo_OldReader.Item("Order"))

        ' COMPENSATIONS > Form 1099 Block Affiliation  
        lo_Cmp.Box = New1099Box(CType(CInt(lo_OldReader.Item("Box")), cEnum_Solvino.ppForm1099Box))

        ' Only the two lowest bits of TaxExempt are tested. Example: 2 or 3 gives seventy '0'
        ' characters, while 4 or 0 gives seventy 'F' characters.
        li_TaxID = CInt(lo_OldReader.Item("TaxExempt"))
        ' COMPENSATIONS > Tax Exemptions (Political, State(s) and Federal)
        If (li_TaxID And 1) > 0 Or (li_TaxID And 2) > 0 Then
          lo_Cmp.Flags = New String("0"c, 70)

        Else
          lo_Cmp.Flags = New String("F"c, 70)

        End If

        lo_Cmp.Save()
        ' Every old row is saved, so each old Id read has a nonzero slot unless Save leaves Id at
        ' 0.
        li_Temp(li_SAnchor) = lo_Cmp.Id
      Loop

      lo_OldReader.Close()

      ' As in TaxList, an exception returns Nothing without a CoCmp table and is rethrown to the
      ' caller once it is read. The connection is still closed in Finally.
      CompensationList = li_Temp

    Catch ex As Exception
      ' As in TaxList, a failure before the table opens returns Nothing, while a later one reaches
      ' the caller.
      If lb_Read Then Throw

    Finally
      If ao_OldCNN.State = ConnectionState.Open Then ao_OldCNN.Close()

    End Try
  End Function
  ''' <summary>
  ''' Maps an old income method to a compensation calculation; any unlisted value falls back to
  ''' Hours_Times_Rate, the same as Hrs_TUAW_X_Rate.
  ''' </summary>
  Private Shared Function CmpMethod(ByVal ae_OLDMethod As cEnum_Solvino.ppIncMethod) As cEnum.CmpCalculation
    Select Case ae_OLDMethod
      Case cEnum_Solvino.ppIncMethod.Percent_YTD
        CmpMethod = cEnum.CmpCalculation.Percent_Year_To_Date
      Case cEnum_Solvino.ppIncMethod.Percent_Current
        CmpMethod = cEnum.CmpCalculation.Percent_Current_Amount
      Case cEnum_Solvino.ppIncMethod.Hrs_Piece_X_Rate
        CmpMethod = cEnum.CmpCalculation.Units_Times_Rate
      Case cEnum_Solvino.ppIncMethod.Flat_Amount
        CmpMethod = cEnum.CmpCalculation.Flat_Amount
      Case cEnum_Solvino.ppIncMethod.Hrs_TUAW_X_Rate
        CmpMethod = cEnum.CmpCalculation.Hours_Times_Rate
      Case Else
        CmpMethod = cEnum.CmpCalculation.Hours_Times_Rate
    End Select

  End Function
#End Region

#Region "  Leave Accounts "
  ''' <summary>
  ''' Reads the "Title n", "Abbrev n", "Accrue n" and "Overtime n" entries of the "Leave" section
  ''' from OLD_CFileName, with empty text as the default. Returns four slots: slots 1 to 3 hold the
  ''' new Ids and slot 0 stays 0. There is no Try, so a failure propagates and leaves any earlier
  ''' slot already saved.
  ''' </summary>
  Public Shared Function LeaveList(ByVal ao_Converter As clsConverter) As Integer()
    Dim lo_Lv As clsCoLv
    Dim li_Temp(3) As Integer, ls_Leave As String

#Region "  Vacation  "

    ls_Leave = fs_file_coRead("Leave", "Title 1", "", ao_Converter.OLD_CFileName)

    If ls_Leave.Trim = "Vacation" Or ls_Leave.Trim = "" Then
      ' A title of "Vacation" or a blank one, after trimming, uses clsCoLv built from 2; any other
      ' title builds a new account that keeps the untrimmed title.
      lo_Lv = New clsCoLv(2)

    Else
      ' OTHERWISE:  will add as an ordinary benefit 
      lo_Lv = New clsCoLv()

      lo_Lv.Title = ls_Leave

      ls_Leave = fs_file_coRead("Leave", "Abbrev 1", "", ao_Converter.OLD_CFileName)

      ' The short title keeps at most three characters, so "Holiday" becomes "Hol" and "PT" stays
      ' "PT"; Abbreviation copies it.
      If ls_Leave.Length > 3 Then
        lo_Lv.ShortTitle = ls_Leave.Substring(0, 3)
      Else
        lo_Lv.ShortTitle = ls_Leave
      End If

      lo_Lv.Abbreviation = lo_Lv.ShortTitle

    End If

    ' SAnchor is the slot number as text and is set for both standard and custom accounts.
    lo_Lv.SAnchor = "1"

    ls_Leave = fs_file_coRead("Leave", "Accrue 1", "", ao_Converter.OLD_CFileName)

    ' Values other than "0", "1" and "2", including the empty default, match no case and leave
    ' EarnCalculation as the object had it.
    Select Case ls_Leave

      Case "0"
        ' ********  NOTE:  "OLD" finally had a separate, mutually exclusive,
        ' method for a leave accounts accrue method.  "None" now is in lieu
        ' of 0 earnings, ie, "none" as a method.
        lo_Lv.EarnCalculation = cEnum.LvEarnCalculation.None

      Case "1"
        lo_Lv.EarnCalculation = cEnum.LvEarnCalculation.Hour_for_Hour

      Case "2"
        lo_Lv.EarnCalculation = cEnum.LvEarnCalculation.Flat_Rate_Per_Period


    End Select

    ls_Leave = fs_file_coRead("Leave", "Overtime 1", "", ao_Converter.OLD_CFileName)

    ' CBool("") throws InvalidCastException, so a missing entry is treated as "0", which gives
    ' False; any nonzero number gives True.
    If ls_Leave = "" Then ls_Leave = "0"
    lo_Lv.OvertimeFlag = CBool(ls_Leave)


    lo_Lv.Save()

    li_Temp(1) = lo_Lv.Id

#End Region

#Region "  Sick Time  "

    ' Sick time repeats the vacation steps with keys ending in 2, where a "Sick" or blank title
    ' uses clsCoLv built from 3.
    ls_Leave = fs_file_coRead("Leave", "Title 2", "", ao_Converter.OLD_CFileName)

    If ls_Leave.Trim = "Sick" Or ls_Leave.Trim = "" Then
      lo_Lv = New clsCoLv(3)

    Else
      ' OTHERWISE:  will add as an ordinary benefit 
      lo_Lv = New clsCoLv()

      lo_Lv.Title = ls_Leave

      ls_Leave = fs_file_coRead("Leave", "Abbrev 2", "", ao_Converter.OLD_CFileName)

      If ls_Leave.Length > 3 Then
        lo_Lv.ShortTitle = ls_Leave.Substring(0, 3)
      Else
        lo_Lv.ShortTitle = ls_Leave
      End If

      lo_Lv.Abbreviation = lo_Lv.ShortTitle


    End If

    lo_Lv.SAnchor = "2"

    ls_Leave = fs_file_coRead("Leave", "Accrue 2", "", ao_Converter.OLD_CFileName)

    Select Case ls_Leave

      Case "0"
        lo_Lv.EarnCalculation = cEnum.LvEarnCalculation.None

      Case "1"
        lo_Lv.EarnCalculation = cEnum.LvEarnCalculation.Hour_for_Hour

      Case "2"
        lo_Lv.EarnCalculation = cEnum.LvEarnCalculation.Flat_Rate_Per_Period

    End Select

    ls_Leave = fs_file_coRead("Leave", "Overtime 2", "", ao_Converter.OLD_CFileName)

    If ls_Leave = "" Then ls_Leave = "0"
    lo_Lv.OvertimeFlag = CBool(ls_Leave)

    lo_Lv.Save()

    li_Temp(2) = lo_Lv.Id

#End Region


#Region "  Personal Leave  "

    ' Personal leave repeats the same steps with keys ending in 3, where a "Personal" or blank
    ' title uses clsCoLv built from 4.
    ls_Leave = fs_file_coRead("Leave", "Title 3", "", ao_Converter.OLD_CFileName)

    If ls_Leave.Trim = "Personal" Or ls_Leave.Trim = "" Then
      lo_Lv = New clsCoLv(4)

    Else
      ' OTHERWISE:  will add as an ordinary benefit 
      lo_Lv = New clsCoLv()

      lo_Lv.Title = ls_Leave

      ls_Leave = fs_file_coRead("Leave", "Abbrev 3", "", ao_Converter.OLD_CFileName)

      If ls_Leave.Length > 3 Then
        lo_Lv.ShortTitle = ls_Leave.Substring(0, 3)
      Else
        lo_Lv.ShortTitle = ls_Leave
      End If

      lo_Lv.Abbreviation = lo_Lv.ShortTitle

    End If

    lo_Lv.SAnchor = "3"

    ls_Leave = fs_file_coRead("Leave", "Accrue 3", "", ao_Converter.OLD_CFileName)

    Select Case ls_Leave

      Case "0"
        lo_Lv.EarnCalculation = cEnum.LvEarnCalculation.None

      Case "1"
        lo_Lv.EarnCalculation = cEnum.LvEarnCalculation.Hour_for_Hour

      Case "2"
        lo_Lv.EarnCalculation = cEnum.LvEarnCalculation.Flat_Rate_Per_Period

    End Select

    ls_Leave = fs_file_coRead("Leave", "Overtime 3", "", ao_Converter.OLD_CFileName)

    If ls_Leave = "" Then ls_Leave = "0"
    lo_Lv.OvertimeFlag = CBool(ls_Leave)

    lo_Lv.Save()

    li_Temp(3) = lo_Lv.Id
#End Region

    LeaveList = li_Temp

  End Function
#End Region

End Class
