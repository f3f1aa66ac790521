' Seeds the aCoDpo table with default rows, each keyed by an anchor, through shared methods of the
' partial cDbCompany class. FillCoDpo sets the order: a NoAnchor control row and a NoAnchor line
' come first. Then each of the Form 941, FUTA, Form 945 and foreign 1099 parents is written by
' FillCoDpo_Standard and followed by FillCoDpoLine calls for that group. FillCoDpo_Standard reads
' aCoDpo through an OleDb data adapter, fills one new row with values chosen by the anchor (and,
' for state anchors, by the tax state code), and inserts it with a command builder's generated
' INSERT. The only thing shared between calls is the OleDb connection passed in; each call builds
' its own adapter and table. A failure inside FillCoDpo_Standard is caught there, so FillCoDpo
' goes on to its next call.
Option Strict Off
Option Explicit On

Imports System.Data.Common
Imports System.Math
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support.cGenB
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnum_Solvino
Imports RenbeTix.Support.cDtb

Partial Public Class cDbCompany

#Region "FILL METHODS -- PRIVATE"

    '=========================================================================
    ' Procedure: FillCoDpo
    '=========================================================================
    Private Shared Sub FillCoDpo(ByRef ao_CNN As OleDb.OleDbConnection)

        'Standard
        FillCoDpo_Standard(ao_CNN, DpoAnchor.NoAnchor, "**")

        'Submittals
        FillCoDpoLine(ao_CNN, DpoLineAnchor.NoAnchor, "**")

        'Federal Page
        FillCoDpo_Standard(ao_CNN, DpoAnchor.Form941, "**")
        ' The four Form 941 line anchors follow the Form941 parent written just above, and every
        ' call in FillCoDpo passes "**" as the tax state. So none of the state anchors (StEmp,
        ' StTax, StDbt, StRep, StCo, Sth, SDIO, WA_IIF, MultCoLIT) is written from here.
        FillCoDpoLine(ao_CNN, DpoLineAnchor.F941L14, "**")
        FillCoDpoLine(ao_CNN, DpoLineAnchor.F941L8, "**")
        FillCoDpoLine(ao_CNN, DpoLineAnchor.F941L12, "**")
        FillCoDpoLine(ao_CNN, DpoLineAnchor.F941L20, "**")

        ' FUTA parent (ListPosition 2) is followed by its two Form 940 line anchors.
        FillCoDpo_Standard(ao_CNN, DpoAnchor.FUTA, "**")
        FillCoDpoLine(ao_CNN, DpoLineAnchor.F940L7, "**")
        FillCoDpoLine(ao_CNN, DpoLineAnchor.F940L9, "**")

        ' The Form 945 parent is the first row written here with ProgramMode F1099 instead of PR;
        ' one line anchor follows it.
        FillCoDpo_Standard(ao_CNN, DpoAnchor.F945, "**")
        FillCoDpoLine(ao_CNN, DpoLineAnchor.F945, "**")

        ' The ForeStRep branch writes a fixed title and TaxState "**", so the "**" passed here
        ' never reaches the row.
        FillCoDpo_Standard(ao_CNN, DpoAnchor.ForeStRep, "**")
        FillCoDpoLine(ao_CNN, DpoLineAnchor.FFore1099Misc, "**")
    End Sub

    '=========================================================================
    ' Procedure: FillCoDpo_Standard
    '=========================================================================
    Private Shared Sub FillCoDpo_Standard(ByRef ao_CNN As OleDb.OleDbConnection, _
                                          ByVal ae_Anchor As DpoAnchor, _
                                          ByVal as_TaxState As String)

        ' Inserts one aCoDpo row for the given anchor. ae_Anchor picks the Select Case branch that
        ' assigns the columns. as_TaxState is read only by the state branches, which use it for
        ' TaxState and, in most of them, for the title and ListPosition. The federal and control
        ' branches write "**" and fixed titles, ignoring the parameter.
        Dim lo_Cmd As OleDb.OleDbCommandBuilder
        Dim lo_Da As OleDb.OleDbDataAdapter
        Dim lo_Row As DataRow
        Dim lo_Tbl As DataTable

        ' Any exception below is caught and discarded. That covers the SELECT, FindCkAct, a column
        ' name that aCoDpo lacks, and the insert. Because Update is the last step, a failure means
        ' the method returns normally with no row written and the caller is not told.
        Try
            lo_Da = New OleDb.OleDbDataAdapter
            ' SELECT * brings back every column of aCoDpo; the adapter uses it both to shape the
            ' DataTable and, through the command builder, to derive the INSERT. A DataAdapter
            ' opens a closed connection for Fill and Update and closes it afterwards, and leaves
            ' an already open connection open.
            lo_Da.SelectCommand = New OleDb.OleDbCommand("SELECT * FROM aCoDpo", ao_CNN)
            ' Creating the builder attaches it to lo_Da so it can supply the INSERT command when
            ' Update runs. lo_Cmd is never read afterwards; only the construction matters.
            lo_Cmd = New OleDb.OleDbCommandBuilder(lo_Da)

            lo_Tbl = New DataTable
            ' Fill loads every existing row of aCoDpo, not just the schema. Those rows arrive
            ' Unchanged, so Update later sends only the row added below; the existing rows cost a
            ' read but are not written back.
            lo_Da.Fill(lo_Tbl)
            ' NewRow gives a detached row with the table's columns. It joins the table only at
            ' Rows.Add, so all the values set in the Select Case are in place before it counts as
            ' Added.
            lo_Row = lo_Tbl.NewRow

            ' Each branch assigns the same set of columns. An anchor value with no Case here still
            ' adds a row left at the DataTable defaults, and whether that insert succeeds depends
            ' on the constraints of aCoDpo.
            Select Case ae_Anchor
                Case DpoAnchor.NoAnchor
                    ' The control row alone uses a fixed IdCkAct of 1; every other branch calls
                    ' FindCkAct instead.
                    lo_Row("IdCkAct") = 1
                    lo_Row("Status") = Status.Normal
                    ' Every branch writes SId 0 and Status Normal.
                    lo_Row("SId") = 0
                    ' RecordType Control sets this row apart from the RecordParent rows of every
                    ' other branch. ListPosition 0 places it ahead of the federal parents at 1, 2
                    ' and 3.
                    lo_Row("RecordType") = RecordType.Control
                    lo_Row("Title") = "<None>"
                    lo_Row("ListPosition") = 0
                    lo_Row("Anchor") = DpoAnchor.NoAnchor
                    lo_Row("SAnchor") = ppTTAnchor.NoAnchor
                    ' NotTaxed and ProgramMode Any appear only in this branch. All other branches
                    ' use PayTax with either PR or F1099.
                    lo_Row("TaxDed") = TaxDed.NotTaxed
                    lo_Row("ProgramMode") = ProgramMode.Any
                    lo_Row("TaxState") = "**"
                    ' String.Empty is written to every text column in every branch, so none of
                    ' them is left DBNull by NewRow.
                    lo_Row("Payee") = String.Empty
                    lo_Row("Street1") = String.Empty
                    lo_Row("Street2") = String.Empty
                    lo_Row("City") = String.Empty
                    lo_Row("State") = String.Empty
                    lo_Row("PostalCode") = String.Empty
                    ' IncludeCountry, DDIsActive and DDUseAddenda start False in every branch.
                    lo_Row("IncludeCountry") = False
                    lo_Row("Country") = String.Empty
                    lo_Row("EmailAddress") = String.Empty
                    lo_Row("CheckMemoOption") = 0
                    lo_Row("CheckMemo") = String.Empty
                    lo_Row("CheckMemoUI") = String.Empty
                    lo_Row("CheckMemoWH") = String.Empty
                    lo_Row("DDBankACH") = String.Empty
                    lo_Row("DDAccount") = String.Empty
                    ' DDTransactionCode is 0 here, while every other branch sets
                    ' CorporateCheckingDebit.
                    lo_Row("DDTransactionCode") = 0
                    lo_Row("DDIdNumber") = String.Empty
                    lo_Row("DDIsActive") = False
                    lo_Row("DDUseAddenda") = False
                    lo_Row("DDRelatedInfo") = String.Empty
                    lo_Row("MsgOption") = 0
                    lo_Row("MsgFile") = String.Empty

                Case DpoAnchor.Form941
                    ' Every non-control branch takes IdCkAct from FindCkAct on the same
                    ' connection. That call runs before Update, so if it throws, the Catch ends
                    ' the method with no row inserted.
                    lo_Row("IdCkAct") = FindCkAct(ao_CNN)
                    lo_Row("Status") = Status.Normal
                    lo_Row("SId") = 0
                    ' Form941, FUTA and F945 rows have the same shape and differ only in Title,
                    ' ListPosition, Anchor, SAnchor and ProgramMode. Their positions 1, 2 and 3
                    ' sort them right after the control row.
                    lo_Row("RecordType") = RecordType.RecordParent
                    lo_Row("Title") = "Form 941 Taxes"
                    lo_Row("ListPosition") = 1
                    lo_Row("Anchor") = DpoAnchor.Form941
                    lo_Row("SAnchor") = ppTTAnchor.Form941
                    lo_Row("TaxDed") = TaxDed.PayTax
                    ' PR mode here, against F1099 for the Form 945 and both 1099 rows.
                    lo_Row("ProgramMode") = ProgramMode.PR
                    lo_Row("TaxState") = "**"
                    lo_Row("Payee") = String.Empty
                    lo_Row("Street1") = String.Empty
                    lo_Row("Street2") = String.Empty
                    lo_Row("City") = String.Empty
                    lo_Row("State") = String.Empty
                    lo_Row("PostalCode") = String.Empty
                    lo_Row("IncludeCountry") = False
                    lo_Row("Country") = String.Empty
                    lo_Row("EmailAddress") = String.Empty
                    lo_Row("CheckMemoOption") = 0
                    lo_Row("CheckMemo") = String.Empty
                    lo_Row("CheckMemoUI") = String.Empty
                    lo_Row("CheckMemoWH") = String.Empty
                    lo_Row("DDBankACH") = String.Empty
                    lo_Row("DDAccount") = String.Empty
                    lo_Row("DDTransactionCode") = DDTransactionCode.CorporateCheckingDebit
                    lo_Row("DDIdNumber") = String.Empty
                    lo_Row("DDIsActive") = False
                    lo_Row("DDUseAddenda") = False
                    lo_Row("DDRelatedInfo") = String.Empty
                    lo_Row("MsgOption") = 0
                    lo_Row("MsgFile") = String.Empty

                Case DpoAnchor.FUTA
                    lo_Row("IdCkAct") = FindCkAct(ao_CNN)
                    lo_Row("Status") = Status.Normal
                    lo_Row("SId") = 0
                    lo_Row("RecordType") = RecordType.RecordParent
                    lo_Row("Title") = "FUTA Tax"
                    ' Position 2 places FUTA between Form 941 (1) and Form 945 (3).
                    lo_Row("ListPosition") = 2
                    lo_Row("Anchor") = DpoAnchor.FUTA
                    lo_Row("SAnchor") = ppTTAnchor.FUTA
                    lo_Row("TaxDed") = TaxDed.PayTax
                    lo_Row("ProgramMode") = ProgramMode.PR
                    lo_Row("TaxState") = "**"
                    lo_Row("Payee") = String.Empty
                    lo_Row("Street1") = String.Empty
                    lo_Row("Street2") = String.Empty
                    lo_Row("City") = String.Empty
                    lo_Row("State") = String.Empty
                    lo_Row("PostalCode") = String.Empty
                    lo_Row("IncludeCountry") = False
                    lo_Row("Country") = String.Empty
                    lo_Row("EmailAddress") = String.Empty
                    lo_Row("CheckMemoOption") = 0
                    lo_Row("CheckMemo") = String.Empty
                    lo_Row("CheckMemoUI") = String.Empty
                    lo_Row("CheckMemoWH") = String.Empty
                    lo_Row("DDBankACH") = String.Empty
                    lo_Row("DDAccount") = String.Empty
                    lo_Row("DDTransactionCode") = DDTransactionCode.CorporateCheckingDebit
                    lo_Row("DDIdNumber") = String.Empty
                    lo_Row("DDIsActive") = False
                    lo_Row("DDUseAddenda") = False
                    lo_Row("DDRelatedInfo") = String.Empty
                    lo_Row("MsgOption") = 0
                    lo_Row("MsgFile") = String.Empty

                Case DpoAnchor.StEmp
                    lo_Row("IdCkAct") = FindCkAct(ao_CNN)
                    lo_Row("Status") = Status.Normal
                    lo_Row("SId") = 0
                    lo_Row("RecordType") = RecordType.RecordParent
                    ' Only the code "RI" gets the Employment Security title; any other code, "**"
                    ' included, takes the Unemployment title. For example, "OR" gives "OR
                    ' Unemployment Tax" and "RI" gives "RI Employment Security Tax".
                    Select Case as_TaxState
                        Case "RI"
                            lo_Row("Title") = as_TaxState & " Employment Security Tax"
                        Case Else
                            lo_Row("Title") = as_TaxState & " Unemployment Tax"
                    End Select
                    ' State rows are grouped in blocks of ten per state:
                    ' StatePosition(as_TaxState) times 10, plus an offset of 3 for StDbt, 4 for
                    ' StTax and 5 for StEmp. If StatePosition returns 7, those three rows land at
                    ' 73, 74 and 75.
                    lo_Row("ListPosition") = (StatePosition(as_TaxState) * 10) + 5
                    lo_Row("Anchor") = DpoAnchor.StEmp
                    lo_Row("SAnchor") = ppTTAnchor.StEmp
                    lo_Row("TaxDed") = TaxDed.PayTax
                    lo_Row("ProgramMode") = ProgramMode.PR
                    ' Unlike the federal rows, TaxState takes the passed code, tying the row to
                    ' one state.
                    lo_Row("TaxState") = as_TaxState
                    lo_Row("Payee") = String.Empty
                    lo_Row("Street1") = String.Empty
                    lo_Row("Street2") = String.Empty
                    lo_Row("City") = String.Empty
                    lo_Row("State") = String.Empty
                    lo_Row("PostalCode") = String.Empty
                    lo_Row("IncludeCountry") = False
                    lo_Row("Country") = String.Empty
                    lo_Row("EmailAddress") = String.Empty
                    lo_Row("CheckMemoOption") = 0
                    lo_Row("CheckMemo") = String.Empty
                    lo_Row("CheckMemoUI") = String.Empty
                    lo_Row("CheckMemoWH") = String.Empty
                    lo_Row("DDBankACH") = String.Empty
                    lo_Row("DDAccount") = String.Empty
                    lo_Row("DDTransactionCode") = DDTransactionCode.CorporateCheckingDebit
                    lo_Row("DDIdNumber") = String.Empty
                    lo_Row("DDIsActive") = False
                    lo_Row("DDUseAddenda") = False
                    lo_Row("DDRelatedInfo") = String.Empty
                    lo_Row("MsgOption") = 0
                    lo_Row("MsgFile") = String.Empty

                Case DpoAnchor.StTax
                    lo_Row("IdCkAct") = FindCkAct(ao_CNN)
                    lo_Row("Status") = Status.Normal
                    lo_Row("SId") = 0
                    lo_Row("RecordType") = RecordType.RecordParent
                    ' Title is the code plus a fixed suffix, so "CA" gives "CA Income Tax".
                    lo_Row("Title") = as_TaxState & " Income Tax"
                    ' Offset 4 places income tax between the StDbt (+3) and StEmp (+5) rows of the
                    ' same state.
                    lo_Row("ListPosition") = (StatePosition(as_TaxState) * 10) + 4
                    lo_Row("Anchor") = DpoAnchor.StTax
                    lo_Row("SAnchor") = ppTTAnchor.StTax
                    lo_Row("TaxDed") = TaxDed.PayTax
                    lo_Row("ProgramMode") = ProgramMode.PR
                    lo_Row("TaxState") = as_TaxState
                    lo_Row("Payee") = String.Empty
                    lo_Row("Street1") = String.Empty
                    lo_Row("Street2") = String.Empty
                    lo_Row("City") = String.Empty
                    lo_Row("State") = String.Empty
                    lo_Row("PostalCode") = String.Empty
                    lo_Row("IncludeCountry") = False
                    lo_Row("Country") = String.Empty
                    lo_Row("EmailAddress") = String.Empty
                    lo_Row("CheckMemoOption") = 0
                    lo_Row("CheckMemo") = String.Empty
                    lo_Row("CheckMemoUI") = String.Empty
                    lo_Row("CheckMemoWH") = String.Empty
                    lo_Row("DDBankACH") = String.Empty
                    lo_Row("DDAccount") = String.Empty
                    lo_Row("DDTransactionCode") = DDTransactionCode.CorporateCheckingDebit
                    lo_Row("DDIdNumber") = String.Empty
                    lo_Row("DDIsActive") = False
                    lo_Row("DDUseAddenda") = False
                    lo_Row("DDRelatedInfo") = String.Empty
                    lo_Row("MsgOption") = 0
                    lo_Row("MsgFile") = String.Empty

                Case DpoAnchor.StDbt
                    lo_Row("IdCkAct") = FindCkAct(ao_CNN)
                    lo_Row("Status") = Status.Normal
                    lo_Row("SId") = 0
                    lo_Row("RecordType") = RecordType.RecordParent
                    lo_Row("Title") = as_TaxState & " State Taxes"
                    ' Offset 3 makes StDbt the first of the three low-offset rows for a state.
                    lo_Row("ListPosition") = (StatePosition(as_TaxState) * 10) + 3
                    lo_Row("Anchor") = DpoAnchor.StDbt
                    lo_Row("SAnchor") = ppTTAnchor.StDbt
                    lo_Row("TaxDed") = TaxDed.PayTax
                    lo_Row("ProgramMode") = ProgramMode.PR
                    lo_Row("TaxState") = as_TaxState
                    lo_Row("Payee") = String.Empty
                    lo_Row("Street1") = String.Empty
                    lo_Row("Street2") = String.Empty
                    lo_Row("City") = String.Empty
                    lo_Row("State") = String.Empty
                    lo_Row("PostalCode") = String.Empty
                    lo_Row("IncludeCountry") = False
                    lo_Row("Country") = String.Empty
                    lo_Row("EmailAddress") = String.Empty
                    lo_Row("CheckMemoOption") = 0
                    lo_Row("CheckMemo") = String.Empty
                    lo_Row("CheckMemoUI") = String.Empty
                    lo_Row("CheckMemoWH") = String.Empty
                    lo_Row("DDBankACH") = String.Empty
                    lo_Row("DDAccount") = String.Empty
                    lo_Row("DDTransactionCode") = DDTransactionCode.CorporateCheckingDebit
                    lo_Row("DDIdNumber") = String.Empty
                    lo_Row("DDIsActive") = False
                    lo_Row("DDUseAddenda") = False
                    lo_Row("DDRelatedInfo") = String.Empty
                    lo_Row("MsgOption") = 0
                    lo_Row("MsgFile") = String.Empty

                Case DpoAnchor.F945
                    lo_Row("IdCkAct") = FindCkAct(ao_CNN)
                    lo_Row("Status") = Status.Normal
                    lo_Row("SId") = 0
                    lo_Row("RecordType") = RecordType.RecordParent
                    lo_Row("Title") = "Form 945 Taxes"
                    ' Position 3 follows FUTA; this branch keeps TaxState "**" whatever tax state
                    ' is passed.
                    lo_Row("ListPosition") = 3
                    lo_Row("Anchor") = DpoAnchor.F945
                    lo_Row("SAnchor") = ppTTAnchor.F945
                    lo_Row("TaxDed") = TaxDed.PayTax
                    ' F1099 mode groups this row with the two 1099 rows, apart from the payroll
                    ' (PR) rows.
                    lo_Row("ProgramMode") = ProgramMode.F1099
                    lo_Row("TaxState") = "**"
                    lo_Row("Payee") = String.Empty
                    lo_Row("Street1") = String.Empty
                    lo_Row("Street2") = String.Empty
                    lo_Row("City") = String.Empty
                    lo_Row("State") = String.Empty
                    lo_Row("PostalCode") = String.Empty
                    lo_Row("IncludeCountry") = False
                    lo_Row("Country") = String.Empty
                    lo_Row("EmailAddress") = String.Empty
                    lo_Row("CheckMemoOption") = 0
                    lo_Row("CheckMemo") = String.Empty
                    lo_Row("CheckMemoUI") = String.Empty
                    lo_Row("CheckMemoWH") = String.Empty
                    lo_Row("DDBankACH") = String.Empty
                    lo_Row("DDAccount") = String.Empty
                    lo_Row("DDTransactionCode") = DDTransactionCode.CorporateCheckingDebit
                    lo_Row("DDIdNumber") = String.Empty
                    lo_Row("DDIsActive") = False
                    lo_Row("DDUseAddenda") = False
                    lo_Row("DDRelatedInfo") = String.Empty
                    lo_Row("MsgOption") = 0
                    lo_Row("MsgFile") = String.Empty

                Case DpoAnchor.StRep
                    lo_Row("IdCkAct") = FindCkAct(ao_CNN)
                    lo_Row("Status") = Status.Normal
                    lo_Row("SId") = 0
                    lo_Row("RecordType") = RecordType.RecordParent
                    ' Title and TaxState both come from as_TaxState, so "NY" gives "NY Form 1099
                    ' Taxes" with TaxState "NY".
                    lo_Row("Title") = as_TaxState & " Form 1099 Taxes"
                    ' ListPosition is a flat 4 for every state and is the same value ForeStRep
                    ' uses, so these rows all share one position.
                    lo_Row("ListPosition") = 4
                    lo_Row("Anchor") = DpoAnchor.StRep
                    lo_Row("SAnchor") = ppTTAnchor.StRep
                    lo_Row("TaxDed") = TaxDed.PayTax
                    lo_Row("ProgramMode") = ProgramMode.F1099
                    lo_Row("TaxState") = as_TaxState
                    lo_Row("Payee") = String.Empty
                    lo_Row("Street1") = String.Empty
                    lo_Row("Street2") = String.Empty
                    lo_Row("City") = String.Empty
                    lo_Row("State") = String.Empty
                    lo_Row("PostalCode") = String.Empty
                    lo_Row("IncludeCountry") = False
                    lo_Row("Country") = String.Empty
                    lo_Row("EmailAddress") = String.Empty
                    lo_Row("CheckMemoOption") = 0
                    lo_Row("CheckMemo") = String.Empty
                    lo_Row("CheckMemoUI") = String.Empty
                    lo_Row("CheckMemoWH") = String.Empty
                    lo_Row("DDBankACH") = String.Empty
                    lo_Row("DDAccount") = String.Empty
                    lo_Row("DDTransactionCode") = DDTransactionCode.CorporateCheckingDebit
                    lo_Row("DDIdNumber") = String.Empty
                    lo_Row("DDIsActive") = False
                    lo_Row("DDUseAddenda") = False
                    lo_Row("DDRelatedInfo") = String.Empty
                    lo_Row("MsgOption") = 0
                    lo_Row("MsgFile") = String.Empty

                Case DpoAnchor.ForeStRep
                    lo_Row("IdCkAct") = FindCkAct(ao_CNN)
                    lo_Row("Status") = Status.Normal
                    lo_Row("SId") = 0
                    lo_Row("RecordType") = RecordType.RecordParent
                    ' This is the branch FillCoDpo calls: the title is fixed, TaxState is "**",
                    ' and as_TaxState has no effect on the row.
                    lo_Row("Title") = "Foreign Form 1099 Taxes"
                    lo_Row("ListPosition") = 4
                    lo_Row("Anchor") = DpoAnchor.ForeStRep
                    lo_Row("SAnchor") = ppTTAnchor.ForeStRep
                    lo_Row("TaxDed") = TaxDed.PayTax
                    lo_Row("ProgramMode") = ProgramMode.F1099
                    lo_Row("TaxState") = "**"
                    lo_Row("Payee") = String.Empty
                    lo_Row("Street1") = String.Empty
                    lo_Row("Street2") = String.Empty
                    lo_Row("City") = String.Empty
                    lo_Row("State") = String.Empty
                    lo_Row("PostalCode") = String.Empty
                    lo_Row("IncludeCountry") = False
                    lo_Row("Country") = String.Empty
                    lo_Row("EmailAddress") = String.Empty
                    lo_Row("CheckMemoOption") = 0
                    lo_Row("CheckMemo") = String.Empty
                    lo_Row("CheckMemoUI") = String.Empty
                    lo_Row("CheckMemoWH") = String.Empty
                    lo_Row("DDBankACH") = String.Empty
                    lo_Row("DDAccount") = String.Empty
                    lo_Row("DDTransactionCode") = DDTransactionCode.CorporateCheckingDebit
                    lo_Row("DDIdNumber") = String.Empty
                    lo_Row("DDIsActive") = False
                    lo_Row("DDUseAddenda") = False
                    lo_Row("DDRelatedInfo") = String.Empty
                    lo_Row("MsgOption") = 0
                    lo_Row("MsgFile") = String.Empty

                Case DpoAnchor.StCo
                    lo_Row("IdCkAct") = FindCkAct(ao_CNN)
                    lo_Row("Status") = Status.Normal
                    lo_Row("SId") = 0
                    lo_Row("RecordType") = RecordType.RecordParent
                    lo_Row("Title") = as_TaxState & " County Taxes"
                    ' The county, health insurance, disability, Labor & Industries and Multnomah
                    ' rows use offsets 100 to 104 on the same StatePosition times 10. With
                    ' StatePosition 7, StCo lands at 170, Sth at 171, SDIO at 172, WA_IIF at 173
                    ' and MultCoLIT at 174.
                    lo_Row("ListPosition") = (StatePosition(as_TaxState) * 10) + 100
                    lo_Row("Anchor") = DpoAnchor.StCo
                    lo_Row("SAnchor") = ppTTAnchor.StCo
                    lo_Row("TaxDed") = TaxDed.PayTax
                    lo_Row("ProgramMode") = ProgramMode.PR
                    lo_Row("TaxState") = as_TaxState
                    lo_Row("Payee") = String.Empty
                    lo_Row("Street1") = String.Empty
                    lo_Row("Street2") = String.Empty
                    lo_Row("City") = String.Empty
                    lo_Row("State") = String.Empty
                    lo_Row("PostalCode") = String.Empty
                    lo_Row("IncludeCountry") = False
                    lo_Row("Country") = String.Empty
                    lo_Row("EmailAddress") = String.Empty
                    lo_Row("CheckMemoOption") = 0
                    lo_Row("CheckMemo") = String.Empty
                    lo_Row("CheckMemoUI") = String.Empty
                    lo_Row("CheckMemoWH") = String.Empty
                    lo_Row("DDBankACH") = String.Empty
                    lo_Row("DDAccount") = String.Empty
                    lo_Row("DDTransactionCode") = DDTransactionCode.CorporateCheckingDebit
                    lo_Row("DDIdNumber") = String.Empty
                    lo_Row("DDIsActive") = False
                    lo_Row("DDUseAddenda") = False
                    lo_Row("DDRelatedInfo") = String.Empty
                    lo_Row("MsgOption") = 0
                    lo_Row("MsgFile") = String.Empty

                Case DpoAnchor.Sth
                    lo_Row("IdCkAct") = FindCkAct(ao_CNN)
                    lo_Row("Status") = Status.Normal
                    lo_Row("SId") = 0
                    lo_Row("RecordType") = RecordType.RecordParent
                    lo_Row("Title") = as_TaxState & " Health Insurance"
                    ' Offset 101 places this row one past the StCo row of the same state.
                    lo_Row("ListPosition") = (StatePosition(as_TaxState) * 10) + 101
                    lo_Row("Anchor") = DpoAnchor.Sth
                    lo_Row("SAnchor") = ppTTAnchor.Sth
                    lo_Row("TaxDed") = TaxDed.PayTax
                    lo_Row("ProgramMode") = ProgramMode.PR
                    lo_Row("TaxState") = as_TaxState
                    lo_Row("Payee") = String.Empty
                    lo_Row("Street1") = String.Empty
                    lo_Row("Street2") = String.Empty
                    lo_Row("City") = String.Empty
                    lo_Row("State") = String.Empty
                    lo_Row("PostalCode") = String.Empty
                    lo_Row("IncludeCountry") = False
                    lo_Row("Country") = String.Empty
                    lo_Row("EmailAddress") = String.Empty
                    lo_Row("CheckMemoOption") = 0
                    lo_Row("CheckMemo") = String.Empty
                    lo_Row("CheckMemoUI") = String.Empty
                    lo_Row("CheckMemoWH") = String.Empty
                    lo_Row("DDBankACH") = String.Empty
                    lo_Row("DDAccount") = String.Empty
                    lo_Row("DDTransactionCode") = DDTransactionCode.CorporateCheckingDebit
                    lo_Row("DDIdNumber") = String.Empty
                    lo_Row("DDIsActive") = False
                    lo_Row("DDUseAddenda") = False
                    lo_Row("DDRelatedInfo") = String.Empty
                    lo_Row("MsgOption") = 0
                    lo_Row("MsgFile") = String.Empty

                Case DpoAnchor.SDIO
                    lo_Row("IdCkAct") = FindCkAct(ao_CNN)
                    lo_Row("Status") = Status.Normal
                    lo_Row("SId") = 0
                    lo_Row("RecordType") = RecordType.RecordParent
                    ' Title is the code plus " Disability Tax"; for example, "NJ" gives "NJ
                    ' Disability Tax", placed at StatePosition times 10 plus 102.
                    lo_Row("Title") = as_TaxState & " Disability Tax"
                    lo_Row("ListPosition") = (StatePosition(as_TaxState) * 10) + 102
                    lo_Row("Anchor") = DpoAnchor.SDIO
                    ' SDIO, WA_IIF and MultCoLIT store the literal 0 for SAnchor instead of a
                    ' ppTTAnchor member.
                    lo_Row("SAnchor") = 0
                    lo_Row("TaxDed") = TaxDed.PayTax
                    lo_Row("ProgramMode") = ProgramMode.PR
                    lo_Row("TaxState") = as_TaxState
                    lo_Row("Payee") = String.Empty
                    lo_Row("Street1") = String.Empty
                    lo_Row("Street2") = String.Empty
                    lo_Row("City") = String.Empty
                    lo_Row("State") = String.Empty
                    lo_Row("PostalCode") = String.Empty
                    lo_Row("IncludeCountry") = False
                    lo_Row("Country") = String.Empty
                    lo_Row("EmailAddress") = String.Empty
                    lo_Row("CheckMemoOption") = 0
                    lo_Row("CheckMemo") = String.Empty
                    lo_Row("CheckMemoUI") = String.Empty
                    lo_Row("CheckMemoWH") = String.Empty
                    lo_Row("DDBankACH") = String.Empty
                    lo_Row("DDAccount") = String.Empty
                    lo_Row("DDTransactionCode") = DDTransactionCode.CorporateCheckingDebit
                    lo_Row("DDIdNumber") = String.Empty
                    lo_Row("DDIsActive") = False
                    lo_Row("DDUseAddenda") = False
                    lo_Row("DDRelatedInfo") = String.Empty
                    lo_Row("MsgOption") = 0
                    lo_Row("MsgFile") = String.Empty

                Case DpoAnchor.WA_IIF
                    lo_Row("IdCkAct") = FindCkAct(ao_CNN)
                    lo_Row("Status") = Status.Normal
                    lo_Row("SId") = 0
                    lo_Row("RecordType") = RecordType.RecordParent
                    ' The ampersand inside the quotes is part of the title text; the one outside
                    ' joins it to the state code, giving for example "WA Labor & Industries".
                    lo_Row("Title") = as_TaxState & " Labor & Industries"
                    lo_Row("ListPosition") = (StatePosition(as_TaxState) * 10) + 103
                    lo_Row("Anchor") = DpoAnchor.WA_IIF
                    lo_Row("SAnchor") = 0
                    lo_Row("TaxDed") = TaxDed.PayTax
                    lo_Row("ProgramMode") = ProgramMode.PR
                    lo_Row("TaxState") = as_TaxState
                    lo_Row("Payee") = String.Empty
                    lo_Row("Street1") = String.Empty
                    lo_Row("Street2") = String.Empty
                    lo_Row("City") = String.Empty
                    lo_Row("State") = String.Empty
                    lo_Row("PostalCode") = String.Empty
                    lo_Row("IncludeCountry") = False
                    lo_Row("Country") = String.Empty
                    lo_Row("EmailAddress") = String.Empty
                    lo_Row("CheckMemoOption") = 0
                    lo_Row("CheckMemo") = String.Empty
                    lo_Row("CheckMemoUI") = String.Empty
                    lo_Row("CheckMemoWH") = String.Empty
                    lo_Row("DDBankACH") = String.Empty
                    lo_Row("DDAccount") = String.Empty
                    lo_Row("DDTransactionCode") = DDTransactionCode.CorporateCheckingDebit
                    lo_Row("DDIdNumber") = String.Empty
                    lo_Row("DDIsActive") = False
                    lo_Row("DDUseAddenda") = False
                    lo_Row("DDRelatedInfo") = String.Empty
                    lo_Row("MsgOption") = 0
                    lo_Row("MsgFile") = String.Empty

                Case DpoAnchor.MultCoLIT
                    lo_Row("IdCkAct") = FindCkAct(ao_CNN)
                    lo_Row("Status") = Status.Normal
                    lo_Row("SId") = 0
                    lo_Row("RecordType") = RecordType.RecordParent
                    ' The title is fixed, but TaxState and ListPosition still come from
                    ' as_TaxState, so the caller's code decides which state the row belongs to and
                    ' where it sorts.
                    lo_Row("Title") = "Multnomah County Tax"
                    lo_Row("ListPosition") = (StatePosition(as_TaxState) * 10) + 104
                    lo_Row("Anchor") = DpoAnchor.MultCoLIT
                    lo_Row("SAnchor") = 0
                    lo_Row("TaxDed") = TaxDed.PayTax
                    lo_Row("ProgramMode") = ProgramMode.PR
                    lo_Row("TaxState") = as_TaxState
                    lo_Row("Payee") = String.Empty
                    lo_Row("Street1") = String.Empty
                    lo_Row("Street2") = String.Empty
                    lo_Row("City") = String.Empty
                    lo_Row("State") = String.Empty
                    lo_Row("PostalCode") = String.Empty
                    lo_Row("IncludeCountry") = False
                    lo_Row("Country") = String.Empty
                    lo_Row("EmailAddress") = String.Empty
                    lo_Row("CheckMemoOption") = 0
                    lo_Row("CheckMemo") = String.Empty
                    lo_Row("CheckMemoUI") = String.Empty
                    lo_Row("CheckMemoWH") = String.Empty
                    lo_Row("DDBankACH") = String.Empty
                    lo_Row("DDAccount") = String.Empty
                    lo_Row("DDTransactionCode") = DDTransactionCode.CorporateCheckingDebit
                    lo_Row("DDIdNumber") = String.Empty
                    lo_Row("DDIsActive") = False
                    lo_Row("DDUseAddenda") = False
                    lo_Row("DDRelatedInfo") = String.Empty
                    lo_Row("MsgOption") = 0
                    lo_Row("MsgFile") = String.Empty
            End Select

            ' Adding the row marks it Added. Only Added rows produce INSERT statements at Update,
            ' and this is the only one in lo_Tbl.
            lo_Tbl.Rows.Add(lo_Row)
            ' Update sends the single INSERT built by lo_Cmd through ao_CNN. The new aCoDpo row
            ' exists in the database only once this call returns without throwing.
            lo_Da.Update(lo_Tbl)

        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
