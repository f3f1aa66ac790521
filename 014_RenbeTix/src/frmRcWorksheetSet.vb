' Lets the user lay out the columns of a worksheet report by dragging items into a single row of
' drop boxes. Load fills six source lists from active compensation and deduction rows in the
' company database, plus fixed management items and optional custom labels. It then asks the
' shared go_RpController to load the saved layout and paints that layout into the boxes. Dragging
' from a list sends a fresh copy with a new Index, while dragging from a box moves the existing
' entry. Every drop updates go_RpController.RpItemAL, after which FillDropBoxes repaints all boxes
' from it; the column spinner decides which boxes accept drops, and OK checks positions against it
' before saving through the controller.
Imports RenbeTix.Support


Public Class frmRcWorksheetSet
    Inherits System.Windows.Forms.Form


#Region " Variables "


    ''' <summary>
    ''' Counter for the Index given to each item dragged from a source list. Load sets it to 100
    ''' after the layout is loaded, and lst_MouseDown increments it before use, so the first copy
    ''' gets 101 and the next 102. The box handlers find a placed item by comparing this Index.
    ''' </summary>
    Private mi_MaxIndex As Integer
    ' *** DragDrop Definition & Variables 
    Private RpItemFormat As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")


#End Region

#Region " Form & Files "


    ''' <summary>
    ''' Builds the source lists first and only then loads the layout. The order matters because
    ''' FillDropBoxes reads RpItemAL, which FillRpItems fills.
    ''' </summary>
    Private Sub frmRcWorksheetSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' ColumnsPerPage holds the last column index, so the spinner shows a count: a stored 7
        ' appears as 8. When this assignment changes the value, ValueChanged runs SetDropBoxes and
        ' enables the matching boxes.
        nudColumns.Value = go_RpController.ColumnsPerPage + 1
        Dim lo_Cmd As OleDb.OleDbCommand
        Dim lo_Re As OleDb.OleDbDataReader
        Dim lo_RpItem As clsRpItem

        ' Load Compensations ListBox
        lo_Cmd = New OleDb.OleDbCommand()
        lo_Cmd.Connection = go_Company.Connection
        ' The status and list-position filters are enum values concatenated into the SQL as
        ' numbers. Rows come back in ListPosition order, which becomes their order in both lists.
        lo_Cmd.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoCmp " _
                                & "WHERE Status = " & cEnumB.Status.eActive _
                                & " ORDER BY ListPosition"
        ' Only one reader is open on the connection at a time; it is closed after the loop, before
        ' the same command is reused for deductions.
        lo_Re = lo_Cmd.ExecuteReader
        lstCmp.Items.Clear()
        lstCmp.DisplayMember = "Title"
        lstCmpRate.Items.Clear()
        lstCmpRate.DisplayMember = "Title"
        ' Each active compensation row yields two items: a plain one for lstCmp and a rate one for
        ' lstCmpRate. Both share the same IdItem and title and differ in Family and in the
        ' abbreviation suffix.
        Do While lo_Re.Read
            ' Adding Compensation
            lo_RpItem = New clsRpItem()
            lo_RpItem.Title = CType(lo_Re("Title"), String)
            ' The abbreviation becomes a two-line header whose second line depends on Calculation.
            ' For example, abbreviation "OT" with the hourly calculation becomes "OT", a newline,
            ' then "Hours"; any unmatched calculation keeps the bare abbreviation.
            Select Case CType(lo_Re("Calculation"), Integer)
                Case cEnumA.EmCmp.eHr
                    lo_RpItem.Abbreviation = CStr(lo_Re("Abbreviation")) & ControlChars.NewLine & "Hours"
                Case cEnumA.EmCmp.ePiece
                    lo_RpItem.Abbreviation = CStr(lo_Re("Abbreviation")) & ControlChars.NewLine & "Pieces"
                Case cEnumA.EmCmp.eSold
                    lo_RpItem.Abbreviation = CStr(lo_Re("Abbreviation")) & ControlChars.NewLine & "Sales"
                Case Else
                    lo_RpItem.Abbreviation = CStr(lo_Re("Abbreviation"))
            End Select
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcCmp
            ' The Id is converted to Short, so a value outside Short's range raises
            ' OverflowException and stops Load.
            lo_RpItem.IdItem = CType(lo_Re.Item("Id"), Short)
            lstCmp.Items.Add(lo_RpItem)
            ' Adding Compensation Rate
            lo_RpItem = New clsRpItem()
            lo_RpItem.Title = CType(lo_Re("Title"), String)
            lo_RpItem.Abbreviation = CStr(lo_Re("Abbreviation")) & ControlChars.NewLine & "Rate"
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcCmpRate
            lo_RpItem.IdItem = CType(lo_Re.Item("Id"), Short)
            lstCmpRate.Items.Add(lo_RpItem)
        Loop
        lo_Re.Close()

        ' Load Deduction ListBox
        lo_Cmd.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoTax " _
                                & "WHERE TaxDed = " & cEnumA.EmTax.eDed _
                                & " AND Status = " & cEnumB.Status.eActive _
                                & " ORDER BY ListPosition"
        lo_Re = lo_Cmd.ExecuteReader
        lstDed.Items.Clear()
        lstDed.DisplayMember = "Title"
        lstDedRate.Items.Clear()
        lstDedRate.DisplayMember = "Title"
        Do While lo_Re.Read
            ' Adding Deduction
            lo_RpItem = New clsRpItem()
            lo_RpItem.Title = CType(lo_Re("Title"), String)
            lo_RpItem.Abbreviation = CStr(lo_Re("Abbreviation"))
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcDed
            lo_RpItem.IdItem = CType(lo_Re.Item("Id"), Short)
            lstDed.Items.Add(lo_RpItem)
            ' Adding Deduction Rate
            lo_RpItem = New clsRpItem()
            lo_RpItem.Title = CType(lo_Re("Title"), String)
            lo_RpItem.Abbreviation = CStr(lo_Re("Abbreviation")) & ControlChars.NewLine & "Rate"
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcDedRate
            lo_RpItem.IdItem = CType(lo_Re.Item("Id"), Short)
            lstDedRate.Items.Add(lo_RpItem)
        Loop
        lo_Re.Close()

        ' Loading Other ListBox
        lstOther.Items.Clear()
        lstOther.DisplayMember = "Title"
        lstOtherRate.Items.Clear()
        lstOtherRate.DisplayMember = "Title"
        ' Suffix added to the abbreviation of every rate item placed in lstOtherRate from
        ' management ids or custom labels.
        Dim ls_NGPRate As String = ControlChars.NewLine & "(Filled-In)"
        ' Load NGP
        lo_RpItem = New clsRpItem()
        ' Fixed management ids: 3 and 6 appear only as rate items, 61 to 64 appear as both plain
        ' and rate items when the period feature is on, and 65 and 103 appear only as plain items.
        ' Title and abbreviation are looked up by id through cGenB.
        lo_RpItem.IdItem = 3
        lo_RpItem.Title = cGenB.ManagementItemAsString(3)
        lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(3) & ls_NGPRate
        lo_RpItem.Family = cEnumB.RpItemFamily.eRcNgpRate
        lstOtherRate.Items.Add(lo_RpItem)
        ' Fica
        lo_RpItem = New clsRpItem
        lo_RpItem.IdItem = 6
        lo_RpItem.Title = cGenB.ManagementItemAsString(6)
        lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(6) & ls_NGPRate
        lo_RpItem.Family = cEnumB.RpItemFamily.eRcNgpRate
        lstOtherRate.Items.Add(lo_RpItem)
        ' Without S112_Period, ids 61 through 64 are not offered in either list.
        If go_Program.Feature(cEnumB.ProgramFeature.S112_Period) Then
            ' Load Regular
            lo_RpItem = New clsRpItem()
            lo_RpItem.IdItem = 61
            lo_RpItem.Title = cGenB.ManagementItemAsString(61)
            lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(61)
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcHr
            lstOther.Items.Add(lo_RpItem)
            lo_RpItem = New clsRpItem()
            lo_RpItem.IdItem = 61
            lo_RpItem.Title = cGenB.ManagementItemAsString(61)
            lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(61) & ls_NGPRate
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcNgpRate
            lstOtherRate.Items.Add(lo_RpItem)

            ' Covered Compensation
            lo_RpItem = New clsRpItem()
            lo_RpItem.IdItem = 62
            lo_RpItem.Title = cGenB.ManagementItemAsString(62)
            lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(62)
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcHr
            lstOther.Items.Add(lo_RpItem)
            lo_RpItem = New clsRpItem()
            lo_RpItem.IdItem = 62
            lo_RpItem.Title = cGenB.ManagementItemAsString(62)
            lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(62) & ls_NGPRate
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcNgpRate
            lstOtherRate.Items.Add(lo_RpItem)

            ' Non Covered Compensation
            lo_RpItem = New clsRpItem()
            lo_RpItem.IdItem = 63
            lo_RpItem.Title = cGenB.ManagementItemAsString(63)
            lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(63)
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcHr
            lstOther.Items.Add(lo_RpItem)
            lo_RpItem = New clsRpItem()
            lo_RpItem.IdItem = 63
            lo_RpItem.Title = cGenB.ManagementItemAsString(63)
            lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(63) & ls_NGPRate
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcNgpRate
            lstOtherRate.Items.Add(lo_RpItem)

            ' Other Hours
            lo_RpItem = New clsRpItem()
            lo_RpItem.IdItem = 64
            lo_RpItem.Title = cGenB.ManagementItemAsString(64)
            lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(64)
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcHr
            lstOther.Items.Add(lo_RpItem)
            lo_RpItem = New clsRpItem()
            lo_RpItem.IdItem = 64
            lo_RpItem.Title = cGenB.ManagementItemAsString(64)
            lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(64) & ls_NGPRate
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcNgpRate
            lstOtherRate.Items.Add(lo_RpItem)
        End If
        ' None Used Vacation
        lo_RpItem = New clsRpItem()
        lo_RpItem.IdItem = 65
        lo_RpItem.Title = cGenB.ManagementItemAsString(65)
        lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(65)
        lo_RpItem.Family = cEnumB.RpItemFamily.eRcHr
        lstOther.Items.Add(lo_RpItem)
        ' Piece Count
        lo_RpItem = New clsRpItem()
        lo_RpItem.IdItem = 103
        lo_RpItem.Title = cGenB.ManagementItemAsString(103)
        lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(103)
        lo_RpItem.Family = cEnumB.RpItemFamily.eRcHr
        lstOther.Items.Add(lo_RpItem)

        ' Eight custom slots, numbered 0 to 7, are each read through clsCoCustom by slot number.
        ' The slot number becomes IdItem, and Family eRcCustom or eRcCustomRate keeps them apart
        ' from the management items that use the same small ids.
        If go_Program.Feature(cEnumB.ProgramFeature.CustomEmployeeLabels) Then
            Dim lo_CoCusEm As clsCoCustom
            lo_CoCusEm = New clsCoCustom(cEnumB.EmRc.eRc, 0)
            ' Custom1
            lo_RpItem = New clsRpItem()
            lo_RpItem.Title = lo_CoCusEm.Title
            lo_RpItem.Abbreviation = lo_CoCusEm.Abbreviation
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcCustom
            lo_RpItem.IdItem = 0
            lstOther.Items.Add(lo_RpItem)
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_CoCusEm.Title
            lo_RpItem.Abbreviation = lo_CoCusEm.Abbreviation & ls_NGPRate
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcCustomRate
            lo_RpItem.IdItem = 0
            lstOtherRate.Items.Add(lo_RpItem)

            lo_CoCusEm = New clsCoCustom(cEnumB.EmRc.eRc, 1)
            ' Custom2
            lo_RpItem = New clsRpItem()
            lo_RpItem.Title = lo_CoCusEm.Title
            lo_RpItem.Abbreviation = lo_CoCusEm.Abbreviation
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcCustom
            lo_RpItem.IdItem = 1
            lstOther.Items.Add(lo_RpItem)
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_CoCusEm.Title
            lo_RpItem.Abbreviation = lo_CoCusEm.Abbreviation & ls_NGPRate
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcCustomRate
            lo_RpItem.IdItem = 1
            lstOtherRate.Items.Add(lo_RpItem)

            lo_CoCusEm = New clsCoCustom(cEnumB.EmRc.eRc, 2)
            ' Custom3
            lo_RpItem = New clsRpItem()
            lo_RpItem.Title = lo_CoCusEm.Title
            lo_RpItem.Abbreviation = lo_CoCusEm.Abbreviation
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcCustom
            lo_RpItem.IdItem = 2
            lstOther.Items.Add(lo_RpItem)
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_CoCusEm.Title
            lo_RpItem.Abbreviation = lo_CoCusEm.Abbreviation & ls_NGPRate
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcCustomRate
            lo_RpItem.IdItem = 2
            lstOtherRate.Items.Add(lo_RpItem)

            lo_CoCusEm = New clsCoCustom(cEnumB.EmRc.eRc, 3)
            ' Custom4
            lo_RpItem = New clsRpItem()
            lo_RpItem.Title = lo_CoCusEm.Title
            lo_RpItem.Abbreviation = lo_CoCusEm.Abbreviation
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcCustom
            lo_RpItem.IdItem = 3
            lstOther.Items.Add(lo_RpItem)
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_CoCusEm.Title
            lo_RpItem.Abbreviation = lo_CoCusEm.Abbreviation & ls_NGPRate
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcCustomRate
            lo_RpItem.IdItem = 3
            lstOtherRate.Items.Add(lo_RpItem)

            lo_CoCusEm = New clsCoCustom(cEnumB.EmRc.eRc, 4)
            ' Custom5
            lo_RpItem = New clsRpItem()
            lo_RpItem.Title = lo_CoCusEm.Title
            lo_RpItem.Abbreviation = lo_CoCusEm.Abbreviation
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcCustom
            lo_RpItem.IdItem = 4
            lstOther.Items.Add(lo_RpItem)
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_CoCusEm.Title
            lo_RpItem.Abbreviation = lo_CoCusEm.Abbreviation & ls_NGPRate
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcCustomRate
            lo_RpItem.IdItem = 4
            lstOtherRate.Items.Add(lo_RpItem)

            lo_CoCusEm = New clsCoCustom(cEnumB.EmRc.eRc, 5)
            ' Custom6
            lo_RpItem = New clsRpItem()
            lo_RpItem.Title = lo_CoCusEm.Title
            lo_RpItem.Abbreviation = lo_CoCusEm.Abbreviation
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcCustom
            lo_RpItem.IdItem = 5
            lstOther.Items.Add(lo_RpItem)
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_CoCusEm.Title
            lo_RpItem.Abbreviation = lo_CoCusEm.Abbreviation & ls_NGPRate
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcCustomRate
            lo_RpItem.IdItem = 5
            lstOtherRate.Items.Add(lo_RpItem)

            lo_CoCusEm = New clsCoCustom(cEnumB.EmRc.eRc, 6)
            ' Custom7
            lo_RpItem = New clsRpItem()
            lo_RpItem.Title = lo_CoCusEm.Title
            lo_RpItem.Abbreviation = lo_CoCusEm.Abbreviation
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcCustom
            lo_RpItem.IdItem = 6
            lstOther.Items.Add(lo_RpItem)
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_CoCusEm.Title
            lo_RpItem.Abbreviation = lo_CoCusEm.Abbreviation & ls_NGPRate
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcCustomRate
            lo_RpItem.IdItem = 6
            lstOtherRate.Items.Add(lo_RpItem)

            lo_CoCusEm = New clsCoCustom(cEnumB.EmRc.eRc, 7)
            ' Custom8
            lo_RpItem = New clsRpItem()
            lo_RpItem.Title = lo_CoCusEm.Title
            lo_RpItem.Abbreviation = lo_CoCusEm.Abbreviation
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcCustom
            lo_RpItem.IdItem = 7
            lstOther.Items.Add(lo_RpItem)
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_CoCusEm.Title
            lo_RpItem.Abbreviation = lo_CoCusEm.Abbreviation & ls_NGPRate
            lo_RpItem.Family = cEnumB.RpItemFamily.eRcCustomRate
            lo_RpItem.IdItem = 7
            lstOtherRate.Items.Add(lo_RpItem)
        End If

        ' Retrieve report layout
        go_RpController.FillRpItems(True)
        ' Set after the layout is loaded, so new copies are numbered from 101 upward.
        mi_MaxIndex = 100
        ' Fill DragBoxes
        FillDropBoxes()

    End Sub

#End Region

#Region " Drag Drop Routines "


    ''' <summary>
    ''' Handles all six source lists. A press on an item selects it and starts a copy drag; a press
    ''' on empty space, where IndexFromPoint returns -1, does nothing.
    ''' </summary>
    Private Sub lst_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstCmp.MouseDown, lstCmpRate.MouseDown, lstDed.MouseDown, lstDedRate.MouseDown, lstOther.MouseDown, lstOtherRate.MouseDown

        Dim lo_List As ListBox
        Dim lo_Item As clsRpItem
        Dim lo_Item2 As clsRpItem
        Dim lo_Dta As DataObject
        Dim li_DataBox As Integer

        lo_List = CType(sender, ListBox)
        li_DataBox = lo_List.IndexFromPoint(New Point(e.X, e.Y))
        If li_DataBox >= 0 Then
            lo_List.SetSelected(li_DataBox, True)
            mi_MaxIndex = mi_MaxIndex + 1
            lo_Item2 = CType(lo_List.Items(li_DataBox), clsRpItem)
            ' A new object is built instead of dragging the list entry itself. The list therefore
            ' keeps its item, and every drop adds a separate layout entry. Title is not copied.
            lo_Item = New clsRpItem()
            lo_Item.Abbreviation = lo_Item2.Abbreviation
            lo_Item.Family = lo_Item2.Family
            lo_Item.IdItem = lo_Item2.IdItem
            ' Next properties must be taken after the previous ones.
            lo_Item.RpIdentifier = go_RpController.Identifier
            lo_Item.Index = mi_MaxIndex
            ' The copy starts as eMov, so FillDropBoxes skips it until a drop sets it to eActive.
            lo_Item.Status = cEnum.Status.eMov
            ' Drag drop
            lo_Dta = New DataObject(RpItemFormat.Name, lo_Item)
            lo_List.DoDragDrop(lo_Dta, DragDropEffects.Copy)
        End If

    End Sub

    ''' <summary>
    ''' Places the dragged item into the target box. Whatever entry the box already held, matched by
    ''' Index, is first set to eMov, so it drops out of the layout instead of sharing the column.
    ''' </summary>
    Private Sub DropBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp1.DragDrop, drp2.DragDrop, drp3.DragDrop, drp4.DragDrop, drp5.DragDrop, drp6.DragDrop, drp7.DragDrop, drp8.DragDrop, drp9.DragDrop, drp10.DragDrop, drp11.DragDrop, drp0.DragDrop

        Dim lo_Item As New clsRpItem
        Dim lo_DataBox As RenbeTix.Controls.DropBox

        lo_DataBox = CType(sender, RenbeTix.Controls.DropBox)
        For Each lo_Item In go_RpController.RpItemAL
            If lo_Item.Index = lo_DataBox.RpItem.Index Then
                lo_Item.Status = cEnum.Status.eMov
                Exit For
            End If
        Next
        lo_Item = CType(e.Data.GetData(RpItemFormat.Name), clsRpItem)
        ' The box supplies the position, and RpIdentifier is set again from the current
        ' controller.
        lo_Item.LinNumber = lo_DataBox.LinNumber
        lo_Item.ColNumber = lo_DataBox.ColNumber
        lo_Item.Status = cEnum.Status.eActive
        lo_Item.RpIdentifier = go_RpController.Identifier
        ' An item moved from another box is already in RpItemAL.
        If Not go_RpController.RpItemAL.Contains(lo_Item) Then
            go_RpController.RpItemAL.Add(lo_Item)
        End If

        ' Repaints every box from RpItemAL, so a displaced item disappears and a moved item leaves
        ' its old box.
        FillDropBoxes()

    End Sub

    Private Sub DragBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp1.DragEnter, drp2.DragEnter, drp3.DragEnter, drp4.DragEnter, drp5.DragEnter, drp6.DragEnter, drp7.DragEnter, drp8.DragEnter, drp9.DragEnter, drp10.DragEnter, drp11.DragEnter, drp0.DragEnter

        ' WinForms raises DragEnter only on boxes whose AllowDrop was set by SetDropBoxes. Greyed
        ' boxes therefore never accept a drop, and only report items are accepted.
        If e.Data.GetDataPresent(RpItemFormat.Name) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    ''' <summary>
    ''' Starts a move of a placed item. Its entry is marked eMov and its box is emptied before the
    ''' drag, so dropping it elsewhere re-activates the same object.
    ''' </summary>
    Private Sub DragBox_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles drp1.MouseDown, drp2.MouseDown, drp3.MouseDown, drp4.MouseDown, drp5.MouseDown, drp6.MouseDown, drp7.MouseDown, drp8.MouseDown, drp9.MouseDown, drp10.MouseDown, drp11.MouseDown, drp0.MouseDown

        Dim lo_DataBox As RenbeTix.Controls.DropBox
        Dim lo_Item As clsRpItem
        Dim lo_Dta As DataObject

        lo_DataBox = CType(sender, RenbeTix.Controls.DropBox)
        For Each lo_Item In go_RpController.RpItemAL
            If lo_Item.Index = lo_DataBox.RpItem.Index Then
                lo_Item.Status = cEnum.Status.eMov
                Exit For
            End If
        Next
        ' When no entry matches, For Each leaves lo_Item holding the last element of the list, or
        ' Nothing if the list is empty. Both conditions are needed to tell a real match from an
        ' empty box.
        If lo_Item Is Nothing OrElse lo_Item.Index <> lo_DataBox.RpItem.Index Then Exit Sub
        lo_DataBox.RpItem = New clsRpItem
        ' Drag drop
        lo_Dta = New DataObject(RpItemFormat.Name, lo_Item)
        lo_DataBox.DoDragDrop(lo_Dta, DragDropEffects.Copy)

    End Sub

#End Region

#Region " DropBoxes "


    ''' <summary>
    ''' Enables and colours the drop boxes according to the spinner. The arrays cover three rows by
    ''' twelve columns (bounds 0..2 and 0..11), but only row 0 is applied, to drp0 through drp11.
    ''' </summary>
    Private Sub SetDropBoxes()

        Const ci_ROWS As Integer = 2
        Const ci_COLUMN As Integer = 11

        Dim i, j As Integer, li_MaxLin, li_MaxCol As Integer
        Dim lb_Use(ci_ROWS, ci_COLUMN) As Boolean
        Dim lc_Color(ci_ROWS, ci_COLUMN) As System.Drawing.Color

        ' The spinner count becomes the last usable column index. For 8, drp0..drp7 get the Window
        ' colour and accept drops, while drp8..drp11 get the Control colour and refuse them.
        ' li_MaxLin keeps its default of zero, so only row 0 cells pass the test.
        li_MaxCol = CInt(nudColumns.Value) - 1

        For i = 0 To ci_ROWS
            For j = 0 To ci_COLUMN
                If i <= li_MaxLin And j <= li_MaxCol Then
                    lb_Use(i, j) = True
                    lc_Color(i, j) = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
                Else
                    lb_Use(i, j) = False
                    lc_Color(i, j) = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
                End If
            Next
        Next

        drp0.BackColor = lc_Color(0, 0)
        drp0.AllowDrop = lb_Use(0, 0)

        drp1.BackColor = lc_Color(0, 1)
        drp1.AllowDrop = lb_Use(0, 1)

        drp2.BackColor = lc_Color(0, 2)
        drp2.AllowDrop = lb_Use(0, 2)

        drp3.BackColor = lc_Color(0, 3)
        drp3.AllowDrop = lb_Use(0, 3)

        drp4.BackColor = lc_Color(0, 4)
        drp4.AllowDrop = lb_Use(0, 4)

        drp5.BackColor = lc_Color(0, 5)
        drp5.AllowDrop = lb_Use(0, 5)

        drp6.BackColor = lc_Color(0, 6)
        drp6.AllowDrop = lb_Use(0, 6)

        drp7.BackColor = lc_Color(0, 7)
        drp7.AllowDrop = lb_Use(0, 7)

        drp8.BackColor = lc_Color(0, 8)
        drp8.AllowDrop = lb_Use(0, 8)

        drp9.BackColor = lc_Color(0, 9)
        drp9.AllowDrop = lb_Use(0, 9)

        drp10.BackColor = lc_Color(0, 10)
        drp10.AllowDrop = lb_Use(0, 10)

        drp11.BackColor = lc_Color(0, 11)
        drp11.AllowDrop = lb_Use(0, 11)
    End Sub

    ''' <summary>
    ''' Runs on every spinner change, including the one made in Load.
    ''' </summary>
    Private Sub nudLines_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudColumns.ValueChanged

        SetDropBoxes()

    End Sub

#End Region

#Region " Utilities "


    ''' <summary>
    ''' Clears every DropBox on the form, then gives each eActive entry in RpItemAL to every box
    ''' whose ColNumber equals the entry's ColNumber. LinNumber is not compared, and when two active
    ''' entries share a column, the later one in RpItemAL is shown.
    ''' </summary>
    Private Sub FillDropBoxes()

        Dim lo_Control As Control
        For Each lo_Control In Me.Controls
            If TypeOf lo_Control Is RenbeTix.Controls.DropBox Then
                CType(lo_Control, RenbeTix.Controls.DropBox).RpItem = New clsRpItem
            End If
        Next

        For Each lo_Item As clsRpItem In go_RpController.RpItemAL
            If lo_Item.Status = cEnum.Status.eActive Then
                For Each lo_Control In Me.Controls
                    If TypeOf lo_Control Is RenbeTix.Controls.DropBox Then
                        If CType(lo_Control, RenbeTix.Controls.DropBox).ColNumber = lo_Item.ColNumber Then
                            CType(lo_Control, RenbeTix.Controls.DropBox).RpItem = lo_Item
                        End If
                    End If
                Next
            End If
        Next
    End Sub

#End Region

#Region " Form Buttons "


    ''' <summary>
    ''' Checks active entries against the spinner, optionally deactivates the ones out of range,
    ''' then stores the column limit and saves. Answering No returns without saving and leaves the
    ''' form open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim lb_BadLocationFlag As Boolean = False
        For Each lo_Item As clsRpItem In go_RpController.RpItemAL
            ' Only active entries are checked. With 8 columns, ColNumber 7 is the last allowed
            ' position.
            If lo_Item.Status = cEnum.Status.eActive AndAlso lo_Item.ColNumber > CInt(nudColumns.Value) - 1 Then
                lb_BadLocationFlag = True
                Exit For
            End If
        Next

        If lb_BadLocationFlag Then
            Dim ls_Msg As String = "Some items are located outside the column limit.  " _
                    & "These items must either be deleted or moved to locations inside the limits.  " _
                    & "Do you want to delete these items?"

            If MessageBox.Show(ls_Msg, "Invalid Item Location", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                Exit Sub
            End If
            For Each lo_Item As clsRpItem In go_RpController.RpItemAL
                ' This pass tests the column of every entry, not only active ones; entries already
                ' at eMov simply stay eMov.
                If lo_Item.ColNumber > CInt(nudColumns.Value) - 1 Then
                    lo_Item.Status = cEnum.Status.eMov
                End If
            Next
        End If

        ' Set the number of columns per page for the Work Sheet
        go_RpController.ColumnsPerPage = CInt(nudColumns.Value) - 1
        go_RpController.Save()
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Opens the layout form modally for the worksheet report identifier, passing it a controller
    ''' of its own.
    ''' </summary>
    Private Sub lnkLayout_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLayout.LinkClicked

        ' The layout form gets its own controller. The shared go_RpController loaded in Load is
        ' left as it is for OK, Clear and the drop handlers here.
        Dim lo_RpController As New clsRpController(cEnumR.RpIdentifier.eRcWorksheet, "**", 0, Nothing)
        Dim lo_Form As New frmRpLayout(lo_RpController, True)
        lo_Form.ShowDialog()

    End Sub

    ''' <summary>
    ''' Closes without calling go_RpController.Save.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Marks every layout entry eMov, so all boxes show empty. Nothing is saved unless OK is
    ''' pressed afterwards.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        Dim lo_Column As clsRpItem
        For Each lo_Column In go_RpController.RpItemAL
            lo_Column.Status = cEnum.Status.eMov
        Next
        FillDropBoxes()

    End Sub

#End Region

#Region " Help "


    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub

    ''' <summary>
    ''' Marking the event handled stops it from passing to parent controls, so F1 shows the same
    ''' topic as the Help button.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

        hlpevent.Handled = True
        ShowHelp()

    End Sub

    ''' <summary>
    ''' Both help paths end here, opening the "RcWorksheetsSetup" topic with fMain as the owner.
    ''' </summary>
    Private Sub ShowHelp()

        cGenB.ShowHelpTopic(fMain, "RcWorksheetsSetup")

    End Sub


#End Region

End Class
