' Sets up the export file-format form when it opens. It builds a breakout controller, numbers that
' controller's active breakouts and names the last one in lblExport. It then fills the option
' combos from saved settings for the category in me_Category, fills the two field lists with
' report items, and calls LoadHeader last. The category decides the window title, ms_Key, every
' setting key and several labels and fields. The payroll and Form 1099 paths build the same
' controls with different keys and wording. Each setting is read as a string with a default, and a
' saved value that matches no entry falls back to a fixed position.
Imports RenbeTix.Support

Partial Public Class frmExFileFormat_Expand
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once when the form loads, in a fixed order. The controller must exist before its
    ''' breakout list is walked. The two breakout loops must run in sequence, because the second
    ''' loop needs the maximum index that the first loop leaves behind. ms_Key, me_BreakoutDept and
    ''' both lists are all set before LoadHeader is called at the end.
    ''' </summary>
    Private Sub frmExExpand_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ll_Index As Integer
        Dim ll_ItemIndex As Integer
        Dim lo_Bitmap As System.Drawing.Bitmap

        ' Each button image is copied into a new Bitmap, and white pixels in the copy are made
        ' transparent. The copy is then put back on the button, so the white background of the
        ' image no longer shows against the button face.
        lo_Bitmap = New System.Drawing.Bitmap(btnLeft.Image)
        lo_Bitmap.MakeTransparent(Color.White)
        btnLeft.Image = lo_Bitmap

        lo_Bitmap = New System.Drawing.Bitmap(btnRight.Image)
        lo_Bitmap.MakeTransparent(Color.White)
        btnRight.Image = lo_Bitmap

        ' The new controller is stored in go_RpController, and both loops below take their
        ' breakouts from its BreakoutAL list.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.CustomExport, "**", 0, Nothing)

        ' mi_BreakoutMaxIndex counts the active breakouts. ll_Index holds the zero-based position
        ' of the next active breakout in the list.
        mi_BreakoutMaxIndex = 0
        ll_Index = 0
        ll_ItemIndex = 0

        Dim lo_Department As clsRpBreakout
        ' Numbers only the active breakouts; inactive entries keep whatever ListPosition and Index
        ' they already had. For the list Active, Inactive, Active, the first entry gets
        ' ListPosition 0 and Index 1, the third gets ListPosition 1 and Index 2, and
        ' mi_BreakoutMaxIndex ends at 2. With no active breakouts the maximum stays 0.
        For Each lo_Department In go_RpController.BreakoutAL
            With lo_Department
                If .Status = cEnum.Status.Active Then
                    .ListPosition = ll_Index
                    mi_BreakoutMaxIndex += 1
                    .Index = mi_BreakoutMaxIndex
                    ll_Index += 1
                End If
            End With
        Next

        Dim lo_Rc As clsRpBreakout
        ' Picks the active breakout whose Index equals the count from the first loop, which is the
        ' last active one in list order. Indexes among active entries were just made unique, so at
        ' most one entry matches. If no breakout is active, nothing matches, lblExport keeps its
        ' text and me_BreakoutDept is left unchanged.
        For Each lo_Rc In go_RpController.BreakoutAL
            With lo_Rc
                If .Status = cEnum.Status.Active And .Index = mi_BreakoutMaxIndex Then
                    ' The plural name is appended to lblExport's existing text, not written in
                    ' place of it.
                    Select Case .Breakout
                        Case cEnumB.Breakout.CoDepartment
                            lblExport.Text &= " Departments"
                        Case cEnumB.Breakout.CoJobClass
                            lblExport.Text &= " Job Classes"
                        Case cEnumB.Breakout.CoJobCategory
                            lblExport.Text &= " Job Categories"
                        ' Any breakout value other than the three named ones is labelled as job
                        ' codes.
                        Case Else
                            lblExport.Text &= " Job Codes"
                    End Select
                    ' Records which breakout type the export is grouped by, taken from that last
                    ' active breakout.
                    me_BreakoutDept = .Breakout
                End If
            End With
        Next

        ' Only the payroll and Form 1099 categories are handled. For any other value the combos
        ' stay empty, and the title and ms_Key keep their earlier values.
        Select Case me_Category
            Case cEnumB.ExCategory.Payroll
                Me.Text = "Universal Export Payroll File Format Setup"
                ' Every setting key in this branch ends in the same suffix, which keeps payroll
                ' settings apart from Form 1099 settings. ms_Key is set here so that it is in
                ' place before LoadHeader runs.
                ms_Key = "Header ItemPy"

                cboGroup.Items.Clear()
                ' Each entry is a cListItem pairing a display text with a numeric Id. The combo
                ' shows the Display member, and saved settings store the Id, not the position.
                cboGroup.DisplayMember = "Display"
                cboGroup.Items.Add(New cListItem("Employees", 400))
                cboGroup.Items.Add(New cListItem("Payroll Items", 401))
                ' Selects the entry whose Id equals the saved value, and 400 is used when nothing
                ' is saved. CInt raises an InvalidCastException if the saved string is not
                ' numeric. A saved Id that matches no entry leaves SelectedIndex at -1, which the
                ' next line replaces with 0.
                For ll_ItemIndex = 0 To cboGroup.Items.Count - 1
                    If CType(cboGroup.Items(ll_ItemIndex), cListItem).Id = CInt(mo_Ex.GetSetting("Sort ItemsPy", CStr(400))) Then
                        cboGroup.SelectedIndex = ll_ItemIndex
                        Exit For
                    End If
                Next
                If cboGroup.SelectedIndex = -1 Then cboGroup.SelectedIndex = 0

                cboDelimiter.Items.Clear()
                cboDelimiter.DisplayMember = "Display"
                cboDelimiter.Items.Add(New cListItem("Comma", 500))
                cboDelimiter.Items.Add(New cListItem("Tab", 501))
                cboDelimiter.Items.Add(New cListItem("Semicolon", 502))
                cboDelimiter.Items.Add(New cListItem("Space", 503))
                cboDelimiter.Items.Add(New cListItem("None", 504))
                cboDelimiter.Items.Add(New cListItem("Other", 505))
                ' The saved Id 500 to 505 maps to positions 0 to 5 in the order the entries are
                ' added above. For example, a saved 505 selects position 5, Other.
                For ll_ItemIndex = 0 To cboDelimiter.Items.Count - 1
                    If CType(cboDelimiter.Items(ll_ItemIndex), cListItem).Id = CInt(mo_Ex.GetSetting("DelimiterPy", CStr(500))) Then
                        cboDelimiter.SelectedIndex = ll_ItemIndex
                        Exit For
                    End If
                Next
                If cboDelimiter.SelectedIndex = -1 Then cboDelimiter.SelectedIndex = 0
                ' These two checks test positions, not Ids, so they depend on the add order above.
                ' Position 5 (Other) shows the custom delimiter box, and position 4 (None) enables
                ' btnFixed. Reordering the entries would change which choice each control follows.
                txtDelimiter.Visible = cboDelimiter.SelectedIndex = 5
                btnFixed.Enabled = cboDelimiter.SelectedIndex = 4

                ' The custom delimiter text is loaded whichever choice is selected, so the box
                ' already holds the saved text even while it is hidden.
                txtDelimiter.Text = mo_Ex.GetSetting("OtherDelPy", "")

                ' CBool turns "1" into True and "0" into False, and the default "1" leaves the box
                ' checked. A string that is neither a number nor True or False makes CBool throw.
                chkQuotes.Checked = CBool(mo_Ex.GetSetting("QuotesPy", "1"))

                cboFullName.Items.Clear()
                ' FillNameCombo supplies the name-format entries. The saved Id, which defaults to
                ' 23, is then matched against their Ids, as with the other combos.
                FillNameCombo(cboFullName)
                For ll_ItemIndex = 0 To cboFullName.Items.Count - 1
                    If CType(cboFullName.Items(ll_ItemIndex), cListItem).Id = CInt(mo_Ex.GetSetting("Name FormatPy", CStr(23))) Then
                        cboFullName.SelectedIndex = ll_ItemIndex
                        Exit For
                    End If
                Next
                ' When no Id matches, position 3 is selected. This is a position, so it may differ
                ' from the entry whose Id is 23.
                If cboFullName.SelectedIndex = -1 Then cboFullName.SelectedIndex = 3

                cboPayDate.Items.Clear()
                cboPayDate.Items.Add("MM/DD/YY")
                cboPayDate.Items.Add("MM/DD/YYYY")
                cboPayDate.Items.Add("MM-DD-YYYY")
                cboPayDate.Items.Add("YYYY/MM/DD")
                cboPayDate.Items.Add("YYYYMMDD")
                ' The date format is saved as a list position, not an Id; the default "1" selects
                ' MM/DD/YYYY. A saved -1 clears the selection and is replaced by 0 on the next
                ' line. A value outside -1 to 4 makes the SelectedIndex assignment throw.
                cboPayDate.SelectedIndex = CInt(mo_Ex.GetSetting("Date FormatPy", "1"))
                If cboPayDate.SelectedIndex = -1 Then cboPayDate.SelectedIndex = 0

                cboAdj.Items.Clear()
                cboAdj.DisplayMember = "Display"
                cboAdj.Items.Add(New cListItem("Do Not Include", 600))
                cboAdj.Items.Add(New cListItem("Include By Employee", 601))
                cboAdj.Items.Add(New cListItem("Include Based on Entire Payroll Selection", 602))
                For ll_ItemIndex = 0 To cboAdj.Items.Count - 1
                    ' The default Id 602 and the fallback position 2 point at the same entry, so a
                    ' missing or unmatched value both end on including adjustments for the whole
                    ' selection.
                    If CType(cboAdj.Items(ll_ItemIndex), cListItem).Id = CInt(mo_Ex.GetSetting("Include AdjustmentsPy", CStr(602))) Then
                        cboAdj.SelectedIndex = ll_ItemIndex
                        Exit For
                    End If
                Next
                If cboAdj.SelectedIndex = -1 Then cboAdj.SelectedIndex = 2

                cmbNoJobs.Items.Clear()
                cmbNoJobs.DisplayMember = "Display"
                cmbNoJobs.Items.Add(New cListItem("Export As Is", 700))
                cmbNoJobs.Items.Add(New cListItem("Export As Blank", 701))
                cmbNoJobs.Items.Add(New cListItem("Export As:", 702))
                For ll_ItemIndex = 0 To cmbNoJobs.Items.Count - 1
                    If CType(cmbNoJobs.Items(ll_ItemIndex), cListItem).Id = CInt(mo_Ex.GetSetting("Export No Jobs AsPy", CStr(700))) Then
                        cmbNoJobs.SelectedIndex = ll_ItemIndex
                        Exit For
                    End If
                Next
                If cmbNoJobs.SelectedIndex = -1 Then cmbNoJobs.SelectedIndex = 0
                ' The text box is shown only for position 2, "Export As:". Its saved text is
                ' loaded either way.
                txtNoJobs.Visible = cmbNoJobs.SelectedIndex = 2
                txtNoJobs.Text = mo_Ex.GetSetting("Export No Jobs TextPy", "")
            ' Mirrors the payroll branch with its own suffixed setting keys and recipient wording.
            ' The Ids, defaults and fallback positions are the same as in the payroll branch.
            Case cEnumB.ExCategory.Form1099
                Me.Text = "Universal Export Form 1099 File Format Setup"
                ms_Key = "Header ItemPa"

                cboGroup.Items.Clear()
                cboGroup.DisplayMember = "Display"
                cboGroup.Items.Add(New cListItem("Recipients", 400))
                cboGroup.Items.Add(New cListItem("Form 1099 Data", 401))
                For ll_ItemIndex = 0 To cboGroup.Items.Count - 1
                    If CType(cboGroup.Items(ll_ItemIndex), cListItem).Id = CInt(mo_Ex.GetSetting("Sort ItemsPa", CStr(400))) Then
                        cboGroup.SelectedIndex = ll_ItemIndex
                        Exit For
                    End If
                Next
                If cboGroup.SelectedIndex = -1 Then cboGroup.SelectedIndex = 0

                cboDelimiter.Items.Clear()
                cboDelimiter.DisplayMember = "Display"
                cboDelimiter.Items.Add(New cListItem("Comma", 500))
                cboDelimiter.Items.Add(New cListItem("Tab", 501))
                cboDelimiter.Items.Add(New cListItem("Semicolon", 502))
                cboDelimiter.Items.Add(New cListItem("Space", 503))
                cboDelimiter.Items.Add(New cListItem("None", 504))
                cboDelimiter.Items.Add(New cListItem("Other", 505))
                For ll_ItemIndex = 0 To cboDelimiter.Items.Count - 1
                    If CType(cboDelimiter.Items(ll_ItemIndex), cListItem).Id = CInt(mo_Ex.GetSetting("DelimiterPa", CStr(500))) Then
                        cboDelimiter.SelectedIndex = ll_ItemIndex
                        Exit For
                    End If
                Next
                If cboDelimiter.SelectedIndex = -1 Then cboDelimiter.SelectedIndex = 0
                ' Unlike the payroll branch, btnFixed's Enabled state is not set here, so it keeps
                ' whatever state it already had.
                txtDelimiter.Visible = cboDelimiter.SelectedIndex = 5

                txtDelimiter.Text = mo_Ex.GetSetting("OtherDelPa", "")

                chkQuotes.Checked = CBool(mo_Ex.GetSetting("QuotesPa", "1"))

                cboFullName.Items.Clear()
                FillNameCombo(cboFullName)
                For ll_ItemIndex = 0 To cboFullName.Items.Count - 1
                    If CType(cboFullName.Items(ll_ItemIndex), cListItem).Id = CInt(mo_Ex.GetSetting("Name FormatPa", CStr(23))) Then
                        cboFullName.SelectedIndex = ll_ItemIndex
                        Exit For
                    End If
                Next
                If cboFullName.SelectedIndex = -1 Then cboFullName.SelectedIndex = 3

                cboPayDate.Items.Clear()
                cboPayDate.Items.Add("MM/DD/YY")
                cboPayDate.Items.Add("MM/DD/YYYY")
                cboPayDate.Items.Add("MM-DD-YYYY")
                cboPayDate.Items.Add("YYYY/MM/DD")
                cboPayDate.Items.Add("YYYYMMDD")
                cboPayDate.SelectedIndex = CInt(mo_Ex.GetSetting("Date FormatPa", "1"))
                If cboPayDate.SelectedIndex = -1 Then cboPayDate.SelectedIndex = 0

                cboAdj.Items.Clear()
                cboAdj.DisplayMember = "Display"
                cboAdj.Items.Add(New cListItem("Do Not Include", 600))
                cboAdj.Items.Add(New cListItem("Include By Recipient", 601))
                cboAdj.Items.Add(New cListItem("Include Based on Entire 1099 Data Selection", 602))
                For ll_ItemIndex = 0 To cboAdj.Items.Count - 1
                    If CType(cboAdj.Items(ll_ItemIndex), cListItem).Id = CInt(mo_Ex.GetSetting("Include AdjustmentsPa", CStr(602))) Then
                        cboAdj.SelectedIndex = ll_ItemIndex
                        Exit For
                    End If
                Next
                If cboAdj.SelectedIndex = -1 Then cboAdj.SelectedIndex = 2

                cmbNoJobs.Items.Clear()
                cmbNoJobs.DisplayMember = "Display"
                cmbNoJobs.Items.Add(New cListItem("Export As Is", 700))
                cmbNoJobs.Items.Add(New cListItem("Export As Blank", 701))
                cmbNoJobs.Items.Add(New cListItem("Export As:", 702))
                For ll_ItemIndex = 0 To cmbNoJobs.Items.Count - 1
                    If CType(cmbNoJobs.Items(ll_ItemIndex), cListItem).Id = CInt(mo_Ex.GetSetting("Export No Jobs AsPa", CStr(700))) Then
                        cmbNoJobs.SelectedIndex = ll_ItemIndex
                        Exit For
                    End If
                Next
                If cmbNoJobs.SelectedIndex = -1 Then cmbNoJobs.SelectedIndex = 0
                txtNoJobs.Visible = cmbNoJobs.SelectedIndex = 2
                txtNoJobs.Text = mo_Ex.GetSetting("Export No Jobs TextPa", "")
        End Select

        ' The list shows each clsRpItem by its Title. IdItem identifies the field, and the list
        ' position does not.
        lstPayroll.Items.Clear()
        lstPayroll.DisplayMember = "Title"

        Dim lo_Dim As clsRpItem

        ' Every entry in this list, in both categories, is given the Employee family.
        lo_Dim = New clsRpItem
        lo_Dim.Title = "Pay Date"
        lo_Dim.Abbreviation = "Pay Date"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 1
        lstPayroll.Items.Add(lo_Dim)

        ' The title changes with the category, but the abbreviation is "Pay Item" in both. For any
        ' other category only the abbreviation is set.
        lo_Dim = New clsRpItem
        Select Case me_Category
            Case cEnumB.ExCategory.Payroll
                lo_Dim.Title = "Payroll Item"
                lo_Dim.Abbreviation = "Pay Item"
            Case cEnumB.ExCategory.Form1099
                lo_Dim.Title = "Form 1099 Pay Item"
                lo_Dim.Abbreviation = "Pay Item"
        End Select
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 2
        lstPayroll.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Hours"
        lo_Dim.Abbreviation = "Hours"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 3
        lstPayroll.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Pieces"
        lo_Dim.Abbreviation = "Pcs"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 4
        lstPayroll.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Rate"
        lo_Dim.Abbreviation = "Rate"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 5
        lstPayroll.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Debit"
        lo_Dim.Abbreviation = "Debit"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 6
        lstPayroll.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Credit"
        lo_Dim.Abbreviation = "Credit"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 7
        lstPayroll.Items.Add(lo_Dim)

        ' Abbreviations are not unique; this entry and the one with IdItem 7 share "Credit". Code
        ' that needs to tell fields apart must go by IdItem.
        lo_Dim = New clsRpItem
        lo_Dim.Title = "(-)Credit"
        lo_Dim.Abbreviation = "Credit"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 8
        lstPayroll.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Debit/(-)Credit"
        lo_Dim.Abbreviation = "Debit/Credit"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 9
        lstPayroll.Items.Add(lo_Dim)

        ' Ids 200 to 207 sit between 9 and 10 in list order, so list order does not follow Id
        ' order.
        lo_Dim = New clsRpItem
        lo_Dim.Title = "Department Title"
        lo_Dim.Abbreviation = "Dept"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 200
        lstPayroll.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Department Abbreviation"
        lo_Dim.Abbreviation = "Dept"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 201
        lstPayroll.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Job Code Title"
        lo_Dim.Abbreviation = "Code"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 202
        lstPayroll.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Job Code Abbreviation"
        lo_Dim.Abbreviation = "Code"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 203
        lstPayroll.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Job Class Title"
        lo_Dim.Abbreviation = "Class"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 204
        lstPayroll.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Job Class Abbreviation"
        lo_Dim.Abbreviation = "Class"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 205
        lstPayroll.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Job Category Title"
        lo_Dim.Abbreviation = "Category"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 206
        lstPayroll.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Job Category Abbreviation"
        lo_Dim.Abbreviation = "Category"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 207
        lstPayroll.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "GL Account Number"
        lo_Dim.Abbreviation = "GL Account"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 10
        lstPayroll.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Check Number"
        lo_Dim.Abbreviation = "Chk Num"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 11
        lstPayroll.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Pay Frequency"
        lo_Dim.Abbreviation = "Frequency"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 14
        lstPayroll.Items.Add(lo_Dim)

        ' The Weeks field, IdItem 15, is added only in development mode. In any other mode every
        ' later entry sits one position earlier, which is another reason not to rely on positions.
        Select Case go_Program.ProgramMode
            Case cEnum.ProgramMode.Development
                lo_Dim = New clsRpItem
                lo_Dim.Title = "Weeks"
                lo_Dim.Abbreviation = "Weeks"
                lo_Dim.Family = cEnumB.RpItemFamily.Employee
                lo_Dim.IdItem = 15
                lstPayroll.Items.Add(lo_Dim)
        End Select

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Work Period Beginning Date"
        lo_Dim.Abbreviation = "Begin Date"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 12
        lstPayroll.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Work Period Ending Date"
        lo_Dim.Abbreviation = "End Date"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 13
        lstPayroll.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Export Period Start Date"
        lo_Dim.Abbreviation = "Start Date"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 17
        lstPayroll.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Export Period End Date"
        lo_Dim.Abbreviation = "End Date"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 18
        lstPayroll.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "System Export Date"
        lo_Dim.Abbreviation = "Sys Date"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 19
        lstPayroll.Items.Add(lo_Dim)

        ' The record number, IdItem 16, comes after 19 in the list.
        lo_Dim = New clsRpItem
        lo_Dim.Title = "Record Number"
        lo_Dim.Abbreviation = "Record"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 16
        lstPayroll.Items.Add(lo_Dim)

        ' The end marker, IdItem 252, is listed before the start marker, IdItem 253.
        lo_Dim = New clsRpItem
        lo_Dim.Title = "End of Record Marker"
        lo_Dim.Abbreviation = "EOR"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 252
        lstPayroll.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Start of Record Marker"
        lo_Dim.Abbreviation = "SOR"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 253
        lstPayroll.Items.Add(lo_Dim)

        ' Holds the person-level fields, employees for payroll and recipients for Form 1099.
        ' Entries with Ids 100 to 113 and 115 are added for both categories.
        lstEm.Items.Clear()
        lstEm.DisplayMember = "Title"

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Full Name"
        lo_Dim.Abbreviation = "Name"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 100
        lstEm.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "First Name"
        lo_Dim.Abbreviation = "First"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 101
        lstEm.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Middle Name"
        lo_Dim.Abbreviation = "Middle"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 102
        lstEm.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Middle Initial"
        lo_Dim.Abbreviation = "M Initial"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 103
        lstEm.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        ' This default title is replaced in both handled categories. It survives only for another
        ' category, and then with no abbreviation set.
        lo_Dim.Title = "Last Name"
        Select Case me_Category
            Case cEnumB.ExCategory.Payroll
                lo_Dim.Title = "Last Name"
                lo_Dim.Abbreviation = "Last"
            Case cEnumB.ExCategory.Form1099
                lo_Dim.Title = "Last Name/Company Name"
                lo_Dim.Abbreviation = "Last/Company"
        End Select
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 104
        lstEm.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Suffix"
        lo_Dim.Abbreviation = "Suffix"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 105
        lstEm.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Address Line One"
        lo_Dim.Abbreviation = "Address"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 106
        lstEm.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Address Line Two"
        lo_Dim.Abbreviation = "Address"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 107
        lstEm.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Address Combined"
        lo_Dim.Abbreviation = "Address"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 108
        lstEm.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "City"
        lo_Dim.Abbreviation = "City"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 109
        lstEm.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "State"
        lo_Dim.Abbreviation = "State"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 110
        lstEm.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Postal Code"
        lo_Dim.Abbreviation = "Postal"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 111
        lstEm.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "City State Zip"
        lo_Dim.Abbreviation = "City/State/Zip"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 112
        lstEm.Items.Add(lo_Dim)

        lo_Dim = New clsRpItem
        lo_Dim.Title = "Country"
        lo_Dim.Abbreviation = "Country"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 113
        lstEm.Items.Add(lo_Dim)

        ' IdItem 115 is shared by both categories. The category-specific Ids such as 114 and 116
        ' are added after it, below.
        lo_Dim = New clsRpItem
        lo_Dim.Title = "Social Security Number"
        lo_Dim.Abbreviation = "SSAN"
        lo_Dim.Family = cEnumB.RpItemFamily.Employee
        lo_Dim.IdItem = 115
        lstEm.Items.Add(lo_Dim)

        ' Employee number and badge (114, 120) are added only for payroll. The Ids 116 to 119 are
        ' added only for Form 1099.
        Select Case me_Category
            Case cEnumB.ExCategory.Payroll
                lo_Dim = New clsRpItem
                lo_Dim.Title = "Employee Number"
                lo_Dim.Abbreviation = "Em Num"
                lo_Dim.Family = cEnumB.RpItemFamily.Employee
                lo_Dim.IdItem = 114
                lstEm.Items.Add(lo_Dim)

                lo_Dim = New clsRpItem
                lo_Dim.Title = "Badge Number"
                lo_Dim.Abbreviation = "Badge"
                lo_Dim.Family = cEnumB.RpItemFamily.Employee
                lo_Dim.IdItem = 120
                lstEm.Items.Add(lo_Dim)

                ' When the custom-fields feature is on, eight custom fields are added. Slot n of
                ' clsCoCustom becomes IdItem 121 plus n; slot 3, for example, gives IdItem 124.
                ' Each title and abbreviation comes from the clsCoCustom object, and these entries
                ' use the Custom family.
                If go_Program.Feature(cEnumB.ProgramFeature.CustomFields) Then
                    Dim C1 As New clsCoCustom(cEnumB.EmRc.Employee, 0)
                    lo_Dim = New clsRpItem
                    lo_Dim.Title = C1.Title
                    lo_Dim.Abbreviation = C1.Abbreviation
                    lo_Dim.Family = cEnumB.RpItemFamily.Custom
                    lo_Dim.IdItem = 121
                    lstEm.Items.Add(lo_Dim)

                    Dim C2 As New clsCoCustom(cEnumB.EmRc.Employee, 1)
                    lo_Dim = New clsRpItem
                    lo_Dim.Title = C2.Title
                    lo_Dim.Abbreviation = C2.Abbreviation
                    lo_Dim.Family = cEnumB.RpItemFamily.Custom
                    lo_Dim.IdItem = 122
                    lstEm.Items.Add(lo_Dim)

                    Dim C3 As New clsCoCustom(cEnumB.EmRc.Employee, 2)
                    lo_Dim = New clsRpItem
                    lo_Dim.Title = C3.Title
                    lo_Dim.Abbreviation = C3.Abbreviation
                    lo_Dim.Family = cEnumB.RpItemFamily.Custom
                    lo_Dim.IdItem = 123
                    lstEm.Items.Add(lo_Dim)

                    Dim C4 As New clsCoCustom(cEnumB.EmRc.Employee, 3)
                    lo_Dim = New clsRpItem
                    lo_Dim.Title = C4.Title
                    lo_Dim.Abbreviation = C4.Abbreviation
                    lo_Dim.Family = cEnumB.RpItemFamily.Custom
                    lo_Dim.IdItem = 124
                    lstEm.Items.Add(lo_Dim)

                    Dim C5 As New clsCoCustom(cEnumB.EmRc.Employee, 4)
                    lo_Dim = New clsRpItem
                    lo_Dim.Title = C5.Title
                    lo_Dim.Abbreviation = C5.Abbreviation
                    lo_Dim.Family = cEnumB.RpItemFamily.Custom
                    lo_Dim.IdItem = 125
                    lstEm.Items.Add(lo_Dim)

                    Dim C6 As New clsCoCustom(cEnumB.EmRc.Employee, 5)
                    lo_Dim = New clsRpItem
                    lo_Dim.Title = C6.Title
                    lo_Dim.Abbreviation = C6.Abbreviation
                    lo_Dim.Family = cEnumB.RpItemFamily.Custom
                    lo_Dim.IdItem = 126
                    lstEm.Items.Add(lo_Dim)

                    Dim C7 As New clsCoCustom(cEnumB.EmRc.Employee, 6)
                    lo_Dim = New clsRpItem
                    lo_Dim.Title = C7.Title
                    lo_Dim.Abbreviation = C7.Abbreviation
                    lo_Dim.Family = cEnumB.RpItemFamily.Custom
                    lo_Dim.IdItem = 127
                    lstEm.Items.Add(lo_Dim)

                    Dim C8 As New clsCoCustom(cEnumB.EmRc.Employee, 7)
                    lo_Dim = New clsRpItem
                    lo_Dim.Title = C8.Title
                    lo_Dim.Abbreviation = C8.Abbreviation
                    lo_Dim.Family = cEnumB.RpItemFamily.Custom
                    lo_Dim.IdItem = 128
                    lstEm.Items.Add(lo_Dim)
                End If

                ' The captions over the two lists are set only here and in the Form 1099 branch,
                ' so for any other category they keep their designer text.
                lblPayroll.Text = "Payroll Data:"
                lblEm.Text = "Employee Data:"
            Case cEnumB.ExCategory.Form1099
                lblPayroll.Text = "Form 1099 Data:"
                lblEm.Text = "Recipient Data:"

                lo_Dim = New clsRpItem
                lo_Dim.Title = "Federal Identification Number"
                lo_Dim.Abbreviation = "FEIN"
                lo_Dim.Family = cEnumB.RpItemFamily.Employee
                lo_Dim.IdItem = 116
                lstEm.Items.Add(lo_Dim)

                lo_Dim = New clsRpItem
                lo_Dim.Title = "Form Type"
                lo_Dim.Abbreviation = "Form Type"
                lo_Dim.Family = cEnumB.RpItemFamily.Employee
                lo_Dim.IdItem = 117
                lstEm.Items.Add(lo_Dim)

                lo_Dim = New clsRpItem
                lo_Dim.Title = "Rc Account Number"
                lo_Dim.Abbreviation = "Rc Account"
                lo_Dim.Family = cEnumB.RpItemFamily.Employee
                lo_Dim.IdItem = 118
                lstEm.Items.Add(lo_Dim)

                lo_Dim = New clsRpItem
                lo_Dim.Title = "Contract Title"
                lo_Dim.Abbreviation = "Contract"
                lo_Dim.Family = cEnumB.RpItemFamily.Employee
                lo_Dim.IdItem = 119
                lstEm.Items.Add(lo_Dim)

                ' Uses the same Ids 121 to 128 as the payroll custom fields but builds from the Rc
                ' kind and the Rc family. Family is therefore what separates these fields from the
                ' payroll ones with the same Id.
                If go_Program.Feature(cEnumB.ProgramFeature.CustomFields) Then
                    Dim C1 As New clsCoCustom(cEnumB.EmRc.Rc, 0)
                    lo_Dim = New clsRpItem
                    lo_Dim.Title = C1.Title
                    lo_Dim.Abbreviation = C1.Abbreviation
                    lo_Dim.Family = cEnumB.RpItemFamily.Rc
                    lo_Dim.IdItem = 121
                    lstEm.Items.Add(lo_Dim)

                    Dim C2 As New clsCoCustom(cEnumB.EmRc.Rc, 1)
                    lo_Dim = New clsRpItem
                    lo_Dim.Title = C2.Title
                    lo_Dim.Abbreviation = C2.Abbreviation
                    lo_Dim.Family = cEnumB.RpItemFamily.Rc
                    lo_Dim.IdItem = 122
                    lstEm.Items.Add(lo_Dim)

                    Dim C3 As New clsCoCustom(cEnumB.EmRc.Rc, 2)
                    lo_Dim = New clsRpItem
                    lo_Dim.Title = C3.Title
                    lo_Dim.Abbreviation = C3.Abbreviation
                    lo_Dim.Family = cEnumB.RpItemFamily.Rc
                    lo_Dim.IdItem = 123
                    lstEm.Items.Add(lo_Dim)

                    Dim C4 As New clsCoCustom(cEnumB.EmRc.Rc, 3)
                    lo_Dim = New clsRpItem
                    lo_Dim.Title = C4.Title
                    lo_Dim.Abbreviation = C4.Abbreviation
                    lo_Dim.Family = cEnumB.RpItemFamily.Rc
                    lo_Dim.IdItem = 124
                    lstEm.Items.Add(lo_Dim)

                    Dim C5 As New clsCoCustom(cEnumB.EmRc.Rc, 4)
                    lo_Dim = New clsRpItem
                    lo_Dim.Title = C5.Title
                    lo_Dim.Abbreviation = C5.Abbreviation
                    lo_Dim.Family = cEnumB.RpItemFamily.Rc
                    lo_Dim.IdItem = 125
                    lstEm.Items.Add(lo_Dim)

                    Dim C6 As New clsCoCustom(cEnumB.EmRc.Rc, 5)
                    lo_Dim = New clsRpItem
                    lo_Dim.Title = C6.Title
                    lo_Dim.Abbreviation = C6.Abbreviation
                    lo_Dim.Family = cEnumB.RpItemFamily.Rc
                    lo_Dim.IdItem = 126
                    lstEm.Items.Add(lo_Dim)

                    Dim C7 As New clsCoCustom(cEnumB.EmRc.Rc, 6)
                    lo_Dim = New clsRpItem
                    lo_Dim.Title = C7.Title
                    lo_Dim.Abbreviation = C7.Abbreviation
                    lo_Dim.Family = cEnumB.RpItemFamily.Rc
                    lo_Dim.IdItem = 127
                    lstEm.Items.Add(lo_Dim)

                    Dim C8 As New clsCoCustom(cEnumB.EmRc.Rc, 7)
                    lo_Dim = New clsRpItem
                    lo_Dim.Title = C8.Title
                    lo_Dim.Abbreviation = C8.Abbreviation
                    lo_Dim.Family = cEnumB.RpItemFamily.Rc
                    lo_Dim.IdItem = 128
                    lstEm.Items.Add(lo_Dim)
                End If
        End Select

        ' Called last, after ms_Key, me_BreakoutDept and both field lists have been set.
        LoadHeader()
    End Sub
End Class
