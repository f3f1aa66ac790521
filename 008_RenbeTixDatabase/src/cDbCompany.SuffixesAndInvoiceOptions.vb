' Seeds default rows into two lookup tables through OleDb. Both methods follow the same path: an
' adapter selects the whole table into a DataTable, a command builder derives the insert command,
' one new row is filled and added, and Update writes it back. Each call inserts exactly one row.
' Errors are shown in a message box and rethrown to the caller.
#Region " Imports "
Imports System.Data.OleDb
Imports RenbeTix.Support

Imports Microsoft.VisualBasic.ControlChars
#End Region

Partial Public Class cDbCompany

#Region " a1Suffix "
    ''' <summary>
    ''' Inserts the suffix row for one anchor value, so building the full list takes one call per
    ''' enum member.
    ''' </summary>
    Private Shared Sub FillSuffixItem(ByRef ao_CNN As OleDbConnection, _
                                      ByVal ae_Anchor As cEnumB.AddSuffix)

        Try
            Dim lo_DA As New OleDbDataAdapter()
            lo_DA.SelectCommand = New OleDbCommand("SELECT * FROM aAddSuffix", ao_CNN)

            ' The builder supplies the INSERT command that Update needs for the added row; without
            ' it Update fails on that row.
            Dim lo_CB As New OleDbCommandBuilder(lo_DA)
            Dim lo_DT As New DataTable()
            ' Fill brings in the table's columns, which NewRow relies on for the named fields set
            ' below.
            lo_DA.Fill(lo_DT)

            Dim lo_DROW As DataRow = lo_DT.NewRow()

            ' ListPosition follows the enum order from 0 to 6. For example, AddSuffix.Two stores "
            ' (2)" at position 5.
            Select Case ae_Anchor
                Case cEnumB.AddSuffix.None
                    lo_DROW("SuffixItem") = " (VOID)"
                    lo_DROW("ListPosition") = 0
                Case cEnumB.AddSuffix.Filler
                    lo_DROW("SuffixItem") = "a"
                    lo_DROW("ListPosition") = 1
                Case cEnumB.AddSuffix.Grim
                    lo_DROW("SuffixItem") = "b"
                    lo_DROW("ListPosition") = 2
                Case cEnumB.AddSuffix.Pen
                    lo_DROW("SuffixItem") = "c"
                    lo_DROW("ListPosition") = 3
                Case cEnumB.AddSuffix.One
                    lo_DROW("SuffixItem") = " (1)"
                    lo_DROW("ListPosition") = 4
                Case cEnumB.AddSuffix.Two
                    lo_DROW("SuffixItem") = " (2)"
                    lo_DROW("ListPosition") = 5
                Case cEnumB.AddSuffix.Three
                    lo_DROW("SuffixItem") = " (3)"
                    lo_DROW("ListPosition") = 6
            End Select

            lo_DT.Rows.Add(lo_DROW)
            ' Update sends only rows in the Added state, so the rows loaded by Fill are not
            ' written again.
            lo_DA.Update(lo_DT)

        Catch ex As Exception
            ' The error is shown and then rethrown, so the caller does not carry on.
            MsgBox(ex.ToString())
            ' A bare Throw keeps the original stack trace.
            Throw
        End Try

    End Sub
#End Region

#Region " a3Co "
    ''' <summary>
    ''' Adds one row of default invoice options to aCoInvOpt; errors are shown in a message box
    ''' and then rethrown.
    ''' </summary>
    Private Shared Sub FillCoInvOpt(ByRef ao_CNN As OleDbConnection)
        Try

            Dim lo_DA As New OleDbDataAdapter()
            lo_DA.SelectCommand = New OleDbCommand("SELECT * FROM aCoInvOpt", ao_CNN)

            Dim lo_CB As New OleDbCommandBuilder(lo_DA)
            Dim lo_DT As New DataTable()
            lo_DA.Fill(lo_DT)

            ' The row starts empty and takes only the values assigned below before it is inserted.
            Dim lo_DROW As DataRow = lo_DT.NewRow()

            lo_DROW("CoStatus") = cEnum.Status.Active
            lo_DROW("IncludeMemo") = True
            lo_DROW("InvMemo") = "1.5% Late Fee On Overdue Balances"
            lo_DROW("InvMemoOpt") = cEnumB.InvMemoTerms.Original    'VB.6 1
            lo_DROW("IncludeTerms") = True
            lo_DROW("InvTerms") = "Due On Receipt"
            lo_DROW("InvTermsOpt") = cEnumB.InvMemoTerms.Original   'VB.6 1
            ' Text fields are seeded with empty strings rather than left as DBNull, so readers of
            ' this row get "" instead of a null value.
            lo_DROW("EMailAddress1") = ""
            lo_DROW("EMailAddress2") = ""
            lo_DROW("IncCoEmail") = True
            lo_DROW("DPDSymbol") = "*"
            lo_DROW("ClientName") = ""
            lo_DROW("ClientNumber") = ""
            lo_DROW("Street1") = ""
            lo_DROW("Street2") = ""
            lo_DROW("City") = ""
            lo_DROW("State") = ""
            lo_DROW("PostalCode") = ""
            lo_DROW("ReminderNote") = ""
            lo_DROW("InvSort") = cEnumB.InvSort.Staff  '20
            lo_DROW("BalForwardId") = 0
            lo_DROW("DPDNote") = "Deposit Payment Due Date Reminder"
            ' The note date is stamped with the time this row is seeded.
            lo_DROW("TrnNoteDate") = Date.Now()
            lo_DROW("EHFile") = ""
            lo_DROW("SurSymbol") = "*"
            lo_DROW("ESubMsg") = "Invoice No."
            lo_DROW("ESubject") = cEnumB.CoOpt.Number
            lo_DROW("UseLSuffix") = False
            lo_DROW("UseEHFile") = False
            lo_DROW("UseSerBur") = True
            lo_DROW("UseDPD") = False

            lo_DROW("CompanyNumber") = ""
            lo_DROW("PrintCoNum") = False
            lo_DROW("PrintBasic") = True
            lo_DROW("PrintAlterInfo") = False
            lo_DROW("ROModInv") = False
            lo_DROW("ROPreQty") = False
            lo_DROW("ROInvDate") = False
            lo_DROW("ROInvGrid") = False
            lo_DROW("ROInvNum") = False
            lo_DROW("OntheFly") = False
            lo_DROW("ROTermsMemo") = False

            lo_DROW("RFCount") = True
            lo_DROW("UseMasterOnly") = False
            lo_DROW("GlbNumUse") = cEnumB.CoOpt.Niche  'VB1 = 4, VB2 = 100

            ' The row is added and saved here; as with the suffix table, the command builder
            ' provides the insert.
            lo_DT.Rows.Add(lo_DROW)
            lo_DA.Update(lo_DT)

        Catch ex As Exception
            ' The error is shown and then rethrown, so the caller does not carry on.
            MsgBox(ex.ToString())
            Throw
        End Try

    End Sub
#End Region

End Class
