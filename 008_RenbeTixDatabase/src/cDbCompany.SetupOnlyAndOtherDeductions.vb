' Seeds a company's aCoDed deduction table with one row per call, filled with fixed defaults
' chosen by anchor. One routine covers cafeteria plans, dependent-care FSA, employee and company
' HSA, garnishment, and advanced wages and tips; the other covers savings bond, union dues and
' charity. Both follow the same path: take the next free Id and the "**" deduction-or-liability
' DPO line, build a 70-character flag string through SetFlags, read aCoDed's columns with a
' one-row SELECT, fill a new row for the anchor, insert it through a command builder, and then
' call Fix_CoIncFlags on the new Id. The Id lookup, the flags, the insert and the flag fix all use
' the one connection passed in.
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports CkSupport = RenbeTix.Support
Imports RenbeTix.Support.cDb
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnum_Solvino


Partial Public Class cDbCompany

  ' ===================================================================================================================
  '   OddSetup Document  (Section 125 Cafeteria Plan, Garnishment, Advanced Wages, Advanced Tips)
  ' ===================================================================================================================
#Region "OddSetup Document  (Section 125 Cafeteria Plan, Garnishment, Advanced Wages, Advanced Tips)"
  ''' <summary>
  ''' Adds one aCoDed row for the given special-purpose anchor (920 to 927) with its default codes,
  ''' then sets its income-tax W2 flags. The Id, the DPO line and the flags are fetched before the
  ''' Try, so a failure there reaches the caller. A failure in the insert is shown in a message
  ''' box and then rethrown to the caller.
  ''' </summary>
  Private Shared Sub FillCoDed_OddSetupDeds(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As DedAnchor)
    ' Next free primary key from Find_NextIdCoDed. Every branch below also stores it as IdHook, so
    ' the new row hooks to itself.
    Dim ai_Id As Integer
    ' DPO line looked up once with the deduction-or-liability anchor and state "**". Every branch
    ' writes it unchanged into IdCoDpoLine.
    Dim ai_IdCoDpoLine As Integer
    Dim ai_Pattern As Integer

    ' Fixed pattern value given to anchors 920, 921 and 922. It reaches both SetFlags and, through
    ' ai_Pattern, their Pattern column.
    Dim IGNORE_PATTERN As Integer
    ' Result of SetFlags, which reads the database itself. The same string is stored in the Flags
    ' column of whichever row is written.
    Dim ls_Flags As String

    '-----------------------------------------------------
    '  Standard Values for this Document.
    '-----------------------------------------------------
    IGNORE_PATTERN = 198271                                            'Sun-Sat 00-59 each hour

    '-----------------------------------------------------
    '  Primary Key to aCoDed
    '-----------------------------------------------------
    ai_Id = Find_NextIdCoDed(ao_CNN)

    '-----------------------------------------------------
    '  Codes for this specific Deduction
    '-----------------------------------------------------
    ai_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, DpoLineAnchor.DEDUCTION_OR_LIABILITY, "**")

    ' Chooses the pattern passed to SetFlags. Only the two cafeteria anchors and FSA_DCAP get
    ' IGNORE_PATTERN; the HSA, garnishment and advanced-pay anchors pass 0.
    Select Case ae_Anchor
      Case DedAnchor.CAFE_PLAN          '920  Cafeteria Plan
        ai_Pattern = IGNORE_PATTERN
      Case DedAnchor.CAFE_PLAN_ALT    '921  Cafeteria Plan Alt
        ai_Pattern = IGNORE_PATTERN
      Case DedAnchor.FSA_DCAP        '922  FSA - DCAP
        ai_Pattern = IGNORE_PATTERN
      ' For 926 and 927 this 0 only reaches SetFlags. Their branches below store
      ' DedPatternType.PAY_FIRST_0 in Pattern and never read ai_Pattern.
      Case DedAnchor.HSA_EMP        '926  HSA - Employee
        ai_Pattern = 0
      Case DedAnchor.HSA_COMP     '927  HSA - Company
        ai_Pattern = 0
      ' Garnishment and both advanced-pay anchors also store this 0 in Pattern, because their
      ' branches copy ai_Pattern.
      Case DedAnchor.GARN        '923  Garnishment
        ai_Pattern = 0
      Case DedAnchor.ADV_WAGES          '924  Advanced Wages
        ai_Pattern = 0
      Case DedAnchor.ADV_TIPS             '925  Advanced Tips
        ai_Pattern = 0
      ' Case Else assigns nothing, so ai_Pattern keeps the Integer default of 0.
      Case Else

    End Select

    '-------------------------------------------------------------------------------------------------------------
    '  Also need to set the Check Flags for this Deduction.  (This function accesses the database directly.)
    '-------------------------------------------------------------------------------------------------------------
    ls_Flags = SetFlags(ao_CNN, New String("0"c, 70), ai_Pattern)

    '------------------------------------------------------------------------------------------------
    '  Get, setup a row, and perform either an Insert or Update Command
    '------------------------------------------------------------------------------------------------
    Try
      Dim lo_AdapterCoDed As OleDbDataAdapter
      Dim lo_CmdBuilderCoDed As OleDbCommandBuilder

      lo_AdapterCoDed = New OleDbDataAdapter()
      ' TOP 1 reads at most one existing row. The point is to give the DataTable aCoDed's column
      ' list, so NewRow has every column named below and the command builder has a SELECT to
      ' derive its INSERT from.
      lo_AdapterCoDed.SelectCommand = New OleDbCommand("SELECT TOP 1 * FROM aCoDed", ao_CNN)
      ' The builder is never used by name. Creating it attaches it to the adapter, and that is
      ' what lets Update generate the INSERT for the added row.
      lo_CmdBuilderCoDed = New OleDbCommandBuilder(lo_AdapterCoDed)

      Dim lo_TableCoDed As DataTable
      Dim lo_DataRowCoDed As DataRow

      lo_TableCoDed = New DataTable()
      ' Fill creates aCoDed's columns even when the table holds no rows yet, so the named columns
      ' below exist in both cases.
      lo_AdapterCoDed.Fill(lo_TableCoDed)
      ' NewRow returns a detached row with the table's schema. It is not part of the table until
      ' Rows.Add.
      lo_DataRowCoDed = lo_TableCoDed.NewRow()

      ' The same anchor is matched again, now mostly against plain numbers. Each branch sets every
      ' column itself, so a column added to aCoDed needs a value in every branch.
      Select Case ae_Anchor
        Case 920  'CAFE_PLAN
          ' The Id is written explicitly, so the insert does not depend on the database to number
          ' the row.
          lo_DataRowCoDed.Item("Id") = ai_Id
          lo_DataRowCoDed.Item("IdCoDpoLine") = ai_IdCoDpoLine
          lo_DataRowCoDed.Item("Status") = Status.IsActive
          lo_DataRowCoDed.Item("SId") = 0
          lo_DataRowCoDed.Item("RecordType") = RecordType.OddSetup
          lo_DataRowCoDed.Item("Title") = "Cafeteria Plan"
          lo_DataRowCoDed.Item("Abbreviation") = "Cafe"
          ' ListPosition is 10000 plus the anchor for most rows: 920 gives 10920, and 924 gives
          ' 10924.
          lo_DataRowCoDed.Item("ListPosition") = 10920    '920  CAFE_PLAN
          lo_DataRowCoDed.Item("TaxDed") = TaxDed.TAXABLE
          lo_DataRowCoDed.Item("Payer") = DedPayer.EMPLOYEE
          lo_DataRowCoDed.Item("Anchor") = Support.cEnum.DedAnchor.CAFE_PLAN

          ' SAnchor is a number cast to a separate enum, ppDedAnchor, and does not follow Anchor:
          ' anchor 920 pairs with 302 here.
          lo_DataRowCoDed.Item("SAnchor") = CType(302, ppDedAnchor)  '302  CAFE_PLAN
          lo_DataRowCoDed.Item("IdHook") = ai_Id
          lo_DataRowCoDed.Item("IsPaired") = False
          lo_DataRowCoDed.Item("Pattern") = ai_Pattern
          lo_DataRowCoDed.Item("PatternType") = DedPatternType.MONADIC
          lo_DataRowCoDed.Item("Flags") = ls_Flags
          ' TaxState "**" is the same state code used for the DPO line lookup above.
          lo_DataRowCoDed.Item("TaxState") = "**"
          lo_DataRowCoDed.Item("StateSetup") = False
          lo_DataRowCoDed.Item("IsLocalTax") = False
          lo_DataRowCoDed.Item("Calculation") = 6
          lo_DataRowCoDed.Item("Rate0") = 0
          lo_DataRowCoDed.Item("Rate1") = 0
          lo_DataRowCoDed.Item("Rate2") = 0
          lo_DataRowCoDed.Item("Rate3") = 0
          lo_DataRowCoDed.Item("Basis") = 0
          ' WageBase is -1 for both cafeteria plans, garnishment and the advanced-pay rows.
          ' FSA_DCAP uses 5000 and the two HSA rows use 1000.
          lo_DataRowCoDed.Item("WageBase") = -1
          lo_DataRowCoDed.Item("Priority") = 3
          lo_DataRowCoDed.Item("W2Code") = ""
          lo_DataRowCoDed.Item("TaxEntityCode") = ""
          lo_DataRowCoDed.Item("TaxTypeCode") = " "
          lo_DataRowCoDed.Item("ReportCode") = 0
          ' The cafeteria and FSA rows write ModCodeC 14 and ModCodeE 4 as plain numbers. The HSA
          ' and garnishment rows use named DedModCodeC and DedModCodeE members instead.
          lo_DataRowCoDed.Item("ModCodeC") = 14
          lo_DataRowCoDed.Item("ModCodeE") = 4
        ' Differs from the 920 row only in Title, Abbreviation, ListPosition 10921, Anchor and
        ' SAnchor 303.
        Case 921  'CAFE_PLAN_ALT
          lo_DataRowCoDed.Item("Id") = ai_Id
          lo_DataRowCoDed.Item("IdCoDpoLine") = ai_IdCoDpoLine
          lo_DataRowCoDed.Item("Status") = Status.IsActive
          lo_DataRowCoDed.Item("SId") = 0
          lo_DataRowCoDed.Item("RecordType") = RecordType.OddSetup
          lo_DataRowCoDed.Item("Title") = "Cafeteria Plan Alt"
          lo_DataRowCoDed.Item("Abbreviation") = "Cafe Alt"
          lo_DataRowCoDed.Item("ListPosition") = 10921    '921  CAFE_PLAN_ALT
          lo_DataRowCoDed.Item("TaxDed") = TaxDed.TAXABLE
          lo_DataRowCoDed.Item("Payer") = DedPayer.EMPLOYEE
          lo_DataRowCoDed.Item("Anchor") = Support.cEnum.DedAnchor.CAFE_PLAN_ALT

          lo_DataRowCoDed.Item("SAnchor") = CType(303, ppDedAnchor)  '303  CAFE_PLAN_ALT
          lo_DataRowCoDed.Item("IdHook") = ai_Id
          lo_DataRowCoDed.Item("IsPaired") = False
          lo_DataRowCoDed.Item("Pattern") = ai_Pattern
          lo_DataRowCoDed.Item("PatternType") = DedPatternType.MONADIC
          lo_DataRowCoDed.Item("Flags") = ls_Flags
          lo_DataRowCoDed.Item("TaxState") = "**"
          lo_DataRowCoDed.Item("StateSetup") = False
          lo_DataRowCoDed.Item("IsLocalTax") = False
          lo_DataRowCoDed.Item("Calculation") = 6
          lo_DataRowCoDed.Item("Rate0") = 0
          lo_DataRowCoDed.Item("Rate1") = 0
          lo_DataRowCoDed.Item("Rate2") = 0
          lo_DataRowCoDed.Item("Rate3") = 0
          lo_DataRowCoDed.Item("Basis") = 0
          lo_DataRowCoDed.Item("WageBase") = -1
          lo_DataRowCoDed.Item("Priority") = 3
          lo_DataRowCoDed.Item("W2Code") = ""
          lo_DataRowCoDed.Item("TaxEntityCode") = ""
          lo_DataRowCoDed.Item("TaxTypeCode") = " "
          lo_DataRowCoDed.Item("ReportCode") = 0
          lo_DataRowCoDed.Item("ModCodeC") = 14
          lo_DataRowCoDed.Item("ModCodeE") = 4
        ' Dependent-care FSA row. It is like the cafeteria rows except for SAnchor 318, WageBase
        ' 5000 and ReportCode 512.
        Case 922  'FSA_DCAP
          lo_DataRowCoDed.Item("Id") = ai_Id
          lo_DataRowCoDed.Item("IdCoDpoLine") = ai_IdCoDpoLine
          lo_DataRowCoDed.Item("Status") = Status.IsActive
          lo_DataRowCoDed.Item("SId") = 0
          lo_DataRowCoDed.Item("RecordType") = RecordType.OddSetup
          lo_DataRowCoDed.Item("Title") = "Flex Spending Acct (Dep Care)"
          lo_DataRowCoDed.Item("Abbreviation") = "FSA DCAP"
          lo_DataRowCoDed.Item("ListPosition") = 10922  ' 922  FSA_DCAP
          lo_DataRowCoDed.Item("TaxDed") = TaxDed.TAXABLE
          lo_DataRowCoDed.Item("Payer") = DedPayer.EMPLOYEE
          lo_DataRowCoDed.Item("Anchor") = Support.cEnum.DedAnchor.FSA_DCAP  ' 922  FSA_DCAP
          lo_DataRowCoDed.Item("SAnchor") = CType(318, ppDedAnchor)  ' 318  FSA-Dependent Care

          lo_DataRowCoDed.Item("IdHook") = ai_Id                        '  Note:  This Deduction will act as its own Hook.
          lo_DataRowCoDed.Item("IsPaired") = False
          lo_DataRowCoDed.Item("Pattern") = ai_Pattern
          lo_DataRowCoDed.Item("PatternType") = DedPatternType.MONADIC
          lo_DataRowCoDed.Item("Flags") = ls_Flags
          lo_DataRowCoDed.Item("TaxState") = "**"
          lo_DataRowCoDed.Item("StateSetup") = False
          lo_DataRowCoDed.Item("IsLocalTax") = False
          lo_DataRowCoDed.Item("Calculation") = 6
          lo_DataRowCoDed.Item("Rate0") = 0
          lo_DataRowCoDed.Item("Rate1") = 0
          lo_DataRowCoDed.Item("Rate2") = 0
          lo_DataRowCoDed.Item("Rate3") = 0
          lo_DataRowCoDed.Item("Basis") = 0
          lo_DataRowCoDed.Item("WageBase") = 5000
          lo_DataRowCoDed.Item("Priority") = 3
          lo_DataRowCoDed.Item("W2Code") = ""
          lo_DataRowCoDed.Item("TaxEntityCode") = ""
          lo_DataRowCoDed.Item("TaxTypeCode") = " "
          ' ReportCode 512 is cast to Support.cEnum.ReportCode before it is stored. The other rows
          ' in this routine write plain 0 or 16.
          lo_DataRowCoDed.Item("ReportCode") = CType(512, Support.cEnum.ReportCode)
          lo_DataRowCoDed.Item("ModCodeC") = 14
          lo_DataRowCoDed.Item("ModCodeE") = 4
        ' Employee HSA row. Unlike 920 to 924, it stores the fixed PAY_FIRST_0 pattern, SAnchor 0,
        ' Calculation 3 and WageBase 1000. Its ListPosition is 10923, the same value the
        ' garnishment and company HSA rows use.
        Case 926  'HSA_EMP

          lo_DataRowCoDed.Item("Id") = ai_Id
          lo_DataRowCoDed.Item("IdCoDpoLine") = ai_IdCoDpoLine
          lo_DataRowCoDed.Item("Status") = Status.IsActive
          lo_DataRowCoDed.Item("SId") = 0
          lo_DataRowCoDed.Item("RecordType") = RecordType.OddSetup
          lo_DataRowCoDed.Item("Title") = "Health Savings - Employee"
          lo_DataRowCoDed.Item("Abbreviation") = "HSA-E"
          lo_DataRowCoDed.Item("ListPosition") = 10923       ' 923  Garnishment
          lo_DataRowCoDed.Item("TaxDed") = TaxDed.TAXABLE
          lo_DataRowCoDed.Item("Payer") = DedPayer.EMPLOYEE  ' Note:  changed from Company!, march 7, 2007
          lo_DataRowCoDed.Item("Anchor") = DedAnchor.HSA_EMP
          lo_DataRowCoDed.Item("SAnchor") = 0                ' Salary is not needed for Premium calculation

          lo_DataRowCoDed.Item("IdHook") = ai_Id             ' Note:  This should become a pointer to Employee- or Company-Paid HSA Premium
          lo_DataRowCoDed.Item("IsPaired") = False
          ' Pattern is taken from the DedPatternType enum, which also supplies PatternType, rather
          ' than from ai_Pattern.
          lo_DataRowCoDed.Item("Pattern") = DedPatternType.PAY_FIRST_0
          lo_DataRowCoDed.Item("PatternType") = DedPatternType.MONADIC
          lo_DataRowCoDed.Item("Flags") = ls_Flags
          lo_DataRowCoDed.Item("TaxState") = "**"
          lo_DataRowCoDed.Item("StateSetup") = False
          lo_DataRowCoDed.Item("IsLocalTax") = False
          lo_DataRowCoDed.Item("Calculation") = 3
          lo_DataRowCoDed.Item("Rate0") = 0
          lo_DataRowCoDed.Item("Rate1") = 0
          lo_DataRowCoDed.Item("Rate2") = 0
          lo_DataRowCoDed.Item("Rate3") = 0
          lo_DataRowCoDed.Item("Basis") = 0
          ' 1000D is a Decimal literal, while other branches write WageBase as an Integer. The
          ' DataRow converts either to the column's type.
          lo_DataRowCoDed.Item("WageBase") = 1000D
          lo_DataRowCoDed.Item("Priority") = 3
          lo_DataRowCoDed.Item("W2Code") = ""
          lo_DataRowCoDed.Item("TaxEntityCode") = ""
          lo_DataRowCoDed.Item("TaxTypeCode") = " "
          lo_DataRowCoDed.Item("ReportCode") = 0
          lo_DataRowCoDed.Item("ModCodeC") = DedModCodeC.UseNoCalcSetupAmnt                            '01
          lo_DataRowCoDed.Item("ModCodeE") = DedModCodeE.SkipCk                                        '01

        ' Company HSA row. It matches the 926 row except in Title, Abbreviation, Payer COMPANY,
        ' Anchor HSA_COMP, PatternType COMPANY_PAID_PREMIUM and W2Code "W".
        Case 927  'HSA_COMP

          lo_DataRowCoDed.Item("Id") = ai_Id
          lo_DataRowCoDed.Item("IdCoDpoLine") = ai_IdCoDpoLine
          lo_DataRowCoDed.Item("Status") = Status.IsActive
          lo_DataRowCoDed.Item("SId") = 0
          lo_DataRowCoDed.Item("RecordType") = RecordType.OddSetup
          lo_DataRowCoDed.Item("Title") = "Health Savings - Company"
          lo_DataRowCoDed.Item("Abbreviation") = "HSA-C"
          lo_DataRowCoDed.Item("ListPosition") = 10923       ' 923   Garnishment
          lo_DataRowCoDed.Item("TaxDed") = TaxDed.TAXABLE
          lo_DataRowCoDed.Item("Payer") = DedPayer.COMPANY
          lo_DataRowCoDed.Item("Anchor") = DedAnchor.HSA_COMP  ' 927  HSA-Comp (Pool)
          lo_DataRowCoDed.Item("SAnchor") = 0                  '  Salary is not needed for Premium calculation

          lo_DataRowCoDed.Item("IdHook") = ai_Id              '  Note:  This should become a pointer to Employee- or Company-Paid HSA Premium
          lo_DataRowCoDed.Item("IsPaired") = False
          lo_DataRowCoDed.Item("Pattern") = DedPatternType.PAY_FIRST_0
          ' Fix_CoIncFlags after the insert is still called with DedPatternType.MONADIC, not this
          ' PatternType.
          lo_DataRowCoDed.Item("PatternType") = DedPatternType.COMPANY_PAID_PREMIUM
          lo_DataRowCoDed.Item("Flags") = ls_Flags
          lo_DataRowCoDed.Item("TaxState") = "**"
          lo_DataRowCoDed.Item("StateSetup") = False
          lo_DataRowCoDed.Item("IsLocalTax") = False
          lo_DataRowCoDed.Item("Calculation") = 3
          lo_DataRowCoDed.Item("Rate0") = 0
          lo_DataRowCoDed.Item("Rate1") = 0
          lo_DataRowCoDed.Item("Rate2") = 0
          lo_DataRowCoDed.Item("Rate3") = 0
          lo_DataRowCoDed.Item("Basis") = 0
          lo_DataRowCoDed.Item("WageBase") = 1000D
          lo_DataRowCoDed.Item("Priority") = 3
          ' W2Code "W" is set only on this row. Every other row in this file leaves W2Code empty.
          lo_DataRowCoDed.Item("W2Code") = "W"
          lo_DataRowCoDed.Item("TaxEntityCode") = ""
          lo_DataRowCoDed.Item("TaxTypeCode") = " "
          lo_DataRowCoDed.Item("ReportCode") = 0
          lo_DataRowCoDed.Item("ModCodeC") = DedModCodeC.UseNoCalcSetupAmnt                        '01
          lo_DataRowCoDed.Item("ModCodeE") = DedModCodeE.SkipCk                                    '01
        ' Garnishment is matched by enum name, unlike the numeric cases around it. Its Anchor
        ' column is written as the plain number 923.
        Case DedAnchor.GARN  '923  GARN
          lo_DataRowCoDed.Item("Id") = ai_Id
          lo_DataRowCoDed.Item("IdCoDpoLine") = ai_IdCoDpoLine
          lo_DataRowCoDed.Item("Status") = Status.IsActive
          lo_DataRowCoDed.Item("SId") = 0
          lo_DataRowCoDed.Item("RecordType") = RecordType.OddSetup
          lo_DataRowCoDed.Item("Title") = "Garnishment"
          lo_DataRowCoDed.Item("Abbreviation") = "Garnish"
          lo_DataRowCoDed.Item("ListPosition") = 10923       ' 923   Garnishment
          lo_DataRowCoDed.Item("TaxDed") = TaxDed.TAXABLE
          lo_DataRowCoDed.Item("Payer") = DedPayer.EMPLOYEE
          lo_DataRowCoDed.Item("Anchor") = 923             ' 923   GARN

          lo_DataRowCoDed.Item("SAnchor") = CType(313, ppDedAnchor)   ' 313   GARN
          lo_DataRowCoDed.Item("IdHook") = ai_Id
          lo_DataRowCoDed.Item("IsPaired") = False
          ' For garnishment, ai_Pattern is 0 from the first Select, and that 0 is what gets
          ' stored.
          lo_DataRowCoDed.Item("Pattern") = ai_Pattern
          lo_DataRowCoDed.Item("PatternType") = DedPatternType.MONADIC
          lo_DataRowCoDed.Item("Flags") = ls_Flags
          lo_DataRowCoDed.Item("TaxState") = "**"
          lo_DataRowCoDed.Item("StateSetup") = False
          lo_DataRowCoDed.Item("IsLocalTax") = False
          ' Calculation 17 appears only on this row. The others use 3, 5, 6 or 7.
          lo_DataRowCoDed.Item("Calculation") = 17
          lo_DataRowCoDed.Item("Rate0") = 0
          lo_DataRowCoDed.Item("Rate1") = 0
          lo_DataRowCoDed.Item("Rate2") = 0
          lo_DataRowCoDed.Item("Rate3") = 0
          lo_DataRowCoDed.Item("Basis") = 0
          lo_DataRowCoDed.Item("WageBase") = -1
          lo_DataRowCoDed.Item("Priority") = 3
          lo_DataRowCoDed.Item("W2Code") = ""
          lo_DataRowCoDed.Item("TaxEntityCode") = ""
          lo_DataRowCoDed.Item("TaxTypeCode") = " "
          lo_DataRowCoDed.Item("ReportCode") = 0
          lo_DataRowCoDed.Item("ModCodeC") = DedModCodeC.UseNoCalcSetupAmnt   '01
          lo_DataRowCoDed.Item("ModCodeE") = DedModCodeE.SkipCk               '01
        ' Advanced wages row: Calculation 5, ReportCode 16, and plain ModCodeC 2 and ModCodeE 1.
        ' SAnchor 400 lies outside the 3xx values used by the earlier rows.
        Case 924  'ADV_WAGES
          lo_DataRowCoDed.Item("Id") = ai_Id
          lo_DataRowCoDed.Item("IdCoDpoLine") = ai_IdCoDpoLine
          lo_DataRowCoDed.Item("Status") = Status.IsActive
          lo_DataRowCoDed.Item("SId") = 0
          lo_DataRowCoDed.Item("RecordType") = RecordType.OddSetup
          lo_DataRowCoDed.Item("Title") = "Advanced Wages"
          lo_DataRowCoDed.Item("Abbreviation") = "AdvWages"
          lo_DataRowCoDed.Item("ListPosition") = 10924   ' 924   ADV_WAGES

          lo_DataRowCoDed.Item("TaxDed") = TaxDed.TAXABLE
          lo_DataRowCoDed.Item("Payer") = DedPayer.EMPLOYEE
          lo_DataRowCoDed.Item("Anchor") = Support.cEnum.DedAnchor.ADV_WAGES


          lo_DataRowCoDed.Item("SAnchor") = CType(400, ppDedAnchor)  ' 400  ADV_WAGES
          lo_DataRowCoDed.Item("IdHook") = ai_Id
          lo_DataRowCoDed.Item("IsPaired") = False
          lo_DataRowCoDed.Item("Pattern") = ai_Pattern
          lo_DataRowCoDed.Item("PatternType") = DedPatternType.MONADIC
          lo_DataRowCoDed.Item("Flags") = ls_Flags
          lo_DataRowCoDed.Item("TaxState") = "**"
          lo_DataRowCoDed.Item("StateSetup") = False
          lo_DataRowCoDed.Item("IsLocalTax") = False
          lo_DataRowCoDed.Item("Calculation") = 5
          lo_DataRowCoDed.Item("Rate0") = 0
          lo_DataRowCoDed.Item("Rate1") = 0
          lo_DataRowCoDed.Item("Rate2") = 0
          lo_DataRowCoDed.Item("Rate3") = 0
          lo_DataRowCoDed.Item("Basis") = 0
          lo_DataRowCoDed.Item("WageBase") = -1
          lo_DataRowCoDed.Item("Priority") = 3
          lo_DataRowCoDed.Item("W2Code") = ""
          lo_DataRowCoDed.Item("TaxEntityCode") = ""
          lo_DataRowCoDed.Item("TaxTypeCode") = " "
          lo_DataRowCoDed.Item("ReportCode") = 16                   '  16   Include Advanced Wages Legacy Code.
          lo_DataRowCoDed.Item("ModCodeC") = 2
          lo_DataRowCoDed.Item("ModCodeE") = 1
        ' Advanced tips row. It matches the 924 row except in Title, Abbreviation, ListPosition
        ' 10925, Anchor, SAnchor 401 and Calculation 7, and it keeps ReportCode 16.
        Case 925  'ADV_TIPS
          lo_DataRowCoDed.Item("Id") = ai_Id
          lo_DataRowCoDed.Item("IdCoDpoLine") = ai_IdCoDpoLine
          lo_DataRowCoDed.Item("Status") = Status.IsActive
          lo_DataRowCoDed.Item("SId") = 0
          lo_DataRowCoDed.Item("RecordType") = RecordType.OddSetup
          lo_DataRowCoDed.Item("Title") = "Advanced Tips"
          lo_DataRowCoDed.Item("Abbreviation") = "Adv Tips"
          lo_DataRowCoDed.Item("ListPosition") = 10925   ' 925   ADV_TIPS

          lo_DataRowCoDed.Item("TaxDed") = TaxDed.TAXABLE
          lo_DataRowCoDed.Item("Payer") = DedPayer.EMPLOYEE
          lo_DataRowCoDed.Item("Anchor") = Support.cEnum.DedAnchor.ADV_TIPS

          lo_DataRowCoDed.Item("SAnchor") = CType(401, ppDedAnchor)  ' 401  ADV_TIPS
          lo_DataRowCoDed.Item("IdHook") = ai_Id
          lo_DataRowCoDed.Item("IsPaired") = False
          lo_DataRowCoDed.Item("Pattern") = ai_Pattern
          lo_DataRowCoDed.Item("PatternType") = DedPatternType.MONADIC
          lo_DataRowCoDed.Item("Flags") = ls_Flags
          lo_DataRowCoDed.Item("TaxState") = "**"
          lo_DataRowCoDed.Item("StateSetup") = False
          lo_DataRowCoDed.Item("IsLocalTax") = False
          lo_DataRowCoDed.Item("Calculation") = 7
          lo_DataRowCoDed.Item("Rate0") = 0
          lo_DataRowCoDed.Item("Rate1") = 0
          lo_DataRowCoDed.Item("Rate2") = 0
          lo_DataRowCoDed.Item("Rate3") = 0
          lo_DataRowCoDed.Item("Basis") = 0
          lo_DataRowCoDed.Item("WageBase") = -1
          lo_DataRowCoDed.Item("Priority") = 3
          lo_DataRowCoDed.Item("W2Code") = ""
          lo_DataRowCoDed.Item("TaxEntityCode") = ""
          lo_DataRowCoDed.Item("TaxTypeCode") = " "
          lo_DataRowCoDed.Item("ReportCode") = 16                   '  16   Include Advanced Wages Legacy Code.
          lo_DataRowCoDed.Item("ModCodeC") = 2
          lo_DataRowCoDed.Item("ModCodeE") = 1 '  N/A
      End Select
      ' Adding the row marks it Added. That state makes Update send an INSERT for it and nothing
      ' for any row read by TOP 1, which stays Unchanged.
      lo_TableCoDed.Rows.Add(lo_DataRowCoDed)

      ' Update runs the generated INSERT on ao_CNN. Any database error throws here and jumps to
      ' the Catch, so Fix_CoIncFlags runs only after a successful insert.
      lo_AdapterCoDed.Update(lo_TableCoDed)

      '------------------------------------------------------------------------------------------------
      '  For the BAR we also need to fill in the **W2 entries for IncTax so
      '  the Deduction will be visible in the Setup Document's Check Format
      '  Include in W2 All-All Deductions sub-panel.
      '------------------------------------------------------------------------------------------------
      Fix_CoIncFlags(ao_CNN, ai_Id, DedPatternType.MONADIC)

    Catch ex As Exception
      ' The full exception text, stack included, goes to a message box. It is then rethrown,
      ' so the caller can tell that the row was not stored.
      MsgBox(ex.ToString)
      ' A bare Throw passes on the same exception with its original stack trace intact.
      Throw
    End Try
  End Sub
#End Region    '  OddSetup Document  (Section 125 Cafeteria Plan, Fsa-Dcap, Garnishment, Advanced Wages, Advancd Tips)


  ' ===================================================================================================================
  '   Other
  ' ===================================================================================================================
#Region "Other"

  ''' <summary>
  ''' Adds one aCoDed row for anchor 940, 941 or 942 (savings bond, union dues, charity) along the
  ''' same path as FillCoDed_OddSetupDeds, but without a pattern choice: SetFlags always gets 0 and
  ''' every branch stores PAY_FIRST_0. The Id, the DPO line and the flags are fetched before the
  ''' Try, so their failures reach the caller directly. Insert failures are shown in a message box
  ''' and then rethrown.
  ''' </summary>
  Private Shared Sub FillCoDed_OtherDeds(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As DedAnchor)
    Dim ai_Id As Integer  ' Id PK
    Dim ai_IdCoDpoLine As Integer

    ' Built once from 70 zero characters and pattern 0. The same string goes into whichever row is
    ' written.
    Dim ls_Flags As String

    '-----------------------------------------------------
    '  Primary Key to aCoDed
    '-----------------------------------------------------
    ai_Id = Find_NextIdCoDed(ao_CNN)

    '-----------------------------------------------------
    '  Codes for this specific Deduction
    '-----------------------------------------------------
    ai_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, DpoLineAnchor.DEDUCTION_OR_LIABILITY, "**")

    '-------------------------------------------------------------------------------------------------------------
    '  Also need to set the Check Flags for this Deduction.  (This function accesses the database directly.)
    '-------------------------------------------------------------------------------------------------------------
    ls_Flags = SetFlags(ao_CNN, New String("0"c, 70), 0)

    '------------------------------------------------------------------------------------------------
    '  Get, setup a row, and perform either an Insert or Update Command
    '------------------------------------------------------------------------------------------------
    Try
      Dim lo_AdapterCoDed As OleDbDataAdapter
      Dim lo_CmdBuilderCoDed As OleDbCommandBuilder

      lo_AdapterCoDed = New OleDbDataAdapter()
      ' A one-row read only to get aCoDed's columns for NewRow and for the builder's INSERT. Any
      ' row it returns is never written back.
      lo_AdapterCoDed.SelectCommand = New OleDbCommand("SELECT TOP 1 * FROM aCoDed", ao_CNN)
      ' Kept only for its side effect of supplying the adapter's INSERT command during Update.
      lo_CmdBuilderCoDed = New OleDbCommandBuilder(lo_AdapterCoDed)

      Dim lo_TableCoDed As DataTable
      Dim lo_DataRowCoDed As DataRow

      lo_TableCoDed = New DataTable()
      lo_AdapterCoDed.Fill(lo_TableCoDed)
      lo_DataRowCoDed = lo_TableCoDed.NewRow()

      ' Only 940, 941 and 942 have branches. The three share every value except Title,
      ' Abbreviation, ListPosition, Anchor and SAnchor.
      Select Case ae_Anchor
        Case 940  'OTH9, was Ins Cancer
          lo_DataRowCoDed.Item("Id") = ai_Id
          lo_DataRowCoDed.Item("IdCoDpoLine") = ai_IdCoDpoLine
          lo_DataRowCoDed.Item("Status") = Status.IsActive
          lo_DataRowCoDed.Item("SId") = 0
          lo_DataRowCoDed.Item("RecordType") = RecordType.OddSetup
          lo_DataRowCoDed.Item("Title") = "Savings Bond"
          lo_DataRowCoDed.Item("Abbreviation") = "Bond"
          ' ListPosition again equals 10000 plus the anchor, so 940 gives 10940.
          lo_DataRowCoDed.Item("ListPosition") = 10940         ' not a standard location
          lo_DataRowCoDed.Item("TaxDed") = TaxDed.TAXABLE
          lo_DataRowCoDed.Item("Payer") = DedPayer.EMPLOYEE
          ' Anchor is written as the number 940, while the 941 and 942 branches use the DedAnchor
          ' members OTH8 and OTH7.
          lo_DataRowCoDed.Item("Anchor") = 940
          ' SAnchor values 304, 312 and 314 come from the ppDedAnchor numbering and do not follow
          ' the Anchor value.
          lo_DataRowCoDed.Item("SAnchor") = CType(304, ppDedAnchor)  ' Savings Bond, demo June 10, 2007
          lo_DataRowCoDed.Item("IdHook") = ai_Id
          lo_DataRowCoDed.Item("IsPaired") = False
          ' The stored Pattern is PAY_FIRST_0 even though SetFlags was given 0 when the flags were
          ' built.
          lo_DataRowCoDed.Item("Pattern") = DedPatternType.PAY_FIRST_0
          lo_DataRowCoDed.Item("PatternType") = DedPatternType.MONADIC
          lo_DataRowCoDed.Item("Flags") = ls_Flags
          lo_DataRowCoDed.Item("TaxState") = "**"
          lo_DataRowCoDed.Item("StateSetup") = False
          lo_DataRowCoDed.Item("IsLocalTax") = False
          lo_DataRowCoDed.Item("Calculation") = 6
          lo_DataRowCoDed.Item("Rate0") = 0
          lo_DataRowCoDed.Item("Rate1") = 0
          lo_DataRowCoDed.Item("Rate2") = 0
          lo_DataRowCoDed.Item("Rate3") = 0
          lo_DataRowCoDed.Item("Basis") = 0
          lo_DataRowCoDed.Item("WageBase") = -1
          lo_DataRowCoDed.Item("Priority") = 3
          lo_DataRowCoDed.Item("W2Code") = ""
          lo_DataRowCoDed.Item("TaxEntityCode") = ""
          lo_DataRowCoDed.Item("TaxTypeCode") = " "
          lo_DataRowCoDed.Item("ReportCode") = 0
          lo_DataRowCoDed.Item("ModCodeC") = DedModCodeC.UseNoCalcSetupAmnt      '01
          lo_DataRowCoDed.Item("ModCodeE") = DedModCodeE.SkipCk                  '01
        Case 941  'OTH8, was Ins Acc
          lo_DataRowCoDed.Item("Id") = ai_Id
          lo_DataRowCoDed.Item("IdCoDpoLine") = ai_IdCoDpoLine
          lo_DataRowCoDed.Item("Status") = Status.IsActive
          lo_DataRowCoDed.Item("SId") = 0
          lo_DataRowCoDed.Item("RecordType") = RecordType.OddSetup
          lo_DataRowCoDed.Item("Title") = "Union Dues"
          lo_DataRowCoDed.Item("Abbreviation") = "Union"
          lo_DataRowCoDed.Item("ListPosition") = 10941         ' not a standard location
          lo_DataRowCoDed.Item("TaxDed") = TaxDed.TAXABLE
          lo_DataRowCoDed.Item("Payer") = DedPayer.EMPLOYEE
          lo_DataRowCoDed.Item("Anchor") = Support.cEnum.DedAnchor.OTH8
          lo_DataRowCoDed.Item("SAnchor") = CType(312, ppDedAnchor)  ' 312  UNION_DUES
          lo_DataRowCoDed.Item("IdHook") = ai_Id
          lo_DataRowCoDed.Item("IsPaired") = False
          lo_DataRowCoDed.Item("Pattern") = DedPatternType.PAY_FIRST_0
          lo_DataRowCoDed.Item("PatternType") = DedPatternType.MONADIC
          lo_DataRowCoDed.Item("Flags") = ls_Flags
          lo_DataRowCoDed.Item("TaxState") = "**"
          lo_DataRowCoDed.Item("StateSetup") = False
          lo_DataRowCoDed.Item("IsLocalTax") = False
          lo_DataRowCoDed.Item("Calculation") = 6
          lo_DataRowCoDed.Item("Rate0") = 0
          lo_DataRowCoDed.Item("Rate1") = 0
          lo_DataRowCoDed.Item("Rate2") = 0
          lo_DataRowCoDed.Item("Rate3") = 0
          lo_DataRowCoDed.Item("Basis") = 0
          lo_DataRowCoDed.Item("WageBase") = -1
          lo_DataRowCoDed.Item("Priority") = 3
          lo_DataRowCoDed.Item("W2Code") = ""
          lo_DataRowCoDed.Item("TaxEntityCode") = ""
          lo_DataRowCoDed.Item("TaxTypeCode") = " "
          lo_DataRowCoDed.Item("ReportCode") = 0
          lo_DataRowCoDed.Item("ModCodeC") = DedModCodeC.UseNoCalcSetupAmnt
          lo_DataRowCoDed.Item("ModCodeE") = DedModCodeE.SkipCk
        Case 942  'OTH7, was Ins Hos
          lo_DataRowCoDed.Item("Id") = ai_Id
          lo_DataRowCoDed.Item("IdCoDpoLine") = ai_IdCoDpoLine
          lo_DataRowCoDed.Item("Status") = Status.IsActive
          lo_DataRowCoDed.Item("SId") = 0
          lo_DataRowCoDed.Item("RecordType") = RecordType.OddSetup
          lo_DataRowCoDed.Item("Title") = "Charity"
          lo_DataRowCoDed.Item("Abbreviation") = "Charity"
          lo_DataRowCoDed.Item("ListPosition") = 10942         ' not a standard location
          lo_DataRowCoDed.Item("TaxDed") = TaxDed.TAXABLE
          lo_DataRowCoDed.Item("Payer") = DedPayer.EMPLOYEE
          lo_DataRowCoDed.Item("Anchor") = Support.cEnum.DedAnchor.OTH7
          lo_DataRowCoDed.Item("SAnchor") = CType(314, ppDedAnchor)  ' 314  CHARITY
          lo_DataRowCoDed.Item("IdHook") = ai_Id
          lo_DataRowCoDed.Item("IsPaired") = False
          lo_DataRowCoDed.Item("Pattern") = DedPatternType.PAY_FIRST_0
          lo_DataRowCoDed.Item("PatternType") = DedPatternType.MONADIC
          lo_DataRowCoDed.Item("Flags") = ls_Flags
          lo_DataRowCoDed.Item("TaxState") = "**"
          lo_DataRowCoDed.Item("StateSetup") = False
          lo_DataRowCoDed.Item("IsLocalTax") = False
          lo_DataRowCoDed.Item("Calculation") = 6
          lo_DataRowCoDed.Item("Rate0") = 0
          lo_DataRowCoDed.Item("Rate1") = 0
          lo_DataRowCoDed.Item("Rate2") = 0
          lo_DataRowCoDed.Item("Rate3") = 0
          lo_DataRowCoDed.Item("Basis") = 0
          lo_DataRowCoDed.Item("WageBase") = -1
          lo_DataRowCoDed.Item("Priority") = 3
          lo_DataRowCoDed.Item("W2Code") = ""
          lo_DataRowCoDed.Item("TaxEntityCode") = ""
          lo_DataRowCoDed.Item("TaxTypeCode") = " "
          lo_DataRowCoDed.Item("ReportCode") = 0
          lo_DataRowCoDed.Item("ModCodeC") = DedModCodeC.UseNoCalcSetupAmnt
          lo_DataRowCoDed.Item("ModCodeE") = DedModCodeE.SkipCk
      End Select
      ' Adding marks the row Added, so Update inserts only this row.
      lo_TableCoDed.Rows.Add(lo_DataRowCoDed)

      ' The insert runs here. A failure drops into the Catch before Fix_CoIncFlags, so the flag
      ' fix only runs for a stored row.
      lo_AdapterCoDed.Update(lo_TableCoDed)

      '------------------------------------------------------------------------------------------------
      '  For the BAR we also need to fill in the **W2 entries for IncTax so
      '  the Deduction will be visible in the Setup Document's Check Format
      '  Include in W2 All-All Deductions sub-panel.
      '------------------------------------------------------------------------------------------------
      Fix_CoIncFlags(ao_CNN, ai_Id, DedPatternType.MONADIC)

    Catch ex As Exception
      ' The full exception text goes to a message box and is then rethrown, so the caller
      ' can tell that the row was not stored.
      MsgBox(ex.ToString)
      ' A bare Throw passes on the same exception with its stack intact.
      Throw
    End Try
  End Sub
#End Region    '  Other



End Class
