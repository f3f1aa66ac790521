' Lets the user lay out a report that combines Form 1099 box amounts with compensation, tax,
' deduction, management and total items, by dragging entries from five source lists onto a grid of
' drop boxes. The layout lives in the shared report controller: each placed item is a clsRpItem in
' its RpItemAL, and removing one only sets its Status to Deleted, so the list keeps every item
' ever placed and FillDropBoxes redraws the grid from the Active ones. A drag starts in
' lst_MouseDown or DragBox_MouseDown, which record the dragged family in me_DragFamily so the
' DragEnter handlers can restrict management items to the column-0 boxes. It ends in
' DropBox_DragDrop, which activates the item at the target box's line and column. On OK the column
' count, title, button text and inclusion choice are written back to the controller and saved;
' Cancel closes without saving.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports RenbeTix.Support

''' <summary>
''' Holds no layout of its own: the title, column count, inclusion choice and placed items are read
''' from and written to modMain.go_RpController, and the form's fields keep only drag bookkeeping.
''' </summary>
Public Class frmRpCM_Combined_Setup_1099
    Inherits System.Windows.Forms.Form

    ' 28-Jun-07

    ' This form is derived from the frmCmRp_Combined_Setup form, but lists Form 1099 boxes, rather than EIC/UI reporting.

    ' This form prepares an RpCm object for report generation and saves the object in case it is reused.
    '   If the object is reused, it must be matched with a report and the fill routines structured accordingly.

    Private mb_Active As Boolean = False
    ''' <summary>
    ''' Last Index handed to a newly dragged item; each mouse-down that starts a drag adds one
    ''' before use, so after Load sets it to 100 the first new item gets 101 and the next 102. The
    ''' drop and drag handlers look items up by Index, so a new item whose Index matched an existing
    ''' one would be taken for it.
    ''' </summary>
    Private mi_MaxIndex As Integer
    ''' <summary>
    ''' Family of the item in the current drag, set by both mouse-down handlers before DoDragDrop
    ''' starts; the DragEnter handlers read this field, not the dragged data, to decide whether a
    ''' box accepts the drop.
    ''' </summary>
    Private me_DragFamily As cEnumB.RpItemFamily
    ''' <summary>
    ''' Named data format registered through DataFormats.GetFormat; both drag sources store the item
    ''' under this name and DropBox_DragDrop reads it back by the same name, so dragged data of any
    ''' other format is ignored.
    ''' </summary>
    Private RpItemFormat As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")

    ''' <summary>
    ''' Runs on every close, and both the OK and Cancel buttons end in Me.Close, so one entry leaves
    ''' go_FormStack each time the form closes, whichever way it is closed.
    ''' </summary>
    Private Sub frmRpCM_Combined_Setup_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Pop off go_FormStack after Form Closes.
        modMain.go_FormStack.Pop()
    End Sub

    ''' <summary>
    ''' Builds the five source lists and then shows the saved layout. Controller settings are copied
    ''' into the controls first, while mb_Active is still False, and the grid is enabled by an
    ''' explicit SetDropBoxes call afterwards. Each list entry is a clsRpItem whose Family and
    ''' IdItem identify what it reports and whose Title is what the list displays through
    ''' DisplayMember.
    ''' </summary>
    Private Sub frmRpCM_Combined_Setup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim lcmd_Temp As OleDbCommand
        Dim lo_DR As OleDbDataReader

        ' Create new command object.
        lcmd_Temp = New OleDbCommand
        ' All the queries below reuse this one command on the company connection, changing only
        ' CommandText; each reader is closed before the next ExecuteReader because an OleDb
        ' connection allows only one open data reader at a time.
        lcmd_Temp.Connection = modMain.go_Company.Connection

        ' Set control attributes.
        txtTitle.Text = modMain.go_RpController.Title
        txtButton.Text = modMain.go_RpController.ButtonText
        ' The spinner shows one more than ColumnsPerPage, because column 0 is counted on screen
        ' but not in the stored value: a stored 5 shows as 6, and btnOK_Click subtracts the 1
        ' again. Setting Value raises ValueChanged, but SetDropBoxes returns at once while
        ' mb_Active is False. A value outside the spinner's Minimum to Maximum range throws
        ' ArgumentOutOfRangeException.
        nudColumns.Value = modMain.go_RpController.ColumnsPerPage + 1

        lblInclude.Visible = True
        cboInclude.Visible = True
        txtTitle.Enabled = True
        txtButton.Enabled = True
        cboInclude.Items.Add("Recipients with Pay Records")
        cboInclude.Items.Add("Recipients with Non-Zero Data")
        cboInclude.Items.Add("All Active and Inactive Recipients")
        ' MiscIntA is stored as the combo index, so it must be -1 or 0 to 2 to match the three
        ' entries added just above, in that order; reordering those Add calls changes what every
        ' saved value means.
        cboInclude.SelectedIndex = modMain.go_RpController.MiscIntA

        ' From here on spinner changes redraw the grid; SetDropBoxes is called directly because
        ' the ValueChanged raised above was ignored.
        mb_Active = True
        SetDropBoxes()

        ' Fill lists.
        lcmd_Temp.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoCmp WHERE Status = " & cEnum.Status.Active & " ORDER BY ListPosition"
        lo_DR = lcmd_Temp.ExecuteReader
        lstCmp.Items.Clear()
        lstCmp.DisplayMember = "Title"
        Do While lo_DR.Read
            Dim lo_RpItem As clsRpItem
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = CStr(lo_DR.Item("Title"))
            lo_RpItem.Abbreviation = CStr(lo_DR.Item("Abbreviation"))
            lo_RpItem.Family = cEnumB.RpItemFamily.Compensations
            ' The entry carries the compensation's Id in IdItem, and the report item dragged from
            ' it copies that Id.
            lo_RpItem.IdItem = CShort(lo_DR.Item("Id"))
            lstCmp.Items.Add(lo_RpItem)

            ' A compensation calculated by hours, pieces or sales gets a second entry with the
            ' same IdItem but the CompensationHoursPieces family, so the hours, pieces or sales
            ' figure can be placed apart from the amount. Its abbreviation is a prefix plus the
            ' first three characters of the original: Regular becomes Hrs: Reg, and Mid returns
            ' the whole string when it is shorter. Any other calculation method gets only the
            ' amount entry.
            Select Case CInt(lo_DR.Item("Calculation"))
                Case cEnum.CalculationMethod.HoursWorked
                    lo_RpItem = New clsRpItem
                    lo_RpItem.Title = CStr(lo_DR.Item("Title")) & " (Hours)"
                    lo_RpItem.Abbreviation = "Hrs: " & Mid(CStr(lo_DR.Item("Abbreviation")), 1, 3)
                    lo_RpItem.Family = cEnumB.RpItemFamily.CompensationHoursPieces
                    lo_RpItem.IdItem = CShort(lo_DR.Item("Id"))
                    lstCmp.Items.Add(lo_RpItem)
                Case cEnum.CalculationMethod.PiecesCompleted
                    lo_RpItem = New clsRpItem
                    lo_RpItem.Title = CStr(lo_DR.Item("Title")) & " (Pieces)"
                    lo_RpItem.Abbreviation = "Pcs: " & Mid(CStr(lo_DR.Item("Abbreviation")), 1, 3)
                    lo_RpItem.Family = cEnumB.RpItemFamily.CompensationHoursPieces
                    lo_RpItem.IdItem = CShort(lo_DR.Item("Id"))
                    lstCmp.Items.Add(lo_RpItem)
                Case cEnum.CalculationMethod.SalesAmount
                    lo_RpItem = New clsRpItem
                    lo_RpItem.Title = CStr(lo_DR.Item("Title")) & " (Sales)"
                    lo_RpItem.Abbreviation = "Sls: " & Mid(CStr(lo_DR.Item("Abbreviation")), 1, 3)
                    lo_RpItem.Family = cEnumB.RpItemFamily.CompensationHoursPieces
                    lo_RpItem.IdItem = CShort(lo_DR.Item("Id"))
                    lstCmp.Items.Add(lo_RpItem)
            End Select
        Loop
        lo_DR.Close()

        ' Taxes and deductions share lstTax: this query fills taxes after clearing the list, and
        ' the deductions query below appends without clearing, so taxes always come first. Both
        ' keep only active rows whose Id equals their IdHook.
        lcmd_Temp.CommandText = "SELECT Id, Title, Abbreviation FROM aCoTax WHERE TaxDed = " & cEnum.TaxDed.Taxes & " AND Id = IdHook AND Status = " & cEnum.Status.Active & " ORDER BY ListPosition"
        lo_DR = lcmd_Temp.ExecuteReader
        lstTax.Items.Clear()
        lstTax.DisplayMember = "Title"
        Do While lo_DR.Read
            Dim lo_RpItem As clsRpItem
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = CStr(lo_DR.Item("Title"))
            lo_RpItem.Abbreviation = CStr(lo_DR.Item("Abbreviation"))
            lo_RpItem.Family = cEnumB.RpItemFamily.Taxes
            lo_RpItem.IdItem = CShort(lo_DR.Item("Id"))
            lstTax.Items.Add(lo_RpItem)
        Loop
        lo_DR.Close()

        ' The Deductions family is what tells these entries apart from the taxes in the same list
        ' once they are dragged onto the grid.
        lcmd_Temp.CommandText = "SELECT Id, Title, Abbreviation FROM aCoTax WHERE TaxDed = " & cEnum.TaxDed.Deductions & " AND Id = IdHook AND Status = " & cEnum.Status.Active & " ORDER BY ListPosition"
        lo_DR = lcmd_Temp.ExecuteReader
        Do While lo_DR.Read
            Dim lo_RpItem As clsRpItem
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = CStr(lo_DR.Item("Title"))
            lo_RpItem.Abbreviation = CStr(lo_DR.Item("Abbreviation"))
            lo_RpItem.Family = cEnumB.RpItemFamily.Deductions
            lo_RpItem.IdItem = CShort(lo_DR.Item("Id"))
            lstTax.Items.Add(lo_RpItem)
        Loop
        lo_DR.Close()

        ' The Form 1099 boxes are a fixed list, not read from the database. Each title is a form
        ' prefix, a tab and the box text from cGenB; IdItem is the box's enum value through
        ' CShort. A list box shows entries in the order they are added, so the order of these
        ' blocks is the on-screen order, which is why C61 appears after C63.
        LstBox.Items.Clear()
        LstBox.DisplayMember = "Title"
        Dim lo_RpItem_a As clsRpItem
        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "MISC" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.S01)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.S01)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.S01)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "MISC" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.S02)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.S02)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.S02)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "MISC" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.S03)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.S03)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.S03)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "MISC" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.S04)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.S04)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.S04)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "MISC" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.S05)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.S05)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.S05)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "MISC" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.S06)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.S06)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.S06)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "MISC" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.S07)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.S07)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.S07)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "MISC" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.S09)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.S09)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.S09)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "MISC" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.S10)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.S10)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.S10)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "MISC" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.S11)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.S11)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.S11)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        ' The prefix changes only the displayed Title; Family stays Boxes for every entry, so
        ' IdItem alone tells the boxes apart.
        lo_RpItem_a.Title = "INT" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.Cint40)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.Cint40)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.Cint40)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "INT" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.Cint41)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.Cint41)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.Cint41)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "DIV" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.D01)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.D01)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.D01)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "DIV" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.D02)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.D02)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.D02)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "DIV" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.D03)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.D03)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.D03)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "DIV" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.D04)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.D04)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.D04)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "DIV" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.D05)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.D05)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.D05)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "DIV" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.D06)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.D06)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.D06)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "DIV" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.D07)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.D07)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.D07)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "DIV" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.D08)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.D08)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.D08)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "DIV" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.D09)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.D09)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.D09)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "R" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.P50)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.P50)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.P50)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "ANY" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.C60)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.C60)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.C60)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "ANY" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.C62)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.C62)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.C62)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "ANY" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.C63)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.C63)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.C63)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "ANY" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.C61)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.C61)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.C61)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "ANY" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.C70)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.C70)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.C70)
        LstBox.Items.Add(lo_RpItem_a)

        lo_RpItem_a = New clsRpItem
        lo_RpItem_a.Title = "ANY" & vbTab & cGenB.Form1099BoxAsString(cEnum.Form1099Box.C71)
        lo_RpItem_a.Abbreviation = cGenB.Form1099BoxAbbreviation(cEnum.Form1099Box.C71)
        lo_RpItem_a.Family = cEnumB.RpItemFamily.Boxes
        lo_RpItem_a.IdItem = CShort(cEnum.Form1099Box.C71)
        LstBox.Items.Add(lo_RpItem_a)


        ' Management items are also a fixed list. Their Management family is the one the DragEnter
        ' handlers allow only in drp00, drp10, drp20 and drp30, while every other family is
        ' allowed only in drp01 to drp011.
        lstMan.Items.Clear()
        lstMan.DisplayMember = "Title"

        lblMan.Enabled = True
        lstMan.Enabled = True

        Dim lo_RpItem_b As clsRpItem
        lo_RpItem_b = New clsRpItem
        lo_RpItem_b.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.HireDate)
        lo_RpItem_b.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.HireDate)
        lo_RpItem_b.Family = cEnumB.RpItemFamily.Management
        lo_RpItem_b.IdItem = CShort(cEnumB.RpManagementItem.HireDate)
        lstMan.Items.Add(lo_RpItem_b)

        lo_RpItem_b = New clsRpItem
        lo_RpItem_b.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.ReleaseDate)
        lo_RpItem_b.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.ReleaseDate)
        lo_RpItem_b.Family = cEnumB.RpItemFamily.Management
        lo_RpItem_b.IdItem = CShort(cEnumB.RpManagementItem.ReleaseDate)
        lstMan.Items.Add(lo_RpItem_b)

        lo_RpItem_b = New clsRpItem
        lo_RpItem_b.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.GrossRate)
        lo_RpItem_b.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.GrossRate)
        ' Setting IdItem before Family here makes no difference; each block sets the same four
        ' properties before the entry is added.
        lo_RpItem_b.IdItem = CShort(cEnumB.RpManagementItem.GrossRate)
        lo_RpItem_b.Family = cEnumB.RpItemFamily.Management
        lstMan.Items.Add(lo_RpItem_b)

        lo_RpItem_b = New clsRpItem
        lo_RpItem_b.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.PayPeriods)
        lo_RpItem_b.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.PayPeriods)
        lo_RpItem_b.IdItem = CShort(cEnumB.RpManagementItem.PayPeriods)
        lo_RpItem_b.Family = cEnumB.RpItemFamily.Management
        lstMan.Items.Add(lo_RpItem_b)

        lo_RpItem_b = New clsRpItem
        lo_RpItem_b.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.addresszip)
        lo_RpItem_b.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.addresszip)
        lo_RpItem_b.IdItem = CShort(cEnumB.RpManagementItem.addresszip)
        lo_RpItem_b.Family = cEnumB.RpItemFamily.Management
        lstMan.Items.Add(lo_RpItem_b)

        lo_RpItem_b = New clsRpItem
        lo_RpItem_b.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Payfrequency)
        lo_RpItem_b.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.Payfrequency)
        lo_RpItem_b.IdItem = CShort(cEnumB.RpManagementItem.Payfrequency)
        lo_RpItem_b.Family = cEnumB.RpItemFamily.Management
        lstMan.Items.Add(lo_RpItem_b)

        lo_RpItem_b = New clsRpItem
        lo_RpItem_b.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.AddressCi)
        lo_RpItem_b.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.AddressCi)
        lo_RpItem_b.IdItem = CShort(cEnumB.RpManagementItem.AddressCi)
        lo_RpItem_b.Family = cEnumB.RpItemFamily.Management
        lstMan.Items.Add(lo_RpItem_b)

        lo_RpItem_b = New clsRpItem
        lo_RpItem_b.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.PayDate)
        lo_RpItem_b.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.PayDate)
        lo_RpItem_b.IdItem = CShort(cEnumB.RpManagementItem.PayDate)
        lo_RpItem_b.Family = cEnumB.RpItemFamily.Management
        lstMan.Items.Add(lo_RpItem_b)

        lo_RpItem_b = New clsRpItem
        lo_RpItem_b.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.AccountNumber)
        lo_RpItem_b.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.AccountNumber)
        lo_RpItem_b.IdItem = CShort(cEnumB.RpManagementItem.AccountNumber)
        lo_RpItem_b.Family = cEnumB.RpItemFamily.Management
        lstMan.Items.Add(lo_RpItem_b)

        lo_RpItem_b = New clsRpItem
        lo_RpItem_b.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.EmployeeNumber)
        lo_RpItem_b.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.EmployeeNumber)
        lo_RpItem_b.IdItem = CShort(cEnumB.RpManagementItem.EmployeeNumber)
        lo_RpItem_b.Family = cEnumB.RpItemFamily.Management
        lstMan.Items.Add(lo_RpItem_b)

        lo_RpItem_b = New clsRpItem
        lo_RpItem_b.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.EmployeeDepartment)
        lo_RpItem_b.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.EmployeeDepartment)
        lo_RpItem_b.IdItem = CShort(cEnumB.RpManagementItem.EmployeeDepartment)
        lo_RpItem_b.Family = cEnumB.RpItemFamily.Management
        lstMan.Items.Add(lo_RpItem_b)

        lo_RpItem_b = New clsRpItem
        lo_RpItem_b.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.SS)
        lo_RpItem_b.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.SS)
        lo_RpItem_b.IdItem = CShort(cEnumB.RpManagementItem.SS)
        lo_RpItem_b.Family = cEnumB.RpItemFamily.Management
        lstMan.Items.Add(lo_RpItem_b)

        lo_RpItem_b = New clsRpItem
        lo_RpItem_b.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.addressadress1)
        lo_RpItem_b.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.addressadress1)
        lo_RpItem_b.IdItem = CShort(cEnumB.RpManagementItem.addressadress1)
        lo_RpItem_b.Family = cEnumB.RpItemFamily.Management
        lstMan.Items.Add(lo_RpItem_b)

        lo_RpItem_b = New clsRpItem
        lo_RpItem_b.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.AddressSt)
        lo_RpItem_b.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.AddressSt)
        lo_RpItem_b.IdItem = CShort(cEnumB.RpManagementItem.AddressSt)
        lo_RpItem_b.Family = cEnumB.RpItemFamily.Management
        lstMan.Items.Add(lo_RpItem_b)

        lo_RpItem_b = New clsRpItem
        lo_RpItem_b.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.PhoneNumber)
        lo_RpItem_b.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.PhoneNumber)
        lo_RpItem_b.IdItem = CShort(cEnumB.RpManagementItem.PhoneNumber)
        lo_RpItem_b.Family = cEnumB.RpItemFamily.Management
        lstMan.Items.Add(lo_RpItem_b)

        lo_RpItem_b = New clsRpItem
        lo_RpItem_b.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.EmailAddress)
        lo_RpItem_b.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.EmailAddress)
        lo_RpItem_b.IdItem = CShort(cEnumB.RpManagementItem.EmailAddress)
        lo_RpItem_b.Family = cEnumB.RpItemFamily.Management
        lstMan.Items.Add(lo_RpItem_b)

        ' With this program feature on, eight custom tab items are appended, each with IdItem
        ' equal to the index passed to clsCoCustom, 0 to 7. They sit in the management list but
        ' carry the Custom_Exp_Warning family, so the DragEnter handlers treat them like any
        ' non-management item: drp01 to drp011 accept them and the column-0 boxes refuse them.
        If modMain.go_Program.Feature(cEnumB.ProgramFeature.rc_5ManagementItems) = True Then
            'Add Custom Tab items
            Dim lo_Custom As New clsCoCustom(cEnumB.EmRc.Custom_Tab_Item, 0)
            ' Title and Abbreviation are whatever clsCoCustom returns for that index.
            lo_RpItem_b = New clsRpItem
            lo_RpItem_b.Title = lo_Custom.Title
            lo_RpItem_b.Abbreviation = lo_Custom.Abbreviation
            lo_RpItem_b.Family = cEnumB.RpItemFamily.Custom_Exp_Warning
            lo_RpItem_b.IdItem = 0
            lstMan.Items.Add(lo_RpItem_b)

            lo_Custom = New clsCoCustom(cEnumB.EmRc.Custom_Tab_Item, 1)
            lo_RpItem_b = New clsRpItem
            lo_RpItem_b.Title = lo_Custom.Title
            lo_RpItem_b.Abbreviation = lo_Custom.Abbreviation
            lo_RpItem_b.Family = cEnumB.RpItemFamily.Custom_Exp_Warning
            lo_RpItem_b.IdItem = 1
            lstMan.Items.Add(lo_RpItem_b)

            lo_Custom = New clsCoCustom(cEnumB.EmRc.Custom_Tab_Item, 2)
            lo_RpItem_b = New clsRpItem
            lo_RpItem_b.Title = lo_Custom.Title
            lo_RpItem_b.Abbreviation = lo_Custom.Abbreviation
            lo_RpItem_b.Family = cEnumB.RpItemFamily.Custom_Exp_Warning
            lo_RpItem_b.IdItem = 2
            lstMan.Items.Add(lo_RpItem_b)

            lo_Custom = New clsCoCustom(cEnumB.EmRc.Custom_Tab_Item, 3)
            lo_RpItem_b = New clsRpItem
            lo_RpItem_b.Title = lo_Custom.Title
            lo_RpItem_b.Abbreviation = lo_Custom.Abbreviation
            lo_RpItem_b.Family = cEnumB.RpItemFamily.Custom_Exp_Warning
            lo_RpItem_b.IdItem = 3
            lstMan.Items.Add(lo_RpItem_b)

            lo_Custom = New clsCoCustom(cEnumB.EmRc.Custom_Tab_Item, 4)
            lo_RpItem_b = New clsRpItem
            lo_RpItem_b.Title = lo_Custom.Title
            lo_RpItem_b.Abbreviation = lo_Custom.Abbreviation
            lo_RpItem_b.Family = cEnumB.RpItemFamily.Custom_Exp_Warning
            lo_RpItem_b.IdItem = 4
            lstMan.Items.Add(lo_RpItem_b)

            lo_Custom = New clsCoCustom(cEnumB.EmRc.Custom_Tab_Item, 5)
            lo_RpItem_b = New clsRpItem
            lo_RpItem_b.Title = lo_Custom.Title
            lo_RpItem_b.Abbreviation = lo_Custom.Abbreviation
            lo_RpItem_b.Family = cEnumB.RpItemFamily.Custom_Exp_Warning
            lo_RpItem_b.IdItem = 5
            lstMan.Items.Add(lo_RpItem_b)

            lo_Custom = New clsCoCustom(cEnumB.EmRc.Custom_Tab_Item, 6)
            lo_RpItem_b = New clsRpItem
            lo_RpItem_b.Title = lo_Custom.Title
            lo_RpItem_b.Abbreviation = lo_Custom.Abbreviation
            lo_RpItem_b.Family = cEnumB.RpItemFamily.Custom_Exp_Warning
            lo_RpItem_b.IdItem = 6
            lstMan.Items.Add(lo_RpItem_b)

            lo_Custom = New clsCoCustom(cEnumB.EmRc.Custom_Tab_Item, 7)
            lo_RpItem_b = New clsRpItem
            lo_RpItem_b.Title = lo_Custom.Title
            lo_RpItem_b.Abbreviation = lo_Custom.Abbreviation
            lo_RpItem_b.Family = cEnumB.RpItemFamily.Custom_Exp_Warning
            lo_RpItem_b.IdItem = 7
            lstMan.Items.Add(lo_RpItem_b)
        End If


        ' The totals list uses fixed IdItem literals, 15 and 4 to 10, all under the Others family;
        ' since the family is shared, a dragged copy is told apart only by the IdItem it keeps, so
        ' no two entries here may share a number.
        lstOther.Items.Clear()
        lstOther.DisplayMember = "Title"
        Dim lo_RpItem_c As clsRpItem
        lo_RpItem_c = New clsRpItem
        lo_RpItem_c.Title = "Total Compensation"
        lo_RpItem_c.Abbreviation = "Tot Cmp"
        lo_RpItem_c.Family = cEnumB.RpItemFamily.Others
        lo_RpItem_c.IdItem = 15
        lstOther.Items.Add(lo_RpItem_c)

        lo_RpItem_c = New clsRpItem
        lo_RpItem_c.Title = "Net Pay"
        lo_RpItem_c.Abbreviation = "Net Pay"
        lo_RpItem_c.Family = cEnumB.RpItemFamily.Others
        lo_RpItem_c.IdItem = 4
        lstOther.Items.Add(lo_RpItem_c)

        lo_RpItem_c = New clsRpItem
        lo_RpItem_c.Title = "Total Hours"
        lo_RpItem_c.Abbreviation = "Tot Hrs"
        lo_RpItem_c.Family = cEnumB.RpItemFamily.Others
        lo_RpItem_c.IdItem = 5
        lstOther.Items.Add(lo_RpItem_c)

        lo_RpItem_c = New clsRpItem
        lo_RpItem_c.Title = "Total Pieces"
        lo_RpItem_c.Abbreviation = "Tot Pcs"
        lo_RpItem_c.Family = cEnumB.RpItemFamily.Others
        lo_RpItem_c.IdItem = 6
        lstOther.Items.Add(lo_RpItem_c)

        lo_RpItem_c = New clsRpItem
        lo_RpItem_c.Title = "Total Sales"
        lo_RpItem_c.Abbreviation = "Tot Sls"
        lo_RpItem_c.Family = cEnumB.RpItemFamily.Others
        lo_RpItem_c.IdItem = 7
        lstOther.Items.Add(lo_RpItem_c)

        lo_RpItem_c = New clsRpItem
        lo_RpItem_c.Title = "Total Taxes"
        lo_RpItem_c.Abbreviation = "Tot Tax"
        lo_RpItem_c.Family = cEnumB.RpItemFamily.Others
        lo_RpItem_c.IdItem = 8
        lstOther.Items.Add(lo_RpItem_c)

        lo_RpItem_c = New clsRpItem
        lo_RpItem_c.Title = "Total Deductions"
        lo_RpItem_c.Abbreviation = "Tot Ded"
        lo_RpItem_c.Family = cEnumB.RpItemFamily.Others
        lo_RpItem_c.IdItem = 9
        lstOther.Items.Add(lo_RpItem_c)

        lo_RpItem_c = New clsRpItem
        lo_RpItem_c.Title = "Total Taxes and Deductions"
        lo_RpItem_c.Abbreviation = "Tax/Ded"
        lo_RpItem_c.Family = cEnumB.RpItemFamily.Others
        lo_RpItem_c.IdItem = 10
        lstOther.Items.Add(lo_RpItem_c)

        ' Runs after the lists are built and before FillDropBoxes, which places whatever Active
        ' items RpItemAL holds at that point.
        modMain.go_RpController.FillRpItems(True)

        ' Establish mi_MaxIndex.
        mi_MaxIndex = 100

        ' Draws the saved layout; FillDropBoxes does not look at the column limit, so items
        ' sitting beyond it are drawn in the greyed columns too.
        FillDropBoxes()
    End Sub

    ''' <summary>
    ''' Validates placement against the chosen column count before saving. Example: with nudColumns
    ''' at 4 the limit is ColNumber 3; an Active item in column 5 sets lb_Error and the user is
    ''' asked. No leaves the form open with nothing saved; Yes marks every item beyond column 3
    ''' Deleted and carries on to save.
    ''' </summary>
    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        ' Check data
        Dim lo_RpItem As clsRpItem
        Dim lb_Error As Boolean = False
        For Each lo_RpItem In modMain.go_RpController.RpItemAL
            ' Deleted items are skipped because they stay in RpItemAL and would otherwise raise
            ' the prompt for positions no longer in use.
            If lo_RpItem.ColNumber > CInt(nudColumns.Value) - 1 AndAlso Not lo_RpItem.Status = cEnum.Status.Deleted Then
                lb_Error = True
                Exit For
            End If
        Next lo_RpItem
        If lb_Error = True Then
            Dim ls_Temp As String
            ls_Temp = "Some report items are located outside the column limit.  These items must either be deleted or moved to locations inside the limit.  Do you want to delete these items?"
            If MessageBox.Show(ls_Temp, "Invalid Item Location", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ' This pass has no Status test; items already Deleted are simply set to Deleted again.
            For Each lo_RpItem In modMain.go_RpController.RpItemAL
                If lo_RpItem.ColNumber > CInt(nudColumns.Value) - 1 Then
                    lo_RpItem.Status = cEnum.Status.Deleted
                End If
            Next lo_RpItem
        End If

        modMain.go_RpController.Title = txtTitle.Text
        modMain.go_RpController.ButtonText = txtButton.Text
        ' Inverse of the + 1 applied in Load, so opening and saving without changes keeps the same
        ' value.
        modMain.go_RpController.ColumnsPerPage = CInt(nudColumns.Value) - 1 ' Column 0 is automatic.
        modMain.go_RpController.MiscIntA = cboInclude.SelectedIndex
        ' Only this path calls Save; the Cancel button closes without it.
        modMain.go_RpController.Save()
        ' Setting DialogResult closes a form shown modally; Me.Close makes the close explicit
        ' either way.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Empties the grid by marking items Deleted rather than removing them from RpItemAL, then
    ''' redraws. Nothing is saved here, and the Status changes stay on the controller's items even
    ''' if the form is then cancelled, because Cancel does not restore them.
    ''' </summary>
    Private Sub btnClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClear.Click
        ' Sets all RpItemStatus values to cEnum.Status.Deleted.
        Dim lo_RpItem As clsRpItem
        For Each lo_RpItem In modMain.go_RpController.RpItemAL
            lo_RpItem.Status = cEnum.Status.Deleted
        Next lo_RpItem

        FillDropBoxes()
    End Sub

    ''' <summary>
    ''' Leaves the controller's title, columns and inclusion fields untouched; line, column and
    ''' Status changes already made to items in RpItemAL by drags or Clear are not reversed.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared by all five source lists. A fresh clsRpItem is built from the clicked entry and
    ''' offered as a copy; the list entry itself never enters RpItemAL, so each drag from a list
    ''' yields a separate item with its own Index.
    ''' </summary>
    Private Sub lst_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LstBox.MouseDown, lstMan.MouseDown, lstOther.MouseDown, lstTax.MouseDown, lstCmp.MouseDown
        ' Initiate the drag-and-drop.
        Dim li_SelectedIndex As Integer
        Dim lo_ListBox As ListBox
        Dim lo_DataObject As DataObject
        Dim lo_DragDropItem As clsRpItem
        Dim lo_LstBoxItem As clsRpItem

        lo_ListBox = CType(sender, ListBox)
        li_SelectedIndex = lo_ListBox.IndexFromPoint(New Point(e.X, e.Y))

        ' IndexFromPoint returns -1 when the click is not on an entry, as below the last one or in
        ' an empty list; then no drag starts and mi_MaxIndex is not advanced.
        If li_SelectedIndex < 0 Then Exit Sub

        lo_ListBox.SetSelected(li_SelectedIndex, True)

        ' Increment mi_MaxIndex.
        mi_MaxIndex = mi_MaxIndex + 1

        lo_LstBoxItem = CType(lo_ListBox.Items.Item(li_SelectedIndex), clsRpItem)

        ' Create a new RpItem for the list box item.
        lo_DragDropItem = New clsRpItem

        ' Populate lo_DragDropItem.
        lo_DragDropItem.Abbreviation = lo_LstBoxItem.Abbreviation
        lo_DragDropItem.Family = lo_LstBoxItem.Family
        lo_DragDropItem.IdItem = lo_LstBoxItem.IdItem
        lo_DragDropItem.RpIdentifier = modMain.go_RpController.Identifier
        lo_DragDropItem.Index = mi_MaxIndex
        ' Deleted until a drop: DropBox_DragDrop sets it Active and adds it to RpItemAL. If the
        ' drag ends anywhere else the item is never added, so an abandoned drag from a list
        ' changes nothing except using up one index.
        lo_DragDropItem.Status = cEnum.Status.Deleted

        ' Save the new RpItem in a data object.
        lo_DataObject = New DataObject(RpItemFormat.Name, lo_DragDropItem)

        ' Save the drag family for future testing.
        me_DragFamily = lo_LstBoxItem.Family

        ' Initiate the drag.
        lo_ListBox.DoDragDrop(lo_DataObject, DragDropEffects.Copy)
    End Sub

    ''' <summary>
    ''' Places the dragged item in the target box, replacing any item already there. The occupant is
    ''' found by matching Index against the item the box holds and is marked Deleted. The dropped
    ''' item then takes the box's line and column, becomes Active and is added to RpItemAL, and the
    ''' grid is redrawn from that list.
    ''' </summary>
    Private Sub DropBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp00.DragDrop, drp01.DragDrop, drp02.DragDrop, drp03.DragDrop, drp04.DragDrop, drp05.DragDrop, drp06.DragDrop, drp07.DragDrop, drp08.DragDrop, drp09.DragDrop, drp010.DragDrop, drp011.DragDrop, drp10.DragDrop, drp20.DragDrop, drp30.DragDrop
        ' Drops the RpItem represented by the dragged item.
        Dim lo_RpItem As New clsRpItem
        Dim lo_DropBox As RenbeTix.Controls.DropBox

        ' Delete lo_RpItem chosen by user.
        lo_DropBox = CType(sender, RenbeTix.Controls.DropBox)
        ' Data dragged in from outside the form carries no report item.
        If Not e.Data.GetDataPresent(RpItemFormat.Name) Then Exit Sub
        ' Exit For stops at the first match, so at most one item is replaced per drop.
        For Each lo_RpItem In modMain.go_RpController.RpItemAL
            If lo_RpItem.Index = lo_DropBox.RpItem.Index Then
                lo_RpItem.Status = cEnum.Status.Deleted
                Exit For
            End If
        Next lo_RpItem

        ' Read back under the same format name both drag sources use; the loop above reused this
        ' variable, so it is overwritten here before any use.
        lo_RpItem = CType(e.Data.GetData(RpItemFormat.Name), clsRpItem)

        ' Populate dragged lo_RpItem.
        lo_RpItem.LinNumber = lo_DropBox.LinNumber
        ' The item takes its position from the box it lands on, not from where it was dragged
        ' from.
        lo_RpItem.ColNumber = lo_DropBox.ColNumber
        ' Active is the state FillDropBoxes and btnOK_Click look for; until this line the dragged
        ' copy is Deleted.
        lo_RpItem.Status = cEnum.Status.Active
        lo_RpItem.RpIdentifier = modMain.go_RpController.Identifier

        ' Add RpItem to report control.
        modMain.go_RpController.RpItemAL.Add(lo_RpItem)

        ' The box is filled by this redraw, not by setting its RpItem here, so the replaced item
        ' disappears and the new one appears in one pass.
        FillDropBoxes()
    End Sub

    ''' <summary>
    ''' Covers drp01 to drp011, which accept everything except Management family items. Boxes in
    ''' inactive columns have AllowDrop False from SetDropBoxes, so this handler is not reached for
    ''' them. The choice rests on me_DragFamily, so data dragged in from elsewhere is judged by the
    ''' family of the last drag started here, and DropBox_DragDrop's format test then discards it.
    ''' </summary>
    Private Sub DragBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp01.DragEnter, drp02.DragEnter, drp03.DragEnter, drp04.DragEnter, drp05.DragEnter, drp06.DragEnter, drp07.DragEnter, drp08.DragEnter, drp09.DragEnter, drp010.DragEnter, drp011.DragEnter
        ' Specifies acceptable drop operation.
        If me_DragFamily = cEnumB.RpItemFamily.Management Then
            e.Effect = DragDropEffects.None
        Else
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    ''' <summary>
    ''' Covers drp00, drp10, drp20 and drp30, the boxes that follow column 0's state: only
    ''' Management items are accepted here, the mirror of DragBox_DragEnter.
    ''' </summary>
    Private Sub DragBox0_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp00.DragEnter, drp10.DragEnter, drp20.DragEnter, drp30.DragEnter
        ' Specifies acceptable drop operation.
        If me_DragFamily = cEnumB.RpItemFamily.Management Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Lets an item already on the grid be moved. The item in the box is marked Deleted and the box
    ''' is emptied before the drag begins, and a Deleted copy with a new Index is what gets dragged;
    ''' dropping it on an accepting box activates the copy there. If the drag ends anywhere else the
    ''' original stays Deleted, so dragging an item off the grid removes it.
    ''' </summary>
    Private Sub DragBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles drp00.MouseDown, drp01.MouseDown, drp02.MouseDown, drp03.MouseDown, drp04.MouseDown, drp05.MouseDown, drp06.MouseDown, drp07.MouseDown, drp08.MouseDown, drp09.MouseDown, drp010.MouseDown, drp011.MouseDown, drp10.MouseDown, drp20.MouseDown, drp30.MouseDown
        ' Initiate the drag-and-drop.
        Dim lo_DataObjectInternal As DataObject
        Dim lo_DropBox As RenbeTix.Controls.DropBox
        Dim lo_DragDropItemNew As clsRpItem
        Dim lo_DragDropItemOld As clsRpItem

        ' Every DropBox is wired to this handler, including those in greyed columns, so an item
        ' left in an inactive column can still be dragged out of it.
        lo_DropBox = CType(sender, RenbeTix.Controls.DropBox)
        ' An empty box holds a blank item that is not in the list; there is nothing to drag.
        If Not modMain.go_RpController.RpItemAL.Contains(lo_DropBox.RpItem) Then Exit Sub

        ' Increment mi_MaxIndex.
        mi_MaxIndex = mi_MaxIndex + 1

        ' Create a new RpItem for the drag.
        lo_DragDropItemNew = New clsRpItem

        ' Populate lo_DragDropItem.
        lo_DragDropItemNew.Family = lo_DropBox.RpItem.Family
        ' The copy keeps Family, IdItem, Title and Abbreviation; Index and Status are new, and
        ' LinNumber and ColNumber are left for the drop to set.
        lo_DragDropItemNew.IdItem = lo_DropBox.RpItem.IdItem
        lo_DragDropItemNew.Title = lo_DropBox.RpItem.Title
        lo_DragDropItemNew.Abbreviation = lo_DropBox.RpItem.Abbreviation
        lo_DragDropItemNew.RpIdentifier = modMain.go_RpController.Identifier
        lo_DragDropItemNew.Index = mi_MaxIndex
        lo_DragDropItemNew.Status = cEnum.Status.Deleted

        ' Delete the RpItem being dragged.
        For Each lo_DragDropItemOld In modMain.go_RpController.RpItemAL
            ' Found by Index, the same key DropBox_DragDrop uses; me_DragFamily changes only when
            ' a match is found here.
            If lo_DragDropItemOld.Index = lo_DropBox.RpItem.Index Then
                lo_DragDropItemOld.Status = cEnum.Status.Deleted
                ' Save the drag family.
                me_DragFamily = lo_DragDropItemOld.Family
                Exit For
            End If
        Next lo_DragDropItemOld

        ' Save the RpItem being dragged in a data object.
        lo_DropBox.RpItem = New clsRpItem
        ' The box now holds a blank item rather than the original, so dropping the copy back onto
        ' the same box does not look the original up again; the copy is simply activated at the
        ' same line and column.
        lo_DataObjectInternal = New DataObject(RpItemFormat.Name, lo_DragDropItemNew)

        ' Initiate the drag.
        lo_DropBox.DoDragDrop(lo_DataObjectInternal, DragDropEffects.Copy)
    End Sub

    ''' <summary>
    ''' Greys out and blocks the columns beyond the spinner value. With nudColumns at 6, li_max is
    ''' 5, so columns 0 to 5 get the Window colour, AllowDrop True and dashed labels, and columns 6
    ''' to 11 get the Control colour, AllowDrop False and blank labels.
    ''' </summary>
    Private Sub SetDropBoxes()
        Dim li_cnt As Integer
        Dim lb_Active(11) As Boolean
        Dim li_max As Integer
        Dim lo_Color(11), lo_Color2(11) As System.Drawing.Color
        Dim ls_SpaFilter(11) As String

        ' Returns while Load is still assigning control values, since the spinner's ValueChanged
        ' can fire before the form is set up.
        If mb_Active = False Then Exit Sub
        ' Activates and deactivates drop boxes according to the number of columns
        ' specified in the nudColumns NumericUpDown, which is set by the user.

        ' Set color arrays for activated and inactivated drop boxes.
        li_max = CInt(nudColumns.Value) - 1
        ' Twelve columns, 0 to 11, matching drp00 to drp011. A spinner value above 12 enables all
        ' twelve and no more; a value of 0 gives li_max -1 and disables even column 0.
        For li_cnt = 0 To 11
            If li_cnt <= li_max Then
                lb_Active(li_cnt) = True
                lo_Color(li_cnt) = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
                lo_Color2(li_cnt) = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Window)
                ' Dashed text marks label slots in active columns; inactive columns get empty
                ' text.
                ls_SpaFilter(li_cnt) = "-----"
            Else
                lb_Active(li_cnt) = False
                lo_Color(li_cnt) = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
                lo_Color2(li_cnt) = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
                ls_SpaFilter(li_cnt) = ""
            End If
        Next li_cnt

        ' Set DropBox array property's color array property.
        drp00.BackColor = lo_Color(0)
        ' Column 0 has no labels set here; its other three rows are drop boxes handled at the end.
        drp00.AllowDrop = lb_Active(0)
        drp01.BackColor = lo_Color(1)
        drp01.AllowDrop = lb_Active(1)
        lbl11.BackColor = lo_Color2(1)
        lbl11.Text = ls_SpaFilter(1)
        lbl21.BackColor = lo_Color2(1)
        lbl21.Text = ls_SpaFilter(1)
        lbl31.BackColor = lo_Color2(1)
        lbl31.Text = ls_SpaFilter(1)

        drp02.BackColor = lo_Color(2)
        drp02.AllowDrop = lb_Active(2)
        lbl12.BackColor = lo_Color2(2)
        lbl12.Text = ls_SpaFilter(2)
        lbl22.BackColor = lo_Color2(2)
        lbl22.Text = ls_SpaFilter(2)
        lbl32.BackColor = lo_Color2(2)
        lbl32.Text = ls_SpaFilter(2)

        drp03.BackColor = lo_Color(3)
        drp03.AllowDrop = lb_Active(3)
        lbl13.BackColor = lo_Color2(3)
        lbl13.Text = ls_SpaFilter(3)
        lbl23.BackColor = lo_Color2(3)
        lbl23.Text = ls_SpaFilter(3)
        lbl33.BackColor = lo_Color2(3)
        lbl33.Text = ls_SpaFilter(3)

        drp04.BackColor = lo_Color(4)
        drp04.AllowDrop = lb_Active(4)
        lbl14.BackColor = lo_Color2(4)
        lbl14.Text = ls_SpaFilter(4)
        lbl24.BackColor = lo_Color2(4)
        lbl24.Text = ls_SpaFilter(4)
        lbl34.BackColor = lo_Color2(4)
        lbl34.Text = ls_SpaFilter(4)

        drp05.BackColor = lo_Color(5)
        drp05.AllowDrop = lb_Active(5)
        lbl15.BackColor = lo_Color2(5)
        lbl15.Text = ls_SpaFilter(5)
        lbl25.BackColor = lo_Color2(5)
        lbl25.Text = ls_SpaFilter(5)
        lbl35.BackColor = lo_Color2(5)
        lbl35.Text = ls_SpaFilter(5)

        drp06.BackColor = lo_Color(6)
        drp06.AllowDrop = lb_Active(6)
        lbl16.BackColor = lo_Color2(6)
        lbl16.Text = ls_SpaFilter(6)
        lbl26.BackColor = lo_Color2(6)
        lbl26.Text = ls_SpaFilter(6)
        lbl36.BackColor = lo_Color2(6)
        lbl36.Text = ls_SpaFilter(6)

        drp07.BackColor = lo_Color(7)
        drp07.AllowDrop = lb_Active(7)
        lbl17.BackColor = lo_Color2(7)
        lbl17.Text = ls_SpaFilter(7)
        lbl27.BackColor = lo_Color2(7)
        lbl27.Text = ls_SpaFilter(7)
        lbl37.BackColor = lo_Color2(7)
        lbl37.Text = ls_SpaFilter(7)

        drp08.BackColor = lo_Color(8)
        drp08.AllowDrop = lb_Active(8)
        lbl18.BackColor = lo_Color2(8)
        lbl18.Text = ls_SpaFilter(8)
        lbl28.BackColor = lo_Color2(8)
        lbl28.Text = ls_SpaFilter(8)
        lbl38.BackColor = lo_Color2(8)
        lbl38.Text = ls_SpaFilter(8)

        drp09.BackColor = lo_Color(9)
        drp09.AllowDrop = lb_Active(9)
        lbl19.BackColor = lo_Color2(9)
        lbl19.Text = ls_SpaFilter(9)
        lbl29.BackColor = lo_Color2(9)
        lbl29.Text = ls_SpaFilter(9)
        lbl39.BackColor = lo_Color2(9)
        lbl39.Text = ls_SpaFilter(9)

        drp010.BackColor = lo_Color(10)
        drp010.AllowDrop = lb_Active(10)
        lbl110.BackColor = lo_Color2(10)
        lbl110.Text = ls_SpaFilter(10)
        lbl210.BackColor = lo_Color2(10)
        lbl210.Text = ls_SpaFilter(10)
        lbl310.BackColor = lo_Color2(10)
        lbl310.Text = ls_SpaFilter(10)

        drp011.BackColor = lo_Color(11)
        drp011.AllowDrop = lb_Active(11)
        lbl111.BackColor = lo_Color2(11)
        lbl111.Text = ls_SpaFilter(11)
        lbl211.BackColor = lo_Color2(11)
        lbl211.Text = ls_SpaFilter(11)
        lbl311.BackColor = lo_Color2(11)
        lbl311.Text = ls_SpaFilter(11)

        ' Set rows 1 to 3 of column 0.
        drp10.BackColor = lo_Color(0)
        ' Rows 1 to 3 of column 0 follow column 0's state, so all four boxes that accept
        ' management items are enabled or disabled together.
        drp10.AllowDrop = lb_Active(0)
        drp20.BackColor = lo_Color(0)
        drp20.AllowDrop = lb_Active(0)
        drp30.BackColor = lo_Color(0)
        drp30.AllowDrop = lb_Active(0)
    End Sub

    ''' <summary>
    ''' Any spinner change, typed or stepped, re-applies the column limits at once; items already
    ''' placed beyond a new, lower limit are kept until btnOK_Click checks them.
    ''' </summary>
    Private Sub nudColumns_ValueChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles nudColumns.ValueChanged
        SetDropBoxes()
    End Sub

    ''' <summary>
    ''' Two passes: every DropBox on the form is reset to a blank item, then each Active item in
    ''' RpItemAL is given to the box whose LinNumber and ColNumber equal its own. If two Active
    ''' items share a position the later one in the list wins, and an item with no matching box is
    ''' not shown. Only the form's direct child controls are searched, so a DropBox inside a
    ''' container would not be reached.
    ''' </summary>
    Private Sub FillDropBoxes()
        ' Fills dropbox view.
        Dim lo_Ctl As Control
        Dim lo_RpItem As clsRpItem

        'Clear form of RpItems.
        For Each lo_Ctl In Me.Controls
            If TypeOf lo_Ctl Is RenbeTix.Controls.DropBox Then
                ' A new blank item per box, so any box left unmatched below shows empty and fails
                ' the Contains test in DragBox_MouseDown.
                CType(lo_Ctl, RenbeTix.Controls.DropBox).RpItem = New clsRpItem
            End If
        Next

        For Each lo_RpItem In modMain.go_RpController.RpItemAL
            If lo_RpItem.Status = cEnum.Status.Active Then
                'Find control and set it to RpItem.
                For Each lo_Ctl In Me.Controls
                    ' Both LinNumber and ColNumber must match; the inner And evaluates both
                    ' comparisons, which only read properties.
                    If TypeOf lo_Ctl Is RenbeTix.Controls.DropBox AndAlso (CType(lo_Ctl, RenbeTix.Controls.DropBox).LinNumber = lo_RpItem.LinNumber And CType(lo_Ctl, RenbeTix.Controls.DropBox).ColNumber = lo_RpItem.ColNumber) Then
                        CType(lo_Ctl, RenbeTix.Controls.DropBox).RpItem = lo_RpItem
                    End If
                Next lo_Ctl
            End If
        Next lo_RpItem
    End Sub

    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboInclude.KeyPress, lstTax.KeyPress, lstOther.KeyPress, lstMan.KeyPress, lstCmp.KeyPress, nudColumns.KeyPress, txtButton.KeyPress, txtTitle.KeyPress, LstBox.KeyPress
        ' Key code 13 is Enter; with the user's tab-on-Enter setting on, it is sent on as a Tab so
        ' focus moves to the next control.
        If Convert.ToInt32(e.KeyChar) = 13 And modMain.go_User.Setting_TabOnEnter Then
            ' Send key board tab character.
            SendKeys.Send("{TAB}")
            ' Marks the key as handled so the control does not also act on the Enter itself.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs as focus leaves the title or button text box, so with auto capitals on the text is
    ''' already recased by cGenB.ProperNoun when btnOK_Click copies it to the controller.
    ''' </summary>
    Private Sub Control_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating, txtButton.Validating
        If modMain.go_User.Setting_AutoCapitals = True Then
            CType(sender, TextBox).Text = cGenB.ProperNoun(CType(sender, TextBox).Text)
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' The Help button and the F1 request both open the same topic through ShowHelp; Handled is set
    ''' so the request is not passed on to a parent control.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Built-in window help request.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' Opens the RpCM1099_Setup topic against the main form modMain.fMain.
        cGenB.ShowHelpTopic(modMain.fMain, "RpCM1099_Setup")
    End Sub
End Class
