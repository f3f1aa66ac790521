' Gathers paid payroll data into W-2 slips and prints them. GetList turns paid records into an
' ordered list of W2ListType entries: one or more per employee in sorted mode, or one per listed
' employee for the per-state identifiers. GetData expands one entry into a W2Type by summing paid
' deduction and income rows and adding figures from clsEm, clsEmW2 and clsRpTX_State. PrintPage
' handles one page of a print job: it picks the entry, calls GetData, and hands the result to the
' form-drawing routines and to Fill_2Up or Fill_4Up. All of them use the global go_Company
' connection and settings, and GetData and PrintPage also read the layout, dates and print
' position kept in go_RpController, so that controller must hold the current report while pages
' are printed.
Option Explicit On

Imports RenbeTix.Support
Imports RenbeTix.Forms.clsFormW2
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cGenB
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnumR

''' <summary>
''' Holds only Shared members and nested types, so every call works from its arguments and the
''' shared go_RpController, go_Company and go_Permissions objects rather than from instance state.
''' </summary>
Public Class clsRpTX_FormW2

    ''' <summary>
    ''' Chooses what GetList builds: Identifier picks the branch, while State and the DateStart to
    ''' DateEnd range are read only by the per-state branches; the W2Sorted branch ignores all
    ''' three.
    ''' </summary>
    Friend Structure W2ControllerType
        ''' <summary>
        ''' Compared against the RpIdentifier members one by one in GetList; a value matching no
        ''' branch leaves the returned list as Nothing.
        ''' </summary>
        Dim Identifier As cEnumR.RpIdentifier
        Dim State As String
        Dim DateStart As Date
        Dim DateEnd As Date
    End Structure

    ''' <summary>
    ''' Values for one printed slip, filled by GetData and read by Fill_2Up and Fill_4Up; the fields
    ''' ending in 0 and 1 mirror the State0/State1 and IdLocal0/IdLocal1 slots of the W2ListType
    ''' that GetData was given.
    ''' </summary>
    Friend Structure W2Type
        ' Copy 1/2 Header
        Dim IdEm As Integer                 ' Employee ID
        ''' <summary>
        ''' When False, the fill routines skip the federal wage, tax, tips, EIC, dependent-care and
        ''' nonqualified amounts and the three checkboxes, so those figures appear only on an
        ''' employee's first slip; Box 12, Box 14 and the state and local rows are still drawn.
        ''' </summary>
        Dim IsPrimary As Boolean
        ''' <summary>
        ''' Copied from the list entry: a four-digit employee sequence, with a letter appended in
        ''' sorted mode when the employee needs more than one slip.
        ''' </summary>
        Dim ControlNumber As String
        Dim SSAN As String
        Dim FirstName As String
        Dim MiddleName As String
        Dim LastName As String
        Dim Suffix As String
        Dim SuffixOnCard As Boolean
        ''' <summary>
        ''' The 2-up layout draws up to four lines from Address.Lines and the 4-up layout up to two
        ''' lines from Address.Lines2.
        ''' </summary>
        Dim Address As cAddress
        ' Page 2/3
        Dim DateHired As Date
        Dim DateTerminated As Date
        Dim Officer As Boolean
        Dim Family As Boolean
        Dim Seasonal As Boolean
        Dim DateOfBirth As Date
        ' Box 1/2/3/4/5/6/7
        Dim FedWages As Decimal
        Dim FedTax As Decimal
        Dim Fed3rdParty As Decimal
        ''' <summary>
        ''' Pot of SSWk rows, lowered by tip income flagged with ReportCode bit 4 and floored at
        ''' zero, then raised by SickSSWages.
        ''' </summary>
        Dim SSWages As Decimal
        Dim SSTax As Decimal
        Dim MedWages As Decimal
        Dim MedTax As Decimal
        Dim SSTips As Decimal
        Dim AllocatedTips As Decimal
        ''' <summary>
        ''' Summed from the EICAdvance, EICExtra and EIC anchors and sign-flipped just before the
        ''' Box 14 lines are assembled.
        ''' </summary>
        Dim EIC As Decimal
        ' Box 10/11/12
        Dim DependentCare As Decimal
        Dim NonQualPlans As Decimal
        Dim NonQual457 As Decimal
        Dim NonQualNot457 As Decimal
        ''' <summary>
        ''' The four Box 12 code and amount pairs are filled first-fit by W2Code across deductions
        ''' and then incomes; a code keeps its slot once taken, and a fifth distinct code finds no
        ''' slot and is not shown.
        ''' </summary>
        Dim Box12aCode As String
        Dim Box12a As Decimal
        Dim Box12bCode As String
        Dim Box12b As Decimal
        Dim Box12cCode As String
        Dim Box12c As Decimal
        Dim Box12dCode As String
        Dim Box12d As Decimal
        ''' <summary>
        ''' Per-code totals summed alongside the Box 12 slots, keyed on the single-letter W2Code in
        ''' GetData; they are kept apart from whichever Box 12 slot the same code landed in.
        ''' </summary>
        Dim Plan401k As Decimal
        Dim Plan403b As Decimal
        Dim Plan408k6 As Decimal
        Dim Plan457b As Decimal
        Dim Plan501c18d As Decimal
        Dim HealthSavings As Decimal
        Dim CombatPay As Decimal
        Dim Plan409A_Y As Decimal
        Dim plan409A_Z As Decimal
        Dim LifeInsurance As Decimal
        Dim StockIncome As Decimal
        Dim Simple As Decimal
        Dim MedicalSavings As Decimal
        Dim AdoptionCost As Decimal
        ''' <summary>
        ''' Starts False and is set by GetData when W2Code S, T or Z is seen or AllocatedTips is
        ''' positive.
        ''' </summary>
        Dim RORequired As Boolean
        ' Box 13a/b/c
        Dim Statutory As Boolean          ' Box 13a
        Dim Retirement As Boolean         ' Box 13b
        Dim SickPay As Boolean            ' Box 13c
        Dim IsHard0 As Boolean            ' Box 14
        ''' <summary>
        ''' Box 14 text as "name   amount", or the clsEmW2 Other0 text when GetData built none;
        ''' IsHard0 is True only when the line came from a deduction or income row flagged with
        ''' ReportCode 2048.
        ''' </summary>
        Dim Other0 As String
        Dim IsHard1 As Boolean
        Dim Other1 As String
        Dim IsHard2 As Boolean
        Dim Other2 As String
        Dim IsHard3 As Boolean
        Dim Other3 As String
        ' Box 15-17
        Dim State0 As String
        Dim State0Id As String
        Dim State0Wages As Decimal
        Dim State0Tax As Decimal
        Dim State0Entity As String
        ''' <summary>
        ''' Local figures come from rows flagged IsLocalTax whose deduction Id equals IdLocal0
        ''' (IdLocal1 for the second set); the entity and type codes keep the last matching row's
        ''' values.
        ''' </summary>
        Dim Local0Wages As Decimal
        Dim Local0Tax As Decimal
        Dim Locality0 As String
        Dim Local0Entity As String
        Dim Local0TypeCode As String
        ' Box 15-17
        Dim State1 As String
        Dim State1Id As String
        Dim State1Wages As Decimal
        Dim State1Tax As Decimal
        Dim State1Entity As String
        Dim Local1Wages As Decimal
        Dim Local1Tax As Decimal
        Dim Locality1 As String
        Dim Local1Entity As String
        Dim Local1TypeCode As String
        ' UI
        Dim UIState As String
        Dim UITotalWages As Decimal
        Dim UIExcessWages As Decimal
        Dim UIExemptWages As Decimal
        Dim UITaxableWages As Decimal
        Dim UIWeeks As Decimal
        Dim UIHours As Decimal
        Dim MonthlyEmployment As String
    End Structure

    ''' <summary>
    ''' One printable slip; GetList produces these in print order and GetData expands one into a
    ''' W2Type, so each field GetData reads must be set when the entry is built.
    ''' </summary>
    Public Structure W2ListType
        ''' <summary>
        ''' Running 1-based slip number across all employees, set only by the W2Sorted branch.
        ''' </summary>
        Dim Index As Integer
        Dim IdEm As Integer
        ''' <summary>
        ''' Result of IsPermissionGranted for RpTX_W2_Display against the employee's group; within
        ''' this class it changes only the Display text.
        ''' </summary>
        Dim PermissionOK As Boolean
        Dim IsPrimary As Boolean
        Dim ControlNumber As String
        Dim Name As String
        Dim State0 As String
        Dim State1 As String
        ''' <summary>
        ''' aCoDed Id of a local tax deduction, 0 meaning no locality in that slot; GetData matches
        ''' rows on this Id and looks up the locality title from it.
        ''' </summary>
        Dim IdLocal0 As Integer
        Dim IdLocal1 As Integer
        ''' <summary>
        ''' Id returned by clsCoDed.GetId for the AK anchor and the requested state, handed to
        ''' clsRpTX_State.GetWageListData; it stays 0 in sorted mode.
        ''' </summary>
        Dim IdUI As Integer
        Dim UIState As String
        Dim MonthlyEmployment As String
        ''' <summary>
        ''' A tab separates control number and name, and a flag is appended without permission:
        ''' "0002A" and "Ann Lee" give "0002A&lt;tab&gt;Ann Lee (NO PERMISSION)".
        ''' </summary>
        ReadOnly Property Display() As String
            Get
                If Not Me.PermissionOK Then
                    Return (Me.ControlNumber & ControlChars.Tab & Me.Name & " (NO PERMISSION)")
                Else
                    Return (Me.ControlNumber & ControlChars.Tab & Me.Name)
                End If
            End Get
        End Property
    End Structure

    ''' <summary>
    ''' Builds the slip list for the chosen identifier. W2Sorted walks every employee with a paid
    ''' record and may split one employee over several slips; the per-state identifiers list one
    ''' primary slip per employee whose paid record in the date range carries the state's deduction.
    ''' Returns Nothing when the identifier matches no branch.
    ''' </summary>
    Friend Shared Function GetList(ByVal au_W2Controller As W2ControllerType) As ArrayList
        ' Upper bound for s and id, giving 61 entries each (indices 0 to 60), which sets how many
        ' distinct tax states or local tax deductions one employee can hold.
        Const DimW2Codes = 60

        ' s collects the employee's distinct TaxState codes in ListPosition order; id below
        ' collects distinct local-tax deduction Ids the same way, and the two lists are paired
        ' position by position when slips are built.
        Dim s(DimW2Codes) As String
        Dim li_index As Integer             ' general purpose index
        Dim lo_cmd As OleDb.OleDbCommand
        Dim lo_w9 As W2ListType
        Dim lo_da As OleDb.OleDbDataAdapter
        Dim ld_rd As OleDb.OleDbDataReader
        Dim lo_list As ArrayList
        Dim li_index2 As Integer
        Dim lb_found As Boolean
        Dim li_tc As Integer                ' total count of all items on the list
        Dim id(DimW2Codes) As Integer

        Dim ld_row As DataRow
        Dim ld_dt As DataTable
        Dim li_em As Integer
        Dim li_loop As Integer
        Dim lc_max As Integer
        Dim lc_nbr As Integer
        ' Four-digit control number shared by every slip of the current employee.
        Dim ls_conseq As String
        Dim lc_count As Integer
        Dim lc_index As Integer
        Dim lc_count2 As Integer

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

        lo_cmd = New OleDb.OleDbCommand()
        ' Every query in this method runs through this one command on go_Company's connection, so
        ' each reader must be closed before the command text is changed and run again.
        lo_cmd.Connection = go_Company.Connection
        If au_W2Controller.Identifier = cEnumR.RpIdentifier.W2Sorted Then
            ' Only employees with at least one record of Paid status come back, because the WHERE
            ' on aPy.Status drops the rows with no payroll that the LEFT JOIN would otherwise
            ' keep; no pay-date range is applied in this branch.
            lo_cmd.CommandText = "SELECT DISTINCT aEm.Id, aEm.Prefix, aEm.FirstName, aEm.MiddleName, aEm.LastName, aEm.Suffix, aEm.ListPosition FROM aEm " & _
                    "LEFT JOIN aPy ON aEm.Id = aPy.IdEm " & _
                    "WHERE aPy.Status = " & cEnumB.PayStatus.Paid & " " & _
                    "ORDER BY aEm.ListPosition"

            ' The employee rows are loaded into a DataTable first so the shared command and
            ' connection are free for the per-employee readers run inside the loop.
            lo_da = New OleDb.OleDbDataAdapter
            lo_da.SelectCommand = lo_cmd
            ld_dt = New DataTable()
            lo_da.Fill(ld_dt)

            ' li_tc numbers slips across the whole list while lc_count numbers employees, so they
            ' diverge as soon as one employee gets two slips.
            li_tc = 0
            lc_count = 0
            lo_list = New ArrayList

            li_index = 0
            ' The progress bar counts employees; li_index only tracks the position for it.
            fMain.ProgressStart("Analyzing Employees", ld_dt.Rows.Count)
            For Each ld_row In ld_dt.Rows
                fMain.ProgressUpdate(li_index, "")
                li_index += 1

                ' Collects the states in which the employee had a state withholding deduction (its
                ' own, additional or fixed-rate row) with a nonzero Pot or Amount on a paid record.
                lo_cmd.CommandText = ("SELECT DISTINCT aCoDed.TaxState, aCoDed.ListPosition FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy " & _
                                      "WHERE (aCoDed.Anchor = " & cEnum.DedAnchor.TxSt & " OR aCoDed.Anchor = " & cEnum.DedAnchor.LcTx & " OR aCoDed.Anchor = " & cEnum.DedAnchor.TxStSupp & ") " & _
                                      "AND aPy.Status = " & cEnumB.PayStatus.Paid & " " & _
                                      "AND aPy.IdEm = " & CStr(ld_row("Id")) & " " & _
                                      "AND (aPyDed.Pot <> 0 OR aPyDed.Amount <> 0) " & _
                                      "ORDER BY aCoDed.ListPosition")

                ' DISTINCT is over TaxState and ListPosition together, so one state can come back
                ' on several rows when its deductions sit at different list positions; the linear
                ' search keeps its first occurrence only, leaving lc_max as the count of distinct
                ' states.
                ld_rd = lo_cmd.ExecuteReader
                lc_max = 0
                ' Clears the states left from the previous employee before refilling.
                Array.Clear(s, 0, 60)
                Do While ld_rd.Read
                    lb_found = False
                    If lc_max > 0 Then
                        For li_loop = 0 To lc_max - 1
                            If s(li_loop) = CStr(ld_rd("TaxState")) Then
                                lb_found = True
                                Exit For
                            End If
                        Next li_loop
                        If Not lb_found Then
                            lc_max += 1
                            s(lc_max - 1) = CStr(ld_rd("TaxState"))
                        End If
                    Else
                        lc_max += 1
                        s(lc_max - 1) = CStr(ld_rd("TaxState"))
                    End If
                Loop
                ld_rd.Close()

                ' Same pattern for local taxes: any deduction flagged IsLocalTax with a nonzero
                ' Pot or Amount on a paid record of this employee, kept by Id in ListPosition
                ' order and counted in lc_nbr.
                lo_cmd.CommandText = "SELECT DISTINCT aCoDed.Id, aCoDed.ListPosition FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy " & _
                                     "WHERE aCoDed.IsLocalTax <> 0 AND aPy.Status = " & cEnumB.PayStatus.Paid & " " & _
                                     "AND aPy.IdEm = " & CStr(ld_row("Id")) & " " & _
                                     "AND (aPyDed.Pot <> 0 OR aPyDed.Amount <> 0) " & _
                                     "ORDER BY aCoDed.ListPosition"
                ld_rd = lo_cmd.ExecuteReader
                lc_nbr = 0
                Array.Clear(id, 0, 60)
                Do While ld_rd.Read
                    lb_found = False
                    If lc_nbr > 0 Then
                        For li_loop = 0 To lc_nbr - 1
                            If id(li_loop) = CInt(ld_rd("Id")) Then
                                lb_found = True
                                Exit For
                            End If
                        Next li_loop
                        If Not lb_found Then
                            lc_nbr += 1
                            id(lc_nbr - 1) = CInt(ld_rd("Id"))
                        End If
                    Else
                        lc_nbr += 1
                        id(lc_nbr - 1) = CInt(ld_rd("Id"))
                    End If
                Loop
                ld_rd.Close()

                ' Padding keeps the last four characters: count 7 gives "00007" and then "0007",
                ' while count 12345 gives "2345".
                lc_count += 1
                ls_conseq = "0000" & CStr(lc_count)
                ls_conseq = ls_conseq.Substring(ls_conseq.Length - 4)
                li_em = CInt(ld_row("Id"))
                ' An employee with no state or local tax rows still gets exactly one primary slip
                ' with empty state and locality slots, so the federal figures are printed.
                If lc_max = 0 And lc_nbr = 0 Then
                    li_tc += 1

                    lo_w9 = New W2ListType
                    With lo_w9
                        .Index = li_tc
                        .IdEm = li_em
                        ' Permission is checked per slip, so each slip of one employee makes its
                        ' own group lookup.
                        .PermissionOK = clsCMain.IsPermissionGranted(go_Permissions, clsEm.GetGroup(li_em), cEnumB.UserPermission.RpTX_W2_Display)
                        .IsPrimary = True
                        .Name = cGen.FormatName(go_Company.NameFormat, CStr(ld_row("FirstName")), CStr(ld_row("MiddleName")), CStr(ld_row("LastName")), CStr(ld_row("Prefix")), CStr(ld_row("Suffix")))
                        .ControlNumber = ls_conseq
                        .State0 = ""
                        .State1 = ""
                        .IdLocal0 = 0
                        .IdLocal1 = 0
                    End With
                    lo_list.Add(lo_w9)
                Else
                    ' States and localities go two per slip: the loop runs max(lc_max, lc_nbr)
                    ' times, passes with lc_index 1 open a slip and fill slot 0, passes with
                    ' lc_index 2 fill slot 1 and add the slip. For 3 states and 1 locality: pass 0
                    ' opens slip A with s(0) and id(0), pass 1 sets State1 to s(1) and adds A,
                    ' pass 2 opens slip B with s(2), and B is added after the loop.
                    lc_index = 0
                    lc_count2 = 0
                    For li_loop = 0 To Math.Max(lc_max - 1, lc_nbr - 1)
                        lc_index += 1
                        If lc_index = 1 Then
                            li_tc += 1
                            lc_count2 += 1
                            lo_w9 = New W2ListType
                            With lo_w9
                                .Index = li_tc
                                .IdEm = li_em
                                .PermissionOK = clsCMain.IsPermissionGranted(go_Permissions, clsEm.GetGroup(li_em), cEnumB.UserPermission.RpTX_W2_Display)
                                ' Only the first slip of the employee is primary, so federal
                                ' amounts and checkboxes print once per employee.
                                If lc_count2 = 1 Then
                                    .IsPrimary = True
                                Else
                                    .IsPrimary = False
                                End If
                                .Name = cGen.FormatName(go_Company.NameFormat, CStr(ld_row("FirstName")), CStr(ld_row("MiddleName")), CStr(ld_row("LastName")), CStr(ld_row("Prefix")), CStr(ld_row("Suffix")))
                                .ControlNumber = ls_conseq
                                ' The letter appears only when either count exceeds two, which is
                                ' when a second slip exists: lc_count2 1 gives "A" (Chr(65)) and 2
                                ' gives "B". With exactly two states and two localities a single
                                ' slip results and no letter is added.
                                If lc_max > 2 Or lc_nbr > 2 Then
                                    .ControlNumber += Chr(64 + lc_count2)
                                End If
                            End With
                        End If

                        ' The state and the locality at the same index share a slip slot; the
                        ' pairing follows list order, not which state a locality belongs to.
                        If lc_index = 1 Then
                            If li_loop < lc_max Then
                                lo_w9.State0 = s(li_loop)
                            End If
                            If li_loop < lc_nbr Then
                                lo_w9.IdLocal0 = id(li_loop)
                            End If
                        Else
                            If li_loop < lc_max Then
                                lo_w9.State1 = s(li_loop)
                            End If
                            If li_loop < lc_nbr Then
                                lo_w9.IdLocal1 = id(li_loop)
                            End If
                        End If
                        ' A slip is added once both slots have been offered, even when one of the
                        ' lists has run out and left its slot empty.
                        If lc_index = 2 Then
                            lo_list.Add(lo_w9)
                            lc_index = 0
                        End If
                    Next
                    ' An odd number of passes leaves a half-filled slip that has not been added
                    ' yet.
                    If lc_index <> 0 Then
                        lo_list.Add(lo_w9)
                    End If
                End If
            Next
            fMain.ProgressEnd()

        ElseIf au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_Family2006 _
            Or au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_CA2006 _
            Or au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_CN2006 _
            Or au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_IL2007 _
            Or au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_LS2006 _
            Or au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_MS2007 _
            Or au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_NJ2007 _
            Or au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_NY2006 _
            Or au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_OR2007 _
            Or au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_PA2006 _
            Or au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_SC2007 _
            Or au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_VA2006 _
            Or au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_AR2007 _
            Or au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_CO2007 _
            Or au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_DE2007 _
            Or au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_GA2007 _
            Or au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_HI2007 _
            Or au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_IN2007 _
            Or au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_KS2007 _
            Or au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_KY2007 _
            Or au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_ME2007 _
            Or au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_MD2007 _
            Or au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_MI2007 _
            Or au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_MN2007 _
            Or au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_MO2007 Then
            ' Per-state branch: li_index becomes the Id of the state's AK-anchored deduction, and
            ' only employees with a paid record inside DateStart to DateEnd carrying that
            ' deduction are listed. Name, ControlNumber, State0 and State1 are left unset, so
            ' GetData looks up no state account number for these slips.
            lo_list = New ArrayList
            li_index = clsCoDed.GetId(cEnum.DedAnchor.AK, au_W2Controller.State)
            lo_cmd.CommandText = "SELECT DISTINCT aEm.Id, LastName, FirstName, MiddleName, SSAN, MonthlyEmployment, aEm.ListPosition FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " & _
                                 "WHERE aPy.Status = " & cEnumB.PayStatus.Paid & " AND aPy.PayDate BETWEEN " & DTCHAR & au_W2Controller.DateStart & DTCHAR & " AND " & DTCHAR & au_W2Controller.DateEnd & DTCHAR & " " & _
                                 "AND aPyDed.IdCoDed = " & CStr(li_index) & " ORDER BY aEm.ListPosition"
            ld_rd = lo_cmd.ExecuteReader
            Do While ld_rd.Read
                lo_w9 = New W2ListType
                With lo_w9
                    .IdEm = CInt(ld_rd("Id"))
                    ' IdUI carries the AK deduction Id to GetData, which passes it to
                    ' GetWageListData.
                    .IdUI = li_index
                    ' These branches check permission against the employee's group, as sorted mode does.
                    .PermissionOK = clsCMain.IsPermissionGranted(go_Permissions, clsEm.GetGroup(.IdEm), cEnumB.UserPermission.RpTX_W2_Display)
                    .IsPrimary = True
                    .UIState = au_W2Controller.State
                    .MonthlyEmployment = CStr(ld_rd("MonthlyEmployment"))
                End With
                lo_list.Add(lo_w9)
            Loop
            ld_rd.Close()

        ElseIf au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_WI2007 Then
            lo_list = New ArrayList
            li_index = clsCoDed.GetId(cEnum.DedAnchor.AK, au_W2Controller.State)
            li_index2 = clsCoDed.GetId(cEnum.DedAnchor.TxSt, au_W2Controller.State)
            lo_cmd.CommandText = "SELECT DISTINCT aEm.Id, LastName, FirstName, MiddleName, SSAN, MonthlyEmployment, aEm.ListPosition FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " & _
                                 "WHERE aPy.Status = " & cEnumB.PayStatus.Paid & " AND aPy.PayDate BETWEEN " & DTCHAR & au_W2Controller.DateStart & DTCHAR & " AND " & DTCHAR & au_W2Controller.DateEnd & DTCHAR & " " & _
                                 "AND (aPyDed.IdCoDed = " & CStr(li_index) & " OR " & "aPyDed.IdCoDed = " & CStr(li_index2) & ") ORDER BY aEm.ListPosition"
            ld_rd = lo_cmd.ExecuteReader
            Do While ld_rd.Read
                lo_w9 = New W2ListType
                With lo_w9
                    .IdEm = CInt(ld_rd("Id"))
                    .IdUI = li_index
                    .PermissionOK = clsCMain.IsPermissionGranted(go_Permissions, clsEm.GetGroup(.IdEm), cEnumB.UserPermission.RpTX_W2_Display)
                    .IsPrimary = True
                    .State0 = au_W2Controller.State
                    .State1 = ""
                    .UIState = au_W2Controller.State
                    .MonthlyEmployment = CStr(ld_rd("MonthlyEmployment"))
                End With
                lo_list.Add(lo_w9)
            Loop
            ld_rd.Close()

        ElseIf au_W2Controller.Identifier = cEnumR.RpIdentifier.W2_NY2006year2 Then
            lo_list = New ArrayList
            li_index = clsCoDed.GetId(cEnum.DedAnchor.AK, au_W2Controller.State)
            li_index2 = clsCoDed.GetId(cEnum.DedAnchor.TxSt, au_W2Controller.State)

            ' When DateEnd equals the year-end literal, the condition reads Paid AND ((PayDate in
            ' DateStart to DateEnd AND the AK Id) OR (the TxSt Id AND PayDate from the first of
            ' that year to DateEnd)), since SQL AND binds tighter than OR; otherwise only the AK
            ' deduction inside the range qualifies.
            If au_W2Controller.DateEnd = CDate("12/31/2006") Then
                ' IF the user requested the whole year, then we include all 2006 numbers as well
                lo_cmd.CommandText = "SELECT DISTINCT aEm.Id, LastName, FirstName, MiddleName, SSAN, MonthlyEmployment, aEm.ListPosition FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " & _
                                     "WHERE aPy.Status = " & cEnumB.PayStatus.Paid & " AND (aPy.PayDate BETWEEN " & DTCHAR & au_W2Controller.DateStart & DTCHAR & " AND " & DTCHAR & au_W2Controller.DateEnd & DTCHAR & _
                                     " AND (aPyDed.IdCoDed = " & CStr(li_index) & _
                                     ") OR aPyDed.IdCoDed = " & CStr(li_index2) & " AND aPy.PayDate BETWEEN " & DTCHAR & "1/1/" & "2006" & DTCHAR & " AND " & DTCHAR & au_W2Controller.DateEnd & DTCHAR & _
                                     ") ORDER BY aEm.ListPosition"
            Else
                lo_cmd.CommandText = "SELECT DISTINCT aEm.Id, LastName, FirstName, MiddleName, SSAN, MonthlyEmployment, aEm.ListPosition FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " & _
                                     "WHERE aPy.Status = " & cEnumB.PayStatus.Paid & " AND aPy.PayDate BETWEEN " & DTCHAR & au_W2Controller.DateStart & DTCHAR & " AND " & DTCHAR & au_W2Controller.DateEnd & DTCHAR & " " & _
                                     "AND aPyDed.IdCoDed = " & CStr(li_index) & " ORDER BY aEm.ListPosition"
            End If

            ld_rd = lo_cmd.ExecuteReader
            Do While ld_rd.Read
                lo_w9 = New W2ListType
                With lo_w9
                    .IdEm = CInt(ld_rd("Id"))
                    .IdUI = li_index
                    .PermissionOK = clsCMain.IsPermissionGranted(go_Permissions, clsEm.GetGroup(.IdEm), cEnumB.UserPermission.RpTX_W2_Display)
                    .IsPrimary = True
                    .State0 = au_W2Controller.State
                    .State1 = ""
                    .UIState = au_W2Controller.State
                    .MonthlyEmployment = CStr(ld_rd("MonthlyEmployment"))
                End With
                lo_list.Add(lo_w9)
            Loop
            ld_rd.Close()
        End If

        ' Reached after whichever branch ran, including when the identifier matched none.
        System.Windows.Forms.Cursor.Current = Cursors.Default

        Return lo_list
    End Function

    '***************************************************************
    ' PURPOSE: get the W2 data for the specified employee
    '***************************************************************
    Friend Shared Function GetData(ByVal au_W2Item As W2ListType) As W2Type
        ' Expands one list entry into slip values in a fixed order: employee details from clsEm,
        ' paid deduction rows, paid income rows, clamping and Box 14 assembly, clsEmW2 overrides
        ' and sick-pay additions, then UI figures. The order matters: SSWages is floored after
        ' tips are subtracted but before sick wages are added, and clsEmW2 Box 14 text fills only
        ' slots the rows left empty. The identifier and dates come from go_RpController, not the
        ' argument.
        Dim lo_cmd As OleDb.OleDbCommand
        Dim ld_rd As OleDb.OleDbDataReader
        Dim lo_data As W2Type
        Dim li_br As Integer
        ' The four Box 14 slots: la_id 0 means unused, a positive value is the source deduction or
        ' income Id, -1 and -2 mark the UI/HC/WD and DI lines; la_fam keeps deduction and income
        ' Ids apart, lm_amt accumulates and lb_w2 becomes IsHardN.
        Dim lb_w2(3) As Boolean
        Dim la_fam(3) As cEnumB.RpItemFamily
        Dim la_id(3) As Integer
        Dim ls_name(3) As String
        Dim lm_amt(3) As Decimal
        Dim lo_em As clsEm
        Dim lo_emW2 As clsEmW2
        Dim ls_w2code As String
        Dim li_state As Integer
        Dim li_state2 As Integer
        Dim li_local As Integer
        Dim li_local2 As Integer
        Dim lc_type As cEnum.DedAnchor
        Dim ld_UIData As clsRpTX_State.RpWageListDataType
        ' Totals for the UITax, VA and UIER_CA2006 anchors (lm_local4) and the UIHC_PA2006 anchor
        ' (lm_local3), turned into Box 14 lines after both readers finish.
        Dim lm_local3 As Decimal
        Dim lm_local4 As Decimal

        lm_local3 = 0
        lm_local4 = 0
        lo_em = New clsEm(au_W2Item.IdEm, False)

        lo_data = New W2Type()
        With lo_data
            .RORequired = False
            .IdEm = lo_em.Id

            ' Control number and primary flag pass straight from the list entry, so they follow
            ' GetList's numbering.
            .ControlNumber = au_W2Item.ControlNumber
            .IsPrimary = au_W2Item.IsPrimary
            .FirstName = lo_em.Name.First
            .MiddleName = lo_em.Name.Middle
            .LastName = lo_em.Name.Last
            .Suffix = lo_em.Name.Suffix
            .SuffixOnCard = BitCheck(lo_em.Switches, 7)
            .SSAN = lo_em.SSAN
            .Address = lo_em.Address

            ' Statutory comes only from this bit, while Retirement and SickPay are decided later
            ' from report codes and clsEmW2 overrides.
            .Statutory = BitCheck(lo_em.Switches, 4)
            .DateHired = lo_em.DateHired
            .DateTerminated = lo_em.DateTerminated
            .MonthlyEmployment = lo_em.MonthlyEmployment
            .Officer = BitCheck(lo_em.Switches, 3)
            .Seasonal = BitCheck(lo_em.Switches, 6)
            .Family = BitCheck(lo_em.Switches, 5)
            .DateOfBirth = lo_em.DateOfBirth

            .State0 = au_W2Item.State0
            ' The account number is looked up only for a nonempty state; for "NE" only the last
            ' seven characters are kept, so a nine-character "001234567" becomes "1234567", while
            ' seven or fewer are left as they are.
            If au_W2Item.State0 <> "" Then
                .State0Id = clsCoState.GetAccountWH(au_W2Item.State0)
                If .State0 = "NE" Then
                    If .State0Id.Length > 7 Then
                        .State0Id = .State0Id.Substring(.State0Id.Length - 7)
                    End If
                End If
            End If
            .State1 = au_W2Item.State1
            If au_W2Item.State1 <> "" Then
                .State1Id = clsCoState.GetAccountWH(au_W2Item.State1)
                If .State1 = "NE" Then
                    If .State1Id.Length > 7 Then
                        .State1Id = .State1Id.Substring(.State1Id.Length - 7)
                    End If
                End If
            End If

            ' A zero Id leaves the locality title unset; the fill routines print the title only
            ' when that slot has nonzero wages or tax.
            If au_W2Item.IdLocal0 <> 0 Then
                .Locality0 = clsCoDed.GetTitle(au_W2Item.IdLocal0)
            End If
            If au_W2Item.IdLocal1 <> 0 Then
                .Locality1 = clsCoDed.GetTitle(au_W2Item.IdLocal1)
            End If

        End With

        ' get the data that belongs on the left part of the form
        lo_cmd = New OleDb.OleDbCommand()
        lo_cmd.Connection = go_Company.Connection
        ' Every paid deduction row of the employee; each row is tested by anchor, then separately
        ' by ReportCode bits, W2Code and IsLocalTax, so one row can feed several totals.
        lo_cmd.CommandText = "SELECT aPyDed.Pot, aPyDed.Amount, aCoDed.Id, aCoDed.Anchor, aCoDed.Abbreviation, aCoDed.TaxState, aCoDed.IsLocalTax, aCoDed.W2Code, aCoDed.ReportCode, aCoDed.TaxEntityCode, aCoDed.TaxTypeCode FROM aPy INNER JOIN (aCoDed INNER JOIN aPyDed ON aCoDed.Id = aPyDed.IdCoDed) ON aPy.Id = aPyDed.IdPy " & _
                             "WHERE aPy.IdEm = " & CStr(lo_data.IdEm) & " AND aPy.Status = " & cEnumB.PayStatus.Paid
        ' The date range is added only for W2_WI2007; for every other identifier the sums cover
        ' all paid records of the employee, and GetData needs go_RpController to hold the report
        ' being printed.
        If go_RpController.Identifier = cEnumR.RpIdentifier.W2_WI2007 Then
            lo_cmd.CommandText += " AND aPy.PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR
        End If
        ld_rd = lo_cmd.ExecuteReader
        Do While ld_rd.Read()
            lc_type = CType(ld_rd("Anchor"), cEnum.DedAnchor)
            If lc_type = cEnum.DedAnchor.FedWh Or lc_type = cEnum.DedAnchor.FedWhSupp Then
                lo_data.FedWages += CDec(ld_rd("Pot"))
                lo_data.FedTax += CDec(ld_rd("Amount"))
            ElseIf lc_type = cEnum.DedAnchor.EicTx Then
                lo_data.FedTax += CDec(ld_rd("Amount"))
            ElseIf lc_type = cEnum.DedAnchor.SSWk Then
                lo_data.SSWages += CDec(ld_rd("Pot"))
                lo_data.SSTax += CDec(ld_rd("Amount"))
            ElseIf lc_type = cEnum.DedAnchor.MedWk Then
                lo_data.MedWages += CDec(ld_rd("Pot"))
                lo_data.MedTax += CDec(ld_rd("Amount"))
            ElseIf lc_type = cEnum.DedAnchor.EICAdvance Or lc_type = cEnum.DedAnchor.EICExtra Or lc_type = cEnum.DedAnchor.EIC Then
                lo_data.EIC += CDec(ld_rd("Amount"))
            ElseIf lc_type = cEnum.DedAnchor.TxSt Or lc_type = cEnum.DedAnchor.TxStSupp Then
                If CStr(ld_rd("TaxState")) = au_W2Item.State0 Then
                    lo_data.State0Wages += CDec(ld_rd("Pot"))
                    lo_data.State0Tax += CDec(ld_rd("Amount"))
                    lo_data.State0Entity = CStr(ld_rd("TaxEntityCode"))
                ElseIf CStr(ld_rd("TaxState")) = au_W2Item.State1 Then
                    lo_data.State1Wages += CDec(ld_rd("Pot"))
                    lo_data.State1Tax += CDec(ld_rd("Amount"))
                    lo_data.State1Entity = CStr(ld_rd("TaxEntityCode"))
                End If
            ElseIf lc_type = cEnum.DedAnchor.LcTx Then
                ' The state's additional withholding counts toward the state tax of its TaxState,
                ' with no wages added: its pot repeats the state row's.
                If CStr(ld_rd("TaxState")) = au_W2Item.State0 Then
                    lo_data.State0Tax += CDec(ld_rd("Amount"))
                ElseIf CStr(ld_rd("TaxState")) = au_W2Item.State1 Then
                    lo_data.State1Tax += CDec(ld_rd("Amount"))
                End If

            ElseIf lc_type = cEnumB.DedAnchor.UITax Or lc_type = cEnumB.DedAnchor.VA Or lc_type = cEnumB.DedAnchor.UIER_CA2006 Then
                ' The employee's New Jersey contributions are kept apart and later shown as Box 14
                ' lines: UI/HC/WD from lm_local4 and DI from lm_local3.
                lm_local4 += CDec(ld_rd("Amount"))
            ElseIf lc_type = cEnumB.DedAnchor.UIHC_PA2006 Then
                ' PA-anchored health contributions are totalled in lm_local3 and later printed as
                ' the DI line.
                lm_local3 += CDec(ld_rd("Amount"))
            End If

            ' ReportCode is a bit set read with And masks: 512 adds Amount to DependentCare, 256
            ' or 128 marks Retirement unless the anchor is NonQual457, and 2048 sends the row to
            ' Box 14.
            If (CInt(ld_rd("ReportCode")) And 512) = 512 Then
                lo_data.DependentCare += CDec(ld_rd("Amount"))
            End If

            If ((CInt(ld_rd("ReportCode")) And 256) = 256 OrElse (CInt(ld_rd("ReportCode")) And 128) = 128) Then
                If CInt(ld_rd("Anchor")) <> cEnumB.DedAnchor.NonQual457 Then lo_data.Retirement = True
            End If
            If (CInt(ld_rd("ReportCode")) And 2048) = 2048 Then
                ' First-fit over the four slots: a row joins a slot already holding its Id or
                ' takes one whose Id is still 0, provided the family is None or NonQual457. Rows
                ' with Ids 12, 15, 12 give slot 0 Id 12 with both amounts and slot 1 Id 15; once
                ' all four slots hold other Ids, further rows are dropped.
                For li_br = 0 To 3
                    If (la_fam(li_br) = cEnumB.RpItemFamily.None Or la_fam(li_br) = cEnumB.RpItemFamily.NonQual457) _
                     AndAlso (la_id(li_br) = 0 Or la_id(li_br) = CInt(ld_rd("Id"))) Then
                        la_fam(li_br) = cEnumB.RpItemFamily.NonQual457
                        la_id(li_br) = CInt(ld_rd("Id"))
                        ls_name(li_br) = CStr(ld_rd("Abbreviation"))
                        lm_amt(li_br) += CDec(ld_rd("Amount"))
                        lb_w2(li_br) = True
                        Exit For
                    End If
                Next
            End If

            ' The Select keeps per-code totals only for the listed letters, and S and T also set
            ' RORequired; any nonblank code, listed or not, still goes through the Box 12
            ' first-fit below.
            ls_w2code = CStr(ld_rd("W2Code"))
            If ls_w2code.Trim <> "" Then
                Select Case ls_w2code
                    Case "D"
                        lo_data.Plan401k += CDec(ld_rd("Amount"))
                    Case "E"
                        lo_data.Plan403b += CDec(ld_rd("Amount"))
                    Case "F"
                        lo_data.Plan408k6 += CDec(ld_rd("Amount"))
                    Case "G"
                        lo_data.Plan457b += CDec(ld_rd("Amount"))
                    Case "H"
                        lo_data.Plan501c18d += CDec(ld_rd("Amount"))
                    Case "W"
                        lo_data.HealthSavings += CDec(ld_rd("Amount"))
                    Case "R"
                        lo_data.MedicalSavings += CDec(ld_rd("Amount"))
                    Case "S"
                        lo_data.Simple += CDec(ld_rd("Amount"))
                        lo_data.RORequired = True
                    Case "T"
                        lo_data.AdoptionCost += CDec(ld_rd("Amount"))
                        lo_data.RORequired = True
                    Case "Y"
                        lo_data.Plan409A_Y += CDec(ld_rd("Amount"))
                End Select
                ' First-fit by code: for codes D, W, D, E in row order, Box12a becomes D with both
                ' D amounts, Box12b W and Box12c E; the income reader below continues into the
                ' same slots.
                If (lo_data.Box12aCode = "" Or lo_data.Box12aCode = ls_w2code) Then
                    lo_data.Box12aCode = ls_w2code
                    lo_data.Box12a += CDec(ld_rd("Amount"))
                ElseIf (lo_data.Box12bCode = "" Or lo_data.Box12bCode = ls_w2code) Then
                    lo_data.Box12bCode = ls_w2code
                    lo_data.Box12b += CDec(ld_rd("Amount"))
                ElseIf (lo_data.Box12cCode = "" Or lo_data.Box12cCode = ls_w2code) Then
                    lo_data.Box12cCode = ls_w2code
                    lo_data.Box12c += CDec(ld_rd("Amount"))
                ElseIf (lo_data.Box12dCode = "" Or lo_data.Box12dCode = ls_w2code) Then
                    lo_data.Box12dCode = ls_w2code
                    lo_data.Box12d += CDec(ld_rd("Amount"))
                End If
            End If


            ' Local amounts are matched on deduction Id rather than TaxState and apply whatever
            ' anchor branch the row took above.
            If CBool(ld_rd("IsLocalTax")) Then
                If CInt(ld_rd("Id")) = au_W2Item.IdLocal0 Then
                    lo_data.Local0Wages += CDec(ld_rd("Pot"))
                    lo_data.Local0Tax += CDec(ld_rd("Amount"))
                    lo_data.Local0Entity = CStr(ld_rd("TaxEntityCode"))
                    lo_data.Local0TypeCode = CStr(ld_rd("TaxTypeCode"))
                ElseIf CInt(ld_rd("Id")) = au_W2Item.IdLocal1 Then
                    lo_data.Local1Wages += CDec(ld_rd("Pot"))
                    lo_data.Local1Tax += CDec(ld_rd("Amount"))
                    lo_data.Local1Entity = CStr(ld_rd("TaxEntityCode"))
                    lo_data.Local1TypeCode = CStr(ld_rd("TaxTypeCode"))
                End If
            End If
        Loop
        ld_rd.Close()

        ' now get the part of the data that has to be subtracted from the left part of the form
        lo_cmd.CommandText = "SELECT aPyInc.Amount, aPyInc.Flags, aCoInc.Id, aCoInc.Anchor, aCoInc.Abbreviation, aCoInc.W2Code, aCoInc.ReportCode FROM aPy INNER JOIN (aCoInc INNER JOIN aPyInc ON aCoInc.Id = aPyInc.IdCoInc) ON aPy.Id = aPyInc.IdPy " & _
                             "WHERE aPy.IdEm = " & CStr(lo_data.IdEm) & " AND aPy.Status = " & cEnumB.PayStatus.Paid
        ' The income query gets the same W2_WI2007-only date limit from the controller as the
        ' deduction query.
        If go_RpController.Identifier = cEnumR.RpIdentifier.W2_WI2007 Then
            lo_cmd.CommandText += " AND aPy.PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR
        End If
        ld_rd = lo_cmd.ExecuteReader
        Do While ld_rd.Read
            ' Income flagged with bit 4 moves from Social Security wages to tips: SSWages 30000.00
            ' with a 2000.00 tip row becomes 28000.00 and SSTips 2000.00.
            If (CInt(ld_rd("ReportCode")) And 4) = 4 Then
                lo_data.SSWages -= CDec(ld_rd("Amount"))
                lo_data.SSTips += CDec(ld_rd("Amount"))
            End If

            ls_w2code = CStr(ld_rd("W2Code"))
            If ls_w2code.Trim <> "" Then
                ' Q and Z keep their own totals, and Z also sets RORequired.
                Select Case ls_w2code
                    Case "Q"
                        lo_data.CombatPay += CDec(ld_rd("Amount"))
                    Case "Z"
                        lo_data.plan409A_Z += CDec(ld_rd("Amount"))
                        lo_data.RORequired = True
                End Select

                ' Income codes share the four Box 12 slots with the deduction codes already
                ' placed, so a code seen in both readers is combined into one slot.
                If (lo_data.Box12aCode = "" Or lo_data.Box12aCode = ls_w2code) Then
                    lo_data.Box12aCode = ls_w2code
                    lo_data.Box12a += CDec(ld_rd("Amount"))
                ElseIf (lo_data.Box12bCode = "" Or lo_data.Box12bCode = ls_w2code) Then
                    lo_data.Box12bCode = ls_w2code
                    lo_data.Box12b += CDec(ld_rd("Amount"))
                ElseIf (lo_data.Box12cCode = "" Or lo_data.Box12cCode = ls_w2code) Then
                    lo_data.Box12cCode = ls_w2code
                    lo_data.Box12c += CDec(ld_rd("Amount"))
                ElseIf (lo_data.Box12dCode = "" Or lo_data.Box12dCode = ls_w2code) Then
                    lo_data.Box12dCode = ls_w2code
                    lo_data.Box12d += CDec(ld_rd("Amount"))
                End If
            End If

            ' earnings that are reported in Box 14
            If (CInt(ld_rd("ReportCode")) And 2048) = 2048 Then
                ' Income rows use the UI family, so a slot already holding a deduction in the
                ' NonQual457 family is never joined by an income row with an equal Id, and the
                ' other way round.
                For li_br = 0 To 3
                    If (la_fam(li_br) = cEnumB.RpItemFamily.None Or la_fam(li_br) = cEnumB.RpItemFamily.UI) _
                      AndAlso (la_id(li_br) = 0 Or la_id(li_br) = CInt(ld_rd("Id"))) Then
                        la_fam(li_br) = cEnumB.RpItemFamily.UI
                        la_id(li_br) = CInt(ld_rd("Id"))
                        ls_name(li_br) = CStr(ld_rd("Abbreviation"))
                        lm_amt(li_br) += CDec(ld_rd("Amount"))
                        lb_w2(li_br) = True
                        Exit For
                    End If
                Next
            End If
        Loop
        ld_rd.Close()

        ' don't go below zero
        If lo_data.SSWages < 0 Then lo_data.SSWages = 0
        ' don't go above max
        If lo_data.SSTips > 94200 Then lo_data.SSTips = 94200

        ' Sign flip after all rows are read: EIC amounts summing to -80.00 print as 80.00, and a
        ' positive sum prints as negative.
        lo_data.EIC = -lo_data.EIC

        ' Box 14: UI/HC/WD
        If lm_local4 <> 0 Then
            ' The UI/HC/WD line takes the first slot whose Id is 0 or already -1, after the
            ' row-based slots, and sets rather than adds the amount; its lb_w2 stays False. If all
            ' four slots hold rows, the line is not added.
            For li_br = 0 To 3
                If la_id(li_br) = 0 Or la_id(li_br) = -1 Then
                    la_id(li_br) = -1
                    ls_name(li_br) = "UI/HC/WD"
                    lm_amt(li_br) = lm_local4
                    Exit For
                End If
            Next
        End If

        ' Box 14: DI
        If lm_local3 <> 0 Then
            ' DI takes the next free slot the same way with marker -2, after the UI/HC/WD line has
            ' claimed its slot.
            For li_br = 0 To 3
                If la_id(li_br) = 0 Or la_id(li_br) = -2 Then
                    la_id(li_br) = -2
                    ls_name(li_br) = "DI"
                    lm_amt(li_br) = lm_local3
                    Exit For
                End If
            Next
        End If

        ' Each used slot becomes "name   amount" with two decimals, for example "DI   45.10";
        ' slots still at Id 0 leave OtherN empty for the clsEmW2 text below.
        If la_id(0) <> 0 Then
            lo_data.Other0 = ls_name(0) & "   " & Format(lm_amt(0), "0.00")
            lo_data.IsHard0 = lb_w2(0)
        End If
        If la_id(1) <> 0 Then
            lo_data.Other1 = ls_name(1) & "   " & Format(lm_amt(1), "0.00")
            lo_data.IsHard1 = lb_w2(1)
        End If
        If la_id(2) <> 0 Then
            lo_data.Other2 = ls_name(2) & "   " & Format(lm_amt(2), "0.00")
            lo_data.IsHard2 = lb_w2(2)
        End If
        If la_id(3) <> 0 Then
            lo_data.Other3 = ls_name(3) & "   " & Format(lm_amt(3), "0.00")
            lo_data.IsHard3 = lb_w2(3)
        End If

        ' now add the normal Wages, taxes and NonQualifiedDeferredComp to the W2 object
        lo_emW2 = New clsEmW2(lo_data.IdEm)

        ' clsEmW2 supplies allocated tips, nonqualified plans, checkbox overrides, Box 14 text and
        ' sick-pay figures for the employee; any positive allocated tips amount sets RORequired.
        lo_data.AllocatedTips = lo_emW2.AllocatedTips
        If lo_data.AllocatedTips > 0 Then
            lo_data.RORequired = True
        End If

        lo_data.NonQualPlans = lo_emW2.NonQualPlans

        ' Override 0 forces the box on, 1 forces it off, and any other value keeps what the
        ' ReportCode bits decided.
        Select Case lo_emW2.OverrideRetirement
            Case 0
                lo_data.Retirement = True
            Case 1
                lo_data.Retirement = False
        End Select
        ' SickPay has no other source, so it stays False unless this override is 0.
        Select Case lo_emW2.OverrideSickPay
            Case 0
                lo_data.SickPay = True
            Case 1
                lo_data.SickPay = False
        End Select

        ' The stored Box 14 text fills each slot only where GetData built none; IsHard stays False
        ' for those.
        If lo_data.Other0 = "" Then
            lo_data.Other0 = lo_emW2.Other0
        End If
        If lo_data.Other1 = "" Then
            lo_data.Other1 = lo_emW2.Other1
        End If
        If lo_data.Other2 = "" Then
            lo_data.Other2 = lo_emW2.Other2
        End If
        If lo_data.Other3 = "" Then
            lo_data.Other3 = lo_emW2.Other3
        End If

        ' Add Fields that come from Sick W2
        lo_data.FedWages += lo_emW2.SickFedWages
        ' Sick-pay tax is added to both FedTax and Fed3rdParty.
        lo_data.FedTax += lo_emW2.SickFedTax
        lo_data.Fed3rdParty += lo_emW2.SickFedTax
        lo_data.SSWages += lo_emW2.SickSSWages
        lo_data.SSTax += lo_emW2.SickSSTax
        lo_data.MedWages += lo_emW2.SickMedWages
        lo_data.MedTax += lo_emW2.SickMedTax
        ' Sick state and local figures go to the 0 and 1 slots by position, whichever states those
        ' slots hold.
        lo_data.State0Wages += lo_emW2.SickStateWages0
        lo_data.State0Tax += lo_emW2.SickStateTax0
        lo_data.Local0Wages += CDec(lo_emW2.SickLocalWages0)
        lo_data.Local0Tax += CDec(lo_emW2.SickLocalTax0)
        lo_data.State1Wages += CDec(lo_emW2.SickStateWages1)
        lo_data.State1Tax += CDec(lo_emW2.SickStateTax1)
        lo_data.Local1Wages += CDec(lo_emW2.SickLocalWages1)
        lo_data.Local1Tax += CDec(lo_emW2.SickLocalTax1)

        ' now add the UI data if UI was selected
        Select Case go_RpController.Identifier
            ' GetWageListData is called with the slip's IdUI and employee, False and zero Ids;
            ' W2_WI2007 is in this list although GetList handles it in its own branch.
            Case cEnumR.RpIdentifier.W2_Family2006, cEnumR.RpIdentifier.W2_CA2006, cEnumR.RpIdentifier.W2_CN2006, cEnumR.RpIdentifier.W2_WI2007, _
                 cEnumR.RpIdentifier.W2_IL2007, cEnumR.RpIdentifier.W2_LS2006, cEnumR.RpIdentifier.W2_MS2007, cEnumR.RpIdentifier.W2_NJ2007, _
                 cEnumR.RpIdentifier.W2_NY2006, cEnumR.RpIdentifier.W2_OR2007, cEnumR.RpIdentifier.W2_PA2006, cEnumR.RpIdentifier.W2_SC2007, _
                 cEnumR.RpIdentifier.W2_VA2006, cEnumR.RpIdentifier.W2_AR2007, cEnumR.RpIdentifier.W2_CO2007, cEnumR.RpIdentifier.W2_DE2007, _
                 cEnumR.RpIdentifier.W2_GA2007, cEnumR.RpIdentifier.W2_HI2007, cEnumR.RpIdentifier.W2_IN2007, cEnumR.RpIdentifier.W2_KS2007, _
                 cEnumR.RpIdentifier.W2_KY2007, cEnumR.RpIdentifier.W2_ME2007, cEnumR.RpIdentifier.W2_MD2007, cEnumR.RpIdentifier.W2_MI2007, _
                 cEnumR.RpIdentifier.W2_MN2007, cEnumR.RpIdentifier.W2_MO2007
                ld_UIData = clsRpTX_State.GetWageListData(au_W2Item.IdUI, lo_data.IdEm, False, 0, 0, 0, 0)
                lo_data.UIState = au_W2Item.UIState
                lo_data.UITotalWages = ld_UIData.SubjectWages
                lo_data.UIExcessWages = ld_UIData.ExcessWages
                lo_data.UIExemptWages = ld_UIData.ExemptWages
                lo_data.UITaxableWages = ld_UIData.TaxableWages
                ' Weeks is rounded with Math.Round, which sends halves to the even neighbour: 12.5
                ' gives 12 and 13.5 gives 14.
                lo_data.UIWeeks = Convert.ToInt32(Math.Round(ld_UIData.Weeks))
                lo_data.UIHours = ld_UIData.Hours

            ' For W2_NY2006year2 the NY state, city, Yonkers and UD tax deduction Ids are passed
            ' with True; WHPot fills UITaxableWages and WHAmount fills UIWeeks, while excess,
            ' exempt wages and hours stay zero.
            Case cEnumR.RpIdentifier.W2_NY2006year2
                li_state = clsCoDed.GetId(cEnum.DedAnchor.TxSt, "NY")
                li_state2 = clsCoDed.GetId(cEnum.DedAnchor.NYCityTx, "NY")
                li_local2 = clsCoDed.GetId(cEnum.DedAnchor.NYYonkersTx, "NY")
                li_local = clsCoDed.GetId(cEnum.DedAnchor.NYUDTax, "NY")
                ld_UIData = clsRpTX_State.GetWageListData(au_W2Item.IdUI, lo_data.IdEm, True, li_state, li_state2, li_local2, li_local)

                lo_data.UIState = au_W2Item.UIState
                lo_data.UITotalWages = ld_UIData.SubjectWages
                lo_data.UITaxableWages = ld_UIData.WHPot
                lo_data.UIWeeks = ld_UIData.WHAmount
        End Select

        Return lo_data
    End Function

    '************************************************************************
    ' PURPOSE: Print the FormW2 as specified in the go_RpController
    '************************************************************************
    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        ' Prints one page as go_RpController directs: MiscIntC picks the layout, PrintIndex or
        ' ItemIndex picks the item, and MiscIntB records which half of a 2-up page comes next.
        ' With PrintCount 0 it walks Items by PrintIndex and asks for more pages while items
        ' remain; otherwise it prints a single page starting from ItemIndex.
        Dim lc_copy As cEnumB.FormW2Option
        Dim lo_font As Font
        Dim lo_brush As Brush
        Dim lo_point As Point
        Dim ll_w2 As W2Type
        Dim ll_w2i As W2ListType
        Dim ls_side As String
        Dim lo_rpCntl As clsRpController

        lc_copy = CType(go_RpController.MiscIntC, cEnumB.FormW2Option)
        lo_font = go_RpController.BodyFont
        lo_brush = New SolidBrush(Color.Black)
        ' Starts False so any path that does not set it ends the job after this page.
        PArgs.HasMorePages = False

        Select Case lc_copy
            ' Sick layouts print one item four times per page, at quadrant origins (0,10),
            ' (410,10), (0,538) and (410,538), each shifted by LeftRight and UpDown.
            Case cEnumB.FormW2Option.Sick_2Up, cEnumB.FormW2Option.Sick_4Up

                If go_RpController.PrintCount = 0 Then
                    ll_w2i = go_RpController.Items(go_RpController.PrintIndex)
                Else
                    ll_w2i = go_RpController.Items(go_RpController.ItemIndex)
                End If
                ll_w2 = GetData(ll_w2i)
                Select Case lc_copy
                    Case cEnumB.FormW2Option.Sick_2Up
                        lo_point = New Point(0, 10)

                        With lo_point
                            .X += go_RpController.LeftRight
                            .Y += go_RpController.UpDown

                            ' Sick_2Up takes each quadrant's side letter from one character of
                            ' MiscText, so MiscText needs at least four characters; Sick_4Up
                            ' passes "E" for all four quadrants.
                            ls_side = go_RpController.MiscText.Substring(0, 1)
                            DrawFormW2_4Up(PArgs.Graphics, ls_side, lo_point, "2006")
                            Fill_4Up(PArgs.Graphics, lo_point, ll_w2)

                            lo_point = New Point(410, 10)
                            .X += go_RpController.LeftRight
                            .Y += go_RpController.UpDown
                            ls_side = go_RpController.MiscText.Substring(1, 1)
                            DrawFormW2_4Up(PArgs.Graphics, ls_side, lo_point, "2006")
                            Fill_4Up(PArgs.Graphics, lo_point, ll_w2)

                            lo_point = New Point(0, 538)
                            .X += go_RpController.LeftRight
                            .Y += go_RpController.UpDown
                            ls_side = go_RpController.MiscText.Substring(2, 1)
                            DrawFormW2_4Up(PArgs.Graphics, ls_side, lo_point, "2006")
                            Fill_4Up(PArgs.Graphics, lo_point, ll_w2)

                            lo_point = New Point(410, 538)
                            .X += go_RpController.LeftRight
                            .Y += go_RpController.UpDown
                            ls_side = go_RpController.MiscText.Substring(3, 1)
                            DrawFormW2_4Up(PArgs.Graphics, ls_side, lo_point, "2006")
                            Fill_4Up(PArgs.Graphics, lo_point, ll_w2)
                        End With
                    Case cEnumB.FormW2Option.Sick_4Up
                        lo_point = New Point(0, 10)

                        With lo_point
                            .X += go_RpController.LeftRight
                            .Y += go_RpController.UpDown
                            DrawFormW2_4Up(PArgs.Graphics, "E", lo_point, "2006")
                            Fill_4Up(PArgs.Graphics, lo_point, ll_w2)

                            lo_point = New Point(410, 10)
                            .X += go_RpController.LeftRight
                            .Y += go_RpController.UpDown
                            DrawFormW2_4Up(PArgs.Graphics, "E", lo_point, "2006")
                            Fill_4Up(PArgs.Graphics, lo_point, ll_w2)

                            lo_point = New Point(0, 538)
                            .X += go_RpController.LeftRight
                            .Y += go_RpController.UpDown
                            DrawFormW2_4Up(PArgs.Graphics, "E", lo_point, "2006")
                            Fill_4Up(PArgs.Graphics, lo_point, ll_w2)

                            lo_point = New Point(410, 538)
                            .X += go_RpController.LeftRight
                            .Y += go_RpController.UpDown
                            DrawFormW2_4Up(PArgs.Graphics, "E", lo_point, "2006")
                            Fill_4Up(PArgs.Graphics, lo_point, ll_w2)
                        End With
                End Select
                lo_rpCntl = go_RpController
                ' One item fills the whole page, so PrintIndex advances by exactly one here.
                lo_rpCntl.PrintIndex += 1
                If go_RpController.PrintCount = 0 Then
                    ' we are in the process of preparing the actual print job
                    If go_RpController.PrintIndex <= go_RpController.Items.Count - 1 Then
                        PArgs.HasMorePages = True
                    End If
                Else
                    ' only a single page is printed here
                    PArgs.HasMorePages = False
                End If
            Case Else
                ' MiscIntB 0 means the top half is next; after the top is drawn it is set to 1 and
                ' the bottom half below runs in the same call, so a page normally carries two
                ' consecutive items.
                If go_RpController.MiscIntB = 0 Then
                    If go_RpController.PrintCount = 0 Then
                        ' we are in the process of preparing the actual print job
                        ll_w2i = go_RpController.Items(go_RpController.PrintIndex)
                    Else
                        ' we are at the time that we actually print something
                        ll_w2i = go_RpController.Items(go_RpController.ItemIndex)
                    End If
                    ll_w2 = GetData(ll_w2i)
                    ' Only Info_2Up shifts by LeftRight and UpDown and draws values without a
                    ' form; the other options draw the form at the fixed origin, and the _N
                    ' options draw only the reverse side with no values.
                    lo_point = New Point(25, 35)
                    With lo_point
                        Select Case lc_copy
                            Case cEnumB.FormW2Option.Info_2Up
                                .X += go_RpController.LeftRight
                                .Y += go_RpController.UpDown
                                Fill_2Up(PArgs.Graphics, lo_point, ll_w2, cEnumB.FormW2Option.Info_2Up)
                            Case cEnumB.FormW2Option.CopyA_2Up
                                DrawFormW2_CopyA(PArgs.Graphics, lo_point, "2006")
                                Fill_2Up(PArgs.Graphics, lo_point, ll_w2, cEnumB.FormW2Option.CopyA_2Up)

                            Case cEnumB.FormW2Option.CopyB_2Up
                                DrawFormW2_CopyB_2Up(PArgs.Graphics, lo_point, "2006")
                                Fill_2Up(PArgs.Graphics, lo_point, ll_w2, cEnumB.FormW2Option.CopyB_2Up)

                            Case cEnumB.FormW2Option.CopyB_2Up_N
                                DrawFormW2_CopyB_2Up_Reverse(PArgs.Graphics, lo_point, "2006")

                            Case cEnumB.FormW2Option.CopyC_2Up
                                DrawFormW2_CopyC_2Up(PArgs.Graphics, lo_point, "2006")
                                Fill_2Up(PArgs.Graphics, lo_point, ll_w2, cEnumB.FormW2Option.CopyC_2Up)

                            Case cEnumB.FormW2Option.CopyC_2Up_N
                                DrawFormW2_CopyC_2Up_Reverse(PArgs.Graphics, lo_point, "2006")

                            Case cEnumB.FormW2Option.CopyD_2Up
                                DrawFormW2_CopyD_2Up(PArgs.Graphics, lo_point, "2006")
                                Fill_2Up(PArgs.Graphics, lo_point, ll_w2, cEnumB.FormW2Option.CopyD_2Up)
                            Case cEnumB.FormW2Option.CopyD_2Up_N
                                DrawFormW2_CopyD_2Up_Reverse(PArgs.Graphics, lo_point, "2006")

                            Case cEnumB.FormW2Option.Copy1_2Up
                                DrawFormW2_Copy1_2Up(PArgs.Graphics, lo_point, "2006")
                                Fill_2Up(PArgs.Graphics, lo_point, ll_w2, cEnumB.FormW2Option.Copy1_2Up)

                            Case cEnumB.FormW2Option.Copy2_2Up
                                DrawFormW2_Copy2_2Up(PArgs.Graphics, lo_point, "2006")
                                Fill_2Up(PArgs.Graphics, lo_point, ll_w2, cEnumB.FormW2Option.Copy2_2Up)
                            Case cEnumB.FormW2Option.Copy2_2Up_N
                                DrawFormW2_Copy2_2Up_Reverse(PArgs.Graphics, lo_point, "2006")
                        End Select
                    End With
                    lo_rpCntl = go_RpController
                    lo_rpCntl.PrintIndex += 1
                    ' Setting this before the bottom-half test lets the following If block run in
                    ' the same call.
                    go_RpController.MiscIntB = 1 ' remember to print the bottom half of the page next (2-Up)
                    If go_RpController.PrintCount = 1 Then
                        ' this is the last W2-page to come
                        PArgs.HasMorePages = False
                    End If
                    ' When the top item was the last one, the bottom half is skipped, HasMorePages
                    ' stays False and MiscIntB stays 1.
                    If go_RpController.PrintIndex > go_RpController.Items.Count - 1 Then
                        ' no more items for the lower half
                        Exit Select
                    End If
                End If

                ' we are in the lower part of a 2-Up page
                If go_RpController.MiscIntB = 1 Then
                    ' The bottom half reads Items by PrintIndex, which the top half has just
                    ' advanced, in both print modes.
                    ll_w2i = go_RpController.Items(go_RpController.PrintIndex)
                    ll_w2 = GetData(ll_w2i)
                    ' The bottom origin is 553 units below the top one.
                    lo_point = New Point(25, 588)
                    With lo_point
                        Select Case lc_copy
                            Case cEnumB.FormW2Option.Info_2Up
                                .X += go_RpController.LeftRight
                                .Y += go_RpController.UpDown
                                ' MiscIntD minus 132 is an extra vertical shift for the lower
                                ' Info_2Up slip: 132 adds nothing and 140 moves it 8 units further
                                ' down.
                                .Y += (go_RpController.MiscIntD - 132)
                                Fill_2Up(PArgs.Graphics, lo_point, ll_w2, cEnumB.FormW2Option.Info_2Up)

                            Case cEnumB.FormW2Option.CopyA_2Up
                                DrawFormW2_CopyA(PArgs.Graphics, lo_point, "2006")
                                Fill_2Up(PArgs.Graphics, lo_point, ll_w2, cEnumB.FormW2Option.CopyA_2Up)

                            Case cEnumB.FormW2Option.CopyB_2Up
                                DrawFormW2_CopyB_2Up(PArgs.Graphics, lo_point, "2006")
                                Fill_2Up(PArgs.Graphics, lo_point, ll_w2, cEnumB.FormW2Option.CopyB_2Up)
                            Case cEnumB.FormW2Option.CopyB_2Up_N
                                DrawFormW2_CopyB_2Up_Reverse(PArgs.Graphics, lo_point, "2006")
                            Case cEnumB.FormW2Option.CopyC_2Up
                                DrawFormW2_CopyC_2Up(PArgs.Graphics, lo_point, "2006")
                                Fill_2Up(PArgs.Graphics, lo_point, ll_w2, cEnumB.FormW2Option.CopyC_2Up)
                            Case cEnumB.FormW2Option.CopyC_2Up_N
                                DrawFormW2_CopyC_2Up_Reverse(PArgs.Graphics, lo_point, "2006")
                            Case cEnumB.FormW2Option.CopyD_2Up
                                DrawFormW2_CopyD_2Up(PArgs.Graphics, lo_point, "2006")
                                Fill_2Up(PArgs.Graphics, lo_point, ll_w2, cEnumB.FormW2Option.CopyD_2Up)
                            Case cEnumB.FormW2Option.CopyD_2Up_N
                                DrawFormW2_CopyD_2Up_Reverse(PArgs.Graphics, lo_point, "2006")

                            Case cEnumB.FormW2Option.Copy1_2Up
                                DrawFormW2_Copy1_2Up(PArgs.Graphics, lo_point, "2006")
                                Fill_2Up(PArgs.Graphics, lo_point, ll_w2, cEnumB.FormW2Option.Copy1_2Up)

                            Case cEnumB.FormW2Option.Copy2_2Up
                                DrawFormW2_Copy2_2Up(PArgs.Graphics, lo_point, "2006")
                                Fill_2Up(PArgs.Graphics, lo_point, ll_w2, cEnumB.FormW2Option.Copy2_2Up)
                            Case cEnumB.FormW2Option.Copy2_2Up_N
                                DrawFormW2_Copy2_2Up_Reverse(PArgs.Graphics, lo_point, "2006")
                        End Select
                    End With
                    lo_rpCntl = go_RpController
                    lo_rpCntl.PrintIndex += 1
                    ' Reset so the next page starts with its top half; more pages are requested
                    ' only in PrintCount 0 mode while PrintIndex still points at an item.
                    go_RpController.MiscIntB = 0 ' no longer print the bottom half of two-up
                    If go_RpController.PrintCount = 0 Then
                        ' we are in the process of preparing the actual print job
                        If go_RpController.PrintIndex <= go_RpController.Items.Count - 1 Then
                            PArgs.HasMorePages = True
                        End If
                    Else
                        ' only a single page is printed here
                        PArgs.HasMorePages = False
                    End If
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Draws one slip's values for the 2-up layouts relative to ao_OffSet. Rows are lf_line apart
    ''' and multi-line blocks step by lf_hgt, the measured height of "X" in the controller's body
    ''' font. Amounts are right-aligned by subtracting their measured width from a column edge, so a
    ''' value ending at x+570 starts further left the longer it is.
    ''' </summary>
    Private Shared Sub Fill_2Up(ByVal ao_Graphics As Graphics, ByVal ao_OffSet As Point, ByVal au_W2 As W2Type, ByVal ae_Copy As cEnumB.FormW2Option)
        Dim lf_x As Single
        Dim lf_y As Single
        Dim lp_pn As Pen
        Dim lb_br As Brush
        Dim lf_line As Single
        Dim lf_fnt As Font
        Dim lf_hgt As Single
        Dim lc_ix As Integer
        Dim ls_msg As String

        ' Row n sits at lf_y + n * lf_line, so row 12 is about 200 units below the offset, before
        ' the per-field margin is added.
        lf_line = 16.66667!
        lf_x = ao_OffSet.X
        lf_y = ao_OffSet.Y
        lp_pn = New Pen(Color.Black)
        lb_br = New SolidBrush(Color.Black)
        lf_fnt = go_RpController.BodyFont
        lf_hgt = ao_Graphics.MeasureString("X", lf_fnt).Height

        With ao_Graphics
            ' Copy 1/2 Header
            If go_RpController.MiscIntA Then .DrawString(au_W2.ControlNumber, lf_fnt, lb_br, lf_x + 15, lf_y + 15)

            ' The control number above is drawn only when MiscIntA is nonzero; the employer number
            ' comes from the Federal EIN company setting, empty when the setting is absent.
            .DrawString(go_Company.GetSetting("Federal", "EIN", ""), lf_fnt, lb_br, lf_x + 15, lf_y + (lf_line * 2) + 15)

            ' The legal name replaces the company name when that setting is nonzero, and either
            ' one is cut to fit 405 units of width.
            If CBool(go_Company.GetSetting("Identification", "Use Legal Name", "0")) Then
                ls_msg = go_Company.GetSetting("Identification", "Legal Name", "")
            Else
                ls_msg = go_Company.Name
            End If
            If ao_Graphics.MeasureString(ls_msg, lf_fnt).Width > 405 Then
                ls_msg = TruncateString(ls_msg, 405, ao_Graphics, lf_fnt)
            End If
            .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 15, lf_y + (lf_line * 4) + 20)

            ' Up to four company address lines are drawn, each one lf_hgt below the last; lines
            ' past index 3 are ignored.
            For lc_ix = 0 To go_Company.Address.Lines.GetUpperBound(0)
                Select Case lc_ix
                    Case 0
                        ls_msg = go_Company.Address.Lines(0)
                        If ao_Graphics.MeasureString(ls_msg, lf_fnt).Width > 405 Then
                            ls_msg = TruncateString(ls_msg, 405, ao_Graphics, lf_fnt)
                        End If
                        .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 15, lf_y + (lf_line * 4) + 20 + (lf_hgt * 1))
                    Case 1
                        ls_msg = go_Company.Address.Lines(1)
                        If ao_Graphics.MeasureString(ls_msg, lf_fnt).Width > 405 Then
                            ls_msg = TruncateString(ls_msg, 405, ao_Graphics, lf_fnt)
                        End If
                        .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 15, lf_y + (lf_line * 4) + 20 + (lf_hgt * 2))
                    Case 2
                        ls_msg = go_Company.Address.Lines(2)
                        If ao_Graphics.MeasureString(ls_msg, lf_fnt).Width > 405 Then
                            ls_msg = TruncateString(ls_msg, 405, ao_Graphics, lf_fnt)
                        End If
                        .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 15, lf_y + (lf_line * 4) + 20 + (lf_hgt * 3))
                    Case 3
                        ls_msg = go_Company.Address.Lines(3)
                        If ao_Graphics.MeasureString(ls_msg, lf_fnt).Width > 405 Then
                            ls_msg = TruncateString(ls_msg, 405, ao_Graphics, lf_fnt)
                        End If
                        .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 15, lf_y + (lf_line * 4) + 20 + (lf_hgt * 4))
                End Select
            Next

            .DrawString(au_W2.SSAN, lf_fnt, lb_br, lf_x + 15, lf_y + (lf_line * 10) + 15)

            ls_msg = au_W2.FirstName
            ' Only the middle initial is printed: "Ann" with middle name "Marie" gives "Ann M.".
            If au_W2.MiddleName.Length > 0 Then
                ls_msg += " " & au_W2.MiddleName.Substring(0, 1) & "."
            End If
            .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 15, lf_y + (lf_line * 12) + 15)

            .DrawString(au_W2.LastName, lf_fnt, lb_br, lf_x + 210, lf_y + (lf_line * 12) + 15)
            ' The suffix is left off Copy A and printed on other copies only when SuffixOnCard is
            ' set and the suffix is nonempty.
            If ae_Copy <> cEnumB.FormW2Option.CopyA_2Up And au_W2.Suffix.Length > 0 And au_W2.SuffixOnCard Then
                .DrawString(au_W2.Suffix, lf_fnt, lb_br, lf_x + 385, lf_y + (lf_line * 12) + 15)
            End If

            ' Up to four employee address lines are drawn from Address.Lines with no width check.
            For lc_ix = 0 To au_W2.Address.Lines.GetUpperBound(0)
                Select Case lc_ix
                    Case 0
                        .DrawString(au_W2.Address.Lines(0), lf_fnt, lb_br, lf_x + 15, lf_y + (lf_line * 14) + 15)
                    Case 1
                        .DrawString(au_W2.Address.Lines(1), lf_fnt, lb_br, lf_x + 15, lf_y + (lf_line * 14) + 15 + (lf_hgt * 1))
                    Case 2
                        .DrawString(au_W2.Address.Lines(2), lf_fnt, lb_br, lf_x + 15, lf_y + (lf_line * 14) + 15 + (lf_hgt * 2))
                    Case 3
                        .DrawString(au_W2.Address.Lines(3), lf_fnt, lb_br, lf_x + 15, lf_y + (lf_line * 14) + 15 + (lf_hgt * 3))
                End Select
            Next

            ' Wages
            If (au_W2.FedWages <> 0) And (au_W2.IsPrimary) Then
                ' Federal boxes use right edges 570 and 740 on rows 2, 4, 6, 8, 10 and 12; a zero
                ' amount or a non-primary slip leaves the box blank.
                ls_msg = Format(au_W2.FedWages, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 570 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 2) + 15)
            End If

            If (au_W2.FedTax <> 0) And (au_W2.IsPrimary) Then
                ls_msg = Format(au_W2.FedTax, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 740 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 2) + 15)
            End If

            If (au_W2.SSWages <> 0) And (au_W2.IsPrimary) Then
                ls_msg = Format(au_W2.SSWages, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 570 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 4) + 15)
            End If

            If (au_W2.SSTax <> 0) And (au_W2.IsPrimary) Then
                ls_msg = Format(au_W2.SSTax, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 740 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 4) + 15)
            End If

            If (au_W2.MedWages <> 0) And (au_W2.IsPrimary) Then
                ls_msg = Format(au_W2.MedWages, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 570 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 6) + 15)
            End If

            If (au_W2.MedTax <> 0) And (au_W2.IsPrimary) Then
                ls_msg = Format(au_W2.MedTax, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 740 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 6) + 15)
            End If

            If (au_W2.SSTips <> 0) And (au_W2.IsPrimary) Then
                ls_msg = Format(au_W2.SSTips, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 570 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 8) + 15)
            End If
            If (au_W2.AllocatedTips <> 0) And (au_W2.IsPrimary) Then
                ls_msg = Format(au_W2.AllocatedTips, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 740 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 8) + 15)
            End If

            If (au_W2.EIC <> 0) And (au_W2.IsPrimary) Then
                ls_msg = Format(au_W2.EIC, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 570 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 10) + 15)
            End If
            If (au_W2.DependentCare <> 0) And (au_W2.IsPrimary) Then
                ls_msg = Format(au_W2.DependentCare, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 740 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 10) + 15)
            End If

            If (au_W2.NonQualPlans <> 0) And (au_W2.IsPrimary) Then
                ls_msg = Format(au_W2.NonQualPlans, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 570 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 12) + 15)
            End If

            ' Program allows for 4 codes in Box 12 of the form
            If au_W2.Box12a <> 0 Then
                ' Box 12 is printed on non-primary slips too, code at x+600 and amount
                ' right-aligned at 740, on rows 12 to 18.
                .DrawString(au_W2.Box12aCode, lf_fnt, lb_br, lf_x + 600, lf_y + (lf_line * 12) + 15)
                ls_msg = Format(au_W2.Box12a, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 740 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 12) + 15)
            End If
            If au_W2.Box12b <> 0 Then
                .DrawString(au_W2.Box12bCode, lf_fnt, lb_br, lf_x + 600, lf_y + (lf_line * 14) + 15)
                ls_msg = Format(au_W2.Box12b, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 740 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 14) + 15)
            End If
            If au_W2.Box12c <> 0 Then
                .DrawString(au_W2.Box12cCode, lf_fnt, lb_br, lf_x + 600, lf_y + (lf_line * 16) + 15)
                ls_msg = Format(au_W2.Box12c, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 740 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 16) + 15)
            End If
            If au_W2.Box12d <> 0 Then
                .DrawString(au_W2.Box12dCode, lf_fnt, lb_br, lf_x + 600, lf_y + (lf_line * 18) + 15)
                ls_msg = Format(au_W2.Box12d, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 740 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 18) + 15)
            End If

            ' Statutory/Retirement Pension/Sick Pay boxes are only marked on the primary W2 of an employee
            If (au_W2.Statutory And au_W2.IsPrimary) Then .DrawString("X", lf_fnt, lb_br, lf_x + 432, lf_y + (lf_line * 14) + 17)
            ' The checkbox marks are drawn 2 units lower than the other row-14 text.
            If (au_W2.Retirement And au_W2.IsPrimary) Then .DrawString("X", lf_fnt, lb_br, lf_x + 482, lf_y + (lf_line * 14) + 17)
            If (au_W2.SickPay And au_W2.IsPrimary) Then .DrawString("X", lf_fnt, lb_br, lf_x + 532, lf_y + (lf_line * 14) + 17)
            ' All four Box 14 strings are drawn each time; an empty string draws nothing.
            .DrawString(au_W2.Other0, lf_fnt, lb_br, lf_x + 420, lf_y + (lf_line * 16) + 15)
            .DrawString(au_W2.Other1, lf_fnt, lb_br, lf_x + 420, lf_y + (lf_line * 16) + 15 + (lf_hgt * 1))
            .DrawString(au_W2.Other2, lf_fnt, lb_br, lf_x + 420, lf_y + (lf_line * 16) + 15 + (lf_hgt * 2))
            .DrawString(au_W2.Other3, lf_fnt, lb_br, lf_x + 420, lf_y + (lf_line * 16) + 15 + (lf_hgt * 3))

            ' Summary Rows
            If (au_W2.State0Wages <> 0) Or (au_W2.State0Tax <> 0) Then
                ' Slot 0 uses row 21 and slot 1 row 23; each state or local row is drawn only when
                ' its wages or tax is nonzero.
                .DrawString(au_W2.State0, lf_fnt, lb_br, lf_x + 10, lf_y + (lf_line * 21) + 15)
                .DrawString(au_W2.State0Id, lf_fnt, lb_br, lf_x + 50, lf_y + (lf_line * 21) + 15)
                ls_msg = Format(au_W2.State0Wages, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 330 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 21) + 15)
                ls_msg = Format(au_W2.State0Tax, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 440 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 21) + 15)
            End If
            If (au_W2.Local0Wages <> 0) Or (au_W2.Local0Tax <> 0) Then
                ls_msg = Format(au_W2.Local0Wages, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 560 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 21) + 15)
                ls_msg = Format(au_W2.Local0Tax, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 670 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 21) + 15)
                ' The locality title is cut to 90 units so it fits its column.
                ls_msg = TruncateString(au_W2.Locality0, 90, ao_Graphics, lf_fnt)
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 680, lf_y + (lf_line * 21) + 15)
            End If

            If (au_W2.State1Wages <> 0) Or (au_W2.State1Tax <> 0) Then
                .DrawString(au_W2.State1, lf_fnt, lb_br, lf_x + 10, lf_y + (lf_line * 23) + 15)
                .DrawString(au_W2.State1Id, lf_fnt, lb_br, lf_x + 50, lf_y + (lf_line * 23) + 15)
                ls_msg = Format(au_W2.State1Wages, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 330 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 23) + 15)
                ls_msg = Format(au_W2.State1Tax, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 440 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 23) + 15)
            End If
            If (au_W2.Local1Wages <> 0) Or (au_W2.Local1Tax <> 0) Then
                ls_msg = Format(au_W2.Local1Wages, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 560 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 23) + 15)

                ls_msg = Format(au_W2.Local1Tax, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 670 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 23) + 15)
                ls_msg = TruncateString(au_W2.Locality1, 90, ao_Graphics, lf_fnt)
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 680, lf_y + (lf_line * 23) + 15)
            End If

        End With
        ' The pen and brush created here are disposed; the font belongs to go_RpController and is
        ' left alone.
        lp_pn.Dispose()
        lb_br.Dispose()

    End Sub

    ''' <summary>
    ''' Draws the same slip values for the quarter-page sick layouts: a 25-unit row pitch, narrower
    ''' columns with right edges at 125, 245 or 255 and 385, two address lines from Lines2, and Box
    ''' 14 packed as two columns of two lines.
    ''' </summary>
    Private Shared Sub Fill_4Up(ByVal ao_graphics As Graphics, ByVal ao_OffSet As Point, ByVal au_W2 As W2Type)
        Dim lf_x As Single
        Dim lf_y As Single
        Dim lp_pn As Pen
        Dim lb_br As Brush
        Dim lf_line As Single
        Dim lf_fnt As Font
        Dim lf_hgt As Single
        Dim lc_ix As Integer
        Dim ls_msg As String
        Dim lf_localnexty As Single

        lf_line = 25!
        lf_x = ao_OffSet.X
        lf_y = ao_OffSet.Y
        lp_pn = New Pen(Color.Black)
        lb_br = New SolidBrush(Color.Black)
        lf_fnt = go_RpController.BodyFont
        lf_hgt = ao_graphics.MeasureString("X", lf_fnt).Height

        With ao_graphics
            ' Copy 1/2 Header
            If go_RpController.MiscIntA Then .DrawString(au_W2.ControlNumber, lf_fnt, lb_br, lf_x + 15, lf_y + (lf_line * 1) + 18)
            ' The employer number sits 37.5 units below the control number.
            .DrawString(go_Company.GetSetting("Federal", "EIN", ""), lf_fnt, lb_br, lf_x + 15, lf_y + (lf_line * 1) + 37.5 + 18)

            ' Wages
            If (au_W2.FedWages <> 0) And (au_W2.IsPrimary) Then
                ls_msg = Format(au_W2.FedWages, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 245 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 1) + 10)
            End If
            If (au_W2.FedTax <> 0) And (au_W2.IsPrimary) Then
                ls_msg = Format(au_W2.FedTax, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 385 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 1) + 10)
            End If

            If (au_W2.SSWages <> 0) And (au_W2.IsPrimary) Then
                ls_msg = Format(au_W2.SSWages, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 245 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 2) + 10)
            End If
            If (au_W2.SSTax <> 0) And (au_W2.IsPrimary) Then
                ls_msg = Format(au_W2.SSTax, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 385 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 2) + 10)
            End If

            If (au_W2.MedWages <> 0) And (au_W2.IsPrimary) Then
                ls_msg = Format(au_W2.MedWages, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 245 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 3) + 10)
            End If
            If (au_W2.MedTax <> 0) And (au_W2.IsPrimary) Then
                ls_msg = Format(au_W2.MedTax, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 385 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 3) + 10)
            End If

            If CBool(go_Company.GetSetting("Identification", "Use Legal Name", "0")) Then
                ls_msg = go_Company.GetSetting("Identification", "Legal Name", "")
            Else
                ls_msg = go_Company.Name
            End If
            ' Company name and address lines are cut to 380 units to fit the quarter-page width.
            If ao_graphics.MeasureString(ls_msg, lf_fnt).Width > 380 Then
                ls_msg = TruncateString(ls_msg, 380, ao_graphics, lf_fnt)
            End If
            .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 15, lf_y + (lf_line * 4) + 15)

            For lc_ix = 0 To go_Company.Address.Lines2.GetUpperBound(0)
                Select Case lc_ix
                    Case 0
                        ls_msg = go_Company.Address.Lines2(0)
                        If ao_graphics.MeasureString(ls_msg, lf_fnt).Width > 380 Then
                            ls_msg = TruncateString(ls_msg, 380, ao_graphics, lf_fnt)
                        End If
                        .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 15, lf_y + (lf_line * 4) + 15 + (lf_hgt * 1))
                    Case 1
                        ls_msg = go_Company.Address.Lines2(1)
                        If ao_graphics.MeasureString(ls_msg, lf_fnt).Width > 380 Then
                            ls_msg = TruncateString(ls_msg, 380, ao_graphics, lf_fnt)
                        End If
                        .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 15, lf_y + (lf_line * 4) + 15 + (lf_hgt * 2))
                End Select
            Next

            .DrawString(au_W2.SSAN, lf_fnt, lb_br, lf_x + 15, lf_y + (lf_line * 7) + 10)

            ls_msg = au_W2.FirstName
            If au_W2.MiddleName.Length > 0 Then
                ls_msg += " " & au_W2.MiddleName.Substring(0, 1) & "."
            End If
            .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 15, lf_y + (lf_line * 8) + 10)

            .DrawString(au_W2.LastName, lf_fnt, lb_br, lf_x + 200, lf_y + (lf_line * 8) + 10)
            If au_W2.Suffix.Length > 0 And au_W2.SuffixOnCard Then
                .DrawString(au_W2.Suffix, lf_fnt, lb_br, lf_x + 360, lf_y + (lf_line * 8) + 10)
            End If

            ' Only the first employee address line is width-checked before drawing.
            For lc_ix = 0 To au_W2.Address.Lines2.GetUpperBound(0)
                Select Case lc_ix
                    Case 0
                        ls_msg = (au_W2.Address.Lines2(0))
                        If ao_graphics.MeasureString(ls_msg, lf_fnt).Width > 380 Then
                            ls_msg = TruncateString(ls_msg, 380, ao_graphics, lf_fnt)
                        End If
                        .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 15, lf_y + (lf_line * 9) + 6)
                    Case 1
                        .DrawString(au_W2.Address.Lines2(1), lf_fnt, lb_br, lf_x + 15, lf_y + (lf_line * 9) + 6 + (lf_hgt * 1))
                End Select
            Next

            ' Tips
            If (au_W2.SSTips <> 0) And (au_W2.IsPrimary) Then
                ' Tips, EIC and dependent care share rows 11 and 12 with the nonqualified plans
                ' and Box 12a, so their right edges differ from the 2-up layout.
                ls_msg = Format(au_W2.SSTips, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 125 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 11) + 10)
            End If
            If (au_W2.AllocatedTips <> 0) And (au_W2.IsPrimary) Then
                ls_msg = Format(au_W2.AllocatedTips, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 255 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 11) + 10)
            End If

            If (au_W2.EIC <> 0) And (au_W2.IsPrimary) Then
                ls_msg = Format(au_W2.EIC, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 385 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 11) + 10)
            End If
            If (au_W2.DependentCare <> 0) And (au_W2.IsPrimary) Then
                ls_msg = Format(au_W2.DependentCare, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 125 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 12) + 10)
            End If

            ' Nonqual Plans
            If (au_W2.NonQualPlans <> 0) And (au_W2.IsPrimary) Then
                ls_msg = Format(au_W2.NonQualPlans, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 255 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 12) + 10)
            End If


            ' Program allows for 4 codes in Box 12 of the form
            If au_W2.Box12a <> 0 Then
                ' Box 12 codes start at x+265 on rows 12 to 15, with amounts right-aligned at 385.
                .DrawString(au_W2.Box12aCode, lf_fnt, lb_br, lf_x + 265, lf_y + (lf_line * 12) + 10)
                ls_msg = Format(au_W2.Box12a, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 385 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 12) + 10)
            End If
            If au_W2.Box12b <> 0 Then
                .DrawString(au_W2.Box12bCode, lf_fnt, lb_br, lf_x + 265, lf_y + (lf_line * 13) + 10)
                ls_msg = Format(au_W2.Box12b, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 385 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 13) + 10)
            End If
            If au_W2.Box12c <> 0 Then
                .DrawString(au_W2.Box12cCode, lf_fnt, lb_br, lf_x + 265, lf_y + (lf_line * 14) + 10)
                ls_msg = Format(au_W2.Box12c, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 385 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 14) + 10)
            End If
            If au_W2.Box12d <> 0 Then
                .DrawString(au_W2.Box12dCode, lf_fnt, lb_br, lf_x + 265, lf_y + (lf_line * 15) + 10)
                ls_msg = Format(au_W2.Box12d, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 385 - .MeasureString(ls_msg, lf_fnt).Width, lf_y + (lf_line * 15) + 10)
            End If

            ' Statutory/Retirement Pension/Sick Pay boxes are only marked on the primary W2 of an employee
            If (au_W2.Statutory And au_W2.IsPrimary) Then .DrawString("x", lf_fnt, lb_br, lf_x + 75, lf_y + (lf_line * 13) + 3)
            If (au_W2.Retirement And au_W2.IsPrimary) Then .DrawString("x", lf_fnt, lb_br, lf_x + 145, lf_y + (lf_line * 13) + 3)
            If (au_W2.SickPay And au_W2.IsPrimary) Then .DrawString("x", lf_fnt, lb_br, lf_x + 215, lf_y + (lf_line * 13) + 3)
            ' Box 14 is split into a left column at x+5 (Other0, Other1) and a right column at
            ' x+130 (Other2, Other3).
            .DrawString(au_W2.Other0, lf_fnt, lb_br, lf_x + 5, lf_y + (lf_line * 14) + 12)
            .DrawString(au_W2.Other1, lf_fnt, lb_br, lf_x + 5, lf_y + (lf_line * 14) + 12 + (lf_hgt * 1))
            .DrawString(au_W2.Other2, lf_fnt, lb_br, lf_x + 130, lf_y + (lf_line * 14) + 12)
            .DrawString(au_W2.Other3, lf_fnt, lb_br, lf_x + 130, lf_y + (lf_line * 14) + 12 + (lf_hgt * 1))

            ' The state rows' height depends on whether a second state exists: with one, slot 0
            ' sits at +10 and slot 1 at +22; without, slot 0 drops to +18. With lf_y 10 that is
            ' 420 versus 428.
            If (au_W2.State1Wages <> 0) Or (au_W2.State1Tax <> 0) Then
                lf_localnexty = lf_y + (lf_line * 16) + 10
            Else
                lf_localnexty = lf_y + (lf_line * 16) + 18
            End If

            If (au_W2.State0Wages <> 0) Or (au_W2.State0Tax <> 0) Then
                .DrawString(au_W2.State0, lf_fnt, lb_br, lf_x + 3, lf_localnexty)
                .DrawString(au_W2.State0Id, lf_fnt, lb_br, lf_x + 30, lf_localnexty)
                ls_msg = Format(au_W2.State0Wages, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 255 - .MeasureString(ls_msg, lf_fnt).Width, lf_localnexty)

                ls_msg = Format(au_W2.State0Tax, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 385 - .MeasureString(ls_msg, lf_fnt).Width, lf_localnexty)
            End If
            lf_localnexty = lf_y + (lf_line * 16) + 22
            If (au_W2.State1Wages <> 0) Or (au_W2.State1Tax <> 0) Then
                .DrawString(au_W2.State1, lf_fnt, lb_br, lf_x + 3, lf_localnexty)
                .DrawString(au_W2.State1Id, lf_fnt, lb_br, lf_x + 30, lf_localnexty)
                ls_msg = Format(au_W2.State1Wages, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 255 - .MeasureString(ls_msg, lf_fnt).Width, lf_localnexty)

                ls_msg = Format(au_W2.State1Tax, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 385 - .MeasureString(ls_msg, lf_fnt).Width, lf_localnexty)
            End If

            ' Local rows follow the same rule 37.5 units lower, keyed on whether the second
            ' locality has figures.
            If (au_W2.Local1Wages <> 0) Or (au_W2.Local1Tax <> 0) Then
                lf_localnexty = lf_y + (lf_line * 16) + 37.5 + 10
            Else
                lf_localnexty = lf_y + (lf_line * 16) + 37.5 + 18
            End If
            If (au_W2.Local0Wages <> 0) Or (au_W2.Local0Tax <> 0) Then
                ls_msg = Format(au_W2.Local0Wages, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 125 - .MeasureString(ls_msg, lf_fnt).Width, lf_localnexty)
                ls_msg = Format(au_W2.Local0Tax, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 255 - .MeasureString(ls_msg, lf_fnt).Width, lf_localnexty)
                ' The locality title is cut to 150 units on this layout.
                ls_msg = TruncateString(au_W2.Locality0, 150, ao_graphics, lf_fnt)
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 265, lf_localnexty)
            End If

            lf_localnexty = lf_y + (lf_line * 16) + 37.5 + 22
            If (au_W2.Local1Wages <> 0) Or (au_W2.Local1Tax <> 0) Then
                ls_msg = Format(au_W2.Local1Wages, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 125 - .MeasureString(ls_msg, lf_fnt).Width, lf_localnexty)
                ls_msg = Format(au_W2.Local1Tax, "0.00")
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 255 - .MeasureString(ls_msg, lf_fnt).Width, lf_localnexty)
                ls_msg = TruncateString(au_W2.Locality1, 150, ao_graphics, lf_fnt)
                .DrawString(ls_msg, lf_fnt, lb_br, lf_x + 265, lf_localnexty)
            End If

        End With
        ' Only the pen and brush made here are disposed; the body font stays with go_RpController.
        lp_pn.Dispose()
        lb_br.Dispose()


    End Sub

End Class
