' A setup dialog for a register report. It lets the user pick which accounts go into the report,
' choose report options, and set a tree of record filters. On load it reads accounts from aCkAct
' into the checked list `lst` and restores the checkboxes, the sort radio buttons and every tree
' node from company settings in the "Reports:PD_Register" section. btnOK then works through the
' same three groups in the same order. It writes each account's InRegister flag back to aCkAct and
' saves the options. It then walks the tree and saves each node's Checked state under the key held
' in its Tag. Load must run first, because btnOK casts every list item to cListItem and expects
' the tags to be set. Both the database work and the settings go through the shared go_Company
' object.
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.VisualBasic.Compatibility
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cGenA
Imports RenbeTix.Support.cGenB

''' <summary>
''' The form owns the controls lst, tre, the chk* checkboxes and the rdoSort* radio buttons. The
''' Load and OK handlers treat these as one set of report options that is read and written as a
''' whole.
''' </summary>
Public Class frmRpPD_Register_Setup

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The designer's InitializeComponent creates the controls. It runs here, before the Load
    ''' event, so the controls exist by the time Load fills them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Fills the form in a fixed order: first accounts from the database, then the simple options,
    ''' then the filter tree. The tree is built as hard-coded blocks, each with one root per record
    ''' group, second-level subgroups and third-level leaves. Every node's Tag doubles as its
    ''' settings key, and its stored value is the node's starting Checked state.
    ''' </summary>
    Private Sub frmRpPD_Register_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lcmd As New OleDb.OleDbCommand
        Dim lrdr As OleDb.OleDbDataReader
        Dim lnode As TreeNode, lCNode As TreeNode, lNNode As TreeNode

        ' The command borrows the company connection and never opens it. OleDb's ExecuteReader
        ' needs that connection to be open already.
        lcmd.Connection = go_Company.Connection
        ' The 1 values are joined in as literal text, so the query reads "Status = 1 AND
        ' RecordType <> 1". ORDER BY ListPosition fixes the order of the list, and btnOK later
        ' walks the items in that same order by index.
        lcmd.CommandText = "SELECT Id, Title, InRegister FROM aCkAct WHERE Status = " & 1 & " AND RecordType <> " & 1 & " ORDER BY ListPosition"
        lrdr = lcmd.ExecuteReader
        ' The list displays the member named Display of each item. If no such member is found,
        ' ListControl falls back to the item's ToString.
        lst.DisplayMember = "Display"
        ' The list is cleared first so that loading the form again does not leave duplicate
        ' account rows.
        lst.Items.Clear()
        Do While lrdr.Read
            ' The InRegister value is converted to Boolean implicitly, so a true or non-zero value
            ' checks the row. A DBNull in this column cannot convert and would raise an exception
            ' at this point.
            If lrdr("InRegister") Then
                ' This Add overload of CheckedListBox takes the item plus its starting checked
                ' state. The Id stored in each cListItem is the key the UPDATE in btnOK uses.
                lst.Items.Add(New cListItem(CStr(lrdr("Title")), CInt(lrdr("Id"))), True)
            Else
                lst.Items.Add(New cListItem(CStr(lrdr("Title")), CInt(lrdr("Id"))), False)
            End If
        Loop
        ' An open OleDb reader blocks further commands on its connection. Closing it here frees
        ' the connection for any later command that runs on it.
        lrdr.Close()

        ' The default is "1", so cleared items are included when no setting exists yet. The string
        ' is turned into a Boolean by VB conversion: "1" gives True and "0" gives False, and
        ' "True" or "False" text also converts.
        chkIncludeCleared.Checked = go_Company.GetSetting("Reports:PD_Register", "Include Cleared", "1")
        chkIncludeDDAccount.Checked = go_Company.GetSetting("Reports:PD_Register", "Include DD Account", "1")
        ' Unlike the two options above, Show Dialog starts unchecked when no stored value exists.
        chkShowDialog.Checked = go_Company.GetSetting("Reports:PD_Register", "Show Dialog", "0")

        ' The default here is the integer 1, not a string. CInt turns the stored text into a
        ' number that is matched against RegisterSort. A number that matches none of the four
        ' cases checks no radio button here, so the designer's state stays as it was. btnOK saves
        ' this value back with CStr, which keeps it numeric.
        Select Case CInt(go_Company.GetSetting("Reports:PD_Register", "Sort Option", 1))
            Case RegisterSort.CheckNumber
                rdoSortCheckNumber.Checked = True
            Case RegisterSort.Date
                rdoSortDate.Checked = True
            Case RegisterSort.Payee
                rdoSortPayee.Checked = True
            Case RegisterSort.Type
                rdoSortType.Checked = True
        End Select

        'Payroll:Act
        lnode = New TreeNode("Active Payoll Records")
        ' The Tag must match the key used in GetSetting character for character. btnOK saves under
        ' the Tag, while load reads the literal string, so any mismatch makes the option stop
        ' round-tripping. Keys follow the pattern group:state, then subgroup, then option, e.g.
        ' "Payroll:Act:Num:Plus".
        lnode.Tag = "Payroll:Act"
        ' Checked values are loaded one node at a time, and a parent's value does not force its
        ' children's. TreeView itself does not cascade checks, so a root can be unchecked while
        ' its leaves stay checked.
        lnode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payroll:Act", "1")
        'Payroll:Act:Num
        lNNode = New TreeNode("Records with Check Numbers")
        ' This is a second-level node, split on whether the records have check numbers. It gets
        ' its three amount-sign leaves (positive, zero, negative) below.
        lNNode.Tag = "Payroll:Act:Num"
        lNNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payroll:Act:Num", "1")
        'Payroll:Act:Num:Plus
        lCNode = New TreeNode("Include records with positive check amounts")
        lCNode.Tag = "Payroll:Act:Num:Plus"
        ' For active records, the defaults include positive amounts and leave out zero and
        ' negative amounts. The same pattern repeats for the NoNum subgroup and for the other
        ' active groups.
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payroll:Act:Num:Plus", "1")
        lNNode.Nodes.Add(lCNode)
        'Payroll:Act:Num:Zero
        lCNode = New TreeNode("Include records with zero check amounts")
        lCNode.Tag = "Payroll:Act:Num:Zero"
        ' The default is "0", so with no stored setting the zero-amount records under this
        ' subgroup start unchecked.
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payroll:Act:Num:Zero", "0")
        lNNode.Nodes.Add(lCNode)
        'Payroll:Act:Num:Minus
        lCNode = New TreeNode("Include records with negative check amounts")
        lCNode.Tag = "Payroll:Act:Num:Minus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payroll:Act:Num:Minus", "0")
        lNNode.Nodes.Add(lCNode)
        'Payroll:Act:Num
        lNNode.Expand()
        ' A child is attached only after all of its own leaves are added, so each subgroup arrives
        ' in the tree complete.
        lnode.Nodes.Add(lNNode)
        'Payroll:Act:NoNum
        lNNode = New TreeNode("Records without Check Numbers")
        lNNode.Tag = "Payroll:Act:NoNum"
        lNNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payroll:Act:NoNum", "1")
        'Payroll:Act:NoNum:Plus
        lCNode = New TreeNode("Include records with positive check amounts")
        lCNode.Tag = "Payroll:Act:NoNum:Plus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payroll:Act:NoNum:Plus", "1")
        lNNode.Nodes.Add(lCNode)
        'Payroll:Act:NoNum:Zero
        lCNode = New TreeNode("Include records with zero check amounts")
        lCNode.Tag = "Payroll:Act:NoNum:Zero"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payroll:Act:NoNum:Zero", "0")
        lNNode.Nodes.Add(lCNode)
        'Payroll:Act:NoNum:Minus
        lCNode = New TreeNode("Include records with negative check amounts")
        lCNode.Tag = "Payroll:Act:NoNum:Minus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payroll:Act:NoNum:Minus", "0")
        lNNode.Nodes.Add(lCNode)
        ' NoNum is the second subgroup under the Payroll:Act root. It is not expanded, so it shows
        ' collapsed.
        lnode.Nodes.Add(lNNode)
        'Payroll:Act:DD
        lNNode = New TreeNode("Direct Deposit Items")
        lNNode.Tag = "Payroll:Act:DD"
        ' Direct deposit is a third subgroup. It splits on processed status instead of
        ' check-amount sign, so it has two leaves rather than three.
        lNNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payroll:Act:DD", "1")
        'Payroll:Act:DD:Proc
        lCNode = New TreeNode("Include items that have been processed")
        lCNode.Tag = "Payroll:Act:DD:Proc"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payroll:Act:DD:Proc", "1")
        lNNode.Nodes.Add(lCNode)
        'Payroll:Act:DD:NotProc
        lCNode = New TreeNode("Include items that have not been processed")
        lCNode.Tag = "Payroll:Act:DD:NotProc"
        ' Unprocessed direct deposit items start excluded for this active group. For Payroll:Void
        ' the matching default is "1".
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payroll:Act:DD:NotProc", "0")
        lNNode.Nodes.Add(lCNode)
        lnode.Nodes.Add(lNNode)
        'Payroll:Act
        lnode.Expand()
        ' Only the Payroll:Act root was expanded, so the other roots added below show collapsed
        ' until the user opens them.
        tre.Nodes.Add(lnode)

        'Payroll:Void
        lnode = New TreeNode("Voided Payoll Records")
        lnode.Tag = "Payroll:Void"
        ' Voided groups mostly default to "1" in every node, so voided records start fully
        ' included. 1099:Void:DD:NotProc is the one voided node whose default is "0".
        lnode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payroll:Void", "1")
        'Payroll:Void:Num
        lNNode = New TreeNode("Records with Check Numbers")
        lNNode.Tag = "Payroll:Void:Num"
        lNNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payroll:Void:Num", "1")
        'Payroll:Void:Num:Plus
        lCNode = New TreeNode("Include records with positive check amounts")
        lCNode.Tag = "Payroll:Void:Num:Plus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payroll:Void:Num:Plus", "1")
        lNNode.Nodes.Add(lCNode)
        'Payroll:Void:Num:Zero
        lCNode = New TreeNode("Include records with zero check amounts")
        lCNode.Tag = "Payroll:Void:Num:Zero"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payroll:Void:Num:Zero", "1")
        lNNode.Nodes.Add(lCNode)
        'Payroll:Void:Num:Minus
        lCNode = New TreeNode("Include records with negative check amounts")
        lCNode.Tag = "Payroll:Void:Num:Minus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payroll:Void:Num:Minus", "1")
        lNNode.Nodes.Add(lCNode)
        lnode.Nodes.Add(lNNode)
        'Payroll:Void:DD
        lNNode = New TreeNode("Direct Deposit Items")
        lNNode.Tag = "Payroll:Void:DD"
        lNNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payroll:Void:DD", "1")
        'Payroll:Void:DD:Proc
        lCNode = New TreeNode("Include items that have been processed")
        lCNode.Tag = "Payroll:Void:DD:Proc"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payroll:Void:DD:Proc", "1")
        lNNode.Nodes.Add(lCNode)
        'Payroll:Void:DD:NotProc
        lCNode = New TreeNode("Include items that have not been processed")
        lCNode.Tag = "Payroll:Void:DD:NotProc"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payroll:Void:DD:NotProc", "1")
        lNNode.Nodes.Add(lCNode)
        lnode.Nodes.Add(lNNode)
        'Payroll:Void
        tre.Nodes.Add(lnode)


        '1099:Act
        lnode = New TreeNode("Active Form 1099 Records")
        ' The 1099 active group has the same three-subgroup layout and the same defaults as
        ' Payroll:Act. It differs only in the key prefix.
        lnode.Tag = "1099:Act"
        lnode.Checked = go_Company.GetSetting("Reports:PD_Register", "1099:Act", "1")
        '1099:Act:Num
        lNNode = New TreeNode("Records with Check Numbers")
        lNNode.Tag = "1099:Act:Num"
        lNNode.Checked = go_Company.GetSetting("Reports:PD_Register", "1099:Act:Num", "1")
        '1099:Act:Num:Plus
        lCNode = New TreeNode("Include records with positive check amounts")
        lCNode.Tag = "1099:Act:Num:Plus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "1099:Act:Num:Plus", "1")
        lNNode.Nodes.Add(lCNode)
        '1099:Act:Num:Zero
        lCNode = New TreeNode("Include records with zero check amounts")
        lCNode.Tag = "1099:Act:Num:Zero"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "1099:Act:Num:Zero", "0")
        lNNode.Nodes.Add(lCNode)
        '1099:Act:Num:Minus
        lCNode = New TreeNode("Include records with negative check amounts")
        lCNode.Tag = "1099:Act:Num:Minus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "1099:Act:Num:Minus", "0")
        lNNode.Nodes.Add(lCNode)
        lnode.Nodes.Add(lNNode)
        '1099:Act:NoNum
        lNNode = New TreeNode("Records without Check Numbers")
        lNNode.Tag = "1099:Act:NoNum"
        lNNode.Checked = go_Company.GetSetting("Reports:PD_Register", "1099:Act:NoNum", "1")
        '1099:Act:NoNum:Plus
        lCNode = New TreeNode("Include records with positive check amounts")
        lCNode.Tag = "1099:Act:NoNum:Plus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "1099:Act:NoNum:Plus", "1")
        lNNode.Nodes.Add(lCNode)
        '1099:Act:NoNum:Zero
        lCNode = New TreeNode("Include records with zero check amounts")
        lCNode.Tag = "1099:Act:NoNum:Zero"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "1099:Act:NoNum:Zero", "0")
        lNNode.Nodes.Add(lCNode)
        '1099:Act:NoNum:Minus
        lCNode = New TreeNode("Include records with negative check amounts")
        lCNode.Tag = "1099:Act:NoNum:Minus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "1099:Act:NoNum:Minus", "0")
        lNNode.Nodes.Add(lCNode)
        lnode.Nodes.Add(lNNode)
        '1099:Act:DD
        lNNode = New TreeNode("Direct Deposit Items")
        lNNode.Tag = "1099:Act:DD"
        lNNode.Checked = go_Company.GetSetting("Reports:PD_Register", "1099:Act:DD", "1")
        '1099:Act:DD:Proc
        lCNode = New TreeNode("Include items that have been processed")
        lCNode.Tag = "1099:Act:DD:Proc"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "1099:Act:DD:Proc", "1")
        lNNode.Nodes.Add(lCNode)
        '1099:Act:DD:NotProc
        lCNode = New TreeNode("Include items that have not been processed")
        lCNode.Tag = "1099:Act:DD:NotProc"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "1099:Act:DD:NotProc", "0")
        lNNode.Nodes.Add(lCNode)
        lnode.Nodes.Add(lNNode)
        '1099:Act
        tre.Nodes.Add(lnode)

        '1099:Void
        lnode = New TreeNode("Voided Form 1099 Records")
        ' Like Payroll:Void, the 1099 voided group has only Num and DD subgroups.
        lnode.Tag = "1099:Void"
        lnode.Checked = go_Company.GetSetting("Reports:PD_Register", "1099:Void", "1")
        '1099:Void:Num
        lNNode = New TreeNode("Records with Check Numbers")
        lNNode.Tag = "1099:Void:Num"
        lNNode.Checked = go_Company.GetSetting("Reports:PD_Register", "1099:Void:Num", "1")
        '1099:Void:Num:Plus
        lCNode = New TreeNode("Include records with positive check amounts")
        lCNode.Tag = "1099:Void:Num:Plus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "1099:Void:Num:Plus", "1")
        lNNode.Nodes.Add(lCNode)
        '1099:Void:Num:Zero
        lCNode = New TreeNode("Include records with zero check amounts")
        lCNode.Tag = "1099:Void:Num:Zero"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "1099:Void:Num:Zero", "1")
        lNNode.Nodes.Add(lCNode)
        '1099:Void:Num:Minus
        lCNode = New TreeNode("Include records with negative check amounts")
        lCNode.Tag = "1099:Void:Num:Minus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "1099:Void:Num:Minus", "1")
        lNNode.Nodes.Add(lCNode)
        lnode.Nodes.Add(lNNode)
        '1099:Void:DD
        lNNode = New TreeNode("Direct Deposit Items")
        lNNode.Tag = "1099:Void:DD"
        lNNode.Checked = go_Company.GetSetting("Reports:PD_Register", "1099:Void:DD", "1")
        '1099:Void:DD:Proc
        lCNode = New TreeNode("Include items that have been processed")
        lCNode.Tag = "1099:Void:DD:Proc"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "1099:Void:DD:Proc", "1")
        lNNode.Nodes.Add(lCNode)
        '1099:Void:DD:NotProc
        lCNode = New TreeNode("Include items that have not been processed")
        lCNode.Tag = "1099:Void:DD:NotProc"
        ' This is the one voided leaf whose default is "0", unlike its Payroll and Payment
        ' counterparts.
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "1099:Void:DD:NotProc", "0")
        lNNode.Nodes.Add(lCNode)
        lnode.Nodes.Add(lNNode)
        '1099:Void
        tre.Nodes.Add(lnode)


        'Deposit:Act
        lnode = New TreeNode("Active Tax Deposit Records")
        ' Tax deposit groups have no direct deposit subgroup. Their third second-level node is a
        ' single EFTPS option instead.
        lnode.Tag = "Deposit:Act"
        lnode.Checked = go_Company.GetSetting("Reports:PD_Register", "Deposit:Act", "1")
        'Deposit:Act:Num
        lNNode = New TreeNode("Records with Check Numbers")
        lNNode.Tag = "Deposit:Act:Num"
        lNNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Deposit:Act:Num", "1")
        'Deposit:Act:Num:Plus
        lCNode = New TreeNode("Include records with positive check amounts")
        lCNode.Tag = "Deposit:Act:Num:Plus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Deposit:Act:Num:Plus", "1")
        lNNode.Nodes.Add(lCNode)
        'Deposit:Act:Num:Zero
        lCNode = New TreeNode("Include records with zero check amounts")
        lCNode.Tag = "Deposit:Act:Num:Zero"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Deposit:Act:Num:Zero", "0")
        lNNode.Nodes.Add(lCNode)
        'Deposit:Act:Num:Minus
        lCNode = New TreeNode("Include records with negative check amounts")
        lCNode.Tag = "Deposit:Act:Num:Minus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Deposit:Act:Num:Minus", "0")
        lNNode.Nodes.Add(lCNode)
        lnode.Nodes.Add(lNNode)
        'Deposit:Act:NoNum
        lNNode = New TreeNode("Records without Check Numbers")
        lNNode.Tag = "Deposit:Act:NoNum"
        lNNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Deposit:Act:NoNum", "1")
        'Deposit:Act:NoNum:Plus
        lCNode = New TreeNode("Include records with positive check amounts")
        lCNode.Tag = "Deposit:Act:NoNum:Plus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Deposit:Act:NoNum:Plus", "1")
        lNNode.Nodes.Add(lCNode)
        'Deposit:Act:NoNum:Zero
        lCNode = New TreeNode("Include records with zero check amounts")
        lCNode.Tag = "Deposit:Act:NoNum:Zero"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Deposit:Act:NoNum:Zero", "0")
        lNNode.Nodes.Add(lCNode)
        'Deposit:Act:NoNum:Minus
        lCNode = New TreeNode("Include records with negative check amounts")
        lCNode.Tag = "Deposit:Act:NoNum:Minus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Deposit:Act:NoNum:Minus", "0")
        lNNode.Nodes.Add(lCNode)
        lnode.Nodes.Add(lNNode)
        'Deposit:Act:EFTPS
        lNNode = New TreeNode("Include EFTPS items")
        ' The EFTPS node has no children. In btnOK the innermost loop simply has nothing to visit
        ' for it, and only its own Checked value is saved.
        lNNode.Tag = "Deposit:Act:EFTPS"
        lNNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Deposit:Act:EFTPS", "1")
        lnode.Nodes.Add(lNNode)
        'Deposit:Act
        tre.Nodes.Add(lnode)

        'Deposit:Void
        lnode = New TreeNode("Voided Tax Deposit Records")
        ' The voided tax deposit group keeps the Num, NoNum and EFTPS layout. Every default here
        ' is "1".
        lnode.Tag = "Deposit:Void"
        lnode.Checked = go_Company.GetSetting("Reports:PD_Register", "Deposit:Void", "1")
        'Deposit:Void:Num
        lNNode = New TreeNode("Records with Check Numbers")
        lNNode.Tag = "Deposit:Void:Num"
        lNNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Deposit:Void:Num", "1")
        'Deposit:Void:Num:Plus
        lCNode = New TreeNode("Include records with positive check amounts")
        lCNode.Tag = "Deposit:Void:Num:Plus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Deposit:Void:Num:Plus", "1")
        lNNode.Nodes.Add(lCNode)
        'Deposit:Void:Num:Zero
        lCNode = New TreeNode("Include records with zero check amounts")
        lCNode.Tag = "Deposit:Void:Num:Zero"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Deposit:Void:Num:Zero", "1")
        lNNode.Nodes.Add(lCNode)
        'Deposit:Void:Num:Minus
        lCNode = New TreeNode("Include records with negative check amounts")
        lCNode.Tag = "Deposit:Void:Num:Minus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Deposit:Void:Num:Minus", "1")
        lNNode.Nodes.Add(lCNode)
        lnode.Nodes.Add(lNNode)
        'Deposit:Void:NoNum
        lNNode = New TreeNode("Records without Check Numbers")
        lNNode.Tag = "Deposit:Void:NoNum"
        lNNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Deposit:Void:NoNum", "1")
        'Deposit:Void:NoNum:Plus
        lCNode = New TreeNode("Include records with positive check amounts")
        lCNode.Tag = "Deposit:Void:NoNum:Plus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Deposit:Void:NoNum:Plus", "1")
        lNNode.Nodes.Add(lCNode)
        'Deposit:Void:NoNum:Zero
        lCNode = New TreeNode("Include records with zero check amounts")
        lCNode.Tag = "Deposit:Void:NoNum:Zero"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Deposit:Void:NoNum:Zero", "1")
        lNNode.Nodes.Add(lCNode)
        'Deposit:Void:NoNum:Minus
        lCNode = New TreeNode("Include records with negative check amounts")
        lCNode.Tag = "Deposit:Void:NoNum:Minus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Deposit:Void:NoNum:Minus", "1")
        lNNode.Nodes.Add(lCNode)
        lnode.Nodes.Add(lNNode)
        'Deposit:Void:EFTPS
        lNNode = New TreeNode("Include EFTPS items")
        lNNode.Tag = "Deposit:Void:EFTPS"
        lNNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Deposit:Void:EFTPS", "1")
        lnode.Nodes.Add(lNNode)
        'Deposit:Void
        tre.Nodes.Add(lnode)

        'Payment:Act
        lnode = New TreeNode("Active Deduction Payment Records")
        ' The deduction payment group mirrors Payroll:Act, with the same subgroups, leaves and
        ' defaults.
        lnode.Tag = "Payment:Act"
        lnode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payment:Act", "1")
        'Payment:Act:Num
        lNNode = New TreeNode("Records with Check Numbers")
        lNNode.Tag = "Payment:Act:Num"
        lNNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payment:Act:Num", "1")
        'Payment:Act:Num:Plus
        lCNode = New TreeNode("Include records with positive check amounts")
        lCNode.Tag = "Payment:Act:Num:Plus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payment:Act:Num:Plus", "1")
        lNNode.Nodes.Add(lCNode)
        'Payment:Act:Num:Zero
        lCNode = New TreeNode("Include records with zero check amounts")
        lCNode.Tag = "Payment:Act:Num:Zero"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payment:Act:Num:Zero", "0")
        lNNode.Nodes.Add(lCNode)
        'Payment:Act:Num:Minus
        lCNode = New TreeNode("Include records with negative check amounts")
        lCNode.Tag = "Payment:Act:Num:Minus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payment:Act:Num:Minus", "0")
        lNNode.Nodes.Add(lCNode)
        lnode.Nodes.Add(lNNode)
        'Payment:Act:NoNum
        lNNode = New TreeNode("Records without Check Numbers")
        lNNode.Tag = "Payment:Act:NoNum"
        lNNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payment:Act:NoNum", "1")
        'Payment:Act:NoNum:Plus
        lCNode = New TreeNode("Include records with positive check amounts")
        lCNode.Tag = "Payment:Act:NoNum:Plus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payment:Act:NoNum:Plus", "1")
        lNNode.Nodes.Add(lCNode)
        'Payment:Act:NoNum:Zero
        lCNode = New TreeNode("Include records with zero check amounts")
        lCNode.Tag = "Payment:Act:NoNum:Zero"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payment:Act:NoNum:Zero", "0")
        lNNode.Nodes.Add(lCNode)
        'Payment:Act:NoNum:Minus
        lCNode = New TreeNode("Include records with negative check amounts")
        lCNode.Tag = "Payment:Act:NoNum:Minus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payment:Act:NoNum:Minus", "0")
        lNNode.Nodes.Add(lCNode)
        lnode.Nodes.Add(lNNode)
        'Payment:Act:DD
        lNNode = New TreeNode("Direct Deposit items")
        ' This label uses a lowercase "items", unlike the other direct deposit nodes. Only the
        ' display text differs, and the Tag key follows the usual pattern.
        lNNode.Tag = "Payment:Act:DD"
        lNNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payment:Act:DD", "1")
        'Payment:Act:DD:Proc
        lCNode = New TreeNode("Include items that have been processed")
        lCNode.Tag = "Payment:Act:DD:Proc"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payment:Act:DD:Proc", "1")
        lNNode.Nodes.Add(lCNode)
        'Payment:Act:DD:NotProc
        lCNode = New TreeNode("Include items that have not been processed")
        lCNode.Tag = "Payment:Act:DD:NotProc"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payment:Act:DD:NotProc", "0")
        lNNode.Nodes.Add(lCNode)
        lnode.Nodes.Add(lNNode)
        'Payment:Act
        tre.Nodes.Add(lnode)

        'Payment:Void
        lnode = New TreeNode("Voided Deduction Payment Records")
        ' The voided deduction payment group has all three subgroups (Num, NoNum, DD), and every
        ' default is "1".
        lnode.Tag = "Payment:Void"
        lnode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payment:Void", "1")
        'Payment:Void:Num
        lNNode = New TreeNode("Records with Check Numbers")
        lNNode.Tag = "Payment:Void:Num"
        lNNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payment:Void:Num", "1")
        'Payment:Void:Num:Plus
        lCNode = New TreeNode("Include records with positive check amounts")
        lCNode.Tag = "Payment:Void:Num:Plus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payment:Void:Num:Plus", "1")
        lNNode.Nodes.Add(lCNode)
        'Payment:Void:Num:Zero
        lCNode = New TreeNode("Include records with zero check amounts")
        lCNode.Tag = "Payment:Void:Num:Zero"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payment:Void:Num:Zero", "1")
        lNNode.Nodes.Add(lCNode)
        'Payment:Void:Num:Minus
        lCNode = New TreeNode("Include records with negative check amounts")
        lCNode.Tag = "Payment:Void:Num:Minus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payment:Void:Num:Minus", "1")
        lNNode.Nodes.Add(lCNode)
        lnode.Nodes.Add(lNNode)
        'Payment:Void:NoNum
        lNNode = New TreeNode("Records without Check Numbers")
        lNNode.Tag = "Payment:Void:NoNum"
        lNNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payment:Void:NoNum", "1")
        'Payment:Void:NoNum:Plus
        lCNode = New TreeNode("Include records with positive check amounts")
        lCNode.Tag = "Payment:Void:NoNum:Plus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payment:Void:NoNum:Plus", "1")
        lNNode.Nodes.Add(lCNode)
        'Payment:Void:NoNum:Zero
        lCNode = New TreeNode("Include records with zero check amounts")
        lCNode.Tag = "Payment:Void:NoNum:Zero"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payment:Void:NoNum:Zero", "1")
        lNNode.Nodes.Add(lCNode)
        'Payment:Void:NoNum:Minus
        lCNode = New TreeNode("Include records with negative check amounts")
        lCNode.Tag = "Payment:Void:NoNum:Minus"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payment:Void:NoNum:Minus", "1")
        lNNode.Nodes.Add(lCNode)
        lnode.Nodes.Add(lNNode)
        'Payment:Void:DD
        lNNode = New TreeNode("Direct Deposit Items")
        lNNode.Tag = "Payment:Void:DD"
        lNNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payment:Void:DD", "1")
        'Payment:Void:DD:Proc
        lCNode = New TreeNode("Include items that have been processed")
        lCNode.Tag = "Payment:Void:DD:Proc"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payment:Void:DD:Proc", "1")
        lNNode.Nodes.Add(lCNode)
        'Payment:Void:DD:NotProc
        lCNode = New TreeNode("Include items that have not been processed")
        lCNode.Tag = "Payment:Void:DD:NotProc"
        lCNode.Checked = go_Company.GetSetting("Reports:PD_Register", "Payment:Void:DD:NotProc", "1")
        lNNode.Nodes.Add(lCNode)
        ' Attaching DD completes the last root. The tree then holds eight roots in the order they
        ' were added here.
        lnode.Nodes.Add(lNNode)
        'Payment:Void
        tre.Nodes.Add(lnode)
    End Sub

    ''' <summary>
    ''' Saves in three stages (account flags, simple options, tree), then closes. There is no
    ''' transaction around the stages. If a statement throws part way through, the steps already
    ''' done stay applied and the form stays open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lcmd As New OleDb.OleDbCommand
        Dim i As Integer
        Dim lsort As Support.cEnumB.RegisterSort
        Dim ln1 As TreeNode, ln2 As TreeNode, ln3 As TreeNode
        Dim lsaccount As String

        ' The UPDATEs run on the shared company connection, which must be open and must not be
        ' held by an open reader.
        lcmd.Connection = go_Company.Connection

        'Selected Accounts
        For i = 0 To lst.Items.Count - 1
            ' Only CheckState.Checked counts as "1". An indeterminate item is saved as "0" along
            ' with unchecked ones.
            If lst.GetItemCheckState(i) = CheckState.Checked Then
                lsaccount = "1"
            Else
                lsaccount = "0"
            End If
            ' One UPDATE runs per list item, whether or not it changed, so a list of five accounts
            ' sends five statements. The cast expects every item to be a cListItem, as Load adds
            ' them. The Id is an integer, so it is joined into the SQL as a plain number.
            lcmd.CommandText = "UPDATE aCkAct SET InRegister = " & lsaccount & " WHERE Id = " & CType(lst.Items(i), cListItem).Id
            lcmd.ExecuteNonQuery()
        Next

        'Report Options
        go_Company.SaveSetting("Reports:PD_Register", "Include Cleared", chkIncludeCleared.Checked)
        ' The Boolean Checked value is passed straight to SaveSetting. Load reads it back through
        ' VB's string-to-Boolean conversion.
        go_Company.SaveSetting("Reports:PD_Register", "Include DD Account", chkIncludeDDAccount.Checked)
        go_Company.SaveSetting("Reports:PD_Register", "Show Dialog", chkShowDialog.Checked)
        ' These are independent If tests, so if more than one radio button were checked, the last
        ' one tested would win. If none is checked, lsort keeps the enum's zero value.
        If rdoSortCheckNumber.Checked Then lsort = Support.cEnumB.RegisterSort.CheckNumber
        If rdoSortDate.Checked Then lsort = Support.cEnumB.RegisterSort.Date
        If rdoSortPayee.Checked Then lsort = Support.cEnumB.RegisterSort.Payee
        If rdoSortType.Checked Then lsort = Support.cEnumB.RegisterSort.Type
        ' CStr on an enum gives its underlying number as text. That is what Load's CInt expects
        ' when it restores the radio button.
        go_Company.SaveSetting("Reports:PD_Register", "Sort Option", CStr(lsort))

        'Tree Options
        For Each ln1 In tre.Nodes
            ' Each root is saved under its own Tag first. The nested loops then cover exactly
            ' three levels, which matches the depth Load builds. A node added at a fourth level
            ' would not be saved.
            go_Company.SaveSetting("Reports:PD_Register", ln1.Tag, ln1.Checked)
            For Each ln2 In ln1.Nodes
                ' Second-level nodes are saved even when their parent is unchecked. This keeps
                ' every stored key in step with the tree.
                go_Company.SaveSetting("Reports:PD_Register", ln2.Tag, ln2.Checked)
                For Each ln3 In ln2.Nodes
                    ' Leaves are saved under keys that carry the full path, so the same option
                    ' name under different groups never collides.
                    go_Company.SaveSetting("Reports:PD_Register", ln3.Tag, ln3.Checked)
                Next
            Next
        Next

        ' The form closes only after every write has finished. Closing after saving is what ends
        ' the dialog on OK.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel closes without touching aCkAct or any setting, so the next load shows the previously
    ''' stored values.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' The Help button and the form's help request both go through ShowHelp, so they open the
        ' same topic.
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Setting Handled to True marks the help request as dealt with. This stops the default
    ''' processing from passing the request on to a parent control.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    ''' <summary>
    ''' The one place that names this form's help topic. It passes fMain to ShowHelpTopic as the
    ''' first argument.
    ''' </summary>
    Private Sub ShowHelp()
        Support.cGenB.ShowHelpTopic(fMain, "RpPD_Register_Setup")
    End Sub

End Class
