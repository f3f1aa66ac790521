' Shows a small picker dialog that lists one kind of grouping: eight named groups for either of
' two record kinds, or departments, job codes, job classes or job categories read from the
' database. When the user confirms, it selects every row in a caller-owned list whose record
' belongs to the picked entry. The caller passes the target list, the grouping kind and a screen
' position to the constructor. The Load handler fills lst for that kind, and the OK button or a
' double-click runs DoSelection and then closes. DoSelection visits each row of the caller's
' ListBox or ListView, works out which table and record Id the row stands for, and queries one
' field over the shared company connection. It then marks the row selected or unselected by
' comparing that field with the picked Id.
Imports System.Data.OleDb

Public Class frmSpSelectForm

  ''' <summary>
  ''' Set once at construction and never changed, it decides both which entries Load shows and which
  ''' record field DoSelection compares against the picked entry.
  ''' </summary>
  Private me_Selection As Support.cEnumB.Selection 'selection method
  ''' <summary>
  ''' The caller's list whose selection DoSelection rewrites; only a ListBox or a ListView is
  ''' handled, and any other control type leaves its selection untouched.
  ''' </summary>
  Private mo_ListControl As Control

  ''' <summary>
  ''' Only stores its arguments and positions the dialog; nothing is queried until the Load event,
  ''' so both fields are set before lst is filled.
  ''' </summary>
  Public Sub New(ByVal ao_ListControl As Control, ByVal ae_Selection As Support.cEnumB.Selection, ByVal ao_Location As Point)
    MyBase.New()
    InitializeComponent()

    mo_ListControl = ao_ListControl
    me_Selection = ae_Selection

    Me.Location = ao_Location
  End Sub

  ''' <summary>
  ''' Fills lst with cListItem entries for me_Selection, each built from a display text and an
  ''' integer Id; DoSelection later reads that Id back from whichever entry is chosen.
  ''' </summary>
  Private Sub frmSpSelectEmployee_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    'load data into this dialog
    Dim lo_Cmd As OleDbCommand
    Dim lo_Dr As OleDbDataReader
    Dim ls_Sql As String

    ' Clearing first keeps a reloaded dialog from doubling its entries, and binding DisplayMember
    ' to "Display" makes the list show that member of each item.
    lst.Items.Clear()
    lst.DisplayMember = "Display"

    Select Case me_Selection
      Case Support.cEnumB.Selection.EmpGroup
        'Employee Groups
        Me.Text = " Select by Group"
        ' Eight fixed entries with Ids 0 through 7, each label read from the "Em Groups" section
        ' with the third argument passed as a default. The Id is a group position rather than a
        ' database key, and DoSelection tests it against the Groups field of aEm.
        lst.Items.Add(New cListItem(go_Company.GetSetting("Em Groups", "Group 0", "Group A"), 0))
        lst.Items.Add(New cListItem(go_Company.GetSetting("Em Groups", "Group 1", "Group B"), 1))
        lst.Items.Add(New cListItem(go_Company.GetSetting("Em Groups", "Group 2", "Group C"), 2))
        lst.Items.Add(New cListItem(go_Company.GetSetting("Em Groups", "Group 3", "Group D"), 3))
        lst.Items.Add(New cListItem(go_Company.GetSetting("Em Groups", "Group 4", "Group E"), 4))
        lst.Items.Add(New cListItem(go_Company.GetSetting("Em Groups", "Group 5", "Group F"), 5))
        lst.Items.Add(New cListItem(go_Company.GetSetting("Em Groups", "Group 6", "Group G"), 6))
        lst.Items.Add(New cListItem(go_Company.GetSetting("Em Groups", "Group 7", "Group H"), 7))

      Case Support.cEnumB.Selection.RcGroups
        'Vendor (Payees) Groups
        Me.Text = " Select by Group"
        ' Same eight positions as the branch above, but the labels come from the "Rc Groups"
        ' section and DoSelection tests them against the Groups field of aRc.
        lst.Items.Add(New cListItem(go_Company.GetSetting("Rc Groups", "Group 0", "Group A"), 0))
        lst.Items.Add(New cListItem(go_Company.GetSetting("Rc Groups", "Group 1", "Group B"), 1))
        lst.Items.Add(New cListItem(go_Company.GetSetting("Rc Groups", "Group 2", "Group C"), 2))
        lst.Items.Add(New cListItem(go_Company.GetSetting("Rc Groups", "Group 3", "Group D"), 3))
        lst.Items.Add(New cListItem(go_Company.GetSetting("Rc Groups", "Group 4", "Group E"), 4))
        lst.Items.Add(New cListItem(go_Company.GetSetting("Rc Groups", "Group 5", "Group F"), 5))
        lst.Items.Add(New cListItem(go_Company.GetSetting("Rc Groups", "Group 6", "Group G"), 6))
        lst.Items.Add(New cListItem(go_Company.GetSetting("Rc Groups", "Group 7", "Group H"), 7))

      Case Support.cEnumB.Selection.Department
        'Departments
        Me.Text = " Select by Department"
        ' Rows arrive in ListPosition order, so lst shows departments in that configured sequence;
        ' each entry's Id is the aDp row Id, which DoSelection compares with the IdDp field of the
        ' caller's records.
        ls_Sql = "SELECT Id, Title FROM aDp ORDER BY ListPosition"
        ' The command runs on the shared company connection, which must already be open; an empty
        ' table leaves lst empty, and the check below then disables OK.
        lo_Cmd = New OleDbCommand(ls_Sql, go_Company.Connection)
        lo_Dr = lo_Cmd.ExecuteReader
        Me.lst.DisplayMember = "Display"
        While lo_Dr.Read
          ' CStr and CInt throw on a DBNull Title or Id, so every row read here needs both values.
          lst.Items.Add(New cListItem(CStr(lo_Dr("Title")), CInt(lo_Dr("Id"))))
        End While
        ' Closing the reader releases the shared connection before any later command runs on it,
        ' including the queries DoSelection issues.
        lo_Dr.Close()

      Case Support.cEnumB.Selection.JobCode
        'Job Code
        Me.Text = " Select by Job Code"
        ' Same pattern as departments but on aJ1; the entry's Id is later matched against the IdJ1
        ' field of each record.
        ls_Sql = "SELECT Id, Title FROM aJ1 ORDER BY ListPosition"
        lo_Cmd = New OleDbCommand(ls_Sql, go_Company.Connection)
        lo_Dr = lo_Cmd.ExecuteReader
        Me.lst.DisplayMember = "Display"
        While lo_Dr.Read
          lst.Items.Add(New cListItem(CStr(lo_Dr("Title")), CInt(lo_Dr("Id"))))
        End While
        lo_Dr.Close()

      Case Support.cEnumB.Selection.JobClass
        'Job Class
        Me.Text = " Select by Job Class"
        ' Same pattern on aJ2, whose Ids DoSelection later matches against IdJ2.
        ls_Sql = "SELECT Id, Title FROM aJ2 ORDER BY ListPosition"
        lo_Cmd = New OleDbCommand(ls_Sql, go_Company.Connection)
        lo_Dr = lo_Cmd.ExecuteReader
        Me.lst.DisplayMember = "Display"
        While lo_Dr.Read
          lst.Items.Add(New cListItem(CStr(lo_Dr("Title")), CInt(lo_Dr("Id"))))
        End While
        lo_Dr.Close()

      Case Support.cEnumB.Selection.JobCategory
        'Job Category
        Me.Text = " Select by Job Category"
        ' Same pattern on aJ3, whose Ids DoSelection later matches against IdJ3.
        ls_Sql = "SELECT Id, Title FROM aJ3 ORDER BY ListPosition"
        lo_Cmd = New OleDbCommand(ls_Sql, go_Company.Connection)
        lo_Dr = lo_Cmd.ExecuteReader
        Me.lst.DisplayMember = "Display"
        While lo_Dr.Read
          lst.Items.Add(New cListItem(CStr(lo_Dr("Title")), CInt(lo_Dr("Id"))))
        End While
        lo_Dr.Close()
    End Select

    ' Preselecting the first entry lets OK act at once; with no entries OK is disabled, so the
    ' button can never run DoSelection against an empty list.
    If lst.Items.Count > 0 Then
      lst.SelectedIndex = 0
      btnOK.Enabled = True
    Else : btnOK.Enabled = False
    End If

  End Sub

  ''' <summary>
  ''' Handles both the OK button and a double-click on lst, so double-clicking an entry applies it
  ''' at once. The guard covers a double-click made while nothing is selected, and the dialog closes
  ''' only after the caller's list has been updated.
  ''' </summary>
  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, lst.DoubleClick
    If lst.SelectedItem Is Nothing Then Exit Sub

    Call DoSelection()

    Me.Close()
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' Cancel closes without calling DoSelection, so the caller's list keeps whatever selection it
    ' had.
    Me.DialogResult = DialogResult.Cancel

    Me.Close()
  End Sub

  ''' <summary>
  ''' Rewrites the whole selection of mo_ListControl rather than adding to it: every row is visited
  ''' and set either way, so rows that were selected before but do not match get cleared. Each row
  ''' costs one ExecuteScalar query. Example: picking the department with Id 5 selects a row whose
  ''' record has IdDp 5 and deselects one whose IdDp is 3.
  ''' </summary>
  Private Sub DoSelection()
    ' The picked Id is a group position from 0 to 7 for the two group kinds, and otherwise the
    ' database Id of the chosen department or job entry; the cast holds because Load only adds
    ' cListItem objects.
    Dim ln_Id As Integer = DirectCast(lst.SelectedItem, cListItem).Id
    Dim lo_Cmd As New OleDb.OleDbCommand
    Dim ln As Integer
    Dim le_SelectFrom As Support.cEnumB.SelectFrom
    Dim ln_IdForm As Integer
    ' One command object serves every row; only its CommandText changes from query to query.
    lo_Cmd.Connection = go_Company.Connection

    Select Case me_Selection
      Case Support.cEnumB.Selection.EmpGroup
        'Employee Groups
        If TypeOf mo_ListControl Is ListBox Then
          Dim ls_Groups As String
          Dim le_RpId As Support.cEnumR.RpIdentifier
          For ln = 0 To DirectCast(mo_ListControl, ListBox).Items.Count - 1
            ' Tag must hold an RpIdentifier value; it is the same for every row, so all rows are
            ' cast the same way.
            le_RpId = CType(DirectCast(mo_ListControl, ListBox).Tag, Support.cEnumR.RpIdentifier)

            If le_RpId = Support.cEnumR.RpIdentifier.rpFormW2 Then
              Dim lo_Form As New clsRpTX_FormW2.W2ListType
              ' DirectCast throws InvalidCastException if a row is not a W2ListType, so the Tag
              ' and the item type must agree.
              lo_Form = DirectCast(DirectCast(mo_ListControl, ListBox).Items(ln), clsRpTX_FormW2.W2ListType)
              ln_IdForm = lo_Form.IdEm
            Else
              ln_IdForm = DirectCast(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).Id
            End If

            ' If no aEm row has this Id, ExecuteScalar returns Nothing and that reaches BitCheck;
            ' a DBNull Groups value makes CStr throw.
            lo_Cmd.CommandText = "SELECT Groups FROM aEm WHERE Id = " & ln_IdForm
            ls_Groups = CStr(lo_Cmd.ExecuteScalar)

            ' The row's selected state is the Boolean that cGen.BitCheck returns for this record's
            ' Groups value and the picked position. For example, picking position 2 tests position
            ' 2 of each record's Groups.
            DirectCast(mo_ListControl, ListBox).SetSelected(ln, cGen.BitCheck(ls_Groups, ln_Id))
          Next ln

        ElseIf TypeOf mo_ListControl Is ListView Then
          For ln = 0 To DirectCast(mo_ListControl, ListView).Items.Count - 1
            ' CType from text to the enum goes through an integer conversion, so sub-item 1 must
            ' hold the member's numeric value as text, such as "1", not its name; non-numeric text
            ' throws.
            le_SelectFrom = CType(DirectCast(mo_ListControl, ListView).Items(ln).SubItems(1).Text, Support.cEnumB.SelectFrom)

            Select Case le_SelectFrom
              Case Support.cEnumB.SelectFrom.Employee
                'get ln_Id for the DB we are working with employee
                ln_IdForm = CInt(DirectCast(mo_ListControl, ListView).Items(ln).SubItems(3).Text)

                lo_Cmd.CommandText = "SELECT Groups FROM aEm WHERE Id = " & ln_IdForm
                Dim ls_Groups As String = CStr(lo_Cmd.ExecuteScalar)

                DirectCast(mo_ListControl, ListView).Items(ln).Selected = cGen.BitCheck(ls_Groups, ln_Id)

              ' Rows of every other kind are deselected outright, without a query.
              Case Else
                DirectCast(mo_ListControl, ListView).Items(ln).Selected = False
            End Select
          Next
        End If

      Case Support.cEnumB.Selection.RcGroups
        'Vendor Groups
        If TypeOf mo_ListControl Is ListBox Then
          Dim ls_Groups As String
          For ln = 0 To DirectCast(mo_ListControl, ListBox).Items.Count - 1

            ' The Tag picks the item type. The four listed report kinds hold F1099ListType rows
            ' whose IdRc is the record Id, and every other kind holds cListItem rows.
            Select Case CType(DirectCast(mo_ListControl, ListBox).Tag, Support.cEnumR.RpIdentifier)
              Case Support.cEnumR.RpIdentifier.rpFormMmark_t, _
                Support.cEnumR.RpIdentifier.rpMiscForm, _
                Support.cEnumR.RpIdentifier.rpFormAdpt_t, _
                Support.cEnumR.RpIdentifier.rpFormAdptFll

                Dim lo_Form As New clsRpTX_Form1099.F1099ListType
                ' The cast throws if the ListBox holds an item type other than the one its Tag
                ' implies.
                lo_Form = DirectCast(DirectCast(mo_ListControl, ListBox).Items(ln), clsRpTX_Form1099.F1099ListType)
                ln_IdForm = lo_Form.IdRc
              Case Else
                ln_IdForm = DirectCast(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).Id
            End Select

            ' Same group test as the employee branch, but against the Groups field of aRc.
            lo_Cmd.CommandText = "SELECT Groups FROM aRc WHERE Id = " & ln_IdForm
            ls_Groups = CStr(lo_Cmd.ExecuteScalar)

            DirectCast(mo_ListControl, ListBox).SetSelected(ln, cGen.BitCheck(ls_Groups, ln_Id))
          Next ln

        ElseIf TypeOf mo_ListControl Is ListView Then
          For ln = 0 To DirectCast(mo_ListControl, ListView).Items.Count - 1
            le_SelectFrom = CType(DirectCast(mo_ListControl, ListView).Items(ln).SubItems(1).Text, Support.cEnumB.SelectFrom)

            Select Case le_SelectFrom
              ' Only Vendor rows are looked up in aRc; Employee rows and all other kinds fall to
              ' the Case Else and are deselected.
              Case Support.cEnumB.SelectFrom.Vendor
                'get ln_Id for the DB we are working with vendor
                ln_IdForm = CInt(DirectCast(mo_ListControl, ListView).Items(ln).SubItems(3).Text)

                lo_Cmd.CommandText = "SELECT Groups FROM aRc WHERE Id = " & ln_IdForm
                Dim ls_Groups As String = CStr(lo_Cmd.ExecuteScalar)

                DirectCast(mo_ListControl, ListView).Items(ln).Selected = cGen.BitCheck(ls_Groups, ln_Id)

              Case Else
                DirectCast(mo_ListControl, ListView).Items(ln).Selected = False
            End Select
          Next
        End If

      Case Support.cEnumB.Selection.Department
        'Departments
        If TypeOf mo_ListControl Is ListBox Then
          Dim le_RpId As Support.cEnumR.RpIdentifier
          Dim ls_Table As String

          For ln = 0 To DirectCast(mo_ListControl, ListBox).Items.Count - 1
            le_RpId = CType(DirectCast(mo_ListControl, ListBox).Tag, Support.cEnumR.RpIdentifier)

            ' Maps the report kind in Tag to the table that holds IdDp and to the item member
            ' carrying that table's Id. The literal values 105, 1920 and 1921 are matched as raw
            ' RpIdentifier values alongside the named members.
            Select Case le_RpId
              Case 105, Support.cEnumR.RpIdentifier.PayWeek
                ' Unlike every other report-kind branch, this one reads aPy and takes the item's
                ' IdAux rather than its Id.
                ls_Table = "aPy"
                ln_IdForm = CType(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).IdAux
              Case Support.cEnumR.RpIdentifier.rpTaxableTips, Support.cEnumR.RpIdentifier.rpTaxableTipsAutoAllocate, Support.cEnumR.RpIdentifier.rpFormSalaryHist
                ls_Table = "aEm"
                ln_IdForm = CType(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).Id
              Case 1920, 1921, Support.cEnumR.RpIdentifier.rpCountySIT
                ls_Table = "aRc"
                ln_IdForm = CType(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).Id
              ' rpFormW2 and the four F1099ListType kinds unwrap their own item types, as in the
              ' group branches.
              Case Support.cEnumR.RpIdentifier.rpFormW2
                ls_Table = "aEm"
                Dim lo_Form As New clsRpTX_FormW2.W2ListType
                lo_Form = DirectCast(DirectCast(mo_ListControl, ListBox).Items(ln), clsRpTX_FormW2.W2ListType)
                ln_IdForm = lo_Form.IdEm
              Case Support.cEnumR.RpIdentifier.rpMiscForm, _
                  Support.cEnumR.RpIdentifier.rpFormMmark_t, _
                  Support.cEnumR.RpIdentifier.rpFormAdpt_t, _
                  Support.cEnumR.RpIdentifier.rpFormAdptFll

                ls_Table = "aRc"
                Dim lo_Form As New clsRpTX_Form1099.F1099ListType
                lo_Form = DirectCast(DirectCast(mo_ListControl, ListBox).Items(ln), clsRpTX_Form1099.F1099ListType)
                ln_IdForm = lo_Form.IdRc
              Case Support.cEnumR.RpIdentifier.rpGRAFORD_ExportCheckRegister
                ls_Table = "aRc"
                ln_IdForm = CType(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).Id
              Case Support.cEnumR.RpIdentifier.rpGRAFORD_ExportDeposit
                ls_Table = "aEm"
                ln_IdForm = CType(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).Id
              ' Any report kind not listed above reads IdDp from aEm, keyed by the item's Id.
              Case Else
                ls_Table = "aEm"
                ln_IdForm = CType(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).Id
            End Select
            ' Every branch above assigns ls_Table from a fixed string, so the statement always
            ' reads IdDp for one record of a known table.
            lo_Cmd.CommandText = "SELECT IdDp FROM " & ls_Table & " WHERE Id = " & ln_IdForm
            ' CInt turns a missing row's Nothing into 0, so such a row is selected only when the
            ' picked Id is 0, and a DBNull IdDp throws. Example: with picked Id 5, a record with
            ' IdDp 5 is selected and one with IdDp 3 is deselected.
            DirectCast(mo_ListControl, ListBox).SetSelected(ln, (CInt(lo_Cmd.ExecuteScalar) = ln_Id))
          Next ln

        ElseIf TypeOf mo_ListControl Is ListView Then
          For ln = 0 To DirectCast(mo_ListControl, ListView).Items.Count - 1
            le_SelectFrom = CType(DirectCast(mo_ListControl, ListView).Items(ln).SubItems(1).Text, Support.cEnumB.SelectFrom)

            Select Case le_SelectFrom
              ' In this view branch the record Id comes from sub-item 0, not sub-item 3 as in the
              ' group and job branches; Employee rows look up aPy, while Vendor rows look up aPa.
              Case Support.cEnumB.SelectFrom.Employee
                'get ln_Id for the DB we are working with employee
                ln_IdForm = CInt(DirectCast(mo_ListControl, ListView).Items(ln).SubItems(0).Text)

                lo_Cmd.CommandText = "SELECT IdDp FROM aPy WHERE Id = " & ln_IdForm
                DirectCast(mo_ListControl, ListView).Items(ln).Selected = (CInt(lo_Cmd.ExecuteScalar) = ln_Id)

              Case Support.cEnumB.SelectFrom.Vendor
                'get ln_Id for the DB we are working with vendor
                ln_IdForm = CInt(DirectCast(mo_ListControl, ListView).Items(ln).SubItems(0).Text)

                lo_Cmd.CommandText = "SELECT IdDp FROM aPa WHERE Id = " & ln_IdForm
                DirectCast(mo_ListControl, ListView).Items(ln).Selected = (CInt(lo_Cmd.ExecuteScalar) = ln_Id)

              ' Agency and Other rows are deselected. A SelectFrom value outside the four named
              ' members matches no case here, so that row keeps its current selection.
              Case Support.cEnumB.SelectFrom.Agency, Support.cEnumB.SelectFrom.Other
                DirectCast(mo_ListControl, ListView).Items(ln).Selected = False
            End Select
          Next
        End If

      Case Support.cEnumB.Selection.JobCode
        'Job Code
        If TypeOf mo_ListControl Is ListBox Then
          Dim le_RpId As Support.cEnumR.RpIdentifier
          Dim ls_Table As String

          For ln = 0 To DirectCast(mo_ListControl, ListBox).Items.Count - 1
            le_RpId = CType(DirectCast(mo_ListControl, ListBox).Tag, Support.cEnumR.RpIdentifier)

            ' Same report-kind mapping as the department branch, except that 105 and PayWeek read
            ' aEm with the item's Id instead of aPy with IdAux; the field compared is IdJ1.
            Select Case le_RpId
              Case 105, Support.cEnumR.RpIdentifier.PayWeek
                ls_Table = "aEm"
                ln_IdForm = CType(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).Id
              Case Support.cEnumR.RpIdentifier.rpTaxableTips, Support.cEnumR.RpIdentifier.rpTaxableTipsAutoAllocate, Support.cEnumR.RpIdentifier.rpFormSalaryHist
                ls_Table = "aEm"
                ln_IdForm = CType(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).Id
              Case 1920, 1921, Support.cEnumR.RpIdentifier.rpCountySIT
                ls_Table = "aRc"
                ln_IdForm = CType(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).Id
              Case Support.cEnumR.RpIdentifier.rpFormW2
                ls_Table = "aEm"
                Dim lo_Form As New clsRpTX_FormW2.W2ListType
                lo_Form = DirectCast(DirectCast(mo_ListControl, ListBox).Items(ln), clsRpTX_FormW2.W2ListType)
                ln_IdForm = lo_Form.IdEm
              Case Support.cEnumR.RpIdentifier.rpMiscForm, _
                Support.cEnumR.RpIdentifier.rpFormMmark_t, _
                Support.cEnumR.RpIdentifier.rpFormAdpt_t, _
                Support.cEnumR.RpIdentifier.rpFormAdptFll

                ls_Table = "aRc"
                Dim lo_Form As New clsRpTX_Form1099.F1099ListType
                lo_Form = DirectCast(DirectCast(mo_ListControl, ListBox).Items(ln), clsRpTX_Form1099.F1099ListType)
                ln_IdForm = lo_Form.IdRc
              Case Support.cEnumR.RpIdentifier.rpGRAFORD_ExportCheckRegister
                ls_Table = "aRc"
                ln_IdForm = CType(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).Id
              Case Support.cEnumR.RpIdentifier.rpGRAFORD_ExportDeposit
                ls_Table = "aEm"
                ln_IdForm = CType(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).Id
              Case Else
                ls_Table = "aEm"
                ln_IdForm = CType(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).Id
            End Select
            lo_Cmd.CommandText = "SELECT IdJ1 FROM " & ls_Table & " WHERE Id = " & ln_IdForm
            ' A row is selected when its IdJ1 equals the picked aJ1 Id; as with departments, a
            ' missing record gives 0 and a DBNull field throws.
            DirectCast(mo_ListControl, ListBox).SetSelected(ln, (CInt(lo_Cmd.ExecuteScalar) = ln_Id))
          Next ln

        ElseIf TypeOf mo_ListControl Is ListView Then
          For ln = 0 To DirectCast(mo_ListControl, ListView).Items.Count - 1
            le_SelectFrom = CType(DirectCast(mo_ListControl, ListView).Items(ln).SubItems(1).Text, Support.cEnumB.SelectFrom)

            ' Employee rows read IdJ1 from aEm and Vendor rows read it from aRc, both keyed by
            ' sub-item 3.
            Select Case le_SelectFrom
              Case Support.cEnumB.SelectFrom.Employee
                'get ln_Id for the DB we are working with employee
                ln_IdForm = CInt(DirectCast(mo_ListControl, ListView).Items(ln).SubItems(3).Text)

                lo_Cmd.CommandText = "SELECT IdJ1 FROM aEm WHERE Id = " & ln_IdForm
                DirectCast(mo_ListControl, ListView).Items(ln).Selected = (CInt(lo_Cmd.ExecuteScalar) = ln_Id)

              Case Support.cEnumB.SelectFrom.Vendor
                'get ln_Id for the DB we are working with vendor
                ln_IdForm = CInt(DirectCast(mo_ListControl, ListView).Items(ln).SubItems(3).Text)

                lo_Cmd.CommandText = "SELECT IdJ1 FROM aRc WHERE Id = " & ln_IdForm
                DirectCast(mo_ListControl, ListView).Items(ln).Selected = (CInt(lo_Cmd.ExecuteScalar) = ln_Id)

              ' As with departments, Agency and Other rows are cleared, and rows of unlisted kinds
              ' keep their prior selection.
              Case Support.cEnumB.SelectFrom.Agency, Support.cEnumB.SelectFrom.Other
                DirectCast(mo_ListControl, ListView).Items(ln).Selected = False
            End Select
          Next
        End If

      Case Support.cEnumB.Selection.JobClass
        'Job Class
        If TypeOf mo_ListControl Is ListBox Then
          Dim le_RpId As Support.cEnumR.RpIdentifier
          Dim ls_Table As String

          For ln = 0 To DirectCast(mo_ListControl, ListBox).Items.Count - 1
            le_RpId = CType(DirectCast(mo_ListControl, ListBox).Tag, Support.cEnumR.RpIdentifier)

            ' Same mapping as the job-code branch, now comparing IdJ2 against the picked aJ2 Id. A
            ' report kind added to one of these mappings must be added to the others for every
            ' grouping to treat it alike.
            Select Case le_RpId
              Case 105, Support.cEnumR.RpIdentifier.PayWeek
                ls_Table = "aEm"
                ln_IdForm = CType(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).Id
              Case Support.cEnumR.RpIdentifier.rpTaxableTips, Support.cEnumR.RpIdentifier.rpTaxableTipsAutoAllocate, Support.cEnumR.RpIdentifier.rpFormSalaryHist
                ls_Table = "aEm"
                ln_IdForm = CType(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).Id
              Case 1920, 1921, Support.cEnumR.RpIdentifier.rpCountySIT
                ls_Table = "aRc"
                ln_IdForm = CType(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).Id
              Case Support.cEnumR.RpIdentifier.rpFormW2
                ls_Table = "aEm"
                Dim lo_Form As New clsRpTX_FormW2.W2ListType
                lo_Form = DirectCast(DirectCast(mo_ListControl, ListBox).Items(ln), clsRpTX_FormW2.W2ListType)
                ln_IdForm = lo_Form.IdEm
              Case Support.cEnumR.RpIdentifier.rpMiscForm, _
                Support.cEnumR.RpIdentifier.rpFormMmark_t, _
                Support.cEnumR.RpIdentifier.rpFormAdpt_t, _
                Support.cEnumR.RpIdentifier.rpFormAdptFll

                ls_Table = "aRc"
                Dim lo_Form As New clsRpTX_Form1099.F1099ListType
                lo_Form = DirectCast(DirectCast(mo_ListControl, ListBox).Items(ln), clsRpTX_Form1099.F1099ListType)
                ln_IdForm = lo_Form.IdRc
              Case Support.cEnumR.RpIdentifier.rpGRAFORD_ExportCheckRegister
                ls_Table = "aRc"
                ln_IdForm = CType(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).Id
              Case Support.cEnumR.RpIdentifier.rpGRAFORD_ExportDeposit
                ls_Table = "aEm"
                ln_IdForm = CType(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).Id
              Case Else
                ls_Table = "aEm"
                ln_IdForm = CType(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).Id
            End Select
            lo_Cmd.CommandText = "SELECT IdJ2 FROM " & ls_Table & " WHERE Id = " & ln_IdForm
            ' The row is selected on equality with the picked Id and deselected otherwise, with a
            ' missing record read as 0.
            DirectCast(mo_ListControl, ListBox).SetSelected(ln, (CInt(lo_Cmd.ExecuteScalar) = ln_Id))
          Next ln

        ElseIf TypeOf mo_ListControl Is ListView Then
          For ln = 0 To DirectCast(mo_ListControl, ListView).Items.Count - 1
            le_SelectFrom = CType(DirectCast(mo_ListControl, ListView).Items(ln).SubItems(1).Text, Support.cEnumB.SelectFrom)

            ' View rows follow the job-code pattern with IdJ2: sub-item 3 holds the Id, Employee
            ' rows read aEm and Vendor rows read aRc.
            Select Case le_SelectFrom
              Case Support.cEnumB.SelectFrom.Employee
                'get ln_Id for the DB we are working with employee
                ln_IdForm = CInt(DirectCast(mo_ListControl, ListView).Items(ln).SubItems(3).Text)

                lo_Cmd.CommandText = "SELECT IdJ2 FROM aEm WHERE Id = " & ln_IdForm
                DirectCast(mo_ListControl, ListView).Items(ln).Selected = (CInt(lo_Cmd.ExecuteScalar) = ln_Id)

              Case Support.cEnumB.SelectFrom.Vendor
                'get ln_Id for the DB we are working with vendor
                ln_IdForm = CInt(DirectCast(mo_ListControl, ListView).Items(ln).SubItems(3).Text)

                lo_Cmd.CommandText = "SELECT IdJ2 FROM aRc WHERE Id = " & ln_IdForm
                DirectCast(mo_ListControl, ListView).Items(ln).Selected = (CInt(lo_Cmd.ExecuteScalar) = ln_Id)

              Case Support.cEnumB.SelectFrom.Agency, Support.cEnumB.SelectFrom.Other
                DirectCast(mo_ListControl, ListView).Items(ln).Selected = False
            End Select
          Next
        End If

      Case Support.cEnumB.Selection.JobCategory
        'Job Category
        If TypeOf mo_ListControl Is ListBox Then
          Dim le_RpId As Support.cEnumR.RpIdentifier
          Dim ls_Table As String

          For ln = 0 To DirectCast(mo_ListControl, ListBox).Items.Count - 1
            le_RpId = CType(DirectCast(mo_ListControl, ListBox).Tag, Support.cEnumR.RpIdentifier)

            ' Same mapping once more, this time for IdJ3 against the picked aJ3 Id.
            Select Case le_RpId
              Case 105, Support.cEnumR.RpIdentifier.PayWeek
                ls_Table = "aEm"
                ln_IdForm = CType(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).Id
              Case Support.cEnumR.RpIdentifier.rpTaxableTips, Support.cEnumR.RpIdentifier.rpTaxableTipsAutoAllocate, Support.cEnumR.RpIdentifier.rpFormSalaryHist
                ls_Table = "aEm"
                ln_IdForm = CType(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).Id
              Case 1920, 1921, Support.cEnumR.RpIdentifier.rpCountySIT
                ls_Table = "aRc"
                ln_IdForm = CType(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).Id
              Case Support.cEnumR.RpIdentifier.rpFormW2
                ls_Table = "aEm"
                Dim lo_Form As New clsRpTX_FormW2.W2ListType
                lo_Form = DirectCast(DirectCast(mo_ListControl, ListBox).Items(ln), clsRpTX_FormW2.W2ListType)
                ln_IdForm = lo_Form.IdEm
              Case Support.cEnumR.RpIdentifier.rpMiscForm, _
                Support.cEnumR.RpIdentifier.rpFormMmark_t, _
                Support.cEnumR.RpIdentifier.rpFormAdpt_t, _
                Support.cEnumR.RpIdentifier.rpFormAdptFll

                ls_Table = "aRc"
                Dim lo_Form As New clsRpTX_Form1099.F1099ListType
                lo_Form = DirectCast(DirectCast(mo_ListControl, ListBox).Items(ln), clsRpTX_Form1099.F1099ListType)
                ln_IdForm = lo_Form.IdRc
              Case Support.cEnumR.RpIdentifier.rpGRAFORD_ExportCheckRegister
                ls_Table = "aRc"
                ln_IdForm = CType(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).Id
              Case Support.cEnumR.RpIdentifier.rpGRAFORD_ExportDeposit
                ls_Table = "aEm"
                ln_IdForm = CType(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).Id
              Case Else
                ls_Table = "aEm"
                ln_IdForm = CType(DirectCast(mo_ListControl, ListBox).Items(ln), cListItem).Id
            End Select
            lo_Cmd.CommandText = "SELECT IdJ3 FROM " & ls_Table & " WHERE Id = " & ln_IdForm
            ' The row is selected on equality with the picked Id and deselected otherwise, with a
            ' missing record read as 0.
            DirectCast(mo_ListControl, ListBox).SetSelected(ln, (CInt(lo_Cmd.ExecuteScalar) = ln_Id))
          Next ln

        ElseIf TypeOf mo_ListControl Is ListView Then
          For ln = 0 To DirectCast(mo_ListControl, ListView).Items.Count - 1
            le_SelectFrom = CType(DirectCast(mo_ListControl, ListView).Items(ln).SubItems(1).Text, Support.cEnumB.SelectFrom)

            ' View rows repeat the job-code pattern with IdJ3; rows of unlisted kinds keep their
            ' prior selection.
            Select Case le_SelectFrom
              Case Support.cEnumB.SelectFrom.Employee
                'get ln_Id for the DB we are working with employee
                ln_IdForm = CInt(DirectCast(mo_ListControl, ListView).Items(ln).SubItems(3).Text)

                lo_Cmd.CommandText = "SELECT IdJ3 FROM aEm WHERE Id = " & ln_IdForm
                DirectCast(mo_ListControl, ListView).Items(ln).Selected = (CInt(lo_Cmd.ExecuteScalar) = ln_Id)

              Case Support.cEnumB.SelectFrom.Vendor
                'get ln_Id for the DB we are working with vendor
                ln_IdForm = CInt(DirectCast(mo_ListControl, ListView).Items(ln).SubItems(3).Text)

                lo_Cmd.CommandText = "SELECT IdJ3 FROM aRc WHERE Id = " & ln_IdForm
                DirectCast(mo_ListControl, ListView).Items(ln).Selected = (CInt(lo_Cmd.ExecuteScalar) = ln_Id)

              Case Support.cEnumB.SelectFrom.Agency, Support.cEnumB.SelectFrom.Other
                DirectCast(mo_ListControl, ListView).Items(ln).Selected = False
            End Select
          Next
        End If
    End Select

  End Sub

End Class
