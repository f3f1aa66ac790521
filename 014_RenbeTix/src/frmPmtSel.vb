Option Explicit On 

Imports RenbeTix.Support

Public Class frmPmtSel

#Region " Windows Form Designer generated code "

    Public Sub New()

        MyBase.New()

        If m_vb6FormDefInstance Is Nothing Then
            ' An instance built by DefInstance registers itself before InitializeComponent runs.
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' Any failure while reading the entry point is ignored, and the form simply does
                ' not become the default instance.
                Try
                    'The start-up form becomes its own default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Added to give this form a handle on the MDI Parent form.
        Me.MdiParent = fMain

        'Add any initialization after the InitializeComponent() call

        'Set a flag so that we do not try to process events
        'until the form has been completely initialized.
        'This does not seem to be necessary.. but insures that we
        'do not process events based on property changes until the
        'form is fully constructed.
        mb_InitComplete = False

    End Sub
    Public Shared Property DefInstance() As frmPmtSel
        Get
            ' A closed form is disposed, so the next access builds a new instance.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmPmtSel()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmPmtSel)
            m_vb6FormDefInstance = Value
        End Set
    End Property
    Private Shared m_vb6FormDefInstance As frmPmtSel
    Private Shared m_InitializingDefInstance As Boolean

#End Region

    Private mb_InitComplete As Boolean 'Used to bypass events during form initialization
    Private mb_CanModify As Boolean

#Region "Help Processing"

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' This procedure is called when the user presses F1 or Shift-F1.  This is 
        ' two separate context help modes.  In Win95 Shift-F1 is a link to the 
        ' help engine (extended help).

        ' We want this form to be context sensative.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "PmtSel")
    End Sub

#End Region

    Private Sub frmPmtSel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mb_CanModify = True
        ' Without Pay permission, only Cancel and Help stay usable.
        If Not go_Permissions.Checked(cEnumB.UserPermission.Pay) Then
            btnOK.Enabled = False
            btnAdd.Enabled = False
            btnModify.Enabled = False
            btnDelete.Enabled = False
            btnPrint.Enabled = False
        ' View_Only is the ModifyDeposits permission: a user without it may view but not add or delete.
        ElseIf Not go_Permissions.Checked(cEnumB.UserPermission.View_Only) Then
            mb_CanModify = False
            btnAdd.Enabled = mb_CanModify
            btnDelete.Enabled = mb_CanModify
        End If

        RefillInclude()

        ' Period indexes are 0 = All, 1-4 = quarters, 5-16 = months, 17 items in all, which
        ' matches MaxDropDownItems. GenerateSQL receives the raw index, so the order is part of
        ' the query.
        cboPeriod.Items.Add("All")
        For ix_Cnt As Integer = 0 To 3
            cboPeriod.Items.Add(cGenB.QuarterAsString(ix_Cnt))
        Next
        For ix_Cnt As Integer = 1 To 12
            cboPeriod.Items.Add(cGenB.MonthsAsString(ix_Cnt))
        Next

        ' GenerateSQL also receives this raw index, so the order must match what it expects.
        cboSort.Items.Add("Deposit or Payment Type")
        cboSort.Items.Add("Quarter")
        cboSort.Items.Add("Month")
        cboSort.Items.Add("Date")
        cboSort.Items.Add("Check Number")
        cboSort.Items.Add("Amount")

        cboOrder.Items.Add("Ascending")
        cboOrder.Items.Add("Decending")

        ' The saved values are indexes, not text, so they only mean the same thing while the item
        ' order above stays fixed. A stored index past the last item throws. By default this is
        ' "All", "Date", then "Decending".
        cboPeriod.SelectedIndex = CInt(go_Company.GetSetting("Payment", "Period Index", "0"))
        cboSort.SelectedIndex = CInt(go_Company.GetSetting("Payment", "Sort By Index", "3"))
        cboOrder.SelectedIndex = CInt(go_Company.GetSetting("Payment", "Sort Order Index", "1"))

        mb_InitComplete = True

        ' This clears any Id left over from earlier use, so the first Fill selects the first row.
        clsPMain.IdSelected = 0
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Save()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim frm_Select As frmPmtTypeSel

        ' Saving first stores the current Include Id, which RefillInclude reads back, so the
        ' chosen filter survives the refill.
        Save()
        frm_Select = New frmPmtTypeSel(Me)
        frm_Select.Left = fMain.Left + Me.Left + 200
        frm_Select.Top = fMain.Top + Me.Top + 100
        ' Retry is the signal that a new payment type may exist.
        If frm_Select.ShowDialog(Me) = DialogResult.Retry Then
            'Bug 3374 Must refill the list incase a custom deposition or deduction was added.
            RefillInclude()
        End If

    End Sub

    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click, lsv.DoubleClick
        Dim id_Item As Integer
        Dim rso_Item As clsPmt
        Dim frm_Modify As frmPmtMod

        If lsv.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        Save()
        ' Column 6 is the Id that Fill adds as the seventh subitem; only six headers exist, so it
        ' is never shown. The SubItems.Add order in Fill must keep Id at index 6.
        id_Item = CInt(lsv.SelectedItems(0).SubItems(6).Text)
        rso_Item = New clsPmt(id_Item, True)
        rso_Item.Status = cEnum.Status.Mod_Lock 'Bug 413
        ' When this form is shown again, VisibleChanged runs Fill, and Fill reselects the row with
        ' this Id.
        clsPMain.IdSelected = id_Item
        frm_Modify = New frmPmtMod(rso_Item)
        frm_Modify.Show()
        go_FormStack.Push(Me)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim id_Item As Integer
        Dim rso_Item As clsPmt
        Dim frm_Delete As frmPmtDelete
        Dim str_Message As String
        Dim str_Caption As String

        If lsv.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        ' Same hidden Id column as in Modify; it relies on the same subitem order in Fill.
        id_Item = CInt(lsv.SelectedItems(0).SubItems(6).Text)
        rso_Item = New clsPmt(id_Item, True)
        ' Or, not OrElse, so all three properties are always read.
        If rso_Item.CheckNumber >= 0 Or rso_Item.DDIsProcessed Or rso_Item.EFTPSIsActive Then
            'Bug 1212 If a check has been printed or DD processed then give additional
            'warning.
            frm_Delete = New frmPmtDelete(rso_Item)
            ' Any result other than Cancel is taken as a deletion, and the list is refilled.
            If frm_Delete.ShowDialog <> DialogResult.Cancel Then
                'If the item was deleted then refill the list.  Else there is nothing to do.
                clsPMain.IdSelected = 0
                Me.Fill()
            End If

        Else
            'Bug 1212 Added check for a check actually printed and DD procssed.  If not
            'printed, display a message that additional warnings will occur before delete.
            str_Message = "You have selected: "
            str_Message &= rso_Item.Title & ", dated "
            str_Message &= Format(rso_Item.DateOfPayment, go_Company.DateFormat) & "."
            str_Message &= ControlChars.CrLf
            str_Message &= "Are you sure you want to delete this "
            If rso_Item.TaxDed = cEnum.TaxDed.Tax Then
                str_Message &= "tax deposit?"
                str_Caption = "Delete Tax Deposit"
            Else
                str_Message &= "deduction payment?"
                str_Caption = "Delete Deduction Payment"
            End If
            If MessageBox.Show(str_Message, str_Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                rso_Item.Delete()
                clsPMain.IdSelected = 0
                Me.Fill()
            End If
        End If

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Save()
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PmtSel, "**", 0, Nothing)
        go_RpController.IdItem = 0 'Not used
        go_RpController.PrintAll = True 'Not used
        go_RpController.MeasurePages = True 'Not used
        go_RpController.ShowDialog = True
        go_RpController.Generate()
        go_RpController.PrintOnPaper()

    End Sub

#Region "Fill"

    Private Sub Fill()
        Dim cmd_Select As OleDb.OleDbCommand
        Dim dta_Reader As OleDb.OleDbDataReader
        Dim id_Include As Integer
        Dim ix_Project As Integer
        Dim ix_New As Integer
        Dim lvi_Item As ListViewItem
        Dim str_Number As String 'Bug 511. Is either checknumber or EFTPS number, depending..
        Dim str_SQL As String
        Dim ix_Select As Integer

        ' Load sets the combo indexes and RefillInclude sets cboInclude, and each change raises
        ' SelectedIndexChanged. Without this guard Fill would query once per combo with only some
        ' filters set.
        If Not mb_InitComplete Then
            Exit Sub
        End If

        ' Returning early keeps the buttons that Load disabled. The code below would enable them
        ' again.
        If Not go_Permissions.Checked(cEnumB.UserPermission.Pay) Then
            lsv.Items.Clear()
            lvi_Item = New ListViewItem
            lvi_Item.SubItems(0).Text = "No permission to view payments"
            lsv.Items.Add(lvi_Item)
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        'Save the settings
        id_Include = CType(cboInclude.SelectedItem, cListItem).Id 'bug # 575
        ix_Project = cboPeriod.SelectedIndex
        ix_Select = cboSort.SelectedIndex
        ix_New = cboOrder.SelectedIndex
        str_SQL = clsPmt.GenerateSQL(id_Include, ix_Project, ix_Select, ix_New)

        cmd_Select = New OleDb.OleDbCommand
        cmd_Select.Connection = go_Company.Connection

        'Refill the datasource
        cmd_Select.CommandText = str_SQL
        dta_Reader = cmd_Select.ExecuteReader
        ' This index is reused for the row to reselect. It stays 0, the first row, when IdSelected
        ' is not in the results.
        ix_Select = 0  'Bug 521. Save index of the item thats selected and will be reselected
        lsv.Items.Clear()
        While dta_Reader.Read()

            lvi_Item = New ListViewItem
            lvi_Item.SubItems(0).Text = CStr(dta_Reader("Title"))
            lvi_Item.SubItems.Add(cGenB.QuarterAsString3(CInt(dta_Reader("QuarterApply"))))
            lvi_Item.SubItems.Add(cGenB.MonthsAsString3(CInt(dta_Reader("MonthApply"))))
            'Bug 1113  The pay day may be 9999 which is really an invalid date and ToShortDate errors.
            lvi_Item.SubItems.Add(Format(CDate(dta_Reader("DateOfPayment")), go_Company.DateFormat))
            'Bug 620. Added EFTPS
            'Bug 511. Show check number for checks.
            If CBool(dta_Reader("EFTPSIsActive")) Then
                str_Number = CStr(dta_Reader("EFTPSNumber"))
            Else
                ' -1 means no check and -2 means EFTPS. Only values of 0 or more are real check
                ' numbers, which is also the test in btnDelete_Click.
                Select Case CInt(dta_Reader("CheckNumber"))
                    Case -1
                        str_Number = "None"
                    Case -2 : str_Number = "EFTPS"
                    Case Else : str_Number = CStr(CInt(dta_Reader("CheckNumber")))
                End Select
            End If
            lvi_Item.SubItems.Add(str_Number)
            ' For example, 1234.5 shows as "1234.50", with no thousands separator.
            lvi_Item.SubItems.Add(Format(CDec(dta_Reader("PaymentAmount")), "0.00"))
            lvi_Item.SubItems.Add(CStr(dta_Reader("Id")))
            lsv.Items.Add(lvi_Item)
            'Bug 1396
            If CInt(dta_Reader("Id")) = clsPMain.IdSelected Then
                ix_Select = lsv.Items.Count - 1
            End If
        End While

        dta_Reader.Close()

        If lsv.Items.Count > 0 Then
            btnModify.Enabled = True 'Bug 2299
            ' Delete follows mb_CanModify, so a refill cannot enable a Delete button that Load
            ' turned off.
            btnDelete.Enabled = mb_CanModify 'Bug 2299
            btnPrint.Enabled = True
            lsv.Items(ix_Select).Selected = True 'Bug 521
        Else
            btnModify.Enabled = False
            btnDelete.Enabled = False
            btnPrint.Enabled = False
        End If

        'Bug 600
        If lsv.Items.Count > 22 Then
            'The list is down because the vertical scroll bar is visible.
            'Resize (widen) the list to prevent the horizontal scroll
            'from being visible
            lsv.Width = 564
        Else
            'The scroll bar is not visible, and the size is good.
            lsv.Width = 544
        End If

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub RefillInclude()
        Dim cmd_Select As OleDb.OleDbCommand
        Dim dta_Reader As OleDb.OleDbDataReader
        Dim id_Initial As Integer
        Dim ix_Cnt As Integer
        Dim str_SQL As String

        ' Clearing the list and setting SelectedIndex both raise SelectedIndexChanged. That is
        ' skipped during Load, but after Add it runs Fill.
        cboInclude.Items.Clear()
        cboInclude.DisplayMember = "Display"

        'Always have include all deposits and deductions at top.
        '3166
        cboInclude.Items.Add(New cListItem("All Deposits and Payments", -1))
        cboInclude.Items.Add(New cListItem("All Tax Deposits", -2))
        cboInclude.Items.Add(New cListItem("All Deduction Payments", -3))

        'Refill the datasource
        str_SQL = "SELECT Id, Title FROM aCoDpo" _
            & " WHERE RecordType <> " & CStr(CInt(cEnum.PmtRecType.Location)) _
            & " AND Status = " & CStr(CInt(cEnum.Status.Active)) _
            & " ORDER BY ListPosition"
        cmd_Select = New OleDb.OleDbCommand(str_SQL, go_Company.Connection)
        dta_Reader = cmd_Select.ExecuteReader()
        While dta_Reader.Read()
            cboInclude.Items.Add(New cListItem(CStr(dta_Reader("Title")), CInt(dta_Reader("Id"))))

        End While
        dta_Reader.Close()

        ' If the saved Id is no longer listed, for example an inactive type, the selection stays
        ' on "All Deposits and Payments". This also means Save always finds a selected item.
        cboInclude.SelectedIndex = 0  ' Initial value

        'Re-set the values when we return to the form
        id_Initial = CInt(go_Company.GetSetting("Payment", "Include Id", "-1"))
        For ix_Cnt = 0 To cboInclude.Items.Count - 1
            If CType(cboInclude.Items(ix_Cnt), cListItem).Id = id_Initial Then
                cboInclude.SelectedIndex = ix_Cnt
                Exit For
            End If
        Next
    End Sub

#End Region

    Private Sub Save()

        go_Company.SaveSetting("Payment", "Include Id", CStr((CType(cboInclude.SelectedItem, cListItem)).Id)) 'bug #577
        go_Company.SaveSetting("Payment", "Period Index", CStr(cboPeriod.SelectedIndex))
        go_Company.SaveSetting("Payment", "Sort By Index", CStr(cboSort.SelectedIndex))
        go_Company.SaveSetting("Payment", "Sort Order Index", CStr(cboOrder.SelectedIndex))
    End Sub

    Private Sub frmPmtSel_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' Fill runs each time the form becomes visible, so the list is refreshed after returning
        ' from Modify.
        If MyBase.Visible Then Fill()
    End Sub

    Private Sub cboInclude_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInclude.SelectedIndexChanged, cboSort.SelectedIndexChanged, cboOrder.SelectedIndexChanged, cboPeriod.SelectedIndexChanged
        Fill()
    End Sub

End Class
