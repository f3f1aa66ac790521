' Lets the user place pay, tax, deduction and net pay items into three job-allocation lists, and
' stores those lists and three checkbox options as settings through clsEx. Load fills the
' candidate list LvPay and the parallel mo_ItemAL from fixed Apply to All rows and the company
' tables, then rebuilds the three right-hand lists by matching saved family and id pairs against
' mo_ItemAL. The add buttons copy the selected LvPay row into one list after the sort, limit and
' duplicate checks, and the remove and clear buttons take rows out again. Every close, from the
' Close button or otherwise, goes through CheckNetPayFormat, which tests where net pay sits
' against chkNetPay and only then calls Save. Save reduces each list, writes every setting, sets
' mb_OkToClose and closes, so that the Closing handler lets the form go and pops the form stack.
#Region " Options: Option Strict On "
    Option Explicit On 
    Option Strict On
#End Region

#Region " Imports "
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnumN
Imports RenbeTix.Support.cEnum
Imports System.Data.OleDb
Imports System.ComponentModel
Imports RenbeTix.Support.cEnumN.gaWhichExports
Imports RenbeTix.Support.cEnumN.gsText
Imports RenbeTix.frmExOp
Imports RenbeTix.frmExGrossPayOp
Imports RenbeTix.frmExDetailOp
Imports RenbeTix.Support.cEnumD
#End Region

''' <summary>
''' Dialog that sorts pay, tax and deduction items into three lists: summarize on one job
''' (LvOneJob), summarize on multi jobs (LvMultiJob) and assign the record to one job (LvAssign).
''' LvPay offers the candidates. Each row carries five subitems: title, Dr/Cr, family, item id, and
''' the income Calculation or TaxDed value. An item is identified by family plus id and may sit in
''' at most one of the three lists. Each list is saved as colon-separated "family,id,value:"
''' entries, under keys ending in Py for employees and Pa for recipients.
''' </summary>
Public Class frmExDetailOp_Expand

#Region " Variables "
    ''' <summary>
    ''' Set once in the constructor. Texts, queries, setting keys and help topics all branch on it.
    ''' Most Select Case blocks here name only Employees and Recipients, so any other value takes
    ''' none of those branches.
    ''' </summary>
    Private me_Category As ExCategory
    ''' <summary>
    ''' Every setting read or written by this form goes through this object, by GetSetting with a
    ''' default or by SaveSetting, and so does the FillAccounts call in Load. The form uses the
    ''' object but never creates it.
    ''' </summary>
    Private mo_Ex As clsEx

    ''' <summary>
    ''' One LoadType per LvPay row, added in the same order. Load uses it to turn saved family/id
    ''' pairs back into display rows.
    ''' </summary>
    Private mo_ItemAL As New ArrayList
    ''' <summary>
    ''' Warning text for the 18-item limit, built at the end of Load.
    ''' </summary>
    Private ms_text As String
    ''' <summary>
    ''' Set only by Save. While it is False, every close attempt is cancelled and routed through
    ''' CheckNetPayFormat.
    ''' </summary>
    Private mb_OkToClose As Boolean
    ''' <summary>
    ''' Only EmployeesOrRecipients changes behaviour here: it lets Net Pay into the assign list
    ''' without the sort check.
    ''' </summary>
    Private me_Breakout As cEnumB.Breakout
#End Region

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' ae_Category picks the texts, queries and setting keys for Employees or Recipients. Top and
    ''' Left are set 50 pixels past ao_Location.
    ''' </summary>
    Friend Sub New(ByVal ae_Category As ExCategory, ByVal ae_Breakout As cEnumB.Breakout, ByVal ao_Ex As clsEx, ByVal ao_Location As System.Drawing.Point)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        me_Category = ae_Category
        ' Read only by btnAddAssign, where it decides whether the sort check applies to the assign
        ' list at all.
        me_Breakout = ae_Breakout
        mo_Ex = ao_Ex

        Me.Top = ao_Location.Y + 50
        Me.Left = ao_Location.X + 50
    End Sub

#End Region

#Region " Form Events "

#Region " Form - Load "
    ''' <summary>
    ''' Mirror of the five LvPay subitems for one row. Structure assignment copies the value, and
    ''' ArrayList.Add boxes a copy, so reusing the type variable for the next row leaves earlier
    ''' entries unchanged.
    ''' </summary>
    Private Structure LoadType
        Dim Title As String
        Dim Debit_Credit As String
        Dim Family As String
        Dim IdItem As String
        ''' <summary>
        ''' Holds the income Calculation code for income rows, the TaxDed code for deduction and tax
        ''' rows, and "1" for the Apply to All rows and the Net Pay row.
        ''' </summary>
        Dim IncCalc_TaxDed As String
    End Structure
    ''' <summary>
    ''' Builds LvPay in a fixed order: the Apply to All rows first, then items read from the company
    ''' tables. It then restores the three right-hand lists from the saved settings. Nothing is
    ''' written back here.
    ''' </summary>
    Private Sub frmExDetailOp_Expand_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' One command, one adapter and one table serve every query in a category branch. Between
        ' queries, only CommandText and the table's rows change.
        Dim lo_Command As OleDbCommand
        Dim lo_DataAdapter As OleDbDataAdapter
        Dim lo_DataTable As DataTable
        Dim lo_DataRow As DataRow
        Dim la_Item() As String
        Dim larr() As String
        Dim ls_larr As String
        ' Used both to build each new row and as the For Each variable when saved lists are
        ' restored. For Each unboxes each mo_ItemAL entry into it.
        Dim type As LoadType

        ' These stay empty when the category matches neither branch below, and then the restore
        ' loops add nothing to the right-hand lists.
        Dim ls_AssignOne As String = ""
        Dim ls_OneJob As String = ""
        Dim ls_MultiJob As String = ""

        ' Category decides the window caption, the checkbox caption, the assign column header, and
        ' whether the three checkboxes read Py or Pa keys.
        Select Case Me.me_Category
            Case ExCategory.Employees
                Me.Text = "Universal Export Payroll Detail Options"
                Me.chkNetPay.Text = "Breakdown net pay by employee jobs."
                Me.ColumnHeader5.Text = "3.  Assign Employee Record to One Job"
                ' Checkbox settings default to "0", which is False. Save stores CStr(Boolean),
                ' that is "True" or "False", and CBool reads that back. Setting chkNetPay.Checked
                ' here raises chkNetPay_CheckedChanged, but the right-hand lists hold no items
                ' yet, so none of its conflict checks can trigger.
                Me.chkNetPay.Checked = CBool(mo_Ex.GetSetting("Allocate Net PayPy", "0"))
                Me.chkLeaveJobBlank.Checked = CBool(mo_Ex.GetSetting("Blank One JobPy", "0"))
                ' Load and Save must use the same key for each category, or this checkbox would
                ' come back unchecked every time the form is opened. Employees use a Deductions
                ' key here, and Recipients use a Taxes key.
                Me.chkNoAllocation.Checked = CBool(mo_Ex.GetSetting("No Allocation DeductionsPy", "0"))
            Case ExCategory.Recipients
                Me.Text = "Universal Export Form 1099 Detail Options"
                Me.chkNetPay.Text = "Breakdown net pay by recipient jobs."
                Me.ColumnHeader5.Text = "3.  Assign Recipient Record to One Job"
                Me.chkNetPay.Checked = CBool(mo_Ex.GetSetting("Allocate Net PayPa", "0"))
                Me.chkLeaveJobBlank.Checked = CBool(mo_Ex.GetSetting("Blank One JobPa", "0"))
                Me.chkNoAllocation.Checked = CBool(mo_Ex.GetSetting("No Allocation TaxesPa", "0"))
        End Select
        ' Clearing first keeps mo_ItemAL and LvPay in step row for row if Load runs again.
        mo_ItemAL.Clear()
        Me.LvPay.Items.Clear()
        ' Stored as the integer value of ExModifier, and a missing setting means ExportData_Both.
        ' A non-numeric stored value makes CInt throw.
        Dim le_Modifier As ExModifier = CType(CInt(mo_Ex.GetSetting("Export Data", CStr(ExModifier.ExportData_Both))), ExModifier)
        Select Case Me.me_Category
            Case ExCategory.Employees
                ' The category is passed as a constant in each branch, so a category that is
                ' neither of these skips the call completely.
                mo_Ex.FillAccounts(ExCategory.Employees, le_Modifier)
            Case ExCategory.Recipients
                mo_Ex.FillAccounts(ExCategory.Recipients, le_Modifier)
        End Select
        Dim type2 As LoadType
        type2 = New LoadType 'Call New when starting any dimension of a structure
        ' Copying in a fresh LoadType resets every field to Nothing, so no field carries over from
        ' the previous row when a branch below leaves one unset.
        type = type2
        ' A new ListViewItem already has subitem 0. Setting its text gives the title column, and
        ' each Add appends columns 1 to 4 in the order that the add buttons, Save and
        ' CheckNetPayFormat read them by index.
        Dim li_Item As New ListViewItem
        ' Apply to All rows use Family "All" and the ppExpandExport value as their id. Save
        ' recognises them by that id and writes them as "All,<id>,0:".
        li_Item.SubItems(0).Text = "Apply to All Debits"
        type.Title = "Apply to All Debits"
        ' The Dr or Cr text is only shown and copied. Save and CheckNetPayFormat never read
        ' subitem 1, and they decide the debit or credit side from the family and the Apply to All
        ' id.
        li_Item.SubItems.Add("Dr")
        type.Debit_Credit = "Dr"
        li_Item.SubItems.Add("All")
        type.Family = "All"
        ' CStr of an enum value gives its underlying number as text. That numeric text is the id
        ' Save later parses with CInt and compares against ppExpandExport.
        li_Item.SubItems.Add(CStr(ppExpandExport.ApplyAllDebit_EE).Trim)
        type.IdItem = CStr(ppExpandExport.ApplyAllDebit_EE).Trim
        ' Save skips rows with family "All" in its second pass and writes a fixed ",0:" for them,
        ' so this "1" is shown and copied but never parsed.
        li_Item.SubItems.Add("1")
        type.IncCalc_TaxDed = "1"
        Me.LvPay.Items.Add(li_Item)
        Me.mo_ItemAL.Add(type)

        type2 = New LoadType
        type = type2
        ' Each row gets a new ListViewItem, because one item cannot sit in a ListView twice.
        ' Reusing the old object would make Add throw.
        li_Item = New ListViewItem
        li_Item.SubItems(0).Text = "Apply to All Credits"
        type.Title = "Apply to All Credits"
        li_Item.SubItems.Add("Cr")
        type.Debit_Credit = "Cr"
        li_Item.SubItems.Add("All")
        type.Family = "All"
        li_Item.SubItems.Add(CStr(ppExpandExport.ApplyAllCredit_EE).Trim)
        type.IdItem = CStr(ppExpandExport.ApplyAllCredit_EE).Trim
        li_Item.SubItems.Add("1")
        type.IncCalc_TaxDed = "1"
        Me.LvPay.Items.Add(li_Item)
        Me.mo_ItemAL.Add(type)
        'Debit
        type2 = New LoadType
        ' The income debit row differs between categories only in its title. Its family and id are
        ' the same for both, so saved entries for both categories share the same Apply to All ids.
        type = type2
        li_Item = New ListViewItem
        Select Case Me.me_Category
            Case ExCategory.Employees
                li_Item.SubItems(0).Text = "Apply to All Income Debits"
                type.Title = "Apply to All Income Debits"
            Case ExCategory.Recipients
                li_Item.SubItems(0).Text = "Apply to All Compensation Debits"
                type.Title = "Apply to All Compensation Debits"
        End Select
        li_Item.SubItems.Add("Dr")
        type.Debit_Credit = "Dr"
        li_Item.SubItems.Add("All")
        type.Family = "All"
        li_Item.SubItems.Add(CStr(ppExpandExport.ApplyAllIncDebit_EE).Trim)
        type.IdItem = CStr(ppExpandExport.ApplyAllIncDebit_EE).Trim
        li_Item.SubItems.Add("1")
        type.IncCalc_TaxDed = "1"
        Me.LvPay.Items.Add(li_Item)
        Me.mo_ItemAL.Add(type)
        'Credit
        type2 = New LoadType
        type = type2
        li_Item = New ListViewItem
        Select Case Me.me_Category
            Case ExCategory.Employees
                li_Item.SubItems(0).Text = "Apply to All Income Credits"
                type.Title = "Apply to All Income Credits"
            Case ExCategory.Recipients
                li_Item.SubItems(0).Text = "Apply to All Compensation Credits"
                type.Title = "Apply to All Compensation Credits"
        End Select
        li_Item.SubItems.Add("Cr")
        type.Debit_Credit = "Cr"
        li_Item.SubItems.Add("All")
        type.Family = "All"
        li_Item.SubItems.Add(CStr(ppExpandExport.ApplyAllIncCredit_EE).Trim)
        type.IdItem = CStr(ppExpandExport.ApplyAllIncCredit_EE).Trim
        li_Item.SubItems.Add("1")
        type.IncCalc_TaxDed = "1"
        Me.LvPay.Items.Add(li_Item)
        Me.mo_ItemAL.Add(type)
        'Employees Only
        If Me.me_Category = ExCategory.Employees Then
            'Debit
            type2 = New LoadType
            ' Recipients get no tax or deduction debit rows here. Their only tax items are the
            ' aCoTax credits added further down.
            type = type2
            li_Item = New ListViewItem
            li_Item.SubItems(0).Text = "Apply to All Tax/Deduction Debits"
            type.Title = "Apply to All Tax/Deduction Debits"
            li_Item.SubItems.Add("Dr")
            type.Debit_Credit = "Dr"
            li_Item.SubItems.Add("All")
            type.Family = "All"
            li_Item.SubItems.Add(CStr(ppExpandExport.ApplyAllTaxDedDebit_EE).Trim)
            type.IdItem = CStr(ppExpandExport.ApplyAllTaxDedDebit_EE).Trim
            li_Item.SubItems.Add("1")
            type.IncCalc_TaxDed = "1"
            Me.LvPay.Items.Add(li_Item)
            Me.mo_ItemAL.Add(type)
        End If

        'Credit
        type2 = New LoadType
        type = type2
        li_Item = New ListViewItem
        li_Item.SubItems(0).Text = "Apply to All Tax/Deduction Credits"
        type.Title = "Apply to All Tax/Deduction Credits"
        li_Item.SubItems.Add("Cr")
        type.Debit_Credit = "Cr"
        li_Item.SubItems.Add("All")
        type.Family = "All"
        li_Item.SubItems.Add(CStr(ppExpandExport.ApplyAllTaxDedCredit_EE).Trim)
        type.IdItem = CStr(ppExpandExport.ApplyAllTaxDedCredit_EE).Trim
        li_Item.SubItems.Add("1")
        type.IncCalc_TaxDed = "1"
        Me.LvPay.Items.Add(li_Item)
        Me.mo_ItemAL.Add(type)

        'Rate Debit

        type2 = New LoadType
        type = type2
        li_Item = New ListViewItem
        Select Case Me.me_Category
            Case ExCategory.Employees
                li_Item.SubItems(0).Text = "Apply to All Rate Income Debits"
                type.Title = "Apply to All Rate Income Debits"

            Case ExCategory.Recipients
                li_Item.SubItems(0).Text = "Apply to All Rate Compensation Debits"
                type.Title = "Apply to All Rate Compensation Debits"
        End Select

        li_Item.SubItems.Add("Dr")
        type.Debit_Credit = "Dr"
        li_Item.SubItems.Add("All")
        type.Family = "All"
        li_Item.SubItems.Add(CStr(ppExpandExport.ApplyAllRateIncDebit_EE).Trim)
        type.IdItem = CStr(ppExpandExport.ApplyAllRateIncDebit_EE).Trim
        li_Item.SubItems.Add("1")
        type.IncCalc_TaxDed = "1"
        Me.LvPay.Items.Add(li_Item)
        Me.mo_ItemAL.Add(type)
        'Rate Credit
        type2 = New LoadType
        type = type2
        li_Item = New ListViewItem
        Select Case Me.me_Category
            Case ExCategory.Employees
                li_Item.SubItems(0).Text = "Apply to All Rate  Income Credits"
                type.Title = "Apply to All Rate Income Credits"
            Case ExCategory.Recipients
                li_Item.SubItems(0).Text = "Apply to All Rate Compensation Credits"
                type.Title = "Apply to All Rate Compensation Credits"
        End Select
        li_Item.SubItems.Add("Cr")
        type.Debit_Credit = "Cr"
        li_Item.SubItems.Add("All")
        type.Family = "All"
        li_Item.SubItems.Add(CStr(ppExpandExport.ApplyAllRateIncCredit_EE).Trim)
        type.IdItem = CStr(ppExpandExport.ApplyAllRateIncCredit_EE).Trim
        li_Item.SubItems.Add("1")
        type.IncCalc_TaxDed = "1"
        Me.LvPay.Items.Add(li_Item)
        Me.mo_ItemAL.Add(type)
        'NonRate Debit
        type2 = New LoadType
        type = type2
        li_Item = New ListViewItem
        Select Case Me.me_Category
            Case ExCategory.Employees
                li_Item.SubItems(0).Text = "Apply to All Non-Rate Income Debits"
                type.Title = "Apply to All Non-Rate Income Debits"
            Case ExCategory.Recipients
                li_Item.SubItems(0).Text = "Apply to All Non-Rate Compensation Debits"
                type.Title = "Apply to All Non-Rate Compensation Debits"
        End Select
        li_Item.SubItems.Add("Dr")
        type.Debit_Credit = "Dr"
        li_Item.SubItems.Add("All")
        type.Family = "All"
        li_Item.SubItems.Add(CStr(ppExpandExport.ApplyAllNonRateIncDebit_EE).Trim)
        type.IdItem = CStr(ppExpandExport.ApplyAllNonRateIncDebit_EE).Trim
        li_Item.SubItems.Add("1")
        type.IncCalc_TaxDed = "1"
        Me.LvPay.Items.Add(li_Item)
        Me.mo_ItemAL.Add(type)
        'NonRate Credit
        type2 = New LoadType
        type = type2
        li_Item = New ListViewItem
        Select Case Me.me_Category
            Case ExCategory.Employees
                li_Item.SubItems(0).Text = "Apply to All Non-Rate Income Credits"
                type.Title = "Apply to All Non-Rate Income Credits"
            Case ExCategory.Recipients
                li_Item.SubItems(0).Text = "Apply to All Non-Rate Compensation Credits"
                type.Title = "Apply to All Non-Rate Compensation Credits"
        End Select
        li_Item.SubItems.Add("Cr")
        type.Debit_Credit = "Cr"
        li_Item.SubItems.Add("All")
        type.Family = "All"
        li_Item.SubItems.Add(CStr(ppExpandExport.ApplyAllNonRateIncCredit_EE).Trim)
        type.IdItem = CStr(ppExpandExport.ApplyAllNonRateIncCredit_EE).Trim
        li_Item.SubItems.Add("1")
        type.IncCalc_TaxDed = "1"
        Me.LvPay.Items.Add(li_Item)
        Me.mo_ItemAL.Add(type)
        'Employees Only
        If Me.me_Category = ExCategory.Employees Then
            'Tax Debit
            type2 = New LoadType
            ' The Tax and Deduction apply-alls are narrower than Tax/Deduction. Save drops them
            ' when All Debits or All Tax/Deduction Debits sits in the same list.
            type = type2
            li_Item = New ListViewItem
            li_Item.SubItems(0).Text = "Apply to All Tax Debits"
            type.Title = "Apply to All Tax Debits"
            li_Item.SubItems.Add("Dr")
            type.Debit_Credit = "Dr"
            li_Item.SubItems.Add("All")
            type.Family = "All"
            li_Item.SubItems.Add(CStr(ppExpandExport.ApplyAllTaxDebit_EE).Trim)
            type.IdItem = CStr(ppExpandExport.ApplyAllTaxDebit_EE).Trim
            li_Item.SubItems.Add("1")
            type.IncCalc_TaxDed = "1"
            Me.LvPay.Items.Add(li_Item)
            Me.mo_ItemAL.Add(type)
        End If
        'Tax Credit
        type2 = New LoadType
        ' The Tax Credits row is added for both categories, and for recipients it is the apply-all
        ' that covers their Tax_RE credits.
        type = type2
        li_Item = New ListViewItem
        li_Item.SubItems(0).Text = "Apply to All Tax Credits"
        type.Title = "Apply to All Tax Credits"
        li_Item.SubItems.Add("Cr")
        type.Debit_Credit = "Cr"
        li_Item.SubItems.Add("All")
        type.Family = "All"
        li_Item.SubItems.Add(CStr(ppExpandExport.ApplyAllTaxCredit_EE).Trim)
        type.IdItem = CStr(ppExpandExport.ApplyAllTaxCredit_EE).Trim
        li_Item.SubItems.Add("1")
        type.IncCalc_TaxDed = "1"
        Me.LvPay.Items.Add(li_Item)
        Me.mo_ItemAL.Add(type)

        'Employees Only

        If Me.me_Category = ExCategory.Employees Then
            'Deduction Debit
            type2 = New LoadType
            type = type2
            li_Item = New ListViewItem
            li_Item.SubItems(0).Text = "Apply to All Deduction Debits"
            type.Title = "Apply to All Deduction Debits"
            li_Item.SubItems.Add("Dr")
            type.Debit_Credit = "Dr"
            li_Item.SubItems.Add("All")
            type.Family = "All"
            li_Item.SubItems.Add(CStr(ppExpandExport.ApplyAllDedDebit_EE).Trim)
            type.IdItem = CStr(ppExpandExport.ApplyAllDedDebit_EE).Trim
            li_Item.SubItems.Add("1")
            type.IncCalc_TaxDed = "1"
            Me.LvPay.Items.Add(li_Item)
            Me.mo_ItemAL.Add(type)
        End If

        'Deduction Credit
        type2 = New LoadType
        ' Deduction credits are offered to both categories, although recipients have no deduction
        ' rows from the company tables.
        type = type2
        li_Item = New ListViewItem
        li_Item.SubItems(0).Text = "Apply to All Deduction Credits"
        type.Title = "Apply to All Deduction Credits"
        li_Item.SubItems.Add("Cr")
        type.Debit_Credit = "Cr"
        li_Item.SubItems.Add("All")
        type.Family = "All"
        li_Item.SubItems.Add(CStr(ppExpandExport.ApplyAllDedCredit_EE).Trim)
        type.IdItem = CStr(ppExpandExport.ApplyAllDedCredit_EE).Trim
        li_Item.SubItems.Add("1")
        type.IncCalc_TaxDed = "1"
        Me.LvPay.Items.Add(li_Item)
        Me.mo_ItemAL.Add(type)
        ' The company-table rows follow the Apply to All rows. Employees get fourteen apply-alls
        ' and Recipients get eleven, because the three debit rows for tax and deduction are
        ' Employees only.
        Select Case me_Category

            Case ExCategory.Employees
                'Debits and/or credits
                lo_Command = New OleDbCommand
                ' Only active rows are listed, in ListPosition order. A saved entry whose item is
                ' no longer active finds no match in mo_ItemAL. It is then left out of its list on
                ' load, and so out of the settings at the next Save.
                lo_Command.Connection = go_Company.Connection
                ' A new table starts with no columns, and the first Fill creates them from the
                ' query.
                lo_DataTable = New DataTable
                lo_DataAdapter = New OleDbDataAdapter
                ' Only enum values are joined into this text, each as its number. Status is tested
                ' against cEmployeeStatus.Active in every query of this form, for both categories.
                lo_Command.CommandText = "SELECT Id, Title, Calculation " _
                        & "FROM aCoInc " _
                        & "WHERE Status = " & CStr(cEmployeeStatus.Active) _
                        & " ORDER BY ListPosition"
                lo_DataAdapter.SelectCommand = lo_Command
                ' Fill opens the connection if it is closed and closes it again afterwards, and it
                ' leaves an already open connection open.
                lo_DataAdapter.Fill(lo_DataTable)
                ' CStr on a DBNull Title, Id or Calculation throws, so these columns must hold
                ' values.
                For Each lo_DataRow In lo_DataTable.Rows
                    type2 = New LoadType
                    type = type2
                    li_Item = New ListViewItem
                    li_Item.SubItems(0).Text = CStr(lo_DataRow.Item("Title")).Trim
                    type.Title = CStr(lo_DataRow.Item("Title")).Trim
                    li_Item.SubItems.Add("Dr")
                    type.Debit_Credit = "Dr"
                    ' Pay items from aCoInc enter as Income_EE debits. Their last column holds the
                    ' Calculation code that Save uses to tell rate items from non-rate items.
                    li_Item.SubItems.Add(CStr(ExFamily.Income_EE))
                    ' The family goes in as the enum's number in text form. The family column and
                    ' the saved strings therefore hold numbers, and Save turns them back with
                    ' CInt.
                    type.Family = CStr(ExFamily.Income_EE).Trim
                    li_Item.SubItems.Add(CStr(lo_DataRow.Item("Id")).Trim)
                    type.IdItem = CStr(lo_DataRow.Item("Id")).Trim
                    ' Kept as text. The first CInt on this value happens in Save, so a non-numeric
                    ' Calculation fails only when the user closes.
                    li_Item.SubItems.Add(CStr(lo_DataRow.Item("Calculation")).Trim)
                    type.IncCalc_TaxDed = CStr(lo_DataRow.Item("Calculation")).Trim
                    Me.LvPay.Items.Add(li_Item)
                    Me.mo_ItemAL.Add(type)
                Next
                ' Only deductions with Payer = EmployeePay are offered as Deduction_EE debits.
                lo_Command.CommandText = "SELECT Id, Title, TaxDed " _
                        & "FROM aCoDed " _
                        & "WHERE Status = " & CStr(cEmployeeStatus.Active) _
                        & " AND Payer = " & CStr(cCompanyAsPayerOption.EmployeePay) _
                        & " ORDER BY ListPosition"
                ' The SelectCommand is the same command object as before, and the change of
                ' CommandText above is what makes it run the new query.
                lo_DataAdapter.SelectCommand = lo_Command
                ' Clear drops the rows but keeps the columns, and Fill adds any new columns. Each
                ' loop therefore reads only the columns of its own query.
                lo_DataTable.Clear()
                lo_DataAdapter.Fill(lo_DataTable)
                For Each lo_DataRow In lo_DataTable.Rows
                    type2 = New LoadType
                    type = type2
                    li_Item = New ListViewItem
                    li_Item.SubItems(0).Text = CStr(lo_DataRow.Item("Title")).Trim
                    type.Title = CStr(lo_DataRow.Item("Title")).Trim
                    li_Item.SubItems.Add("Dr")
                    type.Debit_Credit = "Dr"
                    ' Employee-paid deductions enter as debits. The Deduction_EE family makes Save
                    ' judge them by the debit-side tax and deduction flags.
                    li_Item.SubItems.Add(CStr(ExFamily.Deduction_EE))
                    type.Family = CStr(ExFamily.Deduction_EE).Trim
                    li_Item.SubItems.Add(CStr(lo_DataRow.Item("Id")).Trim)
                    type.IdItem = CStr(lo_DataRow.Item("Id")).Trim
                    ' Save reads TaxDed for this row. An item is kept under All Tax Debits unless
                    ' its value is Taxes_Withheld_Exempt, and under All Deduction Debits unless it
                    ' is EmployerPaidBenefitsOptionOnly.
                    li_Item.SubItems.Add(CStr(lo_DataRow.Item("TaxDed")).Trim)
                    type.IncCalc_TaxDed = CStr(lo_DataRow.Item("TaxDed")).Trim
                    Me.LvPay.Items.Add(li_Item)
                    Me.mo_ItemAL.Add(type)
                Next

                ' Net Pay is a single fixed row with id "1", placed between the employee-paid
                ' deductions and the employer side. The default for AssignOnePy points at this
                ' row.
                type2 = New LoadType
                type = type2
                li_Item = New ListViewItem
                li_Item.SubItems(0).Text = "Net Pay"
                type.Title = "Net Pay"
                li_Item.SubItems.Add("Cr")
                type.Debit_Credit = "Cr"
                li_Item.SubItems.Add(CStr(ExFamily.NetPay_EE))
                type.Family = CStr(ExFamily.NetPay_EE).Trim
                ' The fixed id "1" is what the default AssignOnePy string names. Changing it would
                ' leave that default matching no row.
                li_Item.SubItems.Add("1")
                type.IdItem = "1"
                li_Item.SubItems.Add("1")
                type.IncCalc_TaxDed = "1"
                Me.LvPay.Items.Add(li_Item)
                Me.mo_ItemAL.Add(type)

                ' All active aCoDed rows, with no payer filter, come back as Deduction_ER credits.
                ' The same Id can appear both as Deduction_EE and as Deduction_ER, and family plus
                ' id keeps the two apart.
                lo_Command.CommandText = "SELECT Id, Title, TaxDed " _
                        & "FROM aCoDed " _
                        & "WHERE Status = " & CStr(cEmployeeStatus.Active) _
                        & " ORDER BY ListPosition"
                lo_DataAdapter.SelectCommand = lo_Command
                lo_DataTable.Clear()
                lo_DataAdapter.Fill(lo_DataTable)
                For Each lo_DataRow In lo_DataTable.Rows
                    type2 = New LoadType
                    type = type2
                    li_Item = New ListViewItem
                    li_Item.SubItems(0).Text = CStr(lo_DataRow.Item("Title")).Trim
                    type.Title = CStr(lo_DataRow.Item("Title")).Trim
                    li_Item.SubItems.Add("Cr")
                    type.Debit_Credit = "Cr"
                    li_Item.SubItems.Add(CStr(ExFamily.Deduction_ER))
                    ' The same Id can appear here and as Deduction_EE above. The add buttons
                    ' compare family and id together, so both rows can sit in different lists at
                    ' once.
                    type.Family = CStr(ExFamily.Deduction_ER).Trim
                    li_Item.SubItems.Add(CStr(lo_DataRow.Item("Id")).Trim)
                    type.IdItem = CStr(lo_DataRow.Item("Id")).Trim
                    li_Item.SubItems.Add(CStr(lo_DataRow.Item("TaxDed")).Trim)
                    type.IncCalc_TaxDed = CStr(lo_DataRow.Item("TaxDed")).Trim
                    Me.LvPay.Items.Add(li_Item)
                    Me.mo_ItemAL.Add(type)
                Next

                ' ReportCode is fetched only for this pass, to pick which income rows also appear
                ' as credits. CInt on it needs a non-null numeric value.
                lo_Command.CommandText = "SELECT Id, Title, Calculation, ReportCode " _
                        & "FROM aCoInc " _
                        & "WHERE Status = " & CStr(cEmployeeStatus.Active) _
                        & " ORDER BY ListPosition"
                lo_DataAdapter.SelectCommand = lo_Command
                lo_DataTable.Clear()
                lo_DataAdapter.Fill(lo_DataTable)
                For Each lo_DataRow In lo_DataTable.Rows
                    ' Only rows with the 1024 bit set in ReportCode become Income_ER credits.
                    ' Example: 1028 And 1024 = 1024, so that row is listed; 4 And 1024 = 0, so
                    ' that row is not.
                    If (CInt(lo_DataRow.Item("ReportCode")) And 1024) = 1024 Then
                        type2 = New LoadType
                        type = type2
                        li_Item = New ListViewItem
                        li_Item.SubItems(0).Text = CStr(lo_DataRow.Item("Title")).Trim
                        type.Title = CStr(lo_DataRow.Item("Title")).Trim
                        li_Item.SubItems.Add("Cr")
                        type.Debit_Credit = "Cr"
                        ' Employer income rows are credits. Save judges them with the credit-side
                        ' income flags and the same rate and non-rate Calculation groups as debit
                        ' income.
                        li_Item.SubItems.Add(CStr(ExFamily.Income_ER))
                        type.Family = CStr(ExFamily.Income_ER).Trim

                        li_Item.SubItems.Add(CStr(lo_DataRow.Item("Id")).Trim)
                        type.IdItem = CStr(lo_DataRow.Item("Id")).Trim
                        li_Item.SubItems.Add(CStr(lo_DataRow.Item("Calculation")).Trim)
                        type.IncCalc_TaxDed = CStr(lo_DataRow.Item("Calculation")).Trim
                        Me.LvPay.Items.Add(li_Item)
                        Me.mo_ItemAL.Add(type)
                    End If
                Next

                ' Row 0 always exists because the Apply to All rows are added first, so the add
                ' buttons start with a selected source row.
                Me.LvPay.Items(0).Selected = True
                ' When nothing is saved, the default puts Net Pay in the assign list. The default
                ' entry has only two fields, and Load reads only the first two, so the missing
                ' third field is not needed here.
                ls_AssignOne = mo_Ex.GetSetting("AssignOnePy", CStr(ExFamily.NetPay_EE) & ",1:")
                ' With no saved value, the one-job and multi-job lists start empty, while the
                ' assign list starts with Net Pay.
                ls_OneJob = mo_Ex.GetSetting("OneJobPy", "")
                ls_MultiJob = mo_Ex.GetSetting("MultiJobPy", "")

            Case ExCategory.Recipients
                'Debits and/or credits
                lo_Command = New OleDbCommand
                ' Recipient candidates come from aCoCmp as Income_RE debits, then Net Pay, then
                ' aCoTax credits, then flagged aCoCmp rows as credits. No deduction table is read
                ' on this side.
                lo_Command.Connection = go_Company.Connection
                lo_DataTable = New DataTable
                lo_DataAdapter = New OleDbDataAdapter
                lo_Command.CommandText = "SELECT Id, Title, Calculation " _
                        & "FROM aCoCmp " _
                        & "WHERE Status = " & CStr(cEmployeeStatus.Active) _
                        & " ORDER BY ListPosition"
                lo_DataAdapter.SelectCommand = lo_Command
                lo_DataAdapter.Fill(lo_DataTable)
                For Each lo_DataRow In lo_DataTable.Rows
                    type2 = New LoadType
                    type = type2
                    li_Item = New ListViewItem
                    li_Item.SubItems(0).Text = CStr(lo_DataRow.Item("Title")).Trim
                    type.Title = CStr(lo_DataRow.Item("Title")).Trim
                    li_Item.SubItems.Add("Dr")
                    type.Debit_Credit = "Dr"
                    ' Save groups Income_RE with Income_EE under the debit-side income flags, so
                    ' recipient compensation follows the employee income rules.
                    li_Item.SubItems.Add(CStr(ExFamily.Income_RE))
                    type.Family = CStr(ExFamily.Income_RE).Trim
                    li_Item.SubItems.Add(CStr(lo_DataRow.Item("Id")).Trim)
                    type.IdItem = CStr(lo_DataRow.Item("Id")).Trim
                    li_Item.SubItems.Add(CStr(lo_DataRow.Item("Calculation")).Trim)
                    type.IncCalc_TaxDed = CStr(lo_DataRow.Item("Calculation")).Trim
                    Me.LvPay.Items.Add(li_Item)
                    Me.mo_ItemAL.Add(type)
                Next

                ' Recipients reuse the NetPay_EE family for net pay, so the net pay checks test
                ' one family value for both categories.
                type2 = New LoadType
                type = type2
                li_Item = New ListViewItem
                li_Item.SubItems(0).Text = "Net Pay"
                type.Title = "Net Pay"
                li_Item.SubItems.Add("Cr")
                type.Debit_Credit = "Cr"
                li_Item.SubItems.Add(CStr(ExFamily.NetPay_EE))
                type.Family = CStr(ExFamily.NetPay_EE).Trim
                li_Item.SubItems.Add("1")
                type.IdItem = "1"
                li_Item.SubItems.Add("1")
                type.IncCalc_TaxDed = "1"
                Me.LvPay.Items.Add(li_Item)
                Me.mo_ItemAL.Add(type)

                ' Recipient taxes come from aCoTax as Tax_RE credits.
                lo_Command.CommandText = "SELECT Id, Title, TaxDed " _
                        & "FROM aCoTax " _
                        & "WHERE Status = " & CStr(cEmployeeStatus.Active) _
                        & " ORDER BY ListPosition"
                lo_DataAdapter.SelectCommand = lo_Command
                lo_DataTable.Clear()
                lo_DataAdapter.Fill(lo_DataTable)
                For Each lo_DataRow In lo_DataTable.Rows
                    type2 = New LoadType
                    type = type2
                    li_Item = New ListViewItem
                    li_Item.SubItems(0).Text = CStr(lo_DataRow.Item("Title")).Trim
                    type.Title = CStr(lo_DataRow.Item("Title")).Trim
                    li_Item.SubItems.Add("Cr")
                    type.Debit_Credit = "Cr"
                    ' Save groups Tax_RE with Deduction_ER under the credit-side tax and deduction
                    ' flags, including the two TaxDed exceptions.
                    li_Item.SubItems.Add(CStr(ExFamily.Tax_RE))
                    type.Family = CStr(ExFamily.Tax_RE).Trim
                    li_Item.SubItems.Add(CStr(lo_DataRow.Item("Id")).Trim)
                    type.IdItem = CStr(lo_DataRow.Item("Id")).Trim
                    li_Item.SubItems.Add(CStr(lo_DataRow.Item("TaxDed")).Trim)
                    type.IncCalc_TaxDed = CStr(lo_DataRow.Item("TaxDed")).Trim
                    Me.LvPay.Items.Add(li_Item)
                    Me.mo_ItemAL.Add(type)
                Next

                lo_Command.CommandText = "SELECT Id, Title, Calculation, ReportCode " _
                        & "FROM aCoCmp " _
                        & "WHERE Status = " & CStr(cEmployeeStatus.Active) _
                        & " ORDER BY ListPosition"
                lo_DataAdapter.SelectCommand = lo_Command
                lo_DataTable.Clear()
                lo_DataAdapter.Fill(lo_DataTable)
                For Each lo_DataRow In lo_DataTable.Rows
                    ' Same 1024 test as the employee side. Only aCoCmp rows with that bit set are
                    ' listed a second time, as credits.
                    If (CInt(lo_DataRow.Item("ReportCode")) And 1024) = 1024 Then
                        type2 = New LoadType
                        type = type2
                        li_Item = New ListViewItem
                        li_Item.SubItems(0).Text = CStr(lo_DataRow.Item("Title")).Trim
                        type.Title = CStr(lo_DataRow.Item("Title")).Trim
                        li_Item.SubItems.Add("Cr")
                        type.Debit_Credit = "Cr"
                        ' Flagged compensation rows are tagged Income_ER, the same family the
                        ' employee side uses.
                        li_Item.SubItems.Add(CStr(ExFamily.Income_ER))
                        type.Family = CStr(ExFamily.Income_ER).Trim
                        li_Item.SubItems.Add(CStr(lo_DataRow.Item("Id")).Trim)
                        type.IdItem = CStr(lo_DataRow.Item("Id")).Trim
                        li_Item.SubItems.Add(CStr(lo_DataRow.Item("Calculation")).Trim)
                        type.IncCalc_TaxDed = CStr(lo_DataRow.Item("Calculation")).Trim
                        Me.LvPay.Items.Add(li_Item)
                        Me.mo_ItemAL.Add(type)
                    End If
                Next

                Me.LvPay.Items(0).Selected = True
                ' Recipients get the same Net Pay default as employees, because their Net Pay row
                ' also uses NetPay_EE and id "1".
                ls_AssignOne = mo_Ex.GetSetting("AssignOnePa", CStr(ExFamily.NetPay_EE) & ",1:")
                ls_OneJob = mo_Ex.GetSetting("OneJobPa", "")
                ls_MultiJob = mo_Ex.GetSetting("MultiJobPa", "")
        End Select

        ' Saved format: entries are split on ':' (Chr 58) and fields on ',' (Chr 44), in the order
        ' family, id, value. Example: "<f1>,<id1>,<v1>:<f2>,<id2>,<v2>:" gives two entries plus a
        ' trailing empty piece, which the blank check skips. Every non-blank entry needs at least
        ' one comma, otherwise la_Item(1) is out of range.
        larr = ls_AssignOne.Split(Chr(58))
        ls_larr = ""
        ' Clearing before restoring keeps a repeated Load from doubling the rows already in the
        ' list.
        LvAssign.Items.Clear()
        ' Entries are restored in saved order, and Save writes Apply to All entries first. After
        ' reopening, those rows therefore sit at the top of each list, above the single items.
        For Each ls_larr In larr
            ' Jumps to the label just before Next, which works as a continue for blank pieces,
            ' including the empty piece after the trailing colon.
            If ls_larr.Trim() = "" Then GoTo Continuing1
            la_Item = ls_larr.Split(Chr(44))
            ' Matches on family and id only. The saved value field is ignored, and the row's
            ' current LoadType values are shown instead.
            For Each type In mo_ItemAL
                ' The loop does not stop at the first match, so every mo_ItemAL entry whose family
                ' and id both match is added.
                If type.Family = la_Item(0).Trim AndAlso type.IdItem = la_Item(1).Trim Then
                    ' Rows are rebuilt from the LoadType, so the title and value shown come from
                    ' the current company tables, not from what was on screen at save time.
                    li_Item = New ListViewItem
                    li_Item.SubItems(0).Text = type.Title.Trim
                    li_Item.SubItems.Add(type.Debit_Credit.Trim)
                    li_Item.SubItems.Add(type.Family.Trim)
                    li_Item.SubItems.Add(type.IdItem.Trim)
                    li_Item.SubItems.Add(type.IncCalc_TaxDed.Trim)
                    Me.LvAssign.Items.Add(li_Item)
                End If
            Next
Continuing1:
        Next

        ' Same format and matching as the assign list.
        larr = ls_OneJob.Split(Chr(58))
        ls_larr = ""
        ' Blank or unmatched entries in the one-job string are skipped the same way, so stale
        ' items drop out here too.
        LvOneJob.Items.Clear()
        For Each ls_larr In larr
            If ls_larr.Trim() = "" Then GoTo Continuing2
            la_Item = ls_larr.Split(Chr(44))
            For Each type In mo_ItemAL
                If type.Family = la_Item(0).Trim AndAlso type.IdItem = la_Item(1).Trim Then
                    li_Item = New ListViewItem
                    li_Item.SubItems(0).Text = type.Title.Trim
                    li_Item.SubItems.Add(type.Debit_Credit.Trim)
                    li_Item.SubItems.Add(type.Family.Trim)
                    li_Item.SubItems.Add(type.IdItem.Trim)
                    li_Item.SubItems.Add(type.IncCalc_TaxDed.Trim)
                    Me.LvOneJob.Items.Add(li_Item)
                End If
            Next
Continuing2:
        Next

        'LvMultiJob
        Me.LvMultiJob.Items.Clear()
        ' Same format and matching as the assign list.
        larr = ls_MultiJob.Split(Chr(58))
        ls_larr = ""
        LvMultiJob.Items.Clear()
        ' The multi-job string is restored last. The order among the three lists does not matter,
        ' because each list is filled only from its own string.
        For Each ls_larr In larr
            If ls_larr.Trim() = "" Then GoTo Continuing3
            la_Item = ls_larr.Split(Chr(44))
            For Each type In mo_ItemAL
                If type.Family = la_Item(0).Trim AndAlso type.IdItem = la_Item(1).Trim Then
                    li_Item = New ListViewItem
                    li_Item.SubItems(0).Text = type.Title.Trim
                    li_Item.SubItems.Add(type.Debit_Credit.Trim)
                    li_Item.SubItems.Add(type.Family.Trim)
                    li_Item.SubItems.Add(type.IdItem.Trim)
                    li_Item.SubItems.Add(type.IncCalc_TaxDed.Trim)
                    Me.LvMultiJob.Items.Add(li_Item)
                End If
            Next
Continuing3:
        Next
        ' Each add button refuses the 19th item because the checks test for exactly 18. Only the
        ' add buttons apply this limit.
        ms_text = "No more than 18 items can be added to this list. You may want to consider removing" & ControlChars.Lf
        ms_text &= "a ""single"" item and replacing it will an ""Apply to All"""
        ms_text &= " item."
    End Sub
#End Region

#End Region

#Region " Control Events "

#Region " Button - Add Assignments of Employees to one job "

    ''' <summary>
    ''' Copies the selected LvPay row into LvAssign. The add is refused when nothing is selected in
    ''' LvPay, when the list already holds 18 items, when the sort rule below fails, or when the
    ''' same family and id already sits in any of the three lists.
    ''' </summary>
    Private Sub btnAddAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAssign.Click
        Dim li_Item As ListViewItem
        Dim ls_Title, ls_DrCr, ls_Family, ls_IdItem As String
        Dim ls_value As String

        ' The target's selection is cleared even when the add is refused, so a refused add leaves
        ' the assign list with no selected row.
        If Me.LvAssign.SelectedItems.Count <> 0 Then
            Me.LvAssign.SelectedItems(0).Selected = False
        End If
        ' Without a selected source row there is nothing to copy. The handler returns without any
        ' message.
        If Me.LvPay.SelectedItems.Count = 0 Then
            GoTo Finished
        End If
        ' In this handler the limit is checked before the sort rule, which is the reverse of the
        ' one-job and multi-job handlers.
        If Me.LvAssign.Items.Count = 18 Then
            MessageBox.Show(ms_text, "Maximum Limit", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            GoTo Finished
        End If
        ' All five columns are read by position from the selected LvPay row and copied unchanged,
        ' so the new row keeps the candidate's family, id and value columns.
        ls_Title = Me.LvPay.SelectedItems(0).SubItems(0).Text
        ls_DrCr = Me.LvPay.SelectedItems(0).SubItems(1).Text
        ls_Family = Me.LvPay.SelectedItems(0).SubItems(2).Text
        ls_IdItem = Me.LvPay.SelectedItems(0).SubItems(3).Text
        ls_value = Me.LvPay.SelectedItems(0).SubItems(4).Text
        ' The sort is checked here only with the EmployeesOrRecipients breakout, and Net Pay is
        ' exempt through the empty branch. With other breakouts, any item may be assigned whatever
        ' the sort setting is.
        If me_Breakout = cEnumB.Breakout.EmployeesOrRecipients Then
            If ls_Family = CStr(cEnum.ExFamily.NetPay_EE) Then
            ElseIf me_Category = ExCategory.Employees Then
                ' The default sort is EmployeeFamily, so an unset sort setting blocks the add.
                If mo_Ex.GetSetting("Sort ItemsPy", CStr(SortItems.EmployeeFamily)) <> CStr(SortItems.Item_Or_DataItem) Then
                    Dim ls_Msg As String = ""
                    ls_Msg = "Before you can add to this list, you must choose" & ControlChars.Lf
                    ls_Msg &= "Group by: Payroll Items on the prior screen."
                    MessageBox.Show(ls_Msg, "Change Sort Option", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    GoTo Finished
                End If
            ElseIf me_Category = ExCategory.Recipients Then
                ' Recipients read Sort ItemsPa with the same EmployeeFamily default, so an unset
                ' recipient sort also blocks the add.
                If mo_Ex.GetSetting("Sort ItemsPa", CStr(SortItems.EmployeeFamily)) <> CStr(SortItems.Item_Or_DataItem) Then
                    Dim ls_Msg As String = ""
                    ls_Msg = "Before you can add to this list, you must choose" & ControlChars.Lf
                    ls_Msg &= "Group by: Form 1099 Data on the prior screen."
                    MessageBox.Show(ls_Msg, "Change Sort Option", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    GoTo Finished
                End If
            End If
        End If
        Dim n As Integer
        For n = 0 To Me.LvAssign.Items.Count - 1
            ' Compared as text on the family and id subitems.
            If ls_Family = Me.LvAssign.Items(n).SubItems(2).Text AndAlso ls_IdItem = Me.LvAssign.Items(n).SubItems(3).Text Then
                MessageBox.Show("Item can only be added to list once.", "Duplicate Items", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                GoTo Finished
            End If
        Next
        ' The item must not already sit in either of the other two lists. This keeps each family
        ' and id pair in at most one of the three lists.
        For n = 0 To Me.LvOneJob.Items.Count - 1
            If ls_Family = Me.LvOneJob.Items(n).SubItems(2).Text AndAlso ls_IdItem = Me.LvOneJob.Items(n).SubItems(3).Text Then
                MessageBox.Show("The item can only appear in one list on the right. Remove the item from Summarize Based on One Job", "Duplicate Items", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                GoTo Finished
            End If
        Next
        For n = 0 To Me.LvMultiJob.Items.Count - 1
            If ls_Family = Me.LvMultiJob.Items(n).SubItems(2).Text AndAlso ls_IdItem = Me.LvMultiJob.Items(n).SubItems(3).Text Then
                MessageBox.Show("The item can only appear in one list on the right. Remove the item from Summarize Based on Multi Jobs", "Duplicate Items", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                GoTo Finished
            End If
        Next
        ' The new row copies all five columns, including subitem 4, which Save parses as a number
        ' for every row whose family is not "All".
        li_Item = New ListViewItem
        li_Item.SubItems(0).Text = ls_Title
        li_Item.SubItems.Add(ls_DrCr)
        li_Item.SubItems.Add(ls_Family)
        li_Item.SubItems.Add(ls_IdItem)
        li_Item.SubItems.Add(ls_value)
        Me.LvAssign.Items.Add(li_Item)
        ' The selection in LvAssign was cleared on entry, so only the new row ends up selected.
        Me.LvAssign.Items(Me.LvAssign.Items.Count - 1).Selected = True
' Every refusal jumps here, and Return ends the handler with the list unchanged.
Finished:
        Return
    End Sub

#End Region

#Region " Button - Add One job "
    ''' <summary>
    ''' Same as btnAddAssign but for LvOneJob. Here the sort must be Item_Or_DataItem for every
    ''' item, Net Pay included, whatever the breakout.
    ''' </summary>
    Private Sub btnAddOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddOne.Click
        Dim li_Item As ListViewItem
        Dim ls_Title, ls_DrCr, ls_Family, ls_IdItem, ls_value As String
        Dim ls_text As String = ""

        ' As in the assign handler, clearing the selection first means a refused add leaves the
        ' one-job list with nothing selected.
        If Me.LvOneJob.SelectedItems.Count <> 0 Then
            Me.LvOneJob.SelectedItems(0).Selected = False
        End If
        ' A missing source row is checked before the sort, so no sort message appears when nothing
        ' is selected in LvPay.
        If Me.LvPay.SelectedItems.Count = 0 Then
            GoTo Finished
        End If

        ' The sort check runs before the 18-item limit here, so a full list with the wrong sort
        ' shows the sort message.
        Select Case Me.me_Category
            Case ExCategory.Employees
                ' No Net Pay exception and no breakout test here. With the EmployeeFamily default,
                ' Net Pay cannot be added to this list either.
                If Me.mo_Ex.GetSetting("Sort ItemsPy", CStr(SortItems.EmployeeFamily)) <> CStr(SortItems.Item_Or_DataItem) Then
                    ls_text = ""
                    ls_text = "Before you can add to this list, you must choose" & ControlChars.Lf
                    ls_text &= "Group by: Payroll Items on the prior screen."
                    MessageBox.Show(ls_text, "Change Sort Option", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    GoTo Finished
                End If
            Case ExCategory.Recipients
                If Me.mo_Ex.GetSetting("Sort ItemsPa", CStr(SortItems.EmployeeFamily)) <> CStr(SortItems.Item_Or_DataItem) Then
                    ls_text = ""
                    ls_text = "Before you can add to this list, you must choose" & ControlChars.Lf
                    ls_text &= "Group by: Form 1099 Data on the prior screen."
                    MessageBox.Show(ls_text, "Change Sort Option", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    GoTo Finished
                End If
        End Select
        ' Checked only after the sort passes. With the sort set correctly, a list already holding
        ' 18 rows refuses the 19th.
        If Me.LvOneJob.Items.Count = 18 Then
            MessageBox.Show(ms_text, "Maximum Limit", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            GoTo Finished
        End If

        ls_Title = Me.LvPay.SelectedItems(0).SubItems(0).Text
        ls_DrCr = Me.LvPay.SelectedItems(0).SubItems(1).Text
        ls_Family = Me.LvPay.SelectedItems(0).SubItems(2).Text
        ls_IdItem = Me.LvPay.SelectedItems(0).SubItems(3).Text
        ls_value = Me.LvPay.SelectedItems(0).SubItems(4).Text
        Dim n As Integer
        ' The same list is searched before the other two lists, so a repeat in this list gets the
        ' "only once" message instead of the cross-list one.
        For n = 0 To Me.LvOneJob.Items.Count - 1
            If ls_Family = Me.LvOneJob.Items(n).SubItems(2).Text AndAlso ls_IdItem = Me.LvOneJob.Items(n).SubItems(3).Text Then
                MessageBox.Show("Item can only be added to list once.", "Duplicate Items", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                GoTo Finished
            End If
        Next
        ' The assign list's name in the message follows the category, matching the column header
        ' that Load set for that list.
        ls_text = ""
        Select Case Me.me_Category
            Case ExCategory.Employees
                ls_text = "Remove the item from Assign Employee Record to One Job"
            Case ExCategory.Recipients
                ls_text = "Remove the item from Assign Recipient Record to One Job"
        End Select
        ' An item already in the assign list blocks the add, keeping the rule that each item
        ' appears in only one right-hand list.
        For n = 0 To Me.LvAssign.Items.Count - 1
            If ls_Family = Me.LvAssign.Items(n).SubItems(2).Text AndAlso ls_IdItem = Me.LvAssign.Items(n).SubItems(3).Text Then
                MessageBox.Show("The item can only appear in one list on the right. " & ls_text, "Duplicate Items", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                GoTo Finished
            End If
        Next
        For n = 0 To Me.LvMultiJob.Items.Count - 1
            If ls_Family = Me.LvMultiJob.Items(n).SubItems(2).Text AndAlso ls_IdItem = Me.LvMultiJob.Items(n).SubItems(3).Text Then
                MessageBox.Show("The item can only appear in one list on the right. Remove the item from Summarize Based on Multi Jobs", "Duplicate Items", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                GoTo Finished
            End If
        Next
        ' Same five-column copy as the assign handler. The new row becomes the only selected row
        ' in this list.
        li_Item = New ListViewItem
        li_Item.SubItems(0).Text = ls_Title
        li_Item.SubItems.Add(ls_DrCr)
        li_Item.SubItems.Add(ls_Family)
        li_Item.SubItems.Add(ls_IdItem)
        li_Item.SubItems.Add(ls_value)
        Me.LvOneJob.Items.Add(li_Item)
        Me.LvOneJob.Items(Me.LvOneJob.Items.Count - 1).Selected = True

Finished:
        Return
    End Sub
#End Region

#Region " Button - Add Multi Job "
    ''' <summary>
    ''' Same rules as btnAddOne, applied to LvMultiJob.
    ''' </summary>
    Private Sub btnAddMulti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddMulti.Click
        Dim li_Item As ListViewItem
        Dim ls_Title, ls_DrCr, ls_Family, ls_IdItem, ls_value As String
        Dim ls_text As String
        ' Same pattern as the other add handlers. The target selection is dropped before any check
        ' runs.
        If Me.LvMultiJob.SelectedItems.Count <> 0 Then
            Me.LvMultiJob.SelectedItems(0).Selected = False
        End If
        If Me.LvPay.SelectedItems.Count = 0 Then
            GoTo Finished
        End If
        Select Case Me.me_Category
            Case ExCategory.Employees
                ' Same sort rule as the one-job list. For both categories, only Item_Or_DataItem
                ' lets items into the multi-job list.
                If Me.mo_Ex.GetSetting("Sort ItemsPy", CStr(SortItems.EmployeeFamily)) <> CStr(SortItems.Item_Or_DataItem) Then
                    ls_text = ""
                    ls_text = "Before you can add to this list, you must choose" & ControlChars.Lf
                    ls_text &= "Group by: Payroll Items on the prior screen."
                    MessageBox.Show(ls_text, "Change Sort Option", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    GoTo Finished
                End If
            Case ExCategory.Recipients
                If Me.mo_Ex.GetSetting("Sort ItemsPa", CStr(SortItems.EmployeeFamily)) <> CStr(SortItems.Item_Or_DataItem) Then
                    ls_text = ""
                    ls_text = "Before you can add to this list, you must choose" & ControlChars.Lf
                    ls_text &= "Group by: Form 1099 Data on the prior screen."
                    MessageBox.Show(ls_text, "Change Sort Option", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    GoTo Finished
                End If
        End Select

        ' The limit is per list, so the multi-job list can hold 18 rows even when the other lists
        ' are full.
        If Me.LvMultiJob.Items.Count = 18 Then
            MessageBox.Show(ms_text, "Maximum Limit", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            GoTo Finished
        End If
        ls_Title = Me.LvPay.SelectedItems(0).SubItems(0).Text
        ls_DrCr = Me.LvPay.SelectedItems(0).SubItems(1).Text
        ls_Family = Me.LvPay.SelectedItems(0).SubItems(2).Text
        ls_IdItem = Me.LvPay.SelectedItems(0).SubItems(3).Text
        ls_value = Me.LvPay.SelectedItems(0).SubItems(4).Text
        Dim n As Integer
        ' The same list is searched first for a repeat of this family and id pair.
        For n = 0 To Me.LvMultiJob.Items.Count - 1
            If ls_Family = Me.LvMultiJob.Items(n).SubItems(2).Text AndAlso ls_IdItem = Me.LvMultiJob.Items(n).SubItems(3).Text Then
                MessageBox.Show("Item can only be added to list once.", "Duplicate Items", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                GoTo Finished
            End If
        Next
        ' Built before the scans and used only if the assign list already holds the item.
        ls_text = ""
        Select Case Me.me_Category
            Case ExCategory.Employees
                ls_text = "Remove the item from Assign Employee Record to One Job"
            Case ExCategory.Recipients
                ls_text = "Remove the item from Assign Recipient Record to One Job"
        End Select


        ' The assign list and then the one-job list are checked, so an item in both gets the
        ' assign message first.
        For n = 0 To Me.LvAssign.Items.Count - 1
            If ls_Family = Me.LvAssign.Items(n).SubItems(2).Text AndAlso ls_IdItem = LvAssign.Items(n).SubItems(3).Text Then
                MessageBox.Show("The item can only appear in one list on the right. " & ls_text, "Duplicate Items", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                GoTo Finished
            End If
        Next
        For n = 0 To Me.LvOneJob.Items.Count - 1
            If ls_Family = Me.LvOneJob.Items(n).SubItems(2).Text AndAlso ls_IdItem = Me.LvOneJob.Items(n).SubItems(3).Text Then
                MessageBox.Show("The item can only appear in one list on the right. Remove the item from Summarize Based on One Job", "Duplicate Items", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                GoTo Finished
            End If
        Next
        ' Appended at the end of the list. Save later writes Apply to All entries first whatever
        ' their position here.
        li_Item = New ListViewItem
        li_Item.SubItems(0).Text = ls_Title
        li_Item.SubItems.Add(ls_DrCr)
        li_Item.SubItems.Add(ls_Family)
        li_Item.SubItems.Add(ls_IdItem)
        li_Item.SubItems.Add(ls_value)
        Me.LvMultiJob.Items.Add(li_Item)
        Me.LvMultiJob.Items(Me.LvMultiJob.Items.Count - 1).Selected = True
Finished:
        Return
    End Sub
#End Region

#Region " Button - Remove Assignments of Employees to one job "
    ''' <summary>
    ''' Removes the one selected row (MultiSelect is off). Nothing happens when no row is selected.
    ''' </summary>
    Private Sub btnRemoveAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveAssign.Click
        ' Deselecting LvPay leaves no source row, so an add click right after a removal does
        ' nothing until a new LvPay row is chosen.
        If Me.LvPay.SelectedItems.Count <> 0 Then
            Me.LvPay.SelectedItems(0).Selected = False
        End If
        If Me.LvAssign.SelectedItems.Count = 0 Then
            GoTo Finished
        End If
        ' Removes the row from the ListView only. The stored setting changes only when Save runs
        ' on close.
        Me.LvAssign.SelectedItems(0).Remove()
        MessageBox.Show("Item has been removed.", "Delete Item", MessageBoxButtons.OK, MessageBoxIcon.Information)
Finished:
        Return
    End Sub
#End Region

#Region " Button - Remove Assignment of Employees to one job "
    ''' <summary>
    ''' Same as btnRemoveAssign, applied to the one-job list: LvPay is deselected and the selected
    ''' one-job row, if any, is removed.
    ''' </summary>
    Private Sub btnRemoveOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveOne.Click
        If Me.LvPay.SelectedItems.Count <> 0 Then
            Me.LvPay.SelectedItems(0).Selected = False
        End If
        If Me.LvOneJob.SelectedItems.Count = 0 Then
            GoTo Finished
        End If
        Me.LvOneJob.SelectedItems(0).Remove()
        MessageBox.Show("Item has been removed.", "Delete Item", MessageBoxButtons.OK, MessageBoxIcon.Information)
Finished:
        Return
    End Sub
#End Region

#Region " Button - Remove Assignment of Employees to one job "
    ''' <summary>
    ''' Same as btnRemoveAssign, applied to the multi-job list: LvPay is deselected and the selected
    ''' multi-job row, if any, is removed.
    ''' </summary>
    Private Sub btnRemoveMulti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveMulti.Click
        If Me.LvPay.SelectedItems.Count <> 0 Then
            Me.LvPay.SelectedItems(0).Selected = False
        End If
        If Me.LvMultiJob.SelectedItems.Count = 0 Then
            GoTo Finished
        End If
        Me.LvMultiJob.SelectedItems(0).Remove()
        MessageBox.Show("Item has been removed.", "Delete Item", MessageBoxButtons.OK, MessageBoxIcon.Information)
Finished:
        Return
    End Sub
#End Region

#Region " Sub Save "
    ''' <summary>
    ''' Turns each list into its setting string, stores all settings, then closes. Within a list,
    ''' Apply to All entries are written first. A broader Apply to All suppresses the narrower ones
    ''' and the single items it covers, so the saved string holds no overlap. Each list is reduced
    ''' on its own. Reached only through CheckNetPayFormat.
    ''' </summary>
    Private Sub Save()
        Dim n As Integer
        ' Fourteen flags, one for each Apply to All id. Each list is scanned into them afresh
        ' before its own entries are written.
        Dim bApplyAllDebit, bApplyAllCredit, bApplyAllIncDebit, bApplyAllIncCredit As Boolean
        Dim bApplyAllTaxDedDebit, bApplyAllTaxDedCredit, bApplyAllRateIncDebit, bApplyAllRateIncCredit As Boolean
        Dim bApplyAllNonRateIncDebit, bApplyAllNonRateIncCredit, bApplyAllTaxDebit, bApplyAllTaxCredit As Boolean
        Dim bApplyAllDedDebit, bApplyAllDedCredit As Boolean
        ' Enum-typed locals hold the family parsed from subitem 2 and the subitem 4 value cast to
        ' IncCalculation and to TaxDed.
        Dim ls_family As cEnum.ExFamily
        Dim ls_IncCalc As cEnum.IncCalculation
        Dim ls_TaxDed As cEnum.TaxDed
        Dim ls_Save_AssignOne, ls_Save_OneJob, ls_Save_MultiJob As String
        ' ls_IncCalcTaxDed holds the item id column and ls_AssignID holds the Calculation or
        ' TaxDed column. Each entry is written as family, then id, then value.
        Dim ls_AssignID, ls_WhichFamily, ls_IncCalcTaxDed As String

        ' Each string starts empty, so an empty list saves an empty string, and Load then restores
        ' nothing into that list.
        ls_Save_AssignOne = ""
        ls_Save_OneJob = ""
        ls_Save_MultiJob = ""

        ' Every flag starts False before the assign list is scanned. Later lists clear them again
        ' before their own scans.
        bApplyAllCredit = False
        bApplyAllDebit = False
        bApplyAllIncCredit = False
        bApplyAllIncDebit = False
        bApplyAllTaxDedDebit = False
        bApplyAllTaxDedCredit = False
        bApplyAllRateIncDebit = False
        bApplyAllRateIncCredit = False
        bApplyAllNonRateIncDebit = False
        bApplyAllNonRateIncCredit = False
        bApplyAllTaxDebit = False
        bApplyAllTaxCredit = False
        bApplyAllDedDebit = False
        bApplyAllDedCredit = False

        ' Pass 1 records which Apply to All rows are in the list. Subitem 3 is the item id column,
        ' and Apply to All rows carry a ppExpandExport value there. CInt requires every id in the
        ' list to be numeric.
        For n = 0 To Me.LvAssign.Items.Count - 1
            ls_IncCalcTaxDed = Me.LvAssign.Items(n).SubItems(3).Text
            If Not IsNothing(CType(CInt(ls_IncCalcTaxDed), ppExpandExport)) Then
                ' Ids that match no ppExpandExport member fall through this Select Case and set no
                ' flag.
                Select Case CType(CInt(ls_IncCalcTaxDed), ppExpandExport)
                    Case ppExpandExport.ApplyAllDebit_EE
                        bApplyAllDebit = True
                    Case ppExpandExport.ApplyAllCredit_EE
                        bApplyAllCredit = True
                    Case ppExpandExport.ApplyAllIncDebit_EE
                        bApplyAllIncDebit = True
                    Case ppExpandExport.ApplyAllIncCredit_EE
                        bApplyAllIncCredit = True
                    Case ppExpandExport.ApplyAllTaxDedDebit_EE
                        bApplyAllTaxDedDebit = True
                    Case ppExpandExport.ApplyAllTaxDedCredit_EE
                        bApplyAllTaxDedCredit = True
                    Case ppExpandExport.ApplyAllRateIncDebit_EE
                        bApplyAllRateIncDebit = True
                    Case ppExpandExport.ApplyAllRateIncCredit_EE
                        bApplyAllRateIncCredit = True
                    Case ppExpandExport.ApplyAllNonRateIncDebit_EE
                        bApplyAllNonRateIncDebit = True
                    Case ppExpandExport.ApplyAllNonRateIncCredit_EE
                        bApplyAllNonRateIncCredit = True
                    Case ppExpandExport.ApplyAllTaxDebit_EE
                        bApplyAllTaxDebit = True
                    Case ppExpandExport.ApplyAllTaxCredit_EE
                        bApplyAllTaxCredit = True
                    Case ppExpandExport.ApplyAllDedDebit_EE
                        bApplyAllDedDebit = True
                    Case ppExpandExport.ApplyAllDedCredit_EE
                        bApplyAllDedCredit = True
                End Select
            End If

        Next

        ' Debit side: All Debits wins over All Income Debits, so only one of the two is written.
        If bApplyAllDebit Then
            ' The debit choice uses = and every later line uses &=, so the debit apply-all, when
            ' present, always leads the string.
            ls_Save_AssignOne = "All," & CStr(ppExpandExport.ApplyAllDebit_EE) & ",0:"
        ElseIf bApplyAllIncDebit Then
            ls_Save_AssignOne = "All," & CStr(ppExpandExport.ApplyAllIncDebit_EE) & ",0:"
        End If
        ' Credit side mirrors it: All Credits wins over All Income Credits.
        If bApplyAllCredit Then
            ' Example: a list holding All Debits and All Credits saves "All,<All Debits
            ' id>,0:All,<All Credits id>,0:". With no debit apply-all, the credit entry starts the
            ' string.
            ls_Save_AssignOne &= "All," & CStr(ppExpandExport.ApplyAllCredit_EE) & ",0:"
        ElseIf bApplyAllIncCredit Then
            ls_Save_AssignOne &= "All," & CStr(ppExpandExport.ApplyAllIncCredit_EE) & ",0:"
        End If
        ' All Tax/Deduction Debits is dropped under All Debits. All Tax Debits and All Deduction
        ' Debits are dropped under either of those two.
        If Not bApplyAllDebit And bApplyAllTaxDedDebit Then
            ls_Save_AssignOne &= "All," & CStr(ppExpandExport.ApplyAllTaxDedDebit_EE) & ",0:"
        End If
        ' The credit side mirrors the debit side: All Credits drops All Tax/Deduction Credits.
        If Not bApplyAllCredit And bApplyAllTaxDedCredit Then
            ls_Save_AssignOne &= "All," & CStr(ppExpandExport.ApplyAllTaxDedCredit_EE) & ",0:"
        End If
        ' Rate and non-rate income apply-alls are dropped under All Debits or All Income Debits.
        ' Example: a list holding All Debits, All Income Debits and All Rate Income Debits saves
        ' only "All,<All Debits id>,0:".
        If Not bApplyAllDebit And Not bApplyAllIncDebit And bApplyAllRateIncDebit Then
            ls_Save_AssignOne &= "All," & CStr(ppExpandExport.ApplyAllRateIncDebit_EE) & ",0:"
        End If
        If Not bApplyAllCredit And Not bApplyAllIncCredit And bApplyAllRateIncCredit Then
            ls_Save_AssignOne &= "All," & CStr(ppExpandExport.ApplyAllRateIncCredit_EE) & ",0:"
        End If
        ' Non-rate follows the rate rule. A list with All Income Debits and All Non-Rate Income
        ' Debits keeps only "All,<All Income Debits id>,0:".
        If Not bApplyAllDebit And Not bApplyAllIncDebit And bApplyAllNonRateIncDebit Then
            ls_Save_AssignOne &= "All," & CStr(ppExpandExport.ApplyAllNonRateIncDebit_EE) & ",0:"
        End If
        If Not bApplyAllCredit And Not bApplyAllIncCredit And bApplyAllNonRateIncCredit Then
            ls_Save_AssignOne &= "All," & CStr(ppExpandExport.ApplyAllNonRateIncCredit_EE) & ",0:"
        End If
        ' All Tax Debits survives only when neither All Debits nor All Tax/Deduction Debits is
        ' present. All Income Debits has no effect on it.
        If Not bApplyAllDebit And Not bApplyAllTaxDedDebit And bApplyAllTaxDebit Then
            ls_Save_AssignOne &= "All," & CStr(ppExpandExport.ApplyAllTaxDebit_EE) & ",0:"
        End If
        If Not bApplyAllCredit And Not bApplyAllTaxDedCredit And bApplyAllTaxCredit Then
            ls_Save_AssignOne &= "All," & CStr(ppExpandExport.ApplyAllTaxCredit_EE) & ",0:"
        End If
        If Not bApplyAllDebit And Not bApplyAllTaxDedDebit And bApplyAllDedDebit Then
            ls_Save_AssignOne &= "All," & CStr(ppExpandExport.ApplyAllDedDebit_EE) & ",0:"
        End If
        ' Deduction credits mirror the debit rule. A list holding All Tax/Deduction Credits and
        ' All Deduction Credits saves only the first.
        If Not bApplyAllCredit And Not bApplyAllTaxDedCredit And bApplyAllDedCredit Then
            ls_Save_AssignOne &= "All," & CStr(ppExpandExport.ApplyAllDedCredit_EE) & ",0:"
        End If
        'Assign Employees
        For n = 0 To Me.LvAssign.Items.Count - 1
            ' Pass 2 writes the single items that no Apply to All in the same list covers. Subitem
            ' 4 holds the Calculation or TaxDed value. It is cast to both enums, and the family
            ' decides which one is read.
            ls_WhichFamily = Me.LvAssign.Items(n).SubItems(2).Text
            ls_IncCalcTaxDed = Me.LvAssign.Items(n).SubItems(3).Text
            ls_AssignID = Me.LvAssign.Items(n).SubItems(4).Text
            ' Apply to All rows were already written above.
            If ls_WhichFamily.Trim <> "All" Then
                ' Family and subitem 4 must be numeric for these casts.
                ls_family = CType(CInt(ls_WhichFamily.Trim), cEnum.ExFamily)
                ls_IncCalc = CType(CInt(ls_AssignID.Trim), cEnum.IncCalculation)
                ls_TaxDed = CType(CInt(ls_AssignID.Trim), cEnum.TaxDed)
                ' A row whose family matches none of the cases below writes nothing.
                Select Case ls_family
                    Case cEnum.ExFamily.Income_EE, cEnum.ExFamily.Income_RE
                        ' All Debits or All Income Debits covers every income debit, so the rate
                        ' and non-rate tests are skipped and the item is not written.
                        If Not bApplyAllDebit And Not bApplyAllIncDebit Then
                            ' Calculation 1, 2 and 6 count as rate income, and 3, 4 and 5 as
                            ' non-rate. An income item with any other Calculation value is never
                            ' saved. Example: with All Rate Income Debits present, an item with
                            ' calculation 2 is dropped and one with calculation 4 is kept.
                            If Not bApplyAllRateIncDebit And ls_IncCalc = 1 OrElse _
                                Not bApplyAllRateIncDebit And ls_IncCalc = 2 OrElse _
                                Not bApplyAllRateIncDebit And ls_IncCalc = 6 Then
                                ' Example: an Income_EE row with id 12 and calculation 2, with no
                                ' income flag set, appends "<Income_EE number>,12,2:".
                                ls_Save_AssignOne = ls_Save_AssignOne & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                            ElseIf Not bApplyAllNonRateIncDebit And ls_IncCalc = 5 OrElse _
                                    Not bApplyAllNonRateIncDebit And ls_IncCalc = 3 OrElse _
                                    Not bApplyAllNonRateIncDebit And ls_IncCalc = 4 Then
                                ls_Save_AssignOne = ls_Save_AssignOne & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                            End If
                        End If
                    ' Income_ER items are credits, so the credit-side flags decide them.
                    Case cEnum.ExFamily.Income_ER
                        If Not bApplyAllCredit And Not bApplyAllIncCredit Then
                            ' And binds tighter than OrElse, so each line reads as "flag not set
                            ' and code equals x", and any one true line writes the item.
                            If Not bApplyAllRateIncCredit And ls_IncCalc = 1 OrElse _
                                Not bApplyAllRateIncCredit And ls_IncCalc = 2 OrElse _
                                Not bApplyAllRateIncCredit And ls_IncCalc = 6 Then
                                ls_Save_AssignOne = ls_Save_AssignOne & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                            ElseIf Not bApplyAllNonRateIncCredit And ls_IncCalc = 5 OrElse _
                                    Not bApplyAllNonRateIncCredit And ls_IncCalc = 3 OrElse _
                                    Not bApplyAllNonRateIncCredit And ls_IncCalc = 4 Then
                                ls_Save_AssignOne = ls_Save_AssignOne & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                            End If
                        End If
                    Case cEnum.ExFamily.Deduction_EE
                        ' Kept when no tax or deduction debit apply-all is present. With only All
                        ' Tax Debits present, an item is kept unless its TaxDed is
                        ' Taxes_Withheld_Exempt. With only All Deduction Debits present, an item
                        ' is kept unless its TaxDed is EmployerPaidBenefitsOptionOnly.
                        If Not bApplyAllDebit And Not bApplyAllTaxDedDebit And Not bApplyAllTaxDebit And Not bApplyAllDedDebit Then
                            ls_Save_AssignOne = ls_Save_AssignOne & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                        ElseIf Not bApplyAllDebit And Not bApplyAllTaxDedDebit And ls_TaxDed <> cEnum.TaxDed.Taxes_Withheld_Exempt And bApplyAllTaxDebit Then
                            ' Example: All Tax Debits and All Deduction Debits are both present,
                            ' and TaxDed is Taxes_Withheld_Exempt. This branch fails, and the next
                            ' one writes the item only if TaxDed is not
                            ' EmployerPaidBenefitsOptionOnly.
                            ls_Save_AssignOne = ls_Save_AssignOne & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                        ElseIf Not bApplyAllDebit And Not bApplyAllTaxDedDebit And ls_TaxDed <> cEnum.TaxDed.EmployerPaidBenefitsOptionOnly And bApplyAllDedDebit Then
                            ' When both ElseIf tests fail, or All Debits or All Tax/Deduction
                            ' Debits is present, the deduction counts as covered and is not
                            ' written.
                            ls_Save_AssignOne = ls_Save_AssignOne & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                        End If
                    ' Same rules on the credit side, and recipient taxes (Tax_RE) follow them too.
                    Case cEnum.ExFamily.Deduction_ER, cEnum.ExFamily.Tax_RE
                        ' With no credit-side tax or deduction apply-all, every Deduction_ER and
                        ' Tax_RE row is written as it stands.
                        If Not bApplyAllCredit And Not bApplyAllTaxDedCredit And Not bApplyAllTaxCredit And Not bApplyAllDedCredit Then
                            ls_Save_AssignOne = ls_Save_AssignOne & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                        ElseIf Not bApplyAllCredit And Not bApplyAllTaxDedCredit And ls_TaxDed <> cEnum.TaxDed.Taxes_Withheld_Exempt And bApplyAllTaxCredit Then
                            ls_Save_AssignOne = ls_Save_AssignOne & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                        ElseIf Not bApplyAllCredit And Not bApplyAllTaxDedCredit And ls_TaxDed <> cEnum.TaxDed.EmployerPaidBenefitsOptionOnly And bApplyAllDedCredit Then
                            ls_Save_AssignOne = ls_Save_AssignOne & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                        End If
                    ' Net Pay is a credit, so it is dropped when All Credits is in the same list.
                    Case cEnum.ExFamily.NetPay_EE
                        ' Only All Credits drops Net Pay. All Income Credits and the tax and
                        ' deduction credit flags leave it in place.
                        If Not bApplyAllCredit Then
                            ls_Save_AssignOne = ls_Save_AssignOne & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                        End If
                End Select
            End If
        Next
        ' Flags are cleared so the one-job list is judged only by its own Apply to All rows.
        bApplyAllCredit = False : bApplyAllDebit = False : bApplyAllIncCredit = False : bApplyAllIncDebit = False : bApplyAllTaxDedDebit = False
        bApplyAllTaxDedCredit = False : bApplyAllRateIncDebit = False : bApplyAllRateIncCredit = False : bApplyAllNonRateIncDebit = False
        bApplyAllNonRateIncCredit = False : bApplyAllTaxDebit = False : bApplyAllTaxCredit = False : bApplyAllDedDebit = False
        bApplyAllDedCredit = False

        ' Same two passes as the assign list.
        For n = 0 To Me.LvOneJob.Items.Count - 1
            ls_IncCalcTaxDed = Me.LvOneJob.Items(n).SubItems(3).Text
            ' Pass 1 for the one-job list: only this list's Apply to All ids set the flags.
            If Not IsNothing(CType(CInt(ls_IncCalcTaxDed), ppExpandExport)) Then
                Select Case CType(CInt(ls_IncCalcTaxDed), ppExpandExport)
                    Case ppExpandExport.ApplyAllDebit_EE
                        bApplyAllDebit = True
                    Case ppExpandExport.ApplyAllCredit_EE
                        bApplyAllCredit = True
                    Case ppExpandExport.ApplyAllIncDebit_EE
                        bApplyAllIncDebit = True
                    Case ppExpandExport.ApplyAllIncCredit_EE
                        bApplyAllIncCredit = True
                    Case ppExpandExport.ApplyAllTaxDedDebit_EE
                        bApplyAllTaxDedDebit = True
                    Case ppExpandExport.ApplyAllTaxDedCredit_EE
                        bApplyAllTaxDedCredit = True
                    Case ppExpandExport.ApplyAllRateIncDebit_EE
                        bApplyAllRateIncDebit = True
                    Case ppExpandExport.ApplyAllRateIncCredit_EE
                        bApplyAllRateIncCredit = True
                    Case ppExpandExport.ApplyAllNonRateIncDebit_EE
                        bApplyAllNonRateIncDebit = True
                    Case ppExpandExport.ApplyAllNonRateIncCredit_EE
                        bApplyAllNonRateIncCredit = True
                    Case ppExpandExport.ApplyAllTaxDebit_EE
                        bApplyAllTaxDebit = True
                    Case ppExpandExport.ApplyAllTaxCredit_EE
                        bApplyAllTaxCredit = True
                    Case ppExpandExport.ApplyAllDedDebit_EE
                        bApplyAllDedDebit = True
                    Case ppExpandExport.ApplyAllDedCredit_EE
                        bApplyAllDedCredit = True
                End Select
            End If
        Next
        ' Same debit and credit precedence as the assign list, written into ls_Save_OneJob.
        If bApplyAllDebit Then
            ls_Save_OneJob = "All," & CStr(ppExpandExport.ApplyAllDebit_EE) & ",0:"
        ElseIf bApplyAllIncDebit Then
            ls_Save_OneJob = "All," & CStr(ppExpandExport.ApplyAllIncDebit_EE) & ",0:"
        End If
        If bApplyAllCredit Then
            ls_Save_OneJob &= "All," & CStr(ppExpandExport.ApplyAllCredit_EE) & ",0:"
        ElseIf bApplyAllIncCredit Then
            ls_Save_OneJob &= "All," & CStr(ppExpandExport.ApplyAllIncCredit_EE) & ",0:"
        End If
        If Not bApplyAllDebit And bApplyAllTaxDedDebit Then
            ls_Save_OneJob &= "All," & CStr(ppExpandExport.ApplyAllTaxDedDebit_EE) & ",0:"
        End If
        If Not bApplyAllCredit And bApplyAllTaxDedCredit Then
            ls_Save_OneJob &= "All," & CStr(ppExpandExport.ApplyAllTaxDedCredit_EE) & ",0:"
        End If
        ' Example: All Income Debits and All Rate Income Debits in the one-job list save only the
        ' income apply-all.
        If Not bApplyAllDebit And Not bApplyAllIncDebit And bApplyAllRateIncDebit Then
            ls_Save_OneJob &= "All," & CStr(ppExpandExport.ApplyAllRateIncDebit_EE) & ",0:"
        End If
        If Not bApplyAllCredit And Not bApplyAllIncCredit And bApplyAllRateIncCredit Then
            ls_Save_OneJob &= "All," & CStr(ppExpandExport.ApplyAllRateIncCredit_EE) & ",0:"
        End If
        If Not bApplyAllDebit And Not bApplyAllIncDebit And bApplyAllNonRateIncDebit Then
            ls_Save_OneJob &= "All," & CStr(ppExpandExport.ApplyAllNonRateIncDebit_EE) & ",0:"
        End If
        If Not bApplyAllCredit And Not bApplyAllIncCredit And bApplyAllNonRateIncCredit Then
            ls_Save_OneJob &= "All," & CStr(ppExpandExport.ApplyAllNonRateIncCredit_EE) & ",0:"
        End If
        If Not bApplyAllDebit And Not bApplyAllTaxDedDebit And bApplyAllTaxDebit Then
            ls_Save_OneJob &= "All," & CStr(ppExpandExport.ApplyAllTaxDebit_EE) & ",0:"
        End If
        If Not bApplyAllCredit And Not bApplyAllTaxDedCredit And bApplyAllTaxCredit Then
            ls_Save_OneJob &= "All," & CStr(ppExpandExport.ApplyAllTaxCredit_EE) & ",0:"
        End If
        If Not bApplyAllDebit And Not bApplyAllTaxDedDebit And bApplyAllDedDebit Then
            ls_Save_OneJob &= "All," & CStr(ppExpandExport.ApplyAllDedDebit_EE) & ",0:"
        End If
        If Not bApplyAllCredit And Not bApplyAllTaxDedCredit And bApplyAllDedCredit Then
            ls_Save_OneJob &= "All," & CStr(ppExpandExport.ApplyAllDedCredit_EE) & ",0:"
        End If
        ' Pass 2 for the one-job list writes each single item that no apply-all in this list
        ' covers, in list order.
        For n = 0 To Me.LvOneJob.Items.Count - 1
            ls_WhichFamily = Me.LvOneJob.Items(n).SubItems(2).Text
            ls_IncCalcTaxDed = Me.LvOneJob.Items(n).SubItems(3).Text
            ls_AssignID = Me.LvOneJob.Items(n).SubItems(4).Text
            If ls_WhichFamily.Trim <> "All" Then
                ls_family = CType(CInt(ls_WhichFamily.Trim), cEnum.ExFamily)
                ls_IncCalc = CType(CInt(ls_AssignID.Trim), cEnum.IncCalculation)
                ls_TaxDed = CType(CInt(ls_AssignID.Trim), cEnum.TaxDed)
                Select Case ls_family
                    Case cEnum.ExFamily.Income_EE, cEnum.ExFamily.Income_RE
                        ' An income debit in the one-job list is dropped under this list's All
                        ' Debits or All Income Debits, whatever the assign list holds.
                        If Not bApplyAllDebit And Not bApplyAllIncDebit Then
                            If Not bApplyAllRateIncDebit And ls_IncCalc = 1 OrElse _
                                Not bApplyAllRateIncDebit And ls_IncCalc = 2 OrElse _
                                Not bApplyAllRateIncDebit And ls_IncCalc = 6 Then
                                ls_Save_OneJob = ls_Save_OneJob & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"

                            ElseIf Not bApplyAllNonRateIncDebit And ls_IncCalc = 5 OrElse _
                                   Not bApplyAllNonRateIncDebit And ls_IncCalc = 3 OrElse _
                                   Not bApplyAllNonRateIncDebit And ls_IncCalc = 4 Then
                                ls_Save_OneJob = ls_Save_OneJob & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                            End If
                        End If
                    Case cEnum.ExFamily.Income_ER
                        If Not bApplyAllCredit And Not bApplyAllIncCredit Then
                            If Not bApplyAllRateIncCredit And ls_IncCalc = 1 OrElse _
                                Not bApplyAllRateIncCredit And ls_IncCalc = 2 OrElse _
                                Not bApplyAllRateIncCredit And ls_IncCalc = 6 Then
                                ls_Save_OneJob = ls_Save_OneJob & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                            ElseIf Not bApplyAllNonRateIncCredit And ls_IncCalc = 5 OrElse _
                                   Not bApplyAllNonRateIncCredit And ls_IncCalc = 3 OrElse _
                                   Not bApplyAllNonRateIncCredit And ls_IncCalc = 4 Then
                                ls_Save_OneJob = ls_Save_OneJob & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                            End If
                        End If
                    Case cEnum.ExFamily.Deduction_EE
                        ' Same deduction rules as the assign list, judged against the one-job
                        ' flags only.
                        If Not bApplyAllDebit And Not bApplyAllTaxDedDebit And Not bApplyAllTaxDebit And Not bApplyAllDedDebit Then
                            ls_Save_OneJob = ls_Save_OneJob & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                        ElseIf Not bApplyAllDebit And Not bApplyAllTaxDedDebit And ls_TaxDed <> cEnum.TaxDed.Taxes_Withheld_Exempt And bApplyAllTaxDebit Then
                            ls_Save_OneJob = ls_Save_OneJob & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                        ElseIf Not bApplyAllDebit And Not bApplyAllTaxDedDebit And ls_TaxDed <> cEnum.TaxDed.EmployerPaidBenefitsOptionOnly And bApplyAllDedDebit Then
                            ls_Save_OneJob = ls_Save_OneJob & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                        End If
                    Case cEnum.ExFamily.Deduction_ER, cEnum.ExFamily.Tax_RE
                        If Not bApplyAllCredit And Not bApplyAllTaxDedCredit And Not bApplyAllTaxCredit And Not bApplyAllDedCredit Then
                            ls_Save_OneJob = ls_Save_OneJob & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                        ElseIf Not bApplyAllCredit And Not bApplyAllTaxDedCredit And ls_TaxDed <> cEnum.TaxDed.Taxes_Withheld_Exempt And bApplyAllTaxCredit Then
                            ls_Save_OneJob = ls_Save_OneJob & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                        ElseIf Not bApplyAllCredit And Not bApplyAllTaxDedCredit And ls_TaxDed <> cEnum.TaxDed.EmployerPaidBenefitsOptionOnly And bApplyAllDedCredit Then
                            ls_Save_OneJob = ls_Save_OneJob & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                        End If
                    Case cEnum.ExFamily.NetPay_EE
                        ' Net Pay in the one-job list is written unless All Credits is in the
                        ' one-job list too.
                        If Not bApplyAllCredit Then
                            ls_Save_OneJob = ls_Save_OneJob & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                        End If
                End Select

            End If
        Next
        ' Flags are cleared so the multi-job list is judged only by its own Apply to All rows.
        bApplyAllCredit = False : bApplyAllDebit = False : bApplyAllIncCredit = False : bApplyAllIncDebit = False : bApplyAllTaxDedDebit = False
        bApplyAllTaxDedCredit = False : bApplyAllRateIncDebit = False : bApplyAllRateIncCredit = False : bApplyAllNonRateIncDebit = False
        bApplyAllNonRateIncCredit = False : bApplyAllTaxDebit = False : bApplyAllTaxCredit = False : bApplyAllDedDebit = False
        bApplyAllDedCredit = False

        ' Same two passes as the assign list.
        For n = 0 To Me.LvMultiJob.Items.Count - 1
            ls_IncCalcTaxDed = Me.LvMultiJob.Items(n).SubItems(3).Text
            If Not IsNothing(CType(CInt(ls_IncCalcTaxDed), ppExpandExport)) Then
                Select Case CType(CInt(ls_IncCalcTaxDed), ppExpandExport)
                    Case ppExpandExport.ApplyAllDebit_EE
                        bApplyAllDebit = True
                    Case ppExpandExport.ApplyAllCredit_EE
                        bApplyAllCredit = True
                    Case ppExpandExport.ApplyAllIncDebit_EE
                        bApplyAllIncDebit = True
                    Case ppExpandExport.ApplyAllIncCredit_EE
                        bApplyAllIncCredit = True
                    Case ppExpandExport.ApplyAllTaxDedDebit_EE
                        bApplyAllTaxDedDebit = True
                    Case ppExpandExport.ApplyAllTaxDedCredit_EE
                        bApplyAllTaxDedCredit = True
                    Case ppExpandExport.ApplyAllRateIncDebit_EE
                        bApplyAllRateIncDebit = True
                    Case ppExpandExport.ApplyAllRateIncCredit_EE
                        bApplyAllRateIncCredit = True
                    Case ppExpandExport.ApplyAllNonRateIncDebit_EE
                        bApplyAllNonRateIncDebit = True
                    Case ppExpandExport.ApplyAllNonRateIncCredit_EE
                        bApplyAllNonRateIncCredit = True
                    Case ppExpandExport.ApplyAllTaxDebit_EE
                        bApplyAllTaxDebit = True
                    Case ppExpandExport.ApplyAllTaxCredit_EE
                        bApplyAllTaxCredit = True
                    Case ppExpandExport.ApplyAllDedDebit_EE
                        bApplyAllDedDebit = True
                    Case ppExpandExport.ApplyAllDedCredit_EE
                        bApplyAllDedCredit = True
                End Select
            End If
        Next
        ' Same precedence as the other lists. Example: All Credits together with All Tax Credits
        ' in the multi-job list saves only the All Credits entry.
        If bApplyAllDebit Then
            ls_Save_MultiJob = "All," & CStr(ppExpandExport.ApplyAllDebit_EE) & ",0:"
        ElseIf bApplyAllIncDebit Then
            ls_Save_MultiJob = "All," & CStr(ppExpandExport.ApplyAllIncDebit_EE) & ",0:"
        End If
        If bApplyAllCredit Then
            ls_Save_MultiJob &= "All," & CStr(ppExpandExport.ApplyAllCredit_EE) & ",0:"
        ElseIf bApplyAllIncCredit Then
            ls_Save_MultiJob &= "All," & CStr(ppExpandExport.ApplyAllIncCredit_EE) & ",0:"
        End If
        If Not bApplyAllDebit And bApplyAllTaxDedDebit Then
            ls_Save_MultiJob &= "All," & CStr(ppExpandExport.ApplyAllTaxDedDebit_EE) & ",0:"
        End If
        If Not bApplyAllCredit And bApplyAllTaxDedCredit Then
            ls_Save_MultiJob &= "All," & CStr(ppExpandExport.ApplyAllTaxDedCredit_EE) & ",0:"
        End If
        If Not bApplyAllDebit And Not bApplyAllIncDebit And bApplyAllRateIncDebit Then
            ls_Save_MultiJob &= "All," & CStr(ppExpandExport.ApplyAllRateIncDebit_EE) & ",0:"
        End If
        If Not bApplyAllCredit And Not bApplyAllIncCredit And bApplyAllRateIncCredit Then
            ls_Save_MultiJob &= "All," & CStr(ppExpandExport.ApplyAllRateIncCredit_EE) & ",0:"
        End If
        If Not bApplyAllDebit And Not bApplyAllIncDebit And bApplyAllNonRateIncDebit Then
            ls_Save_MultiJob &= "All," & CStr(ppExpandExport.ApplyAllNonRateIncDebit_EE) & ",0:"
        End If
        If Not bApplyAllCredit And Not bApplyAllIncCredit And bApplyAllNonRateIncCredit Then
            ls_Save_MultiJob &= "All," & CStr(ppExpandExport.ApplyAllNonRateIncCredit_EE) & ",0:"
        End If
        If Not bApplyAllDebit And Not bApplyAllTaxDedDebit And bApplyAllTaxDebit Then
            ls_Save_MultiJob &= "All," & CStr(ppExpandExport.ApplyAllTaxDebit_EE) & ",0:"
        End If
        If Not bApplyAllCredit And Not bApplyAllTaxDedCredit And bApplyAllTaxCredit Then
            ls_Save_MultiJob &= "All," & CStr(ppExpandExport.ApplyAllTaxCredit_EE) & ",0:"
        End If
        If Not bApplyAllDebit And Not bApplyAllTaxDedDebit And bApplyAllDedDebit Then
            ls_Save_MultiJob &= "All," & CStr(ppExpandExport.ApplyAllDedDebit_EE) & ",0:"
        End If
        If Not bApplyAllCredit And Not bApplyAllTaxDedCredit And bApplyAllDedCredit Then
            ls_Save_MultiJob &= "All," & CStr(ppExpandExport.ApplyAllDedCredit_EE) & ",0:"
        End If
        ' Pass 2 for the multi-job list, with the same family cases as the other two lists.
        For n = 0 To Me.LvMultiJob.Items.Count - 1
            ls_WhichFamily = Me.LvMultiJob.Items(n).SubItems(2).Text
            ls_IncCalcTaxDed = Me.LvMultiJob.Items(n).SubItems(3).Text
            ls_AssignID = Me.LvMultiJob.Items(n).SubItems(4).Text
            If ls_WhichFamily.Trim <> "All" Then
                ls_family = CType(CInt(ls_WhichFamily.Trim), cEnum.ExFamily)
                ls_IncCalc = CType(CInt(ls_AssignID.Trim), cEnum.IncCalculation)
                ls_TaxDed = CType(CInt(ls_AssignID.Trim), cEnum.TaxDed)
                Select Case ls_family
                    Case cEnum.ExFamily.Income_EE, cEnum.ExFamily.Income_RE
                        If Not bApplyAllDebit And Not bApplyAllIncDebit Then
                            If Not bApplyAllRateIncDebit And ls_IncCalc = 1 OrElse _
                                Not bApplyAllRateIncDebit And ls_IncCalc = 2 OrElse _
                                Not bApplyAllRateIncDebit And ls_IncCalc = 6 Then
                                ls_Save_MultiJob = ls_Save_MultiJob & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"

                            ElseIf Not bApplyAllNonRateIncDebit And ls_IncCalc = 5 OrElse _
                                   Not bApplyAllNonRateIncDebit And ls_IncCalc = 3 OrElse _
                                   Not bApplyAllNonRateIncDebit And ls_IncCalc = 4 Then
                                ls_Save_MultiJob = ls_Save_MultiJob & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                            End If
                        End If
                    Case cEnum.ExFamily.Income_ER
                        If Not bApplyAllCredit And Not bApplyAllIncCredit Then
                            If Not bApplyAllRateIncCredit And ls_IncCalc = 1 OrElse _
                                Not bApplyAllRateIncCredit And ls_IncCalc = 2 OrElse _
                                Not bApplyAllRateIncCredit And ls_IncCalc = 6 Then
                                ls_Save_MultiJob = ls_Save_MultiJob & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                            ElseIf Not bApplyAllNonRateIncCredit And ls_IncCalc = 5 OrElse _
                                   Not bApplyAllNonRateIncCredit And ls_IncCalc = 3 OrElse _
                                   Not bApplyAllNonRateIncCredit And ls_IncCalc = 4 Then
                                ls_Save_MultiJob = ls_Save_MultiJob & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                            End If
                        End If
                    Case cEnum.ExFamily.Deduction_EE
                        If Not bApplyAllDebit And Not bApplyAllTaxDedDebit And Not bApplyAllTaxDebit And Not bApplyAllDedDebit Then
                            ls_Save_MultiJob = ls_Save_MultiJob & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                        ElseIf Not bApplyAllDebit And Not bApplyAllTaxDedDebit And ls_TaxDed <> cEnum.TaxDed.Taxes_Withheld_Exempt And bApplyAllTaxDebit Then
                            ls_Save_MultiJob = ls_Save_MultiJob & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                        ElseIf Not bApplyAllDebit And Not bApplyAllTaxDedDebit And ls_TaxDed <> cEnum.TaxDed.EmployerPaidBenefitsOptionOnly And bApplyAllDedDebit Then
                            ls_Save_MultiJob = ls_Save_MultiJob & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                        End If
                    Case cEnum.ExFamily.Deduction_ER, cEnum.ExFamily.Tax_RE
                        If Not bApplyAllCredit And Not bApplyAllTaxDedCredit And Not bApplyAllTaxCredit And Not bApplyAllDedCredit Then
                            ls_Save_MultiJob = ls_Save_MultiJob & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                        ElseIf Not bApplyAllCredit And Not bApplyAllTaxDedCredit And ls_TaxDed <> cEnum.TaxDed.Taxes_Withheld_Exempt And bApplyAllTaxCredit Then
                            ls_Save_MultiJob = ls_Save_MultiJob & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                        ElseIf Not bApplyAllCredit And Not bApplyAllTaxDedCredit And ls_TaxDed <> cEnum.TaxDed.EmployerPaidBenefitsOptionOnly And bApplyAllDedCredit Then
                            ls_Save_MultiJob = ls_Save_MultiJob & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                        End If
                    Case cEnum.ExFamily.NetPay_EE
                        ' CheckNetPayFormat normally keeps Net Pay out of the multi-job list
                        ' unless breakdown is checked, and even then only All Credits in this list
                        ' drops it here.
                        If Not bApplyAllCredit Then
                            ls_Save_MultiJob = ls_Save_MultiJob & ls_WhichFamily & "," & ls_IncCalcTaxDed & "," & ls_AssignID & ":"
                        End If
                End Select
            End If
        Next
        ' Keys end in Py for employees and Pa for recipients. The third checkbox key differs by
        ' category: Deductions for employees, Taxes for recipients.
        Select Case Me.me_Category
            Case ExCategory.Employees
                ' Each list key is overwritten with its reduced string even when that string is
                ' empty, so clearing a list clears its saved setting.
                mo_Ex.SaveSetting("AssignOnePy", ls_Save_AssignOne)
                mo_Ex.SaveSetting("OneJobPy", ls_Save_OneJob)
                mo_Ex.SaveSetting("MultiJobPy", ls_Save_MultiJob)
                mo_Ex.SaveSetting("Allocate Net PayPy", CStr(chkNetPay.Checked))
                mo_Ex.SaveSetting("Blank One JobPy", CStr(chkLeaveJobBlank.Checked))
                mo_Ex.SaveSetting("No Allocation DeductionsPy", CStr(chkNoAllocation.Checked))
            Case ExCategory.Recipients
                ' Recipient lists go to the Pa keys, which Load reads back for that category.
                mo_Ex.SaveSetting("AssignOnePa", ls_Save_AssignOne)
                mo_Ex.SaveSetting("OneJobPa", ls_Save_OneJob)
                mo_Ex.SaveSetting("MultiJobPa", ls_Save_MultiJob)
                mo_Ex.SaveSetting("Allocate Net PayPa", CStr(chkNetPay.Checked))
                mo_Ex.SaveSetting("Blank One JobPa", CStr(chkLeaveJobBlank.Checked))
                mo_Ex.SaveSetting("No Allocation TaxesPa", CStr(chkNoAllocation.Checked))
        End Select

        ' Must be set before Close. While it is False, the Closing handler cancels the close and
        ' runs the checks again.
        mb_OkToClose = True
        ' Close raises Closing again, and with mb_OkToClose now True that handler takes its Else
        ' branch instead of running the checks a second time.
        Me.Close()
    End Sub
#End Region

#Region " Button - Close "
    ''' <summary>
    ''' Close only validates. The form closes when CheckNetPayFormat reaches Save.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' When a check fails, this shows a message and returns with the form still open, so the
        ' user can correct the lists.
        CheckNetPayFormat()
    End Sub
#End Region

#Region " Net Pay Checks "
    ''' <summary>
    ''' Rules checked before saving. With breakdown unchecked, net pay must be covered in some list,
    ''' either by the Net Pay row or by Apply to All Credits, and neither may be in the multi-job
    ''' list. With breakdown checked, neither may be in the assign list or the one-job list. Save
    ''' runs only when no rule fails; otherwise a message is shown and the form stays open.
    ''' </summary>
    Private Sub CheckNetPayFormat()
        Dim n As Integer
        ' Locals start False. bNetPayInExpand records that some list covers net pay,
        ' bNetPayInMultiSum that Net Pay is in the multi-job list, and bNoAllowNetPayCredit that
        ' All Credits is there.
        Dim bNetPayInMultiSum, bNetPayInExpand, bNoAllowNetPayCredit As Boolean
        Dim ls_Family, ls_DrCr As String
        Dim ls_text As String = ""
        bNetPayInMultiSum = False
        bNetPayInExpand = False
        ' The two branches are exclusive, so exactly one set of rules runs for each close attempt.
        If Me.chkNetPay.Checked = False Then
            ' Net Pay or All Credits in the multi-job list also sets bNetPayInExpand. The
            ' uncovered message is then skipped, and the multi-job messages further down decide.
            For n = 0 To Me.LvMultiJob.Items.Count - 1
                ls_Family = Me.LvMultiJob.Items(n).SubItems(2).Text
                ' ls_DrCr reads subitem 3, the item id column, which is where Apply to All Credits
                ' is recognised.
                ls_DrCr = Me.LvMultiJob.Items(n).SubItems(3).Text
                ' The family column is compared as the enum's numeric text, the same form in which
                ' Load wrote it.
                If ls_Family = CStr(cEnum.ExFamily.NetPay_EE) Then
                    bNetPayInMultiSum = True
                    bNetPayInExpand = True
                End If
                ' Apply to All Credits covers net pay, so in the multi-job list it needs the
                ' breakdown option just as Net Pay itself does.
                If ls_DrCr = CStr(ppExpandExport.ApplyAllCredit_EE) Then
                    bNoAllowNetPayCredit = True
                    bNetPayInExpand = True
                End If
            Next
            ' In the assign and one-job lists, Net Pay or Apply to All Credits counts as covering
            ' net pay.
            For n = 0 To Me.LvAssign.Items.Count - 1
                ls_Family = Me.LvAssign.Items(n).SubItems(2).Text
                ls_DrCr = Me.LvAssign.Items(n).SubItems(3).Text
                If ls_Family = CStr(cEnum.ExFamily.NetPay_EE) Then
                    bNetPayInExpand = True
                End If
                If ls_DrCr = CStr(ppExpandExport.ApplyAllCredit_EE) Then
                    bNetPayInExpand = True
                End If
            Next
            ' The one-job list is scanned like the assign list. A match in either list counts, and
            ' no message is shown for these two lists on this path.
            For n = 0 To Me.LvOneJob.Items.Count - 1
                ls_Family = Me.LvOneJob.Items(n).SubItems(2).Text
                ls_DrCr = Me.LvOneJob.Items(n).SubItems(3).Text
                If ls_Family = CStr(cEnum.ExFamily.NetPay_EE) Then
                    bNetPayInExpand = True
                End If
                If ls_DrCr = CStr(ppExpandExport.ApplyAllCredit_EE) Then
                    bNetPayInExpand = True
                End If
            Next
            ' The uncovered case blocks only when the sort is Item_Or_DataItem or EmployeeFamily.
            ' With any other sort value, the checks below decide, and Save may still run.
            If bNetPayInExpand = False Then
                ls_text = ""
                Select Case Me.me_Category
                    Case ExCategory.Employees
                        ' Example: for Employees with Sort ItemsPy unset, the EmployeeFamily
                        ' default fails this test and passes the next one, so the shorter message
                        ' naming only the assign list is shown.
                        If Me.mo_Ex.GetSetting("Sort ItemsPy", CStr(SortItems.EmployeeFamily)) = CStr(SortItems.Item_Or_DataItem) Then
                            ls_text = ""
                            ls_text = "Before you can exit, Net Pay needs to be added to the Assign Employee Record " & ControlChars.Lf
                            ls_text &= "to One Job list, Summarize Based on One Job list, or check the option to Breakdown" & ControlChars.Lf
                            ls_text &= "net pay by employee jobs." & ControlChars.CrLf & ControlChars.CrLf
                            ls_text &= "If you have changed the way net pay is allocated, verify the account " & ControlChars.CrLf
                            ls_text &= "number for net pay is correct. "
                            MessageBox.Show(ls_text, "Net Pay Option", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            GoTo Finished
                        End If
                    Case ExCategory.Recipients
                        If Me.mo_Ex.GetSetting("Sort ItemsPa", CStr(SortItems.EmployeeFamily)) = CStr(SortItems.Item_Or_DataItem) Then
                            ls_text = ""
                            ls_text = "Before you can exit, Net Pay needs to be added to the Assign Recipient Record " & ControlChars.Lf
                            ls_text &= "to One Job list, Summarize Based on One Job list, or check the option to Breakdown" & ControlChars.Lf
                            ls_text &= "net pay by employee jobs." & ControlChars.CrLf & ControlChars.CrLf
                            ls_text &= "If you have changed the way net pay is allocated, verify the account " & ControlChars.CrLf
                            ls_text &= "number for net pay is correct. "
                            MessageBox.Show(ls_text, "Net Pay Option", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            GoTo Finished
                        End If
                End Select

                ' With EmployeeFamily sort, the add buttons refuse the one-job list, so this
                ' message names the assign list only.
                Select Case Me.me_Category
                    Case ExCategory.Employees
                        If Me.mo_Ex.GetSetting("Sort ItemsPy", CStr(SortItems.EmployeeFamily)) = CStr(SortItems.EmployeeFamily) Then
                            ls_text = ""
                            ls_text = "Before you can exit, Net Pay needs to be added to the Assign Employee Record " & ControlChars.Lf
                            ls_text &= "to One Job list, or check the option to Breakdown net pay by employee jobs." & ControlChars.CrLf & ControlChars.CrLf
                            ls_text &= "If you have changed the way net pay is allocated, verify the account" & ControlChars.Lf
                            ls_text &= "number for net pay is correct. "
                            MessageBox.Show(ls_text, "Net Pay Option", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            GoTo Finished
                        End If
                    Case ExCategory.Recipients
                        If Me.mo_Ex.GetSetting("Sort ItemsPa", CStr(SortItems.EmployeeFamily)) = CStr(SortItems.EmployeeFamily) Then
                            ls_text = ""
                            ls_text = "Before you can exit, Net Pay needs to be added to the Assign Recipient Record " & ControlChars.Lf
                            ls_text &= "to One Job list, or check the option to Breakdown  net pay by employee jobs." & ControlChars.CrLf & ControlChars.CrLf
                            ls_text &= "If you have changed the way net pay is allocated, verify the account" & ControlChars.Lf
                            ls_text &= "number for net pay is correct. "
                            MessageBox.Show(ls_text, "Net Pay Option", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            GoTo Finished
                        End If
                End Select
            End If
            ' Apply to All Credits in the multi-job list is reported ahead of Net Pay there. Only
            ' one message is shown per Close.
            If bNoAllowNetPayCredit Then
                ' Shown instead of Save, so All Credits in the multi-job list keeps the form open
                ' until it is removed or breakdown is checked.
                ls_text = ""
                ls_text &= "To summarize All Credits based on Multi Jobs, you must check the option " & ControlChars.Lf
                Select Case Me.me_Category
                    Case ExCategory.Employees
                        ls_text &= "to Breakdown net pay by employee jobs also."
                    Case ExCategory.Recipients
                        ls_text &= "to Breakdown net pay by recipient jobs also."
                End Select
                MessageBox.Show(ls_text, "Net Pay Option", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ElseIf bNetPayInMultiSum = True Then
                ' Reached only when All Credits is absent from the multi-job list but Net Pay
                ' itself is there.
                ls_text = ""
                ls_text &= "To summarize Net Pay based on Multi Jobs, you must check the option to " & ControlChars.Lf
                Select Case Me.me_Category
                    Case ExCategory.Employees
                        ls_text &= "Breakdown net pay by employee jobs also."
                    Case ExCategory.Recipients
                        ls_text &= "Breakdown net pay by recipient jobs also."
                End Select
                MessageBox.Show(ls_text, "Net Pay Option", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                ' Runs only when none of the messages above has been shown.
                Call Save()
            End If
        ElseIf Me.chkNetPay.Checked = True Then

            ' Breakdown checked: Net Pay and Apply to All Credits may not sit in the assign or
            ' one-job lists. The multi-job list is not checked on this path.
            For n = 0 To Me.LvAssign.Items.Count - 1
                ' Net Pay in the assign list is reported first. Only the first problem found is
                ' shown, and the form stays open.
                If Me.LvAssign.Items(n).SubItems(2).Text.Trim = CStr(cEnum.ExFamily.NetPay_EE) Then
                    Select Case Me.me_Category
                        Case ExCategory.Employees
                            ls_text = ""
                            ls_text = "Either uncheck the Breakdown net pay by employee jobs option or remove Net Pay from " & ControlChars.Lf
                            ls_text &= "Assign Employee Record to One Job list."
                            MessageBox.Show(ls_text, "Net Pay Options", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Case ExCategory.Recipients
                            ls_text = ""
                            ls_text = "Either uncheck the Breakdown net pay by recipient jobs option or remove Net Pay from " & ControlChars.Lf
                            ls_text &= "Assign Recipient Record to One Job list."
                            MessageBox.Show(ls_text, "Net Pay Options", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Select
                    GoTo Finished
                End If
            Next
            ' The All Credits message is built before the scan and shown only if a row in the
            ' assign list carries that id.
            Select Case Me.me_Category
                Case ExCategory.Employees
                    ls_text = ""
                    ls_text = "Either uncheck the Breakdown net pay by employee jobs option or remove Apply to All Credits from " & ControlChars.Lf
                    ls_text &= "Assign Employee Record to One Job list." & ControlChars.Lf & ControlChars.Lf
                Case ExCategory.Recipients
                    ls_text = ""
                    ls_text = "Either uncheck the Breakdown net pay by recipient jobs option or remove Apply to All Credits from " & ControlChars.Lf
                    ls_text &= "Assign Recipient Record to One Job list." & ControlChars.Lf & ControlChars.Lf
            End Select
            ls_text &= "Try replacing All Credits with All Income Credits and All Tax/Deduction Credits."
            For n = 0 To Me.LvAssign.Items.Count - 1
                If Me.LvAssign.Items(n).SubItems(3).Text.Trim = CStr(ppExpandExport.ApplyAllCredit_EE) Then
                    MessageBox.Show(ls_text, "Net Pay Options", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    GoTo Finished
                End If
            Next

            ' The one-job list is checked only after the assign list has passed both tests.
            For n = 0 To Me.LvOneJob.Items.Count - 1
                If Me.LvOneJob.Items(n).SubItems(2).Text = CStr(cEnum.ExFamily.NetPay_EE) Then
                    Select Case Me.me_Category
                        Case ExCategory.Employees
                            ls_text = ""
                            ls_text = "Either uncheck the Breakdown net pay by employee jobs option or remove Net Pay from " & ControlChars.Lf
                            ls_text &= "Summarize Based on One Job list."
                            MessageBox.Show(ls_text, "Net Pay Options", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Case ExCategory.Recipients
                            ls_text = ""
                            ls_text = "Either uncheck the Breakdown net pay by recipient jobs option or remove Net Pay from " & ControlChars.Lf
                            ls_text &= "Summarize Based on One Job list."
                            MessageBox.Show(ls_text, "Net Pay Options", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Select
                    GoTo Finished
                End If
            Next


            ' Same message pattern as for the assign list, naming the one-job list instead.
            Select Case Me.me_Category
                Case ExCategory.Employees
                    ls_text = ""
                    ls_text = "Either uncheck the Breakdown net pay by employee jobs option or remove Apply to All Credits from " & ControlChars.Lf
                    ls_text &= "Summarize Based on One Job list." & ControlChars.Lf & ControlChars.Lf
                Case ExCategory.Recipients
                    ls_text = ""
                    ls_text = "Either uncheck the Breakdown net pay by recipient jobs option or remove Apply to All Credits from " & ControlChars.Lf
                    ls_text &= "Summarize Based on One Job list." & ControlChars.Lf & ControlChars.Lf
            End Select
            ls_text &= "Try replacing All Credits with All Income Credits and All Tax/Deduction Credits."
            For n = 0 To Me.LvOneJob.Items.Count - 1
                If Me.LvOneJob.Items(n).SubItems(3).Text = CStr(ppExpandExport.ApplyAllCredit_EE) Then
                    MessageBox.Show(ls_text, "Net Pay Options", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    GoTo Finished
                End If
            Next
            ' Reached when neither the assign list nor the one-job list holds Net Pay or All
            ' Credits. Save then writes the settings and closes.
            Call Save()
        End If

Finished:
        Return

    End Sub

    ''' <summary>
    ''' Refuses to check the box while Net Pay or Apply to All Credits is in the assign or one-job
    ''' list, by setting it back to False. That reset raises this event again, which then does
    ''' nothing because the box is unchecked. Unchecking is never refused here; CheckNetPayFormat
    ''' covers that case.
    ''' </summary>
    Private Sub chkNetPay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNetPay.CheckedChanged
        Dim n As Integer
        Dim ls_text As String = ""
        ' Only the change to checked is examined. Each failing test shows a message, resets the
        ' box and stops.
        If Me.chkNetPay.Checked = True Then
            For n = 0 To Me.LvAssign.Items.Count - 1
                If Me.LvAssign.Items(n).SubItems(2).Text.Trim = CStr(cEnum.ExFamily.NetPay_EE) Then
                    Select Case Me.me_Category
                        Case ExCategory.Employees
                            ls_text = ""
                            ls_text = "You must first remove Net Pay from Assign Employee Record to One Job list " & ControlChars.Lf
                            ls_text &= "before you can check this option."
                        Case ExCategory.Recipients
                            ls_text = ""
                            ls_text = "You must first remove Net Pay from Assign Recipient Record to One Job list " & ControlChars.Lf
                            ls_text &= "before you can check this option."
                    End Select
                    MessageBox.Show(ls_text, "Net Pay Options", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Me.chkNetPay.Checked = False
                    GoTo Finished
                End If
            Next
            ' Built before the scan and shown only when the assign list holds the All Credits id.
            ls_text = ""
            Select Case Me.me_Category
                Case ExCategory.Employees
                    ls_text = "You must first remove All Credits from Assign Employee Record to One Job list " & ControlChars.Lf
                    ls_text &= "before you can check this option." & ControlChars.Lf & ControlChars.Lf
                Case ExCategory.Recipients
                    ls_text = "You must first remove All Credits from Assign Recipient Record to One Job list." & ControlChars.Lf
                    ls_text &= "before you can check this option." & ControlChars.Lf & ControlChars.Lf
            End Select
            ls_text &= "Try replacing All Credits with All Income Credits and All Tax/Deduction Credits."
            For n = 0 To Me.LvAssign.Items.Count - 1
                If Me.LvAssign.Items(n).SubItems(3).Text.Trim = CStr(ppExpandExport.ApplyAllCredit_EE) Then

                    MessageBox.Show(ls_text, "Net Pay Options", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Me.chkNetPay.Checked = False
                    GoTo Finished
                End If
            Next
            ' The one-job tests follow the assign tests, so a problem in the assign list is
            ' reported first.
            For n = 0 To Me.LvOneJob.Items.Count - 1
                If Me.LvOneJob.Items(n).SubItems(2).Text = CStr(cEnum.ExFamily.NetPay_EE) Then
                    ls_text = ""
                    ls_text &= "You must first remove Net Pay from Summarize Based on One Job list " & ControlChars.Lf
                    ls_text &= "before you can check this option."
                    MessageBox.Show(ls_text, "Net Pay Options", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Me.chkNetPay.Checked = False
                    GoTo Finished
                End If
            Next
            ' This message carries no category text, so it reads the same for employees and
            ' recipients.
            ls_text = ""
            ls_text = "You must first remove All Credits from Summarize Based on One Job list " & ControlChars.Lf
            ls_text &= "before you can check this option." & ControlChars.Lf & ControlChars.Lf
            ls_text &= "Try replacing All Credits with All Income Credits and All Tax/Deduction Credits."

            For n = 0 To Me.LvOneJob.Items.Count - 1
                If Me.LvOneJob.Items(n).SubItems(3).Text = CStr(ppExpandExport.ApplyAllCredit_EE) Then
                    MessageBox.Show(ls_text, "Net Pay Options", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Me.chkNetPay.Checked = False
                    ' Exit For ends the last scan, and the handler then falls through to Finished
                    ' like the GoTo branches.
                    Exit For
                End If
            Next
        End If
Finished:
        Return
    End Sub

#End Region

    ''' <summary>
    ''' Every close other than the one Save starts is cancelled and routed through
    ''' CheckNetPayFormat. Any close attempt therefore runs the same checks and, when they pass,
    ''' Save. go_FormStack.Pop runs only on a close that is let through.
    ''' </summary>
    Private Sub frmExDetailOp_Expand_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        If mb_OkToClose = False Then
            ' Cancelling stops this close even when the checks then pass. The form closes through
            ' the Close call that Save makes.
            e.Cancel = True
            CheckNetPayFormat()
        Else
            ' Reached only once mb_OkToClose is True, and only Save sets it, so the form stack is
            ' popped only on the close that Save starts.
            go_FormStack.Pop()
        End If
    End Sub

    Private Sub LvAssign_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LvAssign.SelectedIndexChanged

    End Sub

#Region " Button - Help "
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Marking the event handled stops further help handling and shows the same topic as the Help
    ''' button.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Any category other than Employees gets the recipient topic.
    ''' </summary>
    Private Sub ShowHelp()
        Select Case Me.me_Category
            Case ExCategory.Employees
                ' The topic name depends on the category. Both calls pass fMain as the first
                ' argument.
                cGenB.ShowHelpTopic(fMain, "ExExpandEm_Setup_DetailOp")
            Case Else
                cGenB.ShowHelpTopic(fMain, "ExExpandRc_Setup_DetailOp")
        End Select

    End Sub

#End Region

    ''' <summary>
    ''' Clears with no confirmation. The message appears only when something was removed.
    ''' </summary>
    Private Sub btnClearOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearOne.Click
        ' An empty list returns at once, so the message appears only when rows were actually
        ' removed.
        If Me.LvOneJob.Items.Count = 0 Then
            GoTo Finished
        End If
        Me.LvOneJob.Items.Clear()
        MessageBox.Show("Items have been removed.", "Clear All Items", MessageBoxButtons.OK, MessageBoxIcon.Information)
Finished:
        Return
    End Sub

    ''' <summary>
    ''' Same as btnClearOne, for the multi-job list: every row is removed without asking, and the
    ''' saved setting changes only at Save.
    ''' </summary>
    Private Sub btnClearMulti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearMulti.Click
        If Me.LvMultiJob.Items.Count = 0 Then
            GoTo Finished
        End If
        Me.LvMultiJob.Items.Clear()
        MessageBox.Show("Items have been removed.", "Clear All Items", MessageBoxButtons.OK, MessageBoxIcon.Information)
Finished:
        Return
    End Sub

    ''' <summary>
    ''' Same as btnClearOne, for the assign list. Clearing it removes any Net Pay row, and
    ''' CheckNetPayFormat tests for that when the form is closed.
    ''' </summary>
    Private Sub btnClearAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAssign.Click
        If Me.LvAssign.Items.Count = 0 Then
            GoTo Finished
        End If
        Me.LvAssign.Items.Clear()
        MessageBox.Show("Items have been removed.", "Clear All Items", MessageBoxButtons.OK, MessageBoxIcon.Information)
Finished:
        Return
    End Sub

#End Region

End Class
