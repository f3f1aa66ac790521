Option Strict On
Option Explicit On 
Imports System.Data.OleDb
Imports N06_Ab.clsRecipient
Imports N06_Cm.clsCoInvOptions
Imports N06_Co.clsCoEmpInfo
Imports N06_Cn.clsGenerateInv
Imports System.ComponentModel
Imports System.IO
Imports RenbeTix.Support

''' <summary>
''' Lists one company's active invoices from aInvoice and acts on the selected row. Sort choices
''' stay in memory unless saved elsewhere.
''' </summary>
Public Class frmInvList

    ''' <summary>
    ''' ao_Sort is the sort to reapply and ao_RtnFrmInv says where the form is returning from.
    ''' Display uses ao_Sort only when ao_RtnFrmInv equals cEnumB.InvFrmRtn.InvList.
    ''' </summary>
    Public Sub New(ByVal ao_Sort As Integer, ByVal ao_RtnFrmInv As Integer)
        MyBase.New()

        InitializeComponent()
        MdiParent = fMain
        mi_InvSort = ao_Sort
        mi_RtnFrmInv = ao_RtnFrmInv
    End Sub

    ''' <summary>
    ''' Each column keeps its own toggle. 0 means the next click on that header sorts ascending and
    ''' 1 means descending. The toggles do not follow choices made in cmbSort.
    ''' </summary>
    Private ColSort As Integer
    Private mi_NumSort As Integer = 0
    Private mi_DateSort As Integer = 0
    Private mi_TtlSort As Integer = 0
    ''' <summary>
    ''' The company sort as read in Display. It is compared with InvSort to show lblTempSort and is
    ''' stored when a carry-forward invoice is deleted.
    ''' </summary>
    Private mi_OrgSort As Integer
    Private Structure ResultLine
        Dim Recipient As String
        Dim Address As String
        Dim Status As String
    End Structure
    Private mo_CoOptions As New clsCoInOptions(go_Company.Connection)
    Private ms_ReminderNote As String
    Private mo_DefOptSerBur As New clsDefOptSerBur(go_Program.Connection)
    Private mi_InvSort As Integer
    Private mi_RtnFrmInv As Integer
    ''' <summary>
    ''' The total of the carry-forward invoice from the last Fill. It is passed to each new invoice.
    ''' </summary>
    Private md_BalForwardAmt As Decimal
    ''' <summary>
    ''' Set in Display when either always-default flag is on. btnAdd_Click then reloads defaults on
    ''' each Add.
    ''' </summary>
    Private mb_AlwaysDefault As Boolean = False
    Private pi_MaxLength As Integer
    Private mi_MaxLength As Integer
    Private mb_BFDelete As Boolean = False
    Private Shared mo_RpDataAL As New ArrayList

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        'See if any invoices are selected and if not warn the user
        If Lsv.SelectedItems.Count = 0 Then
            MsgBox("No Item Selected", MsgBoxStyle.OKOnly, "Item Selection")
            Exit Sub
        End If

        Dim lo_Conn As OleDbConnection = go_Program.Connection
        Dim li_IdInv As Integer = CInt(Lsv.SelectedItems.Item(0).SubItems(4).Text)
        Dim lo_Inv As clsInv
        Try
            lo_Inv = New clsInv(go_Company.Connection, li_IdInv)
        Catch ex As Exception
            ' clsInv has shown the error
            Exit Sub
        End Try

        'Do we want to delete the selected invoice?
        Dim ls_Invoice As String
        Dim ls_Message As String

        If lo_Inv.InvoiceNumber = "" Then
            'Blank value In Invoice Number field; don't print it
            ls_Invoice = "You have selected an invoice "
        Else
            'Include the Invoice Number in the Message
            ls_Invoice = ("You have selected Invoice # " & lo_Inv.InvoiceNumber)
        End If

        ls_Invoice = ls_Invoice & ", dated " & Format(lo_Inv.InvoiceDate, go_Company.DateFormat)
        ls_Invoice = ls_Invoice & ", for the amount of $" & lo_Inv.InvTotal & "." & vbCrLf & vbCrLf
        ls_Invoice = ls_Invoice & "Are you sure you want to permanently delete this Invoice?"
        ls_Message = ("Delete Invoice")
        'Ask For Confirmation
        Dim response As DialogResult
        response = MessageBox.Show(ls_Invoice, ls_Message, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If response = DialogResult.Yes Then
            ' The invoice row is kept and only marked Deleted. Fill lists NewRec rows only, so the
            ' invoice leaves the list.
            lo_Inv.Status = cEnum.Status.Deleted
            lo_Inv.InvSysDate = System.DateTime.Now
            Try
                lo_Inv.Save(go_Company.Connection)
            Catch ex As Exception
                MsgBox("The invoice could not be deleted." & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Delete Invoice")
                Exit Sub
            End Try

            'If the deleted invoice is the remembered as the "carry balance forward" invoice, change the sort to actual input order temporarily and save it.
            If li_IdInv = mo_CoOptions.BalForwardId Then
                ' Nothing gives the property its default value. The BalForwardId > 0 test in
                ' btnAdd_Click then treats the company as having no carry-forward invoice.
                mo_CoOptions.BalForwardId = Nothing
                mi_InvSort = mo_CoOptions.InvSort
                mo_CoOptions.InvSort = mi_OrgSort
                mo_CoOptions.Save(go_Company.Connection)
                mo_CoOptions.InvSort = mi_InvSort
                ' Nothing in this form resets this flag. Every later Fill therefore restores the
                ' plain column widths and hides the carry-forward label.
                mb_BFDelete = True
            End If
            ' Fill runs before the global-number step, and the list is rebuilt from the company
            ' database only.
            Fill()

            ' The default option overrides GlbNumUse only in memory. Nothing here saves it.
            If mo_DefOptSerBur.AlwaysDefOpt Then
                mo_CoOptions.GlbNumUse = mo_DefOptSerBur.GlbNumUse
            End If

            If mo_CoOptions.GlbNumUse = 100 Then
                'With option set to use Global Number and invoice not marked BalFwd, mark invoice 'Deleted' in aGlobalNum
                'now get upper limit of globalnum list. First open the aGlobalNum table in global.mdb for update
                lo_Conn.Open()
                Dim lo_Cmd As OleDbCommand = New OleDbCommand
                lo_Cmd.Connection = lo_Conn
                lo_Cmd.CommandText = "SELECT * FROM  aGlobalNum"
                Dim lo_DA As OleDbDataAdapter = New OleDbDataAdapter
                lo_DA.SelectCommand = lo_Cmd
                ' The command builder creates the UPDATE command that lo_DA.Update needs from the
                ' SELECT above.
                Dim lo_DB As OleDbCommandBuilder = New OleDbCommandBuilder(lo_DA)
                Dim lo_DT As DataTable = New DataTable
                lo_DA.Fill(lo_DT)
                ' aGlobalNum must hold at least one row for this to succeed.
                Dim lo_DR As DataRow = lo_DT.Rows(0)
                'Default to first row
                Dim li_Cntr As Integer = 0
                For Each lo_DR In lo_DT.Rows
                    ' li_Cntr advances in step with the loop, so lo_DR stays on the row the For
                    ' Each supplied.
                    lo_DR = lo_DT.Rows(li_Cntr)
                    li_Cntr += 1
                    ' And evaluates all three conversions, so a Null in InvId, CoId or Status
                    ' fails the conversion. Every matching row still at NewRec is marked, and rows
                    ' already Deleted are left as they are.
                    If CInt(lo_DR.Item("InvId")) = lo_Inv.Id _
                    And CInt(lo_DR.Item("CoId")) = go_Company.Id _
                    And CInt(lo_DR.Item("Status")) = cEnum.Status.NewRec Then
                        lo_DR.Item("Status") = cEnum.Status.Deleted
                    End If
                Next
                ' Update writes back only the rows changed in the loop.
                lo_DA.Update(lo_DT)
            End If
        End If
        ' This closes go_Program.Connection on every path. Closing an OleDbConnection that was
        ' never opened raises no error.
        lo_Conn.Close()
        If Lsv.SelectedItems.Count = 0 Then
            'Disable the buttons if any list items are Not selected
            btnDisplay.Enabled = False
            btnPrint.Enabled = False
            btnEmail.Enabled = False
            btnModify.Enabled = False
            btnDelete.Enabled = False
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim lb_AmtStatus As Boolean = False 'status of an 'amount' item found in clsInv.Itm list
        Dim lb_DefaultsLoaded As Boolean = False
        Cursor.Current = Cursors.Default

        If mo_CoOptions.CoStatus = cEnum.Status.Never Then
            'Called from Co Options, it's determined with this particular invoice the user wants to use the default settings

            'fill Invoice Item DB with default settings
            go_Program.Connection.Open()
            Fill_UseDefaultItm()
            Fill_UseDefaultOpt()
            go_Program.Connection.Close()
            ' Fill_UseDefaultOpt has already saved the options with CoStatus cleared, so the
            ' one-time default load does not repeat.
            mo_CoOptions.CoStatus = Nothing
            ' Marking the defaults as loaded stops the next block from loading them a second time in
            ' this click.
            lb_DefaultsLoaded = True
        End If
        ' With the always-default settings, items and options are reloaded on every Add.
        If mb_AlwaysDefault And Not lb_DefaultsLoaded Then
            go_Program.Connection.Open()
            If mo_DefOptSerBur.AlwaysDefItm Then
                Fill_UseDefaultItm()
            End If
            If mo_DefOptSerBur.AlwaysDefOpt Then
                Fill_UseDefaultOpt()
            End If
            go_Program.Connection.Close()
            mo_CoOptions.CoStatus = Nothing
        End If

        Cursor.Current = Cursors.Default

        'create go_RpController for display/print of invoice
        go_RpController = New clsRpInvCont(cEnumB.InvIdentRL.Display, 0)
        Dim lo_Frm2 As New frmInvDates(mo_CoOptions.InvSort)

        'allow for push
        'also used by the OfSInd form; If this procedures like to be changed,
        'notify programmer allowing push for use with frmCoInvoice calling routine
        'allow for Cancel at date selection
        go_FormStack.Push(Me)
        lo_Frm2.ShowDialog()
        ' Cancel at the date dialog leaves before MasterConfiguration runs or any invoice is
        ' built.
        If lo_Frm2.DialogResult = DialogResult.Cancel Then Exit Sub
        ' Master items are applied before the invoice is built, so the new invoice uses the
        ' updated item setup.
        If mo_CoOptions.UseMasterOnly = True Then
            MasterConfiguration()
        End If

        ' md_BalForwardAmt comes from the last Fill: the total of the BalForwardId invoice, or 0
        ' if that invoice is not listed.
        Dim lo_Inv As New clsInv(go_Company.Connection, md_BalForwardAmt)


        'close selector
        Dim ls_Value As String
        If clsCMain.ClearAllForms Then
            Dim lo_Selector As New frmCoInvoice(lo_Inv, mo_CoOptions.InvSort)
            Cursor.Current = Cursors.WaitCursor
            ls_Value = lo_Selector.MessageNumSys
            Cursor.Current = Cursors.Default
            'allow for push
            go_FormStack.Push(Me)
            lo_Selector.Show()

        End If
        ' frmCoInvoice is opened with Show, not ShowDialog, so this runs at once. It checks the
        ' items the invoice had when it was built, not anything the user edits afterwards.
        If lo_Inv.Id = 0 Then
            'New Invoice is being created, Check for "Previous Balance: Selected Invoice Calculation" in lo_Inv.ItmAL
            Dim ls_Msg As String = "Previous Balance: Selected Invoice Calculation Not Found"
            Dim ls_ExpMsg As String = "A previous Invoice is marked to carry the balance forward. "
            ls_ExpMsg = ls_ExpMsg & "However, no items on this invoice includes the Previous Balance: Selected Invoice Calculation. "
            Dim lo_Itm As clsInvoiceItems
            For Each lo_Itm In lo_Inv.ItmAL
                If lo_Itm.Calc = cEnumB.InvCalc.BalFwd Then lb_AmtStatus = True
            Next

            ' The warning needs both conditions: a carry-forward invoice is recorded, and no item
            ' on the new invoice uses the BalFwd calculation.
            If Not lb_AmtStatus And mo_CoOptions.BalForwardId > 0 Then
                MessageBox.Show(ls_ExpMsg, ls_Msg)
            End If
        End If

        Dim ls_Title As String = "Invoice Number Incrementing System"
        ' If ClearAllForms returned False, ls_Value was never assigned. Visual Basic compares
        ' Nothing as equal to "", so no box appears.
        If ls_Value <> "" Then MessageBox.Show(ls_Value, ls_Title)

        If lo_Inv.Id = 0 Then
            'New Invoice, let the user know about the reminder note
            mo_CoOptions.ReminderNote = ms_ReminderNote
            ls_Title = ("Reminder Note Notification Alert")
            If mo_CoOptions.ReminderNote.Trim <> "" Then
                ls_Value = "REMEMEBER TO CHECK THE NOTE AREA"
                MessageBox.Show(ls_Value, ls_Title)
            End If
        End If

    End Sub
    Private Sub frmInvList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Display must run first, because it sets InvSort and mi_OrgSort, which Fill reads.
        Display()
        Fill()
    End Sub

    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click,
        Lsv.DoubleClick
        Cursor.Current = Cursors.WaitCursor
        'determine which item is selected and instantiate it with the selected one
        'see if any invoices are selected and if not warn the user
        If Lsv.SelectedItems.Count = 0 Then
            MsgBox("No Item Selected", MsgBoxStyle.OKOnly, "Item Selection")
            Exit Sub
        End If

        Dim li_IdInv As Integer = CInt(Lsv.SelectedItems.Item(0).SubItems(4).Text)
        Dim lo_Inv As clsInv
        Try
            lo_Inv = New clsInv(go_Company.Connection, li_IdInv)
        Catch ex As Exception
            ' clsInv has shown the error
            Cursor.Current = Cursors.Default
            Exit Sub
        End Try
        'close selector
        If clsCMain.ClearAllForms Then
            Dim lo_Frm2 As New frmCoInvoice(lo_Inv, mo_CoOptions.InvSort)
            'allow for push
            go_FormStack.Push(Me)
            lo_Frm2.Show()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        'determine which item is selected and instantiate it with the selected one
        'see if any invoices are selected and if not warn the user
        Dim lo_Itm As ListViewItem
        If Lsv.SelectedItems.Count = 0 Then
            MsgBox("No Item Selected", MsgBoxStyle.OKOnly, "Item Selection")
            Exit Sub
        End If
        Cursor.Current = Cursors.Default

        'create go_RpController for print directly to paper
        go_RpController = New clsRpInvCont(cEnumB.InvIdentRL.Print, 0)

        For Each lo_Itm In Lsv.SelectedItems
            ' SubItems(4) holds the invoice Id. Each selected invoice is generated and printed in
            ' turn.
            go_RpController.IdItem = CInt(lo_Itm.SubItems(4).Text)
            Try
                go_RpController.Generate()
            Catch ex As Exception
                ' clsInv has shown the error
                Continue For
            End Try
            go_RpController.PrintOnPaper()
        Next

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub lstvInvlst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'not used
    End Sub

    Public Sub Display()
        'Display form header and elements. Also MDI menu.

        If go_Company.IsOpen Then Text = go_Company.Name & " Invoice List"

        'Set the Sort options
        Dim lo_CmbSort As ComboBox = Me.cmbSort
        lo_CmbSort.DisplayMember = "Display"
        lo_CmbSort.ValueMember = "Id"
        ' Entries are added without clearing the combo first, so Display must run only once per
        ' form or the list repeats.
        lo_CmbSort.Items.Add(New cListItem("Actual Order, Ascending", cEnum.Sort.Grid_InOrd_Asc))
        lo_CmbSort.Items.Add(New cListItem("Actual Order, Decending", cEnum.Sort.Grid_InOrd_Desc))
        lo_CmbSort.Items.Add(New cListItem("Amount, Ascending", cEnum.Sort.Amount_Asc))
        lo_CmbSort.Items.Add(New cListItem("Amount, Decending", cEnum.Sort.Amount_Desc))
        lo_CmbSort.Items.Add(New cListItem("Date Then Invoice Id (Alphanumeric), Ascending", cEnum.Sort.DateInvNum_Asc))
        lo_CmbSort.Items.Add(New cListItem("Date Then Invoice Id (Alphanumeric), Decending", cEnum.Sort.DateInvNum_Desc))
        lo_CmbSort.Items.Add(New cListItem("Date Then Invoice Id (Numeric), Ascending", cEnum.Sort.DateInvNumz_Asc))
        lo_CmbSort.Items.Add(New cListItem("Date Then Invoice Id (Numeric), Decending", cEnum.Sort.DateInvNumz_Desc))
        lo_CmbSort.Items.Add(New cListItem("Invoice Id (Alphanumeric), Ascending", cEnum.Sort.InvNum_Asc))
        lo_CmbSort.Items.Add(New cListItem("Invoice Id (Alphanumeric), Decending", cEnum.Sort.InvNum_Desc))
        lo_CmbSort.Items.Add(New cListItem("Invoice Id (Numeric), Ascending", cEnum.Sort.InvNumz_Asc))
        lo_CmbSort.Items.Add(New cListItem("Invoice Id (Numeric), Decending", cEnum.Sort.InvNumz_Desc))
        lo_CmbSort = Nothing


        'check to see if the Always Default Settings is selected  by the user under Options for Serial Burst
        If mo_DefOptSerBur.AlwaysDefOpt Then mo_CoOptions.InvSort = mo_DefOptSerBur.InvSort

        ' This is captured after the AlwaysDefOpt override but before the return-from-list
        ' override below. A default sort therefore counts as original, while a sort carried back
        ' from an earlier visit shows lblTempSort.
        mi_OrgSort = mo_CoOptions.InvSort  'New variable to hold original company Sort value

        'Remembers the new sort digit that might be selected while in list
        If mi_RtnFrmInv = cEnumB.InvFrmRtn.InvList Then mo_CoOptions.InvSort = mi_InvSort

        'Set InvoiceList to sort according to options in setting for CoNto - on starup
        Dim li_Cntr As Integer
        ' Setting SelectedIndex raises cmbSort_SelectedIndexChanged, which runs Fill. The Fill in
        ' frmInvList_Load then fills the list a second time. If no entry matches InvSort,
        ' SelectedIndex stays -1 and only the Load fill runs.
        For li_Cntr = 0 To (cmbSort.Items.Count - 1)

            If CType(cmbSort.Items(li_Cntr), cListItem).Id = mo_CoOptions.InvSort Then
                cmbSort.SelectedIndex = li_Cntr
                Exit For
            End If
        Next

        If mo_DefOptSerBur.AlwaysDefOpt Or mo_DefOptSerBur.AlwaysDefItm Then
            mb_AlwaysDefault = True
            If mo_DefOptSerBur.AlwaysDefOpt Then
                btnCoSetup.Text = "Add'l Options..."
            End If
        End If


        ms_ReminderNote = mo_CoOptions.ReminderNote


    End Sub

    ''' <summary>
    ''' go_Company.Connection must already be open, because ExecuteReader fails on a closed
    ''' connection. Only rows with Status NewRec are listed, so invoices marked Deleted drop out.
    ''' Sub-items are: 0 number and suffix, 1 date, 2 total, 3 "**" or blank, 4 Id. Column 4 has no
    ''' header and is never shown. Other handlers read the Id from SubItems(4), so this order must
    ''' stay.
    ''' </summary>
    Public Sub Fill()

        Dim lb_BalFwd As Boolean = False

        'See if the temp sort has been selected. If so, change the visibility of the company reminder
        If mi_OrgSort <> mo_CoOptions.InvSort Then
            lblTempSort.Visible = True
        Else
            lblTempSort.Visible = False
        End If

        '1 find the SQL statement according to the option
        Dim AS_SQL As String
        ' InvSort must be one of the twelve values below. Any other value leaves AS_SQL unassigned
        ' and the query cannot run.
        Select Case mo_CoOptions.InvSort

            Case cEnum.Sort.Grid_InOrd_Asc
                'Actual Order, Ascending 
                AS_SQL = "SELECT * FROM aInvoice WHERE Status = " & cEnum.Status.NewRec & " ORDER BY Id"

            Case cEnum.Sort.Grid_InOrd_Desc
                'Actual Order, Decending
                AS_SQL = "SELECT * FROM aInvoice WHERE Status = " & cEnum.Status.NewRec & "  ORDER BY Id DESC"

            Case cEnum.Sort.Amount_Asc
                'Amount, Ascending
                AS_SQL = "SELECT * FROM aInvoice WHERE Status = " & cEnum.Status.NewRec & " ORDER BY InvTotal"

            Case cEnum.Sort.Amount_Desc
                'Amount, Decending
                AS_SQL = "SELECT * FROM aInvoice WHERE Status = " & cEnum.Status.NewRec & " ORDER BY InvTotal DESC"

            Case cEnum.Sort.DateInvNum_Asc
                'Date Then Invoice Id (Alphanumeric), Ascending
                AS_SQL = "SELECT * FROM aInvoice WHERE Status = " & cEnum.Status.NewRec & " ORDER BY InvoiceDate,InvoiceNumber"

            Case cEnum.Sort.DateInvNum_Desc
                'Date Then Invoice Id (Alphanumeric), Decending
                AS_SQL = "SELECT * FROM aInvoice WHERE Status = " & cEnum.Status.NewRec & " ORDER BY InvoiceDate DESC,InvoiceNumber DESC"

            Case cEnum.Sort.DateInvNumz_Asc
                'Date Then Invoice Id (Numeric), Ascending
                AS_SQL = "SELECT * FROM aInvoice WHERE Status = " & cEnum.Status.NewRec & " ORDER BY InvoiceDate,InvNumeric"

            Case cEnum.Sort.DateInvNumz_Desc
                'Date Then Invoice Id (Numeric), descend
                AS_SQL = "SELECT * FROM aInvoice WHERE Status = " & cEnum.Status.NewRec & " ORDER BY InvoiceDate DESC,InvNumeric Desc"

            Case cEnum.Sort.InvNum_Asc
                'Invoice Number (Alphanumeric), Ascending
                AS_SQL = "SELECT * FROM aInvoice WHERE Status = " & cEnum.Status.NewRec & " ORDER BY InvoiceNumber"

            Case cEnum.Sort.InvNum_Desc
                'Invoice Number (Alphanumeric), Decending
                AS_SQL = "SELECT * FROM aInvoice WHERE Status = " & cEnum.Status.NewRec & " ORDER BY InvoiceNumber DESC"

            Case cEnum.Sort.InvNumz_Asc
                'Invoice Number (Numeric), Ascending 
                AS_SQL = "SELECT * FROM aInvoice WHERE Status = " & cEnum.Status.NewRec & " ORDER BY InvNumeric"

            Case cEnum.Sort.InvNumz_Desc
                'Invoice Number  (Numeric), Decending
                AS_SQL = "SELECT * FROM aInvoice WHERE Status = " & cEnum.Status.NewRec & " ORDER BY InvNumeric DESC"

        End Select

        'fill the listview
        Dim lo_Command As New OleDbCommand(AS_SQL, go_Company.Connection)
        Dim lo_Reader As OleDbDataReader = lo_Command.ExecuteReader()

        Dim lo_LstvwItm As ListViewItem
        Lsv.Items.Clear()
        Dim li_Idx As Integer = 0
        While lo_Reader.Read()


            'Create a new list view item instance
            li_Idx = li_Idx + 1
            lo_LstvwItm = New ListViewItem

            'Assign value to the first column of the listview item instance
            lo_LstvwItm.SubItems(0).Text = CStr(lo_Reader("InvoiceNumber")) & CStr(lo_Reader("AddSuffix"))

            'Assign value to the second column of the listview item instance
            lo_LstvwItm.SubItems.Add(Format(CDate(lo_Reader("InvoiceDate")), go_Company.DateFormat))

            'Assign value to the third column of the listview item instance
            lo_LstvwItm.SubItems.Add(Format(CDec(lo_Reader("InvTotal")), "0.00"))
            'Assign value to the fourth column of the listview item instance
            If CBool(lo_Reader("BalForward")) Then
                lo_LstvwItm.SubItems.Add("**")
                ' Fill never hides this label except in the mb_BFDelete step below. Once shown, it
                ' stays for later fills.
                lblCarryForward.Visible = True
                'Change font to "Bold" indicating balance forward invoice
                lo_LstvwItm.SubItems(1).Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                lo_LstvwItm.SubItems(2).Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                lo_LstvwItm.SubItems(3).Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                ' 135+80+100+25 = 340 px, the same total as the designer widths 140+90+110+0, so
                ' revealing the marker column adds no horizontal scrolling.
                clmhNum.Width = 135
                clmhDate.Width = 80
                clmhAmt.Width = 100
                clmhBF.Width = 25
                Me.Height = 468
            Else
                lo_LstvwItm.SubItems.Add("")
            End If

            'Assign value to the last (invisible) column with the invoice id
            lo_LstvwItm.SubItems.Add(CStr(lo_Reader("Id")))

            'Add the list view item instance to the list view
            Lsv.Items.Add(lo_LstvwItm)

            'Check if this is the current balance forward invoice
            If mo_CoOptions.BalForwardId = CInt(lo_Reader("Id")) Then
                ' Once the BalForwardId row is found, later rows leave the amount alone. Before it
                ' is found, every row resets it to 0. Example: BalForwardId 7, rows Id 3, 7, 9
                ' with totals 50.00, 80.00, 20.00 gives 0, then 80.00, then still 80.00. If Id 7
                ' is not listed, the result is 0. On an empty list the loop never runs, so the
                ' previous amount is kept.
                md_BalForwardAmt = CDec(lo_Reader("InvTotal"))
                lb_BalFwd = True 'Set to true so that if a newer invoice (not set for BalFwd) is not found, balforward amount will remain intact
            ElseIf Not lb_BalFwd Then
                'if this is not the BalFwd invoice and a newer invoid was not defined as carry fwd
                md_BalForwardAmt = 0 ' set the amount to 0
            End If

            'Highlight the first entry
            Lsv.Items(0).Selected = True
        End While
        lo_Reader.Close()

        ' This runs after the loop, so it overrides any widths the loop set for "**" rows.
        If mb_BFDelete = True Then
            'After a Balance Forward invoice was deleted, the user decided there was no balance forward
            clmhNum.Width = 140
            clmhDate.Width = 90
            clmhAmt.Width = 110
            clmhBF.Width = 0
            lblCarryForward.Visible = False
            Me.Height = 452
        End If

        'Adjust column width to display when listview exceeds screen
        If (Lsv.Items.Count > 22) And lblCarryForward.Visible Then
            clmhNum.Width = 130
            clmhDate.Width = 78
            clmhAmt.Width = 90
        ElseIf (Lsv.Items.Count > 22) And Not lblCarryForward.Visible Then
            clmhNum.Width = 140
            clmhDate.Width = 83
            clmhAmt.Width = 100
        End If


        If Lsv.Items.Count > 0 And Lsv.SelectedItems.Count > 0 Then
            'Enable the buttons if the listview contains list items and at least one is selected
            btnDisplay.Enabled = True
            btnPrint.Enabled = True
            btnEmail.Enabled = True
            btnModify.Enabled = True
            btnDelete.Enabled = True
        Else
            'Disable the buttons if any list items are Not selected
            btnDisplay.Enabled = False
            btnPrint.Enabled = False
            btnEmail.Enabled = False
            btnModify.Enabled = False
            btnDelete.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Only the number, date and amount headers sort the list. Clicks on other columns are ignored.
    ''' </summary>
    Private Sub Lsv_ColClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) _
    Handles Lsv.ColumnClick
        'Remember when the user sort by clicking the heading
        Dim lo_Command As OleDbCommand
        Dim lo_Reader As OleDbDataReader
        Dim AS_SQL As String
        If e.Column = 0 Then
            If mi_NumSort = 0 Then
                AS_SQL = "SELECT * FROM aInvoice WHERE Status = " & cEnum.Status.NewRec & " ORDER BY InvNumeric"
                mi_NumSort = 1
                mo_CoOptions.InvSort = cEnum.Sort.InvNumz_Asc
            Else
                AS_SQL = "SELECT * FROM aInvoice WHERE Status = " & cEnum.Status.NewRec & " ORDER BY InvNumeric DESC"
                mi_NumSort = 0
                mo_CoOptions.InvSort = cEnum.Sort.InvNumz_Desc
            End If
        ElseIf e.Column = 1 Then
            If mi_DateSort = 0 Then
                AS_SQL = "SELECT * FROM aInvoice WHERE Status = " & cEnum.Status.NewRec & " ORDER BY InvoiceDate,InvNumeric"
                mi_DateSort = 1
                mo_CoOptions.InvSort = cEnum.Sort.DateInvNumz_Asc
            Else
                AS_SQL = "SELECT * FROM aInvoice WHERE Status = " & cEnum.Status.NewRec & " ORDER BY InvoiceDate DESC,InvNumeric Desc"
                mi_DateSort = 0
                mo_CoOptions.InvSort = cEnum.Sort.DateInvNumz_Desc
            End If
        ElseIf e.Column = 2 Then
            If mi_TtlSort = 0 Then
                AS_SQL = "SELECT * FROM aInvoice WHERE Status = " & cEnum.Status.NewRec & " ORDER BY InvTotal"
                mi_TtlSort = 1
                mo_CoOptions.InvSort = cEnum.Sort.Amount_Asc
            Else
                AS_SQL = "SELECT * FROM aInvoice WHERE Status = " & cEnum.Status.NewRec & " ORDER BY InvTotal DESC"
                mi_TtlSort = 0
                mo_CoOptions.InvSort = cEnum.Sort.Amount_Desc
            End If
        Else
            Exit Sub
        End If

        ' Setting SelectedIndex raises cmbSort_SelectedIndexChanged, which already runs Fill with
        ' the new sort. The fill below then repeats it with the same order.
        Dim li_Idx As Integer
        For li_Idx = 0 To (cmbSort.Items.Count - 1)

            If CType(cmbSort.Items(li_Idx), cListItem).Id = mo_CoOptions.InvSort Then
                cmbSort.SelectedIndex = li_Idx
                Exit For
            End If
        Next
        If mi_OrgSort <> mo_CoOptions.InvSort Then
            lblTempSort.Visible = True
        Else
            lblTempSort.Visible = False
        End If

        'fill the listview
        lo_Command = New OleDbCommand(AS_SQL, go_Company.Connection)
        lo_Reader = lo_Command.ExecuteReader()


        ' Unlike Fill, this loop sets no bold font and leaves md_BalForwardAmt unchanged. A later
        ' Add still uses the amount from the last Fill.
        Dim lo_LstvwItm As ListViewItem
        Lsv.Items.Clear()
        While lo_Reader.Read()

            'Create a new list view item instance
            lo_LstvwItm = New ListViewItem

            'Assign value to the first column of the listview item instance
            lo_LstvwItm.SubItems(0).Text = CStr(lo_Reader("InvoiceNumber")) & CStr(lo_Reader("AddSuffix"))
            'Assign value to the second column of the listview item instance
            lo_LstvwItm.SubItems.Add(Format(CDate(lo_Reader("InvoiceDate")), go_Company.DateFormat))

            'Assign value to the third column of the listview item instance
            lo_LstvwItm.SubItems.Add(Format(CDec(lo_Reader("InvTotal")), "0.00"))
            'Assign value to the fourth column of the listview item instance
            If CBool(lo_Reader("BalForward")) Then
                lo_LstvwItm.SubItems.Add("**")
                lblCarryForward.Visible = True
                clmhNum.Width = 135
                clmhDate.Width = 80
                clmhAmt.Width = 100
                clmhBF.Width = 25
                Me.Height = 468
            Else
                lo_LstvwItm.SubItems.Add("")
            End If
            'Assign value to the last (invisible) column of the listview item instance
            lo_LstvwItm.SubItems.Add(CStr(lo_Reader("Id")))

            'Add the list view item instance to the list view
            Lsv.Items.Add(lo_LstvwItm)

            'Highlight the first entry
            Lsv.Items(0).Selected = True

        End While
        lo_Reader.Close()
        'Adjust column width to display when listview exceeds screen
        If (Lsv.Items.Count > 22) And lblCarryForward.Visible Then
            clmhNum.Width = 130
            clmhDate.Width = 78
            clmhAmt.Width = 90
            Me.Height = 468
        ElseIf (Lsv.Items.Count > 22) And Not lblCarryForward.Visible Then
            clmhNum.Width = 140
            clmhDate.Width = 83
            clmhAmt.Width = 100
        End If
        If Lsv.Items.Count > 0 And Lsv.SelectedItems.Count > 0 Then
            'Enable the buttons if the listview contains list items and at least one is selected
            btnDisplay.Enabled = True
            btnPrint.Enabled = True
            btnEmail.Enabled = True
            btnModify.Enabled = True
            btnDelete.Enabled = True
        Else
            'Disable the buttons if any list items are Not selected
            btnDisplay.Enabled = False
            btnPrint.Enabled = False
            btnEmail.Enabled = False
            btnModify.Enabled = False
            btnDelete.Enabled = False
        End If
    End Sub

    Private Sub btn_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles btnCoSetup.Click

        ' The options form shows the saved company sort, not the temporary one in use here.
        If lblTempSort.Visible = True Then
            MessageBox.Show("The Invoice List will be sorted by the option selected under Invoice Option's Advanced tab", "Sort Order Change", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If


        ' Unlike btnAdd_Click, only the items are reset here. CoStatus is cleared in memory and
        ' not saved.
        If mo_CoOptions.CoStatus = cEnum.Status.Never Then
            'Called from Co Options, the user determines the company always wants to default Option Settings with Master Items

            'fill Invoice Item DB with default settings
            go_Program.Connection.Open()
            Fill_UseDefaultItm()
            go_Program.Connection.Close()

            mo_CoOptions.CoStatus = Nothing
        End If

        If clsCMain.ClearAllForms Then

            'go to Company Options
            If mo_DefOptSerBur.AlwaysDefOpt Then
                'Use Always Default setting
                Dim lo_Frm3 As New frmCoOptUseDef(cEnumB.InvFrmRtn.InvList)
                go_FormStack.Push(Me)
                lo_Frm3.Show()
            Else
                Dim lo_Frm2 As New frmCoInvOpt(cEnumB.InvFrmRtn.InvList)
                go_FormStack.Push(Me)
                lo_Frm2.Show()
            End If
        End If

    End Sub

    Private Sub btnReminder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReminder.Click
        Dim lo_Frm As New frmInvReminderNote
        lo_Frm.ShowDialog()
        ' A form shown with ShowDialog is not disposed on close, so its text box can still be
        ' read. The text is taken however the dialog was closed.
        ms_ReminderNote = lo_Frm.txtReminder.Text
        lo_Frm.Dispose()

        ' The note is kept in memory only. Nothing in this handler saves it.
        mo_CoOptions.ReminderNote = ms_ReminderNote

    End Sub


    Private Sub btnEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmail.Click


        'See if any invoices are selected and if not warn the user
        If Lsv.SelectedItems.Count = 0 Then
            MsgBox("No Item Selected", MsgBoxStyle.OKOnly, "Item Selection")
            Exit Sub
        End If
        'If Always Default setting Is selected in Delivery Name Suffix Setup. Then load always default header file, EMail2 and UseDPD
        If mo_DefOptSerBur.AlwaysDefOpt Then
            mo_CoOptions.UseEHFile = mo_DefOptSerBur.UseEHFile
            mo_CoOptions.EHFile = mo_DefOptSerBur.EHFile
            mo_CoOptions.EMail2 = mo_DefOptSerBur.EMail2
            mo_CoOptions.UseDPD = mo_DefOptSerBur.UseDPD
        End If

        'Make sure at least one email address is filled
        If go_Company.GetSetting("Settings", "Email From Address", "").Trim = "" And mo_CoOptions.EMail1.Trim = "" _
        And mo_CoOptions.EMail2.Trim = "" Then
            MessageBox.Show("Recipients information for this company is missing.", "Missing Email Information", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        If go_Company.GetSetting("Settings", "Email From Address", "").Trim = "" And mo_CoOptions.IncCoEmail Then
            MessageBox.Show("You have selected to include the company email address" _
            & " from the payroll mode under the company invoice " _
            & "options but the email address is blank.", "Missing Company Email Address", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        'Make sure the sender address is filled
        If mo_DefOptSerBur.FromEMail = "" Then
            MessageBox.Show("Sender information is missing.", "Missing Email Information", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        'Check to see if there is a header and the valid file path exists
        Dim fs As FileStream
        If mo_CoOptions.UseEHFile Then
            If mo_CoOptions.EHFile.Trim = "" Then
                MessageBox.Show("You have selected to included a header file but the path of the file has been left blank.", "Missing Header Information", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Dim lo_File As New FileInfo(mo_CoOptions.EHFile)
            'Check to see if the file exists in the specified workspace
            If Not lo_File.Exists Then
                MessageBox.Show("You have selected to included a header file but the file does not exists. ", "Missing Header Information", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            'Check to make sure the header file is vailed
            Try
                ' The file is opened only to prove it can be opened. Nothing is read, and Finally
                ' closes it.
                fs = New FileStream(mo_CoOptions.EHFile, FileMode.Open, FileAccess.Read)
            Catch ex As Exception
                MessageBox.Show("Your selected header file is invailed. Verify the information in the file is text only", "Missing Header Information", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            Finally
                If fs IsNot Nothing Then fs.Close()
            End Try

        End If

        '*add to confirm before sending
        Dim li_IdInv As Integer = CInt(Lsv.SelectedItems.Item(0).SubItems(4).Text)
        Dim lo_Inv As clsInv
        Try
            lo_Inv = New clsInv(go_Company.Connection, li_IdInv)
        Catch ex As Exception
            ' clsInv has shown the error
            Exit Sub
        End Try
        Dim ls_Invoice As String
        Dim ls_Message As String
        'Check to see if user wants to email invoices
        If lo_Inv.InvoiceNumber = "" Then
            'Blank value In Invoice Number field; don't print it
            ls_Invoice = "You have selected an invoice "
        Else
            'Include the Invoice Number in the Message
            ls_Invoice = ("You have selected Invoice # " & lo_Inv.InvoiceNumber)
        End If

        ls_Invoice = ls_Invoice & ", dated " & Format(lo_Inv.InvoiceDate, go_Company.DateFormat)
        ls_Invoice = ls_Invoice & ", for the amount of $" & lo_Inv.InvTotal & "." & vbCrLf & vbCrLf
        ls_Invoice = ls_Invoice & "Are you sure you want to send this email?"
        ls_Message = ("Email Invoice")
        Dim response As DialogResult = MessageBox.Show(ls_Invoice, ls_Message, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If response = DialogResult.No Then
            Exit Sub
        End If
        If mo_CoOptions.UseDPD Then
            Dim lo_Frm As New frmPayDp
            lo_Frm.ShowDialog()
            ' go_PayDp.ClickCancel reports how frmPayDp was closed. Cancel stops before anything
            ' is generated.
            If go_PayDp.ClickCancel Then
                MsgBox("Email Not Sent", MsgBoxStyle.OKOnly, "Email Canceled")
                Exit Sub
            End If
        End If
        Cursor.Current = Cursors.WaitCursor

        'create go_RpController for email of invoice
        go_RpController = New clsRpInvCont(cEnumB.InvIdentRL.Email, 0)


        'Clears the current list
        go_RpController.ReSet()

        Dim lo_Itm As ListViewItem
        ' Each selected invoice is generated and sent in turn. Display then shows the collected
        ' result once.
        For Each lo_Itm In Lsv.SelectedItems
            go_RpController.IdItem = CInt(lo_Itm.SubItems(4).Text)
            Try
                go_RpController.Generate()
            Catch ex As Exception
                ' clsInv has shown the error
                Continue For
            End Try
            go_RpController.SendEmail(False)
        Next

        Cursor.Current = Cursors.Default
        go_RpController.Display()
    End Sub

    ''' <summary>
    ''' Both connections must be open. Every company item row is removed before any default is read,
    ''' so the table afterwards holds only the defaults in ListPosition order. An empty default
    ''' table leaves it empty.
    ''' </summary>
    Private Sub Fill_UseDefaultItm()

        Dim lo_Command As New OleDbCommand
        Dim lo_Reader As OleDbDataReader
        Dim AS_SQL As String = ("DELETE FROM aCoInvItemSetup ")
        lo_Command = New OleDbCommand(AS_SQL, go_Company.Connection)
        lo_Command.ExecuteNonQuery()

        AS_SQL = "SELECT * FROM aDefInvItmSetup ORDER BY ListPosition"

        lo_Command = New OleDbCommand(AS_SQL, go_Program.Connection)
        lo_Reader = lo_Command.ExecuteReader


        'load the co member
        Dim lo_CoIniItm As clsCoInvItm
        While lo_Reader.Read()
            lo_CoIniItm = New clsCoInvItm()
            lo_CoIniItm.IdMaster = CInt(lo_Reader("IdMaster"))
            lo_CoIniItm.KeyWord = CStr(lo_Reader("Keyword"))
            lo_CoIniItm.ListPosition = CInt(lo_Reader("ListPosition"))
            lo_CoIniItm.Calc = CType(lo_Reader("Calc"), cEnumB.InvCalc)
            lo_CoIniItm.Rate = CDbl(lo_Reader("Rate"))
            lo_CoIniItm.Amount = CDec(lo_Reader("Amount"))
            ' FixedCount is read as Decimal and then converted to Double for the property.
            lo_CoIniItm.FixedCount = CDbl(CDec(lo_Reader("FixedCount")))
            lo_CoIniItm.UseFixedAmt = CBool(lo_Reader("UseFixedAmt"))
            lo_CoIniItm.PrintZero = CBool(lo_Reader("PrintZero"))
            lo_CoIniItm.PrintCount = CBool(lo_Reader("PrintCount"))
            lo_CoIniItm.PrintRate = CBool(lo_Reader("PrintRate"))
            lo_CoIniItm.ApplyNeg = CBool(lo_Reader("ApplyNeg"))
            lo_CoIniItm.EditTitle = CBool(lo_Reader("EditTitle"))
            lo_CoIniItm.NoEffectTtl = CBool(lo_Reader("NoEffectTtl"))
            lo_CoIniItm.Save(go_Company.Connection)

        End While
        lo_Reader.Close()
    End Sub

    ''' <summary>
    ''' Every row of aInvOpt is applied and saved in turn, so with several rows the last one wins.
    ''' go_Program.Connection must be open.
    ''' </summary>
    Private Sub Fill_UseDefaultOpt()
        'Load Default settings from the Program.mdb aInvOpt table
        Dim AS_SQL As String = "SELECT * FROM aInvOpt"
        Dim lo_Command As New OleDbCommand(AS_SQL, go_Program.Connection)
        Dim lo_Reader As OleDbDataReader = lo_Command.ExecuteReader

        While lo_Reader.Read()
            mo_CoOptions.CoStatus = Nothing
            mo_CoOptions.IncludeMemo = CBool(lo_Reader("IncludeMemo"))
            mo_CoOptions.InvMemo = CStr(lo_Reader("InvMemo"))
            mo_CoOptions.IncludeTerms = CBool(lo_Reader("IncludeTerms"))
            mo_CoOptions.InvTerms = CStr(lo_Reader("InvTerms"))
            mo_CoOptions.EMail2 = CStr(lo_Reader("EmailAddress2"))
            mo_CoOptions.ESubMsg = CStr(lo_Reader("ESubMsg"))
            mo_CoOptions.ClientName = CStr(lo_Reader("ClientName"))
            mo_CoOptions.ClientNo = CStr(lo_Reader("ClientNumber"))
            mo_CoOptions.Street1 = CStr(lo_Reader("CltStreet1"))
            mo_CoOptions.Street2 = CStr(lo_Reader("CltStreet2"))
            mo_CoOptions.City = CStr(lo_Reader("CltCity"))
            mo_CoOptions.State = CStr(lo_Reader("CltState"))
            mo_CoOptions.Postal = CStr(lo_Reader("CltPostalCode"))
            mo_CoOptions.DPDNote = CStr(lo_Reader("DPDNote"))
            mo_CoOptions.TrnNoteDate = CDate(lo_Reader("TrnNoteDate"))
            'The following are displayed and editable if not in Add'l Delivery Setup
            If Not mo_DefOptSerBur.AlwaysDefOpt Then
                mo_CoOptions.IncCoEmail = CBool(lo_Reader("IncCoEmail"))
                mo_CoOptions.CoNum = CStr(lo_Reader("CompanyNumber"))
                mo_CoOptions.EMail1 = CStr(lo_Reader("EmailAddress1"))
            End If

            mo_CoOptions.SurSymbol = CStr(lo_Reader("SurSymbol"))
            mo_CoOptions.DPDSymbol = CStr(lo_Reader("DPDSymbol"))
            mo_CoOptions.IncludeCoNum = CBool(lo_Reader("PrintCoNum"))
            mo_CoOptions.AlterInfo = CBool(lo_Reader("PrintAlterInfo"))
            mo_CoOptions.BasicInfo = CBool(lo_Reader("PrintBasic"))
            mo_CoOptions.UseLSuffix = CBool(lo_Reader("UseLSuffix"))
            mo_CoOptions.UseEHFile = CBool(lo_Reader("UseEHFile"))
            mo_CoOptions.EHFile = CStr(lo_Reader("EHFile"))
            mo_CoOptions.UseSerBur = CBool(lo_Reader("UseSerBur"))

            mo_CoOptions.UseDPD = CBool(lo_Reader("UseDPD"))
            mo_CoOptions.ROInvDate = CBool(lo_Reader("ROInvDate"))
            mo_CoOptions.ROInvGrid = CBool(lo_Reader("ROInvGrid"))
            mo_CoOptions.ROInvNum = CBool(lo_Reader("ROInvNum"))
            mo_CoOptions.ROModInv = CBool(lo_Reader("ROModInv"))
            mo_CoOptions.OntheFly = CBool(lo_Reader("OntheFly"))
            mo_CoOptions.ROPreQty = CBool(lo_Reader("ROPreQty"))
            mo_CoOptions.ROTermsMemo = CBool(lo_Reader("ROTermsMemo"))
            mo_CoOptions.UseMasterOnly = CBool(lo_Reader("UseMasterOnly"))
            mo_CoOptions.RFCount = CBool(lo_Reader("RFCount"))
            ' mi_OrgSort is not updated, so a later Fill still compares against the sort captured
            ' in Display.
            mo_CoOptions.InvSort = CInt(lo_Reader("InvSort"))
            mo_CoOptions.GlbNumUse = CInt(lo_Reader("GlbNumUse"))
            mo_CoOptions.ESubject = CInt(lo_Reader("ESubject"))

            mo_CoOptions.Save(go_Company.Connection)

        End While
        lo_Reader.Close()
    End Sub

    Private Sub cmbSort_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSort.SelectedIndexChanged

        'Order the list box according to the option

        mo_CoOptions.InvSort = CType(cmbSort.SelectedItem, cListItem).Id
        Fill()

    End Sub
    Private Sub btnDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
      Handles btnDisplay.Click


        'create go_RpController for display of invoice
        go_RpController = New clsRpInvCont(cEnumB.InvIdentRL.DisplayOnScrn, 0)
        Dim lo_Itm As ListViewItem
        Dim lo_LstItm As cListItem
        For Each lo_Itm In Lsv.SelectedItems
            lo_LstItm = New cListItem(lo_Itm.SubItems(1).Text, True, _
              CInt(lo_Itm.SubItems(4).Text), CInt(lo_Itm.SubItems(4).Text))
            go_RpController.Items.Add(lo_LstItm)
        Next
        If go_RpController.Items.Count > 0 Then
            ' Only the first selected invoice is generated and displayed. The others are only
            ' listed in Items.
            go_RpController.IdItem = CType(go_RpController.Items.Item(0), cListItem).Id
            Try
                go_RpController.Generate()
            Catch ex As Exception
                ' clsInv has shown the error
                Exit Sub
            End Try
            go_RpController.Display()
            go_FormStack.Push(Me)
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Call ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As HelpEventArgs) _
          Handles MyBase.HelpRequested
        hlpevent.Handled = True
        Call ShowHelp()
    End Sub
    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "InvList")
    End Sub

    ''' <summary>
    ''' OleDbDataAdapter.Fill opens a closed connection itself and closes it again. Only rows with
    ''' UseKeyWord False are reset from their master item, found by IdMaster. Each such row is saved
    ''' individually.
    ''' </summary>
    Private Sub MasterConfiguration()
        ' THIS IS CALLED WHEN MASTER IS SET TO TRUE IN THE OPTIONS
        'This routine updates the first version of each item in the aCoInvItemSetup to master.mdb setup
        Dim lo_Conn As OleDbConnection = go_Company.Connection
        ' Create a new Command object
        Dim lo_Cmd As New OleDbCommand
        lo_Cmd.Connection = go_Company.Connection
        lo_Cmd.CommandText = "SELECT * FROM aCoInvItemSetup ORDER BY ListPosition"

        ' Create a new OleDbDataAdapter
        Dim lo_DA As New OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd

        ' Apply the OleDbDataAdapter
        Dim mo_CoInvItm As clsCoInvItm
        Dim lo_MasInvItm As clsMasInvItm
        Dim lo_Dt As New DataTable

        lo_DA.Fill(lo_Dt)

        For Each lo_DR As DataRow In lo_Dt.Rows
            mo_CoInvItm = New clsCoInvItm(lo_Conn, CType(lo_DR("Id"), Integer)) 'get the access to the member
            'check to see if it's still using the master configuration
            If Not mo_CoInvItm.UseKeyWord Then
                'Not CoTite, update it
                lo_MasInvItm = New clsMasInvItm(go_Program.Connection, mo_CoInvItm.IdMaster)
                mo_CoInvItm.UseMasterConf(lo_MasInvItm)
                mo_CoInvItm.Save(lo_Conn)
            End If
        Next

    End Sub
    'Enable muMain Menu items after this form is closed
    Private Sub frmInvList_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        fMain.mnuCoInvNum.Enabled = True
        fMain.mnuGlbInvNum.Enabled = True
    End Sub


End Class
