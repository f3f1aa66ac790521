' Adds one retirement-plan deduction row to the aCoDed table for the anchor the caller picks.
' FillCoDed_RetirementPlans first gathers the values that come from other data: the Id for the new
' row, the linked DpoLine Id, and a flags string from SetFlags. It then reads the table layout
' through an OleDb data adapter and fills a new row with the fixed settings for that anchor. Next
' it inserts the row, and only after that passes the new Id and pattern type to Fix_CoIncFlags.
' Every step uses the single connection the caller passes in.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports RenbeTix.Support

Partial Public Class cDbCompany

    ''' <summary>
    ''' Builds and inserts exactly one aCoDed row for ae_Anchor. The method never opens, closes or
    ''' reassigns the connection, even though it is passed ByRef. The three lookups before the Try
    ''' are not covered by the Catch, so their errors reach the caller without a message box. Errors
    ''' from the adapter, the insert or Fix_CoIncFlags are shown and then rethrown.
    ''' </summary>
    Private Shared Sub FillCoDed_RetirementPlans( _
        ByRef ao_CNN As OleDbConnection, _
        ByVal ae_Anchor As cEnum.DedAnchor)
        ' Set in the first Select: employee-paid anchors get Base, and company-match anchors get
        ' RetirementMatch. The value is stored in PatternType and also passed to Fix_CoIncFlags
        ' after the insert.
        Dim lae_PatternType As cEnumB.DedPatternType
        ' Id for the new row, fetched before anything is written. The same value goes into both Id
        ' and IdHook, so each row created here hooks to itself.
        Dim lai_IdCoDed As Integer
        ' Id of the DpoLine row that the new deduction links to. The lookup uses FullyBlank and
        ' "**", not the anchor, so all nine plans share it.
        Dim lai_IdCoDpoLine As Integer
        ' Pattern number passed to SetFlags and stored in the Pattern column. The three
        ' company-match anchors leave it at 0.
        Dim lai_Pattern As Integer
        ' A string of seventy "0" characters. The company-match rows store it unchanged as Flags.
        ' The employee-paid rows instead store what SetFlags returns when given this string and
        ' the pattern.
        Dim ls_NaFlags As String = New String("0"c, 70)
        ' Written to TaxState on every row. The same two-asterisk text is also passed as the
        ' second argument to Find_IdCoDpoLine.
        Const ls_TaxState As String = "**"

        ' Fetched first so the Id is known before the row is built. If this call throws, nothing
        ' has been written yet.
        lai_IdCoDed = Find_NextIdCoDed(ao_CNN)

        ' Chooses the pattern type and pattern number for each anchor. Nine anchors are handled
        ' here and again in the row Select below, so a new plan needs a case in both. For example,
        ' K401_EmplyDfrd gives Base with 198169, and Sarsep_CoMatch gives RetirementMatch with 0.
        Select Case ae_Anchor
            Case cEnum.DedAnchor.Plan_401a
                lae_PatternType = cEnumB.DedPatternType.Base
                lai_Pattern = 1561
            ' The 401k employee deferral is the only anchor whose pattern is neither 1561 nor 0.
            Case cEnum.DedAnchor.K401_EmplyDfrd
                lae_PatternType = cEnumB.DedPatternType.Base
                lai_Pattern = 198169
            ' All three company-match anchors (401k, SIMPLE, SARSEP) take RetirementMatch with
            ' pattern 0. That combination is what later reaches Fix_CoIncFlags for them.
            Case cEnum.DedAnchor.K401_CoMatch
                lae_PatternType = cEnumB.DedPatternType.RetirementMatch
                lai_Pattern = 0
            Case cEnum.DedAnchor.Plan_403b
                lae_PatternType = cEnumB.DedPatternType.Base
                lai_Pattern = 1561
            Case cEnum.DedAnchor.Plan_457b
                lae_PatternType = cEnumB.DedPatternType.Base
                lai_Pattern = 1561
            Case cEnum.DedAnchor.Simple_EmplyDfrd
                lae_PatternType = cEnumB.DedPatternType.Base
                lai_Pattern = 1561
            Case cEnum.DedAnchor.Simple_CoMatch
                lae_PatternType = cEnumB.DedPatternType.RetirementMatch
                lai_Pattern = 0
            Case cEnum.DedAnchor.Sarsep_EmplyDfrd
                lae_PatternType = cEnumB.DedPatternType.Base
                lai_Pattern = 1561
            Case cEnum.DedAnchor.Sarsep_CoMatch
                lae_PatternType = cEnumB.DedPatternType.RetirementMatch
                lai_Pattern = 0
        End Select

        ' This lookup does not depend on ae_Anchor, so every plan created here points at the same
        ' DpoLine row.
        lai_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, _
            cEnum.DpoLineAnchor.FullyBlank, "**")

        ' Called for every anchor with the pattern chosen above. The six employee-paid cases store
        ' the result as Flags, while the three company-match cases store ls_NaFlags. For a match
        ' anchor, SetFlags receives pattern 0.
        Dim ls_Flags As String = SetFlags(ao_CNN, ls_NaFlags, lai_Pattern)

        ' From here on, every database step sits inside the Try. A failure in the adapter, the row
        ' fill, Update or Fix_CoIncFlags reaches the Catch.
        Try
            Dim lo_DA As New OleDbDataAdapter()
            ' TOP 1 keeps the read small. The fill is needed only so lo_DT takes on the columns of
            ' aCoDed, which lets NewRow hand back a row with the right fields. At most one
            ' existing row is read, and nothing here changes it.
            lo_DA.SelectCommand = New OleDbCommand( _
                "SELECT TOP 1 * FROM aCoDed", ao_CNN)
            ' Builds an INSERT command from the single-table SELECT above. Update uses that
            ' command for the row added later.
            Dim lo_CB As New OleDbCommandBuilder(lo_DA)

            Dim lo_DR As DataRow
            Dim lo_DT As New DataTable

            ' Loads the column definitions plus at most one row. If aCoDed is empty, the columns
            ' still arrive and NewRow still works.
            lo_DA.Fill(lo_DT)
            ' NewRow returns a detached row holding the column defaults. Any column the Select
            ' below does not set keeps its default in the INSERT.
            lo_DR = lo_DT.NewRow()


            ' Fills the row for the chosen anchor. The nine cases set the same 34 columns. They
            ' differ only in Title, Abbreviation, ListPosition, Payer, Anchor, SAnchor, Flags,
            ' WageBase, W2Code and ReportCode, plus the pattern values chosen earlier.
            Select Case ae_Anchor
                ' 401a: employee-paid, pattern 1561, wage base 10000, blank W2Code.
                Case cEnum.DedAnchor.Plan_401a
                    lo_DR.Item("Id") = lai_IdCoDed
                    lo_DR.Item("IdCoDpoLine") = lai_IdCoDpoLine
                    lo_DR.Item("Status") = cEnum.Status.Active
                    lo_DR.Item("SId") = 0
                    lo_DR.Item("RecordType") = cEnum.RecordType.UserGenerated
                    lo_DR.Item("Title") = "401a Plan"
                    lo_DR.Item("Abbreviation") = "401a"
                    ' ListPosition runs from 10900 to 10908 in the order of the cases, one value
                    ' per anchor, so the plans list in that order.
                    lo_DR.Item("ListPosition") = 10900
                    lo_DR.Item("TaxDed") = cEnum.TaxDed.PreTaxDeduction
                    lo_DR.Item("Payer") = cEnum.DedPayer.Employee
                    lo_DR.Item("Anchor") = cEnum.DedAnchor.Plan_401a
                    ' SAnchor mirrors Anchor in the cEnum_Solvino enumeration. The two must name the
                    ' same plan.
                    lo_DR.Item("SAnchor") = cEnum_Solvino.ppDedAnchor.dban_401a
                    ' IdHook repeats the row's own Id. IsPaired stays False on all nine rows,
                    ' including the company-match ones.
                    lo_DR.Item("IdHook") = lai_IdCoDed
                    lo_DR.Item("IsPaired") = False
                    ' Pattern and PatternType come from the first Select rather than being written
                    ' as literals in each case.
                    lo_DR.Item("Pattern") = lai_Pattern
                    lo_DR.Item("PatternType") = lae_PatternType
                    ' Employee-paid rows take the SetFlags result here; the three match rows take
                    ' ls_NaFlags in this position instead.
                    lo_DR.Item("Flags") = ls_Flags
                    lo_DR.Item("TaxState") = ls_TaxState
                    lo_DR.Item("StateSetup") = False
                    lo_DR.Item("IsLocalTax") = False
                    ' Every row uses the TaxWage calculation with all four rates and the basis at
                    ' 0.
                    lo_DR.Item("Calculation") = cEnum.DedCalculation.TaxWage
                    lo_DR.Item("Rate0") = 0
                    lo_DR.Item("Rate1") = 0
                    lo_DR.Item("Rate2") = 0
                    lo_DR.Item("Rate3") = 0
                    lo_DR.Item("Basis") = 0
                    ' The D suffix makes this a Decimal. WageBase varies by plan: 10000 for 401a
                    ' and both SIMPLE rows, 15000 for the 401k, 403b, 457b and SARSEP employee
                    ' rows, and 44000 for the 401k and SARSEP match rows.
                    lo_DR.Item("WageBase") = 10000D
                    lo_DR.Item("Priority") = cEnum.DedPriority.Deduction
                    ' W2Code is blank here and on the three match rows. The employee deferral rows
                    ' use D, E, G, S and F.
                    lo_DR.Item("W2Code") = ""
                    lo_DR.Item("TaxEntityCode") = ""
                    ' TaxTypeCode is a single space on every row, while TaxEntityCode is an empty
                    ' string; the two are not written the same way.
                    lo_DR.Item("TaxTypeCode") = " "
                    lo_DR.Item("ReportCode") = cEnum.ReportCode.Deduction_LaserWageCheckRegister
                    ' Every row combines the same three ModCodeC bits with Or and sets ModCodeE to
                    ' ReduceEtpPreview.
                    lo_DR.Item("ModCodeC") = cEnumB.DedModCodeC.FlagIfNoWageOrVacation Or cEnumB.DedModCodeC.AddAsIfTaxYes Or cEnumB.DedModCodeC.FlagTaxable
                    lo_DR.Item("ModCodeE") = cEnumB.DedModCodeE.ReduceEtpPreview

                ' 401k employee deferral: pattern 198169, W2Code "D", wage base 15000.
                Case cEnum.DedAnchor.K401_EmplyDfrd
                    lo_DR.Item("Id") = lai_IdCoDed
                    lo_DR.Item("IdCoDpoLine") = lai_IdCoDpoLine
                    lo_DR.Item("Status") = cEnum.Status.Active
                    lo_DR.Item("SId") = 0
                    lo_DR.Item("RecordType") = cEnum.RecordType.UserGenerated
                    lo_DR.Item("Title") = "401k Plan - Employee"
                    lo_DR.Item("Abbreviation") = "401k-E"
                    lo_DR.Item("ListPosition") = 10901
                    lo_DR.Item("TaxDed") = cEnum.TaxDed.PreTaxDeduction
                    lo_DR.Item("Payer") = cEnum.DedPayer.Employee
                    lo_DR.Item("Anchor") = cEnum.DedAnchor.K401_EmplyDfrd
                    lo_DR.Item("SAnchor") = cEnum_Solvino.ppDedAnchor.dban_401KE
                    lo_DR.Item("IdHook") = lai_IdCoDed
                    lo_DR.Item("IsPaired") = False
                    lo_DR.Item("Pattern") = lai_Pattern
                    lo_DR.Item("PatternType") = lae_PatternType
                    lo_DR.Item("Flags") = ls_Flags
                    lo_DR.Item("TaxState") = ls_TaxState
                    lo_DR.Item("StateSetup") = False
                    lo_DR.Item("IsLocalTax") = False
                    lo_DR.Item("Calculation") = cEnum.DedCalculation.TaxWage
                    lo_DR.Item("Rate0") = 0
                    lo_DR.Item("Rate1") = 0
                    lo_DR.Item("Rate2") = 0
                    lo_DR.Item("Rate3") = 0
                    lo_DR.Item("Basis") = 0
                    lo_DR.Item("WageBase") = 15000D
                    lo_DR.Item("Priority") = cEnum.DedPriority.Deduction
                    lo_DR.Item("W2Code") = "D"
                    lo_DR.Item("TaxEntityCode") = ""
                    lo_DR.Item("TaxTypeCode") = " "
                    lo_DR.Item("ReportCode") = cEnum.ReportCode.Deduction_LaserWageCheckRegister
                    lo_DR.Item("ModCodeC") = cEnumB.DedModCodeC.FlagIfNoWageOrVacation Or cEnumB.DedModCodeC.AddAsIfTaxYes Or cEnumB.DedModCodeC.FlagTaxable
                    lo_DR.Item("ModCodeE") = cEnumB.DedModCodeE.ReduceEtpPreview

                ' Company-paid counterpart of the 401k employee row. It has Payer Company,
                ' ls_NaFlags as Flags, the Contributions report code and wage base 44000.
                Case cEnum.DedAnchor.K401_CoMatch
                    lo_DR.Item("Id") = lai_IdCoDed
                    lo_DR.Item("IdCoDpoLine") = lai_IdCoDpoLine
                    lo_DR.Item("Status") = cEnum.Status.Active
                    lo_DR.Item("SId") = 0
                    lo_DR.Item("RecordType") = cEnum.RecordType.UserGenerated
                    lo_DR.Item("Title") = "401k Plan - Company Match"
                    lo_DR.Item("Abbreviation") = "401k-C"
                    lo_DR.Item("ListPosition") = 10902
                    lo_DR.Item("TaxDed") = cEnum.TaxDed.PreTaxDeduction
                    lo_DR.Item("Payer") = cEnum.DedPayer.Company
                    lo_DR.Item("Anchor") = cEnum.DedAnchor.K401_CoMatch
                    lo_DR.Item("SAnchor") = cEnum_Solvino.ppDedAnchor.dban_401KC
                    lo_DR.Item("IdHook") = lai_IdCoDed
                    lo_DR.Item("IsPaired") = False
                    lo_DR.Item("Pattern") = lai_Pattern
                    lo_DR.Item("PatternType") = lae_PatternType
                    ' Match rows store the unmodified zero string, not the SetFlags result.
                    lo_DR.Item("Flags") = ls_NaFlags
                    lo_DR.Item("TaxState") = ls_TaxState
                    lo_DR.Item("StateSetup") = False
                    lo_DR.Item("IsLocalTax") = False
                    lo_DR.Item("Calculation") = cEnum.DedCalculation.TaxWage
                    lo_DR.Item("Rate0") = 0
                    lo_DR.Item("Rate1") = 0
                    lo_DR.Item("Rate2") = 0
                    lo_DR.Item("Rate3") = 0
                    lo_DR.Item("Basis") = 0
                    lo_DR.Item("WageBase") = 44000D
                    lo_DR.Item("Priority") = cEnum.DedPriority.Deduction
                    lo_DR.Item("W2Code") = ""
                    lo_DR.Item("TaxEntityCode") = ""
                    lo_DR.Item("TaxTypeCode") = " "
                    ' Only the three match rows use the Contributions report code; every
                    ' employee-paid row uses the Deduction one.
                    lo_DR.Item("ReportCode") = cEnum.ReportCode.Contributions_LaserWageCheckRegister
                    lo_DR.Item("ModCodeC") = cEnumB.DedModCodeC.FlagIfNoWageOrVacation Or cEnumB.DedModCodeC.AddAsIfTaxYes Or cEnumB.DedModCodeC.FlagTaxable
                    lo_DR.Item("ModCodeE") = cEnumB.DedModCodeE.ReduceEtpPreview

                ' 403b: employee-paid, pattern 1561, W2Code "E", wage base 15000.
                Case cEnum.DedAnchor.Plan_403b
                    lo_DR.Item("Id") = lai_IdCoDed
                    lo_DR.Item("IdCoDpoLine") = lai_IdCoDpoLine
                    lo_DR.Item("Status") = cEnum.Status.Active
                    lo_DR.Item("SId") = 0
                    lo_DR.Item("RecordType") = cEnum.RecordType.UserGenerated
                    lo_DR.Item("Title") = "403b Plan"
                    lo_DR.Item("Abbreviation") = "403b"
                    lo_DR.Item("ListPosition") = 10903
                    lo_DR.Item("TaxDed") = cEnum.TaxDed.PreTaxDeduction
                    lo_DR.Item("Payer") = cEnum.DedPayer.Employee
                    lo_DR.Item("Anchor") = cEnum.DedAnchor.Plan_403b
                    lo_DR.Item("SAnchor") = cEnum_Solvino.ppDedAnchor.dban_403b
                    lo_DR.Item("IdHook") = lai_IdCoDed
                    lo_DR.Item("IsPaired") = False
                    lo_DR.Item("Pattern") = lai_Pattern
                    lo_DR.Item("PatternType") = lae_PatternType
                    lo_DR.Item("Flags") = ls_Flags
                    lo_DR.Item("TaxState") = ls_TaxState
                    lo_DR.Item("StateSetup") = False
                    lo_DR.Item("IsLocalTax") = False
                    lo_DR.Item("Calculation") = cEnum.DedCalculation.TaxWage
                    lo_DR.Item("Rate0") = 0
                    lo_DR.Item("Rate1") = 0
                    lo_DR.Item("Rate2") = 0
                    lo_DR.Item("Rate3") = 0
                    lo_DR.Item("Basis") = 0
                    lo_DR.Item("WageBase") = 15000D
                    lo_DR.Item("Priority") = cEnum.DedPriority.Deduction
                    lo_DR.Item("W2Code") = "E"
                    lo_DR.Item("TaxEntityCode") = ""
                    lo_DR.Item("TaxTypeCode") = " "
                    lo_DR.Item("ReportCode") = cEnum.ReportCode.Deduction_LaserWageCheckRegister
                    lo_DR.Item("ModCodeC") = cEnumB.DedModCodeC.FlagIfNoWageOrVacation Or cEnumB.DedModCodeC.AddAsIfTaxYes Or cEnumB.DedModCodeC.FlagTaxable
                    lo_DR.Item("ModCodeE") = cEnumB.DedModCodeE.ReduceEtpPreview

                ' 457b: employee-paid, pattern 1561, W2Code "G", wage base 15000.
                Case cEnum.DedAnchor.Plan_457b
                    lo_DR.Item("Id") = lai_IdCoDed
                    lo_DR.Item("IdCoDpoLine") = lai_IdCoDpoLine
                    lo_DR.Item("Status") = cEnum.Status.Active
                    lo_DR.Item("SId") = 0
                    lo_DR.Item("RecordType") = cEnum.RecordType.UserGenerated
                    lo_DR.Item("Title") = "457b Plan "
                    lo_DR.Item("Abbreviation") = "457b"
                    lo_DR.Item("ListPosition") = 10904
                    lo_DR.Item("TaxDed") = cEnum.TaxDed.PreTaxDeduction
                    lo_DR.Item("Payer") = cEnum.DedPayer.Employee
                    lo_DR.Item("Anchor") = cEnum.DedAnchor.Plan_457b
                    lo_DR.Item("SAnchor") = cEnum_Solvino.ppDedAnchor.dban_457b
                    lo_DR.Item("IdHook") = lai_IdCoDed
                    lo_DR.Item("IsPaired") = False
                    lo_DR.Item("Pattern") = lai_Pattern
                    lo_DR.Item("PatternType") = lae_PatternType
                    lo_DR.Item("Flags") = ls_Flags
                    lo_DR.Item("TaxState") = ls_TaxState
                    lo_DR.Item("StateSetup") = False
                    lo_DR.Item("IsLocalTax") = False
                    lo_DR.Item("Calculation") = cEnum.DedCalculation.TaxWage
                    lo_DR.Item("Rate0") = 0
                    lo_DR.Item("Rate1") = 0
                    lo_DR.Item("Rate2") = 0
                    lo_DR.Item("Rate3") = 0
                    lo_DR.Item("Basis") = 0
                    lo_DR.Item("WageBase") = 15000D
                    lo_DR.Item("Priority") = cEnum.DedPriority.Deduction
                    lo_DR.Item("W2Code") = "G"
                    lo_DR.Item("TaxEntityCode") = ""
                    lo_DR.Item("TaxTypeCode") = " "
                    lo_DR.Item("ReportCode") = cEnum.ReportCode.Deduction_LaserWageCheckRegister
                    lo_DR.Item("ModCodeC") = cEnumB.DedModCodeC.FlagIfNoWageOrVacation Or cEnumB.DedModCodeC.AddAsIfTaxYes Or cEnumB.DedModCodeC.FlagTaxable
                    lo_DR.Item("ModCodeE") = cEnumB.DedModCodeE.ReduceEtpPreview

                ' SIMPLE employee deferral: pattern 1561, W2Code "S", wage base 10000.
                Case cEnum.DedAnchor.Simple_EmplyDfrd
                    lo_DR.Item("Id") = lai_IdCoDed
                    lo_DR.Item("IdCoDpoLine") = lai_IdCoDpoLine
                    lo_DR.Item("Status") = cEnum.Status.Active
                    lo_DR.Item("SId") = 0
                    lo_DR.Item("RecordType") = cEnum.RecordType.UserGenerated
                    lo_DR.Item("Title") = "SIMPLE - Employee"
                    lo_DR.Item("Abbreviation") = "SIMPLE-E"
                    lo_DR.Item("ListPosition") = 10905
                    lo_DR.Item("TaxDed") = cEnum.TaxDed.PreTaxDeduction
                    lo_DR.Item("Payer") = cEnum.DedPayer.Employee
                    lo_DR.Item("Anchor") = cEnum.DedAnchor.Simple_EmplyDfrd
                    lo_DR.Item("SAnchor") = cEnum_Solvino.ppDedAnchor.dban_SimpleE
                    lo_DR.Item("IdHook") = lai_IdCoDed
                    lo_DR.Item("IsPaired") = False
                    lo_DR.Item("Pattern") = lai_Pattern
                    lo_DR.Item("PatternType") = lae_PatternType
                    lo_DR.Item("Flags") = ls_Flags
                    lo_DR.Item("TaxState") = ls_TaxState
                    lo_DR.Item("StateSetup") = False
                    lo_DR.Item("IsLocalTax") = False
                    lo_DR.Item("Calculation") = cEnum.DedCalculation.TaxWage
                    lo_DR.Item("Rate0") = 0
                    lo_DR.Item("Rate1") = 0
                    lo_DR.Item("Rate2") = 0
                    lo_DR.Item("Rate3") = 0
                    lo_DR.Item("Basis") = 0
                    lo_DR.Item("WageBase") = 10000D
                    lo_DR.Item("Priority") = cEnum.DedPriority.Deduction
                    lo_DR.Item("W2Code") = "S"
                    lo_DR.Item("TaxEntityCode") = ""
                    lo_DR.Item("TaxTypeCode") = " "
                    lo_DR.Item("ReportCode") = cEnum.ReportCode.Deduction_LaserWageCheckRegister
                    lo_DR.Item("ModCodeC") = cEnumB.DedModCodeC.FlagIfNoWageOrVacation Or cEnumB.DedModCodeC.AddAsIfTaxYes Or cEnumB.DedModCodeC.FlagTaxable
                    lo_DR.Item("ModCodeE") = cEnumB.DedModCodeE.ReduceEtpPreview

                ' SIMPLE company match: RetirementMatch with pattern 0, and wage base 10000 rather
                ' than the 44000 the other two match rows use.
                Case cEnum.DedAnchor.Simple_CoMatch
                    lo_DR.Item("Id") = lai_IdCoDed
                    lo_DR.Item("IdCoDpoLine") = lai_IdCoDpoLine
                    lo_DR.Item("Status") = cEnum.Status.Active
                    lo_DR.Item("SId") = 0
                    lo_DR.Item("RecordType") = cEnum.RecordType.UserGenerated
                    lo_DR.Item("Title") = "SIMPLE - Company Match"
                    lo_DR.Item("Abbreviation") = "SIMPLE-C"
                    lo_DR.Item("ListPosition") = 10906
                    lo_DR.Item("TaxDed") = cEnum.TaxDed.PreTaxDeduction
                    lo_DR.Item("Payer") = cEnum.DedPayer.Company
                    lo_DR.Item("Anchor") = cEnum.DedAnchor.Simple_CoMatch
                    lo_DR.Item("SAnchor") = cEnum_Solvino.ppDedAnchor.dban_SimpleC
                    lo_DR.Item("IdHook") = lai_IdCoDed
                    lo_DR.Item("IsPaired") = False
                    lo_DR.Item("Pattern") = lai_Pattern
                    lo_DR.Item("PatternType") = lae_PatternType
                    lo_DR.Item("Flags") = ls_NaFlags
                    lo_DR.Item("TaxState") = ls_TaxState
                    lo_DR.Item("StateSetup") = False
                    lo_DR.Item("IsLocalTax") = False
                    lo_DR.Item("Calculation") = cEnum.DedCalculation.TaxWage
                    lo_DR.Item("Rate0") = 0
                    lo_DR.Item("Rate1") = 0
                    lo_DR.Item("Rate2") = 0
                    lo_DR.Item("Rate3") = 0
                    lo_DR.Item("Basis") = 0
                    lo_DR.Item("WageBase") = 10000D
                    lo_DR.Item("Priority") = cEnum.DedPriority.Deduction
                    lo_DR.Item("W2Code") = ""
                    lo_DR.Item("TaxEntityCode") = ""
                    lo_DR.Item("TaxTypeCode") = " "
                    lo_DR.Item("ReportCode") = cEnum.ReportCode.Contributions_LaserWageCheckRegister
                    lo_DR.Item("ModCodeC") = cEnumB.DedModCodeC.FlagIfNoWageOrVacation Or cEnumB.DedModCodeC.AddAsIfTaxYes Or cEnumB.DedModCodeC.FlagTaxable
                    lo_DR.Item("ModCodeE") = cEnumB.DedModCodeE.ReduceEtpPreview

                ' SARSEP employee deferral: pattern 1561, W2Code "F", wage base 15000.
                Case cEnum.DedAnchor.Sarsep_EmplyDfrd
                    lo_DR.Item("Id") = lai_IdCoDed
                    lo_DR.Item("IdCoDpoLine") = lai_IdCoDpoLine
                    lo_DR.Item("Status") = cEnum.Status.Active
                    lo_DR.Item("SId") = 0
                    lo_DR.Item("RecordType") = cEnum.RecordType.UserGenerated
                    lo_DR.Item("Title") = "SARSEP - Employee"
                    lo_DR.Item("Abbreviation") = "SARSEP-E"
                    lo_DR.Item("ListPosition") = 10907
                    lo_DR.Item("TaxDed") = cEnum.TaxDed.PreTaxDeduction
                    lo_DR.Item("Payer") = cEnum.DedPayer.Employee
                    lo_DR.Item("Anchor") = cEnum.DedAnchor.Sarsep_EmplyDfrd
                    lo_DR.Item("SAnchor") = cEnum_Solvino.ppDedAnchor.dban_SarsepE
                    lo_DR.Item("IdHook") = lai_IdCoDed
                    lo_DR.Item("IsPaired") = False
                    lo_DR.Item("Pattern") = lai_Pattern
                    lo_DR.Item("PatternType") = lae_PatternType
                    lo_DR.Item("Flags") = ls_Flags
                    lo_DR.Item("TaxState") = ls_TaxState
                    lo_DR.Item("StateSetup") = False
                    lo_DR.Item("IsLocalTax") = False
                    lo_DR.Item("Calculation") = cEnum.DedCalculation.TaxWage
                    lo_DR.Item("Rate0") = 0
                    lo_DR.Item("Rate1") = 0
                    lo_DR.Item("Rate2") = 0
                    lo_DR.Item("Rate3") = 0
                    lo_DR.Item("Basis") = 0
                    lo_DR.Item("WageBase") = 15000D
                    lo_DR.Item("Priority") = cEnum.DedPriority.Deduction
                    lo_DR.Item("W2Code") = "F"
                    lo_DR.Item("TaxEntityCode") = ""
                    lo_DR.Item("TaxTypeCode") = " "
                    lo_DR.Item("ReportCode") = cEnum.ReportCode.Deduction_LaserWageCheckRegister
                    lo_DR.Item("ModCodeC") = cEnumB.DedModCodeC.FlagIfNoWageOrVacation Or cEnumB.DedModCodeC.AddAsIfTaxYes Or cEnumB.DedModCodeC.FlagTaxable
                    lo_DR.Item("ModCodeE") = cEnumB.DedModCodeE.ReduceEtpPreview

                ' SARSEP company match: settings like the 401k match row, with wage base 44000.
                Case cEnum.DedAnchor.Sarsep_CoMatch
                    lo_DR.Item("Id") = lai_IdCoDed
                    lo_DR.Item("IdCoDpoLine") = lai_IdCoDpoLine
                    lo_DR.Item("Status") = cEnum.Status.Active
                    lo_DR.Item("SId") = 0
                    lo_DR.Item("RecordType") = cEnum.RecordType.UserGenerated
                    lo_DR.Item("Title") = "SARSEP - Company Match"
                    lo_DR.Item("Abbreviation") = "SARSEP-C"
                    lo_DR.Item("ListPosition") = 10908
                    lo_DR.Item("TaxDed") = cEnum.TaxDed.PreTaxDeduction
                    lo_DR.Item("Payer") = cEnum.DedPayer.Company
                    lo_DR.Item("Anchor") = cEnum.DedAnchor.Sarsep_CoMatch
                    lo_DR.Item("SAnchor") = cEnum_Solvino.ppDedAnchor.dban_SarsepC
                    lo_DR.Item("IdHook") = lai_IdCoDed
                    lo_DR.Item("IsPaired") = False
                    lo_DR.Item("Pattern") = lai_Pattern
                    lo_DR.Item("PatternType") = lae_PatternType
                    lo_DR.Item("Flags") = ls_NaFlags
                    lo_DR.Item("TaxState") = ls_TaxState
                    lo_DR.Item("StateSetup") = False
                    lo_DR.Item("IsLocalTax") = False
                    lo_DR.Item("Calculation") = cEnum.DedCalculation.TaxWage
                    lo_DR.Item("Rate0") = 0
                    lo_DR.Item("Rate1") = 0
                    lo_DR.Item("Rate2") = 0
                    lo_DR.Item("Rate3") = 0
                    lo_DR.Item("Basis") = 0
                    lo_DR.Item("WageBase") = 44000D
                    lo_DR.Item("Priority") = cEnum.DedPriority.Deduction
                    lo_DR.Item("W2Code") = ""
                    lo_DR.Item("TaxEntityCode") = ""
                    lo_DR.Item("TaxTypeCode") = " "
                    lo_DR.Item("ReportCode") = cEnum.ReportCode.Contributions_LaserWageCheckRegister
                    lo_DR.Item("ModCodeC") = cEnumB.DedModCodeC.FlagIfNoWageOrVacation Or cEnumB.DedModCodeC.AddAsIfTaxYes Or cEnumB.DedModCodeC.FlagTaxable
                    lo_DR.Item("ModCodeE") = cEnumB.DedModCodeE.ReduceEtpPreview

            End Select

            ' Adding the row gives it the Added state. Update inserts rows in that state, so the
            ' row read by Fill stays Unchanged and is not written back.
            lo_DT.Rows.Add(lo_DR)

            ' Sends the INSERT that lo_CB built. If it throws, control goes to the Catch and
            ' Fix_CoIncFlags is not called.
            lo_DA.Update(lo_DT)

            ' Runs only after Update returns, so the row with this Id is already in aCoDed when it
            ' is called. It gets the pattern type chosen at the top: Base for employee rows and
            ' RetirementMatch for match rows.
            Fix_CoIncFlags(ao_CNN, lai_IdCoDed, lae_PatternType)

        Catch ex As Exception
            ' Errors are shown in a message box and then rethrown, so the caller can tell that
            ' the deduction was not added.
            MsgBox(ex.ToString)
            ' A bare Throw rethrows the same exception with its original stack trace once the
            ' message box has been closed.
            Throw
        Finally
        End Try

    End Sub

End Class
