' Inserts one default company deduction row into the aCoDed table for a single federal payroll
' item: federal withholding and its additional and fixed-rate companions, employee and company
' FICA and Medicare, FUTA, or one of three advance EIC rows. The anchor passed in drives two
' Select blocks. The first picks the DPO line anchor and the pattern type, and for the two
' companion tax rows it looks up the withholding row's Id to hook onto. The second fills every
' column of a new DataRow. The row is written through an OleDbDataAdapter whose INSERT comes from
' a command builder, and Fix_CoIncFlags then runs with the new Id and the pattern type.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Imports RenbeTix.Support

Partial Public Class cDbCompany
#Region " FillCoDed @Primary: RoutineName "
    ''' <summary>
    ''' The connection is passed unchanged to every Find_ helper, to the adapter commands and to
    ''' Fix_CoIncFlags. It is never reassigned here, so ByRef has no visible effect inside this Sub.
    ''' </summary>
    Friend Shared Sub FillCoDed_FederalTaxes(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.DedAnchor)


        ' Chooses which DPO line the new row attaches to, through Find_IdCoDpoLine. The company
        ' FICA and Medicare rows reuse the employee's line anchor instead of having their own.
        Dim le_Anchor As cEnum.DpoLineAnchor
        ' Used only for the Fix_CoIncFlags call after the insert. In every case it equals the
        ' PatternType value written into the row, so a change to one needs the same change to the
        ' other.
        Dim le_PatternType As cEnumB.DedPatternType
        'Flags
        Dim ls_Flag As String = New String("0"c, 70)
        ' Taken once, before anything is written. It serves as the new row's Id and also as its
        ' own IdHook for every anchor except Tax_Additional and Tax_FixedRate.
        Dim li_Id As Integer = Find_NextIdCoDed(ao_CNN)
        ' Resolved once after the first Select and then written unchanged into IdCoDpoLine by
        ' whichever case of the second Select runs.
        Dim li_IdCoDpoLine As Integer
        ' Stays 0 unless the anchor is Tax_Additional or Tax_FixedRate. Those are the only two
        ' cases that read it when filling the row.
        Dim li_HookId As Integer

        ' Both Select blocks list the same eleven anchors. A new anchor needs an entry in each;
        ' otherwise le_Anchor and le_PatternType keep their enum defaults and the row's columns
        ' are never assigned.
        Select Case ae_Anchor
            Case cEnum.DedAnchor.Tax_Withholding
                le_Anchor = cEnum.DpoLineAnchor.Deductions
                le_PatternType = cEnumB.DedPatternType.Tax_Federal
            Case cEnum.DedAnchor.Tax_Additional
                le_Anchor = cEnum.DpoLineAnchor.Deductions
                le_PatternType = cEnumB.DedPatternType.Tax_Federal
                ' For example, a call with Tax_Additional asks for the row whose anchor is
                ' Tax_Withholding and whose tax state is "**". That is the tax state every row
                ' written here receives, so the hook is read from whatever withholding row exists
                ' at the time of the call.
                li_HookId = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.Tax_Withholding, "**")
            Case cEnum.DedAnchor.Tax_FixedRate
                le_Anchor = cEnum.DpoLineAnchor.Deductions
                le_PatternType = cEnumB.DedPatternType.Tax_FixedRate
                ' Same lookup as for Tax_Additional: the fixed-rate row hooks onto the withholding
                ' row rather than onto itself.
                li_HookId = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.Tax_Withholding, "**")
            Case cEnum.DedAnchor.Fica_Employee
                le_Anchor = cEnum.DpoLineAnchor.Fica_Employee
                le_PatternType = cEnumB.DedPatternType.Fica_Employee
            Case cEnum.DedAnchor.Fica_Company
                ' The company FICA row shares the employee FICA DPO line but keeps its own
                ' Fica_Company pattern type.
                le_Anchor = cEnum.DpoLineAnchor.Fica_Employee
                le_PatternType = cEnumB.DedPatternType.Fica_Company
            Case cEnum.DedAnchor.Futa
                le_Anchor = cEnum.DpoLineAnchor.Futa
                ' FUTA gets its own DPO line anchor but the same Fica_Company pattern type as the
                ' company FICA and Medicare rows.
                le_PatternType = cEnumB.DedPatternType.Fica_Company
            Case cEnum.DedAnchor.Medicare_Employee
                le_Anchor = cEnum.DpoLineAnchor.Medicare_Employee
                le_PatternType = cEnumB.DedPatternType.Fica_Employee
            Case cEnum.DedAnchor.Medicare_Company
                ' The company Medicare row is placed on the employee Medicare DPO line, in the
                ' same way as the company FICA row.
                le_Anchor = cEnum.DpoLineAnchor.Medicare_Employee
                le_PatternType = cEnumB.DedPatternType.Fica_Company
            Case cEnum.DedAnchor.Eic_Single
                le_Anchor = cEnum.DpoLineAnchor.Deductions
                ' All three EIC anchors sit on the Deductions line like federal tax, yet carry the
                ' Fica_Employee pattern type.
                le_PatternType = cEnumB.DedPatternType.Fica_Employee
            Case cEnum.DedAnchor.Eic_Married
                le_Anchor = cEnum.DpoLineAnchor.Deductions
                le_PatternType = cEnumB.DedPatternType.Fica_Employee
            Case cEnum.DedAnchor.Eic_Dual
                le_Anchor = cEnum.DpoLineAnchor.Deductions
                le_PatternType = cEnumB.DedPatternType.Fica_Employee
        End Select
        ' Runs outside the Try, as do the calls on the Find_NextIdCoDed and Find_IdCoDed lines. An
        ' exception from these lookups reaches the caller without the message box.
        li_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, le_Anchor, "**")
        Try
            Dim DA As New OleDbDataAdapter
            ' TOP 1 loads at most one existing row. It only gives DT the table's schema and gives
            ' the command builder a single-table query to derive its INSERT from.
            DA.SelectCommand = New OleDbCommand("SELECT TOP 1 * FROM aCoDed", ao_CNN)
            ' The builder attaches to DA and supplies the InsertCommand that DA.Update uses for
            ' the added row.
            Dim cb As New OleDbCommandBuilder(DA)
            Dim DT As New DataTable
            Dim DR As DataRow
            ' The fetched row, if any, stays Unchanged, so the later Update writes nothing for it.
            ' Fill also works on an empty table, because the schema still comes back.
            DA.Fill(DT)
            ' NewRow returns a detached row carrying the table's columns. Any column not assigned
            ' below keeps its default value.
            DR = DT.NewRow
            Select Case ae_Anchor
                ' Every case writes the same columns in the same order. The cases differ only in
                ' the values, so a new column must be added to all eleven.
                Case cEnum.DedAnchor.Tax_Withholding
                    'Required Fields
                    DR("Id") = li_Id
                    DR("IdCoDpoLine") = li_IdCoDpoLine
                    DR("Status") = cEnum.Status.Active
                    'ShareId
                    DR("SId") = 0
                    DR("RecordType") = cEnum.RecordType.Default
                    DR("Title") = "Federal Income Tax"
                    DR("Abbreviation") = "Fed Tax"
                    ' ListPosition stores the anchor's own enum value, so rows ordered by
                    ' ListPosition follow the numeric order of cEnum.DedAnchor.
                    DR("ListPosition") = cEnum.DedAnchor.Tax_Withholding
                    DR("TaxDed") = cEnum.TaxDed.Tax
                    DR("Payer") = cEnum.DedPayer.eCompanyEmployee
                    DR("Anchor") = cEnum.DedAnchor.Tax_Withholding
                    DR("SAnchor") = cEnum_Solvino.ppDedAnchor.FederalIncTax           'RefId
                    ' The withholding row hooks to its own Id and is marked paired. The additional
                    ' and fixed-rate rows later point their IdHook at this row.
                    DR("IdHook") = li_Id
                    DR("IsPaired") = True
                    DR("Pattern") = cEnumB.DedPatternType.None
                    DR("PatternType") = cEnumB.DedPatternType.Tax_Federal
                    ' Every row gets the same string of seventy "0" characters built at the top of
                    ' the Sub.
                    DR("Flags") = ls_Flag
                    ' "**" matches the tax state that the Find_IdCoDed and Find_IdCoDpoLine calls
                    ' above search with.
                    DR("TaxState") = "**"
                    DR("StateSetup") = False
                    DR("IsLocalTax") = False
                    ' The table-driven calculation leaves all four rates at 0. Only the Percentage
                    ' and FromLinkedAmount rows below carry nonzero rates.
                    DR("Calculation") = cEnum.DedCalculation.Tax_FromTable
                    DR("Rate0") = 0
                    DR("Rate1") = 0
                    DR("Rate2") = 0
                    DR("Rate3") = 0
                    DR("Basis") = 0
                    ' -1 is also written for the additional, fixed-rate, both Medicare and all EIC
                    ' rows. Only the two FICA rows and FUTA get a positive wage base.
                    DR("WageBase") = CDec(-1)
                    DR("Priority") = cEnum.DedPriority.Preferred_Withhold
                    DR("W2Code") = ""
                    DR("TaxEntityCode") = ""
                    DR("TaxTypeCode") = " "
                    DR("ReportCode") = cEnum.ReportCode.None
                    DR("ModCodeC") = cEnumB.DedModCodeC.Both
                    DR("ModCodeE") = cEnumB.DedModCodeE.Taxable
                ' Compared with withholding, this row changes Title, Abbreviation, anchors,
                ' IdHook, IsPaired, Calculation, Priority and ModCodeE.
                Case cEnum.DedAnchor.Tax_Additional
                    'Required Fields
                    DR("Id") = li_Id
                    DR("IdCoDpoLine") = li_IdCoDpoLine
                    DR("Status") = cEnum.Status.Active
                    'ShareId
                    DR("SId") = 0
                    DR("RecordType") = cEnum.RecordType.Default
                    DR("Title") = "Federal Income Tax Additional"
                    DR("Abbreviation") = "Fed Add"
                    DR("ListPosition") = cEnum.DedAnchor.Tax_Additional
                    DR("TaxDed") = cEnum.TaxDed.Tax
                    DR("Payer") = cEnum.DedPayer.eCompanyEmployee
                    DR("Anchor") = cEnum.DedAnchor.Tax_Additional
                    DR("SAnchor") = cEnum_Solvino.ppDedAnchor.FederalAddInc           'RefId
                    ' Points at the withholding row found before the Try, not at this row's own
                    ' Id. If that lookup returned 0, then 0 is stored here.
                    DR("IdHook") = li_HookId
                    DR("IsPaired") = False
                    DR("Pattern") = cEnumB.DedPatternType.None
                    DR("PatternType") = cEnumB.DedPatternType.Tax_Federal
                    DR("Flags") = ls_Flag
                    DR("TaxState") = "**"
                    DR("StateSetup") = False
                    DR("IsLocalTax") = False
                    ' The amount for this row is entered by hand, so the rates stay 0.
                    DR("Calculation") = cEnum.DedCalculation.Amount_Manual
                    DR("Rate0") = 0
                    DR("Rate1") = 0
                    DR("Rate2") = 0
                    DR("Rate3") = 0
                    DR("Basis") = 0
                    DR("WageBase") = CDec(-1)
                    DR("Priority") = cEnum.DedPriority.AdditionalTax
                    DR("W2Code") = ""
                    DR("TaxEntityCode") = ""
                    DR("TaxTypeCode") = " "
                    DR("ReportCode") = cEnum.ReportCode.None
                    DR("ModCodeC") = cEnumB.DedModCodeC.Both
                    ' Both companion tax rows are NotTaxable for ModCodeE, while every other row
                    ' here is Taxable.
                    DR("ModCodeE") = cEnumB.DedModCodeE.NotTaxable
                ' The fixed-rate row hooks to withholding like the additional row, but is paired
                ' and uses Percentage with 25 in all four rate slots.
                Case cEnum.DedAnchor.Tax_FixedRate
                    'Required Fields
                    DR("Id") = li_Id
                    DR("IdCoDpoLine") = li_IdCoDpoLine
                    DR("Status") = cEnum.Status.Active
                    'ShareId
                    DR("SId") = 0
                    DR("RecordType") = cEnum.RecordType.Default
                    DR("Title") = "Federal Income Tax Fixed Rate"
                    DR("Abbreviation") = "Fed Fix"
                    DR("ListPosition") = cEnum.DedAnchor.Tax_FixedRate
                    DR("TaxDed") = cEnum.TaxDed.Tax
                    DR("Payer") = cEnum.DedPayer.eCompanyEmployee
                    DR("Anchor") = cEnum.DedAnchor.Tax_FixedRate
                    DR("SAnchor") = cEnum_Solvino.ppDedAnchor.FederalFixedRate        'RefId
                    ' Same hook value as the additional row: the withholding Id looked up before
                    ' the Try.
                    DR("IdHook") = li_HookId
                    ' Only this row and the withholding row are written with IsPaired True.
                    DR("IsPaired") = True
                    DR("Pattern") = cEnumB.DedPatternType.None
                    DR("PatternType") = cEnumB.DedPatternType.Tax_FixedRate
                    DR("Flags") = ls_Flag
                    DR("TaxState") = "**"
                    DR("StateSetup") = False
                    DR("IsLocalTax") = False
                    DR("Calculation") = cEnum.DedCalculation.Percentage
                    DR("Rate0") = CDec(25)  '25% flat rate
                    DR("Rate1") = CDec(25)
                    DR("Rate2") = CDec(25)
                    DR("Rate3") = CDec(25)
                    DR("Basis") = 0
                    DR("WageBase") = CDec(-1)
                    DR("Priority") = cEnum.DedPriority.AdditionalTax
                    DR("W2Code") = ""
                    DR("TaxEntityCode") = ""
                    DR("TaxTypeCode") = " "
                    DR("ReportCode") = cEnum.ReportCode.None
                    DR("ModCodeC") = cEnumB.DedModCodeC.Both
                    DR("ModCodeE") = cEnumB.DedModCodeE.NotTaxable
                ' Employee FICA is the first row with a positive wage base. It is a Percentage
                ' calculation, with 6.2 in each of the four rate slots.
                Case cEnum.DedAnchor.Fica_Employee
                    'Required Fields
                    DR("Id") = li_Id
                    DR("IdCoDpoLine") = li_IdCoDpoLine
                    DR("Status") = cEnum.Status.Active
                    'ShareId
                    DR("SId") = 0
                    DR("RecordType") = cEnum.RecordType.Default
                    DR("Title") = "Social Security - Employee"
                    DR("Abbreviation") = "FICA-E"
                    DR("ListPosition") = cEnum.DedAnchor.Fica_Employee
                    DR("TaxDed") = cEnum.TaxDed.Tax
                    DR("Payer") = cEnum.DedPayer.eCompanyEmployee
                    DR("Anchor") = cEnum.DedAnchor.Fica_Employee
                    DR("SAnchor") = cEnum_Solvino.ppDedAnchor.FicaEmployee            'RefId
                    ' Self-hooked like every row except the two federal companions.
                    DR("IdHook") = li_Id
                    DR("IsPaired") = False
                    DR("Pattern") = cEnumB.DedPatternType.None
                    DR("PatternType") = cEnumB.DedPatternType.Fica_Employee
                    DR("Flags") = ls_Flag
                    DR("TaxState") = "**"
                    DR("StateSetup") = False
                    DR("IsLocalTax") = False
                    DR("Calculation") = cEnum.DedCalculation.Percentage
                    DR("Rate0") = CDec(6.2) 'percentage
                    DR("Rate1") = CDec(6.2)
                    DR("Rate2") = CDec(6.2)
                    DR("Rate3") = CDec(6.2)
                    DR("Basis") = 0
                    ' The same 94200.0 wage base is repeated in the company FICA row, so the two
                    ' must be changed together.
                    DR("WageBase") = CDec(94200.0)
                    DR("Priority") = cEnum.DedPriority.Preferred_Withhold
                    DR("W2Code") = ""
                    DR("TaxEntityCode") = ""
                    DR("TaxTypeCode") = " "
                    DR("ReportCode") = cEnum.ReportCode.None
                    DR("ModCodeC") = cEnumB.DedModCodeC.Both
                    DR("ModCodeE") = cEnumB.DedModCodeE.Taxable
                ' Company FICA repeats the employee row's rates and wage base. It switches the
                ' payer to eCompanyOnly and the calculation to FromLinkedAmount.
                Case cEnum.DedAnchor.Fica_Company
                    'Required Fields
                    DR("Id") = li_Id
                    DR("IdCoDpoLine") = li_IdCoDpoLine
                    DR("Status") = cEnum.Status.Active
                    'ShareId
                    DR("SId") = 0
                    DR("RecordType") = cEnum.RecordType.Default
                    DR("Title") = "Social Security - Company"
                    DR("Abbreviation") = "FICA-C"
                    DR("ListPosition") = cEnum.DedAnchor.Fica_Company
                    DR("TaxDed") = cEnum.TaxDed.Tax
                    ' eCompanyOnly is used only for this row, the company Medicare row and FUTA.
                    ' Every other row uses eCompanyEmployee.
                    DR("Payer") = cEnum.DedPayer.eCompanyOnly
                    DR("Anchor") = cEnum.DedAnchor.Fica_Company
                    DR("SAnchor") = cEnum_Solvino.ppDedAnchor.FicaEmployer            'RefId
                    DR("IdHook") = li_Id
                    DR("IsPaired") = False
                    DR("Pattern") = cEnumB.DedPatternType.None
                    DR("PatternType") = cEnumB.DedPatternType.Fica_Company
                    DR("Flags") = ls_Flag
                    DR("TaxState") = "**"
                    DR("StateSetup") = False
                    DR("IsLocalTax") = False
                    ' The three FromLinkedAmount rows still carry their own rates in Rate0 to
                    ' Rate3.
                    DR("Calculation") = cEnum.DedCalculation.FromLinkedAmount
                    DR("Rate0") = CDec(6.2) 'percentage
                    DR("Rate1") = CDec(6.2)
                    DR("Rate2") = CDec(6.2)
                    DR("Rate3") = CDec(6.2)
                    DR("Basis") = 0
                    DR("WageBase") = CDec(94200.0)
                    DR("Priority") = cEnum.DedPriority.Preferred_Withhold
                    DR("W2Code") = " "
                    DR("TaxEntityCode") = ""
                    DR("TaxTypeCode") = " "
                    DR("ReportCode") = cEnum.ReportCode.None
                    DR("ModCodeC") = cEnumB.DedModCodeC.Both
                    DR("ModCodeE") = cEnumB.DedModCodeE.Taxable
                ' Employee Medicare mirrors employee FICA, except that the rate is 1.45 and the
                ' wage base is -1.
                Case cEnum.DedAnchor.Medicare_Employee
                    'Required Fields
                    DR("Id") = li_Id
                    DR("IdCoDpoLine") = li_IdCoDpoLine
                    DR("Status") = cEnum.Status.Active
                    'ShareId
                    DR("SId") = 0
                    DR("RecordType") = cEnum.RecordType.Default
                    DR("Title") = "Medicare - Employee"
                    DR("Abbreviation") = "Med-E"
                    DR("ListPosition") = cEnum.DedAnchor.Medicare_Employee
                    DR("TaxDed") = cEnum.TaxDed.Tax
                    DR("Payer") = cEnum.DedPayer.eCompanyEmployee
                    DR("Anchor") = cEnum.DedAnchor.Medicare_Employee
                    DR("SAnchor") = cEnum_Solvino.ppDedAnchor.MedicareEmployee        'RefId
                    DR("IdHook") = li_Id
                    DR("IsPaired") = False
                    DR("Pattern") = cEnumB.DedPatternType.None
                    DR("PatternType") = cEnumB.DedPatternType.Fica_Employee
                    DR("Flags") = ls_Flag
                    DR("TaxState") = "**"
                    DR("StateSetup") = False
                    DR("IsLocalTax") = False
                    DR("Calculation") = cEnum.DedCalculation.Percentage
                    ' Rate0 to Rate3 always hold the same value within a row.
                    DR("Rate0") = CDec(1.45) 'percentage
                    DR("Rate1") = CDec(1.45)
                    DR("Rate2") = CDec(1.45)
                    DR("Rate3") = CDec(1.45)
                    DR("Basis") = 0
                    DR("WageBase") = CDec(-1)
                    DR("Priority") = cEnum.DedPriority.Preferred_Withhold
                    DR("W2Code") = ""
                    DR("TaxEntityCode") = ""
                    DR("TaxTypeCode") = " "
                    DR("ReportCode") = cEnum.ReportCode.None
                    DR("ModCodeC") = cEnumB.DedModCodeC.Both
                    DR("ModCodeE") = cEnumB.DedModCodeE.Taxable
                ' Company Medicare mirrors the employee row, with the payer and calculation
                ' switched as in company FICA.
                Case cEnum.DedAnchor.Medicare_Company
                    'Required Fields
                    DR("Id") = li_Id
                    DR("IdCoDpoLine") = li_IdCoDpoLine
                    DR("Status") = cEnum.Status.Active
                    'ShareId
                    DR("SId") = 0
                    DR("RecordType") = cEnum.RecordType.Default
                    DR("Title") = "Medicare - Company"
                    DR("Abbreviation") = "Med-C"
                    DR("ListPosition") = cEnum.DedAnchor.Medicare_Company
                    DR("TaxDed") = cEnum.TaxDed.Tax
                    ' Pairs with the Medicare_Employee DPO line chosen in the first Select,
                    ' although Payer marks it company-only.
                    DR("Payer") = cEnum.DedPayer.eCompanyOnly
                    DR("Anchor") = cEnum.DedAnchor.Medicare_Company
                    DR("SAnchor") = cEnum_Solvino.ppDedAnchor.MedicareEmployer        'RefId
                    DR("IdHook") = li_Id
                    DR("IsPaired") = False
                    DR("Pattern") = cEnumB.DedPatternType.None
                    DR("PatternType") = cEnumB.DedPatternType.Fica_Company
                    DR("Flags") = ls_Flag
                    DR("TaxState") = "**"
                    DR("StateSetup") = False
                    DR("IsLocalTax") = False
                    DR("Calculation") = cEnum.DedCalculation.FromLinkedAmount
                    DR("Rate0") = CDec(1.45) 'percentage
                    DR("Rate1") = CDec(1.45)
                    DR("Rate2") = CDec(1.45)
                    DR("Rate3") = CDec(1.45)
                    DR("Basis") = 0
                    DR("WageBase") = CDec(-1)
                    DR("Priority") = cEnum.DedPriority.Preferred_Withhold
                    DR("W2Code") = ""
                    DR("TaxEntityCode") = ""
                    DR("TaxTypeCode") = " "
                    DR("ReportCode") = cEnum.ReportCode.None
                    DR("ModCodeC") = cEnumB.DedModCodeC.Both
                    DR("ModCodeE") = cEnumB.DedModCodeE.Taxable
                ' FUTA is company-only and FromLinkedAmount, with 0.8 in each rate slot and a
                ' 7000.0 wage base.
                Case cEnum.DedAnchor.Futa
                    'Required Fields
                    DR("Id") = li_Id
                    DR("IdCoDpoLine") = li_IdCoDpoLine
                    DR("Status") = cEnum.Status.Active
                    'ShareId
                    DR("SId") = 0
                    DR("RecordType") = cEnum.RecordType.Default
                    DR("Title") = "Federal Unemployment Insurance"
                    DR("Abbreviation") = "FUTA"
                    DR("ListPosition") = cEnum.DedAnchor.Futa
                    DR("TaxDed") = cEnum.TaxDed.Tax
                    DR("Payer") = cEnum.DedPayer.eCompanyOnly
                    DR("Anchor") = cEnum.DedAnchor.Futa
                    ' Unlike its neighbours, this line has no RefId comment, but it sets SAnchor
                    ' the same way.
                    DR("SAnchor") = cEnum_Solvino.ppDedAnchor.Futa
                    DR("IdHook") = li_Id
                    DR("IsPaired") = False
                    DR("Pattern") = cEnumB.DedPatternType.None
                    DR("PatternType") = cEnumB.DedPatternType.Fica_Company
                    DR("Flags") = ls_Flag
                    DR("TaxState") = "**"
                    DR("StateSetup") = False
                    DR("IsLocalTax") = False
                    DR("Calculation") = cEnum.DedCalculation.FromLinkedAmount
                    DR("Rate0") = CDec(0.8) 'percentage
                    DR("Rate1") = CDec(0.8)
                    DR("Rate2") = CDec(0.8)
                    DR("Rate3") = CDec(0.8)
                    DR("Basis") = 0
                    ' This is the smallest of the three positive wage bases written here; the
                    ' other two are the FICA rows at 94200.0.
                    DR("WageBase") = CDec(7000.0)
                    DR("Priority") = cEnum.DedPriority.Preferred_Withhold
                    DR("W2Code") = ""
                    DR("TaxEntityCode") = ""
                    DR("TaxTypeCode") = " "
                    DR("ReportCode") = cEnum.ReportCode.None
                    DR("ModCodeC") = cEnumB.DedModCodeC.Both
                    DR("ModCodeE") = cEnumB.DedModCodeE.Taxable
                ' The three EIC cases differ only in Title, Abbreviation, ListPosition, Anchor,
                ' SAnchor and Calculation. All have zero rates and AdditionalTax priority.
                Case cEnum.DedAnchor.Eic_Single
                    'Required Fields
                    DR("Id") = li_Id
                    DR("IdCoDpoLine") = li_IdCoDpoLine
                    DR("Status") = cEnum.Status.Active
                    'ShareId
                    DR("SId") = 0
                    DR("RecordType") = cEnum.RecordType.Default
                    DR("Title") = "Advance EIC Single"
                    DR("Abbreviation") = "EIC-Sng"
                    DR("ListPosition") = cEnum.DedAnchor.Eic_Single
                    DR("TaxDed") = cEnum.TaxDed.Tax
                    DR("Payer") = cEnum.DedPayer.eCompanyEmployee
                    DR("Anchor") = cEnum.DedAnchor.Eic_Single
                    DR("SAnchor") = cEnum_Solvino.ppDedAnchor.EicSingle       'RefId
                    DR("IdHook") = li_Id
                    DR("IsPaired") = False
                    DR("Pattern") = cEnumB.DedPatternType.None
                    DR("PatternType") = cEnumB.DedPatternType.Fica_Employee
                    DR("Flags") = ls_Flag
                    DR("TaxState") = "**"
                    DR("StateSetup") = False
                    DR("IsLocalTax") = False
                    ' The calculation value alone tells the three EIC variants apart, since their
                    ' rates and wage base are identical.
                    DR("Calculation") = cEnum.DedCalculation.Tax_AdvEicSingle
                    DR("Rate0") = 0
                    DR("Rate1") = 0
                    DR("Rate2") = 0
                    DR("Rate3") = 0
                    DR("Basis") = 0
                    ' An Integer -1 is written here, where the tax rows use CDec(-1). The DataRow
                    ' converts the assigned value to the column's type.
                    DR("WageBase") = -1
                    DR("Priority") = cEnum.DedPriority.AdditionalTax
                    DR("W2Code") = ""
                    DR("TaxEntityCode") = ""
                    DR("TaxTypeCode") = " "
                    DR("ReportCode") = cEnum.ReportCode.None
                    DR("ModCodeC") = cEnumB.DedModCodeC.Both
                    DR("ModCodeE") = cEnumB.DedModCodeE.Taxable
                ' Same layout as Eic_Single. Only the Title, Abbreviation, the anchor values and
                ' the calculation change.
                Case cEnum.DedAnchor.Eic_Married
                    'Required Fields
                    DR("Id") = li_Id
                    DR("IdCoDpoLine") = li_IdCoDpoLine
                    DR("Status") = cEnum.Status.Active
                    'ShareId
                    DR("SId") = 0
                    DR("RecordType") = cEnum.RecordType.Default
                    DR("Title") = "Advance EIC Married"
                    DR("Abbreviation") = "EIC-Mar"
                    DR("ListPosition") = cEnum.DedAnchor.Eic_Married
                    DR("TaxDed") = cEnum.TaxDed.Tax
                    DR("Payer") = cEnum.DedPayer.eCompanyEmployee
                    DR("Anchor") = cEnum.DedAnchor.Eic_Married
                    DR("SAnchor") = cEnum_Solvino.ppDedAnchor.EicMarried      'RefId
                    DR("IdHook") = li_Id
                    DR("IsPaired") = False
                    DR("Pattern") = cEnumB.DedPatternType.None
                    DR("PatternType") = cEnumB.DedPatternType.Fica_Employee
                    DR("Flags") = ls_Flag
                    DR("TaxState") = "**"
                    DR("StateSetup") = False
                    DR("IsLocalTax") = False
                    DR("Calculation") = cEnum.DedCalculation.Tax_AdvEicMarried
                    DR("Rate0") = 0
                    DR("Rate1") = 0
                    DR("Rate2") = 0
                    DR("Rate3") = 0
                    DR("Basis") = 0
                    DR("WageBase") = -1
                    DR("Priority") = cEnum.DedPriority.AdditionalTax
                    DR("W2Code") = ""
                    DR("TaxEntityCode") = ""
                    DR("TaxTypeCode") = " "
                    DR("ReportCode") = cEnum.ReportCode.None
                    DR("ModCodeC") = cEnumB.DedModCodeC.Both
                    DR("ModCodeE") = cEnumB.DedModCodeE.Taxable
                ' Same layout as the other two EIC rows, with the dual calculation.
                Case cEnum.DedAnchor.Eic_Dual
                    'Required Fields
                    DR("Id") = li_Id
                    DR("IdCoDpoLine") = li_IdCoDpoLine
                    DR("Status") = cEnum.Status.Active
                    'ShareId
                    DR("SId") = 0
                    DR("RecordType") = cEnum.RecordType.Default
                    DR("Title") = "Advance EIC Dual"
                    DR("Abbreviation") = "EIC-Dual"
                    DR("ListPosition") = cEnum.DedAnchor.Eic_Dual
                    DR("TaxDed") = cEnum.TaxDed.Tax
                    DR("Payer") = cEnum.DedPayer.eCompanyEmployee
                    DR("Anchor") = cEnum.DedAnchor.Eic_Dual
                    DR("SAnchor") = cEnum_Solvino.ppDedAnchor.EicDual         'RefId
                    DR("IdHook") = li_Id
                    DR("IsPaired") = False
                    DR("Pattern") = cEnumB.DedPatternType.None
                    DR("PatternType") = cEnumB.DedPatternType.Fica_Employee
                    DR("Flags") = ls_Flag
                    DR("TaxState") = "**"
                    DR("StateSetup") = False
                    DR("IsLocalTax") = False
                    ' Each EIC variant maps to its own DedCalculation member; this is the only
                    ' column that drives different behaviour between them.
                    DR("Calculation") = cEnum.DedCalculation.Tax_AdvEicDual
                    DR("Rate0") = 0
                    DR("Rate1") = 0
                    DR("Rate2") = 0
                    DR("Rate3") = 0
                    DR("Basis") = 0
                    DR("WageBase") = -1
                    DR("Priority") = cEnum.DedPriority.AdditionalTax
                    DR("W2Code") = ""
                    DR("TaxEntityCode") = ""
                    DR("TaxTypeCode") = " "
                    DR("ReportCode") = cEnum.ReportCode.None
                    DR("ModCodeC") = cEnumB.DedModCodeC.Both
                    DR("ModCodeE") = cEnumB.DedModCodeE.Taxable
            End Select
            ' Adding the row marks it Added. Only rows in that state make the adapter run its
            ' INSERT.
            DT.Rows.Add(DR)
            ' This is the only write to the database in this Sub. Nothing earlier has changed
            ' aCoDed, so a failure here leaves no new row behind.
            DA.Update(DT)
            ' Runs only after the insert has succeeded, and receives the Id of the row just
            ' written together with the pattern type chosen in the first Select.
            Fix_CoIncFlags(ao_CNN, li_Id, le_PatternType)
        Catch ex As Exception
            ' Any exception from the fill, the row setup, the update or the flag step ends here.
            ' It is shown to the user and then rethrown to the caller.
            MsgBox(ex.ToString)
            ' Throw with no operand rethrows the same exception and keeps its original stack trace
            ' for the caller.
            Throw
        End Try
    End Sub
#End Region

End Class
