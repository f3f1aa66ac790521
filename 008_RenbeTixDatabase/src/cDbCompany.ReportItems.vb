' Appends a fixed catalogue of report layout items to the aRpItem table. Each row ties a report
' identifier to an item family, an item id and a line and column slot. FillRpItem first fills a
' DataTable through an OleDbDataAdapter so the table gets aRpItem's columns, then builds every new
' row in memory, and writes them all with a single Update at the end. Item ids are either enum
' members or values returned by the five Find_IdCo* lookups, which all receive the same
' connection. Nothing is written before the final Update, so a failure in a lookup or a row
' assignment leaves aRpItem untouched.
Imports System.Data.OleDb
Imports RenbeTix.Support

Partial Public Class cDbCompany


#Region "   Routines Populate"

#Region "      Start"

    ''' <summary>
    ''' Adds the report items in one adapter round trip: Fill to learn the table, NewRow and
    ''' Rows.Add for each item, then a single Update. It returns nothing and uses no class state
    ''' besides the Find_IdCo* helpers it calls. If ao_CNN arrives closed, Fill and Update each open
    ''' it only for their own duration and close it again. Between those two calls the lookups
    ''' therefore get the connection in the same open or closed state the caller passed in.
    ''' </summary>
    Private Sub FillRpItem(ByVal ao_CNN As OleDbConnection)

        ' The command carries only the SELECT. It is handed to the adapter as SelectCommand, and
        ' the builder also reads it to derive the insert statement.
        Dim lc_COM_TMP As OleDbCommand
        ' The same adapter instance must serve both Fill at the start and Update at the end,
        ' because the builder is attached to this instance and supplies its INSERT.
        Dim lc_DAP_TMP As OleDbDataAdapter
        ' Never referenced after construction. Creating it with the adapter registers it with that
        ' adapter, and that registration alone lets Update find an INSERT command for the added
        ' rows.
        Dim lc_CMB_TMP As OleDbCommandBuilder

        'Declare instance object
        Dim lt_RPITM_TMP As DataTable   'Data table
        ' One row variable is reused for every item. Each block must reassign it from NewRow
        ' before setting fields. Re-adding the previous row instead would make Rows.Add throw,
        ' because that row already belongs to the table.
        Dim lr_RPITM_ROW As DataRow     'Data row

        ' Setup only prepares objects; no database work happens until Fill runs.
        lc_COM_TMP = New OleDbCommand
        lc_COM_TMP.Connection = ao_CNN
        ' SELECT * does two jobs: Fill copies every column of aRpItem into the DataTable, and the
        ' builder derives the INSERT column list from the same query. A column used below that is
        ' renamed or dropped in aRpItem makes its Item(...) assignment fail at run time, not at
        ' compile time.
        lc_COM_TMP.CommandText = "SELECT * FROM aRpItem"
        lc_DAP_TMP = New OleDbDataAdapter
        ' Only SelectCommand is set by hand. InsertCommand stays unset, and the builder supplies
        ' it when Update needs it.
        lc_DAP_TMP.SelectCommand = lc_COM_TMP
        ' The builder produces its commands from the schema of this single-table select when
        ' Update asks for them. The select must therefore keep reading from one table.
        lc_CMB_TMP = New OleDbCommandBuilder(lc_DAP_TMP)

        '------------------------------------------------------------------------
        'Retrieve data
        lt_RPITM_TMP = New DataTable
        ' Fill must come before the first NewRow. It creates the RpIdentifier, Family, IdItem,
        ' LinNumber and ColNumber columns in the DataTable even when aRpItem has no rows, and
        ' NewRow copies that schema. Rows that Fill loads come back Unchanged, so the final Update
        ' leaves them alone and sends only the rows added below.
        lc_DAP_TMP.Fill(lt_RPITM_TMP)

        'Add row for identifier 2002
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Management_Label_2002
        ' Family decides how IdItem is read. Management rows take RpManagementItem members, Label
        ' rows take RpLabelItem members, Predefined and ContributionPlan rows take
        ' RpPredefinedItem members or 0, and Blank rows take 0. The journal, increasing,
        ' cumulative, deduction, holiday, date range, tax and dynamic average families take an id
        ' from a Find_IdCo* call.
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        ' IdItem is a constant enum member here, not a lookup, so this row's value is fixed at
        ' compile time and does not depend on the data behind ao_CNN.
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        ' LinNumber 0 is the first line. Across this method LinNumber takes only the values 0, 1
        ' and 2, and only reports 450 and 1806 use 2.
        lr_RPITM_ROW.Item("LinNumber") = 0
        ' ColNumber ranges from 0 to 6 across the whole method, so a report line here has at most
        ' seven slots.
        lr_RPITM_ROW.Item("ColNumber") = 1
        ' Rows.Add marks the row Added; nothing reaches aRpItem until Update at the end. The order
        ' of these blocks only decides the order of rows in the DataTable and the order in which
        ' Update sends them.
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Management_Label_2002
        ' Code_Name exists in both RpLabelItem and RpPredefinedItem. Here the Label family selects
        ' the label catalogue; the contribution reports further down use the predefined one.
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Label
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpLabelItem.Code_Name
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 2004
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Management_Increasing_2004
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.JournalIncreasing
        ' The lookup runs before this row is added and well before Update. If it throws, the
        ' exception leaves FillRpItem and none of the rows built so far are written.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.Pay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        ' Unlike report 2002, this report uses column 0, so the first looked-up id opens the line.
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Management_Increasing_2004
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.JournalIncreasing
        ' Same lookup with the NoPay anchor, placed one column to the right of the Pay id.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.NoPay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Management_Increasing_2004
        ' Columns 2 and 3 switch to the JournalManagement family with a constant item, so one line
        ' mixes looked-up ids and fixed management items.
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.JournalManagement
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.BaseDays
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Management_Increasing_2004
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.JournalManagement
        ' This row repeats the BaseDays item of column 2 in column 3; the two rows differ only in
        ' ColNumber.
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.BaseDays
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 2010
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        ' Report 2010 has only the Pay and NoPay pair in columns 0 and 1. They use
        ' JournalMediumIncreasing instead of JournalIncreasing, and there are no BaseDays columns.
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.ItemJournal_MediumIncreasing_2010
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.JournalMediumIncreasing
        ' The Pay id is looked up again instead of being reused from the 2004 rows. Each row makes
        ' its own Find_IdCoInc call, so the two reports store the same id only if the lookup
        ' answers the same way each time.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.Pay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.ItemJournal_MediumIncreasing_2010
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.JournalMediumIncreasing
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.NoPay)
        ' Every journal report in this method, from 2002 to 2011 and 2021, uses only LinNumber 0.
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 2003
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        ' Report 2003 copies the 2002 layout: EmployeeName in column 1, the Code_Name label in
        ' column 2, and no row in column 0.
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.ItemJournal_Increasing_2003
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.ItemJournal_Increasing_2003
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Label
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpLabelItem.Code_Name
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 2005
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        ' Report 2005 follows the 2004 layout, but columns 0 and 1 come from Find_IdCoCmp under
        ' JournalCumulative. It then repeats BaseDays in columns 2 and 3.
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Management_Cumulative_2005
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.JournalCumulative
        ' Cumulative ids come from Find_IdCoCmp, which is given a CmpAnchor instead of the
        ' IncAnchor used for the increasing rows above.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.Pay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Management_Cumulative_2005
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.JournalCumulative
        ' The NoPay cumulative id sits in column 1, in the same place as the NoPay increasing id
        ' of report 2004.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.NoPay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Management_Cumulative_2005
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.JournalManagement
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.BaseDays
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Management_Cumulative_2005
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.JournalManagement
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.BaseDays
        ' Column 3 again repeats the BaseDays item of column 2, as in report 2004.
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 2011
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        ' Report 2011 relates to 2005 as 2010 relates to 2004: only the Pay and NoPay cumulative
        ' ids in columns 0 and 1, here under JournalMediumCumulative.
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.ItemJournal_MediumCumulative_2011
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.JournalMediumCumulative
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.Pay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.ItemJournal_MediumCumulative_2011
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.JournalMediumCumulative
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.NoPay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 104
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_104
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_104
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        ' Predefined items come from RpPredefinedItem, a different enum from the management items.
        ' IdItem can hold values from either catalogue, and only Family tells them apart.
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.FirmCode
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'REG contribution
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_104
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        ' Deduction ids come from Find_IdCoDed with a DedAnchor and the literal "**" as third
        ' argument. Every Find_IdCoDed call in this method passes that same literal.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.OtherContributions, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        ' Column 2 starts the run of looked-up amounts. The firm code before it in column 1 is a
        ' fixed predefined item.
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'SOC contribution
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_104
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        ' The SocialSecurity id sits in column 3, right after the OtherContributions id in column
        ' 2; both use the DedConCan family.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.SocialSecurity, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Holidays contribution
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_104
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Holiday
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoLv(ao_CNN, cEnum.LvAnchor.Holidays)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'SOC contribution on CNC
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_104
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.CanDed
        ' The SOC adjustment uses the CanDed family rather than DedConCan, although its id also
        ' comes from Find_IdCoDed.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.SocialSecAdj, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        '13th Month - frequency
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_104
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.ContributionPlan
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.ThirteenthMonth_Frequency
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 6
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_104
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_104
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Code_Name
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_104
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Blank
        lr_RPITM_ROW.Item("IdItem") = 0
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_104
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.WorkInjuryInsurance, "**")
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_104
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.MediumHoliday
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoLv(ao_CNN, cEnum.LvAnchor.Holidays)
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_104
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.CanDed
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.OtherDirectDed, "**")
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_104
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Description
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 6
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 300
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_300
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_300
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.FirmCode
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'REG contribution
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_300
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.OtherContributions, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'SOC contribution
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_300
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.SocialSecurity, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Holidays contribution
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_300
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Holiday
        ' Holidays are again found through Find_IdCoLv, as in report 104.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoLv(ao_CNN, cEnum.LvAnchor.Holidays)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'SOC contribution on CNC
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_300
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.CanDed
        ' The SOC adjustment uses the same anchor, family and column as in report 104.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.SocialSecAdj, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_300
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Description
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 6
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_300
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_300
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Code_Name
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_300
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Blank
        lr_RPITM_ROW.Item("IdItem") = 0
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_300
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.WorkInjuryInsurance, "**")
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_300
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.MediumHoliday
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoLv(ao_CNN, cEnum.LvAnchor.Holidays)
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_300
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.CanDed
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.OtherDirectDed, "**")
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 301
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_301
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_301
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        ' The firm code keeps column 1, although the columns after it hold increasing ids instead
        ' of deduction ids.
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.FirmCode
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Increasing 1
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_301
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Increasing
        ' Increasing ids use Find_IdCoInc, the helper the journal reports use, but are stored
        ' under the plain Increasing family.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.Pay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Increasing 2
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_301
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Increasing
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.NoPay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Increasing 4
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_301
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Increasing
        ' The SickCNC id fills column 4. The inline comments skip number 3, but ColNumber still
        ' runs without a gap from 2 to 5.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.SickCNC)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Increasing 5
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_301
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Increasing
        ' GuaranteeFund ends the increasing ids at column 5, which leaves column 6 for the
        ' description.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.GuaranteeFund)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_301
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Description
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 6
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_301
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_301
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Code_Name
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_301
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.MediumIncreasing
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.Pay)
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_301
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.MediumIncreasing
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.NoPay)
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_301
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.MediumIncreasing
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.SickCNC)
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_301
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Increasing
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.Holidays)
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 302
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_302
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'REG contribution amount
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_302
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.OtherContributions, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'SOC contribution amount
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        ' The SOC amount follows REG directly in column 2. That is one column left of its place in
        ' reports 104 and 300, because this report has no firm code column.
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_302
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.SocialSecurity, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_302
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Blank
        lr_RPITM_ROW.Item("IdItem") = 0
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Bonus to be applied amount
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_302
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.CanDed
        ' The bonus-to-apply deduction is a CanDed row, the same family as the SOC adjustment
        ' beside it in column 5.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.BonusToApply, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_302
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.CanDed
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.SocialSecAdj, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_302
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Remarks
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 6
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_302
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Parental leave amount
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_302
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        ' Parental leave is looked up by DedAnchor like the other deductions and stored as
        ' DedConCan.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.ParentalLeaveDed, "**")
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_302
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.WorkInjuryInsurance, "**")
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_302
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.CanDed
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.WorkStoppageContrAmount, "**")
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_302
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.CanDed
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.OtherDirectDed, "**")
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 310
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_310
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_310
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 311
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_311
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_311
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 312
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_312
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_312
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 313
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_313
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_313
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 314
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_314
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_314
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 315
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        ' Report 315 closes the run of two-row reports that began at 310; all six use the
        ' identical pair of items.
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_315
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_315
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 320
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_320
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.ContributionPlan
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Param_Deductions_ContributionPlan
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_320
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.FirmCode
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'REG contribution
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_320
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.OtherContributions, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'SOC contribution
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_320
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.SocialSecurity, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Holidays contribution
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_320
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Holiday
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoLv(ao_CNN, cEnum.LvAnchor.Holidays)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'SOC contribution on CNC
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_320
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.CanDed
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.SocialSecAdj, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_320
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Description
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 6
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_320
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Code_Name
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_320
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Blank
        lr_RPITM_ROW.Item("IdItem") = 0
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_320
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.WorkInjuryInsurance, "**")
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_320
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.MediumHoliday
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoLv(ao_CNN, cEnum.LvAnchor.Holidays)
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_320
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.CanDed
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.OtherDirectDed, "**")
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 321
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_French_321
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.ContributionPlan
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Param_Deductions_ContributionPlan
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 400
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_400
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_400
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.FirmCode
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'REG contribution
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_400
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        ' REG and SOC keep columns 2 and 3, as in report 300.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.OtherContributions, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'SOC contribution
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_400
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.SocialSecurity, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_400
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.WorkInjuryInsurance, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_400
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Blank
        ' A Blank row with IdItem 0 marks column 5 as empty, and the description stays in column
        ' 6.
        lr_RPITM_ROW.Item("IdItem") = 0
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_400
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Description
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 6
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_400
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 401
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_401
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_401
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.FirmCode
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Increasing 1
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_401
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Increasing
        ' Same Pay anchor as report 301; the lookup runs again for this report.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.Pay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Increasing 2
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_401
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Increasing
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.NoPay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Increasing 4
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_401
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Increasing
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.SickCNC)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Increasing 5
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_401
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Increasing
        ' GuaranteeFund ends the increasing ids at column 5, as in report 301.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.GuaranteeFund)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_401
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Description
        ' The description takes column 6 as in report 301. Report 401 lacks only the second line
        ' of medium ids.
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 6
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_401
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 402
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_402
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_402
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.OtherContributions, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_402
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.SocialSecurity, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_402
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.WorkInjuryInsurance, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_402
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Blank
        ' The blank sits in column 4 here, one column left of where report 400 puts its blank.
        lr_RPITM_ROW.Item("IdItem") = 0
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_402
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.CanDed
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.SocialSecAdj, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_402
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        ' Remarks in column 6, the same choice as report 302.
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Remarks
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 6
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_402
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 410
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        ' Reports 410 to 415 repeat the two-row employee and firm pattern of 310 to 315 with the
        ' same fixed items.
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_410
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_410
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 411
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_411
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_411
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 412
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_412
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_412
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 413
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_413
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_413
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 414
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_414
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_414
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 415
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        ' Last of the 410 to 415 run; like the others it needs no lookup.
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_415
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_FirmToPerson_415
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 500
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        ' Report 500 is one line of five management items in columns 0 to 4: employee name, unit,
        ' and the folder unit, direction and level. Report 550 further down gets exactly the same
        ' five items.
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.EmployeeTF_500
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.EmployeeTF_500
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.Unit
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.EmployeeTF_500
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        ' The folder items follow unit in the same order report 550 uses.
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FolderUnit
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.EmployeeTF_500
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FolderDirection
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.EmployeeTF_500
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FolderLevel
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 501
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        ' Report 501 holds the employee name, date of birth, position and qualification in columns
        ' 0 to 3. Report 551 gets the same four items.
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.EmployeeTF_501
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.EmployeeTF_501
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.DateOfBirth
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.EmployeeTF_501
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.Position
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.EmployeeTF_501
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.Qualification
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 502
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        ' Report 502 pairs the employee name with the raise date and the first rating group in
        ' columns 1 and 2.
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.EmployeeTF_502
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.EmployeeTF_502
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        ' DateRaise and RatingGroup1 appear only in this report within this method.
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.DateRaise
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.EmployeeTF_502
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.RatingGroup1
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 503
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.EmployeeWorkPeriod_503
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.EmployeeWorkPeriod_503
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.EmployeeWorkPeriod_503
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EndWorkReason
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 504
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        ' Report 504 puts FirmCode_2, a RpManagementItem member separate from
        ' RpPredefinedItem.FirmCode, in column 1 next to the company name. Report 552 repeats
        ' these three items.
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.EmployeeTF_504
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.EmployeeTF_504
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmCode_2
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.EmployeeTF_504
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.CompanyName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 510
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CompanyAddress_510
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CompanyAddress_510
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.BaseDays
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 511
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CompanyLanguage_511
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CompanyLanguage_511
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.BaseDays
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 512
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CollectForm_512
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CollectForm_512
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.BaseDays
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 513
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.PayOrderForm_513
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.PayOrderForm_513
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.BaseDays
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 514
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.PayOrderList_514
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.PayOrderList_514
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.BaseDays
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 515
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        ' Report 515 ends the run of two-column reports that began at 510.
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CashReport_515
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CashReport_515
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.BaseDays
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 1142
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        ' Report 1142 is one line of seven slots. It holds the employee name, then DynamicAverage
        ' ids for OtherContributions, SocialSecurity, WorkInjuryInsurance and SupplementaryFund in
        ' columns 1 to 4, then two Blank rows in columns 5 and 6.
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.AverageDeductions_Dynamic_1142
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.AverageDeductions_Dynamic_1142
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DynamicAverage
        ' DynamicAverage is another family whose id comes from Find_IdCoDed. Report 1143 uses the
        ' same four anchors in the same columns.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.OtherContributions, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.AverageDeductions_Dynamic_1142
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DynamicAverage
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.SocialSecurity, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.AverageDeductions_Dynamic_1142
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DynamicAverage
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.WorkInjuryInsurance, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.AverageDeductions_Dynamic_1142
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DynamicAverage
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.SupplementaryFund, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.AverageDeductions_Dynamic_1142
        ' Columns 5 and 6 are both Blank, so the line still spans seven columns although only five
        ' carry content.
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Blank
        lr_RPITM_ROW.Item("IdItem") = 0
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.AverageDeductions_Dynamic_1142
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Blank
        lr_RPITM_ROW.Item("IdItem") = 0
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 6
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 1143
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        ' Report 1143 repeats report 1142 row for row except column 0, which holds the
        ' contribution-plan parameter instead of the employee name.
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.AverageDeductions_Dynamic_French_1143
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.ContributionPlan
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Param_Deductions_ContributionPlan
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.AverageDeductions_Dynamic_French_1143
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DynamicAverage
        ' The four DynamicAverage lookups repeat report 1142's, each running again for this
        ' report.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.OtherContributions, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.AverageDeductions_Dynamic_French_1143
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DynamicAverage
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.SocialSecurity, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.AverageDeductions_Dynamic_French_1143
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DynamicAverage
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.WorkInjuryInsurance, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.AverageDeductions_Dynamic_French_1143
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DynamicAverage
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.SupplementaryFund, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.AverageDeductions_Dynamic_French_1143
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Blank
        lr_RPITM_ROW.Item("IdItem") = 0
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.AverageDeductions_Dynamic_French_1143
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Blank
        lr_RPITM_ROW.Item("IdItem") = 0
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 6
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 114
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductionsCalculation_114
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductionsCalculation_114
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Fiscal_Monthly
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductionsCalculation_114
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Cumulative
        ' Cumulative ids come from Find_IdCoCmp as in report 2005, but under the plain Cumulative
        ' family.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.Pay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductionsCalculation_114
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Cumulative
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.NoPay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductionsCalculation_114
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Cumulative
        ' CmpAnchor.Tax goes to the cumulative lookup. It is a different call and enum from the
        ' TaxAnchor lookup in column 5.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.Tax)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductionsCalculation_114
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Tax
        ' Tax ids come from Find_IdCoTax with a TaxAnchor and the same "**" literal the deduction
        ' lookups pass. This report asks for FiscalOptMonth; reports 350, 370, 450, 650 and 651
        ' ask for Deductions.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoTax(ao_CNN, cEnum.TaxAnchor.FiscalOptMonth, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductionsCalculation_114
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.ContributionPlan
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.ThirteenthMonth_Frequency
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 6
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductionsCalculation_114
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductionsCalculation_114
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Code_Name
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductionsCalculation_114
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.MediumCumulative
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.Pay)
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductionsCalculation_114
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.MediumCumulative
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.NoPay)
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductionsCalculation_114
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Cumulative
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.Taxable)
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductionsCalculation_114
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = 0
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductionsCalculation_114
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = 0
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 6
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 350
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_350
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_350
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        ' Fiscal_Monthly takes the same slot as in report 114.
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Fiscal_Monthly
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_350
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Cumulative
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.Pay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_350
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Cumulative
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.NoPay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_350
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Cumulative
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.Tax)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_350
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Tax
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoTax(ao_CNN, cEnum.TaxAnchor.Deductions, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_350
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Blank
        lr_RPITM_ROW.Item("IdItem") = 0
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 6
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_350
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_350
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Code_Name
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_350
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.MediumCumulative
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.Pay)
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_350
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.MediumCumulative
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.NoPay)
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_350
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Cumulative
        ' The Taxable cumulative id again uses Cumulative rather than MediumCumulative, as in
        ' report 114.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.Taxable)
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_350
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = 0
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 360
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_360
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_360
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 361
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_361
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_361
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 362
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_362
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_362
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 363
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        ' Report 363 closes that run; none of these four needs a lookup.
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_363
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_363
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 370
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_370
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.ContributionPlan
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Param_Deductions_ContributionPlan
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_370
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Fiscal_Monthly
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_370
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Cumulative
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.Pay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_370
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Cumulative
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.NoPay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_370
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Cumulative
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.Tax)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_370
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Tax
        ' Deductions tax anchor in column 5, as in report 350.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoTax(ao_CNN, cEnum.TaxAnchor.Deductions, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_370
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.ContributionPlan
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.ThirteenthMonth_Frequency
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 6
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_370
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Code_Name
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_370
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.MediumCumulative
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.Pay)
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_370
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.MediumCumulative
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.NoPay)
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_370
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Cumulative
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.Taxable)
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_370
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = 0
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 371
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalDeductions_French_371
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.ContributionPlan
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Param_Deductions_ContributionPlan
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        '--------------------------------------------------------------------------
        'Add row for identifier 2302
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.SocialSecBase_ChinginDaysByFirmPersonGroup_2302
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DateRange
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoLv(ao_CNN, cEnum.LvAnchor.Holidays)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.SocialSecBase_ChinginDaysByFirmPersonGroup_2302
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DateRange
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoLv(ao_CNN, cEnum.LvAnchor.Date_2)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.SocialSecBase_ChinginDaysByFirmPersonGroup_2302
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DateRange
        ' Date_3 completes the three DateRange columns.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoLv(ao_CNN, cEnum.LvAnchor.Date_3)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 450
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.YearSummary_450
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.YearSummary_450
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Cumulative
        ' The Pay and NoPay cumulative ids take columns 1 and 2, directly after the employee name.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.Pay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.YearSummary_450
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Cumulative
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.NoPay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.YearSummary_450
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Fiscal_Monthly
        ' The fiscal monthly item moves to column 3 here, after the two cumulative ids; report 114
        ' puts it in column 1.
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.YearSummary_450
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Tax
        ' The Deductions tax id sits in column 4, one column left of its place in reports 350 and
        ' 370.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoTax(ao_CNN, cEnum.TaxAnchor.Deductions, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.YearSummary_450
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Blank
        lr_RPITM_ROW.Item("IdItem") = 0
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.YearSummary_450
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Description
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 6
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.YearSummary_450
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.YearSummary_450
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.Department
        ' LinNumber 2 adds a third line that holds only the department.
        lr_RPITM_ROW.Item("LinNumber") = 2
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 460
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalSummary_460
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalSummary_460
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        '-----------------------------
        'Add row for identifier 461
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalSummary_461
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalSummary_461
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        '-----------------------------
        'Add row for identifier 462
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalSummary_462
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalSummary_462
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        '-----------------------------
        'Add row for identifier 463
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        ' Report 463 is the last of these fixed two-row summaries.
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalSummary_463
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.FiscalSummary_463
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        '-----------------------------
        'Add row for identifier 550
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        ' Report 550 takes the same five management items in the same columns as report 500.
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.TFCard_550
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.TFCard_550
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.Unit
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.TFCard_550
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FolderUnit
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.TFCard_550
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FolderDirection
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.TFCard_550
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FolderLevel
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 551
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        ' Report 551 copies the four items of report 501 column for column.
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.TFAddress_551
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.TFAddress_551
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.DateOfBirth
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.TFAddress_551
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.Position
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.TFAddress_551
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.Qualification
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        '-----------------------------
        'Add row for identifier 552
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        ' Report 552 repeats report 504: employee name, FirmCode_2 and company name in columns 0
        ' to 2.
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.TFFiscalData_552
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.TFFiscalData_552
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmCode_2
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.TFFiscalData_552
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.CompanyName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        '-----------------------------
        'Add row for identifier 560
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.ForfeitContribs_By_BirthPlace_2001_560
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.ForfeitContribs_By_BirthPlace_2001_560
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.BaseDays
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        '-----------------------------
        'Add row for identifier 561
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.ForfeitAccounts_By_BirthPlace_2001_561
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.ForfeitAccounts_By_BirthPlace_2001_561
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.BaseDays
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        '-----------------------------
        'Add row for identifier 562
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.ForfeitContribs_By_FiscalCode_2000_562
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.ForfeitContribs_By_FiscalCode_2000_562
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.BaseDays
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        '-----------------------------
        'Add row for identifier 563
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        ' Report 563 completes the four two-column reports of this group.
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.ForfeitAccounts_By_FiscalCode_2000_563
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeName
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.ForfeitAccounts_By_FiscalCode_2000_563
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.BaseDays
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 600
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedInc_600
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Increasing
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.Pay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedInc_600
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Increasing
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.NoPay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedInc_600
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        ' The firm code sits in column 2, after the two increasing ids, rather than in column 1 as
        ' in the contribution reports.
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.FirmCode
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedInc_600
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.OtherContributions, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedInc_600
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        ' FirmIntegration and OtherCharges are used only by reports 600 and 601 in this method;
        ' they are looked up the same way as the other deductions.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.FirmIntegration, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedInc_600
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.OtherCharges, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedInc_600
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Blank
        lr_RPITM_ROW.Item("IdItem") = 0
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 6
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedInc_600
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.MediumIncreasing
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.Pay)
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedInc_600
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.MediumIncreasing
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.NoPay)
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedInc_600
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Code_Name
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedInc_600
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.SupplementaryFund, "**")
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedInc_600
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.SocialSecurity, "**")
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedInc_600
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.WorkInjuryInsurance, "**")
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedInc_600
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Blank
        ' Both lines of report 600 end with a Blank in column 6.
        lr_RPITM_ROW.Item("IdItem") = 0
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 6
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 601
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        ' Report 601 is built row for row like report 600, with the same families, anchors and
        ' positions. Only RpIdentifier differs, and every lookup runs again.
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedMedInc_601
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Increasing
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.Pay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedMedInc_601
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Increasing
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.NoPay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedMedInc_601
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.FirmCode
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedMedInc_601
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.OtherContributions, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedMedInc_601
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.FirmIntegration, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedMedInc_601
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.OtherCharges, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedMedInc_601
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Blank
        lr_RPITM_ROW.Item("IdItem") = 0
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 6
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedMedInc_601
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.MediumIncreasing
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.Pay)
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedMedInc_601
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.MediumIncreasing
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.NoPay)
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedMedInc_601
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Code_Name
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedMedInc_601
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.SupplementaryFund, "**")
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedMedInc_601
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.SocialSecurity, "**")
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedMedInc_601
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.DedConCan
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoDed(ao_CNN, cEnum.DedAnchor.WorkInjuryInsurance, "**")
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedMedInc_601
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Blank
        lr_RPITM_ROW.Item("IdItem") = 0
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 6
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 650
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_650
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Cumulative
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.Pay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_650
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Increasing
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.NoPay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_650
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        ' Fiscal_Monthly sits in column 2, after the two id columns.
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Fiscal_Monthly
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_650
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        ' These Predefined rows take parameter items from RpPredefinedItem, so their ids are fixed
        ' enum members, not lookups.
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Param_Deductions_Reimbursing_Release
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_650
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Param_Deductions_Offset_IRPEF_Employee
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_650
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Tax
        ' Deductions tax id in column 5, the same lookup reports 350, 370 and 450 make.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoTax(ao_CNN, cEnum.TaxAnchor.Deductions, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_650
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Description
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 6
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_650
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.MediumCumulative
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.Pay)
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_650
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.MediumCumulative
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.NoPay)
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_650
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Code_Name
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_650
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Param_Deductions_VariationFund_Contribution
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_650
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Param_Deductions_Offset_IRPEF_Employer
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_650
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Blank
        lr_RPITM_ROW.Item("IdItem") = 0
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_650
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Blank
        lr_RPITM_ROW.Item("IdItem") = 0
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 6
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add row for identifier 651
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        ' Report 651 repeats report 650 row for row and column for column; only the RpIdentifier
        ' changes.
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_French_651
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Cumulative
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.Pay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_French_651
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Increasing
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.NoPay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_French_651
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Fiscal_Monthly
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_French_651
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Param_Deductions_Reimbursing_Release
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_French_651
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Param_Deductions_Offset_IRPEF_Employee
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_French_651
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Tax
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoTax(ao_CNN, cEnum.TaxAnchor.Deductions, "**")
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_French_651
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Description
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 6
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_French_651
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.MediumCumulative
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.Pay)
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_French_651
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.MediumCumulative
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoCmp(ao_CNN, cEnum.CmpAnchor.NoPay)
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_French_651
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Code_Name
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_French_651
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Param_Deductions_VariationFund_Contribution
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 3
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_French_651
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Predefined
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpPredefinedItem.Param_Deductions_Offset_IRPEF_Employer
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 4
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_French_651
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Blank
        lr_RPITM_ROW.Item("IdItem") = 0
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 5
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.CumulatedFiscal_French_651
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Blank
        lr_RPITM_ROW.Item("IdItem") = 0
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 6
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)


        'Add row for identifier 1806
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        ' Report 1806 is a grid of three lines by three columns, nine rows. Column 0 holds a
        ' management item on each line: employee code, firm name and end-of-work reason. Columns 1
        ' and 2 hold RpContributionItem members under the Contribution family.
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_By_Types_1806
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        ' EmployeeCode is used only by this report in this method.
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EmployeeCode
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_By_Types_1806
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Contribution
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpContributionItem.CNC_To_Recover
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_By_Types_1806
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Contribution
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpContributionItem.ULO_To_Recover
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_By_Types_1806
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.FirmName
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_By_Types_1806
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Contribution
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpContributionItem.CNC_Accident
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_By_Types_1806
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Contribution
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpContributionItem.CNC_Recovered
        lr_RPITM_ROW.Item("LinNumber") = 1
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_By_Types_1806
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Management
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpManagementItem.EndWorkReason
        lr_RPITM_ROW.Item("LinNumber") = 2
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_By_Types_1806
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Contribution
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpContributionItem.ULO_Accident
        lr_RPITM_ROW.Item("LinNumber") = 2
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.Contributions_By_Types_1806
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.Contribution
        lr_RPITM_ROW.Item("IdItem") = cEnumB.RpContributionItem.ULO_Recovered
        lr_RPITM_ROW.Item("LinNumber") = 2
        lr_RPITM_ROW.Item("ColNumber") = 2
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        'Add rows for identifier 2021
        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        ' Report 2021 gets only the Pay and NoPay increasing ids under JournalMediumIncreasing,
        ' the same two rows as report 2010.
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.ItemJournal_INAIL_TFR_2021
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.JournalMediumIncreasing
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.Pay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 0
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        lr_RPITM_ROW = lt_RPITM_TMP.NewRow
        lr_RPITM_ROW.Item("RpIdentifier") = cEnumR.RpIdentifier.ItemJournal_INAIL_TFR_2021
        lr_RPITM_ROW.Item("Family") = cEnumB.RpItemFamily.JournalMediumIncreasing
        ' After this NoPay row the DataTable holds every item this method adds, 328 new rows, all
        ' still unsaved.
        lr_RPITM_ROW.Item("IdItem") = Find_IdCoInc(ao_CNN, cEnum.IncAnchor.NoPay)
        lr_RPITM_ROW.Item("LinNumber") = 0
        lr_RPITM_ROW.Item("ColNumber") = 1
        lt_RPITM_TMP.Rows.Add(lr_RPITM_ROW)

        ' Update sends one INSERT, generated by lc_CMB_TMP, for each row in the Added state and
        ' skips the Unchanged rows that Fill loaded. Nothing here compares the new rows with
        ' existing ones, so each call appends the full set again. A row rejected by the table's
        ' own constraints makes Update throw.
        lc_DAP_TMP.Update(lt_RPITM_TMP)

    End Sub

#End Region

#End Region


End Class
