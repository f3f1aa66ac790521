' Shows the active deposit types from table aCoDpo for the current program mode, with tax deposits
' and deduction payments on two tabs. The constructor calls Display, which reads the user's
' permission and the saved sort settings, picks the starting tab, then sets mb_FillFlag and loads
' both lists through FillList. Add and Modify open an edit dialog and refill the lists, keeping
' the returned Id selected; Delete refills the lists on success or explains the failure. The up
' and down buttons reorder items only in the list boxes, and OK writes that order back as
' ListPosition values and saves both sort choices as company settings.
Option Strict On
Option Explicit On

Imports RenbeTix.Support.cGenB
Imports cEnum = RenbeTix.Support.cEnum
Imports RenbeTix.Utility

Public Class frmCoDpoSel : Inherits System.Windows.Forms.Form

	''' <summary>
	''' Taken from the CanModifyCompany permission in Display; it controls the sort checkboxes, OK
	''' and the four reorder buttons.
	''' </summary>
	Private mb_CanModify As Boolean
	''' <summary>
	''' Stays False until Display has set the checkboxes and the tab, so the CheckedChanged handlers
	''' do not query the database during setup.
	''' </summary>
	Private mb_FillFlag As Boolean
    ''' <summary>
    ''' Id that FillList reselects in the tax list; 0 means select the first item. Modify sets it
    ''' after the edit dialog returns OK.
    ''' </summary>
    Private mi_IdSelectedTax As Integer = 0
    Private mi_idSelectedDed As Integer = 0
    Private me_TaxDed As cEnum.TaxDed

	
	''' <summary>
	''' ae_TaxDed picks the tab that is active when the form opens.
	''' </summary>
	Friend Sub New(ByVal ae_TaxDed As cEnum.TaxDed)
		
		'required for windows form designer
		InitializeComponent()
		
        ' Must run after InitializeComponent because Display sets controls that the designer
        ' creates.
        Display(ae_TaxDed)
		
	End Sub
	
	Private Sub FillList()
		
		
		'NOTE: mb_FillFlag is used to prevent this Sub from firing when
		'the list boxes are initially filled.  The fill event for these
		'list boxes is activated by the selected index property and occurs
		'even though the lists may be empty
		If Not mb_FillFlag Then Exit Sub
		
        ' One command on the company connection runs both queries in turn.
        Dim lcmd_Command As New OleDb.OleDbCommand
        lcmd_Command.Connection = modMain.go_Company.Connection

        ' Leaves out NewBank records and keeps only active rows for the current program mode; the
        ' trailing space lets the ORDER BY clause be appended.
        lcmd_Command.CommandText = _
            "SELECT Id, Title, TaxDed, ListPosition FROM " & _
            "aCoDpo WHERE RecordType <> " & CInt(cEnum.RT.NewBank) & _
            " AND TaxDed = " & CInt(cEnum.TaxDed.TaxDeposit) & " AND Status = " & CInt(cEnum.ProgramStatus.Active) & _
            " AND ProgramMode =" & CInt(go_Program.ProgramMode) & " "

        ' Checked means alphabetical; otherwise the stored ListPosition order that btnOK_Click
        ' writes is used.
        If chkTax.Checked Then
            lcmd_Command.CommandText += "ORDER BY Title"
        Else
            lcmd_Command.CommandText += "ORDER BY ListPosition"
        End If
        Dim lrdr_Reader As OleDb.OleDbDataReader
        lrdr_Reader = lcmd_Command.ExecuteReader
        ' The list box shows each cListItem's Display property, and the Id travels with it.
        lstTax.DisplayMember = "Display"
		
		lstTax.Items.Clear()
		
		Do While lrdr_Reader.Read
            lstTax.Items.Add(New cListItem(CStr(lrdr_Reader.Item("Title")), CInt(lrdr_Reader.Item("Id"))))
        Loop

        ' The reader is closed before the same command and connection run the deduction query.
        lrdr_Reader.Close()

        ' After Items.Clear nothing is selected, so if the remembered Id is not among the loaded
        ' rows the list stays unselected and Modify and Delete exit early.
        If lstTax.Items.Count > 0 Then
            If mi_IdSelectedTax = 0 Then
                lstTax.SelectedIndex = 0
            Else
                Dim i As Integer
                For i = 0 To lstTax.Items.Count - 1
                    If (CType(lstTax.Items(i), cListItem).Id = mi_IdSelectedTax) Then
                        lstTax.SelectedIndex = i
                        Exit For
                    End If
                Next
            End If
		End If
		
        ' Same filter as the tax query, but for deduction payments.
        lcmd_Command.CommandText = "SELECT Id, Title, TaxDed, ListPosition FROM " & _
            "aCoDpo WHERE RecordType <> " & CInt(cEnum.RT.NewBank) & _
            " AND TaxDed = " & CInt(cEnum.TaxDed.DeductionPayment) & " AND Status = " & CInt(cEnum.ProgramStatus.Active) & _
            " AND ProgramMode =" & CInt(go_Program.ProgramMode) & " "

        If chkDed.Checked Then
            lcmd_Command.CommandText = lcmd_Command.CommandText & "ORDER BY Title"
        Else
            lcmd_Command.CommandText = lcmd_Command.CommandText & "ORDER BY ListPosition"
        End If

        lrdr_Reader = lcmd_Command.ExecuteReader
        lstDed.DisplayMember = "Display"

        lstDed.Items.Clear()
        Do While lrdr_Reader.Read
            lstDed.Items.Add(New cListItem(CStr(lrdr_Reader.Item("Title")), CInt(lrdr_Reader.Item("Id"))))
        Loop

        lrdr_Reader.Close()
        If lstDed.Items.Count > 0 Then
            If mi_idSelectedDed = 0 Then
                lstDed.SelectedIndex = 0
            Else
                Dim i As Integer
                For i = 0 To lstDed.Items.Count - 1
                    If (CType(lstDed.Items(i), cListItem).Id = mi_idSelectedDed) Then
                        lstDed.SelectedIndex = i
                        Exit For
                    End If
                Next

            End If
        End If

        ' Runs after both lists are loaded so the button state matches the item count of the
        ' active tab.
        SetButtons()
		
	End Sub
	
	''' <summary>
	''' The new record's type follows the active tab: tab 0 is tax deposits, any other tab is
	''' deduction payments.
	''' </summary>
	Private Sub btnAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAdd.Click
		
        Dim lao_CoDpo As clsCoDpo
        If tbs.SelectedIndex = 0 Then
            lao_CoDpo = New clsCoDpo(cEnum.TaxDed.TaxDeposit, go_Program.ProgramMode)
        Else
            lao_CoDpo = New clsCoDpo(cEnum.TaxDed.DeductionPayment, go_Program.ProgramMode)
        End If

        Modify(lao_CoDpo)

	End Sub
	
	Private Sub btnModify_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnModify.Click
		
        Dim lao_CoDpo As clsCoDpo
        Dim selected As cListItem
        ' This needs a selected item in the active tab's list. Nothing happens when no item is
        ' selected.
        If tbs.SelectedIndex = 0 Then
            selected = CType(lstTax.SelectedItem, cListItem)
        Else
            selected = CType(lstDed.SelectedItem, cListItem)
        End If
        If selected Is Nothing Then Exit Sub
        ' The record is loaded by the Id carried in the list item.
        lao_CoDpo = New clsCoDpo(selected.Id)

        Modify(lao_CoDpo)

	End Sub

	''' <summary>
	''' The lists are reloaded only when the dialog returns OK. The returned Id goes into the active
	''' tab's field, so FillList reselects the edited or newly added record.
	''' </summary>
	Private Sub Modify(ByVal ao_CoDpo As clsCoDpo)

        Dim lfrm_Mod As New frmCoDpoMod(ao_CoDpo)

        If lfrm_Mod.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            If tbs.SelectedIndex = 0 Then
                mi_IdSelectedTax = lfrm_Mod.Id
            Else
                mi_idSelectedDed = lfrm_Mod.Id
            End If
            FillList()
		End If
		
	End Sub
	
	Private Sub btnDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnDelete.Click

        Dim lao_CoDpo As clsCoDpo
        Dim selected As cListItem

        If tbs.SelectedIndex = 0 Then
            selected = CType(lstTax.SelectedItem, cListItem)
        Else
            selected = CType(lstDed.SelectedItem, cListItem)
        End If

        If selected Is Nothing Then Exit Sub
        lao_CoDpo = New clsCoDpo(selected.Id)
        
        ' Only a successful delete refreshes the lists. Each error code gets its own warning, and
        ' the list is left as it was.
        Select Case lao_CoDpo.Delete
            Case cModule.DeleteError.None
                FillList()
            Case cModule.DeleteError.ItemInUse
                MessageBox.Show("Unable to delete this deposit type because it is used " & _
                                "in an active tax deposit or deduction payment.", _
                                "Delete Deposit Type", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Case cModule.DeleteError.UsedAsLineItem
                MessageBox.Show("Unable to delete this deposit type because one of its " & _
                                "line items is used as the deposit type in an active tax or " & _
                                "deduction setup.", "Delete Deposit Type", MessageBoxButtons.OK, _
                                MessageBoxIcon.Warning)
            Case Else
                MessageBox.Show("Unable to delete this deposit type.", "Delete Deposit Type", _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select

	End Sub
	
	''' <summary>
	''' Renumbers ListPosition from the order shown on screen. For example, in CalendarYear mode
	''' (base 2000) three tax items get 2001, 2002 and 2003, and two deductions get 3000 and 3001.
	''' In the other mode they get 1, 2, 3 and 1000, 1001. The order is written even when
	''' alphabetical sort is checked, so the Title order becomes the stored order.
	''' </summary>
	Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
		
        Dim Cmd As New System.Data.OleDb.OleDbCommand
        Dim li_i As Integer
        Dim li_ListPos As Integer

        Cmd.Connection = go_Company.Connection

        If go_Program.ProgramMode = cEnum.ProgramMode.CalendarYear Then
            li_ListPos = 2000
        Else
            li_ListPos = 0
        End If

        ' Tax Deposits
        go_Company.SaveSetting("Program", "Tax Deposit Type Sort", CStr(chkTax.Checked))
        ' The setting was just saved as the string "True" or "False", which Display reads back
        ' with CBool.
        For li_i = 0 To lstTax.Items.Count - 1
            Cmd.CommandText = "UPDATE aCoDpo SET ListPosition = " & CInt(li_ListPos + li_i + 1) & _
                " WHERE Id =" & CInt(CType(lstTax.Items(li_i), cListItem).Id)
            Cmd.ExecuteNonQuery()
        Next

        ' Deduction Payments
        go_Company.SaveSetting("Program", "Deduction Payment Type Sort", CStr(chkDed.Checked))
        For li_i = 0 To lstDed.Items.Count - 1
            Cmd.CommandText = "UPDATE aCoDpo SET ListPosition = " & CInt(li_ListPos + li_i + 1000) & _
                " WHERE Id =" & CInt(CType(lstDed.Items(li_i), cListItem).Id)
            Cmd.ExecuteNonQuery()
        Next

        ' Positions and settings are written directly, so closing needs no further step.
        Me.Close()

	End Sub
	
	Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        ' Closes without writing anything, so a reordering made with the up and down buttons is
        ' lost.
        Me.Close()
	End Sub
	
	''' <summary>
	''' Moves the selected tax item up one place by removing it and reinserting it, and the
	''' selection follows it. At index 0 there is nowhere to go, so it beeps.
	''' </summary>
	Private Sub rptTaxUp_Fire() Handles rptTaxUP.Click
		
		Dim li_SelIndex As Integer
		Dim li_InsertIndex As Integer
        Dim selected As cListItem

		li_SelIndex = lstTax.SelectedIndex
		
		If li_SelIndex < 0 Then Exit Sub
		
        selected = CType(lstTax.Items(lstTax.SelectedIndex), cListItem)
		li_InsertIndex = li_SelIndex - 1
		If li_InsertIndex >= 0 Then
			lstTax.Items.RemoveAt(lstTax.SelectedIndex)
            lstTax.Items.Insert(li_InsertIndex, selected)
            lstTax.SelectedIndex = li_InsertIndex
		Else
            Beep()
		End If
		
	End Sub
	
	''' <summary>
	''' The bound check uses the count before removal. With A, B, C and A selected, removing A gives
	''' B, C, and inserting at 1 gives B, A, C. The last item beeps.
	''' </summary>
	Private Sub rptTaxDown_Fire() Handles rptTaxDown.Click
		
		Dim li_SelIndex As Integer
		Dim li_InsertIndex As Integer
        Dim selected As cListItem

		li_SelIndex = lstTax.SelectedIndex
		
		If li_SelIndex < 0 Then Exit Sub
		
        selected = CType(lstTax.Items(lstTax.SelectedIndex), cListItem)
		li_InsertIndex = li_SelIndex + 1
		If li_InsertIndex <= lstTax.Items.Count - 1 Then
			lstTax.Items.RemoveAt(lstTax.SelectedIndex)
            lstTax.Items.Insert(li_InsertIndex, selected)
            lstTax.SelectedIndex = li_InsertIndex
		Else
            Beep()
		End If
		
	End Sub
	
	''' <summary>
	''' Same move-up logic as the tax list, applied to the deduction list.
	''' </summary>
	Private Sub rptDedUp_Fire() Handles rptDedUP.Click
		
		Dim li_SelIndex As Integer
		Dim li_InsertIndex As Integer
        Dim selected As cListItem

		li_SelIndex = lstDed.SelectedIndex
		
		If li_SelIndex < 0 Then Exit Sub
		
        selected = CType(lstDed.Items(lstDed.SelectedIndex), cListItem)
		li_InsertIndex = li_SelIndex - 1
		If li_InsertIndex >= 0 Then
            lstDed.Items.RemoveAt(lstDed.SelectedIndex)
            lstDed.Items.Insert(li_InsertIndex, selected)
            lstDed.SelectedIndex = li_InsertIndex
		Else
            Beep()
		End If
		
	End Sub
	
	''' <summary>
	''' Same move-down logic as the tax list, applied to the deduction list.
	''' </summary>
	Private Sub rptDedDown_Fire() Handles rptDedDOWN.Click
		
		Dim li_SelIndex As Integer
		Dim li_InsertIndex As Integer
        Dim selected As cListItem

		li_SelIndex = lstDed.SelectedIndex
		
		If li_SelIndex < 0 Then Exit Sub
		
        selected = CType(lstDed.Items(lstDed.SelectedIndex), cListItem)
		li_InsertIndex = li_SelIndex + 1
		If li_InsertIndex <= lstDed.Items.Count - 1 Then
			lstDed.Items.RemoveAt(lstDed.SelectedIndex)
            lstDed.Items.Insert(li_InsertIndex, selected)
            lstDed.SelectedIndex = li_InsertIndex
		Else
            Beep()
		End If
		
	End Sub
	
	''' <summary>
	''' Switching tabs selects the first item of the new tab's list and replaces any earlier
	''' selection there.
	''' </summary>
	Private Sub tbs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbs.SelectedIndexChanged
		
		If tbs.SelectedIndex = 0 Then
			If lstTax.Items.Count > 0 Then
				lstTax.SelectedIndex = 0
			End If
		Else
			If lstDed.Items.Count > 0 Then
				lstDed.SelectedIndex = 0
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' Button state is refreshed when the tabs are clicked; tab changes made in code depend on
	''' FillList calling SetButtons.
	''' </summary>
	Private Sub tbs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbs.Click
		
		SetButtons()
		
	End Sub
	
	''' <summary>
	''' Modify and Delete are enabled only when the active tab's list has items. A tab index other
	''' than 0 or 1 leaves them unchanged.
	''' </summary>
	Private Sub SetButtons()
		If tbs.SelectedIndex = 0 Then
			If lstTax.Items.Count = 0 Then
				btnModify.Enabled = False
				btnDelete.Enabled = False
			Else
				btnModify.Enabled = True
				btnDelete.Enabled = True
			End If
		ElseIf tbs.SelectedIndex = 1 Then 
			If lstDed.Items.Count = 0 Then
				btnModify.Enabled = False
				btnDelete.Enabled = False
			Else
				btnModify.Enabled = True
				btnDelete.Enabled = True
			End If
		End If
	End Sub
	
	
	Private Sub btnHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHelp.Click
		
		ShowHelp()
		
	End Sub
	
	''' <summary>
	''' Setting Handled keeps the request from going on to other handlers, so only this form's topic
	''' opens.
	''' </summary>
	Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
	End Sub
	
	Private Sub ShowHelp()
		
        ShowHelpTopic(fMain, "CoMod_DpoList")
		
	End Sub
	
	''' <summary>
	''' Manual reordering is turned off while alphabetical sort is on, because a requery would put
	''' the items back in Title order. During Display, FillList exits at once and the button states
	''' are set at the end of Display instead.
	''' </summary>
	Private Sub chk_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTax.CheckedChanged

        rptTaxUP.Enabled = Not chkTax.Checked And mb_CanModify
        rptTaxDown.Enabled = Not chkTax.Checked And mb_CanModify
        FillList()

	End Sub
	
	Private Sub chkDed_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDed.CheckedChanged

        rptDedUP.Enabled = Not chkDed.Checked And mb_CanModify
        rptDedDOWN.Enabled = Not chkDed.Checked And mb_CanModify
        FillList()

	End Sub
	
	Private Sub Display(ByVal ae_TaxDed As cEnum.TaxDed)

        mb_FillFlag = False
        ' Read first, because the enabling at the end of Display depends on it.
        mb_CanModify = go_Permissions.Checked(RenbeTix.Support.cEnumB.UserPermission.CanModifyCompany)
        ' "False" is the default when no setting is stored; CBool parses the saved string.
        chkTax.Checked = CBool(go_Company.GetSetting("Program", "Tax Deposit Type Sort", "False"))
        chkDed.Checked = CBool(go_Company.GetSetting("Program", "Deduction Payment Type Sort", "False"))

		' Set while mb_FillFlag is still False; the lists are empty at this point, so
		' tbs_SelectedIndexChanged selects nothing.
		If ae_TaxDed = cEnum.TaxDed.TaxDeposit Then
			tbs.SelectedIndex = 0
		Else
			tbs.SelectedIndex = 1
		End If
		mb_FillFlag = True
		
		FillList()
		
		' Enabling comes after FillList so the lists are already loaded when editing is limited by
		' permission.
		chkTax.Enabled = mb_CanModify
		chkDed.Enabled = mb_CanModify
		btnOK.Enabled = mb_CanModify
        rptTaxUP.Enabled = Not chkTax.Checked And mb_CanModify
        rptTaxDown.Enabled = Not chkTax.Checked And mb_CanModify
        rptDedUP.Enabled = Not chkDed.Checked And mb_CanModify
        rptDedDOWN.Enabled = Not chkDed.Checked And mb_CanModify

	End Sub

End Class
