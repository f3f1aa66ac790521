' Inserts one state-level tax record into the aCoDed table for a given state, picking one of four
' kinds by the anchor passed in: base income tax withholding, additional withholding, fixed-rate
' withholding, or company-paid unemployment insurance. The routine first picks a linked DpoLine Id
' and a pattern type from the anchor and state. It then builds a single row and writes it through
' an OleDb adapter whose insert command is generated from a one-row select. After the insert it
' stores the new Id in class-level fields for the base withholding and unemployment kinds, then
' runs the two flag fixers with the chosen pattern type. The additional and fixed-rate records
' link back to the state's base withholding record, which is looked up in the database.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnum_Solvino
Imports RenbeTix.Support.cGenB
Imports RenbeTix.Support.cGen

Partial Public Class cDbCompany

#Region " States "

#Region " States - Fill "
    ''' <summary>
    ''' Each call adds exactly one row, and nothing here checks whether the state already has a
    ''' record for the same anchor. Calling it twice for one state and anchor therefore inserts a
    ''' second row, with whatever Id Find_NextIdCoDed then returns.
    ''' </summary>
    Friend Shared Sub FillCoDed_StateTaxes _
    (ByRef ao_CNN As OleDb.OleDbConnection, _
    ByVal ae_Anchor As Support.cEnum.DedAnchor, _
    ByVal as_State As String)

        ' Every kind is written with the same 70-character string of "0" flags. The Fix_ calls
        ' after the insert then receive the new Id and the pattern type.
        Dim lc_Flags As String = New String("0"c, 70)
        ' The Id is taken before the row is built. The same value is written to Id, to IdHook for
        ' the self-hooked kinds, and to the class-level Id fields after the insert.
        Dim li_Id As Integer = Find_NextIdCoDed(ao_CNN)
        Dim li_IdCoDpoLine As Integer
        Dim le_PatternType As cEnumB.DedPatternType

        ' The three withholding kinds all link to the state's Anchor50_StateTxAdd line, and only
        ' unemployment links to Anchor60_StateUi. An anchor outside these four matches neither
        ' Select, so li_IdCoDpoLine stays 0, le_PatternType keeps its default, and no column is
        ' set on the new row.
        Select Case ae_Anchor
            Case DedAnchor.Anchor90_WithholdingTax,
                 DedAnchor.Anchor91_WithholdingTaxAdd
                li_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, DpoLineAnchor.Anchor50_StateTxAdd, as_State)

                ' NJ gets Alternative_005 and every other state gets C_004, for both the base and
                ' the additional withholding kinds.
                Select Case as_State
                    Case "NJ"
                        le_PatternType = DedPatternType.Alternative_005
                    Case Else
                        le_PatternType = DedPatternType.C_004
                End Select

            Case DedAnchor.Anchor92_WithholdingTaxFix
                li_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, DpoLineAnchor.Anchor50_StateTxAdd, as_State)

                ' For the fixed-rate kind, NJ gets Alternative_006 and every other state gets
                ' K_009.
                Select Case as_State
                    Case "NJ"
                        le_PatternType = DedPatternType.Alternative_006
                    Case Else
                        le_PatternType = DedPatternType.K_009
                End Select

            Case DedAnchor.Anchor93_UnempInsemp
                li_IdCoDpoLine = Find_IdCoDpoLine(ao_CNN, DpoLineAnchor.Anchor60_StateUi, as_State)

                ' These 22 states get E_005. Every other code, including AK, NJ, PA and RI, gets
                ' G_007.
                Select Case as_State
                    Case "AR", "CA", "CO", "GA", "ID", "IL", "IN", "KS", "LA", "ME", _
                         "MD", "MA", "MS", "NE", "NV", "NC", "OH", "OK", "SC", "UT", _
                         "VA", "WI"
                        le_PatternType = DedPatternType.E_005
                    Case Else
                        le_PatternType = DedPatternType.G_007
                End Select
        End Select

        Try
            Dim ldar_Adapter As New OleDb.OleDbDataAdapter
            ' TOP 1 loads at most one existing row. The select is there to give the DataTable its
            ' columns and to give the command builder a single-table query from which it derives
            ' the INSERT.
            ldar_Adapter.SelectCommand = New OleDb.OleDbCommand("SELECT TOP 1 * FROM aCoDed", ao_CNN)
            ' The builder attaches itself to the adapter and supplies the insert command when
            ' Update runs, so it must be created before Update is called.
            Dim ldcb_Builder As New OleDb.OleDbCommandBuilder(ldar_Adapter)
            Dim ldt_Data As New DataTable
            ldar_Adapter.Fill(ldt_Data)

            ' NewRow gives a detached row with the table's columns. Any column not assigned below
            ' keeps its default, which is DBNull because Fill only creates column types and not
            ' defaults.
            Dim ldr_Row As DataRow = ldt_Data.NewRow

            Select Case ae_Anchor
                Case DedAnchor.Anchor90_WithholdingTax

                    ldr_Row("Id") = li_Id
                    ldr_Row("IdCoDpoLine") = li_IdCoDpoLine
                    ldr_Row("Status") = Status.Active
                    ldr_Row("SId") = 0
                    ldr_Row("RecordType") = RecordType.Intermediate
                    ldr_Row("Title") = as_State & " Income Tax"
                    ldr_Row("Abbreviation") = as_State & " Tax"

                    ' For example, if StatePosition returns 4, the value is 40 plus the anchor's
                    ' enum value. Each branch uses the same formula with its own anchor.
                    ldr_Row("ListPosition") = StatePosition(as_State) * 10 + DedAnchor.Anchor90_WithholdingTax

                    ldr_Row("TaxDed") = TaxDed.Tax
                    ldr_Row("Payer") = DedPayer.Employee
                    ldr_Row("Anchor") = DedAnchor.Anchor90_WithholdingTax
                    ldr_Row("SAnchor") = ppDedAnchor.STax_
                    ' The base withholding record hooks to itself, using its own freshly taken Id.
                    ldr_Row("IdHook") = li_Id
                    ldr_Row("IsPaired") = True
                    ldr_Row("Pattern") = DedPatternType.NoType
                    ldr_Row("PatternType") = DedPatternType.C_004
                    ldr_Row("Flags") = lc_Flags
                    ldr_Row("TaxState") = as_State
                    ldr_Row("StateSetup") = False
                    ldr_Row("IsLocalTax") = False
                    ldr_Row("Calculation") = DedCalculation.TaxScheduleList
                    ldr_Row("Rate0") = 0
                    ldr_Row("Rate1") = 0
                    ldr_Row("Rate2") = 0
                    ldr_Row("Rate3") = 0
                    ldr_Row("Basis") = 0
                    ' The withholding kinds all get -1 here. Only the unemployment kind is given a
                    ' per-state value.
                    ldr_Row("WageBase") = -1
                    ldr_Row("Priority") = DedPriority.General
                    ldr_Row("W2Code") = ""
                    ldr_Row("TaxEntityCode") = ""
                    ldr_Row("TaxTypeCode") = " "
                    ldr_Row("ReportCode") = ReportCode.None
                    ldr_Row("ModCodeC") = DedModCodeC.Allowed
                    ldr_Row("ModCodeE") = DedModCodeE.Allowed

                ' Unlike the base kind, this record is not paired, uses a fixed calculation, and
                ' has TaxAdd priority with ModCodeE Protected.
                Case DedAnchor.Anchor91_WithholdingTaxAdd
                    ldr_Row("Id") = li_Id
                    ldr_Row("IdCoDpoLine") = li_IdCoDpoLine
                    ldr_Row("Status") = Status.Active
                    ldr_Row("SId") = 0
                    ldr_Row("RecordType") = RecordType.Intermediate
                    ldr_Row("Title") = as_State & " Income Tax Additional"
                    ldr_Row("Abbreviation") = as_State & " TxAdd"

                    ldr_Row("ListPosition") = StatePosition(as_State) * 10 + DedAnchor.Anchor91_WithholdingTaxAdd

                    ldr_Row("TaxDed") = TaxDed.Tax
                    ldr_Row("Payer") = DedPayer.Employee
                    ldr_Row("Anchor") = DedAnchor.Anchor91_WithholdingTaxAdd
                    ldr_Row("SAnchor") = ppDedAnchor.STaxA
                    ' The hook is read from the database by anchor and state, so this link can
                    ' only resolve to the state's base withholding record if that record was
                    ' inserted by an earlier call.
                    ldr_Row("IdHook") = Find_IdCoDed(ao_CNN, DedAnchor.Anchor90_WithholdingTax, as_State)
                    ldr_Row("IsPaired") = False
                    ldr_Row("Pattern") = DedPatternType.NoType
                    ldr_Row("PatternType") = DedPatternType.C_004
                    ldr_Row("Flags") = lc_Flags
                    ldr_Row("TaxState") = as_State
                    ldr_Row("StateSetup") = False
                    ldr_Row("IsLocalTax") = False
                    ldr_Row("Calculation") = DedCalculation.Fixed
                    ldr_Row("Rate0") = 0
                    ldr_Row("Rate1") = 0
                    ldr_Row("Rate2") = 0
                    ldr_Row("Rate3") = 0
                    ldr_Row("Basis") = 0
                    ldr_Row("WageBase") = -1
                    ldr_Row("Priority") = DedPriority.TaxAdd
                    ldr_Row("W2Code") = ""
                    ldr_Row("TaxEntityCode") = ""
                    ldr_Row("TaxTypeCode") = " "
                    ldr_Row("ReportCode") = ReportCode.None
                    ldr_Row("ModCodeC") = DedModCodeC.Allowed
                    ldr_Row("ModCodeE") = DedModCodeE.Protected

                ' The fixed-rate kind hooks to the same base withholding record as the additional
                ' kind, but is marked paired.
                Case DedAnchor.Anchor92_WithholdingTaxFix
                    ldr_Row("Id") = li_Id
                    ldr_Row("IdCoDpoLine") = li_IdCoDpoLine
                    ldr_Row("Status") = Status.Active
                    ldr_Row("SId") = 0
                    ldr_Row("RecordType") = RecordType.Intermediate
                    ldr_Row("Title") = as_State & " Income Tax Fixed Rate"
                    ldr_Row("Abbreviation") = as_State & " TxFix"

                    ldr_Row("ListPosition") = StatePosition(as_State) * 10 + DedAnchor.Anchor92_WithholdingTaxFix

                    ldr_Row("TaxDed") = TaxDed.Tax
                    ldr_Row("Payer") = DedPayer.Employee
                    ldr_Row("Anchor") = DedAnchor.Anchor92_WithholdingTaxFix
                    ldr_Row("SAnchor") = ppDedAnchor.STaxF
                    ldr_Row("IdHook") = Find_IdCoDed(ao_CNN, DedAnchor.Anchor90_WithholdingTax, as_State)
                    ldr_Row("IsPaired") = True
                    ldr_Row("Pattern") = DedPatternType.NoType
                    ldr_Row("PatternType") = DedPatternType.K_009
                    ldr_Row("Flags") = lc_Flags
                    ldr_Row("TaxState") = as_State
                    ldr_Row("StateSetup") = False
                    ldr_Row("IsLocalTax") = False
                    ldr_Row("Calculation") = DedCalculation.AllowPercent
                    ' All four rate slots get the same value, used with the AllowPercent
                    ' calculation.
                    ldr_Row("Rate0") = 5D
                    ldr_Row("Rate1") = 5D
                    ldr_Row("Rate2") = 5D
                    ldr_Row("Rate3") = 5D
                    ldr_Row("Basis") = 0
                    ldr_Row("WageBase") = -1
                    ldr_Row("Priority") = DedPriority.TaxAdd
                    ldr_Row("W2Code") = ""
                    ldr_Row("TaxEntityCode") = ""
                    ldr_Row("TaxTypeCode") = " "
                    ldr_Row("ReportCode") = ReportCode.None
                    ldr_Row("ModCodeC") = DedModCodeC.Allowed
                    ldr_Row("ModCodeE") = DedModCodeE.Protected

                Case DedAnchor.Anchor93_UnempInsemp

                    ldr_Row("Id") = li_Id
                    ldr_Row("IdCoDpoLine") = li_IdCoDpoLine
                    ldr_Row("Status") = Status.Active
                    ldr_Row("SId") = 0
                    ldr_Row("RecordType") = RecordType.Intermediate

                    ' The title and abbreviation vary by state. For example, "RI" gives "RI
                    ' Employment Security" and "RI ES", "PA" gives "PA Unemployment Ins - Company"
                    ' and "PA UI", and any other code gives "<code> Unemployment Insurance" and
                    ' "<code> UI".
                    Select Case as_State
                        Case "AK", "NJ", "PA"
                            ldr_Row("Title") = as_State & " Unemployment Ins - Company"
                            ldr_Row("Abbreviation") = as_State & " UI"
                        Case "RI"
                            ldr_Row("Title") = as_State & " Employment Security"
                            ldr_Row("Abbreviation") = as_State & " ES"
                        Case Else
                            ldr_Row("Title") = as_State & " Unemployment Insurance"
                            ldr_Row("Abbreviation") = as_State & " UI"
                    End Select

                    ldr_Row("ListPosition") = StatePosition(as_State) * 10 + DedAnchor.Anchor93_UnempInsemp

                    ldr_Row("TaxDed") = TaxDed.Tax
                    ' Only the unemployment record is paid by the company. The withholding records
                    ' are all the employee's, withheld from the pay.
                    ldr_Row("Payer") = DedPayer.Company
                    ldr_Row("Anchor") = DedAnchor.Anchor93_UnempInsemp
                    ldr_Row("SAnchor") = ppDedAnchor.SUiem
                    ' Like the base withholding record, the unemployment record hooks to itself
                    ' and not to another record.
                    ldr_Row("IdHook") = li_Id
                    ldr_Row("IsPaired") = False
                    ldr_Row("Pattern") = DedPatternType.NoType
                    ' This is the only kind whose PatternType column comes from the
                    ' state-dependent choice made in the first Select.
                    ldr_Row("PatternType") = le_PatternType
                    ldr_Row("Flags") = lc_Flags
                    ldr_Row("TaxState") = as_State
                    ' StateSetup is True only for the unemployment kind. All three withholding
                    ' kinds write False.
                    ldr_Row("StateSetup") = True
                    ldr_Row("IsLocalTax") = False
                    ldr_Row("Calculation") = DedCalculation.YtdAmounts
                    ldr_Row("Rate0") = 0
                    ldr_Row("Rate1") = 0
                    ldr_Row("Rate2") = 0
                    ldr_Row("Rate3") = 0
                    ldr_Row("Basis") = 0

                    ' Each listed code gets a fixed decimal constant. For example, "CA" gives 7000
                    ' and "WA" gives 30900. A code missing from this list leaves WageBase
                    ' unassigned, so the row carries the DBNull default into the insert.
                    Select Case as_State
                        Case "AL" : ldr_Row("WageBase") = 8000D
                        Case "AK" : ldr_Row("WageBase") = 28700D
                        Case "AZ" : ldr_Row("WageBase") = 7000D
                        Case "AR" : ldr_Row("WageBase") = 10000D
                        Case "CA" : ldr_Row("WageBase") = 7000D
                        Case "CO" : ldr_Row("WageBase") = 10000D
                        Case "CT" : ldr_Row("WageBase") = 15000D
                        Case "DE" : ldr_Row("WageBase") = 8500D
                        Case "DC" : ldr_Row("WageBase") = 9000D
                        Case "FL" : ldr_Row("WageBase") = 7000D
                        Case "GA" : ldr_Row("WageBase") = 8500D
                        Case "HI" : ldr_Row("WageBase") = 34000D
                        Case "ID" : ldr_Row("WageBase") = 29200D
                        Case "IL" : ldr_Row("WageBase") = 11000D
                        Case "IN" : ldr_Row("WageBase") = 7000D
                        Case "IA" : ldr_Row("WageBase") = 21300D
                        Case "KS" : ldr_Row("WageBase") = 8000D
                        Case "KY" : ldr_Row("WageBase") = 8000D
                        Case "LA" : ldr_Row("WageBase") = 7000D
                        Case "ME" : ldr_Row("WageBase") = 12000D
                        Case "MD" : ldr_Row("WageBase") = 8500D
                        Case "MA" : ldr_Row("WageBase") = 14000D
                        Case "MI" : ldr_Row("WageBase") = 9000D
                        Case "MN" : ldr_Row("WageBase") = 24000D
                        Case "MO" : ldr_Row("WageBase") = 11000D
                        Case "MS" : ldr_Row("WageBase") = 7000D
                        Case "MT" : ldr_Row("WageBase") = 21600D
                        Case "NE" : ldr_Row("WageBase") = 8000D
                        Case "NV" : ldr_Row("WageBase") = 24000D
                        Case "NH" : ldr_Row("WageBase") = 8000D
                        Case "NJ" : ldr_Row("WageBase") = 25800D
                        Case "NM" : ldr_Row("WageBase") = 17900D
                        Case "NY" : ldr_Row("WageBase") = 8500D
                        Case "NC" : ldr_Row("WageBase") = 17300D
                        Case "ND" : ldr_Row("WageBase") = 20300D
                        Case "OH" : ldr_Row("WageBase") = 9000D
                        Case "OK" : ldr_Row("WageBase") = 13500D
                        Case "OR" : ldr_Row("WageBase") = 28000D
                        Case "PA" : ldr_Row("WageBase") = 8000D
                        Case "PR" : ldr_Row("WageBase") = 7000D
                        Case "RI" : ldr_Row("WageBase") = 16000D
                        Case "SC" : ldr_Row("WageBase") = 7000D
                        Case "SD" : ldr_Row("WageBase") = 7000D
                        Case "TN" : ldr_Row("WageBase") = 7000D
                        Case "TX" : ldr_Row("WageBase") = 9000D
                        Case "UT" : ldr_Row("WageBase") = 24000D
                        Case "VT" : ldr_Row("WageBase") = 8000D
                        Case "VA" : ldr_Row("WageBase") = 8000D
                        Case "VI" : ldr_Row("WageBase") = 20000D
                        Case "WA" : ldr_Row("WageBase") = 30900D
                        Case "WV" : ldr_Row("WageBase") = 8000D
                        Case "WI" : ldr_Row("WageBase") = 10500D
                        Case "WY" : ldr_Row("WageBase") = 17100D
                    End Select

                    ldr_Row("Priority") = DedPriority.General
                    ldr_Row("W2Code") = ""
                    ldr_Row("TaxEntityCode") = ""
                    ldr_Row("TaxTypeCode") = " "
                    ldr_Row("ReportCode") = ReportCode.None
                    ' Allowed2 is used only by the unemployment kind. The withholding kinds write
                    ' Allowed.
                    ldr_Row("ModCodeC") = DedModCodeC.Allowed2
                    ldr_Row("ModCodeE") = DedModCodeE.Allowed

            End Select

            ' Rows.Add marks the row as Added. This is what makes Update issue the generated
            ' INSERT for it.
            ldt_Data.Rows.Add(ldr_Row)
            ' Only the added row is written. The row loaded by the TOP 1 select is Unchanged, so
            ' Update leaves it alone.
            ldar_Adapter.Update(ldt_Data)

            ' The shared Ids are set only once the row has been written.
            If ae_Anchor = DedAnchor.Anchor90_WithholdingTax Then mi_IdStateWH = li_Id
            If ae_Anchor = DedAnchor.Anchor93_UnempInsemp Then mi_IdStateUI = li_Id

            ' Both fixers run only after the row exists in the table, and they receive
            ' le_PatternType from the first Select. An exception in either one reaches the same
            ' Catch, after the row and the class-level Id have already been written.
            Fix_CoIncFlags(ao_CNN, li_Id, le_PatternType)
            Fix_CoDedFlags(ao_CNN, li_Id, le_PatternType)

        Catch ex As Exception
            ' Any failure is shown to the user and then passed on to the caller. The flag fixes
            ' are skipped when the insert throws.
            MsgBox(ex.ToString)
            ' Throw with no argument rethrows the same exception with its original stack trace.
            Throw
        End Try

    End Sub
#End Region


#End Region ' States

End Class
