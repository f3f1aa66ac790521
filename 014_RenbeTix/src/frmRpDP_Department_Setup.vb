' Edits the layout of a report whose rows are grouped by breakout items. The form holds a title,
' button text, a grid size of lines by columns, and page and subtotal options, and it has 33 drop
' boxes, three lines of eleven columns, that hold report items. Load copies the settings from the
' shared go_RpController, loads the breakout collection, fills four source lists from company
' tables and a fixed set, then loads the controller's item list and places its active items in the
' boxes. Dragging from a list or from a filled box carries a fresh copy with a new Index, and
' dropping it marks the box's previous occupant deleted and appends the copy as active. Removal
' only ever changes Status, so RpItemAL keeps every entry until the controller saves. btnOK checks
' the layout, writes the settings back and calls Save, and until then every edit lives only in the
' controller's in-memory lists.
Imports RenbeTix.Support
Imports RenbeTix.Controls

Public Class frmRpDP_Department_Setup

    ''' <summary>
    ''' Stays False until Load has set both up-down values and filled the breakout list. The
    ''' ValueChanged events raised while Load sets nudLines and nudColumns therefore do nothing, and
    ''' SetDropBoxes runs once afterwards with both values in place.
    ''' </summary>
    Private mb_Active As Boolean = False

#Region " Dialog Specific Code "
    ''' <summary>
    ''' Counter for the Index given to each dragged copy. Load sets it to 100 and each drag start
    ''' adds 1 before using it, so the first copy gets 101. DropBox_DragDrop and DragBox_MouseDown
    ''' match items in RpItemAL by Index, so each copy needs its own value.
    ''' </summary>
    Private mi_MaxIndex As Integer
    ''' <summary>
    ''' GetFormat registers the named format if needed. Its Name is the key under which both drag
    ''' sources store the item and the only data DragEnter accepts, so drags from other sources are
    ''' refused.
    ''' </summary>
    Private RpItemFormat As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ModifyBreakout()
    End Sub

    ''' <summary>
    ''' Shows the breakout dialog modally, then rebuilds the breakout list and check box captions
    ''' from BreakoutAL whatever the dialog returned, so the form reflects the collection as it
    ''' stands when the dialog closes.
    ''' </summary>
    Private Sub ModifyBreakout()
        Dim lfrm_Dialog As New frmRpDP_Breakout_Setup

        lfrm_Dialog.ShowDialog()

        FillBreakout()
    End Sub

    ''' <summary>
    ''' Order matters here. The settings go in before mb_Active is set, the breakout collection is
    ''' loaded before it is listed, the source lists are filled from four queries on one command,
    ''' and the report items are loaded last so FillDropBoxes has something to place.
    ''' </summary>
    Private Sub frmRpDP_Department_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lo_Command As New OleDb.OleDbCommand()
        Dim lo_Reader As OleDb.OleDbDataReader
        Dim lo_Item As clsRpItem
        Dim ls_Abbreviation As String

        ' All queries run on the company connection. Each reader is closed before the next
        ' ExecuteReader, because an OleDb connection cannot hold two open readers.
        lo_Command.Connection = go_Company.Connection
        '---------------------------------------------------------------------------------------------------
        '   Set Report Controller Settings to Object Properties
        '---------------------------------------------------------------------------------------------------
        txtTitle.Text = go_RpController.Title
        txtButton.Text = go_RpController.ButtonText
        ' The controller stores the highest zero-based line and column index, while the up-downs
        ' show counts. A stored LinesPerRow of 2 appears as 3 lines, and btnOK and SetDropBoxes
        ' subtract 1 again.
        nudLines.Value = go_RpController.LinesPerRow + 1
        nudColumns.Value = go_RpController.ColumnsPerPage + 1
        ' CBool turns any nonzero stored value into checked. On save, CInt(True) gives -1, so a
        ' checked box is written back as -1 and unchecked as 0.
        chkPage.Checked = CBool(go_RpController.MiscIntA)
        chkSubtotal.Checked = CBool(go_RpController.MiscIntB)
        '---------------------------------------------------------------------------------------------------
        '   Fill Breakout Object Collection
        '---------------------------------------------------------------------------------------------------
        go_RpController.FillBreakout()
        FillBreakout()
        ' Set only after both up-downs are filled, so the following SetDropBoxes call is the first
        ' that takes effect.
        mb_Active = True
        SetDropBoxes()
        '---------------------------------------------------------------------------------------------------
        '   Fill Income Items In Selection List
        '---------------------------------------------------------------------------------------------------
        lo_Command.CommandText = _
          "SELECT Id, Title, Abbreviation, Calculation FROM aCoInc " & _
          "WHERE Status = " & CStr(cEnum.Status.Active) & _
          " ORDER BY ListPosition"
        lo_Reader = lo_Command.ExecuteReader()
        lstInc.Items.Clear()
        lstInc.DisplayMember = "Title"
        ' Each active income row adds one CoInc entry. Rows whose Calculation is an hours, pieces
        ' or sales kind then add a second entry with the same Id and a suffixed title. All three
        ' second kinds use family CoHours and differ only in their title and abbreviation text.
        Do While lo_Reader.Read
            lo_Item = New clsRpItem
            lo_Item.Title = CStr(lo_Reader.Item("Title"))
            lo_Item.Abbreviation = CStr(lo_Reader.Item("Abbreviation"))
            lo_Item.Family = cEnumB.RpItemFamily.CoInc
            lo_Item.IdItem = CShort(lo_Reader.Item("Id"))
            lstInc.Items.Add(lo_Item)
            Select Case CInt(lo_Reader.Item("Calculation"))
              Case cEnumB.IncCalc.Hours, cEnumB.IncCalc.HoursTimesRate, cEnumB.IncCalc.HoursTimesCompanyRate
                lo_Item = New clsRpItem
                lo_Item.Title = CStr(lo_Reader.Item("Title")) & " (Hours)"
                ls_Abbreviation = CStr(lo_Reader.Item("Abbreviation"))
                ' Keeps at most three characters ahead of the prefix. An abbreviation of "OTPAY"
                ' becomes "Hrs: OTP", and one of two characters is kept whole.
                If ls_Abbreviation.Length > 3 Then ls_Abbreviation = ls_Abbreviation.Substring(0, 3)
                lo_Item.Abbreviation = "Hrs: " & ls_Abbreviation
                lo_Item.Family = cEnumB.RpItemFamily.CoHours
                lo_Item.IdItem = CShort(lo_Reader.Item("Id"))
                lstInc.Items.Add(lo_Item)

              Case cEnumB.IncCalc.Pieces
                lo_Item = New clsRpItem
                lo_Item.Title = CStr(lo_Reader.Item("Title")) & " (Pieces)"
                ls_Abbreviation = CStr(lo_Reader.Item("Abbreviation"))
                If ls_Abbreviation.Length > 3 Then ls_Abbreviation = ls_Abbreviation.Substring(0, 3)
                lo_Item.Abbreviation = "Pcs: " & ls_Abbreviation
                lo_Item.Family = cEnumB.RpItemFamily.CoHours
                lo_Item.IdItem = CShort(lo_Reader.Item("Id"))
                lstInc.Items.Add(lo_Item)

              Case cEnumB.IncCalc.Sales
                lo_Item = New clsRpItem
                lo_Item.Title = CStr(lo_Reader.Item("Title")) & " (Sales)"
                ls_Abbreviation = CStr(lo_Reader.Item("Abbreviation"))
                If ls_Abbreviation.Length > 3 Then ls_Abbreviation = ls_Abbreviation.Substring(0, 3)
                lo_Item.Abbreviation = "Sls: " & ls_Abbreviation
                lo_Item.Family = cEnumB.RpItemFamily.CoHours
                lo_Item.IdItem = CShort(lo_Reader.Item("Id"))
                lstInc.Items.Add(lo_Item)
            End Select
        Loop
        lo_Reader.Close()
        '---------------------------------------------------------------------------------------------------
        '   Fill Tax And Deduction Items In Selection List
        '---------------------------------------------------------------------------------------------------
        lo_Command.CommandText = _
          "SELECT Id, Title, Abbreviation FROM aCoDed " & _
          "WHERE TaxDed = " & CStr(cEnum.TaxOrDeduction.Deduction) & " AND Id = IdHook AND Status = " & CStr(cEnum.Status.Active) & _
          " ORDER BY ListPosition"
        lo_Reader = lo_Command.ExecuteReader()
        lstDed.Items.Clear()
        lstDed.DisplayMember = "Title"
        Do While lo_Reader.Read
            lo_Item = New clsRpItem
            lo_Item.Title = CStr(lo_Reader.Item("Title"))
            lo_Item.Abbreviation = CStr(lo_Reader.Item("Abbreviation"))
            lo_Item.Family = cEnumB.RpItemFamily.CoDeduction
            lo_Item.IdItem = CShort(lo_Reader.Item("Id"))
            lstDed.Items.Add(lo_Item)
        Loop
        lo_Reader.Close()

        lo_Command.CommandText = _
          "SELECT Id, Title, Abbreviation FROM aCoDed " & _
          "WHERE TaxDed = " & CStr(cEnum.TaxOrDeduction.Tax) & " AND Status = " & CStr(cEnum.Status.Active) & _
          " ORDER BY ListPosition"
        lo_Reader = lo_Command.ExecuteReader()
        Do While lo_Reader.Read
            lo_Item = New clsRpItem
            lo_Item.Title = CStr(lo_Reader.Item("Title"))
            lo_Item.Abbreviation = CStr(lo_Reader.Item("Abbreviation"))
            lo_Item.Family = cEnumB.RpItemFamily.CoTax
            lo_Item.IdItem = CShort(lo_Reader.Item("Id"))
            lstDed.Items.Add(lo_Item)
        Loop
        lo_Reader.Close()
        '---------------------------------------------------------------------------------------------------
        '   Fill Leave Earn/Use Selection List
        '---------------------------------------------------------------------------------------------------
        lo_Command.CommandText = _
          "SELECT Id, Title, Abbreviation FROM aCoLv " & _
          "WHERE Status = " & CStr(cEnum.Status.Active) & " AND RecordType <> " & CStr(cEnum.RecordType.User) & _
          " ORDER BY ListPosition"
        lo_Reader = lo_Command.ExecuteReader()
        lstLv.Items.Clear()
        lstLv.DisplayMember = "Title"
        ' Each leave row gives two entries with the same Id: an Earned one in family LvEarned and
        ' a Used one in family LvUsed. The abbreviation gets an " Earn" or " Use" suffix.
        Do While lo_Reader.Read
            lo_Item = New clsRpItem
            lo_Item.Title = CStr(lo_Reader.Item("Title")) & " Earned"
            lo_Item.Abbreviation = CStr(lo_Reader.Item("Abbreviation")) & " Earn"
            lo_Item.Family = cEnumB.RpItemFamily.LvEarned
            lo_Item.IdItem = CShort(lo_Reader.Item("Id"))
            lstLv.Items.Add(lo_Item)

            lo_Item = New clsRpItem
            lo_Item.Title = CStr(lo_Reader.Item("Title")) & " Used"
            lo_Item.Abbreviation = CStr(lo_Reader.Item("Abbreviation")) & " Use"
            lo_Item.Family = cEnumB.RpItemFamily.LvUsed
            lo_Item.IdItem = CShort(lo_Reader.Item("Id"))
            lstLv.Items.Add(lo_Item)
        Loop
        lo_Reader.Close()
        '---------------------------------------------------------------------------------------------------
        '   Fill Other Select Items
        '---------------------------------------------------------------------------------------------------
        lstOther.Items.Clear()
        lstOther.DisplayMember = "Title"
        '---------------------------------------------------------------------------------------------------
        '   Check Add For Check Number
        '---------------------------------------------------------------------------------------------------
        If go_RpController.Identifier = cEnumR.RpIdentifier.CkDistributionMaster _
          Or go_RpController.Identifier = cEnumR.RpIdentifier.CkInvoice _
          Or go_RpController.Identifier = cEnumR.RpIdentifier.CkMasterByNumber Then
            lo_Item = New clsRpItem
            lo_Item.Title = "Check Number"
            lo_Item.Abbreviation = "Chk Num"
            lo_Item.Family = cEnumB.RpItemFamily.CheckNumber
            lo_Item.IdItem = cEnumB.IdItem.CheckNumber
            lstOther.Items.Add(lo_Item)
        End If
        '---------------------------------------------------------------------------------------------------
        '   Continue Adding Other Items
        '---------------------------------------------------------------------------------------------------
        lo_Item = New clsRpItem
        lo_Item.Title = "Total Income"
        lo_Item.Abbreviation = "Tot Inc"
        lo_Item.Family = cEnumB.RpItemFamily.OtherDP
        lo_Item.IdItem = cEnumB.IdItem.TotalIncome
        lstOther.Items.Add(lo_Item)
        lo_Item = New clsRpItem
        lo_Item.Title = "Total Income Less Reimbursements"
        lo_Item.Abbreviation = "Tot Inc"
        lo_Item.Family = cEnumB.RpItemFamily.OtherDP
        lo_Item.IdItem = cEnumB.IdItem.TotalIncomeLessReimb
        lstOther.Items.Add(lo_Item)
        lo_Item = New clsRpItem
        lo_Item.Title = "Total Income Less Fringe Benefits"
        lo_Item.Abbreviation = "Tot Inc"
        lo_Item.Family = cEnumB.RpItemFamily.OtherDP
        lo_Item.IdItem = cEnumB.IdItem.TotalIncomeLessFringe
        lstOther.Items.Add(lo_Item)
        lo_Item = New clsRpItem
        lo_Item.Title = "Net Pay"
        lo_Item.Abbreviation = "Net Pay"
        lo_Item.Family = cEnumB.RpItemFamily.OtherDP
        lo_Item.IdItem = cEnumB.IdItem.NetPay
        lstOther.Items.Add(lo_Item)
        lo_Item = New clsRpItem
        lo_Item.Title = "Total Hours"
        lo_Item.Abbreviation = "Tot Hrs"
        lo_Item.Family = cEnumB.RpItemFamily.OtherDP
        lo_Item.IdItem = cEnumB.IdItem.TotalHours
        lstOther.Items.Add(lo_Item)
        lo_Item = New clsRpItem
        lo_Item.Title = "Total Pieces"
        lo_Item.Abbreviation = "Tot Pcs"
        lo_Item.Family = cEnumB.RpItemFamily.OtherDP
        lo_Item.IdItem = cEnumB.IdItem.TotalPieces
        lstOther.Items.Add(lo_Item)
        lo_Item = New clsRpItem
        lo_Item.Title = "Total Sales"
        lo_Item.Abbreviation = "Tot Sls"
        lo_Item.Family = cEnumB.RpItemFamily.OtherDP
        lo_Item.IdItem = cEnumB.IdItem.TotalSales
        lstOther.Items.Add(lo_Item)
        lo_Item = New clsRpItem
        lo_Item.Title = "Total Leave Earned"
        lo_Item.Abbreviation = "Lv Earn"
        lo_Item.Family = cEnumB.RpItemFamily.OtherDP
        lo_Item.IdItem = cEnumB.IdItem.TotalLvEarn
        lstOther.Items.Add(lo_Item)
        lo_Item = New clsRpItem
        lo_Item.Title = "Total Leave Used"
        lo_Item.Abbreviation = "Lv Used"
        lo_Item.Family = cEnumB.RpItemFamily.OtherDP
        lo_Item.IdItem = cEnumB.IdItem.TotalLvUsed
        lstOther.Items.Add(lo_Item)
        lo_Item = New clsRpItem
        lo_Item.Title = "Total Taxes"
        lo_Item.Abbreviation = "Tot Tax"
        lo_Item.Family = cEnumB.RpItemFamily.OtherDP
        lo_Item.IdItem = cEnumB.IdItem.TotalTaxes
        lstOther.Items.Add(lo_Item)
        lo_Item = New clsRpItem
        lo_Item.Title = "Total Deductions"
        lo_Item.Abbreviation = "Tot Ded"
        lo_Item.Family = cEnumB.RpItemFamily.OtherDP
        lo_Item.IdItem = cEnumB.IdItem.TotalDeductions
        lstOther.Items.Add(lo_Item)
        lo_Item = New clsRpItem
        lo_Item.Title = "Total Taxes and Deductions"
        lo_Item.Abbreviation = "Tax/Ded"
        lo_Item.Family = cEnumB.RpItemFamily.OtherDP
        lo_Item.IdItem = cEnumB.IdItem.TotalTaxesAndDeductions
        lstOther.Items.Add(lo_Item)
        lo_Item = New clsRpItem
        lo_Item.Title = "Total Taxes, Employee Paid"
        lo_Item.Abbreviation = "Em Tax"
        lo_Item.Family = cEnumB.RpItemFamily.OtherDP
        lo_Item.IdItem = cEnumB.IdItem.TotalTaxesEm
        lstOther.Items.Add(lo_Item)
        lo_Item = New clsRpItem
        lo_Item.Title = "Total Taxes, Company Paid"
        lo_Item.Abbreviation = "Co Tax"
        lo_Item.Family = cEnumB.RpItemFamily.OtherDP
        lo_Item.IdItem = cEnumB.IdItem.TotalTaxesCo
        lstOther.Items.Add(lo_Item)

        ' Loads RpItemAL. FillDropBoxes below reads it, so this call must come first.
        go_RpController.FillRpItems(True)
        mi_MaxIndex = 100
        FillDropBoxes()
    End Sub

    ''' <summary>
    ''' Lists each active breakout by TabTitle with its Id. The check box captions are then taken
    ''' from the first active breakout's Title in lower case, so a breakout titled "Department"
    ''' gives "Print each department on a new page.".
    ''' </summary>
    Private Sub FillBreakout()
        Dim lo_Breakout As clsRpBreakout
        Dim lb_Status As Boolean

        lstBreakout.Items.Clear()
        lstBreakout.DisplayMember = "Display"
        For Each lo_Breakout In go_RpController.BreakoutAL
            '-----------------------------------------------------------------------------------------------
            '   Add Active Breakout Items To List
            '-----------------------------------------------------------------------------------------------
            If lo_Breakout.Status = cEnum.Status.Active Then
                lstBreakout.Items.Add(New cListItem(lo_Breakout.TabTitle, lo_Breakout.Id))
            End If
        Next
        '---------------------------------------------------------------------------------------------------
        '   Set Form Appearance
        '---------------------------------------------------------------------------------------------------
        lb_Status = False
        For Each lo_Breakout In go_RpController.BreakoutAL
            If lo_Breakout.Status = cEnum.Status.Active Then
                chkPage.Text = "Print each " & lo_Breakout.Title.ToLower & " on a new page."
                chkSubtotal.Text = "Include subtotal for each " & lo_Breakout.Title.ToLower() & "."
                lb_Status = True
                Exit For
            End If
        Next
        ' With no active breakout there is nothing to page or subtotal by, so both options are
        ' hidden. Their Checked values are still saved.
        chkPage.Visible = lb_Status
        chkSubtotal.Visible = lb_Status
    End Sub

    ''' <summary>
    ''' Runs three checks in order before saving: items outside the grid, an empty breakout list and
    ''' no placed items. Exiting early at any of them leaves the form open with nothing saved.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lo_Item As clsRpItem
        Dim lo_Breakout As clsRpBreakout
        Dim lb_Status As Boolean
        Dim ls_Message As String

        lb_Status = False
        For Each lo_Item In go_RpController.RpItemAL
            If lo_Item.LinNumber > CInt(nudLines.Value) - 1 Or lo_Item.ColNumber > CInt(nudColumns.Value) - 1 Then
                If lo_Item.Status <> cEnum.Status.Deleted Then
                    lb_Status = True
                    Exit For
                End If
            End If
        Next
        If lb_Status = True Then
            ls_Message = "Some report items are located outside the row or column limits.  " & _
              "These items must either be deleted or moved to locations inside the limits.  " & _
              "Do you want to delete these items?"
            If MessageBox.Show(ls_Message, "Invalid Item Location", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) _
              = DialogResult.No Then Exit Sub
            ' On Yes, every item past either limit is marked deleted. Items already deleted just
            ' stay deleted.
            For Each lo_Item In go_RpController.RpItemAL
                If lo_Item.LinNumber > CInt(nudLines.Value) - 1 Or lo_Item.ColNumber > CInt(nudColumns.Value) - 1 Then
                    lo_Item.Status = cEnum.Status.Deleted
                End If
            Next
        End If
        '---------------------------------------------------------------------------------------------------
        '   Warn User If No Breakout Items Are Selected
        '---------------------------------------------------------------------------------------------------
        lb_Status = False
        ' Answering Yes opens the breakout dialog and returns without saving, so the user must
        ' press OK again. Answering No carries on to the next check.
        For Each lo_Breakout In go_RpController.BreakoutAL
            If lo_Breakout.Status = cEnum.Status.Active Then lb_Status = True
        Next
        If lb_Status = False Then
            ls_Message = "There are no breakout items in the list.  " & _
              "The resulting report will be blank.  " & _
              "Do you want to add items to the breakout list?"
            If MessageBox.Show(ls_Message, "No Breakout Items", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) _
              = DialogResult.Yes Then
                ModifyBreakout()
                Exit Sub
            End If
        End If
        '---------------------------------------------------------------------------------------------------
        '   Warn User If No Column Headings Are Selected
        '---------------------------------------------------------------------------------------------------
        lb_Status = False
        ' The default button here is No, and No aborts the save.
        For Each lo_Item In go_RpController.RpItemAL
            If lo_Item.Status = cEnum.Status.Active Then
                lb_Status = True
                Exit For
            End If
        Next
        If lb_Status = False Then
            ls_Message = "There are no column headings selected for the report.  " & _
              "The resulting report will be blank.  " & _
              "Do you want to save the report setup anyway?"
            If MessageBox.Show(ls_Message, "No Breakout Items", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) _
              = DialogResult.No Then Exit Sub
        End If
        '---------------------------------------------------------------------------------------------------
        '   Save Controller And Item Changes 
        '---------------------------------------------------------------------------------------------------
        go_RpController.Title = txtTitle.Text
        go_RpController.ButtonText = txtButton.Text
        go_RpController.LinesPerRow = CInt(nudLines.Value) - 1
        go_RpController.ColumnsPerPage = CInt(nudColumns.Value) - 1
        go_RpController.MiscIntA = CInt(chkPage.Checked)
        go_RpController.MiscIntB = CInt(chkSubtotal.Checked)
        go_RpController.Save()
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub lstBreakout_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstBreakout.DoubleClick
        ModifyBreakout()
    End Sub

    ''' <summary>
    ''' Shared by all four source lists. A press on empty space gives -1 from IndexFromPoint and
    ''' starts nothing.
    ''' </summary>
    Private Sub lst_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstDed.MouseDown, lstInc.MouseDown, lstLv.MouseDown, lstOther.MouseDown
        Dim lo_Box As System.Windows.Forms.ListBox
        Dim li_Sel As Integer
        Dim lo_Drag As DataObject
        Dim lo_Item As clsRpItem
        Dim lo_Source As clsRpItem

        lo_Box = CType(sender, ListBox)
        li_Sel = lo_Box.IndexFromPoint(New Point(e.X, e.Y))
        If li_Sel < 0 Then
            Exit Sub
        End If
        lo_Box.SetSelected(li_Sel, True)
        '-----------------------------------------------------------------------------------------------
        '   Make Duplicate Item For Dragging
        '-----------------------------------------------------------------------------------------------
        mi_MaxIndex += 1
        lo_Source = CType(lo_Box.Items.Item(li_Sel), clsRpItem)
        lo_Item = New clsRpItem
        lo_Item.Abbreviation = lo_Source.Abbreviation
        lo_Item.Family = lo_Source.Family
        lo_Item.IdItem = lo_Source.IdItem
        lo_Item.RpIdentifier = go_RpController.Identifier
        lo_Item.Index = mi_MaxIndex
        lo_Item.Status = cEnum.Status.Deleted
        lo_Drag = New DataObject(RpItemFormat.Name, lo_Item)
        lo_Box.DoDragDrop(lo_Drag, DragDropEffects.Copy)
    End Sub

    ''' <summary>
    ''' Shared by all 33 boxes. Drops can only arrive on boxes whose AllowDrop was set by
    ''' SetDropBoxes, so an item lands inside the current grid limits.
    ''' </summary>
    Private Sub DropBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp00.DragDrop, drp01.DragDrop, drp02.DragDrop, drp03.DragDrop, drp04.DragDrop, drp05.DragDrop, drp06.DragDrop, drp07.DragDrop, drp08.DragDrop, drp09.DragDrop, drp010.DragDrop, drp10.DragDrop, drp11.DragDrop, drp12.DragDrop, drp13.DragDrop, drp14.DragDrop, drp15.DragDrop, drp16.DragDrop, drp17.DragDrop, drp18.DragDrop, drp19.DragDrop, drp110.DragDrop, drp20.DragDrop, drp21.DragDrop, drp22.DragDrop, drp23.DragDrop, drp24.DragDrop, drp25.DragDrop, drp26.DragDrop, drp27.DragDrop, drp28.DragDrop, drp29.DragDrop, drp210.DragDrop
        Dim lo_Box As DropBox
        Dim lo_Item As clsRpItem

        lo_Box = CType(sender, DropBox)
        '-----------------------------------------------------------------------------------------------
        '   Set Original Occupying Item Deleted
        '-----------------------------------------------------------------------------------------------
        lo_Item = New clsRpItem
        ' Matches the box's current item by Index, so a filled box's previous occupant is marked
        ' deleted rather than removed. The New clsRpItem just above is replaced by the loop
        ' variable.
        For Each lo_Item In go_RpController.RpItemAL
            If lo_Item.Index = lo_Box.RpItem.Index Then
                lo_Item.Status = cEnum.Status.Deleted
                Exit For
            End If
        Next
        '-----------------------------------------------------------------------------------------------
        '   Drop New Item
        '-----------------------------------------------------------------------------------------------
        lo_Item = CType(e.Data.GetData(RpItemFormat.Name), clsRpItem)
        lo_Item.LinNumber = lo_Box.LinNumber
        lo_Item.ColNumber = lo_Box.ColNumber
        lo_Item.Status = cEnum.Status.Active
        lo_Item.RpIdentifier = go_RpController.Identifier
        go_RpController.RpItemAL.Add(lo_Item)
        FillDropBoxes()
    End Sub

    ''' <summary>
    ''' Accepts only data in RpItemFormat, so anything else shows the no-drop cursor.
    ''' </summary>
    Private Sub DragBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp00.DragEnter, drp01.DragEnter, drp02.DragEnter, drp03.DragEnter, drp04.DragEnter, drp05.DragEnter, drp06.DragEnter, drp07.DragEnter, drp08.DragEnter, drp09.DragEnter, drp010.DragEnter, drp10.DragEnter, drp11.DragEnter, drp12.DragEnter, drp13.DragEnter, drp14.DragEnter, drp15.DragEnter, drp16.DragEnter, drp17.DragEnter, drp18.DragEnter, drp19.DragEnter, drp110.DragEnter, drp20.DragEnter, drp21.DragEnter, drp22.DragEnter, drp23.DragEnter, drp24.DragEnter, drp25.DragEnter, drp26.DragEnter, drp27.DragEnter, drp28.DragEnter, drp29.DragEnter, drp210.DragEnter
        If e.Data.GetDataPresent(RpItemFormat.Name) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Moves an item out of a box. The original entry is marked deleted and the box is given a
    ''' blank item before the drag starts. If the drop lands nowhere, the item is simply gone from
    ''' the layout. If it lands on a box, the copy becomes active there with a new Index.
    ''' </summary>
    Private Sub DragBox_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles drp00.MouseDown, drp01.MouseDown, drp02.MouseDown, drp03.MouseDown, drp04.MouseDown, drp05.MouseDown, drp06.MouseDown, drp07.MouseDown, drp08.MouseDown, drp09.MouseDown, drp010.MouseDown, drp10.MouseDown, drp11.MouseDown, drp12.MouseDown, drp13.MouseDown, drp14.MouseDown, drp15.MouseDown, drp16.MouseDown, drp17.MouseDown, drp18.MouseDown, drp19.MouseDown, drp110.MouseDown, drp20.MouseDown, drp21.MouseDown, drp22.MouseDown, drp23.MouseDown, drp24.MouseDown, drp25.MouseDown, drp26.MouseDown, drp27.MouseDown, drp28.MouseDown, drp29.MouseDown, drp210.MouseDown
        Dim lo_Drop As DropBox
        Dim lo_Drag As DataObject
        Dim lo_Item As clsRpItem
        Dim lo_Source As clsRpItem

        lo_Drop = CType(sender, DropBox)
        ' An empty box holds a blank item that is not in the list; there is nothing to drag.
        If Not go_RpController.RpItemAL.Contains(lo_Drop.RpItem) Then Exit Sub
        mi_MaxIndex += 1
        ' Unlike the list drag, this copy also keeps the Title.
        lo_Source = New clsRpItem
        lo_Source.Family = lo_Drop.RpItem.Family
        lo_Source.IdItem = lo_Drop.RpItem.IdItem
        lo_Source.Title = lo_Drop.RpItem.Title
        lo_Source.Abbreviation = lo_Drop.RpItem.Abbreviation
        lo_Source.RpIdentifier = go_RpController.Identifier
        lo_Source.Index = mi_MaxIndex
        lo_Source.Status = cEnum.Status.Deleted
        For Each lo_Item In go_RpController.RpItemAL
            If lo_Item.Index = lo_Drop.RpItem.Index Then
                lo_Item.Status = cEnum.Status.Deleted
                Exit For
            End If
        Next
        lo_Drop.RpItem = New clsRpItem
        lo_Drag = New DataObject(RpItemFormat.Name, lo_Source)
        lo_Drop.DoDragDrop(lo_Drag, DragDropEffects.Copy)
    End Sub

    Private Sub SetDropBoxes()
        Dim li_Line As Integer
        Dim li_Col As Integer
        Dim lb_Active(2, 11) As Boolean
        Dim lc_Color(2, 11) As System.Drawing.Color
        Dim li_Lines As Integer
        Dim li_Columns As Integer

        If mb_Active = False Then Exit Sub
        li_Lines = CInt(nudLines.Value) - 1
        li_Columns = CInt(nudColumns.Value) - 1
        For li_Line = 0 To 2
            For li_Col = 0 To 11
                If li_Line <= li_Lines And li_Col <= li_Columns Then
                    lb_Active(li_Line, li_Col) = True
                    lc_Color(li_Line, li_Col) = Color.FromKnownColor(KnownColor.Window)
                Else
                    lb_Active(li_Line, li_Col) = False
                    lc_Color(li_Line, li_Col) = Color.FromKnownColor(KnownColor.Control)
                End If
            Next
        Next
        drp00.BackColor = lc_Color(0, 0)
        drp00.AllowDrop = lb_Active(0, 0)
        drp01.BackColor = lc_Color(0, 1)
        drp01.AllowDrop = lb_Active(0, 1)
        drp02.BackColor = lc_Color(0, 2)
        drp02.AllowDrop = lb_Active(0, 2)
        drp03.BackColor = lc_Color(0, 3)
        drp03.AllowDrop = lb_Active(0, 3)
        drp04.BackColor = lc_Color(0, 4)
        drp04.AllowDrop = lb_Active(0, 4)
        drp05.BackColor = lc_Color(0, 5)
        drp05.AllowDrop = lb_Active(0, 5)
        drp06.BackColor = lc_Color(0, 6)
        drp06.AllowDrop = lb_Active(0, 6)
        drp07.BackColor = lc_Color(0, 7)
        drp07.AllowDrop = lb_Active(0, 7)
        drp08.BackColor = lc_Color(0, 8)
        drp08.AllowDrop = lb_Active(0, 8)
        drp09.BackColor = lc_Color(0, 9)
        drp09.AllowDrop = lb_Active(0, 9)
        drp010.BackColor = lc_Color(0, 10)
        drp010.AllowDrop = lb_Active(0, 10)
        drp10.BackColor = lc_Color(1, 0)
        drp10.AllowDrop = lb_Active(1, 0)
        drp11.BackColor = lc_Color(1, 1)
        drp11.AllowDrop = lb_Active(1, 1)
        drp12.BackColor = lc_Color(1, 2)
        drp12.AllowDrop = lb_Active(1, 2)
        drp13.BackColor = lc_Color(1, 3)
        drp13.AllowDrop = lb_Active(1, 3)
        drp14.BackColor = lc_Color(1, 4)
        drp14.AllowDrop = lb_Active(1, 4)
        drp15.BackColor = lc_Color(1, 5)
        drp15.AllowDrop = lb_Active(1, 5)
        drp16.BackColor = lc_Color(1, 6)
        drp16.AllowDrop = lb_Active(1, 6)
        drp17.BackColor = lc_Color(1, 7)
        drp17.AllowDrop = lb_Active(1, 7)
        drp18.BackColor = lc_Color(1, 8)
        drp18.AllowDrop = lb_Active(1, 8)
        drp19.BackColor = lc_Color(1, 9)
        drp19.AllowDrop = lb_Active(1, 9)
        drp110.BackColor = lc_Color(1, 10)
        drp110.AllowDrop = lb_Active(1, 10)
        drp20.BackColor = lc_Color(2, 0)
        drp20.AllowDrop = lb_Active(2, 0)
        drp21.BackColor = lc_Color(2, 1)
        drp21.AllowDrop = lb_Active(2, 1)
        drp22.BackColor = lc_Color(2, 2)
        drp22.AllowDrop = lb_Active(2, 2)
        drp23.BackColor = lc_Color(2, 3)
        drp23.AllowDrop = lb_Active(2, 3)
        drp24.BackColor = lc_Color(2, 4)
        drp24.AllowDrop = lb_Active(2, 4)
        drp25.BackColor = lc_Color(2, 5)
        drp25.AllowDrop = lb_Active(2, 5)
        drp26.BackColor = lc_Color(2, 6)
        drp26.AllowDrop = lb_Active(2, 6)
        drp27.BackColor = lc_Color(2, 7)
        drp27.AllowDrop = lb_Active(2, 7)
        drp28.BackColor = lc_Color(2, 8)
        drp28.AllowDrop = lb_Active(2, 8)
        drp29.BackColor = lc_Color(2, 9)
        drp29.AllowDrop = lb_Active(2, 9)
        drp210.BackColor = lc_Color(2, 10)
        drp210.AllowDrop = lb_Active(2, 10)
    End Sub

    ''' <summary>
    ''' Both up-downs share this handler, so either change restyles the whole grid.
    ''' </summary>
    Private Sub nudLines_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudColumns.ValueChanged, nudLines.ValueChanged
        SetDropBoxes()
    End Sub

    ''' <summary>
    ''' Gives every drop box a blank item, then puts each active item into the box with the same
    ''' line and column. If two active items share a position, the later one in RpItemAL ends up
    ''' shown. Only the form's own Controls collection is searched, so the boxes must sit directly
    ''' on the form.
    ''' </summary>
    Private Sub FillDropBoxes()
        Dim lo_Control As System.Windows.Forms.Control
        Dim lo_Item As clsRpItem

        '---------------------------------------------------------------------------------------------------
        '   Clear Drop Boxes
        '---------------------------------------------------------------------------------------------------
        For Each lo_Control In Me.Controls
            If TypeOf lo_Control Is DropBox Then CType(lo_Control, DropBox).RpItem = New clsRpItem
        Next
        '---------------------------------------------------------------------------------------------------
        '   Set DropBoxes To Active Items
        '---------------------------------------------------------------------------------------------------
        For Each lo_Item In go_RpController.RpItemAL
            If lo_Item.Status = cEnum.Status.Active Then
                For Each lo_Control In Me.Controls
                    If TypeOf lo_Control Is DropBox Then
                        If CType(lo_Control, DropBox).LinNumber = lo_Item.LinNumber And _
                          CType(lo_Control, DropBox).ColNumber = lo_Item.ColNumber Then _
                          CType(lo_Control, DropBox).RpItem = lo_Item
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Keys.Enter is 13, the carriage return character, so Enter moves focus like Tab when the user
    ''' setting asks for it. Handled stops the key from being processed further.
    ''' </summary>
    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles nudColumns.KeyPress, nudLines.KeyPress, txtButton.KeyPress, txtTitle.KeyPress, lstInc.KeyPress, lstDed.KeyPress, lstLv.KeyPress, lstOther.KeyPress
        If Convert.ToInt32(e.KeyChar) = Keys.Enter And go_User.Setting_TabOnEnter = True Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs as focus leaves either text box, rewriting its text through cGenB.ProperNoun when the
    ''' user's auto-capitals setting is on.
    ''' </summary>
    Private Sub Control_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtButton.Validating, txtTitle.Validating
        If go_User.Setting_AutoCapitals = True Then
            CType(sender, TextBox).Text = cGenB.ProperNoun(CType(sender, TextBox).Text)
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Marking the event handled stops it from being passed on to the parent, so only this form's
    ''' topic is shown.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "RpDP_Setup")
    End Sub

    ''' <summary>
    ''' Marks every item deleted instead of removing it, then redraws, so all boxes go blank.
    ''' Nothing is saved until OK, and the deleted entries remain in RpItemAL for Save.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Dim lo_RpItem As clsRpItem

        For Each lo_RpItem In go_RpController.RpItemAL
            lo_RpItem.Status = cEnum.Status.Deleted
        Next
        FillDropBoxes()
    End Sub

    ''' <summary>
    ''' Paging per breakout and subtotals cannot both be chosen. Checking the page option clears and
    ''' disables the subtotal option, and unchecking it enables the subtotal option again.
    ''' </summary>
    Private Sub chkPage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPage.CheckedChanged
        chkSubtotal.Enabled = Not chkPage.Checked
        If chkPage.Checked = True Then chkSubtotal.Checked = False
    End Sub
#End Region
End Class
