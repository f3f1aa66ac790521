' Seeds default compensation categories into table aCoCmp and a default chart of taxes into table
' aCoTax over an OleDb connection. Each insert method works the same way: a data adapter reads the
' table to get its column layout, and a command builder supplies the INSERT statement. A Select
' Case keyed by an anchor enum fills one new row, and Update writes that row before the method
' returns. FillCoTax fixes the order of the federal and other tax inserts, because later federal
' rows look up the first one's Id for IdHook. The state tax insert also records its new Id in
' mi_IdStateTax, and addition suffixes are handed one by one to FillSuffixItem.
#Region " Imports "
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnum_Solvino
Imports System.Data.OleDb
#End Region

Partial Public Class cDbCompany

#Region " Variables "
#End Region

#Region " FillCoCmp - Convert - Dividend "
    ''' <summary>
    ''' Inserts one default aCoCmp row for the dividend category chosen by ae_Anchor. Any exception
    ''' is shown in a message box and then rethrown to the caller.
    ''' </summary>
    Private Sub FillCoCmp_DIV(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.CmpAnchor)
        ' The Try covers the whole insert, so a failure in Fill, in a column assignment or in
        ' Update goes through the message box before it propagates.
        Try
            Dim lo_Dap As New OleDb.OleDbDataAdapter()                          ' Create Data Adapter
            ' SELECT * reads every existing aCoCmp row into lo_Tbl although only the column layout
            ' is needed; the loaded rows stay Unchanged, so Update sends nothing for them.
            lo_Dap.SelectCommand = New System.Data.OleDb.OleDbCommand("SELECT * FROM aCoCmp", ao_CNN)
            ' Creating the command builder attaches it to lo_Dap, and that is enough for it to
            ' produce the INSERT from the SELECT's columns when Update runs; the variable is not
            ' read again.
            Dim lo_CmB As New System.Data.OleDb.OleDbCommandBuilder(lo_Dap)
            Dim lo_Tbl As New DataTable()                                       ' Create datatable
            lo_Dap.Fill(lo_Tbl)                                                 ' Read data into datatable
            ' NewRow returns a detached row with lo_Tbl's columns; it only joins the table at
            ' Rows.Add below.
            Dim lo_Row As DataRow = lo_Tbl.NewRow()                             ' Create new row

            ' Every case sets the same columns, and they differ only in Title, Abbreviation,
            ' ListPosition, Anchor, SAnchor, Box and ReportCode. An anchor with no case here
            ' leaves all columns at their defaults, and that row is still added and saved.
            Select Case ae_Anchor
                Case cEnum.CmpAnchor.IncomeDiv_Ordinary
                    lo_Row("Status") = cEnum.Status.ePrime
                    lo_Row("RecordType") = RecordType.eUserGroup
                    lo_Row("Title") = "Ordinary Dividend"
                    lo_Row("Abbreviation") = "Ord Div"

                    ' ListPosition takes the anchor's own value, so categories sort in the order
                    ' of their CmpAnchor members; Anchor stores the same value.
                    lo_Row("ListPosition") = cEnum.CmpAnchor.IncomeDiv_Ordinary
                    lo_Row("Anchor") = cEnum.CmpAnchor.IncomeDiv_Ordinary
                    ' SAnchor stores the same-named member of cEnum_Solvino.ppCmpAnchor, pairing
                    ' this category with that enum's anchor.
                    lo_Row("SAnchor") = cEnum_Solvino.ppCmpAnchor.IncomeDiv_Ordinary
                    ' Flags is written as a run of 70 'F' characters, the same starting value
                    ' every category in this file gets.
                    lo_Row("Flags") = New String("F"c, 70)
                    lo_Row("Calculation") = cEnum.CmpCalculation.eIncomDiv
                    ' Rate and Basis start at zero for every dividend category.
                    lo_Row("Rate") = 0
                    lo_Row("Basis") = 0

                    ' FormType is the literal 2 for all dividend rows, whereas the interest and
                    ' royalty rows use Form1099Type members. Box is set per category: 20 here,
                    ' then 24, 25, 22, 26, 27 and 28 below.
                    lo_Row("FormType") = 2
                    lo_Row("Box") = 20
                    lo_Row("ReportCode") = cEnum.ReportCode.eNA

                Case cEnum.CmpAnchor.IncomeDiv_Section1250
                    lo_Row("Status") = cEnum.Status.ePrime
                    lo_Row("RecordType") = RecordType.eUserGroup
                    lo_Row("Title") = "Section 1250 Gains"
                    lo_Row("Abbreviation") = "Sec 1250"

                    lo_Row("ListPosition") = cEnum.CmpAnchor.IncomeDiv_Section1250
                    lo_Row("Anchor") = cEnum.CmpAnchor.IncomeDiv_Section1250
                    ' SAnchor here is the literal 25 instead of a cEnum_Solvino member, unlike the
                    ' neighbouring cases.
                    lo_Row("SAnchor") = 25
                    lo_Row("Flags") = New String("F"c, 70)
                    lo_Row("Calculation") = cEnum.CmpCalculation.eIncomDiv
                    lo_Row("Rate") = 0
                    lo_Row("Basis") = 0

                    lo_Row("FormType") = 2
                    lo_Row("Box") = 24
                    ' ReportCode is the literal 0 here and in the remaining dividend cases, while
                    ' Ordinary Dividend used ReportCode.eNA.
                    lo_Row("ReportCode") = 0

                Case cEnum.CmpAnchor.IncomeDiv_Section1202
                    lo_Row("Status") = cEnum.Status.ePrime
                    lo_Row("RecordType") = RecordType.eUserGroup
                    lo_Row("Title") = "Section 1202 Gains"
                    lo_Row("Abbreviation") = "Sec 1202"

                    lo_Row("ListPosition") = cEnum.CmpAnchor.IncomeDiv_Section1202
                    lo_Row("Anchor") = cEnum.CmpAnchor.IncomeDiv_Section1202
                    lo_Row("SAnchor") = cEnum_Solvino.ppCmpAnchor.IncomeDiv_Section1202
                    lo_Row("Flags") = New String("F"c, 70)
                    lo_Row("Calculation") = cEnum.CmpCalculation.eIncomDiv
                    lo_Row("Rate") = 0
                    lo_Row("Basis") = 0

                    lo_Row("FormType") = 2
                    lo_Row("Box") = 25
                    lo_Row("ReportCode") = 0

                Case cEnum.CmpAnchor.IncomeDiv_Section28Gain
                    lo_Row("Status") = cEnum.Status.ePrime
                    lo_Row("RecordType") = RecordType.eUserGroup
                    lo_Row("Title") = "Collectables (28%) gain"
                    lo_Row("Abbreviation") = "28% Gain"

                    lo_Row("ListPosition") = cEnum.CmpAnchor.IncomeDiv_Section28Gain
                    lo_Row("Anchor") = cEnum.CmpAnchor.IncomeDiv_Section28Gain
                    lo_Row("SAnchor") = cEnum_Solvino.ppCmpAnchor.IncomeDiv_Section28Gain
                    lo_Row("Flags") = New String("F"c, 70)
                    lo_Row("Calculation") = cEnum.CmpCalculation.eIncomDiv
                    lo_Row("Rate") = 0
                    lo_Row("Basis") = 0

                    lo_Row("FormType") = 2
                    lo_Row("Box") = 22
                    lo_Row("ReportCode") = 0

                Case cEnum.CmpAnchor.IncomeDiv_NondivDistrib
                    lo_Row("Status") = cEnum.Status.ePrime
                    lo_Row("RecordType") = RecordType.eUserGroup
                    lo_Row("Title") = "Nondividend Distribution"
                    lo_Row("Abbreviation") = "Nondiv"

                    lo_Row("ListPosition") = cEnum.CmpAnchor.IncomeDiv_NondivDistrib
                    lo_Row("Anchor") = cEnum.CmpAnchor.IncomeDiv_NondivDistrib
                    lo_Row("SAnchor") = cEnum_Solvino.ppCmpAnchor.IncomeDiv_NondivDistrib
                    lo_Row("Flags") = New String("F"c, 70)
                    lo_Row("Calculation") = cEnum.CmpCalculation.eIncomDiv
                    lo_Row("Rate") = 0
                    lo_Row("Basis") = 0

                    lo_Row("FormType") = 2
                    lo_Row("Box") = 26
                    lo_Row("ReportCode") = 0

                Case cEnum.CmpAnchor.IncomeDiv_CashLiquidity
                    lo_Row("Status") = cEnum.Status.ePrime
                    lo_Row("RecordType") = RecordType.eUserGroup
                    lo_Row("Title") = "Cash Liquidation"
                    lo_Row("Abbreviation") = "Cash Liq"

                    lo_Row("ListPosition") = cEnum.CmpAnchor.IncomeDiv_CashLiquidity
                    lo_Row("Anchor") = cEnum.CmpAnchor.IncomeDiv_CashLiquidity
                    lo_Row("SAnchor") = cEnum_Solvino.ppCmpAnchor.IncomeDiv_CashLiquidity
                    lo_Row("Flags") = New String("F"c, 70)
                    lo_Row("Calculation") = cEnum.CmpCalculation.eIncomDiv
                    lo_Row("Rate") = 0
                    lo_Row("Basis") = 0

                    lo_Row("FormType") = 2
                    lo_Row("Box") = 27
                    lo_Row("ReportCode") = 0

                Case cEnum.CmpAnchor.IncomeDiv_NonCashLiquidity
                    lo_Row("Status") = cEnum.Status.ePrime
                    lo_Row("RecordType") = RecordType.eUserGroup
                    lo_Row("Title") = "Noncash Liquidation"
                    lo_Row("Abbreviation") = "Non Cash"

                    lo_Row("ListPosition") = cEnum.CmpAnchor.IncomeDiv_NonCashLiquidity
                    lo_Row("Anchor") = cEnum.CmpAnchor.IncomeDiv_NonCashLiquidity
                    lo_Row("SAnchor") = cEnum_Solvino.ppCmpAnchor.IncomeDiv_NonCashLiquidity
                    lo_Row("Flags") = New String("F"c, 70)
                    lo_Row("Calculation") = cEnum.CmpCalculation.eIncomDiv
                    lo_Row("Rate") = 0
                    lo_Row("Basis") = 0

                    lo_Row("FormType") = 2
                    lo_Row("Box") = 28
                    lo_Row("ReportCode") = 0

            End Select
            ' Rows.Add marks the row Added, the only row state in lo_Tbl that Update turns into an
            ' INSERT.
            lo_Tbl.Rows.Add(lo_Row)                                                 ' Add the row
            ' If ao_CNN is closed, the adapter opens it for Fill and Update and closes it again
            ' afterwards.
            lo_Dap.Update(lo_Tbl)                                                   ' Update dataabase - Save the data
        Catch ex As Exception
            ' ex.ToString includes the stack trace. The exception is then rethrown.
            MsgBox(ex.ToString)
            ' Throw with no operand rethrows the same exception with its original stack trace, so
            ' callers still see the failure after the message box.
            Throw
        End Try
    End Sub
#End Region

#Region " FillCoCmp - Convert - Interest "
    ''' <summary>
    ''' This follows the same insert pattern as FillCoCmp_DIV for the interest categories. Both rows
    ''' get FormType eINT, and errors are shown and rethrown the same way.
    ''' </summary>
    Private Sub FillCoCmp_INT(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.CmpAnchor)
        Try
            Dim lo_Dap As New OleDb.OleDbDataAdapter()                          ' Create Data Adapter
            lo_Dap.SelectCommand = New System.Data.OleDb.OleDbCommand("SELECT * FROM aCoCmp", ao_CNN)
            Dim lo_CmB As New System.Data.OleDb.OleDbCommandBuilder(lo_Dap)
            Dim lo_Tbl As New DataTable()                                       ' Create datatable
            lo_Dap.Fill(lo_Tbl)                                                 ' Read data into datatable
            Dim lo_Row As DataRow = lo_Tbl.NewRow()                             ' Create new row

            ' Interest rows differ from dividend rows in FormType (Form1099Type.eINT instead of
            ' the literal 2) and in Box (40 and 41). They share Calculation eIncomDiv, zero Rate
            ' and Basis, and ReportCode eNA.
            Select Case ae_Anchor
                Case cEnum.CmpAnchor.Interest_Interest
                    lo_Row("Status") = cEnum.Status.ePrime
                    lo_Row("RecordType") = RecordType.eUserGroup
                    lo_Row("Title") = "Interest"
                    lo_Row("Abbreviation") = "Interest"

                    lo_Row("ListPosition") = cEnum.CmpAnchor.Interest_Interest
                    lo_Row("Anchor") = cEnum.CmpAnchor.Interest_Interest
                    lo_Row("SAnchor") = cEnum_Solvino.ppCmpAnchor.Interest_Interest
                    lo_Row("Flags") = New String("F"c, 70)
                    lo_Row("Calculation") = cEnum.CmpCalculation.eIncomDiv
                    lo_Row("Rate") = 0
                    lo_Row("Basis") = 0

                    lo_Row("FormType") = cEnum.Form1099Type.eINT
                    lo_Row("Box") = 40
                    lo_Row("ReportCode") = cEnum.ReportCode.eNA

                ' This case differs from Interest_Interest only in Title, Abbreviation, the two
                ' anchor columns, SAnchor and Box.
                Case cEnum.CmpAnchor.Interest_USGovernment
                    lo_Row("Status") = cEnum.Status.ePrime
                    lo_Row("RecordType") = RecordType.eUserGroup
                    lo_Row("Title") = "Int. on Savings Bonds"
                    lo_Row("Abbreviation") = "US Bonds"

                    lo_Row("ListPosition") = cEnum.CmpAnchor.Interest_USGovernment
                    lo_Row("Anchor") = cEnum.CmpAnchor.Interest_USGovernment
                    lo_Row("SAnchor") = cEnum_Solvino.ppCmpAnchor.Interest_USGovernment
                    lo_Row("Flags") = New String("F"c, 70)
                    lo_Row("Calculation") = cEnum.CmpCalculation.eIncomDiv
                    lo_Row("Rate") = 0
                    lo_Row("Basis") = 0

                    lo_Row("FormType") = cEnum.Form1099Type.eINT
                    lo_Row("Box") = 41
                    lo_Row("ReportCode") = cEnum.ReportCode.eNA

            End Select
            lo_Tbl.Rows.Add(lo_Row)                                                 ' Add the row
            lo_Dap.Update(lo_Tbl)                                                   ' Update dataabase - Save the data
        Catch ex As Exception
            MsgBox(ex.ToString)
            Throw
        End Try
    End Sub
#End Region

#Region " FillCoCmp - Convert - Royalty "
    Private Sub FillCoCmp_R(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.CmpAnchor)
        ' Unlike the dividend and interest inserts, nothing here catches exceptions, so a failure
        ' in Fill or Update reaches the caller directly with no message box.
        Dim lo_Dap As New OleDb.OleDbDataAdapter()                          ' Create Data Adapter
        Dim lo_Cmd As New System.Data.OleDb.OleDbCommand()                  ' Now create command object
        lo_Cmd.Connection = ao_CNN                                          ' Assign CNN to cmd
        ' TOP 1 limits the read to at most one existing row, which is enough for the column
        ' layout; an empty aCoCmp still yields the columns, so NewRow works either way.
        lo_Cmd.CommandText = "SELECT TOP 1 * FROM aCoCmp"                   ' Insert commant to command object
        lo_Dap.SelectCommand = lo_Cmd                                       ' Assign command object to data adapter
        Dim lo_CmB As New System.Data.OleDb.OleDbCommandBuilder(lo_Dap)     ' Create command builder for updating

        Dim lo_Tbl As New DataTable()                                       ' Create datatable
        lo_Dap.Fill(lo_Tbl)                                                 ' Read data into datatable
        Dim lo_Row As DataRow = lo_Tbl.NewRow()                             ' Create new row

        ' Royalty_Distribution is the only anchor handled here; it gets SAnchor 0, FormType
        ' Form1099Type.eROY and Box 50.
        Select Case ae_Anchor
            Case cEnum.CmpAnchor.Royalty_Distribution
                lo_Row("Status") = cEnum.Status.ePrime
                lo_Row("RecordType") = RecordType.eUserGroup
                lo_Row("Title") = "Distribution"
                lo_Row("Abbreviation") = "Dist"

                lo_Row("ListPosition") = cEnum.CmpAnchor.Royalty_Distribution
                lo_Row("Anchor") = cEnum.CmpAnchor.Royalty_Distribution
                lo_Row("SAnchor") = 0
                lo_Row("Flags") = New String("F"c, 70)
                lo_Row("Calculation") = cEnum.CmpCalculation.eIncomDiv
                lo_Row("Rate") = 0
                lo_Row("Basis") = 0

                lo_Row("FormType") = cEnum.Form1099Type.eROY
                lo_Row("Box") = 50
                lo_Row("ReportCode") = 0

        End Select
        lo_Tbl.Rows.Add(lo_Row)                                                 ' Add the row
        lo_Dap.Update(lo_Tbl)                                                   ' Update dataabase - Save the data
    End Sub
#End Region

#Region " FillCoTax "
    ''' <summary>
    ''' Each call saves its row before the next one starts. FIT is inserted first because the FTA
    ''' and BFT inserts that follow ask Find_IdCoTax for the FIT anchor to fill their IdHook.
    ''' </summary>
    Private Sub FillCoTax(ByRef ao_CNN As OleDbConnection)
        ' Default for chart of taxes
        FillCoTax_FederalTaxes(ao_CNN, cEnum.TaxAnchor.FIT_FederalIncomeTax)
        FillCoTax_FederalTaxes(ao_CNN, cEnum.TaxAnchor.FTA_FederalTaxAdjustmets)
        FillCoTax_FederalTaxes(ao_CNN, cEnum.TaxAnchor.BFT_BackupFederalIncomeTax)

        ' Add other standard taxes
        FillCoTax_Other(ao_CNN, cEnum.TaxAnchor.PEA_PayrollEarlyWythdrawalPenalty)
        ' PEA and IEX hook to their own new Ids, so unlike FTA and BFT they do not depend on any
        ' earlier insert being present.
        FillCoTax_Other(ao_CNN, cEnum.TaxAnchor.IEX_InvestmentExpanse)
    End Sub
#End Region

#Region " FillCoTax - FederalTaxes "
    ''' <summary>
    ''' Adds one federal tax row to aCoTax. The Id is set explicitly from Find_NextIdCoTax rather
    ''' than left to the database, and IdCoDpoLine is the line found for
    ''' DpoLineAnchor.AuG_FederalTax under state "**".
    ''' </summary>
    Private Shared Sub FillCoTax_FederalTaxes(ByVal ao_CNN As OleDbConnection, _
                                              ByVal ae_Anchor As cEnum.TaxAnchor)
        Dim lo_Dap As New OleDb.OleDbDataAdapter()
        Dim lo_Cmd As New System.Data.OleDb.OleDbCommand()
        lo_Cmd.Connection = ao_CNN
        lo_Cmd.CommandText = "SELECT TOP 1 * FROM aCoTax"
        lo_Dap.SelectCommand = lo_Cmd
        Dim lo_CmB As New System.Data.OleDb.OleDbCommandBuilder(lo_Dap)
        Dim lo_Tbl As New DataTable()
        lo_Dap.Fill(lo_Tbl)
        Dim lo_Row As DataRow = lo_Tbl.NewRow()
        ' li_Id is assigned inside each case. Because every earlier insert has already been
        ' written by Update, each call to Find_NextIdCoTax runs against a table that includes the
        ' rows inserted before it.
        Dim li_Id As Integer

        Select Case ae_Anchor
            Case cEnum.TaxAnchor.FIT_FederalIncomeTax
                li_Id = Find_NextIdCoTax(ao_CNN)

                lo_Row("Id") = li_Id
                lo_Row("IdCoDpoLine") = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.AuG_FederalTax, "**")
                ' SId starts at 0 on every tax row in this file.
                lo_Row("SId") = 0
                lo_Row("Status") = cEnum.Status.ePrime
                lo_Row("RecordType") = RecordType.eUserGroup
                lo_Row("Title") = "Federal Income Tax"
                lo_Row("Abbreviation") = "Fed Tax"

                ' ListPosition and Anchor both take the TaxAnchor value, as in the compensation
                ' rows.
                lo_Row("ListPosition") = cEnum.TaxAnchor.FIT_FederalIncomeTax
                lo_Row("TaxDed") = cEnum.TaxDed.eTax
                lo_Row("Anchor") = cEnum.TaxAnchor.FIT_FederalIncomeTax
                lo_Row("SAnchor") = cEnum_Solvino.ppTaxAnchor.FIT_FederalIncomeTax
                ' FIT hooks to itself, with IdHook equal to its own Id and IsPaired True; it is
                ' the only federal row marked as paired.
                lo_Row("IdHook") = li_Id
                lo_Row("IsPaired") = True
                ' TaxState "**" is the state value used for all federal and other rows, and the
                ' same "**" is passed to the Find_IdCoDpoLine and Find_IdCoTax lookups.
                lo_Row("TaxState") = "**"
                lo_Row("Calculation") = cEnum.TaxCalculation.eTIF
                ' Rate is a Decimal literal here (25D, with 28D for BFT), and Cutoff -1 is set on
                ' every tax row in this file.
                lo_Row("Rate") = 25D
                lo_Row("Basis") = 0
                lo_Row("Cutoff") = -1

                ' FIT and BFT use FormType eCO, while FTA uses eROY; all three use Box efp_Tax.
                lo_Row("FormType") = cEnum.Form1099Type.eCO
                lo_Row("Box") = cEnum.Form1099Box.efp_Tax
                lo_Row("ReportCode") = 0

            ' FTA gets SAnchor 0, a zero Rate and Calculation eSAI. Its IdHook points at the FIT
            ' row rather than at its own Id.
            Case cEnum.TaxAnchor.FTA_FederalTaxAdjustmets
                li_Id = Find_NextIdCoTax(ao_CNN)

                lo_Row("Id") = li_Id
                lo_Row("IdCoDpoLine") = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.AuG_FederalTax, "**")
                lo_Row("SId") = 0
                lo_Row("Status") = cEnum.Status.ePrime
                lo_Row("RecordType") = RecordType.eUserGroup
                lo_Row("Title") = "Federal Income Tax Additional"
                lo_Row("Abbreviation") = "Fed Add"

                lo_Row("ListPosition") = cEnum.TaxAnchor.FTA_FederalTaxAdjustmets
                lo_Row("TaxDed") = cEnum.TaxDed.eTax
                lo_Row("Anchor") = cEnum.TaxAnchor.FTA_FederalTaxAdjustmets
                lo_Row("SAnchor") = 0
                ' Find_IdCoTax receives the FIT anchor and "**", so this value depends on the FIT
                ' row already being in aCoTax when FTA is inserted.
                lo_Row("IdHook") = Find_IdCoTax(ao_CNN, cEnum.TaxAnchor.FIT_FederalIncomeTax, "**")
                lo_Row("IsPaired") = False
                lo_Row("TaxState") = "**"
                lo_Row("Calculation") = cEnum.TaxCalculation.eSAI
                lo_Row("Rate") = 0
                lo_Row("Basis") = 0
                lo_Row("Cutoff") = -1

                lo_Row("FormType") = cEnum.Form1099Type.eROY
                lo_Row("Box") = cEnum.Form1099Box.efp_Tax
                lo_Row("ReportCode") = 0

            ' BFT shares Calculation eTIF with FIT but uses Rate 28D. Like FTA, it hooks to the
            ' FIT row and has IsPaired False.
            Case cEnum.TaxAnchor.BFT_BackupFederalIncomeTax
                li_Id = Find_NextIdCoTax(ao_CNN)

                lo_Row("Id") = li_Id
                lo_Row("IdCoDpoLine") = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.AuG_FederalTax, "**")
                lo_Row("SId") = 0
                lo_Row("Status") = cEnum.Status.ePrime
                lo_Row("RecordType") = RecordType.eUserGroup
                lo_Row("Title") = "Federal Backup Income Tax"
                lo_Row("Abbreviation") = "Fed Back"

                lo_Row("ListPosition") = cEnum.TaxAnchor.BFT_BackupFederalIncomeTax
                lo_Row("TaxDed") = cEnum.TaxDed.eTax
                lo_Row("Anchor") = cEnum.TaxAnchor.BFT_BackupFederalIncomeTax
                lo_Row("SAnchor") = cEnum_Solvino.ppTaxAnchor.BFT_BackupFederalIncomeTax
                lo_Row("IdHook") = Find_IdCoTax(ao_CNN, cEnum.TaxAnchor.FIT_FederalIncomeTax, "**")
                lo_Row("IsPaired") = False
                lo_Row("TaxState") = "**"
                lo_Row("Calculation") = cEnum.TaxCalculation.eTIF
                lo_Row("Rate") = 28D
                lo_Row("Basis") = 0
                lo_Row("Cutoff") = -1

                lo_Row("FormType") = cEnum.Form1099Type.eCO
                lo_Row("Box") = cEnum.Form1099Box.efp_Tax
                lo_Row("ReportCode") = 0

        End Select
        lo_Tbl.Rows.Add(lo_Row)                                                 ' Add the row
        lo_Dap.Update(lo_Tbl)                                                   ' Update dataabase - Save the data

    End Sub
#End Region

#Region " FillCoTax - Other "
    ''' <summary>
    ''' Adds deduction rows (TaxDed.eDeduction) with Calculation eTID, zero Rate and Basis, and an
    ''' IdCoDpoLine looked up with DpoLineAnchor.eNone and "**".
    ''' </summary>
    Private Shared Sub FillCoTax_Other(ByVal ao_CNN As OleDbConnection, _
                                       ByVal ae_Anchor As cEnum.TaxAnchor)
        Dim lo_Dap As New OleDb.OleDbDataAdapter()
        Dim lo_Cmd As New System.Data.OleDb.OleDbCommand()
        lo_Cmd.Connection = ao_CNN
        lo_Cmd.CommandText = "SELECT TOP 1 * FROM aCoTax"
        lo_Dap.SelectCommand = lo_Cmd
        Dim lo_CmB As New System.Data.OleDb.OleDbCommandBuilder(lo_Dap)
        Dim lo_Tbl As New DataTable()
        lo_Dap.Fill(lo_Tbl)
        Dim lo_Row As DataRow = lo_Tbl.NewRow()
        Dim li_Id As Integer

        Select Case ae_Anchor
            Case cEnum.TaxAnchor.PEA_PayrollEarlyWythdrawalPenalty
                li_Id = Find_NextIdCoTax(ao_CNN)

                lo_Row("Id") = li_Id
                lo_Row("IdCoDpoLine") = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.eNone, "**")
                lo_Row("SId") = 0
                lo_Row("Status") = cEnum.Status.ePrime
                lo_Row("RecordType") = RecordType.eUserGroup
                lo_Row("Title") = "Early Withdrawal Penalty"
                lo_Row("Abbreviation") = "Early"

                lo_Row("ListPosition") = cEnum.TaxAnchor.PEA_PayrollEarlyWythdrawalPenalty
                lo_Row("TaxDed") = cEnum.TaxDed.eDeduction
                lo_Row("Anchor") = cEnum.TaxAnchor.PEA_PayrollEarlyWythdrawalPenalty
                lo_Row("SAnchor") = cEnum_Solvino.ppTaxAnchor.PEA_PayrollEarlyWythdrawalPenalty
                ' Like FIT, this row hooks to its own Id, but IsPaired stays False.
                lo_Row("IdHook") = li_Id
                lo_Row("IsPaired") = False
                lo_Row("TaxState") = "**"
                lo_Row("Calculation") = cEnum.TaxCalculation.eTID
                lo_Row("Rate") = 0
                lo_Row("Basis") = 0
                lo_Row("Cutoff") = -1

                ' PEA uses FormType eINT with Box 70, and IEX below uses eM with Box 71.
                lo_Row("FormType") = cEnum.Form1099Type.eINT
                lo_Row("Box") = 70
                lo_Row("ReportCode") = 0

            Case cEnum.TaxAnchor.IEX_InvestmentExpanse
                li_Id = Find_NextIdCoTax(ao_CNN)

                lo_Row("Id") = li_Id
                lo_Row("IdCoDpoLine") = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.eNone, "**")
                lo_Row("SId") = 0
                lo_Row("Status") = cEnum.Status.ePrime
                lo_Row("RecordType") = RecordType.eUserGroup
                lo_Row("Title") = "Investment Expense"
                lo_Row("Abbreviation") = "Invest"

                lo_Row("ListPosition") = cEnum.TaxAnchor.IEX_InvestmentExpanse
                lo_Row("TaxDed") = cEnum.TaxDed.eDeduction
                lo_Row("Anchor") = cEnum.TaxAnchor.IEX_InvestmentExpanse
                lo_Row("SAnchor") = cEnum_Solvino.ppTaxAnchor.IEX_InvestmentExpanse
                lo_Row("IdHook") = li_Id
                lo_Row("IsPaired") = False
                lo_Row("TaxState") = "**"
                lo_Row("Calculation") = cEnum.TaxCalculation.eTID
                lo_Row("Rate") = 0
                lo_Row("Basis") = 0
                lo_Row("Cutoff") = -1

                lo_Row("FormType") = cEnum.Form1099Type.eM
                lo_Row("Box") = 71
                lo_Row("ReportCode") = 0

        End Select
        lo_Tbl.Rows.Add(lo_Row)                                                 ' Add the row
        lo_Dap.Update(lo_Tbl)                                                   ' Update dataabase - Save the data
    End Sub
#End Region

#Region " FillCoTax - StateTax "
    ''' <summary>
    ''' Adds a state income tax row for the state code in as_State. That code goes into Title,
    ''' Abbreviation and TaxState, and it selects the DPO line found under
    ''' DpoLineAnchor.aSTtV_StateTax; ao_CNN is passed ByRef but never reassigned.
    ''' </summary>
    Private Shared Sub FillCoTax_StateTaxes(ByRef ao_CNN As OleDbConnection, _
                                            ByVal ae_Anchor As cEnum.TaxAnchor, _
                                            ByVal as_State As String)
        Dim lo_Dap As New OleDb.OleDbDataAdapter()
        Dim lo_Cmd As New System.Data.OleDb.OleDbCommand()
        lo_Cmd.Connection = ao_CNN
        lo_Cmd.CommandText = "SELECT TOP 1 * FROM aCoTax"
        lo_Dap.SelectCommand = lo_Cmd
        Dim lo_CmB As New System.Data.OleDb.OleDbCommandBuilder(lo_Dap)
        Dim lo_Tbl As New DataTable()
        lo_Dap.Fill(lo_Tbl)
        Dim lo_Row As DataRow = lo_Tbl.NewRow()
        Dim li_Id As Integer

        Select Case ae_Anchor
            Case cEnum.TaxAnchor.TIB_TaxIncomeBeforeProfitSahring
                li_Id = Find_NextIdCoTax(ao_CNN)
                ' mi_IdStateTax keeps the Id of the most recent TIB row after this method returns;
                ' each new TIB insert overwrites it, and the TIT case leaves it unchanged.
                mi_IdStateTax = li_Id

                lo_Row("Id") = li_Id
                lo_Row("IdCoDpoLine") = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.aSTtV_StateTax, as_State)
                lo_Row("SId") = 0
                lo_Row("Status") = cEnum.Status.ePrime
                lo_Row("RecordType") = RecordType.eUserGroup
                ' For example, with as_State "CA" the row gets Title "CA Income Tax" and
                ' Abbreviation "CA Tax".
                lo_Row("Title") = as_State & " Income Tax"
                lo_Row("Abbreviation") = as_State & " Tax"

                ' ListPosition comes from the state's position: if cGenB.StatePosition returns 3,
                ' the row gets 3 * 10 + 100 = 130. A TIT row for the same state gets the same
                ' value.
                lo_Row("ListPosition") = cGenB.StatePosition(as_State) * 10 + 100
                lo_Row("TaxDed") = cEnum.TaxDed.eTax
                lo_Row("Anchor") = cEnum.TaxAnchor.TIB_TaxIncomeBeforeProfitSahring
                lo_Row("SAnchor") = cEnum_Solvino.ppTaxAnchor.TIB_TaxIncomeBeforeProfitSahring
                lo_Row("IdHook") = li_Id
                ' TIB mirrors FIT at state level: it hooks to its own Id, is paired, uses
                ' Calculation eTIF and has Rate 5D.
                lo_Row("IsPaired") = True
                lo_Row("TaxState") = as_State
                lo_Row("Calculation") = cEnum.TaxCalculation.eTIF
                lo_Row("Rate") = 5D
                lo_Row("Basis") = 0
                lo_Row("Cutoff") = -1

                ' State rows use FormType eSTT and Box Stt_State; the TIT case keeps the Box but
                ' uses FormType eROY.
                lo_Row("FormType") = cEnum.Form1099Type.eSTT
                lo_Row("Box") = cEnum.Form1099Box.Stt_State
                lo_Row("ReportCode") = 0

            Case cEnum.TaxAnchor.TIT_TaxStateAdditional
                li_Id = Find_NextIdCoTax(ao_CNN)

                lo_Row("Id") = li_Id
                lo_Row("IdCoDpoLine") = Find_IdCoDpoLine(ao_CNN, cEnum.DpoLineAnchor.aSTtV_StateTax, as_State)
                lo_Row("SId") = 0
                lo_Row("Status") = cEnum.Status.ePrime
                lo_Row("RecordType") = RecordType.eUserGroup
                lo_Row("Title") = as_State & " Income Tax Additional"
                lo_Row("Abbreviation") = as_State & " Add"

                lo_Row("ListPosition") = cGenB.StatePosition(as_State) * 10 + 100
                lo_Row("TaxDed") = cEnum.TaxDed.eTax
                lo_Row("Anchor") = cEnum.TaxAnchor.TIT_TaxStateAdditional
                lo_Row("SAnchor") = 0
                ' TIT's IdHook comes from the TIB row for the same as_State, so that state's TIB
                ' row is expected to exist before TIT is inserted.
                lo_Row("IdHook") = Find_IdCoTax(ao_CNN, cEnum.TaxAnchor.TIB_TaxIncomeBeforeProfitSahring, as_State)
                lo_Row("IsPaired") = False
                lo_Row("TaxState") = as_State
                lo_Row("Calculation") = cEnum.TaxCalculation.eSAI
                lo_Row("Rate") = 0
                lo_Row("Basis") = 0
                lo_Row("Cutoff") = -1

                lo_Row("FormType") = cEnum.Form1099Type.eROY
                lo_Row("Box") = cEnum.Form1099Box.Stt_State
                lo_Row("ReportCode") = 0


        End Select
        lo_Tbl.Rows.Add(lo_Row)                                                 ' Add the row
        lo_Dap.Update(lo_Tbl)                                                   ' Update dataabase - Save the data
    End Sub
#End Region

#Region " FillAdditionSuffix "
    ''' <summary>
    ''' Makes one FillSuffixItem call for each of the seven AddSuffix members listed, in this fixed
    ''' order, all on the same connection.
    ''' </summary>
    Private Shared Sub FillAddSuffix(ByRef ao_CNN As OleDbConnection)
        FillSuffixItem(ao_CNN, cEnumB.AddSuffix.eAccountReceivable)
        FillSuffixItem(ao_CNN, cEnumB.AddSuffix.ePayRoll)
        FillSuffixItem(ao_CNN, cEnumB.AddSuffix.eInventory)
        FillSuffixItem(ao_CNN, cEnumB.AddSuffix.eAccountPayable)
        FillSuffixItem(ao_CNN, cEnumB.AddSuffix.eLoan)
        FillSuffixItem(ao_CNN, cEnumB.AddSuffix.eInterFund)
        FillSuffixItem(ao_CNN, cEnumB.AddSuffix.ePayableProcess)
    End Sub
#End Region

End Class
