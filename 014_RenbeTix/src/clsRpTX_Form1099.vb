' Builds the list of 1099 recipients and prints their MISC, DIV, INT and R forms from historical
' pay records on the company's OLE DB connection. GetList turns each recipient whose payment
' components reach a per-form minimum into F1099ListType entries, each holding at most two states
' and two local tax ids under one control number. Each PrintPage routine fills one page: it takes
' entries from go_RpController.Items, totals them through the matching GetData function, and draws
' them with Fill routines at fixed offsets, sometimes over a clsForm1099 background. Paging state
' lives in go_RpController fields that are read and advanced on every call.
Imports System.Drawing.Printing
Imports RenbeTix.Support
Imports RenbeTix.Forms

''' <summary>
''' Every method of the class is Shared and the class declares no fields of its own. Company data
''' comes from go_Company and print state from go_RpController, so the routines depend on those
''' globals being set up before they run.
''' </summary>
Public Class clsRpTX_Form1099

#Region "Constructors"
#End Region

#Region "Interface"

  ''' <summary>
  ''' Returns an ArrayList of F1099ListType entries for one form type, one entry per printed form. A
  ''' recipient qualifies when its historical payment components sum to at least the configured
  ''' minimum. Its distinct state and local tax ids then decide how many entries it gets, two states
  ''' and two locals per form, and only the first entry is marked IsPrimary. Index numbers entries
  ''' from 1 across the whole list, and all entries of one recipient share one control number.
  ''' </summary>
  Friend Shared Function GetList(ByVal ae_FormType As cEnum.Form1099Type) As ArrayList

    '----------------------------------------------------------------------------------------------------------
    ' Build the list for printing 1099's
    '----------------------------------------------------------------------------------------------------------
    
    '--- Variables ---
    Dim lo_Command As OleDb.OleDbCommand
    Dim lo_Adapter As OleDb.OleDbDataAdapter
    Dim lo_DataTable As DataTable
    Dim lo_DataRow As DataRow
    Dim lo_Reader As OleDb.OleDbDataReader
    Dim ls_ControlNo As String              'Current Control #
    Dim ls_MinimumWages As String           'Minimum Wages
    Dim ls_ReportCodeName As String         'Report code name used for the current Form1099 being printed
    Dim ls_ReportCodeValue As String        'Report code value used for the current Form1099 being printed
    Dim li_Test As Integer                  'Test if item has taxes associated with it in a different state
    Dim li_Test2 As Integer                 'Test if item has taxes associated with it as local
    Dim li_Index As Integer                 'Current Index
    Dim li_AccountNo As Integer             'Current AccountNo
    Dim li_CNCounter As Integer             'Control Number Counter
    Dim lw_List As ArrayList                'Control #'s list
    Dim lu_Item As F1099ListType
    Dim lin_StateX(60) As String            'States array
    Dim lin_LocalX(60) As Integer           'Local IDs array
    Dim li_I, li_J, li_K As Integer

    '--- Initialize ---
    lo_Command = New OleDb.OleDbCommand
    ' One command object serves the recipient query and both per-recipient lookups. Its parameters
    ' must be cleared, and each reader closed, before the next use.
    lo_Command.Connection = go_Company.Connection

    ' Each form type reads its own settings section with its own default minimum: 600 for MISC and
    ' 10 for DIV, INT and R. The default is passed as text, and the result goes through CDec when
    ' it becomes the query parameter, so the stored setting must parse as a decimal.
    Select Case ae_FormType
      Case cEnum.Form1099Type._MISC
        ls_ReportCodeName = "Report:TX_Form1099_MISC"
        ls_ReportCodeValue = "600"
      Case cEnum.Form1099Type._DIV
        ls_ReportCodeName = "Report:TX_Form1099_DIV"
        ls_ReportCodeValue = "10"
      Case cEnum.Form1099Type._INT
        ls_ReportCodeName = "Report:TX_Form1099_INT"
        ls_ReportCodeValue = "10"
      Case cEnum.Form1099Type._R
        ls_ReportCodeName = "Report:TX_Form1099_R"
        ls_ReportCodeValue = "10"
    End Select

    'Report code information
    ls_MinimumWages = go_Company.GetSetting(ls_ReportCodeName, "Minimum Compensation", ls_ReportCodeValue)

    'Build SQL Command
    lo_Command.CommandText = 
      "SELECT aRc.Id, aRc.Prefix, aRc.FirstName, " &
      "aRc.MiddleName, aRc.LastName, aRc.Suffix, aRc.ListPosition " &
      "FROM aRc " &
      "INNER JOIN (aPa INNER JOIN aPaCmp ON aPa.Id = aPaCmp.IdPa) " &
      "ON aRc.Id = aPa.IdRc " &
      "GROUP BY ListPosition, aRc.Id, Prefix, FirstName, MiddleName, LastName, Suffix, aRc.FormType, " &
      "aPa.Status HAVING SUM(aPaCmp.Amount) >= ?" &
      " AND aPa.Status = " & CInt(cEnumB.Status._Historical) & " AND aRc.FormType = " & CInt(ae_FormType)
    ' The query joins recipients (aRc) to payments (aPa) and their components (aPaCmp) and groups
    ' per recipient and payment status. It keeps groups whose summed component Amount reaches the
    ' minimum, and the HAVING tests leave only historical payments of this form type. OLE DB binds
    ' parameters by position, so the "?" name plays no part in matching. Example with the MISC
    ' default of 600: components of 400 and 250 sum to 650 and the recipient is listed; a total of
    ' 599.99 is not.
    lo_Command.Parameters.AddWithValue("?", CDec(ls_MinimumWages))

    'Load table of filtered data
    lo_Adapter = New OleDb.OleDbDataAdapter
    lo_Adapter.SelectCommand = lo_Command
    lo_DataTable = New DataTable
    lo_Adapter.Fill(lo_DataTable)
    ' The lookups below reuse this command with SQL that has no placeholder, so the minimum
    ' parameter is removed before the next ExecuteReader.
    lo_Command.Parameters.Clear()

    '--- Initialize ---
    li_Index = 0                       'Index is not an ID__ because control numbers start at index 1
    li_CNCounter = 0                     'Control Number counter
    lw_List = New ArrayList

    ' Each row is one qualifying recipient. For it the loop reads the distinct withholding states
    ' and local tax ids and assigns the next control number. It then emits either one entry with
    ' no states or locals, or as many entries as are needed to hold them two at a time.
    For Each lo_DataRow In lo_DataTable.Rows

      'Count how many states are associated with this item
      lo_Command.CommandText = 
        "SELECT DISTINCT aCoTax.TaxState " &
        "FROM aPa " &
        "INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) ON aPa.Id = aPaTax.IdPa " &
        "WHERE (aCoTax.Anchor = " & CInt(cEnumB.StateWH._State) & " OR aCoTax.Anchor = " & 
        CInt(cEnumB.StateWH._SUI) & " OR aCoTax.Anchor = " & CInt(cEnumB.StateWH._SDI) & ") AND " &
        "aPa.Status = " & CInt(cEnumB.Status._Historical) & " AND " & 
        "aPa.IdRc = " & lo_DataRow.Item("Id")
      ' Distinct states come only from tax definitions anchored as state, SUI or SDI withholding,
      ' on historical payments of this recipient. The recipient Id from the current row is written
      ' directly into the SQL text.
      lo_Reader = lo_Command.ExecuteReader

      li_Test = 0
      ' Clearing resets the array left from the previous recipient. The reader loop overwrites
      ' from index 0, and later code reads only the first li_Test entries, so the count bounds
      ' every use.
      Array.Clear(lin_StateX, 0, 60)
      Do While lo_Reader.Read
        li_Test = li_Test + 1
        ' li_Test is both the count and the next free slot: after three rows it is 3, and slots 0
        ' to 2 hold the states in reader order. The array is declared with indices 0 to 60, so it
        ' holds at most 61 distinct values.
        lin_StateX(li_Test - 1) = lo_Reader.Item("TaxState")
      Loop
      ' Closing the reader frees the command and its connection for the next ExecuteReader.
      lo_Reader.Close()

      'Count how many locals are associated with this item
      lo_Command.CommandText = 
        "SELECT DISTINCT aCoTax.Id " &
        "FROM aPa " &
        "INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) ON aPa.Id = aPaTax.IdPa " &
        "WHERE aCoTax.Box = " & CInt(cEnum.Form1099Box.Income6Local) & 
        " AND aPa.Status = " & CInt(cEnumB.Status._Historical) & " " &
        "AND aPa.IdRc = " & lo_DataRow.Item("Id")
      ' Local taxes are identified by their aCoTax Id rather than by a state code. They are picked
      ' by the Income6Local box on historical payments of this recipient, and each distinct Id
      ' becomes a candidate for a local line on the form.
      lo_Reader = lo_Command.ExecuteReader

      li_Test2 = 0
      Array.Clear(lin_LocalX, 0, 60)
      Do While lo_Reader.Read
        li_Test2 = li_Test2 + 1
        ' This uses the same counting scheme as the state loop. li_Test2 ends as the number of
        ' distinct local ids, and lin_LocalX(0) to lin_LocalX(li_Test2 - 1) hold them.
        lin_LocalX(li_Test2 - 1) = lo_Reader.Item("Id")
      Loop
      lo_Reader.Close()

      ' The counter moves once per recipient, not once per entry, so every entry split from one
      ' recipient carries the same control number.
      li_CNCounter = li_CNCounter + 1

      'Adjust control number by adding zeroes
      ls_ControlNo = "0000" & li_CNCounter
      ' Padding and then keeping the last four characters gives a fixed width. Counter 7 becomes
      ' "00007" and then "0007", and counter 123 becomes "0123". Counters above 9999 keep only
      ' their last four digits, so 10001 gives "0001".
      ls_ControlNo = ls_ControlNo.Substring(ls_ControlNo.Length - 4)

      'Set accounts no. variable
      li_AccountNo = lo_DataRow.Item("Id")

      'First pass
      If li_Test = 0 And li_Test2 = 0 Then  'Insert all fields if no state or local is associated with this item i.e use one page of 1099
        ' With no states or locals, the recipient needs only one form. That form is therefore
        ' primary and has empty state and local slots.
        li_Index += 1                      'Increase index by 1

        lu_Item = New F1099ListType

        ' Assign all the values to the structure
        With lu_Item
          .Index = li_Index
          .IdRc = li_AccountNo
          ' PermissionOK is computed per entry from the recipient's group and the report
          ' permission. Within this class only Display reads it, tagging a denied entry with "(NO
          ' PERMISSION)".
          .PermissionOK = clsCMain.IsPermissionGranted(go_Permissions, clsRc.GetGroup(li_AccountNo), cEnumB.UserPermission._UseReports)
          .IsPrimary = True
          ' The list shows the name formatted by cGen.FormatName under the company's name format.
          ' The printed form re-reads the name through clsRc in the GetData functions with the
          ' report's own format setting, so the two can differ.
          .Name = cGen.FormatName(go_Company.NameFormat, lo_DataRow.Item("FirstName"), _
                                             lo_DataRow.Item("MiddleName"), _
                                             lo_DataRow.Item("LastName"), _
                                             lo_DataRow.Item("Prefix"), _
                                             lo_DataRow.Item("Suffix"))
          .ControlNumber = ls_ControlNo
          ' Empty strings and zero ids mark unused slots. The GetData functions skip the
          ' account-number and title lookups for them, and the Fill routines print a state or
          ' local line only when its wages or tax are non-zero.
          .State0 = ""
          .State1 = ""
          .IdLocal0 = 0
          .IdLocal1 = 0
        End With

        'Add structure to array
        lw_List.Add(lu_Item)

      Else

        ' Otherwise states and locals are dealt out two per entry, with li_K stepping over the
        ' longer list. li_I is the slot within the current entry (1 or 2), and li_J counts entries
        ' for this recipient. Example with 3 states and no locals: li_K 0 opens entry 1 with
        ' State0, and li_K 1 fills State1 and adds that entry. li_K 2 then opens entry 2 with
        ' State0, and it is added after the loop.
        li_I = 0
        li_J = 0
        ' Running to the larger count minus one lets the shorter list run out while the longer one
        ' is still being placed. The li_K guards below leave the missing slots empty.
        For li_K = 0 To System.Math.Max(li_Test - 1, li_Test2 - 1)

          li_I = li_I + 1
          ' Slot 1 starts a new entry, so Index and li_J advance only here, once per entry.
          If li_I = 1 Then
            li_Index += 1                              'Increase counters by 1
            li_J = li_J + 1
            ' F1099ListType is a Structure, so New gives a fresh value. The Add below stores a
            ' boxed copy, so later changes to lu_Item do not reach entries already in the list.
            lu_Item = New F1099ListType

            ' Assign all the values to the structure
            With lu_Item
              .Index = li_Index
              .IdRc = li_AccountNo
              .PermissionOK = clsCMain.IsPermissionGranted(go_Permissions, clsRc.GetGroup(li_AccountNo), cEnumB.UserPermission._UseReports)
              ' Only the first entry of a recipient is primary. The Fill routines print money
              ' amounts only on primary forms, so later entries carry the header, recipient
              ' details and their own state or local lines without repeating the totals.
              If li_J = 1 Then
                .IsPrimary = True
              Else
                .IsPrimary = False
              End If
              .Name = cGen.FormatName(go_Company.NameFormat, lo_DataRow.Item("FirstName"), _
                                                 lo_DataRow.Item("MiddleName"), _
                                                 lo_DataRow.Item("LastName"), _
                                                 lo_DataRow.Item("Prefix"), _
                                                 lo_DataRow.Item("Suffix"))
              .ControlNumber = ls_ControlNo
              ' A letter suffix is added only when the recipient needs more than one entry, that
              ' is, more than two states or more than two locals. Chr(64 + li_J) gives "A" for the
              ' first entry and "B" for the second. So control number 0012 with three states
              ' yields 0012A and 0012B, while exactly two states leave a single entry numbered
              ' 0012.
              If li_Test > 2 Or li_Test2 > 2 Then
                .ControlNumber = .ControlNumber & Chr(64 + li_J)
              End If
            End With
          End If

          'Insert state
          If li_I = 1 Then
            ' The li_K < count tests keep one list from reading past its own end when the other
            ' list is longer. Example with 3 states and 1 local: li_K 0 sets State0 and IdLocal0,
            ' li_K 1 sets only State1, and li_K 2 opens a second entry with State0 only.
            If li_K < li_Test Then lu_Item.State0 = lin_StateX(li_K)
            If li_K < li_Test2 Then lu_Item.IdLocal0 = lin_LocalX(li_K)
          Else
            If li_K < li_Test Then lu_Item.State1 = lin_StateX(li_K)
            If li_K < li_Test2 Then lu_Item.IdLocal1 = lin_LocalX(li_K)
          End If

          'Second Pass
          If li_I = 2 Then
            'Add structure to array
            lw_List.Add(lu_Item)
            ' A full pair has been placed, so the entry is added and li_I is reset, which opens a
            ' new entry on the next li_K.
            li_I = 0
          End If

        Next
        
        'If I just rolled...add one more for 3 or more states
        If li_I <> 0 Then
          ' An odd count leaves the last entry with only its first slot filled, and it was not
          ' added inside the loop, so it is added here. With an even count li_I is 0 and nothing
          ' extra is added.
          lw_List.Add(lu_Item)
        End If

      End If

    Next

    ' Entries are grouped by recipient, in the order the recipient query returned its rows, and
    ' each recipient's entries follow in letter order.
    Return lw_List

  End Function
  ''' <summary>
  ''' Collects everything Fill_MISC prints for one list entry. Header and recipient details come
  ''' from clsRc and clsRc1099, and the state slots come from the entry. Box totals are summed from
  ''' the recipient's historical payment components and tax rows. Amounts cover all of the
  ''' recipient's historical payments; only state wages and tax are split by the entry's State0 and
  ''' State1. ab_StandardName forces the standard name format instead of the stored setting.
  ''' </summary>
  Friend Shared Function GetDataMISC(ByVal au_F1099Item As F1099ListType, Optional ByVal ab_StandardName As Boolean = False) As F1099MISCType

    '----------------------------------------------------------------------------------------------------------
    'Description: Get information for printing 1099 MISC
    '----------------------------------------------------------------------------------------------------------

    '--- Variables ---
    Dim lo_Command As OleDb.OleDbCommand
    Dim lo_Reader As OleDb.OleDbDataReader
    Dim lu_1099MISC As F1099MISCType
    Dim le_NameFormat As cEnum.FormatName
    Dim lc_RCum As clsRc
    Dim lc_RC1099 As clsRc1099
   
    'Info about this item
    If ab_StandardName Then
      le_NameFormat = cEnum.FormatName._Standard
    Else
      ' The stored format is an integer setting whose default is FormatName._Default, and CInt
      ' turns the stored text back into the enum value.
      le_NameFormat = CInt(go_Company.GetSetting("Report:TX_Form1099_MISC", "Name Format", CInt(cEnum.FormatName._Default)))
    End If

    ' Both objects are loaded by recipient id. clsRc supplies the name, tax ids, address and
    ' account; clsRc1099 supplies the form checkboxes and the MISC-specific fields.
    lc_RCum = New clsRc(au_F1099Item.IdRc)
    lc_RC1099 = New clsRc1099(au_F1099Item.IdRc)

    'Load individual fields                       
    With lu_1099MISC
      .Common.IdRc = lc_RCum.Id
      .Common.ControlNumber = au_F1099Item.ControlNumber
      .Common.IsPrimary = au_F1099Item.IsPrimary
      .Common.Name = lc_RCum.Name.FormattedAs(le_NameFormat)

      ' The recipient's EIN wins over the SSAN. With neither, TINType is Blank and an empty TIN is
      ' printed. In VB an unset string compares equal to "", so a Nothing value also counts as
      ' missing.
      If lc_RCum.FederalEIN = "" Then
        If lc_RCum.SSAN = "" Then
          .Common.TINType = ppTINType.Blank
          .Common.TIN = ""
        Else
          .Common.TINType = ppTINType.SSAN
          .Common.TIN = lc_RCum.SSAN
        End If
      Else   'EIN takes presidence
        .Common.TINType = ppTINType.EIN
        .Common.TIN = lc_RCum.FederalEIN
      End If

      ' The cAddress value is carried over unchanged; Fill_MISC chooses which of its lines to
      ' print from Street1, Street2 and Lines2.
      .Common.Address = lc_RCum.Address                          'Mailing address
      .Common.Account = lc_RCum.Account
      .Common.CheckVoid = lc_RC1099.CheckVoid
      .Common.CheckCorrected = lc_RC1099.CheckCorrected

      .Check2ndTIN = lc_RC1099.Check2ndTIN
      .CheckDirectSales = lc_RC1099.MISC_DirectSales
      .Data = lc_RC1099.MISC_Data

      ' The abbreviation is copied even when empty, because the tax loop below matches rows
      ' against it. The state's withholding account number is fetched only when a state is
      ' present.
      .State0.Abbreviation = au_F1099Item.State0
      If au_F1099Item.State0 <> "" Then                 'STATE 0
        .State0.Number = clsCoState.GetAccountWH(au_F1099Item.State0)
        ' For abbreviation NE, an account number longer than seven characters is cut to its final
        ' seven; an 11-character number, for example, loses its first four.
        If .State0.Abbreviation = "NE" AndAlso .State0.Number.Length > 7 Then
          .State0.Number = .State0.Number.Substring(.State0.Number.Length - 7)
        End If
      End If

      .State1.Abbreviation = au_F1099Item.State1
      If au_F1099Item.State1 <> "" Then                 'STATE 1
        .State1.Number = clsCoState.GetAccountWH(au_F1099Item.State1)
        If .State1.Abbreviation = "NE" AndAlso .State1.Number.Length > 7 Then
          .State1.Number = .State1.Number.Substring(.State1.Number.Length - 7)
        End If
      End If
    End With

    lo_Command = New OleDb.OleDbCommand
    lo_Command.Connection = go_Company.Connection

    ' Components are read for all of the recipient's historical payments and summed per form box
    ' below. The WHERE clause limits only the recipient and the payment status.
    lo_Command.CommandText = 
      "SELECT aPaCmp.Amount, aCoCmp.Box " &
      "FROM aPa " &
      "INNER JOIN (aCoCmp INNER JOIN aPaCmp ON aCoCmp.Id = aPaCmp.IdCoCmp) ON aPa.Id = aPaCmp.IdPa " &
      "WHERE aPa.IdRc = " & lu_1099MISC.Common.IdRc & 
      " AND aPa.Status = " & CInt(cEnumB.Status._Historical)
    lo_Reader = lo_Command.ExecuteReader

    Do While lo_Reader.Read

      ' The component's Box decides which MISC field receives its Amount, and boxes not listed are
      ' ignored. Each field starts at zero in the new structure, so the sums need no
      ' initialisation.
      Select Case CType(lo_Reader.Item("Box"), cEnum.Form1099Box)
        Case cEnum.Form1099Box.Income1Rents
          lu_1099MISC.Rents = lu_1099MISC.Rents + lo_Reader.Item("Amount")
        Case cEnum.Form1099Box.Income2Royalties
          lu_1099MISC.Royalties = lu_1099MISC.Royalties + lo_Reader.Item("Amount")
        Case cEnum.Form1099Box.Income3OtherIncome
          lu_1099MISC.OtherIncome = lu_1099MISC.OtherIncome + lo_Reader.Item("Amount")
        Case cEnum.Form1099Box.Income5FishingBoat
          lu_1099MISC.FishingBoat = lu_1099MISC.FishingBoat + lo_Reader.Item("Amount")
        Case cEnum.Form1099Box.Income6MedicalPayments
          lu_1099MISC.MedicalPayments = lu_1099MISC.MedicalPayments + lo_Reader.Item("Amount")
        Case cEnum.Form1099Box.Income7NonEmployeeCompensation
          lu_1099MISC.NonEmployeeCompensation = lu_1099MISC.NonEmployeeCompensation + lo_Reader.Item("Amount")
        Case cEnum.Form1099Box.Income8Substitute
          lu_1099MISC.InLieuOfDividend = lu_1099MISC.InLieuOfDividend + lo_Reader.Item("Amount")
        Case cEnum.Form1099Box.Income10CropInsurance
          lu_1099MISC.CropInsurance = lu_1099MISC.CropInsurance + lo_Reader.Item("Amount")
        Case cEnum.Form1099Box.Income11ExcessGoldenParachute
          lu_1099MISC.GoldenParachute = lu_1099MISC.GoldenParachute + lo_Reader.Item("Amount")
        Case cEnum.Form1099Box.Income14Attorney
          lu_1099MISC.Attorney = lu_1099MISC.Attorney + lo_Reader.Item("Amount")
        Case cEnum.Form1099Box.Income15Section409ADeferrals
          lu_1099MISC.Section409ADeferrals = lu_1099MISC.Section409ADeferrals + lo_Reader.Item("Amount")
        Case cEnum.Form1099Box.Income16Section409AIncome
          lu_1099MISC.Section409AIncome = lu_1099MISC.Section409AIncome + lo_Reader.Item("Amount")
          ' A Section 409A income component adds to both its own field and
          ' NonEmployeeCompensation. Example: 1000 in the non-employee box and 500 in the 409A
          ' income box give NonEmployeeCompensation 1500 and Section409AIncome 500.
          lu_1099MISC.NonEmployeeCompensation = lu_1099MISC.NonEmployeeCompensation + lo_Reader.Item("Amount")
      End Select
    Loop

    lo_Reader.Close()

    lo_Command.CommandText = 
      "SELECT aPaTax.Pot, aPaTax.Amount, aCoTax.Box, aCoTax.TaxState " & 
      "FROM aPa " &
      "INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) ON aPa.Id = aPaTax.IdPa " &
      "WHERE aPa.IdRc = " & lu_1099MISC.Common.IdRc & " AND aPa.Status = " & CInt(cEnumB.Status._Historical)
    ' Tax rows join each payment to its tax definition. Box and TaxState come from aCoTax, while
    ' Pot and Amount come from the payment's tax line.
    lo_Reader = lo_Command.ExecuteReader

    Do While lo_Reader.Read
      Select Case CType(lo_Reader.Item("Box"), cEnum.Form1099Box)
        Case cEnum.Form1099Box.Box4Withholding
          lu_1099MISC.FederalTax = lu_1099MISC.FederalTax + lo_Reader.Item("Amount")
        Case cEnum.Form1099Box.Box16MISCState
          ' Only states placed on this entry receive wages and tax. A row for a state carried on
          ' another entry of the same recipient matches neither slot and is dropped here. Pot, the
          ' taxable base, goes to Wages, and Amount, the withheld tax, goes to Tax.
          If (lo_Reader.Item("TaxState") = lu_1099MISC.State0.Abbreviation) Then 'State 0
            lu_1099MISC.State0.Wages += lo_Reader.Item("Pot")
            lu_1099MISC.State0.Tax += lo_Reader.Item("Amount")
          ElseIf (lo_Reader.Item("TaxState") = lu_1099MISC.State1.Abbreviation) Then 'State 1
            lu_1099MISC.State1.Wages += lo_Reader.Item("Pot")
            lu_1099MISC.State1.Tax += lo_Reader.Item("Amount")
          End If
      End Select
    Loop

    lo_Reader.Close()

    Return lu_1099MISC

  End Function
  ''' <summary>
  ''' Follows the same shape as GetDataMISC for DIV: header and recipient details, then component
  ''' sums by box and tax sums by box. The record has no state slots, so every entry of a recipient
  ''' gets the same totals. ReportCode bits on each component mark which amounts also count toward
  ''' Qualified and GainPostMay5.
  ''' </summary>
  Friend Shared Function GetDataDIV(ByVal au_F1099Item As F1099ListType, Optional ByVal ab_StandardName As Boolean = False) As F1099DIVType

    '----------------------------------------------------------------------------------------------------------
    'Description: Get information for printing 1099 DIV
    '----------------------------------------------------------------------------------------------------------

    '--- Variables ---
    Dim lo_Command As OleDb.OleDbCommand
    Dim lo_Reader As OleDb.OleDbDataReader
    Dim lu_1099DIV As F1099DIVType
    Dim lb_AmountQualifies As Boolean
    Dim lb_AmountIsPostMay5 As Boolean
    Dim ln_Amount As Decimal
    Dim le_NameFormat As cEnum.FormatName
    Dim lc_RCum As clsRc
    Dim lc_RC1099 As clsRc1099
   
    'Get information about this item
    If ab_StandardName Then
      le_NameFormat = cEnum.FormatName._Standard
    Else
      le_NameFormat = CInt(go_Company.GetSetting("Report:TX_Form1099_DIV", "Name Format", CInt(cEnum.FormatName._Default)))
    End If

    lc_RCum = New clsRc(au_F1099Item.IdRc)
    lc_RC1099 = New clsRc1099(au_F1099Item.IdRc)

    'Load individual fields                       
    With lu_1099DIV
      .Common.IdRc = lc_RCum.Id
      .Common.ControlNumber = au_F1099Item.ControlNumber
      .Common.IsPrimary = au_F1099Item.IsPrimary
      .Common.Name = lc_RCum.Name.FormattedAs(le_NameFormat)

      If lc_RCum.FederalEIN = "" Then
        If lc_RCum.SSAN = "" Then
          .Common.TINType = ppTINType.Blank
          .Common.TIN = ""
        Else
          .Common.TINType = ppTINType.SSAN
          .Common.TIN = lc_RCum.SSAN
        End If
      Else
        .Common.TINType = ppTINType.EIN
        .Common.TIN = lc_RCum.FederalEIN
      End If

      .Common.Address = lc_RCum.Address
      .Common.Account = lc_RCum.Account
      .Common.CheckVoid = lc_RC1099.CheckVoid
      .Common.CheckCorrected = lc_RC1099.CheckCorrected
      .Check2ndTIN = lc_RC1099.Check2ndTIN
    End With

    lo_Command = New OleDb.OleDbCommand
    lo_Command.Connection = go_Company.Connection

    'Get Wages I.E earnings
    lo_Command.CommandText = 
      "SELECT aPaCmp.Amount, aCoCmp.ReportCode, aCoCmp.Box " &
      "FROM aPa " & 
      "INNER JOIN (aCoCmp INNER JOIN aPaCmp ON aCoCmp.Id = aPaCmp.IdCoCmp) ON aPa.Id = aPaCmp.IdPa " &
      "WHERE aPa.IdRc = " & lu_1099DIV.Common.IdRc & " AND aPa.Status = " & CInt(cEnumB.Status._Historical)
    lo_Reader = lo_Command.ExecuteReader

    Do While lo_Reader.Read
      ' ReportCode is a bit set. Bit 4096 also adds an ordinary dividend to Qualified, and bit
      ' 8192 also adds a capital gain amount to GainPostMay5. Example: ReportCode 12288 (4096 +
      ' 8192) sets both flags, while 8192 alone sets only the second.
      lb_AmountQualifies = ((lo_Reader.Item("ReportCode") And 4096) = 4096)
      lb_AmountIsPostMay5 = ((lo_Reader.Item("ReportCode") And 8192) = 8192)
      ln_Amount = lo_Reader.Item("Amount")
      ' Every capital gain box also adds to GainTotal, and only box 2a feeds Gain5Year. Example:
      ' 100 in 2a and 40 in 2b give GainTotal 140, Gain5Year 100 and Gain1250 40. Qualified is a
      ' subset of Ordinary, since its amounts are added to both.
      Select Case CType(lo_Reader.Item("Box"), cEnum.Form1099Box)
        Case cEnum.Form1099Box.Income1aTotalOrdinary
          lu_1099DIV.Ordinary += ln_Amount
          If lb_AmountQualifies Then lu_1099DIV.Qualified += ln_Amount
        Case cEnum.Form1099Box.Income2aTotalCapitalGain
          lu_1099DIV.Gain5Year += ln_Amount
          lu_1099DIV.GainTotal += ln_Amount
          If lb_AmountIsPostMay5 Then lu_1099DIV.GainPostMay5 += ln_Amount
        Case cEnum.Form1099Box.Income2bSection1250Gain
          lu_1099DIV.Gain1250 += ln_Amount
          lu_1099DIV.GainTotal += ln_Amount
          If lb_AmountIsPostMay5 Then lu_1099DIV.GainPostMay5 += ln_Amount
        Case cEnum.Form1099Box.Income2cSection1202Gain
          lu_1099DIV.Gain1202 += ln_Amount
          lu_1099DIV.GainTotal += ln_Amount
          If lb_AmountIsPostMay5 Then lu_1099DIV.GainPostMay5 += ln_Amount
        Case cEnum.Form1099Box.Income2dCollectiblesGain28
          lu_1099DIV.Gain28 += ln_Amount
          lu_1099DIV.GainTotal += ln_Amount
          If lb_AmountIsPostMay5 Then lu_1099DIV.GainPostMay5 += ln_Amount
        Case cEnum.Form1099Box.Income3Nontaxable
          lu_1099DIV.Nontaxable += ln_Amount
        Case cEnum.Form1099Box.Income6Cash
          lu_1099DIV.Cash += ln_Amount
        Case cEnum.Form1099Box.Income6NonCash
          lu_1099DIV.NonCash += ln_Amount
      End Select
    Loop

    lo_Reader.Close()

    'Get all the tax information
    lo_Command.CommandText = 
      "SELECT aPaTax.Pot, aPaTax.Amount, aCoTax.Id, aCoTax.Box, aCoTax.TaxState " & 
      "FROM aPa " &
      "INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) ON aPa.Id = aPaTax.IdPa " &
      "WHERE aPa.IdRc = " & lu_1099DIV.Common.IdRc & " AND aPa.Status = " & CInt(cEnumB.Status._Historical)
    lo_Reader = lo_Command.ExecuteReader

    ' ForeignCountry first holds the aCoTax Id as text and is replaced by that tax's title after
    ' the loop. Starting it at "" lets the later test tell whether any foreign tax row was seen.
    lu_1099DIV.ForeignCountry = ""
    Do While lo_Reader.Read
      ln_Amount = lo_Reader.Item("Amount")
      Select Case CType(lo_Reader.Item("Box"), cEnum.Form1099Box)
        Case cEnum.Form1099Box.BoxA4Withholding
          lu_1099DIV.FederalTax += ln_Amount
        Case cEnum.Form1099Box.BoxB7ForeignTax
          lu_1099DIV.ForeignTax += ln_Amount
          ' With several foreign tax rows, the Id of the last row read is kept. ForeignTax is
          ' therefore the sum of all such rows, while the country name comes from one of them.
          lu_1099DIV.ForeignCountry = lo_Reader.Item("Id")
        Case cEnum.Form1099Box.BoxE9InvestmentExpenses
          lu_1099DIV.InvestmentExpense += ln_Amount
      End Select
    Loop

    lo_Reader.Close()

    'If required get the name of the foreign country
    If lu_1099DIV.ForeignCountry <> "" Then
      ' CInt converts the stored Id text back to an integer for clsCoTax.GetTitle. Example: a
      ' foreign tax row with Id 17 leaves "17", which becomes the title of tax 17.
      lu_1099DIV.ForeignCountry = clsCoTax.GetTitle(CInt(lu_1099DIV.ForeignCountry))
    End If

    Return lu_1099DIV

  End Function
  ''' <summary>
  ''' Builds the F1099INTType for one entry. Header and TIN rules match GetDataMISC. Components feed
  ''' Interest and SavingsBonds, and tax rows feed federal withholding, foreign tax, early
  ''' withdrawal and investment expense. The record has no state or local slots, so the entry's
  ''' State and IdLocal fields play no part here.
  ''' </summary>
  Friend Shared Function GetDataINT(ByVal au_F1099Item As F1099ListType, Optional ByVal ab_StandardName As Boolean = False) As F1099INTType

    '----------------------------------------------------------------------------------------------------------
    'Description: Get information for printing 1099 INT
    '----------------------------------------------------------------------------------------------------------

    '--- Variables ---
    Dim lo_Command As OleDb.OleDbCommand
    Dim lo_Reader As OleDb.OleDbDataReader
    Dim lu_1099INT As F1099INTType
    Dim le_NameFormat As cEnum.FormatName
    Dim lc_RCum As clsRc
    Dim lc_RC1099 As clsRc1099
    
    'Info about this item
    If ab_StandardName Then
      le_NameFormat = cEnum.FormatName._Standard
    Else
      le_NameFormat = CInt(go_Company.GetSetting("Report:TX_Form1099_INT", "Name Format", CInt(cEnum.FormatName._Default)))
    End If

    lc_RCum = New clsRc(au_F1099Item.IdRc)
    lc_RC1099 = New clsRc1099(au_F1099Item.IdRc)

    'Load individual fields                  
    With lu_1099INT
      .Common.IdRc = lc_RCum.Id
      .Common.ControlNumber = au_F1099Item.ControlNumber
      .Common.IsPrimary = au_F1099Item.IsPrimary
      .Common.Name = lc_RCum.Name.FormattedAs(le_NameFormat)

      If lc_RCum.FederalEIN = "" Then
        If lc_RCum.SSAN = "" Then
          .Common.TINType = ppTINType.Blank
          .Common.TIN = ""
        Else
          .Common.TINType = ppTINType.SSAN
          .Common.TIN = lc_RCum.SSAN
        End If
      Else   'EIN takes presidence
        .Common.TINType = ppTINType.EIN
        .Common.TIN = lc_RCum.FederalEIN
      End If

      .Common.Address = lc_RCum.Address
      .Common.Account = lc_RCum.Account
      .Common.CheckVoid = lc_RC1099.CheckVoid
      .Common.CheckCorrected = lc_RC1099.CheckCorrected

      ' RTN comes from the recipient's 1099 record, and Fill_INT prints it only on the primary
      ' entry.
      .RTN = lc_RC1099.INT_RTN
      .Check2ndTIN = lc_RC1099.Check2ndTIN
     
    End With

    lo_Command = New OleDb.OleDbCommand
    lo_Command.Connection = go_Company.Connection

    lo_Command.CommandText =
    "SELECT aPaCmp.Amount, aCoCmp.Box " &
    "FROM aPa " &
    "INNER JOIN (aCoCmp INNER JOIN aPaCmp ON aCoCmp.Id = aPaCmp.IdCoCmp) ON aPa.Id = aPaCmp.IdPa " &
    "WHERE aPa.IdRc = " & lu_1099INT.Common.IdRc & " AND aPa.Status = " & CInt(cEnumB.Status._Historical)
    lo_Reader = lo_Command.ExecuteReader

    Do While lo_Reader.Read
      Select Case CType(lo_Reader.Item("Box"), cEnum.Form1099Box)
        Case cEnum.Form1099Box.Income1Interest
          lu_1099INT.Interest = lu_1099INT.Interest + lo_Reader.Item("Amount")
        Case cEnum.Form1099Box.Income3US
          lu_1099INT.SavingsBonds = lu_1099INT.SavingsBonds + lo_Reader.Item("Amount")
      End Select
    Loop

    lo_Reader.Close()

    'Get all the tax information
    lo_Command.CommandText =
      "SELECT aPaTax.Pot, aPaTax.Amount, aCoTax.Id, aCoTax.Box, aCoTax.TaxState " &
      "FROM aPa " &
      "INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) ON aPa.Id = aPaTax.IdPa " &
      "WHERE aPa.IdRc = " & lu_1099INT.Common.IdRc & " AND aPa.Status = " & CInt(cEnumB.Status._Historical)
    lo_Reader = lo_Command.ExecuteReader

    lu_1099INT.ForeignCountry = ""
    Do While lo_Reader.Read
      Select Case CType(lo_Reader.Item("Box"), cEnum.Form1099Box)
        Case cEnum.Form1099Box.BoxA4Withholding
          lu_1099INT.FederalTax = lu_1099INT.FederalTax + lo_Reader.Item("Amount")
        Case cEnum.Form1099Box.BoxB7ForeignTax
          lu_1099INT.ForeignTax = lu_1099INT.ForeignTax + lo_Reader.Item("Amount")
          ' As in GetDataDIV, the country is the Id of the last foreign tax row read, kept as text
          ' until the title lookup below.
          lu_1099INT.ForeignCountry = lo_Reader.Item("Id")
        Case cEnum.Form1099Box.BoxG2EarlyWithdrawal
          lu_1099INT.EarlyWithdrawal = lu_1099INT.EarlyWithdrawal + lo_Reader.Item("Amount")
        Case cEnum.Form1099Box.BoxE9InvestmentExpenses
          lu_1099INT.InvestmentExpense = lu_1099INT.InvestmentExpense + lo_Reader.Item("Amount")
      End Select
    Loop

    lo_Reader.Close()

    'If required get the name of the foreign country
    If lu_1099INT.ForeignCountry <> "" Then
      lu_1099INT.ForeignCountry = clsCoTax.GetTitle(CInt(lu_1099INT.ForeignCountry))
    End If

    Return lu_1099INT

  End Function
  ''' <summary>
  ''' Builds the F1099RType for one entry. Plan-level values (checkboxes, capital gain,
  ''' contributions, appreciation, percentages, distribution codes) are copied straight from
  ''' clsRc1099 and clsRc. Gross distribution, taxable amount, federal tax and the state and local
  ''' lines are summed from historical payment rows. The state and local slots come from the entry,
  ''' so each entry shows only its own two states and two locals.
  ''' </summary>
  Friend Shared Function GetDataR(ByVal au_F1099Item As F1099ListType, Optional ByVal ab_StandardName As Boolean = False) As F1099RType

    '----------------------------------------------------------------------------------------------------------
    'Description: Get information for printing 1099 R
    '----------------------------------------------------------------------------------------------------------

    '--- Variables ---
    Dim lo_Command As OleDb.OleDbCommand
    Dim lo_Reader As OleDb.OleDbDataReader
    Dim lu_1099R As F1099RType
    Dim le_NameFormat As cEnum.FormatName
    Dim lc_RCum As clsRc
    Dim lc_RC1099 As clsRc1099
  
    'Get Information about this item
    If ab_StandardName Then
      le_NameFormat = cEnum.FormatName._Standard
    Else
      le_NameFormat = CInt(go_Company.GetSetting("Report:TX_Form1099_r", "Name Format", CInt(cEnum.FormatName._Default)))
    End If

    lc_RCum = New clsRc(au_F1099Item.IdRc)
    lc_RC1099 = New clsRc1099(au_F1099Item.IdRc)

    'Load individual fields                  
    With lu_1099R
      .Common.IdRc = lc_RCum.Id
      .Common.ControlNumber = au_F1099Item.ControlNumber
      .Common.IsPrimary = au_F1099Item.IsPrimary
      .Common.Name = lc_RCum.Name.FormattedAs(le_NameFormat)
      If lc_RCum.FederalEIN = "" Then
        If lc_RCum.SSAN = "" Then
          .Common.TINType = ppTINType.Blank
          .Common.TIN = ""
        Else
          .Common.TINType = ppTINType.SSAN
          .Common.TIN = lc_RCum.SSAN
        End If
      Else   'EIN takes presidence
        .Common.TINType = ppTINType.EIN
        .Common.TIN = lc_RCum.FederalEIN
      End If

      .Common.Address = lc_RCum.Address
      .Common.Account = lc_RCum.Account
      .Common.CheckVoid = lc_RC1099.CheckVoid
      .Common.CheckCorrected = lc_RC1099.CheckCorrected

      .CheckNotDetermined = lc_RC1099.R_CheckNotDetermined
      .CheckTotalDistribution = lc_RC1099.R_CheckTotalDistribution
      .CapitalGain = lc_RC1099.R_CapitalGain
      .Contributions = lc_RC1099.R_Contributions
      .Appreciation = lc_RC1099.R_Appreciation
      .DistributionCodes = lc_RCum.DistributionCodes
      .CheckIRASEPSIMPLE = lc_RCum.IsIRASEPSIMPLE
      .Other = lc_RC1099.R_Other
      .OtherPercent = lc_RC1099.R_OtherPercent
      .PercentOfTotal = lc_RC1099.R_PercentOfTotal
      .TotalContribution = lc_RC1099.R_TotalContribution

      .State0.Abbreviation = au_F1099Item.State0
      If au_F1099Item.State0 <> "" Then                 'STATE 0
        .State0.Number = clsCoState.GetAccountWH(au_F1099Item.State0)
        If .State0.Abbreviation = "NE" AndAlso .State0.Number.Length > 7 Then
          .State0.Number = .State0.Number.Substring(.State0.Number.Length - 7)
        End If
      End If
      .State1.Abbreviation = au_F1099Item.State1
      If au_F1099Item.State1 <> "" Then                 'STATE 1
        .State1.Number = clsCoState.GetAccountWH(au_F1099Item.State1)
        If .State1.Abbreviation = "NE" AndAlso .State1.Number.Length > 7 Then
          .State1.Number = .State1.Number.Substring(.State1.Number.Length - 7)
        End If
      End If
      ' An IdLocal of 0 marks an empty slot. Otherwise the local's id is kept for matching tax
      ' rows, and its title becomes the printed name.
      If au_F1099Item.IdLocal0 <> 0 Then
        .Local0.IdCoTax = au_F1099Item.IdLocal0
        .Local0.Name = clsCoTax.GetTitle(au_F1099Item.IdLocal0)
      End If
      If au_F1099Item.IdLocal1 <> 0 Then
        .Local1.IdCoTax = au_F1099Item.IdLocal1
        .Local1.Name = clsCoTax.GetTitle(au_F1099Item.IdLocal1)
      End If
    End With

    lo_Command = New OleDb.OleDbCommand
    lo_Command.Connection = go_Company.Connection

    'Find values for these fields
    lo_Command.CommandText = 
        "SELECT aPaCmp.Amount, aCoCmp.Box, aCoCmp.ReportCode " &
        "FROM aPa " &
        "INNER JOIN " &
        "(aCoCmp INNER JOIN aPaCmp ON aCoCmp.Id = aPaCmp.IdCoCmp) ON aPa.Id = aPaCmp.IdPa " &
        "WHERE aPa.IdRc = " & lu_1099R.Common.IdRc & " AND aPa.Status = " & CInt(cEnumB.Status._Historical)
    lo_Reader = lo_Command.ExecuteReader

    Dim li_Box As cEnum.Form1099Box
    
    Do While lo_Reader.Read
      li_Box = CType(lo_Reader.Item("Box"), cEnum.Form1099Box)
      ' Only Box1GrossProceeds components count toward GrossDistribution. The ReportCode test that
      ' follows runs for every component, whatever its box.
      If li_Box = cEnum.Form1099Box.Box1GrossProceeds Then 'Gross distribution
        lu_1099R.GrossDistribution = lu_1099R.GrossDistribution + lo_Reader.Item("Amount")
      End If
      ' Bit 16384 of ReportCode adds the component's Amount to IRASEPSIMPLEDistribution. This test
      ' is independent of the gross test, so one component can feed both totals.
      If (lo_Reader.Item("ReportCode") And 16384) = 16384 Then
        lu_1099R.IRASEPSIMPLEDistribution += lo_Reader.Item("Amount")
      End If
    Loop
    lo_Reader.Close()

    'Get all the tax information
    lo_Command.CommandText = 
      "SELECT aPaTax.Pot, aPaTax.Amount, aCoTax.Box, aCoTax.Anchor, aCoTax.TaxState, aCoTax.Id " &
      "FROM aPa " &
      "INNER JOIN (aCoTax INNER JOIN aPaTax ON aCoTax.Id = aPaTax.IdCoTax) ON aPa.Id = aPaTax.IdPa " &
      "WHERE aPa.IdRc = " & lu_1099R.Common.IdRc & " AND aPa.Status = " & CInt(cEnumB.Status._Historical)
    lo_Reader = lo_Command.ExecuteReader

    Do While lo_Reader.Read
      Select Case CType(lo_Reader.Item("Box"), cEnum.Form1099Box)
        Case cEnum.Form1099Box.Income5Withholding 'Fedrl Tax withb @ i preset rate
          ' Every withholding row adds its Amount to FederalTax, but an OASDI-anchored row adds
          ' nothing to TaxableAmount. Example: a regular row with Pot 5000 and Amount 500, plus an
          ' OASDI row with Pot 5000 and Amount 310, give TaxableAmount 5000 and FederalTax 810.
          If lo_Reader.Item("Anchor") <> cEnumB.StateWH._OASDI Then              'No taxable amount for OASDI
            lu_1099R.TaxableAmount = lu_1099R.TaxableAmount + lo_Reader.Item("Pot")
          End If
          lu_1099R.FederalTax = lu_1099R.FederalTax + lo_Reader.Item("Amount")
        Case cEnum.Form1099Box.SitWH
          ' State rows are matched to State0 first, then to State1. An SUI-anchored row adds its
          ' tax but not its Pot to Wages. Rows for states not on this entry match neither slot and
          ' are dropped.
          If (lo_Reader.Item("TaxState") = lu_1099R.State0.Abbreviation) Then 'State 0
            If lo_Reader.Item("Anchor") <> cEnumB.StateWH._SUI Then           'No wages for SUI
              lu_1099R.State0.Wages = lu_1099R.State0.Wages + lo_Reader.Item("Pot")
            End If
            lu_1099R.State0.Tax = lu_1099R.State0.Tax + lo_Reader.Item("Amount")
          ElseIf (lo_Reader.Item("TaxState") = lu_1099R.State1.Abbreviation) Then 'State 1
            If lo_Reader.Item("Anchor") <> cEnumB.StateWH._SUI Then           'No wages for SUI
              lu_1099R.State1.Wages = lu_1099R.State1.Wages + lo_Reader.Item("Pot")
            End If
            lu_1099R.State1.Tax = lu_1099R.State1.Tax + lo_Reader.Item("Amount")
          End If
        Case cEnum.Form1099Box.Income6Local
          ' Local rows are matched by aCoTax Id against the entry's two local slots, and an unused
          ' slot holds 0.
          If lo_Reader.Item("Id") = lu_1099R.Local0.IdCoTax Then 'Local 0
            lu_1099R.Local0.Wages = lu_1099R.Local0.Wages + lo_Reader.Item("Pot")
            lu_1099R.Local0.Tax = lu_1099R.Local0.Tax + lo_Reader.Item("Amount")
          ElseIf lo_Reader.Item("Id") = lu_1099R.Local1.IdCoTax Then 'Local 1
            lu_1099R.Local1.Wages = lu_1099R.Local1.Wages + lo_Reader.Item("Pot")
            lu_1099R.Local1.Tax = lu_1099R.Local1.Tax + lo_Reader.Item("Amount")
          End If
      End Select
    Loop

    lo_Reader.Close()

    Return lu_1099R

  End Function

#Region "MISC"

  ''' <summary>
  ''' Prints one page of MISC forms in two slots, the top at Y 32 and the bottom at Y 582. MiscIntB
  ''' tells which slot to fill next and PrintIndex which entry; both persist on go_RpController
  ''' across calls. In batch mode (PrintCount 0), consecutive entries fill the slots and
  ''' HasMorePages is raised while entries remain. Otherwise the entry at ItemIndex is used for each
  ''' slot printed. MiscIntC holds the paper option, which decides whether a background is drawn and
  ''' which Fill routines run.
  ''' </summary>
  Public Shared Sub PrintPageMISC(ByVal PArgs As PrintPageEventArgs)

    '----------------------------------------------------------------------------------------------------------
    'Description: Prepares data ready for printing
    '----------------------------------------------------------------------------------------------------------

    '--- Variables ---
    Dim li_PrintOption As cEnumB.Form1099Option
    Dim lf_Font As Font                 'Body font
    Dim lb_Brush As System.Drawing.Brush   'Color Brush
    Dim lo_OffSet As Point
    Dim lo_1099 As F1099MISCType       'Master data store
    Dim lu_Item As F1099ListType

    'Initialize
    li_PrintOption = go_RpController.MiscIntC
    lf_Font = go_RpController.BodyFont
    lb_Brush = New SolidBrush(Color.Black)
    ' The page defaults to being the last one; only the end of the bottom slot in batch mode sets
    ' this back to True.
    PArgs.HasMorePages = False

    'Create an offset that allows to move the images on page
    If go_RpController.MiscIntB = 0 Then
      ' PrintCount 0 walks the list by PrintIndex. Any other value prints the single entry at
      ' ItemIndex in each slot, though PrintIndex still advances.
      If go_RpController.PrintCount = 0 Then
        lu_Item = CType(go_RpController.Items(go_RpController.PrintIndex), F1099ListType)
      Else
        lu_Item = CType(go_RpController.Items(go_RpController.ItemIndex), F1099ListType)
      End If

      ' Data is recomputed from the database for each slot, using the report's name-format
      ' setting.
      lo_1099 = GetDataMISC(lu_Item, False)

      ' The base offset is the top-left corner of the top form. Only the _Printer_ and _Standard_
      ' options add the LeftRight and UpDown adjustments; the options that draw a background use
      ' the unadjusted offset for both the image and the text.
      lo_OffSet = New Point(40, 32)                          'Calculate the start of the printable area
      Select Case li_PrintOption
        Case cEnumB.Form1099Option._Printer_Original, cEnumB.Form1099Option._Standard_Original
          lo_OffSet.X = lo_OffSet.X + go_RpController.LeftRight
          lo_OffSet.Y = lo_OffSet.Y + go_RpController.UpDown
          ' Original options get the data plus the void and second-TIN marks. Copy A and D get the
          ' data only, and Standard_Void gets the data and the void mark.
          Fill_MISC(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_MISC_Void(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_MISC_2ndTIN(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._Printer_CopyA, cEnumB.Form1099Option._Printer_CopyD
          lo_OffSet.X = lo_OffSet.X + go_RpController.LeftRight
          lo_OffSet.Y = lo_OffSet.Y + go_RpController.UpDown
          Fill_MISC(PArgs.Graphics, lo_OffSet, lo_1099)
          'We just leave things blank for B if C is used
        Case cEnumB.Form1099Option._Standard_Void
          lo_OffSet.X = lo_OffSet.X + go_RpController.LeftRight
          lo_OffSet.Y = lo_OffSet.Y + go_RpController.UpDown
          Fill_MISC(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_MISC_Void(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._MaroonColor_CopyB       'MaroonColor - Copy B (State)
          ' The form image is drawn first and the data is drawn over it, both at the same offset.
          clsForm1099.DrawForm1099_MISC_CopyB(PArgs.Graphics, lo_OffSet, "2006")
          Fill_MISC(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._MaroonCarbonB_CopyB         'MaroonCarbon - Copy B (State) Reversed
          ' Carbon reverse options draw only the background image, with no recipient data.
          clsForm1099.DrawForm1099_MISC_CopyB_Reverse(PArgs.Graphics, lo_OffSet, "2006")
        Case cEnumB.Form1099Option._RedColor_CopyC          'Red-Color - Copy C (Federal)
          clsForm1099.DrawForm1099_MISC_CopyC(PArgs.Graphics, lo_OffSet, "2006")
          Fill_MISC(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_MISC_Void(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_MISC_2ndTIN(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._RedCarbonC_CopyC         'Red-Carbon - Copy C (Federal) Only  
          clsForm1099.DrawForm1099_MISC_CopyC_Reverse(PArgs.Graphics, lo_OffSet, "2006")
        Case cEnumB.Form1099Option._BW_Copy1    'WhitePaper - Two Copies Printed (Wavy Background)
          clsForm1099.DrawForm1099_MISC_Copy1(PArgs.Graphics, lo_OffSet, "2006")
          Fill_MISC(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_MISC_Void(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._BW_Copy2 'WhitePaper - Two Copies Printed (Flat)
          clsForm1099.DrawForm1099_MISC_Copy2(PArgs.Graphics, lo_OffSet, "2006")
          Fill_MISC(PArgs.Graphics, lo_OffSet, lo_1099)
      End Select
      ' PrintIndex advances after every slot, including in single-form mode.
      go_RpController.PrintIndex += 1      '-------------------------- Increment Index
      go_RpController.MiscIntB = 1               'First iteration print option
      If go_RpController.PrintCount = 1 Then          'Printing a single form 
        PArgs.HasMorePages = False                        'We are done, stop printing
      End If
      ' When the top slot used the last entry, the page ends here with HasMorePages False, and
      ' MiscIntB is left at 1 on this exit.
      If go_RpController.PrintIndex > go_RpController.Items.Count - 1 Then
        Exit Sub
      End If
    End If

    ' This block runs either straight after the top slot on the same page, or as the first slot of
    ' this call when MiscIntB was already 1 on entry.
    If go_RpController.MiscIntB = 1 Then
      If go_RpController.PrintCount = 0 Then
        lu_Item = CType(go_RpController.Items(go_RpController.PrintIndex), F1099ListType)
      Else
        lu_Item = CType(go_RpController.Items(go_RpController.ItemIndex), F1099ListType)
      End If
      lo_1099 = GetDataMISC(lu_Item, False)

      ' The bottom slot sits 550 units below the top one, and the same LeftRight and UpDown
      ' adjustments apply to it.
      lo_OffSet = New Point(40, 582)                         'Calculate the start of the printable area
      Select Case li_PrintOption
        Case cEnumB.Form1099Option._Printer_Original, cEnumB.Form1099Option._Standard_Original
          lo_OffSet.X = lo_OffSet.X + go_RpController.LeftRight
          lo_OffSet.Y = lo_OffSet.Y + go_RpController.UpDown
          Fill_MISC(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_MISC_Void(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_MISC_2ndTIN(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._Printer_CopyA, cEnumB.Form1099Option._Printer_CopyD
          lo_OffSet.X = lo_OffSet.X + go_RpController.LeftRight
          lo_OffSet.Y = lo_OffSet.Y + go_RpController.UpDown
          Fill_MISC(PArgs.Graphics, lo_OffSet, lo_1099)
          'We just leave things blank for B if C is used
        Case cEnumB.Form1099Option._Standard_Void
          lo_OffSet.X = lo_OffSet.X + go_RpController.LeftRight
          lo_OffSet.Y = lo_OffSet.Y + go_RpController.UpDown
          Fill_MISC(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_MISC_Void(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._MaroonColor_CopyB       'MaroonColor - Copy B (State)
          clsForm1099.DrawForm1099_MISC_CopyB(PArgs.Graphics, lo_OffSet, "2006")
          Fill_MISC(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._MaroonCarbonB_CopyB         'MaroonCarbon - Copy B (State) Reversed
          clsForm1099.DrawForm1099_MISC_CopyB_Reverse(PArgs.Graphics, lo_OffSet, "2006")
        Case cEnumB.Form1099Option._RedColor_CopyC          'Red-Color - Copy C (Federal)
          clsForm1099.DrawForm1099_MISC_CopyC(PArgs.Graphics, lo_OffSet, "2006")
          Fill_MISC(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_MISC_Void(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_MISC_2ndTIN(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._RedCarbonC_CopyC         'Red-Carbon - Copy C (Federal) Only     
          clsForm1099.DrawForm1099_MISC_CopyC_Reverse(PArgs.Graphics, lo_OffSet, "2006")
        Case cEnumB.Form1099Option._BW_Copy1    'WhitePaper - Two Copies Printed (Wavy Background)
          clsForm1099.DrawForm1099_MISC_Copy1(PArgs.Graphics, lo_OffSet, "2006")
          Fill_MISC(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_MISC_Void(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._BW_Copy2 'WhitePaper - Two Copies Printed (Flat)
          clsForm1099.DrawForm1099_MISC_Copy2(PArgs.Graphics, lo_OffSet, "2006")
          Fill_MISC(PArgs.Graphics, lo_OffSet, lo_1099)
      End Select
      go_RpController.PrintIndex += 1      '-------------------------- Increment Index
      ' Resetting MiscIntB makes the next page start in the top slot.
      go_RpController.MiscIntB = 0              'Reset Flag for next page
      ' Another page is requested only in batch mode, and only while PrintIndex still points
      ' inside Items. Example with 5 entries: pages one and two hold entries 0-1 and 2-3, and page
      ' three prints entry 4 in the top slot and stops there.
      If go_RpController.PrintCount = 0 Then
        If go_RpController.PrintIndex <= go_RpController.Items.Count - 1 Then
          PArgs.HasMorePages = True
        End If
      Else
        PArgs.HasMorePages = False
      End If
    End If

  End Sub
  ''' <summary>
  ''' Draws an X in the VOID box when the recipient's 1099 record has CheckVoid set. The mark sits
  ''' 192 units right of the slot offset and 17 units above it, on the same line as the CORRECTED
  ''' mark that Fill_MISC draws at 272.
  ''' </summary>
  Private Shared Sub Fill_MISC_Void(ByVal ao_Graphics As Graphics, ByVal ao_OffSet As Point, ByVal au_1099MISC As F1099MISCType)

    '----------------------------------------------------------------------------------------------------------
    'Config info: £(58.7p/p)
    '----------------------------------------------------------------------------------------------------------

    '--- Variables ---
    Dim ln_X As Single                'Top corner of page
    Dim ln_Y As Single

    'Initialize
    ln_X = ao_OffSet.X
    ln_Y = ao_OffSet.Y

    If au_1099MISC.Common.CheckVoid Then
      ao_Graphics.DrawString("X", go_RpController.BodyFont, New SolidBrush(Color.Black), ln_X + 192, ln_Y - 17)
    End If

  End Sub
  ''' <summary>
  ''' Draws an X in the second-TIN-notice box, 305 units right of the slot offset on row 24, that
  ''' is, Y + 24 × 16.66667 − 17, about Y + 383.
  ''' </summary>
  Private Shared Sub Fill_MISC_2ndTIN(ByVal ao_Graphics As Graphics, ByVal ao_OffSet As Point, ByVal au_1099MISC As F1099MISCType)

    '----------------------------------------------------------------------------------------------------------
    'Config info: £(58.7p/p)
    '----------------------------------------------------------------------------------------------------------

    '--- Variables ---
    Dim ln_LineHeight As Single       'Line height
    Dim ln_X As Single                'Top corner of page
    Dim ln_Y As Single

    'Initialize
    ln_LineHeight = 16.66667F
    ln_X = ao_OffSet.X
    ln_Y = ao_OffSet.Y

    If au_1099MISC.Check2ndTIN Then
      Dim brush As SolidBrush
      brush = New SolidBrush(Color.Black)

      ao_Graphics.DrawString("X", go_RpController.BodyFont, brush, ln_X + 305, ln_Y + ln_LineHeight * 24 - 17)
    End If

  End Sub
  ''' <summary>
  ''' Draws all MISC text for one slot on a grid. Rows sit at multiples of 16.66667 (100/6) below
  ''' the offset, less 17. Money is right-aligned against ColumnL (X + 479) or ColumnR (X + 619) by
  ''' subtracting its measured width. Payer details are always drawn. Money boxes print only on the
  ''' primary entry and only when non-zero, while checkboxes and state lines print on every entry
  ''' that has them.
  ''' </summary>
  Private Shared Sub Fill_MISC(ByVal ao_Graphics As Graphics, ByVal ao_OffSet As Point, ByVal au_1099MISC As F1099MISCType)

    '--- Variables ---
    Dim ln_LineHeight As Single       'Line height
    Dim ln_TextHeight As Single       'Height of a line of text in the body font
    Dim ln_X As Single                'Top corner of page
    Dim ln_Y As Single
    Dim ln_ColumnL As Single          'Left column
    Dim ln_ColumnR As Single          'Right column
    Dim lp_Pen As System.Drawing.Pen
    Dim lb_Brush As System.Drawing.Brush
    Dim lf_Font As Font
    Dim ls_Text As String             'Text to print
    Dim ln_PostFix As Single

    'Initialize
    ln_LineHeight = 16.66667F
    ln_X = ao_OffSet.X
    ln_Y = ao_OffSet.Y
    ' The extra 20 units shift both right-alignment edges, so changing it moves every amount
    ' column together.
    ln_ColumnL = ln_X + 459 + 20
    ln_ColumnR = ln_X + 599 + 20
    lp_Pen = New Pen(Color.Black)
    lb_Brush = New SolidBrush(Color.Black)
    lf_Font = go_RpController.BodyFont
    ' The body font's measured height sets the spacing of the payer address lines; a larger font
    ' spreads them further apart while the fixed-row fields stay where they are.
    ln_TextHeight = ao_Graphics.MeasureString("X", lf_Font).Height

    Dim ls_Address As String()
    Dim li_Max As Integer
    Dim li_I As Integer

    'Adds the phone number as an extra line if the address consists of fewer than 4 lines
    ls_Address = go_Company.Address.Lines
    ' An upper bound of 3 or more means four or more lines, in which case the telephone is
    ' appended to the final line after three spaces. Example: two lines (upper bound 1) grow to
    ' three with the telephone as the third; four lines (upper bound 3) get it joined to line
    ' four.
    li_Max = ls_Address.GetUpperBound(0)
    If li_Max < 3 Then
      ReDim Preserve ls_Address(li_Max + 1)
      ls_Address(li_Max + 1) = go_Company.GetSetting("Contact", "Telephone", "") 'Only for Company Name altA
    Else
      ls_Address(li_Max) = ls_Address(li_Max) & "   " & go_Company.GetSetting("Contact", "Telephone", "")
    End If

    With ao_Graphics
      If au_1099MISC.Common.CheckCorrected Then      'Corrected
        .DrawString("X", lf_Font, lb_Brush, ln_X + 272, ln_Y - 17)
      End If
      ' The setting is text that converts implicitly to Boolean in this If, so "0" selects the
      ' company name and a non-zero number selects the legal name.
      If go_Company.GetSetting("Identification", "Use Legal Name", "0") Then
        .DrawString(go_Company.GetSetting("Identification", "Legal Name", ""), lf_Font, lb_Brush,
                  ln_X + 15, ln_Y + ln_LineHeight + 13)
      Else
        .DrawString(go_Company.Name, lf_Font, lb_Brush,
                  ln_X + 15, ln_Y + ln_LineHeight + 13)
      End If
      ' Only indices 0 to 3 are drawn, one text height apart, starting one text height below row 2
      ' plus 3. Entries beyond index 3 fall through the Select and are not drawn.
      For li_I = 0 To ls_Address.GetUpperBound(0)
        Select Case li_I
          Case 0
            .DrawString(ls_Address(0), lf_Font, lb_Brush,
                     ln_X + 15, ln_Y + ln_LineHeight * 2 + 3 + ln_TextHeight)
          Case 1
            .DrawString(ls_Address(1), lf_Font, lb_Brush,
                         ln_X + 15, ln_Y + ln_LineHeight * 2 + 3 + ln_TextHeight * 2)
          Case 2
            .DrawString(ls_Address(2), lf_Font, lb_Brush,
                         ln_X + 15, ln_Y + ln_LineHeight * 2 + 3 + ln_TextHeight * 3)
          Case 3
            .DrawString(ls_Address(3), lf_Font, lb_Brush,
                         ln_X + 15, ln_Y + ln_LineHeight * 2 + 3 + ln_TextHeight * 4)
        End Select
      Next

      ' The payer EIN comes from the Federal settings section, not from the recipient. The
      ' recipient's TIN sits on the same row, 190 units right of the offset.
      .DrawString(go_Company.GetSetting("Federal", "EIN", ""), lf_Font, lb_Brush,
                 ln_X + 15, ln_Y + ln_LineHeight * 12 - 17)     'EIN
      .DrawString(au_1099MISC.Common.TIN, lf_Font, lb_Brush, ln_X + 190, ln_Y + ln_LineHeight * 12 - 17)
      .DrawString(au_1099MISC.Common.Name, lf_Font, lb_Brush,
                 ln_X + 15, ln_Y + ln_LineHeight * 16 - 17)      'Name
      ' A second street line moves the first up to row 18 so that both fit; with only Street1, it
      ' takes row 19.
      If au_1099MISC.Common.Address.Street2 = "" Then
        .DrawString(au_1099MISC.Common.Address.Street1, lf_Font, lb_Brush,
              ln_X + 15, ln_Y + ln_LineHeight * 19 - 17)
      Else
        .DrawString(au_1099MISC.Common.Address.Street1, lf_Font, lb_Brush, ln_X + 15, ln_Y + ln_LineHeight * 18 - 16)
        .DrawString(au_1099MISC.Common.Address.Street2, lf_Font, lb_Brush,
              ln_X + 15, ln_Y + ln_LineHeight * 19 - 17)
      End If
      ' Lines2(1) is drawn unchanged on row 21, below the street lines.
      .DrawString(au_1099MISC.Common.Address.Lines2(1), lf_Font, lb_Brush,
                  ln_X + 15, ln_Y + ln_LineHeight * 21 - 17)   'Address 2
      .DrawString(au_1099MISC.Common.Account, lf_Font, lb_Brush,
                 ln_X + 15, ln_Y + ln_LineHeight * 24 - 17)

      'Print Rents
      If (au_1099MISC.Rents <> 0) And au_1099MISC.Common.IsPrimary Then
        ' Amounts use "0.00", so 1234.5 prints as "1234.50" with no thousands separator. The
        ' measured width is subtracted from the column edge so the last digit lines up: a text 45
        ' units wide starts at ColumnL − 45 and ends at ColumnL.
        ls_Text = Format(au_1099MISC.Rents, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix, ln_Y + ln_LineHeight * 3 - 17)
      End If

      'Print Royalties
      If (au_1099MISC.Royalties <> 0) And au_1099MISC.Common.IsPrimary Then
        ls_Text = Format(au_1099MISC.Royalties, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix, ln_Y + ln_LineHeight * 6 - 17)
      End If

      'Other income
      If (au_1099MISC.OtherIncome <> 0) And au_1099MISC.Common.IsPrimary Then
        ls_Text = Format(au_1099MISC.OtherIncome, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        ' Row 8.5 falls halfway between rows 8 and 9, about Y + 125. Other income on the left and
        ' federal tax on the right share it.
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix, ln_Y + ln_LineHeight * 8.5F - 17)
      End If

      'Print Federal withholding
      If (au_1099MISC.FederalTax <> 0) And au_1099MISC.Common.IsPrimary Then
        ls_Text = Format(au_1099MISC.FederalTax, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnR - ln_PostFix, ln_Y + ln_LineHeight * 8.5F - 17)
      End If

      'Fishing Boat
      If (au_1099MISC.FishingBoat <> 0) And au_1099MISC.Common.IsPrimary Then
        ls_Text = Format(au_1099MISC.FishingBoat, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix, ln_Y + ln_LineHeight * 12 - 17)
      End If

      'Medical Payments
      If (au_1099MISC.MedicalPayments <> 0) And au_1099MISC.Common.IsPrimary Then
        ls_Text = Format(au_1099MISC.MedicalPayments, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnR - ln_PostFix, ln_Y + ln_LineHeight * 12 - 17)
      End If

      'Non Employee Compensation
      If (au_1099MISC.NonEmployeeCompensation <> 0) And au_1099MISC.Common.IsPrimary Then
        ls_Text = Format(au_1099MISC.NonEmployeeCompensation, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix, ln_Y + ln_LineHeight * 16 - 17)
      End If

      'Substitute payments in lieu of dividends
      If (au_1099MISC.InLieuOfDividend <> 0) And au_1099MISC.Common.IsPrimary Then
        ls_Text = Format(au_1099MISC.InLieuOfDividend, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnR - ln_PostFix, ln_Y + ln_LineHeight * 16 - 17)
      End If

      'Check - Direct Sales
      If au_1099MISC.CheckDirectSales Then             'Checked
        ' The direct-sales X is drawn 16 units left of ColumnL on every entry whose flag is set,
        ' without the IsPrimary test the money boxes use.
        .DrawString("X", lf_Font, lb_Brush, ln_ColumnL - 16, ln_Y + ln_LineHeight * 19 - 16)
      End If

      'Crop Insurance Proceeds
      If (au_1099MISC.CropInsurance <> 0) And au_1099MISC.Common.IsPrimary Then
        ls_Text = Format(au_1099MISC.CropInsurance, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnR - ln_PostFix, ln_Y + ln_LineHeight * 19 - 17)
      End If

      'Excess golden parachutes
      If (au_1099MISC.GoldenParachute <> 0) And au_1099MISC.Common.IsPrimary Then
        ls_Text = Format(au_1099MISC.GoldenParachute, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix, ln_Y + ln_LineHeight * 24 - 17)
      End If

      'Gross proceeds paid to an attorney
      If (au_1099MISC.Attorney <> 0) And au_1099MISC.Common.IsPrimary Then
        ls_Text = Format(au_1099MISC.Attorney, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnR - ln_PostFix, ln_Y + ln_LineHeight * 24 - 17)
      End If

      'Section 409A
      If (au_1099MISC.Section409ADeferrals <> 0) And au_1099MISC.Common.IsPrimary Then
        ls_Text = Format(au_1099MISC.Section409ADeferrals, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        ' The two 409A amounts right-align to their own edges at X + 163 and X + 335 instead of
        ' the two standard columns.
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_X + 163 - ln_PostFix, ln_Y + ln_LineHeight * 27 - 17)
      End If
      If (au_1099MISC.Section409AIncome <> 0) And au_1099MISC.Common.IsPrimary Then
        ls_Text = Format(au_1099MISC.Section409AIncome, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_X + 335 - ln_PostFix, ln_Y + ln_LineHeight * 27 - 17)
      End If

      'Print State 0
      If ((au_1099MISC.State0.Wages <> 0) Or (au_1099MISC.State0.Tax <> 0)) Then
        ' A state line prints when either its wages or its tax is non-zero, as three parts on one
        ' row. Tax is right-aligned at ColumnL, "abbreviation/number" starts just right of it, and
        ' wages end at X + 730. Example: State0 OH with number 123, tax 50 and wages 2000 prints
        ' "50.00", "OH/123" and "2000.00" on row 26.
        ls_Text = Format(au_1099MISC.State0.Tax, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix,
                           ln_Y + ln_LineHeight * 26 - 17) 'State tax withh
        .DrawString(au_1099MISC.State0.Abbreviation & "/" & au_1099MISC.State0.Number, lf_Font, lb_Brush, ln_ColumnL + 5,
                                 ln_Y + ln_LineHeight * 26 - 17) 'State abr./ID number
        ls_Text = Format(au_1099MISC.State0.Wages, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_X + 730 - ln_PostFix,
                           ln_Y + ln_LineHeight * 26 - 17) 'State income
      End If

      'Print State 1
      If ((au_1099MISC.State1.Wages <> 0) Or (au_1099MISC.State1.Tax <> 0)) Then
        ' The second state uses row 27 with 16 subtracted instead of 17, so it sits one unit lower
        ' relative to the grid than the first state line.
        ls_Text = Format(au_1099MISC.State1.Tax, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix,
                           ln_Y + ln_LineHeight * 27 - 16) 'State tax withh
        .DrawString(au_1099MISC.State1.Abbreviation & "/" & au_1099MISC.State1.Number, lf_Font, lb_Brush, ln_ColumnL + 5,
                                 ln_Y + ln_LineHeight * 27 - 16) 'State abr./ID number
        ls_Text = Format(au_1099MISC.State1.Wages, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_X + 730 - ln_PostFix,
                           ln_Y + ln_LineHeight * 27 - 16) 'State income
      End If
    End With

    ' Only the pen and brush created here are disposed. The font comes from go_RpController and is
    ' left alone.
    lp_Pen.Dispose()
    lb_Brush.Dispose()

  End Sub

#End Region

#Region "DIV"

  ''' <summary>
  ''' Uses the same two-slot paging as PrintPageMISC, with the top slot at Y 20 and the bottom at
  ''' 582. It handles fewer paper options: an option with no case here leaves the slot blank, while
  ''' PrintIndex still advances past that entry.
  ''' </summary>
  Public Shared Sub PrintPageDIV(ByVal PArgs As PrintPageEventArgs)

    '----------------------------------------------------------------------------------------------------------
    'Description: Prepares data ready for printing
    '----------------------------------------------------------------------------------------------------------

    '--- Variables ---
    Dim li_PrintOption As cEnumB.Form1099Option
    Dim lf_Font As Font                 'Body font
    Dim lb_Brush As System.Drawing.Brush   'Color Brush
    Dim lo_OffSet As Point
    Dim lo_1099 As F1099DIVType       'Master data store
    Dim lu_Item As F1099ListType

    'Initialize
    li_PrintOption = go_RpController.MiscIntC
    lf_Font = go_RpController.BodyFont
    lb_Brush = New SolidBrush(Color.Black)
    PArgs.HasMorePages = False

    'Create an offset that allows to move the images on page
    If go_RpController.MiscIntB = 0 Then
      If go_RpController.PrintCount = 0 Then
        lu_Item = CType(go_RpController.Items(go_RpController.PrintIndex), F1099ListType)
      Else
        lu_Item = CType(go_RpController.Items(go_RpController.ItemIndex), F1099ListType)
      End If
      lo_1099 = GetDataDIV(lu_Item, False)
      lo_OffSet = New Point(40, 20)                          'Calculate the start of the printable area
      Select Case li_PrintOption
        Case cEnumB.Form1099Option._Printer_Original, cEnumB.Form1099Option._Standard_Original
          lo_OffSet.X = lo_OffSet.X + go_RpController.LeftRight
          lo_OffSet.Y = lo_OffSet.Y + go_RpController.UpDown
          Fill_DIV(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_DIV_Void(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_DIV_2ndTIN(PArgs.Graphics, lo_OffSet, lo_1099)
        ' Copy A gets the data without the void or second-TIN marks.
        Case cEnumB.Form1099Option._Printer_CopyA
          lo_OffSet.X = lo_OffSet.X + go_RpController.LeftRight
          lo_OffSet.Y = lo_OffSet.Y + go_RpController.UpDown
          Fill_DIV(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._MaroonColor_CopyB       'Maroon-Color - Copy B (State)
          clsForm1099.DrawForm1099_DIV_CopyB(PArgs.Graphics, lo_OffSet, "2006")
          Fill_DIV(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._MaroonCarbonB_CopyB          'MaroonCarbon - Copy B (State) Reversed
          clsForm1099.DrawForm1099_DIV_CopyB_Reverse(PArgs.Graphics, lo_OffSet, "2006")
        Case cEnumB.Form1099Option._RedColor_CopyC         'Red-Color - Copy C (Federal)
          clsForm1099.DrawForm1099_DIV_CopyC(PArgs.Graphics, lo_OffSet, "2006")
          Fill_DIV(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_DIV_Void(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_DIV_2ndTIN(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._RedCarbonC_CopyC          'Red-Carbon - Copy C (Federal) Only     
          clsForm1099.DrawForm1099_DIV_CopyC_Reverse(PArgs.Graphics, lo_OffSet, "2006")
      End Select
      go_RpController.PrintIndex += 1      '-------------------------- Increment Index
      go_RpController.MiscIntB = 1               'First iteration print option
      If go_RpController.PrintCount = 1 Then          'Printing a single form 
        PArgs.HasMorePages = False                        'We are done, stop printing
      End If
      ' As in the MISC routine, reaching the end of Items after the top slot ends the page with
      ' MiscIntB left at 1.
      If go_RpController.PrintIndex > go_RpController.Items.Count - 1 Then
        Exit Sub
      End If
    End If

    If go_RpController.MiscIntB = 1 Then
      If go_RpController.PrintCount = 0 Then
        lu_Item = CType(go_RpController.Items(go_RpController.PrintIndex), F1099ListType)
      Else
        lu_Item = CType(go_RpController.Items(go_RpController.ItemIndex), F1099ListType)
      End If
      lo_1099 = GetDataDIV(lu_Item, False)

      ' The DIV top slot starts at 20, so the bottom slot here sits 562 units below it.
      lo_OffSet = New Point(40, 582)                         'Calculate the start of the printable area
      Select Case li_PrintOption
        Case cEnumB.Form1099Option._Printer_Original, cEnumB.Form1099Option._Standard_Original
          lo_OffSet.X = lo_OffSet.X + go_RpController.LeftRight
          lo_OffSet.Y = lo_OffSet.Y + go_RpController.UpDown
          Fill_DIV(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_DIV_Void(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_DIV_2ndTIN(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._Printer_CopyA
          lo_OffSet.X = lo_OffSet.X + go_RpController.LeftRight
          lo_OffSet.Y = lo_OffSet.Y + go_RpController.UpDown
          Fill_DIV(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._MaroonColor_CopyB       'Maroon-Color - Copy B (State)
          clsForm1099.DrawForm1099_DIV_CopyB(PArgs.Graphics, lo_OffSet, "2006")
          Fill_DIV(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._MaroonCarbonB_CopyB           'MaroonCarbon - Copy B (State) Reversed
          clsForm1099.DrawForm1099_DIV_CopyB_Reverse(PArgs.Graphics, lo_OffSet, "2006")
        Case cEnumB.Form1099Option._RedColor_CopyC         'Red-Color - Copy C (Federal)
          clsForm1099.DrawForm1099_DIV_CopyC(PArgs.Graphics, lo_OffSet, "2006")
          Fill_DIV(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_DIV_Void(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_DIV_2ndTIN(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._RedCarbonC_CopyC        'Red-Carbon - Copy C (Federal) Only     
          clsForm1099.DrawForm1099_DIV_CopyC_Reverse(PArgs.Graphics, lo_OffSet, "2006")
      End Select
      go_RpController.PrintIndex += 1      '-------------------------- Increment Index
      go_RpController.MiscIntB = 0              'Reset Flag for next page
      If go_RpController.PrintCount = 0 Then
        If go_RpController.PrintIndex <= go_RpController.Items.Count - 1 Then
          PArgs.HasMorePages = True
        End If
      Else
        PArgs.HasMorePages = False
      End If
    End If

  End Sub
  ''' <summary>
  ''' Draws the DIV void mark at the same position relative to the slot as the MISC one.
  ''' </summary>
  Private Shared Sub Fill_DIV_Void(ByVal ao_Graphics As Graphics, ByVal ao_OffSet As Point, ByVal au_1099DIV As F1099DIVType)

    '----------------------------------------------------------------------------------------------------------
    'Config info: £(58.7p/p)
    '----------------------------------------------------------------------------------------------------------

    '--- Variables ---
    Dim ln_X As Single                'Top corner of page
    Dim ln_Y As Single

    'Initialize
    ln_X = ao_OffSet.X
    ln_Y = ao_OffSet.Y

    If au_1099DIV.Common.CheckVoid Then
      ao_Graphics.DrawString("X", go_RpController.BodyFont, New SolidBrush(Color.Black), ln_X + 192, ln_Y - 17)
    End If

  End Sub
  ''' <summary>
  ''' Draws the DIV second-TIN mark on row 24, at the same place as for MISC.
  ''' </summary>
  Private Shared Sub Fill_DIV_2ndTIN(ByVal ao_Graphics As Graphics, ByVal ao_OffSet As Point, ByVal au_1099DIV As F1099DIVType)

    '----------------------------------------------------------------------------------------------------------
    'Config info: £(58.7p/p)
    '----------------------------------------------------------------------------------------------------------

    '--- Variables ---
    Dim ln_LineHeight As Single       'Line height
    Dim ln_X As Single                'Top corner of page
    Dim ln_Y As Single

    'Initialize
    ln_LineHeight = 16.66667F
    ln_X = ao_OffSet.X
    ln_Y = ao_OffSet.Y

    If au_1099DIV.Check2ndTIN Then
      Dim brush As SolidBrush
      brush = New SolidBrush(Color.Black)

      ao_Graphics.DrawString("X", go_RpController.BodyFont, brush, ln_X + 305, ln_Y + ln_LineHeight * 24 - 17)
    End If

  End Sub
  ''' <summary>
  ''' Draws DIV text with the same grid, columns and payer and recipient blocks as Fill_MISC; only
  ''' the box rows differ. Money boxes and the foreign country print only on the primary entry and
  ''' only when set.
  ''' </summary>
  Private Shared Sub Fill_DIV(ByVal ao_Graphics As Graphics, ByVal ao_OffSet As Point, ByVal au_1099DIV As F1099DIVType)

    '--- Variables ---
    Dim ln_LineHeight As Single       'Line height
    Dim ln_TextHeight As Single       'Height of a line of text in the body font
    Dim ln_X As Single                'Top corner of page
    Dim ln_Y As Single
    Dim ln_ColumnL As Single          'Left column
    Dim ln_ColumnR As Single          'Right column
    Dim lp_Pen As System.Drawing.Pen
    Dim lb_Brush As System.Drawing.Brush
    Dim lf_Font As Font
    Dim ls_Text As String             'Text to print
    Dim ln_PostFix As Single

    'Initialize
    ln_LineHeight = 16.66667F
    ln_X = ao_OffSet.X
    ln_Y = ao_OffSet.Y
    ln_ColumnL = ln_X + 459 + 20
    ln_ColumnR = ln_X + 599 + 20
    lp_Pen = New Pen(Color.Black)
    lb_Brush = New SolidBrush(Color.Black)
    lf_Font = go_RpController.BodyFont
    ln_TextHeight = ao_Graphics.MeasureString("X", lf_Font).Height

    Dim ls_Address As String()
    Dim li_Max As Integer
    Dim li_I As Integer

    'Adds the phone number as an extra line if the address consists of fewer than 4 lines
    ls_Address = go_Company.Address.Lines
    li_Max = ls_Address.GetUpperBound(0)
    If li_Max < 3 Then
      ReDim Preserve ls_Address(li_Max + 1)
      ls_Address(li_Max + 1) = go_Company.GetSetting("Contact", "Telephone", "") 'Only for Company Name altA
    Else
      ls_Address(li_Max) = ls_Address(li_Max) & "   " & go_Company.GetSetting("Contact", "Telephone", "")
    End If

    With ao_Graphics
      If au_1099DIV.Common.CheckCorrected Then      'Corrected
        .DrawString("X", lf_Font, lb_Brush, ln_X + 272, ln_Y - 17)
      End If
      If go_Company.GetSetting("Identification", "Use Legal Name", "0") Then
        .DrawString(go_Company.GetSetting("Identification", "Legal Name", ""), lf_Font, lb_Brush,
                  ln_X + 15, ln_Y + ln_LineHeight + 13)
      Else
        .DrawString(go_Company.Name, lf_Font, lb_Brush,
                  ln_X + 15, ln_Y + ln_LineHeight + 13)
      End If
      For li_I = 0 To ls_Address.GetUpperBound(0)
        Select Case li_I
          Case 0
            .DrawString(ls_Address(0), lf_Font, lb_Brush,
                     ln_X + 15, ln_Y + ln_LineHeight * 2 + 3 + ln_TextHeight)
          Case 1
            .DrawString(ls_Address(1), lf_Font, lb_Brush,
                         ln_X + 15, ln_Y + ln_LineHeight * 2 + 3 + ln_TextHeight * 2)
          Case 2
            .DrawString(ls_Address(2), lf_Font, lb_Brush,
                         ln_X + 15, ln_Y + ln_LineHeight * 2 + 3 + ln_TextHeight * 3)
          Case 3
            .DrawString(ls_Address(3), lf_Font, lb_Brush,
                         ln_X + 15, ln_Y + ln_LineHeight * 2 + 3 + ln_TextHeight * 4)
        End Select
      Next

      .DrawString(go_Company.GetSetting("Federal", "EIN", ""), lf_Font, lb_Brush,
                 ln_X + 15, ln_Y + ln_LineHeight * 12 - 17)     'EIN
      .DrawString(au_1099DIV.Common.TIN, lf_Font, lb_Brush, ln_X + 190, ln_Y + ln_LineHeight * 12 - 17)
      .DrawString(au_1099DIV.Common.Name, lf_Font, lb_Brush,
                 ln_X + 15, ln_Y + ln_LineHeight * 16 - 17)      'Name
      If au_1099DIV.Common.Address.Street2 = "" Then
        .DrawString(au_1099DIV.Common.Address.Street1, lf_Font, lb_Brush,
              ln_X + 15, ln_Y + ln_LineHeight * 19 - 17)
      Else
        .DrawString(au_1099DIV.Common.Address.Street1, lf_Font, lb_Brush, ln_X + 15, ln_Y + ln_LineHeight * 18 - 16)
        .DrawString(au_1099DIV.Common.Address.Street2, lf_Font, lb_Brush,
              ln_X + 15, ln_Y + ln_LineHeight * 19 - 17)
      End If
      .DrawString(au_1099DIV.Common.Address.Lines2(1), lf_Font, lb_Brush,
                  ln_X + 15, ln_Y + ln_LineHeight * 21 - 17)   'Address 2
      .DrawString(au_1099DIV.Common.Account, lf_Font, lb_Brush,
                 ln_X + 15, ln_Y + ln_LineHeight * 24 - 17)

      'Summary information

      'Total ordinary dividends
      If (au_1099DIV.Ordinary <> 0) And au_1099DIV.Common.IsPrimary Then
        ls_Text = Format(au_1099DIV.Ordinary, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        ' Ordinary dividends already include the qualified part, which is summed again separately
        ' from the ReportCode bit and printed three rows lower.
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix, ln_Y + ln_LineHeight * 3 - 17)
      End If

      'Qualified dividends
      If (au_1099DIV.Qualified <> 0) And au_1099DIV.Common.IsPrimary Then
        ls_Text = Format(au_1099DIV.Qualified, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix, ln_Y + ln_LineHeight * 6 - 17)
      End If

      'Total capital gain form distributions
      If (au_1099DIV.GainTotal <> 0) And au_1099DIV.Common.IsPrimary Then
        ls_Text = Format(au_1099DIV.GainTotal, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        ' Row 8.5 is computed in Double because 8.5 is a Double literal, and CSng narrows it to
        ' Single for DrawString. The next call narrows before subtracting 17, which lands on the
        ' same row within rounding.
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix, CSng(ln_Y + ln_LineHeight * 8.5 - 17))
      End If

      'Unrecap Sec 1250 gain
      If (au_1099DIV.Gain1250 <> 0) And au_1099DIV.Common.IsPrimary Then
        ls_Text = Format(au_1099DIV.Gain1250, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnR - ln_PostFix, CSng(ln_Y + ln_LineHeight * 8.5) - 17)
      End If

      'Section 1202 gain
      If (au_1099DIV.Gain1202 <> 0) And au_1099DIV.Common.IsPrimary Then
        ls_Text = Format(au_1099DIV.Gain1202, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix, ln_Y + ln_LineHeight * 14 - 17)
      End If

      'Collectibles (28%) gain
      If (au_1099DIV.Gain28 <> 0) And au_1099DIV.Common.IsPrimary Then
        ls_Text = Format(au_1099DIV.Gain28, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnR - ln_PostFix, ln_Y + ln_LineHeight * 14 - 17)
      End If

      'Nontaxable Distributions
      If (au_1099DIV.Nontaxable <> 0) And au_1099DIV.Common.IsPrimary Then
        ls_Text = Format(au_1099DIV.Nontaxable, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix, ln_Y + ln_LineHeight * 16 - 17)
      End If

      'Federal Tax
      If (au_1099DIV.FederalTax <> 0) And au_1099DIV.Common.IsPrimary Then
        ls_Text = Format(au_1099DIV.FederalTax, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnR - ln_PostFix, ln_Y + ln_LineHeight * 16 - 17)
      End If

      'Investment Expense
      If (au_1099DIV.InvestmentExpense <> 0) And au_1099DIV.Common.IsPrimary Then
        ls_Text = Format(au_1099DIV.InvestmentExpense, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnR - ln_PostFix, ln_Y + ln_LineHeight * 19 - 17)
      End If

      'Foreign Tax Paid
      If (au_1099DIV.ForeignTax <> 0) And au_1099DIV.Common.IsPrimary Then
        ls_Text = Format(au_1099DIV.ForeignTax, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix, ln_Y + ln_LineHeight * 21 - 17)
      End If

      'Foreign Country
      If (au_1099DIV.ForeignCountry <> "") And au_1099DIV.Common.IsPrimary Then
        ls_Text = au_1099DIV.ForeignCountry
        ' The country name is left-aligned 15 units right of ColumnL, beside the foreign tax
        ' amount on row 21.
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL + 15, ln_Y + ln_LineHeight * 21 - 17)
      End If

      'Cash
      If (au_1099DIV.Cash <> 0) And au_1099DIV.Common.IsPrimary Then
        ls_Text = Format(au_1099DIV.Cash, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix, ln_Y + ln_LineHeight * 24 - 17)
      End If

      'Non Cash
      If (au_1099DIV.NonCash <> 0) And au_1099DIV.Common.IsPrimary Then
        ls_Text = Format(au_1099DIV.NonCash, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnR - ln_PostFix, ln_Y + ln_LineHeight * 24 - 17)
      End If
    End With

    lp_Pen.Dispose()
    lb_Brush.Dispose()

  End Sub

#End Region

#Region "INT"

  ''' <summary>
  ''' Prints INT forms three to a page, in slots at Y 20, 387 and 753, so MiscIntB cycles 0, 1, 2
  ''' and back to 0 after the third slot. Each slot reloads its entry and data. After the first and
  ''' second slots the routine exits if Items is exhausted, leaving MiscIntB at 1 or 2. HasMorePages
  ''' is raised only after the third slot, in batch mode.
  ''' </summary>
  Public Shared Sub PrintPageINT(ByVal PArgs As PrintPageEventArgs)

    '----------------------------------------------------------------------------------------------------------
    'Description: Prepares data ready for printing
    '----------------------------------------------------------------------------------------------------------

    '--- Variables ---
    Dim li_PrintOption As cEnumB.Form1099Option
    Dim lf_Font As Font                 'Body font
    Dim lb_Brush As System.Drawing.Brush   'Color Brush
    Dim lo_OffSet As Point
    Dim lo_1099 As F1099INTType       'Master data store
    Dim lu_Item As F1099ListType

    'Initialize
    li_PrintOption = go_RpController.MiscIntC
    lf_Font = go_RpController.BodyFont
    lb_Brush = New SolidBrush(Color.Black)
    PArgs.HasMorePages = False

    'Create an offset that allows to move the images on page
    If go_RpController.MiscIntB = 0 Then
      If go_RpController.PrintCount = 0 Then
        lu_Item = CType(go_RpController.Items(go_RpController.PrintIndex), F1099ListType)
      Else
        lu_Item = CType(go_RpController.Items(go_RpController.ItemIndex), F1099ListType)
      End If

      lo_1099 = GetDataINT(lu_Item, False)
      lo_OffSet = New Point(40, 20)                          'Calculate the start of the printable area

      Select Case li_PrintOption
        Case cEnumB.Form1099Option._Printer_Original, cEnumB.Form1099Option._Standard_Original
          lo_OffSet.X = lo_OffSet.X + go_RpController.LeftRight
          lo_OffSet.Y = lo_OffSet.Y + go_RpController.UpDown
          Fill_INT(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_INT_Void(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_INT_2ndTIN(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._Printer_CopyA
          lo_OffSet.X = lo_OffSet.X + go_RpController.LeftRight
          lo_OffSet.Y = lo_OffSet.Y + go_RpController.UpDown
          Fill_INT(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._MaroonColor_CopyB       'Maroon-Color - Copy B (State)
          clsForm1099.DrawForm1099_INT_CopyB(PArgs.Graphics, lo_OffSet, "2006")
          Fill_INT(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._MaroonCarbonB_CopyB       'MaroonCarbon - Copy B (State) Reversed
          clsForm1099.DrawForm1099_INT_CopyB_Reverse(PArgs.Graphics, lo_OffSet, "2006")
        Case cEnumB.Form1099Option._RedColor_CopyC         'Red-Color - Copy C (Federal)
          clsForm1099.DrawForm1099_INT_CopyC(PArgs.Graphics, lo_OffSet, "2006")
          Fill_INT(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_INT_Void(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_INT_2ndTIN(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._RedCarbonC_CopyC          'Red-Carbon - Copy C (Federal) Only     
          clsForm1099.DrawForm1099_INT_CopyC_Reverse(PArgs.Graphics, lo_OffSet, "2006")
      End Select
      go_RpController.PrintIndex += 1      '-------------------------- Increment Index
      go_RpController.MiscIntB = 1               'First iteration print option
      If go_RpController.PrintCount = 1 Then          'Printing a single form 
        PArgs.HasMorePages = False                        'We are done, stop printing
      End If
      If go_RpController.PrintIndex > go_RpController.Items.Count - 1 Then
        Exit Sub
      End If
    End If

    If go_RpController.MiscIntB = 1 Then
      If go_RpController.PrintCount = 0 Then
        lu_Item = CType(go_RpController.Items(go_RpController.PrintIndex), F1099ListType)
      Else
        lu_Item = CType(go_RpController.Items(go_RpController.ItemIndex), F1099ListType)
      End If
      lo_1099 = GetDataINT(lu_Item, False)

      ' The second slot sits 367 units below the first.
      lo_OffSet = New Point(40, 387)                         'Calculate the start of the printable area
      Select Case li_PrintOption
        Case cEnumB.Form1099Option._Printer_Original, cEnumB.Form1099Option._Standard_Original
          lo_OffSet.X = lo_OffSet.X + go_RpController.LeftRight
          lo_OffSet.Y = lo_OffSet.Y + go_RpController.UpDown
          Fill_INT(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_INT_Void(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_INT_2ndTIN(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._Printer_CopyA
          lo_OffSet.X = lo_OffSet.X + go_RpController.LeftRight
          lo_OffSet.Y = lo_OffSet.Y + go_RpController.UpDown
          Fill_INT(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._MaroonColor_CopyB       'Maroon-Color - Copy B (State)
          clsForm1099.DrawForm1099_INT_CopyB(PArgs.Graphics, lo_OffSet, "2006")
          Fill_INT(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._MaroonCarbonB_CopyB       'MaroonCarbon - Copy B (State) Reversed
          clsForm1099.DrawForm1099_INT_CopyB_Reverse(PArgs.Graphics, lo_OffSet, "2006")
        Case cEnumB.Form1099Option._RedColor_CopyC         'Red-Color - Copy C (Federal)
          clsForm1099.DrawForm1099_INT_CopyC(PArgs.Graphics, lo_OffSet, "2006")
          Fill_INT(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_INT_Void(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_INT_2ndTIN(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._RedCarbonC_CopyC        'Red-Carbon - Copy C (Federal) Only     
          clsForm1099.DrawForm1099_INT_CopyC_Reverse(PArgs.Graphics, lo_OffSet, "2006")
      End Select
      go_RpController.PrintIndex += 1      '-------------------------- Increment Index
      ' Setting MiscIntB to 2 sends control into the third-slot block below during this same call.
      go_RpController.MiscIntB = 2              'Next position on the page
      If go_RpController.PrintCount = 1 Then          'Printing a single form
        PArgs.HasMorePages = False                        'We are done, stop printing
      End If
      ' Ends the page when the second slot used the last entry. With 5 entries, page two prints
      ' entries 3 and 4 and stops here with MiscIntB at 2.
      If go_RpController.PrintIndex > go_RpController.Items.Count - 1 Then
        Exit Sub
      End If
    End If

    If go_RpController.MiscIntB = 2 Then
      If go_RpController.PrintCount = 0 Then
        lu_Item = CType(go_RpController.Items(go_RpController.PrintIndex), F1099ListType)
      Else
        lu_Item = CType(go_RpController.Items(go_RpController.ItemIndex), F1099ListType)
      End If
      lo_1099 = GetDataINT(lu_Item, False)

      ' The third slot sits 366 units below the second.
      lo_OffSet = New Point(40, 753)                         'Calculate the start of the printable area
      Select Case li_PrintOption
        Case cEnumB.Form1099Option._Printer_Original, cEnumB.Form1099Option._Standard_Original
          lo_OffSet.X = lo_OffSet.X + go_RpController.LeftRight
          lo_OffSet.Y = lo_OffSet.Y + go_RpController.UpDown
          Fill_INT(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_INT_Void(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_INT_2ndTIN(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._Printer_CopyA
          lo_OffSet.X = lo_OffSet.X + go_RpController.LeftRight
          lo_OffSet.Y = lo_OffSet.Y + go_RpController.UpDown
          Fill_INT(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._MaroonColor_CopyB       'Maroon-Color - Copy B (State)
          clsForm1099.DrawForm1099_INT_CopyB(PArgs.Graphics, lo_OffSet, "2006")
          Fill_INT(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._MaroonCarbonB_CopyB       'MaroonCarbon - Copy B (State) Reversed
          clsForm1099.DrawForm1099_INT_CopyB_Reverse(PArgs.Graphics, lo_OffSet, "2006")
        Case cEnumB.Form1099Option._RedColor_CopyC         'Red-Color - Copy C (Federal)
          clsForm1099.DrawForm1099_INT_CopyC(PArgs.Graphics, lo_OffSet, "2006")
          Fill_INT(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_INT_Void(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_INT_2ndTIN(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._RedCarbonC_CopyC        'Red-Carbon - Copy C (Federal) Only     
          clsForm1099.DrawForm1099_INT_CopyC_Reverse(PArgs.Graphics, lo_OffSet, "2006")
      End Select

      '-------------------------------------------------------------------------------
      go_RpController.PrintIndex += 1              'Increment Index
      go_RpController.MiscIntB = 0              'Reset Flag for next page
      If go_RpController.PrintCount = 0 Then
        If go_RpController.PrintIndex <= go_RpController.Items.Count - 1 Then
          PArgs.HasMorePages = True
        End If
      Else
        PArgs.HasMorePages = False
      End If
      '------------------------------------------------------------------------------
    End If

  End Sub
  ''' <summary>
  ''' Draws the INT void mark at the same relative position as on the other forms.
  ''' </summary>
  Private Shared Sub Fill_INT_Void(ByVal ao_Graphics As Graphics, ByVal ao_OffSet As Point, ByVal au_1099INT As F1099INTType)

    '----------------------------------------------------------------------------------------------------------
    'Config info: £(58.7p/p)
    '----------------------------------------------------------------------------------------------------------

    '--- Variables ---
    Dim ln_X As Single                'Top corner of page
    Dim ln_Y As Single

    'Initialize
    ln_X = ao_OffSet.X
    ln_Y = ao_OffSet.Y

    If au_1099INT.Common.CheckVoid Then
      ao_Graphics.DrawString("X", go_RpController.BodyFont, New SolidBrush(Color.Black), ln_X + 192, ln_Y - 17)
    End If

  End Sub
  ''' <summary>
  ''' The INT form has its second-TIN box on row 17, about Y + 266, instead of row 24, because the
  ''' INT layout is shorter.
  ''' </summary>
  Private Shared Sub Fill_INT_2ndTIN(ByVal ao_Graphics As Graphics, ByVal ao_OffSet As Point, ByVal au_1099INT As F1099INTType)

    '----------------------------------------------------------------------------------------------------------
    'Config info: £(58.7p/p)
    '----------------------------------------------------------------------------------------------------------

    '--- Variables ---
    Dim ln_LineHeight As Single       'Line height
    Dim ln_X As Single                'Top corner of page
    Dim ln_Y As Single

    'Initialize
    ln_LineHeight = 16.66667F
    ln_X = ao_OffSet.X
    ln_Y = ao_OffSet.Y

    If au_1099INT.Check2ndTIN Then
      Dim brush As SolidBrush
      brush = New SolidBrush(Color.Black)
      ao_Graphics.DrawString("X", go_RpController.BodyFont, brush, ln_X + 305, ln_Y + ln_LineHeight * 17 - 17)
    End If

  End Sub
  ''' <summary>
  ''' Draws INT text on the shorter INT grid. The payer name sits one row down less 2, and the
  ''' address lines start from row 2. EIN and TIN are on row 8, the recipient name on 11, the two
  ''' address lines on 13 and 15, and the account on 17. Unlike the other Fill routines, it always
  ''' prints Lines2(0) and Lines2(1) rather than choosing between Street1 and Street2.
  ''' </summary>
  Private Shared Sub Fill_INT(ByVal ao_Graphics As Graphics, ByVal ao_OffSet As Point, ByVal au_1099INT As F1099INTType)

    '--- Variables ---
    Dim ln_LineHeight As Single       'Line height
    Dim ln_TextHeight As Single       'Height of a line of text in the body font
    Dim ln_X As Single                'Top corner of page
    Dim ln_Y As Single
    Dim ln_ColumnL As Single          'Left column
    Dim ln_ColumnR As Single          'Right column
    Dim lp_Pen As System.Drawing.Pen
    Dim lb_Brush As System.Drawing.Brush
    Dim lf_Font As System.Drawing.Font
    Dim ls_Text As String             'Text to print
    Dim ln_PostFix As Single

    'Initialize
    ln_LineHeight = 16.66667F
    ln_X = ao_OffSet.X
    ln_Y = ao_OffSet.Y
    ln_ColumnL = ln_X + 459 + 20
    ln_ColumnR = ln_X + 599 + 20
    lp_Pen = New Pen(Color.Black)
    lb_Brush = New SolidBrush(Color.Black)
    lf_Font = go_RpController.BodyFont
    ln_TextHeight = ao_Graphics.MeasureString("X", lf_Font).Height
    Dim ls_Address As String()
    Dim li_Max As Integer
    Dim li_I As Integer

    'Adds the phone number as an extra line if the address consists of fewer than 4 lines
    ls_Address = go_Company.Address.Lines
    li_Max = ls_Address.GetUpperBound(0)
    If li_Max < 3 Then
      ReDim Preserve ls_Address(li_Max + 1)
      ls_Address(li_Max + 1) = go_Company.GetSetting("Contact", "Telephone", "") 'Only for Company Name altA
    Else
      ls_Address(li_Max) = ls_Address(li_Max) & "   " & go_Company.GetSetting("Contact", "Telephone", "")
    End If

    With ao_Graphics
      If au_1099INT.Common.CheckCorrected Then        'Corrected
        .DrawString("X", lf_Font, lb_Brush, ln_X + 272, ln_Y - 17)
      End If
      If go_Company.GetSetting("Identification", "Use Legal Name", "0") Then
        .DrawString(go_Company.GetSetting("Identification", "Legal Name", ""), lf_Font, lb_Brush,
                  ln_X + 15, ln_Y + ln_LineHeight - 2)
      Else
        .DrawString(go_Company.Name, lf_Font, lb_Brush,
                  ln_X + 15, ln_Y + ln_LineHeight - 2)
      End If
      For li_I = 0 To ls_Address.GetUpperBound(0)
        Select Case li_I
          Case 0
            .DrawString(ls_Address(0), lf_Font, lb_Brush,
                     ln_X + 15, ln_Y + ln_LineHeight * 2 - 17 + ln_TextHeight)
          Case 1
            .DrawString(ls_Address(1), lf_Font, lb_Brush,
                         ln_X + 15, ln_Y + ln_LineHeight * 2 - 17 + ln_TextHeight * 2)
          Case 2
            .DrawString(ls_Address(2), lf_Font, lb_Brush,
                         ln_X + 15, ln_Y + ln_LineHeight * 2 - 17 + ln_TextHeight * 3)
          Case 3
            .DrawString(ls_Address(3), lf_Font, lb_Brush,
                         ln_X + 15, ln_Y + ln_LineHeight * 2 - 17 + ln_TextHeight * 4)
        End Select
      Next

      .DrawString(go_Company.GetSetting("Federal", "EIN", ""), lf_Font, lb_Brush,
                 ln_X + 15, ln_Y + ln_LineHeight * 8 - 17)      'EIN
      .DrawString(au_1099INT.Common.TIN, lf_Font, lb_Brush, ln_X + 190, ln_Y + ln_LineHeight * 8 - 17)
      .DrawString(au_1099INT.Common.Name, lf_Font, lb_Brush,
                 ln_X + 15, ln_Y + ln_LineHeight * 11 - 17)     'Name
      .DrawString(au_1099INT.Common.Address.Lines2(0), lf_Font, lb_Brush,
                 ln_X + 15, ln_Y + ln_LineHeight * 13 - 17)     'Address 1
      .DrawString(au_1099INT.Common.Address.Lines2(1), lf_Font, lb_Brush,
                 ln_X + 15, ln_Y + ln_LineHeight * 15 - 17)     'Address 2
      .DrawString(au_1099INT.Common.Account, lf_Font, lb_Brush,
                ln_X + 15, ln_Y + ln_LineHeight * 17 - 17)      'AccountNo

      'RTN
      If (au_1099INT.RTN <> "") And au_1099INT.Common.IsPrimary Then
        ' RTN is left-aligned 130 units left of ColumnL on row 2, rather than right-aligned like
        ' the money boxes.
        .DrawString(au_1099INT.RTN, lf_Font, lb_Brush,
        ln_ColumnL - 130, ln_Y + ln_LineHeight * 2 - 17)    'RTN
      End If

      'Total Interest
      If (au_1099INT.Interest <> 0) And au_1099INT.Common.IsPrimary Then
        ls_Text = Format(au_1099INT.Interest, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        ' Interest shares row 8 with the payer EIN and recipient TIN on the left side of the form.
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix, ln_Y + ln_LineHeight * 8 - 17) 'Total Interest
      End If

      'Early Withdrawal
      If (au_1099INT.EarlyWithdrawal <> 0) And au_1099INT.Common.IsPrimary Then
        ls_Text = Format(au_1099INT.EarlyWithdrawal, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix, ln_Y + ln_LineHeight * 11 - 17)
      End If

      'Interest on US Savings Bonds
      If (au_1099INT.SavingsBonds <> 0) And au_1099INT.Common.IsPrimary Then
        ls_Text = Format(au_1099INT.SavingsBonds, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnR - ln_PostFix, ln_Y + ln_LineHeight * 11 - 17)
      End If

      'Federal Tax
      If (au_1099INT.FederalTax <> 0) And au_1099INT.Common.IsPrimary Then
        ls_Text = Format(au_1099INT.FederalTax, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix, ln_Y + ln_LineHeight * 13 - 17)
      End If

      'Investment Expense
      If (au_1099INT.InvestmentExpense <> 0) And au_1099INT.Common.IsPrimary Then
        ls_Text = Format(au_1099INT.InvestmentExpense, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnR - ln_PostFix, ln_Y + ln_LineHeight * 13 - 17)
      End If

      'Foreign Tax Paid
      If (au_1099INT.ForeignTax <> 0) And au_1099INT.Common.IsPrimary Then
        ls_Text = Format(au_1099INT.ForeignTax, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix, ln_Y + ln_LineHeight * 17 - 17)
      End If

      'Foreign Country
      If (au_1099INT.ForeignCountry <> "") And au_1099INT.Common.IsPrimary Then
        ' The country text starts 10 units right of ColumnL, after the foreign tax amount on row
        ' 17.
        .DrawString(au_1099INT.ForeignCountry, lf_Font, lb_Brush, ln_ColumnL + 10, ln_Y + ln_LineHeight * 17 - 17)
      End If
    End With

    lp_Pen.Dispose()
    lb_Brush.Dispose()

  End Sub

#End Region

#Region "R"

  ''' <summary>
  ''' Prints R forms two per page, at Y 32 and 582, with the same MiscIntB and PrintIndex paging as
  ''' PrintPageMISC. Its option groups differ: _Standard_Void joins the original options and gets a
  ''' void mark, while _Standard_Original joins the copy options and gets data only. The copy D
  ''' options draw their own background.
  ''' </summary>
  Public Shared Sub PrintPageR(ByVal PArgs As PrintPageEventArgs)

    '----------------------------------------------------------------------------------------------------------
    'Description: Prepares data ready for printing
    '----------------------------------------------------------------------------------------------------------

    '--- Variables ---
    Dim li_PrintOption As cEnumB.Form1099Option
    Dim lf_Font As Font                 'Body font
    Dim lb_Brush As System.Drawing.Brush   'Color Brush
    Dim lo_OffSet As Point
    Dim lo_1099 As F1099RType       'Master data store
    Dim lu_Item As F1099ListType

    'Initialize
    li_PrintOption = go_RpController.MiscIntC
    lf_Font = go_RpController.BodyFont
    lb_Brush = New SolidBrush(Color.Black)
    PArgs.HasMorePages = False

    'Create an offset that allows to move the images on page
    If go_RpController.MiscIntB = 0 Then
      If go_RpController.PrintCount = 0 Then
        lu_Item = CType(go_RpController.Items(go_RpController.PrintIndex), F1099ListType)
      Else
        lu_Item = CType(go_RpController.Items(go_RpController.ItemIndex), F1099ListType)
      End If

      lo_1099 = GetDataR(lu_Item, False)
      lo_OffSet = New Point(40, 32)                          'Calculate the start of the printable area

      Select Case li_PrintOption
        '*********************************************************************
        Case cEnumB.Form1099Option._Printer_Original, cEnumB.Form1099Option._Plain_Original, cEnumB.Form1099Option._Standard_Void 'Normal
          ' These options print the data plus the void mark, shifted by LeftRight and UpDown; the
          ' R form has no second-TIN mark.
          lo_OffSet.X = lo_OffSet.X + go_RpController.LeftRight
          lo_OffSet.Y = lo_OffSet.Y + go_RpController.UpDown
          Fill_R(PArgs.Graphics, lo_OffSet, lo_1099)                  'Optional Voids
          Fill_R_Void(PArgs.Graphics, lo_OffSet, lo_1099)
        '*********************************************************************
        Case cEnumB.Form1099Option._Printer_CopyA, cEnumB.Form1099Option._Standard_Original, cEnumB.Form1099Option._Printer_CopyD
          ' These options print the data only, with the user adjustments applied.
          lo_OffSet.X = lo_OffSet.X + go_RpController.LeftRight
          lo_OffSet.Y = lo_OffSet.Y + go_RpController.UpDown
          Fill_R(PArgs.Graphics, lo_OffSet, lo_1099)
        '*********************************************************************
        Case cEnumB.Form1099Option._MaroonColor_CopyB        'MaroonColor - Copy B (State)
          clsForm1099.DrawForm1099_R_CopyB(PArgs.Graphics, lo_OffSet, "2006")
          Fill_R(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._MaroonCarbonB_CopyB         'MaroonCarbon - Copy B (State) Reversed
          clsForm1099.DrawForm1099_R_CopyB_Reverse(PArgs.Graphics, lo_OffSet, "2006")
        Case cEnumB.Form1099Option._RedColor_CopyC          'Red-Color - Copy C (Federal)
          clsForm1099.DrawForm1099_R_CopyC(PArgs.Graphics, lo_OffSet, "2006")
          Fill_R(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._RedCarbonC_CopyC         'Red-Carbon - Copy C (Federal) Only  
          clsForm1099.DrawForm1099_R_CopyC_Reverse(PArgs.Graphics, lo_OffSet, "2006")
        ' Copy D on colour paper prints the background, the data and the void mark; its carbon
        ' variant below draws the background alone.
        Case cEnumB.Form1099Option._BlackColor_CopyD         'Black-Color - Copy D (Local)
          clsForm1099.DrawForm1099_R_CopyD(PArgs.Graphics, lo_OffSet, "2006")
          Fill_R(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_R_Void(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._BlackCarbonD_CopyD         'Black-Carbon - Copy D (Local) Only
          clsForm1099.DrawForm1099_R_CopyD_Reverse(PArgs.Graphics, lo_OffSet, "2006")
          '********************** Used when printing multiple copies on white paper **************************
        Case cEnumB.Form1099Option._BW_Copy1    'WhitePaper - Two Copies Printed (Wavy Background)
          ' Copy 1 on white paper draws its background, the data and the void mark, while Copy 2
          ' gets only the background and the data.
          clsForm1099.DrawForm1099_R_Copy1(PArgs.Graphics, lo_OffSet, "2006")
          Fill_R(PArgs.Graphics, lo_OffSet, lo_1099)                  'Optional Voids
          Fill_R_Void(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._BW_Copy2 'WhitePaper - Two Copies Printed (Flat)
          clsForm1099.DrawForm1099_R_Copy2(PArgs.Graphics, lo_OffSet, "2006")
          Fill_R(PArgs.Graphics, lo_OffSet, lo_1099)
      End Select
      go_RpController.PrintIndex += 1      '-------------------------- Increment Index
      go_RpController.MiscIntB = 1               'First iteration print option
      If go_RpController.PrintCount = 1 Then          'Printing a single form 
        PArgs.HasMorePages = False                        'We are done, stop printing
      End If
      ' Uses the same end-of-list exit as the other forms, leaving MiscIntB at 1.
      If go_RpController.PrintIndex > go_RpController.Items.Count - 1 Then
        Exit Sub
      End If
    End If

    If go_RpController.MiscIntB = 1 Then
      If go_RpController.PrintCount = 0 Then
        lu_Item = CType(go_RpController.Items(go_RpController.PrintIndex), F1099ListType)
      Else
        lu_Item = CType(go_RpController.Items(go_RpController.ItemIndex), F1099ListType)
      End If
      lo_1099 = GetDataR(lu_Item, False)

      lo_OffSet = New Point(40, 582)                         'Calculate the start of the printable area
      Select Case li_PrintOption
      '*************************************************************************
        Case cEnumB.Form1099Option._Printer_Original, cEnumB.Form1099Option._Plain_Original, cEnumB.Form1099Option._Standard_Void 'Normal
          lo_OffSet.X = lo_OffSet.X + go_RpController.LeftRight
          lo_OffSet.Y = lo_OffSet.Y + go_RpController.UpDown
          Fill_R(PArgs.Graphics, lo_OffSet, lo_1099)                  'Optional Voids
          Fill_R_Void(PArgs.Graphics, lo_OffSet, lo_1099)
      '*************************************************************************
        Case cEnumB.Form1099Option._Printer_CopyA, cEnumB.Form1099Option._Standard_Original, cEnumB.Form1099Option._Printer_CopyD
          lo_OffSet.X = lo_OffSet.X + go_RpController.LeftRight
          lo_OffSet.Y = lo_OffSet.Y + go_RpController.UpDown
          Fill_R(PArgs.Graphics, lo_OffSet, lo_1099)          'No Voids

      '*************************************************************************
        Case cEnumB.Form1099Option._MaroonColor_CopyB       'MaroonColor - Copy B (State)
          clsForm1099.DrawForm1099_R_CopyB(PArgs.Graphics, lo_OffSet, "2006")
          Fill_R(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._MaroonCarbonB_CopyB         'MaroonCarbon - Copy B (State) Reversed
          clsForm1099.DrawForm1099_R_CopyB_Reverse(PArgs.Graphics, lo_OffSet, "2006")
        Case cEnumB.Form1099Option._RedColor_CopyC          'Red-Color - Copy C (Federal)
          clsForm1099.DrawForm1099_R_CopyC(PArgs.Graphics, lo_OffSet, "2006")
          Fill_R(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._RedCarbonC_CopyC          'Red-Carbon - Copy C (Federal) Only
          clsForm1099.DrawForm1099_R_CopyC_Reverse(PArgs.Graphics, lo_OffSet, "2006")
        Case cEnumB.Form1099Option._BlackColor_CopyD         'Black-Color - Copy D (Local)
          clsForm1099.DrawForm1099_R_CopyD(PArgs.Graphics, lo_OffSet, "2006")
          Fill_R(PArgs.Graphics, lo_OffSet, lo_1099)
          Fill_R_Void(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._BlackCarbonD_CopyD         'Black-Carbon - Copy D (Local) Only     
          clsForm1099.DrawForm1099_R_CopyD_Reverse(PArgs.Graphics, lo_OffSet, "2006")
          '********************** Used when printing multiple copies on white paper **************************
        Case cEnumB.Form1099Option._BW_Copy1    'WhitePaper - Two Copies Printed (Wavy Background)
          clsForm1099.DrawForm1099_R_Copy1(PArgs.Graphics, lo_OffSet, "2006")
          Fill_R(PArgs.Graphics, lo_OffSet, lo_1099)                  'Optional Voids
          Fill_R_Void(PArgs.Graphics, lo_OffSet, lo_1099)
        Case cEnumB.Form1099Option._BW_Copy2 'WhitePaper - Two Copies Printed (Flat)
          clsForm1099.DrawForm1099_R_Copy2(PArgs.Graphics, lo_OffSet, "2006")
          Fill_R(PArgs.Graphics, lo_OffSet, lo_1099)

      End Select

      '--------------------------------------------------------------
      go_RpController.PrintIndex += 1      '-------------------------- Increment Index
      ' Resets to the top slot for the next page; HasMorePages follows the same batch rule as
      ' PrintPageMISC.
      go_RpController.MiscIntB = 0              'Reset Flag for next page
      If go_RpController.PrintCount = 0 Then
        If go_RpController.PrintIndex <= go_RpController.Items.Count - 1 Then
          PArgs.HasMorePages = True
        End If
      Else
        PArgs.HasMorePages = False
      End If
      '--------------------------------------------------------------

    End If

  End Sub
  ''' <summary>
  ''' Draws the R void mark at the same position as on the other forms.
  ''' </summary>
  Private Shared Sub Fill_R_Void(ByVal ao_Graphics As Graphics, ByVal ao_OffSet As Point, ByVal au_1099R As F1099RType)

    '----------------------------------------------------------------------------------------------------------
    'Config info: £(58.7p/p)
    '----------------------------------------------------------------------------------------------------------

    '--- Variables ---
    Dim ln_X As Single                'Top corner of page
    Dim ln_Y As Single

    'Initialize
    ln_X = ao_OffSet.X
    ln_Y = ao_OffSet.Y

    If au_1099R.Common.CheckVoid Then
      ao_Graphics.DrawString("X", go_RpController.BodyFont, New SolidBrush(Color.Black), ln_X + 192, ln_Y - 17)
    End If

  End Sub
  ''' <summary>
  ''' Draws R text on the same grid and payer and recipient blocks as Fill_MISC. Money boxes print
  ''' only on the primary entry. Checkboxes, the two state lines and the two local lines print on
  ''' every entry, so continuation entries show only their own jurisdictions.
  ''' </summary>
  Private Shared Sub Fill_R(ByVal ao_Graphics As Graphics, ByVal ao_OffSet As Point, ByVal au_1099R As F1099RType)

    '--- Variables ---
    Dim ln_LineHeight As Single       'Line height
    Dim ln_TextHeight As Single       'Height of a line of text in the body font
    Dim ln_X As Single                'Top corner of page
    Dim ln_Y As Single
    Dim ln_ColumnL As Single          'Left column
    Dim ln_ColumnR As Single          'Right column
    Dim lp_Pen As System.Drawing.Pen
    Dim lb_Brush As System.Drawing.Brush
    Dim lf_Font As System.Drawing.Font
    Dim ls_Text As String             'Text to print
    Dim ln_PostFix As Single

    'Initialize
    ln_LineHeight = 16.66667F
    ln_X = ao_OffSet.X
    ln_Y = ao_OffSet.Y
    ln_ColumnL = ln_X + 459 + 20
    ln_ColumnR = ln_X + 599 + 20
    lp_Pen = New Pen(Color.Black)
    lb_Brush = New SolidBrush(Color.Black)
    lf_Font = go_RpController.BodyFont
    ln_TextHeight = ao_Graphics.MeasureString("X", lf_Font).Height
    Dim ls_Address As String()
    Dim li_Max As Integer
    Dim li_I As Integer

    'Adds the phone number as an extra line if the address consists of fewer than 4 lines
    ls_Address = go_Company.Address.Lines
    li_Max = ls_Address.GetUpperBound(0)
    If li_Max < 3 Then
      ReDim Preserve ls_Address(li_Max + 1)
      ls_Address(li_Max + 1) = go_Company.GetSetting("Contact", "Telephone", "") 'Only for Company Name altA
    Else
      ls_Address(li_Max) = ls_Address(li_Max) & "   " & go_Company.GetSetting("Contact", "Telephone", "")
    End If

    With ao_Graphics
      If au_1099R.Common.CheckCorrected Then      'Corrected
        .DrawString("X", lf_Font, lb_Brush, ln_X + 272, ln_Y - 17)
      End If
      If go_Company.GetSetting("Identification", "Use Legal Name", "0") Then
        .DrawString(go_Company.GetSetting("Identification", "Legal Name", ""), lf_Font, lb_Brush,
                  ln_X + 15, ln_Y + ln_LineHeight + 13)
      Else
        .DrawString(go_Company.Name, lf_Font, lb_Brush,
                  ln_X + 15, ln_Y + ln_LineHeight + 13)
      End If
      For li_I = 0 To ls_Address.GetUpperBound(0)
        Select Case li_I
          Case 0
            .DrawString(ls_Address(0), lf_Font, lb_Brush,
                     ln_X + 15, ln_Y + ln_LineHeight * 2 + 3 + ln_TextHeight)
          Case 1
            .DrawString(ls_Address(1), lf_Font, lb_Brush,
                         ln_X + 15, ln_Y + ln_LineHeight * 2 + 3 + ln_TextHeight * 2)
          Case 2
            .DrawString(ls_Address(2), lf_Font, lb_Brush,
                         ln_X + 15, ln_Y + ln_LineHeight * 2 + 3 + ln_TextHeight * 3)
          Case 3
            .DrawString(ls_Address(3), lf_Font, lb_Brush,
                         ln_X + 15, ln_Y + ln_LineHeight * 2 + 3 + ln_TextHeight * 4)
        End Select
      Next

      .DrawString(go_Company.GetSetting("Federal", "EIN", ""), lf_Font, lb_Brush,
     ln_X + 15, ln_Y + ln_LineHeight * 12 - 17)     'EIN
      .DrawString(au_1099R.Common.TIN, lf_Font, lb_Brush, ln_X + 190, ln_Y + ln_LineHeight * 12 - 17)
      .DrawString(au_1099R.Common.Name, lf_Font, lb_Brush,
                 ln_X + 15, ln_Y + ln_LineHeight * 16 - 17)     'Name
      If au_1099R.Common.Address.Street2 = "" Then
        .DrawString(au_1099R.Common.Address.Street1, lf_Font, lb_Brush,
              ln_X + 15, ln_Y + ln_LineHeight * 19 - 17)
      Else
        .DrawString(au_1099R.Common.Address.Street1, lf_Font, lb_Brush, ln_X + 15, ln_Y + ln_LineHeight * 18 - 16)
        .DrawString(au_1099R.Common.Address.Street2, lf_Font, lb_Brush,
              ln_X + 15, ln_Y + ln_LineHeight * 19 - 17)
      End If
      .DrawString(au_1099R.Common.Address.Lines2(1), lf_Font, lb_Brush,
                  ln_X + 15, ln_Y + ln_LineHeight * 21 - 17)   'Address 2
      .DrawString(au_1099R.Common.Account, lf_Font, lb_Brush,
                 ln_X + 15, ln_Y + ln_LineHeight * 24 - 17)   'AccountNo

      'Summary information
      'Gross Distribution
      If (au_1099R.GrossDistribution <> 0) And au_1099R.Common.IsPrimary Then
        ls_Text = Format(au_1099R.GrossDistribution, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix, ln_Y + ln_LineHeight * 3 - 17)
      End If

      'Total Taxable Amount
      If au_1099R.CheckNotDetermined Then
        ' When the not-determined flag is set, an X is drawn on row 8 and the taxable amount is
        ' not printed, even on a primary entry with a non-zero total.
        .DrawString("X", lf_Font, lb_Brush, ln_ColumnL - 27, ln_Y + ln_LineHeight * 8 - 16)
      ElseIf (au_1099R.TaxableAmount <> 0) And au_1099R.Common.IsPrimary Then
        ls_Text = Format(au_1099R.TaxableAmount, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix, ln_Y + ln_LineHeight * 6 - 17)
      End If

      'Total Distribution
      If au_1099R.CheckTotalDistribution Then
        ' The total-distribution X shares row 8 with the not-determined X and sits 27 units left
        ' of ColumnR.
        .DrawString("X", lf_Font, lb_Brush, ln_ColumnR - 27, ln_Y + ln_LineHeight * 8 - 16)
      End If

      'Capital Gain (included in box 2a)
      If (au_1099R.CapitalGain <> 0) And au_1099R.Common.IsPrimary Then
        ls_Text = Format(au_1099R.CapitalGain, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix, ln_Y + ln_LineHeight * 12 - 17)
      End If

      'Federal Tax
      If (au_1099R.FederalTax <> 0) And au_1099R.Common.IsPrimary Then
        ls_Text = Format(au_1099R.FederalTax, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnR - ln_PostFix, ln_Y + ln_LineHeight * 12 - 17)
      End If

      'Employee Contributions
      If (au_1099R.Contributions <> 0) And au_1099R.Common.IsPrimary Then
        ls_Text = Format(au_1099R.Contributions, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix, ln_Y + ln_LineHeight * 16 - 17)
      End If

      'Net unrealized appreciation in Employer's Securities
      If (au_1099R.Appreciation <> 0) And au_1099R.Common.IsPrimary Then
        ls_Text = Format(au_1099R.Appreciation, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnR - ln_PostFix, ln_Y + ln_LineHeight * 16 - 17)
      End If

      'Distribution Codes
      If (au_1099R.DistributionCodes <> "") And au_1099R.Common.IsPrimary Then
        ' Distribution codes print as text, left-aligned 130 units left of ColumnL on row 19.
        .DrawString(au_1099R.DistributionCodes, lf_Font, lb_Brush, ln_ColumnL - 130, ln_Y + ln_LineHeight * 19 - 17)
      End If

      'Checked - IRA
      If au_1099R.CheckIRASEPSIMPLE Then             'Checked
        .DrawString("X", lf_Font, lb_Brush, ln_ColumnL - 24, ln_Y + ln_LineHeight * 19 - 16)
      End If

      'Other
      If (au_1099R.Other <> 0) And au_1099R.Common.IsPrimary Then
        ls_Text = Format(au_1099R.Other, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        ' Other, its percentage and the IRA mark share row 19. Other ends 40 units left of ColumnR
        ' and the percentage 10 units left of it, so both fit in the right column.
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnR - ln_PostFix - 40, ln_Y + ln_LineHeight * 19 - 17)
      End If

      If (au_1099R.OtherPercent <> 0) And au_1099R.Common.IsPrimary Then
        ' "#0.###" drops trailing zeros, so 12.5 prints as "12.5" and 7 prints as "7".
        ls_Text = Format(au_1099R.OtherPercent, "#0.###")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnR - ln_PostFix - 10, ln_Y + ln_LineHeight * 19 - 17)
      End If

      If (au_1099R.PercentOfTotal <> 0) And au_1099R.Common.IsPrimary Then
        ' "0.00####" keeps at least two decimals and at most six, so 0.5 prints as "0.50" and
        ' 33.333333 prints in full.
        ls_Text = Format(au_1099R.PercentOfTotal, "0.00####")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix - 10, ln_Y + ln_LineHeight * 21 - 17)
      End If

      If (au_1099R.TotalContribution <> 0) And au_1099R.Common.IsPrimary Then
        ls_Text = Format(au_1099R.TotalContribution, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnR - ln_PostFix, ln_Y + ln_LineHeight * 21 - 17)
      End If

      'Print State 0
      If ((au_1099R.State0.Wages <> 0) Or (au_1099R.State0.Tax <> 0)) Then
        ' State lines use rows 23 and 24 in the R layout, laid out as in Fill_MISC: tax ends at
        ' ColumnL, "abbreviation/number" sits beside it, and wages end at X + 730.
        ls_Text = Format(au_1099R.State0.Tax, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix,
                           ln_Y + ln_LineHeight * 23 - 17) 'State tax withh
        .DrawString(au_1099R.State0.Abbreviation & "/" & au_1099R.State0.Number, lf_Font, lb_Brush, ln_ColumnL + 5, ln_Y + ln_LineHeight * 23 - 17)                        'State abr.
        ls_Text = Format(au_1099R.State0.Wages, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_X + 730 - ln_PostFix,
                           ln_Y + ln_LineHeight * 23 - 17) 'State income
      End If

      'Print State 1
      If ((au_1099R.State1.Wages <> 0) Or (au_1099R.State1.Tax <> 0)) Then
        ls_Text = Format(au_1099R.State1.Tax, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix,
                           ln_Y + ln_LineHeight * 24 - 16) 'State tax withh
        .DrawString(au_1099R.State1.Abbreviation & "/" & au_1099R.State1.Number, lf_Font, lb_Brush, ln_ColumnL + 5, ln_Y + ln_LineHeight * 24 - 16)                        'State abr.
       
        ls_Text = Format(au_1099R.State1.Wages, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_X + 730 - ln_PostFix,
                           ln_Y + ln_LineHeight * 24 - 16) 'State income
      End If

      'Print Local 0
      If (au_1099R.Local0.Wages <> 0) Or (au_1099R.Local0.Tax <> 0) Then
        ' Local lines use rows 26 and 27 and show the local tax's title in place of a state code.
        ' Each prints only when its wages or tax are non-zero.
        ls_Text = Format(au_1099R.Local0.Tax, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix,
                           ln_Y + ln_LineHeight * 26 - 17) 'Local tax withh
        .DrawString(au_1099R.Local0.Name, lf_Font, lb_Brush, ln_ColumnL + 5,
                                  ln_Y + ln_LineHeight * 26 - 17) 'Local abr.
        ls_Text = Format(au_1099R.Local0.Wages, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_X + 730 - ln_PostFix,
                           ln_Y + ln_LineHeight * 26 - 17) 'Local income
      End If

      'Print Local 1
      If (au_1099R.Local1.Wages <> 0) Or (au_1099R.Local1.Tax <> 0) Then
        ls_Text = Format(au_1099R.Local1.Tax, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_ColumnL - ln_PostFix,
                           ln_Y + ln_LineHeight * 27 - 16) 'Local tax withh
        .DrawString(au_1099R.Local1.Name, lf_Font, lb_Brush, ln_ColumnL + 5,
                                  ln_Y + ln_LineHeight * 27 - 16) 'Local abr.
        ls_Text = Format(au_1099R.Local1.Wages, "0.00")
        ln_PostFix = ao_Graphics.MeasureString(ls_Text, lf_Font).Width
        .DrawString(ls_Text, lf_Font, lb_Brush, ln_X + 730 - ln_PostFix,
                           ln_Y + ln_LineHeight * 27 - 16) 'Local income
      End If
    End With

    lp_Pen.Dispose()
    lb_Brush.Dispose()

  End Sub

#End Region


#End Region

#Region "Common interal structure"

  ''' <summary>
  ''' Holds the fields shared by all four form records. Every GetData function fills them the same
  ''' way: IdRc, control number and primary flag from the list entry, and the rest from clsRc and
  ''' clsRc1099.
  ''' </summary>
  Friend Structure F1099CommonType
    'Info about this item all forms
    Public FormType As cEnum.Form1099Type
    Public IdRc As Integer
    Public IsPrimary As Boolean
    Public ControlNumber As String
    Public TINType As ppTINType
    ''' <summary>
    ''' TINType says which number TIN holds: EIN when the recipient has one, else SSAN, else Blank
    ''' with an empty TIN.
    ''' </summary>
    Public TIN As String                              'Either EIN or SSAN (according to above)
    Public Name As String                            'Mailing name
    Public Address As cAddress                        'Mailing address
    Public Account As String
    Public CheckVoid As Boolean                       'Under information about payer
    Public CheckCorrected As Boolean                  'Under information about payer
  End Structure

  ''' <summary>
  ''' Record for one R form. Because it is a Structure, it is copied when GetDataR returns it and
  ''' when it is passed ByVal to the Fill routines, so drawing cannot change the totals.
  ''' </summary>
  Friend Structure F1099RType
    Public Common As F1099CommonType                         'Common information for all forms
    'Info common to all forms
    Public GrossDistribution As Decimal 
    Public TaxableAmount As Decimal
    'Info for form 1099R
    Public CheckNotDetermined As Boolean              'Under taxable amount
    Public CheckTotalDistribution As Boolean          'Under taxable amount
    Public CapitalGain As Decimal
    Public FederalTax As Decimal
    Public Contributions As Decimal
    Public Appreciation As Decimal
    Public DistributionCodes As String
    Public CheckIRASEPSIMPLE As Boolean             
    ''' <summary>
    ''' Summed from components whose ReportCode has bit 16384 set, whatever their box.
    ''' </summary>
    Public IRASEPSIMPLEDistribution As Decimal
    Public Other As Decimal
    Public OtherPercent As Decimal
    Public PercentOfTotal As Decimal
    Public TotalContribution As Decimal
    'Info common to all forms (state wh)
    Public State0 As F1099StateType
    Public State1 As F1099StateType
    'Info common to all forms (local wh)
    Public Local0 As F1099LocalType
    Public Local1 As F1099LocalType
  End Structure
  ''' <summary>
  ''' The values start at 1, so the default 0 in an unset record matches none of them.
  ''' </summary>
  Public Enum ppTINType
    EIN = 1
    SSAN = 2
    Blank = 3
  End Enum
  ''' <summary>
  ''' Holds one state line. Wages is the summed tax base (Pot) and Tax the summed withholding for
  ''' the state in Abbreviation. Number is the payer's withholding account for that state.
  ''' </summary>
  Public Structure F1099StateType
    Public Abbreviation As String
    Public Tax As Decimal
    Public Number As String
    Public Wages As Decimal
  End Structure
  ''' <summary>
  ''' Holds one local line. It is matched to tax rows by IdCoTax, and Name comes from that tax's
  ''' title; IdCoTax 0 means the slot is unused.
  ''' </summary>
  Public Structure F1099LocalType
    Public IdCoTax As Integer
    Public Tax As Decimal
    Public Name As String
    Public Wages As Decimal
  End Structure
  ''' <summary>
  ''' Holds one printable form in GetList's output. As a Structure stored in an ArrayList it is
  ''' boxed, and CType in the PrintPage routines unboxes a copy, so changing a fetched entry does
  ''' not change the list.
  ''' </summary>
  Friend Structure F1099ListType
    Public Index As Integer
    Public IdRc As Integer
    Public PermissionOK As Boolean
    Public FormType As cEnum.Form1099Type
    Public IsPrimary As Boolean
    Public ControlNumber As String
    Public Name As String
    Public State0 As String
    Public State1 As String
    Public IdLocal0 As Integer
    Public IdLocal1 As Integer
    ''' <summary>
    ''' Builds the list text: control number, a tab and the name, with "(NO PERMISSION)" appended
    ''' when PermissionOK is False.
    ''' </summary>
    ReadOnly Property Display As String
      Get
        If PermissionOK = False Then
          Return Me.ControlNumber & vbTab & Me.Name & " " & "(NO PERMISSION)"
        Else
          Return Me.ControlNumber & vbTab & Me.Name
        End If
      End Get
    End Property
  End Structure
  ''' <summary>
  ''' Record for one DIV form. GainTotal is the sum of the four gain boxes, and ForeignCountry holds
  ''' a tax title once GetDataDIV finishes.
  ''' </summary>
  Friend Structure F1099DIVType
    'Info common to all forms
    Public Common As F1099CommonType
    'Info for form 1099DIV
    Public Check2ndTIN As Boolean
    Public Ordinary As Decimal 
    Public Qualified As Decimal
    Public GainTotal As Decimal
    ''' <summary>
    ''' Holds the part of the capital gain boxes whose components have ReportCode bit 8192 set.
    ''' </summary>
    Public GainPostMay5 As Decimal 
    Public Gain5Year As Decimal
    Public Gain1250 As Decimal
    Public Gain1202 As Decimal
    Public Gain28 As Decimal
    Public Nontaxable As Decimal
    Public FederalTax As Decimal
    Public InvestmentExpense As Decimal
    Public ForeignTax As Decimal
    Public ForeignCountry As String
    Public Cash As Decimal
    Public NonCash As Decimal
  End Structure
  ''' <summary>
  ''' Record for one INT form. ForeignCountry holds the title of the last foreign tax row found, or
  ''' "" when there was none.
  ''' </summary>
  Friend Structure F1099INTType
    'Info common to all forms
    Public Common As F1099CommonType
    'Info for form 1099INT
    Public Check2ndTIN As Boolean
    Public RTN As String
    Public Interest As Decimal
    Public EarlyWithdrawal As Decimal
    Public SavingsBonds As Decimal
    Public FederalTax As Decimal
    Public InvestmentExpense As Decimal
    Public ForeignTax As Decimal
    Public ForeignCountry As String
  End Structure
  ''' <summary>
  ''' Record for one MISC form. NonEmployeeCompensation already includes Section409AIncome, because
  ''' GetDataMISC adds 409A income to both fields.
  ''' </summary>
  Friend Structure F1099MISCType
    'Info common to all forms
    Public Common As F1099CommonType
    'Info for form 1099MISC
    Public Check2ndTIN As Boolean
    Public Data As String
    Public Rents As Decimal 
    Public Royalties As Decimal
    Public OtherIncome As Decimal
    Public FederalTax As Decimal
    Public FishingBoat As Decimal
    Public MedicalPayments As Decimal
    Public NonEmployeeCompensation As Decimal
    Public InLieuOfDividend As Decimal
    Public CheckDirectSales As Boolean
    Public CropInsurance As Decimal
    Public GoldenParachute As Decimal
    Public Attorney As Decimal
    Public Section409ADeferrals As Decimal
    Public Section409AIncome As Decimal
    'Info common to all forms
    Public State0 As F1099StateType                              'May repeat these by up to 2 states
    ''' <summary>
    ''' Second state slot; it stays empty unless the entry carries a second state.
    ''' </summary>
    Public State1 As F1099StateType
  End Structure
#End Region

End Class
