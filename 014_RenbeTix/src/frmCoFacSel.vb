' Shows, as an MDI child, one list of company payroll setup records chosen by the PayrollFactor
' passed in: incomes, taxes, deductions, leave types, checking accounts, 1099 compensations, or
' 1099 taxes and deductions. The user can add, modify, delete and reorder them. Display maps the
' factor to a table and a sort-setting key. FillList then queries that table into lst as cListItem
' entries, filtered by status, record type and the factor's TaxDed or FormType column. Add and
' Modify open the matching edit dialog and, on OK, store the returned Id in mi_IdSelected so
' FillList can reselect that row. Delete hands off to per-type routines that count references
' before deleting or hiding a record, and Save, run from OK, writes the on-screen order back to
' ListPosition and stores the Title-sort choice.
Option Strict On
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports RenbeTix.Database
Imports RenbeTix.Check
Imports RenbeTix.Support

Public Class frmCoFacSel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The factor is stored first because Display, called at the end, and FillList both read it.
    ''' The form therefore comes out of New already titled and filled, which requires
    ''' go_Permissions, go_Program, go_Company and fMain to be set up before any instance is built.
    ''' </summary>
    Public Sub New(ByVal ae_PyFactor As cEnumB.PayrollFactor)
        MyBase.New()

        me_PyFactor = ae_PyFactor

        ' Only an empty default slot gets filled here; a second form built with New while a
        ' default exists leaves the slot pointing at the first one.
        If m_vb6FormDefInstance Is Nothing Then
            ' This flag is True only while the DefInstance getter is running New, so the form
            ' under construction becomes the default instance.
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' If reading the entry point throws, for example when EntryPoint is Nothing, the
                ' empty Catch swallows it and the slot stays empty.
                Try
                    ' The start-up form is its own default instance
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Making the form an MDI child of fMain and then filling it here means the caller only has
        ' to show it.
        Me.MdiParent = fMain
        Call Display()

    End Sub

    ''' <summary>
    ''' There is one shared slot for the default instance, and it serves every PayrollFactor alike.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As frmCoFacSel
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' Returns the stored form and builds a new one only when the slot is empty or its form has
    ''' been disposed. The factor argument is used only for that build. If an Income list is still
    ''' alive, DefInstance(Tax) returns that Income form unchanged. Set replaces the slot, and
    ''' setting Nothing makes the next Get build afresh.
    ''' </summary>
    Public Shared Property DefInstance(ByVal ae_PyFactor As cEnumB.PayrollFactor) As frmCoFacSel
        Get
            ' IsDisposed lets a form that was closed and disposed be replaced by a fresh one,
            ' instead of handing back an object whose controls are gone.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New frmCoFacSel(ae_PyFactor)
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As frmCoFacSel)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' True when the user holds the CoSetup permission. It gates the sort box, OK, Add, Delete and
    ''' the reorder buttons, while Modify stays usable and is captioned "View..." instead.
    ''' </summary>
    Private mb_CanModify As Boolean
    ''' <summary>
    ''' Id of the row FillList should reselect after a reload; 0 means select the first row.
    ''' </summary>
    Private mi_IdSelected As Integer = 0
    Private me_PyFactor As cEnumB.PayrollFactor
    ''' <summary>
    ''' Table that FillList reads and Save updates. Several factors share one table (aCoDed, aCoCmp,
    ''' aCoTax) and are separated only by FillList's extra WHERE terms.
    ''' </summary>
    Private ms_Table As String
    ''' <summary>
    ''' Key, under the "Program" company setting, that holds the Title-sort choice for this factor
    ''' as "True" or "False".
    ''' </summary>
    Private ms_Sort As String

    ''' <summary>
    ''' Guard read by FillList. It stays False until Display has set ms_Table, so a CheckedChanged
    ''' raised while chk is being set cannot run a query against an empty table name.
    ''' </summary>
    Private mb_FillFlag As Boolean

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    Public Sub Display()

        Dim ls_Sort As String

        mb_FillFlag = False

        ' Read once per Display. A permission change made while the form is open takes effect only
        ' on the next Display.
        mb_CanModify = go_Permissions.Checked(cEnumB.UserPermission.CoSetup)

        ' Each factor sets the window title, table, sort key and whether grpTech may appear.
        ' grpTech can show only for Income, Tax, Deduction and Leave, the same four factors
        ' btnTechSupport_Click maps to reports, and only for tech support users.
        Select Case me_PyFactor
            Case cEnumB.PayrollFactor.Income
                Text = " Company Income List"
                ms_Table = "aCoInc"
                ms_Sort = "Company Income Sort"
                grpTech.Visible = go_Program.TechSupport
            Case cEnumB.PayrollFactor.Tax
                Text = " Company Tax List"
                ' Taxes and deductions share aCoDed. FillList keeps them apart with the TaxDed
                ' column, and Save keeps their ListPosition ranges apart.
                ms_Table = "aCoDed"
                ms_Sort = "Company Tax Sort"
                grpTech.Visible = go_Program.TechSupport
            Case cEnumB.PayrollFactor.Deduction
                Text = " Company Deduction List"
                ms_Table = "aCoDed"
                ms_Sort = "Company Deduction Sort"
                grpTech.Visible = go_Program.TechSupport
            Case cEnumB.PayrollFactor.CheckingAccount
                Text = " Checking Accounts"
                ms_Table = "aCkAct"
                ms_Sort = "Checking Account Sort"
                grpTech.Visible = False
            Case cEnumB.PayrollFactor.Leave
                Text = " Leave Types"
                ms_Table = "aCoLv"
                ms_Sort = "Leave Type Sort"
                grpTech.Visible = go_Program.TechSupport
            Case cEnumB.PayrollFactor.CompensationMisc
                Text = " Form 1099-MISC Compensations"
                ms_Table = "aCoCmp"
                ms_Sort = "Company 1099-MISC Sort"
                grpTech.Visible = False
            Case cEnumB.PayrollFactor.CompensationDiv
                Text = " Form 1099-DIV Compensations"
                ' All four 1099 compensation lists share aCoCmp and are separated by FormType in
                ' FillList.
                ms_Table = "aCoCmp"
                ms_Sort = "Company 1099-DIV Sort"
                grpTech.Visible = False
            Case cEnumB.PayrollFactor.CompensationInt
                Text = " Form 1099-INT Compensations"
                ms_Table = "aCoCmp"
                ms_Sort = "Company 1099-INT Sort"
                grpTech.Visible = False
            Case cEnumB.PayrollFactor.CompensationR
                Text = " Form 1099-R Compensations"
                ms_Table = "aCoCmp"
                ms_Sort = "Company 1099-R Sort"
                grpTech.Visible = False
            Case cEnumB.PayrollFactor.Tax1099
                Text = " Form 1099 Taxes"
                ' Form 1099 taxes and deductions share aCoTax and are separated by TaxDed.
                ms_Table = "aCoTax"
                ms_Sort = "Company 1099 Tax Sort"
                grpTech.Visible = False
            Case cEnumB.PayrollFactor.Deduction1099
                Text = " Form 1099 Deductions"
                ms_Table = "aCoTax"
                ms_Sort = "Company 1099 Deduction Sort"
                grpTech.Visible = False
        End Select

        ' The setting defaults to "False", and CBool turns the stored "True"/"False" text into the
        ' check state. Assigning chk.Checked can raise CheckedChanged, which calls FillList. With
        ' mb_FillFlag still False that call returns at once, so the list is loaded only once, just
        ' below.
        ls_Sort = go_Company.GetSetting("Program", ms_Sort, "False")
        chk.Checked = CBool(ls_Sort)

        ' ms_Table and ms_Sort are now known, so the guard is lifted before the single initial
        ' load.
        mb_FillFlag = True
        FillList()

        '& Set field status
        lblTS_Count.Visible = go_Program.TechSupport
        lblTS_CountData.Visible = go_Program.TechSupport
        chk.Enabled = mb_CanModify
        btnOK.Enabled = mb_CanModify

        ' Moving rows up or down only has meaning when the list follows ListPosition. Under Title
        ' order these buttons stay disabled, the same rule chk_CheckedChanged applies.
        rptUp.Enabled = (Not chk.Checked) And mb_CanModify
        rptDown.Enabled = (Not chk.Checked) And mb_CanModify

    End Sub

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    Private Sub FillList()

        Dim lo_Cmd As System.Data.OleDb.OleDbCommand
        Dim lo_Rdr As System.Data.OleDb.OleDbDataReader
        Dim ls_Sql As String
        Dim li_I As Integer

        ' Returns without touching lst while Display is still setting up.
        If Not mb_FillFlag Then Exit Sub

        ' Load the contents of this list box
        ls_Sql = "SELECT Id, Title FROM " & ms_Table & " "
        ' Tech support sees Active and Hidden rows, and everyone else sees only Active ones.
        ' Hidden is the status the delete routines give a record they keep for history, so such
        ' records stay visible to tech support only.
        If go_Program.TechSupport Then
            ls_Sql &= "WHERE (Status = " & cEnum.Status.Active & " OR Status = " & cEnum.Status.Hidden & ") "
        Else
            ls_Sql &= "WHERE Status = " & cEnum.Status.Active & " "
        End If
        ' These terms narrow a shared table to this list. For Deduction with the box cleared, a
        ' non-tech user gets "SELECT Id, Title FROM aCoDed WHERE Status = <Active> AND TaxDed =
        ' <Ded> AND RecordType <> <PreDefined> ORDER BY ListPosition".
        Select Case me_PyFactor
            Case cEnumB.PayrollFactor.Tax
                ls_Sql &= "AND TaxDed = " & cEnum.TaxDed.Tax & " "
            Case cEnumB.PayrollFactor.Deduction
                ls_Sql &= "AND TaxDed = " & cEnum.TaxDed.Ded & " "
            Case cEnumB.PayrollFactor.CompensationMisc
                ls_Sql &= "AND FormType = " & cEnum.Form1099Type.Misc & " "
            Case cEnumB.PayrollFactor.CompensationDiv
                ls_Sql &= "AND FormType = " & cEnum.Form1099Type.Div & " "
                ls_Sql &= "AND Anchor <> " & 21 & " "
            Case cEnumB.PayrollFactor.CompensationInt
                ls_Sql &= "AND FormType = " & cEnum.Form1099Type.Int & " "
            Case cEnumB.PayrollFactor.CompensationR
                ls_Sql &= "AND FormType = " & cEnum.Form1099Type.R & " "
            Case cEnumB.PayrollFactor.Tax1099
                ls_Sql &= "AND TaxDed = " & cEnum.TaxDed.Tax & " "
            Case cEnumB.PayrollFactor.Deduction1099
                ls_Sql &= "AND TaxDed = " & cEnum.TaxDed.Ded & " "
        End Select
        ' Rows of the PreDefined record type are left out for everyone but tech support.
        If Not go_Program.TechSupport Then
            ls_Sql &= "AND RecordType <> " & cEnum.RecordType.PreDefined & " "
        End If
        ' The check box chooses alphabetical order by Title; otherwise rows follow the stored
        ' ListPosition that Save writes.
        If chk.Checked Then
            ls_Sql = ls_Sql & "ORDER BY Title"
        Else
            ls_Sql = ls_Sql & "ORDER BY ListPosition"
        End If

        Try
            lo_Cmd = New System.Data.OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
            lo_Rdr = lo_Cmd.ExecuteReader

            ' lst shows each cListItem's Display member, while the Id travels with the item for
            ' Modify, Delete, Save and reselection.
            lst.DisplayMember = "Display"
            ' The clear happens only after ExecuteReader succeeds, so a query that fails leaves
            ' the previous rows in lst.
            lst.Items.Clear()

            While lo_Rdr.Read
                ' A null Title or Id in a row makes CStr or CInt throw, which lands in the Catch
                ' and leaves lst with the rows read so far.
                lst.Items.Add(New cListItem(CStr(lo_Rdr("Title")), CInt(lo_Rdr("Id"))))
            End While
            lo_Rdr.Close()
        Catch ex As Exception
            ' The error is shown as the full exception text, and the method then sets the
            ' selection and buttons from whatever lst now holds.
            MsgBox(ex.ToString)
        End Try

        ' Check the count (select last item selected)
        If lst.Items.Count > 0 Then
            ' With no remembered Id the first row is selected. Otherwise the list is searched by
            ' Id: after modifying Id 57, which now sits at index 4, index 4 is selected. An Id no
            ' longer listed, such as one just hidden from a non-tech user, falls through to row 0
            ' below.
            If mi_IdSelected = 0 Then
                lst.SelectedIndex = 0
            Else
                For li_I = 0 To lst.Items.Count - 1
                    If CType(lst.Items(li_I), cListItem).Id = mi_IdSelected Then
                        lst.SelectedIndex = li_I
                        Exit For
                    End If
                Next li_I
            End If
            If lst.SelectedIndex = -1 Then lst.SelectedIndex = 0
            lst.Enabled = True
            ' Add and Delete need the permission. Modify stays enabled whenever rows exist, and
            ' its caption tells the user whether the dialog edits or only views.
            btnAdd.Enabled = mb_CanModify
            btnDelete.Enabled = mb_CanModify
            btnModify.Enabled = True
            If mb_CanModify Then
                btnModify.Text = "Modify..."
            Else
                btnModify.Text = "View..."
            End If
        Else
            ' With an empty list there is nothing to select. Add stays available to permitted
            ' users so the first record can be created, but lst, Delete and Modify are disabled.
            lst.Enabled = False
            btnAdd.Enabled = mb_CanModify
            btnDelete.Enabled = False
            btnModify.Enabled = False
        End If
        ' The row count is shown only to tech support, since Display hides this label otherwise.
        lblTS_CountData.Text = CStr(lst.Items.Count)

    End Sub

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    Private Sub Save()

        ' Save the titles and the sort for this individual

        Dim lo_Cmd As System.Data.OleDb.OleDbCommand
        Dim ls_Sql As String
        Dim li_I As Integer
        Dim li_ListPosition As Integer
        Dim lo_Item As cListItem

        lo_Item = CType(lst.SelectedItem, cListItem)
        ' Stores the Title-sort choice as "True" or "False", the form Display reads back with
        ' CBool.
        go_Company.SaveSetting("Program", ms_Sort, CStr(chk.Checked))

        ' Save the list in order of the list
        For li_I = 0 To lst.Items.Count - 1
            ' Deductions share aCoDed with taxes. The third deduction (index 2) is saved as 10002,
            ' while the Tax list writes 0, 1, 2 and so on, so the two ranges do not collide in one
            ' ListPosition column.
            If me_PyFactor = cEnumB.PayrollFactor.Deduction Then
                li_ListPosition = li_I + 10000
            Else
                li_ListPosition = li_I
            End If
            ls_Sql = "UPDATE " & ms_Table & _
                "  SET ListPosition = " & li_ListPosition & _
                " WHERE Id =" & CType(lst.Items(li_I), cListItem).Id
            lo_Cmd = New System.Data.OleDb.OleDbCommand(ls_Sql, go_Company.Connection)
            ' No Try surrounds these updates, so a failed UPDATE raises out of Save and
            ' btnOK_Click never reaches Close. Rows before the failing one keep their new
            ' positions.
            lo_Cmd.ExecuteNonQuery()
        Next

    End Sub

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    '& Button Handlers

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Saving must come before Close. Cancel skips it, so a reordering made only in lst, and a
        ' changed sort choice, are dropped.
        Call Save()
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Closing without Save discards any move made with the up and down buttons and any change
        ' to the sort box.
        Me.Close()

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        Call Add()

    End Sub

    ''' <summary>
    ''' Also handles double-clicks on lst. FillList selects a row whenever lst has items and
    ''' disables lst and this button when it is empty, so SelectedItem is set whenever either event
    ''' can fire.
    ''' </summary>
    Private Sub btnModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModify.Click, lst.DoubleClick

        Dim lo_Item As cListItem
        lo_Item = CType(lst.SelectedItem, cListItem)

        ' Save the ID
        mi_IdSelected = lo_Item.Id

        ' Remembering the Id first means that even a cancelled dialog leaves the same row selected
        ' on the next reload.
        Call Modify(lo_Item.Id)

    End Sub

    ''' <summary>
    ''' Delete is disabled on an empty list, so a selected item exists here. The Id is remembered
    ''' before deleting, so a row that is only hidden and still listed is reselected after the
    ''' reload.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Dim lo_Item As cListItem

        lo_Item = CType(lst.SelectedItem, cListItem)

        ' Save the ID
        mi_IdSelected = lo_Item.Id

        'Calls Delete Function
        Call Delete(lo_Item.Id)

    End Sub

    ''' <summary>
    ''' Moves the selected row up one place by removing it and reinserting it one index lower. From
    ''' index 2 it is removed, inserted at 1, and the selection follows it. The change exists only
    ''' in lst until OK runs Save.
    ''' </summary>
    Private Sub rptUp_Fire() Handles rptUP.Click

        Dim li_First As Integer
        Dim lo_Item As cListItem

        ' Pick up the first selected item
        li_First = lst.SelectedIndex
        ' With no selection there is nothing to move.
        If li_First < 0 Then Exit Sub

        lo_Item = CType(lst.Items(lst.SelectedIndex), cListItem)

        ' Check if we need to do anything
        li_First = li_First - 1
        ' The top row (index 0) cannot go higher, so the user only hears a beep.
        If li_First >= 0 Then
            ' Move the item
            lst.Items.RemoveAt(lst.SelectedIndex)
            lst.Items.Insert(li_First, lo_Item)
            lst.SelectedIndex = li_First
        Else
            Beep()
        End If
        Exit Sub

    End Sub

    ''' <summary>
    ''' Mirrors rptUp_Fire in the other direction. With 5 rows and index 4 selected, the target
    ''' index 5 is past the last row, so it beeps.
    ''' </summary>
    Private Sub rptDown_Fire() Handles rptDown.Click

        Dim li_First As Integer
        Dim lo_Item As cListItem

        ' Pick up the first selected item
        li_First = lst.SelectedIndex
        If li_First < 0 Then Exit Sub

        lo_Item = CType(lst.Items(lst.SelectedIndex), cListItem)

        ' Check if we need to do anything
        li_First = li_First + 1
        If li_First <= lst.Items.Count - 1 Then
            ' Move the item
            lst.Items.RemoveAt(lst.SelectedIndex)
            lst.Items.Insert(li_First, lo_Item)
            lst.SelectedIndex = li_First
        Else
            Beep()
        End If
        Exit Sub

    End Sub

    ''' <summary>
    ''' Each factor builds a blank record object and opens its edit dialog modally. On OK the
    ''' dialog's Id becomes mi_IdSelected and FillList reloads, so the new row comes up selected. On
    ''' Cancel the list is left untouched.
    ''' </summary>
    Private Sub Add()

        Dim li_NewId As Integer
        Dim lo_CkAct As cCkAct
        Dim lfrmCkAct As frmCkActMod
        Dim lfrmCoInc As frmCoIncMod
        Dim lo_CoInc As clsCoInc
        Dim lfrmCoDed As frmCoDedMod
        Dim lo_CoDed As clsCoDed
        Dim lfrmCoCmp As frmCoCmpMod
        Dim lo_CoCmp As clsCoCmp
        Dim lfrmCoTax As frmCoTaxMod
        Dim lo_CoTax As clsCoTax
        Dim lfrmCoLv As frmCoLvMod
        Dim lo_CoLv As clsCoLv
        Dim le_TaxDed As cEnum.TaxDed

        Select Case me_PyFactor

            Case cEnumB.PayrollFactor.CheckingAccount

                ' Create a Checking Account Object
                lo_CkAct = New cCkAct(go_Company.Connection)

                ' Create a Form to view the Checking Account object
                lfrmCkAct = New frmCkActMod(lo_CkAct)
                If lfrmCkAct.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    mi_IdSelected = lfrmCkAct.Id
                    FillList()
                End If

            Case cEnumB.PayrollFactor.Income

                ' Create a Income object
                lo_CoInc = New clsCoInc()

                ' Create a Form to view the Income object
                lfrmCoInc = New frmCoIncMod(lo_CoInc)
                If lfrmCoInc.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    mi_IdSelected = lfrmCoInc.Id
                    FillList()
                End If

            Case cEnumB.PayrollFactor.Leave

                ' Create a Leave object
                lo_CoLv = New clsCoLv()

                ' Create a Form to view the Leave object
                lfrmCoLv = New frmCoLvMod(lo_CoLv)
                If lfrmCoLv.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    mi_IdSelected = lfrmCoLv.Id
                    FillList()
                End If

            Case cEnumB.PayrollFactor.Deduction, cEnumB.PayrollFactor.Tax

                Try
                    ' The returned Id is not used; only a failure matters. The catch reports any
                    ' exception raised by this check as a full list, and nothing after it runs.
                    li_NewId = cDbCompany.Find_NextIdCoDed(go_Company.Connection)   ' Checks to see if the list is full
                Catch ex As Exception
                    MessageBox.Show("You have entered the maximum number of taxes and deductions.  You must delete a tax or deduction before you can add any more.", "Tax and Deduction List Full", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End Try

                    ' One class and dialog serve both lists, so the factor picks TaxDed. That
                    ' keeps the new record inside this list's TaxDed filter in FillList.
                    If me_PyFactor = cEnumB.PayrollFactor.Tax Then
                        le_TaxDed = cEnum.TaxDed.Tax
                    Else
                        le_TaxDed = cEnum.TaxDed.Ded
                    End If

                    ' Create a CoDed object (tax or ded)
                    lo_CoDed = New clsCoDed(le_TaxDed)

                    ' Create a Form to view the CoDed object
                    lfrmCoDed = New frmCoDedMod(lo_CoDed)
                    If lfrmCoDed.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                        mi_IdSelected = lfrmCoDed.Id
                        FillList()
                    End If

            Case cEnumB.PayrollFactor.CompensationMisc

                ' Create a Compensation object
                lo_CoCmp = New clsCoCmp(cEnum.Form1099Type.Misc)

                ' Create a Form to view the Compensation object
                lfrmCoCmp = New frmCoCmpMod(lo_CoCmp)
                If lfrmCoCmp.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    mi_IdSelected = lfrmCoCmp.Id
                    FillList()
                End If

            Case cEnumB.PayrollFactor.CompensationDiv

                ' Create a Compensation object
                lo_CoCmp = New clsCoCmp(cEnum.Form1099Type.Div)

                ' Create a Form to view the Compensation object
                lfrmCoCmp = New frmCoCmpMod(lo_CoCmp)
                If lfrmCoCmp.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    mi_IdSelected = lfrmCoCmp.Id
                    FillList()
                End If

            Case cEnumB.PayrollFactor.CompensationInt

                ' Create a Compensation object
                lo_CoCmp = New clsCoCmp(cEnum.Form1099Type.Int)

                ' Create a Form to view the Compensation object
                lfrmCoCmp = New frmCoCmpMod(lo_CoCmp)
                If lfrmCoCmp.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    mi_IdSelected = lfrmCoCmp.Id
                    FillList()
                End If

            Case cEnumB.PayrollFactor.CompensationR

                ' Create a Compensation object
                lo_CoCmp = New clsCoCmp(cEnum.Form1099Type.R)

                ' Create a Form to view the Compensation object
                lfrmCoCmp = New frmCoCmpMod(lo_CoCmp)
                If lfrmCoCmp.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    mi_IdSelected = lfrmCoCmp.Id
                    FillList()
                End If

            Case cEnumB.PayrollFactor.Tax1099, cEnumB.PayrollFactor.Deduction1099

                ' Same capacity check as the Tax/Deduction case, against aCoTax. The returned Id
                ' is not used, and any exception is taken to mean the list is full, which ends
                ' Add.
                Try
                    li_NewId = cDbCompany.Find_NextIdCoTax(go_Company.Connection)   ' Checks to see if the list is full
                Catch ex As Exception
                    MessageBox.Show("You have already entered the maximum number of taxes and deductions.  You must delete a tax or deduction before you can add any more.", "Tax and Deduction List Full", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End Try

                    ' TaxDed follows the factor so the new record falls under this list's filter
                    ' in FillList.
                    If me_PyFactor = cEnumB.PayrollFactor.Tax1099 Then
                        le_TaxDed = cEnum.TaxDed.Tax
                    Else
                        le_TaxDed = cEnum.TaxDed.Ded
                    End If

                    ' Create a CoTax object (tax or ded)
                    lo_CoTax = New clsCoTax(le_TaxDed)

                    ' Create a Form to view the CoTax object
                    lfrmCoTax = New frmCoTaxMod(lo_CoTax)
                    If lfrmCoTax.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                        mi_IdSelected = lfrmCoTax.Id
                        FillList()
                    End If

        End Select

    End Sub

    ''' <summary>
    ''' Loads the existing record by Id and opens the same dialogs Add uses. Because the Id alone
    ''' names the record, the four compensation factors share one case, as do Tax and Deduction and
    ''' the two 1099 tax factors. On OK the list reloads with that Id selected.
    ''' </summary>
    Private Sub Modify(ByVal ai_Id As Integer)

        Dim lo_CkAct As cCkAct
        Dim lfrmCkAct As frmCkActMod
        Dim lfrmCoInc As frmCoIncMod
        Dim lo_CoInc As clsCoInc
        Dim lfrmCoDed As frmCoDedMod
        Dim lo_CoDed As clsCoDed
        Dim lfrmCoCmp As frmCoCmpMod
        Dim lo_CoCmp As clsCoCmp
        Dim lfrmCoTax As frmCoTaxMod
        Dim lo_CoTax As clsCoTax
        Dim lfrmCoLv As frmCoLvMod
        Dim lo_CoLv As clsCoLv

        Select Case me_PyFactor

            Case cEnumB.PayrollFactor.Income

                ' Create a Income object
                lo_CoInc = New clsCoInc(ai_Id)

                ' Create a Form to view the Income object
                lfrmCoInc = New frmCoIncMod(lo_CoInc)
                If lfrmCoInc.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    mi_IdSelected = lfrmCoInc.Id
                    FillList()
                End If

            Case cEnumB.PayrollFactor.Leave

                ' Create a Leave object
                lo_CoLv = New clsCoLv(ai_Id)

                ' Create a Form to view the Leave object
                lfrmCoLv = New frmCoLvMod(lo_CoLv)
                If lfrmCoLv.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    mi_IdSelected = lfrmCoLv.Id
                    FillList()
                End If

            Case cEnumB.PayrollFactor.CheckingAccount

                ' Create a Checking Account Object
                lo_CkAct = New cCkAct(go_Company.Connection, ai_Id)

                'Create a Form to view the Checking Account object
                lfrmCkAct = New frmCkActMod(lo_CkAct)
                If lfrmCkAct.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    mi_IdSelected = lfrmCkAct.Id
                    FillList()
                End If

            Case cEnumB.PayrollFactor.Deduction, cEnumB.PayrollFactor.Tax

                ' Create a CoDed object (tax or ded)
                lo_CoDed = New clsCoDed(ai_Id)

                ' Create a Form to view the CoDed object
                lfrmCoDed = New frmCoDedMod(lo_CoDed)
                If lfrmCoDed.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    mi_IdSelected = lfrmCoDed.Id
                    FillList()
                End If

            Case cEnumB.PayrollFactor.CompensationMisc, cEnumB.PayrollFactor.CompensationDiv, cEnumB.PayrollFactor.CompensationInt, cEnumB.PayrollFactor.CompensationR

                ' Create a Compensation object
                lo_CoCmp = New clsCoCmp(ai_Id)

                ' Create a Form to view the Compensation object
                lfrmCoCmp = New frmCoCmpMod(lo_CoCmp)
                If lfrmCoCmp.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    mi_IdSelected = lfrmCoCmp.Id
                    FillList()
                End If

            Case cEnumB.PayrollFactor.Tax1099, cEnumB.PayrollFactor.Deduction1099

                ' Create a CoTax object (tax or ded)
                lo_CoTax = New clsCoTax(ai_Id)

                ' Create a Form to view the CoTax object
                lfrmCoTax = New frmCoTaxMod(lo_CoTax)
                If lfrmCoTax.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    mi_IdSelected = lfrmCoTax.Id
                    FillList()
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Routes to the per-type delete routine. Checking accounts are handled inline with a plain
    ''' confirmation and no reference counts.
    ''' </summary>
    Private Sub Delete(ByVal ai_Id As Integer)

        Select Case me_PyFactor
            Case cEnumB.PayrollFactor.Income
                Call DeleteInc(ai_Id)
            Case cEnumB.PayrollFactor.Deduction, cEnumB.PayrollFactor.Tax
                Call DeleteDed(ai_Id)
            Case cEnumB.PayrollFactor.Leave
                Call DeleteLv(ai_Id)
            Case cEnumB.PayrollFactor.CheckingAccount
                Dim lo_Bok As cCkAct
                Dim ldlg_Result As DialogResult

                ' Create a CkAct object
                lo_Bok = New cCkAct(go_Company.Connection, ai_Id)

                ' Button2, "No", is the default, so pressing Enter cancels.
                ldlg_Result = MessageBox.Show("Are you sure?", "Delete Checking Account", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2)

                If ldlg_Result = System.Windows.Forms.DialogResult.Yes Then
                    lo_Bok.Delete(go_Company.Connection)
                    Call FillList()
                End If
            Case cEnumB.PayrollFactor.CompensationMisc, cEnumB.PayrollFactor.CompensationDiv, cEnumB.PayrollFactor.CompensationInt, cEnumB.PayrollFactor.CompensationR
                Call DeleteCmp(ai_Id)
            Case cEnumB.PayrollFactor.Tax1099, cEnumB.PayrollFactor.Deduction1099
                Call DeleteTax(ai_Id)
        End Select

    End Sub

    ''' <summary>
    ''' Three counts decide the outcome. Employee setups (aEmInc) and payroll rows in active
    ''' payrolls block deletion. All payroll rows (aPyInc) only choose between hiding and deleting
    ''' once deletion is allowed.
    ''' </summary>
    Private Sub DeleteInc(ByVal ai_Id As Integer)

        'This deletes an income listing

        Dim lo_Cmd As System.Data.OleDb.OleDbCommand
        Dim li_EmInc As Integer
        Dim li_PyInc As Integer
        Dim li_PyIncActive As Integer
        Dim ls_Msg As String
        Dim ldlg_Result As DialogResult
        Dim lo_Co As clsCoInc

        ' Create a CoInc object
        lo_Co = New clsCoInc(ai_Id)

        lo_Cmd = New System.Data.OleDb.OleDbCommand()
        lo_Cmd.Connection = go_Company.Connection

        ' Check aEmInc
        lo_Cmd.CommandText = "SELECT COUNT(Id) AS TotalEm FROM aEmInc WHERE IdCoInc = " & ai_Id
        ' ExecuteScalar returns the single COUNT value, and CInt turns it into the number the
        ' checks below compare with zero.
        li_EmInc = CInt(lo_Cmd.ExecuteScalar())

        ' Check aPyInc
        lo_Cmd.CommandText = "SELECT COUNT(Id) AS TotalPy FROM aPyInc WHERE IdCoInc = " & ai_Id
        li_PyInc = CInt(lo_Cmd.ExecuteScalar())

        ' Check active aPyInc records
        lo_Cmd.CommandText = "SELECT Count(aPy.Id) AS TotalPyActive" & _
                                " FROM aPy INNER JOIN aPyInc ON aPy.Id = aPyInc.IdPy" & _
                                " WHERE aPy.Status = " & cEnum.Status.Active & " AND aPyInc.IdCoInc = " & ai_Id
        ' Joins each aPyInc row to its payroll so only rows whose aPy.Status is Active are
        ' counted.
        li_PyIncActive = CInt(lo_Cmd.ExecuteScalar())

        ' Check if deletion is allowed
        If (li_EmInc > 0 Or li_PyIncActive > 0) Then
            ' NO!
            If li_EmInc > 0 Then ls_Msg = "This income is included in at least one employee setup.  It must be removed from all employees before it can be deleted. "
            ' The message is built from fragments. With both counts above zero it reads "...before
            ' it can be deleted. In addtion, this income is included in at least one active
            ' payroll record..."; with only active payrolls it starts "This income is
            ' included...".
            If li_EmInc > 0 And li_PyIncActive > 0 Then
                ls_Msg = ls_Msg & "In addtion, t"
            Else
                If li_PyIncActive > 0 Then ls_Msg = ls_Msg & "T"
            End If
            If li_PyIncActive > 0 Then ls_Msg = ls_Msg & "his income is included in at least one active payroll record.  All payroll records that include this income must be deleted before it can be deleted."
            MessageBox.Show(ls_Msg, " Delete Income", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else

            ' YES - format Warning Message
            If lo_Co.Anchor < 1000 And go_Program.TechSupport = False Then
                ' Anchor Defined Inc -- show full warning message
                ls_Msg = "Pre-defined incomes should not be deleted.  It will be difficult or impossible to replace this income if you delete it!" & ControlChars.CrLf & ControlChars.CrLf
                ' The strong warning goes to non-tech users deleting an income whose Anchor is
                ' below 1000. Tech support, or an Anchor of 1000 or more, gets the short question
                ' instead.
                ls_Msg = ls_Msg & "THIS IS A BAD IDEA AND YOU SHOULDN'T DO IT!" & ControlChars.CrLf & ControlChars.CrLf
                ls_Msg = ls_Msg & "Do you want to ignore this warning and delete this income?"
            Else
                ls_Msg = "Are you really sure you want to delete this income?"
            End If

            ' Ask to Delete
            ldlg_Result = MessageBox.Show(ls_Msg, " Delete an Income", MessageBoxButtons.YesNo, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button2)
            ' "No" is the default button. With 0 employee setups, 3 payroll rows and 0 in active
            ' payrolls, deletion is allowed, and Yes hides the income because history still refers
            ' to it.
            If ldlg_Result = System.Windows.Forms.DialogResult.Yes Then
                ' DELETE it!
                If li_PyInc > 0 Then
                    ' Income is in payroll history -
                    ' Change Status to Hidden 
                    lo_Co.Status = cEnum.Status.Hidden
                    ' Saving with Hidden status keeps the row for payroll history. FillList then
                    ' shows it only to tech support.
                    lo_Co.Save()
                Else
                    ' Income is NOT in payroll history -
                    ' Delete it 
                    lo_Co.Delete()
                End If

                ' Refresh the List
                Call FillList()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Follows the same rules as DeleteInc against aEmDed and aPyDed. The wording comes from the
    ''' record's own TaxDed, so one routine serves both the Tax and the Deduction lists.
    ''' </summary>
    Private Sub DeleteDed(ByVal ai_Id As Integer)

        ' This deletes a tax or deduction listing

        Dim lo_Cmd As System.Data.OleDb.OleDbCommand
        Dim li_EmDed As Integer
        Dim li_PyDed As Integer
        Dim li_PyDedActive As Integer
        Dim ls_TaxDed As String
        Dim ls_TaxDedPlural As String
        Dim ls_Msg As String
        Dim ldlg_Result As DialogResult
        Dim lo_CoDed As clsCoDed

        ' Create a CoDed object
        lo_CoDed = New clsCoDed(ai_Id)

        ' Generate the words tax or deduction
        Select Case lo_CoDed.TaxDed
            Case cEnum.TaxDed.Tax
                ls_TaxDed = "tax"
                ls_TaxDedPlural = "taxes"
            Case cEnum.TaxDed.Ded
                ls_TaxDed = "deduction"
                ls_TaxDedPlural = "deductions"
        End Select

        lo_Cmd = New System.Data.OleDb.OleDbCommand()
        lo_Cmd.Connection = go_Company.Connection

        ' Check aEmDed
        lo_Cmd.CommandText = "SELECT COUNT(Id) AS TotalEm FROM aEmDed WHERE IdCoDed = " & ai_Id
        ' Employee setups that use this tax or deduction block deletion.
        li_EmDed = CInt(lo_Cmd.ExecuteScalar())

        ' Check aPyDed
        lo_Cmd.CommandText = "SELECT COUNT(Id) AS TotalPy FROM aPyDed WHERE IdCoDed = " & ai_Id
        ' Counts every payroll row, active or not. A count above zero turns an allowed delete into
        ' a hide.
        li_PyDed = CInt(lo_Cmd.ExecuteScalar())

        ' Check active aPyDed records
        lo_Cmd.CommandText = "SELECT Count(aPy.Id) AS TotalPyActive" & _
                                " FROM aPy INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy" & _
                                " WHERE aPy.Status = " & cEnum.Status.Active & " AND aPyDed.IdCoDed = " & ai_Id
        ' Only payrolls whose status is Active block deletion.
        li_PyDedActive = CInt(lo_Cmd.ExecuteScalar())

        ' Check if deletion is allowed
        If (li_EmDed > 0 Or li_PyDedActive > 0) Then
            ' NO!
            If li_EmDed > 0 Then ls_Msg = "This " & ls_TaxDed & " is included in at least one employee setup.  It must be removed from all employees before it can be deleted. "
            ' The message is assembled from fragments as in DeleteInc, with "tax" or "deduction"
            ' substituted. For a tax used in both places it reads "...before it can be deleted. In
            ' addtion, this tax is included...".
            If li_EmDed > 0 And li_PyDedActive > 0 Then
                ls_Msg = ls_Msg & "In addtion, t"
            Else
                If li_PyDedActive > 0 Then ls_Msg = ls_Msg & "T"
            End If
            If li_PyDedActive > 0 Then ls_Msg = ls_Msg & "his " & ls_TaxDed & " is included in at least one active payroll record.  All payroll records that include this " & ls_TaxDed & " must be deleted before it can be deleted."
            MessageBox.Show(ls_Msg, " Delete " & ls_TaxDed, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else

            ' YES - format Warning Message
            If lo_CoDed.Anchor < 1000 And go_Program.TechSupport = False Then
                ' Anchor Defined Ded -- show full warning message
                ls_Msg = "Pre-defined " & ls_TaxDedPlural & " should not be deleted.  It will be difficult or impossible to replace this " & ls_TaxDed & " if you delete it!" & ControlChars.CrLf & ControlChars.CrLf
                ls_Msg = ls_Msg & "THIS IS A BAD IDEA AND YOU SHOULDN'T DO IT!" & ControlChars.CrLf & ControlChars.CrLf
                ls_Msg = ls_Msg & "Do you want to ignore this warning and delete this " & ls_TaxDed & "?"
            Else
                ls_Msg = "Are you really sure you want to delete this " & ls_TaxDed & "?"
            End If

            ' Ask to Delete
            ldlg_Result = MessageBox.Show(ls_Msg, " Delete a " & ls_TaxDed, MessageBoxButtons.YesNo, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button2)
            ' "No" is the default. If the record appears in any payroll row it is hidden;
            ' otherwise it is removed.
            If ldlg_Result = System.Windows.Forms.DialogResult.Yes Then
                ' DELETE it!
                If li_PyDed > 0 Then
                    ' Tax or deduction is in payroll history -
                    ' Change Status to Hidden 
                    lo_CoDed.Status = cEnum.Status.Hidden
                    lo_CoDed.Save()
                Else
                    ' Tax or deduction is NOT in payroll history -
                    ' Delete it 
                    lo_CoDed.Delete()
                End If

                ' Refresh the List
                Call FillList()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Blocks deletion on employee setups or active payrolls, as the income and deduction routines
    ''' do. It also blocks on an active income linked to this leave. Hiding versus deleting depends
    ''' on income links, not payroll history.
    ''' </summary>
    Private Sub DeleteLv(ByVal ai_Id As Integer)

        'This deletes a leave listing
        Dim lo_Cmd As System.Data.OleDb.OleDbCommand
        Dim li_EmLv As Integer
        Dim li_PyLv As Integer
        Dim li_PyLvActive As Integer
        Dim li_CoInc As Integer
        Dim ls_Inc As String
        Dim ls_Msg As String
        Dim ldlg_Result As DialogResult
        Dim lo_Co As clsCoLv

        ' Create a CoLv object
        lo_Co = New clsCoLv(ai_Id)

        lo_Cmd = New System.Data.OleDb.OleDbCommand()
        lo_Cmd.Connection = go_Company.Connection

        ' Check aEmLv
        lo_Cmd.CommandText = "SELECT COUNT(Id) AS TotalEm FROM aEmLv WHERE IdCoLv = " & ai_Id
        li_EmLv = CInt(lo_Cmd.ExecuteScalar())

        ' Check aPyLv
        lo_Cmd.CommandText = "SELECT COUNT(Id) AS TotalPy FROM aPyLv WHERE IdCoLv = " & ai_Id
        li_PyLv = CInt(lo_Cmd.ExecuteScalar())

        ' Check active aPyLv records
        lo_Cmd.CommandText = "SELECT Count(aPy.Id) AS TotalPyActive" & _
                                " FROM aPy INNER JOIN aPyLv ON aPy.Id = aPyLv.IdPy" & _
                                " WHERE aPy.Status = " & cEnum.Status.Active & " AND aPyLv.IdCoLv = " & ai_Id
        li_PyLvActive = CInt(lo_Cmd.ExecuteScalar())

        ' Look for a Salary Type Income
        lo_Cmd.CommandText = "SELECT COUNT(Id) AS TotalInc FROM aCoInc WHERE IdCoLv = " & ai_Id
        ' Counts incomes of any status that point to this leave. The title lookup below looks only
        ' at Active incomes. A leave linked only to a Hidden income therefore passes the check,
        ' but Yes hides it instead of deleting it.
        li_CoInc = CInt(lo_Cmd.ExecuteScalar())
        lo_Cmd.CommandText = "SELECT Title FROM aCoInc WHERE Status = " & cEnum.Status.Active & " AND IdCoLv = " & ai_Id
        ' ExecuteScalar yields the first row's Title, so only one income is named when several are
        ' linked. With no Active link it returns Nothing, and concatenating with "" gives the
        ' empty string the check below reads as "no link".
        ls_Inc = "" & CStr(lo_Cmd.ExecuteScalar())

        ' Check if deletion is allowed
        If (li_EmLv > 0 Or li_PyLvActive > 0) Then
            ' NO!
            If li_EmLv > 0 Then ls_Msg = "This leave is included in at least one employee setup.  It must be removed from all employees before it can be deleted. "
            ' The fragments join as in DeleteInc, with the word "leave".
            If li_EmLv > 0 And li_PyLvActive > 0 Then
                ls_Msg = ls_Msg & "In addtion, t"
            Else
                If li_PyLvActive > 0 Then ls_Msg = ls_Msg & "T"
            End If
            If li_PyLvActive > 0 Then ls_Msg = ls_Msg & "his leave is included in at least one active payroll record.  All payroll records that include this leave must be deleted before it can be deleted."
            MessageBox.Show(ls_Msg, " Delete Leave", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        ElseIf ls_Inc.Length > 0 Then
            ' NO!  Linked to an Income
            ls_Msg = "This leave type is associated with at least one income (" & ls_Inc & ").  "
            ' The named income must drop its link to this leave before the leave can be deleted.
            ls_Msg = ls_Msg & "You must remove this association before you can delete this leave type."
            MessageBox.Show(ls_Msg, " Delete Leave", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else

            ' YES - format Warning Message
            ls_Msg = "Are you really sure you want to delete this leave type?"
            ' Ask to Delete
            ldlg_Result = MessageBox.Show(ls_Msg, " Delete a Leave Type", MessageBoxButtons.YesNo, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button2)
            ' "No" is the default button. Any linked income, active or hidden, makes Yes hide the
            ' leave instead of deleting it.
            If ldlg_Result = System.Windows.Forms.DialogResult.Yes Then
                ' DELETE it!
                If li_CoInc > 0 Then
                    ' Leave is still linked to an income -
                    ' Change Status to Hidden 
                    lo_Co.Status = cEnum.Status.Hidden
                    lo_Co.Save()
                Else
                    ' Leave is NOT linked to an income -
                    ' Delete it 
                    lo_Co.Delete()
                End If

                ' Refresh the List
                Call FillList()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only recipient setups in aRcCmp block deletion. The payroll counts are fixed at 0, so the
    ''' payroll parts of the message never appear and Yes always deletes outright instead of hiding.
    ''' </summary>
    Private Sub DeleteCmp(ByVal ai_Id As Integer)

        ' This deletes a compensation listing

        Dim lo_Cmd As System.Data.OleDb.OleDbCommand
        Dim li_RcCmp As Integer
        Dim li_PyCmp As Integer
        Dim li_PyCmpActive As Integer
        Dim ls_Msg As String
        Dim ldlg_Result As DialogResult
        Dim lo_CoCmp As clsCoCmp

        ' Create a CoCmp object
        lo_CoCmp = New clsCoCmp(ai_Id)

        lo_Cmd = New System.Data.OleDb.OleDbCommand()
        lo_Cmd.Connection = go_Company.Connection

        ' Check aRcCmp
        lo_Cmd.CommandText = "SELECT COUNT(Id) AS TotalRc FROM aRcCmp WHERE IdCoCmp = " & ai_Id
        ' A compensation used by any recipient setup cannot be deleted until it is removed there.
        li_RcCmp = CInt(lo_Cmd.ExecuteScalar())
        ' No need to check aPyCmp
        li_PyCmp = 0

        ' Active aPy records don't matter
        li_PyCmpActive = 0

        ' Check if deletion is allowed
        If (li_RcCmp > 0 Or li_PyCmpActive > 0) Then
            ' NO!
            If li_RcCmp > 0 Then ls_Msg = "This compensation is included in at least one recipient setup.  It must be removed from all recipients before it can be deleted. "
            If li_RcCmp > 0 And li_PyCmpActive > 0 Then
                ls_Msg = ls_Msg & "In addtion, t"
            Else
                If li_PyCmpActive > 0 Then ls_Msg = ls_Msg & "T"
            End If
            If li_PyCmpActive > 0 Then ls_Msg = ls_Msg & "his compensation is included in at least one active payroll record.  All payroll records that include this compensation must be deleted before it can be deleted."
            MessageBox.Show(ls_Msg, " Delete Compensation", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else

            ' YES - format Warning Message
            If lo_CoCmp.Anchor < 1000 And go_Program.TechSupport = False Then
                ' Anchor Defined Cmp -- show full warning message
                ls_Msg = "Pre-defined Compensations should not be deleted.  It will be difficult or impossible to replace this compensation if you delete it!" & ControlChars.CrLf & ControlChars.CrLf
                ls_Msg = ls_Msg & "THIS IS A BAD IDEA AND YOU SHOULDN'T DO IT!" & ControlChars.CrLf & ControlChars.CrLf
                ls_Msg = ls_Msg & "Do you want to ignore this warning and delete this compensation?"
            Else
                ls_Msg = "Are you really sure you want to delete this compensation?"
            End If

            ' Ask to Delete
            ldlg_Result = MessageBox.Show(ls_Msg, " Delete a Compensation", MessageBoxButtons.YesNo, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button2)
            ' "No" is the default button. Because li_PyCmp is 0, the Delete branch is the one
            ' taken.
            If ldlg_Result = System.Windows.Forms.DialogResult.Yes Then
                ' DELETE it!
                If li_PyCmp > 0 Then
                    ' Compensation is in payroll history -
                    ' Change Status to Hidden 
                    lo_CoCmp.Status = cEnum.Status.Hidden
                    lo_CoCmp.Save()
                Else
                    ' Compensation is NOT in payroll history -
                    ' Delete it 
                    lo_CoCmp.Delete()
                End If

                ' Refresh the List
                Call FillList()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Follows DeleteCmp's rules against aRcTax, with DeleteDed's tax-or-deduction wording taken
    ''' from the record's TaxDed. With the payroll counts fixed at 0, Yes always deletes.
    ''' </summary>
    Private Sub DeleteTax(ByVal ai_Id As Integer)

        ' This deletes a tax or deduction listing

        Dim lo_Cmd As System.Data.OleDb.OleDbCommand
        Dim li_RcTax As Integer
        Dim li_PyTax As Integer
        Dim li_PyTaxActive As Integer
        Dim ls_TaxDed As String
        Dim ls_TaxDedPlural As String
        Dim ls_Msg As String
        Dim ldlg_Result As DialogResult
        Dim lo_CoTax As clsCoTax

        ' Create a CoTax object
        lo_CoTax = New clsCoTax(ai_Id)

        ' Generate the words tax or deduction
        Select Case lo_CoTax.TaxDed
            Case cEnum.TaxDed.Tax
                ls_TaxDed = "tax"
                ls_TaxDedPlural = "taxes"
            Case cEnum.TaxDed.Ded
                ls_TaxDed = "deduction"
                ls_TaxDedPlural = "deductions"
        End Select

        lo_Cmd = New System.Data.OleDb.OleDbCommand()
        lo_Cmd.Connection = go_Company.Connection

        ' Check aRcTax 
        lo_Cmd.CommandText = "SELECT COUNT(Id) AS TotalRc FROM aRcTax WHERE IdCoTax = " & ai_Id
        ' Recipient setups using this tax or deduction block deletion.
        li_RcTax = CInt(lo_Cmd.ExecuteScalar())
        ' No need to check aPyTax 
        li_PyTax = 0

        ' active aPy records don't matter
        li_PyTaxActive = 0

        ' Check if deletion is allowed
        If (li_RcTax > 0 Or li_PyTaxActive > 0) Then
            ' NO!
            If li_RcTax > 0 Then ls_Msg = "This " & ls_TaxDed & " is included in at least one recipient setup.  It must be removed from all recipients before it can be deleted. "
            If li_RcTax > 0 And li_PyTaxActive > 0 Then
                ls_Msg = ls_Msg & "In addtion, t"
            Else
                If li_PyTaxActive > 0 Then ls_Msg = ls_Msg & "T"
            End If
            If li_PyTaxActive > 0 Then ls_Msg = ls_Msg & "his " & ls_TaxDed & " is included in at least one active payroll record.  All payroll records that include this " & ls_TaxDed & " must be deleted before it can be deleted."
            MessageBox.Show(ls_Msg, " Delete " & ls_TaxDed, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else

            ' YES - format Warning Message
            If lo_CoTax.Anchor < 1000 And go_Program.TechSupport = False Then
                ' Anchor Defined Tax -- show full warning message
                ls_Msg = "Pre-defined " & ls_TaxDedPlural & " should not be deleted.  It will be difficult or impossible to replace this " & ls_TaxDed & " if you delete it!" & ControlChars.CrLf & ControlChars.CrLf
                ls_Msg = ls_Msg & "THIS IS A BAD IDEA AND YOU SHOULDN'T DO IT!" & ControlChars.CrLf & ControlChars.CrLf
                ls_Msg = ls_Msg & "Do you want to ignore this warning and delete this " & ls_TaxDed & "?"
            Else
                ls_Msg = "Are you really sure you want to delete this " & ls_TaxDed & "?"
            End If

            ' Ask to Delete
            ldlg_Result = MessageBox.Show(ls_Msg, " Delete a " & ls_TaxDed, MessageBoxButtons.YesNo, MessageBoxIcon.Stop, MessageBoxDefaultButton.Button2)
            ' "No" is the default button. Because li_PyTax is 0, the record is deleted rather than
            ' hidden.
            If ldlg_Result = System.Windows.Forms.DialogResult.Yes Then
                ' DELETE it!
                If li_PyTax > 0 Then
                    ' Tax is in payroll history -
                    ' Change Status to Hidden 
                    lo_CoTax.Status = cEnum.Status.Hidden
                    lo_CoTax.Save()
                Else
                    ' Tax is NOT in payroll history -
                    ' Delete it 
                    lo_CoTax.Delete()
                End If

                ' Refresh the List
                Call FillList()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Switches the order at once: the reorder buttons follow the new mode and FillList reloads
    ''' sorted by Title or ListPosition. The choice is stored only when OK runs Save. While Display
    ''' sets chk, mb_FillFlag makes the reload a no-op.
    ''' </summary>
    Private Sub chk_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk.CheckedChanged

        rptUP.Enabled = (Not chk.Checked) And mb_CanModify
        rptDown.Enabled = (Not chk.Checked) And mb_CanModify
        Call FillList()

    End Sub

    ''' <summary>
    ''' Builds a report controller in the shared go_RpController for the Income, Tax/Deduction or
    ''' Leave list, then generates and prints it. Tax and Deduction share one report.
    ''' </summary>
    Private Sub btnTechSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTechSupport.Click
        '*****************************************************************
        'generates report
        '*****************************************************************

        Select Case me_PyFactor
            Case cEnumB.PayrollFactor.Income
                go_RpController = New clsRpController(cEnumR.RpIdentifier.AllIncs, "**", 0, Nothing)
            Case cEnumB.PayrollFactor.Tax, cEnumB.PayrollFactor.Deduction
                go_RpController = New clsRpController(cEnumR.RpIdentifier.AllTaxsAndDeds, "**", 0, Nothing)
            Case cEnumB.PayrollFactor.Leave
                go_RpController = New clsRpController(cEnumR.RpIdentifier.AllLvs, "**", 0, Nothing)
        End Select
        ' For other factors go_RpController is left as it was, and Display hides grpTech for them.
        go_RpController.Generate()
        go_RpController.PrintOnPaper()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub

    ''' <summary>
    ''' Handles F1. Marking the event Handled stops it from passing on to parent controls, so only
    ''' this list's topic is opened, the same one btnHelp uses.
    ''' </summary>
    Private Sub frmCoSel_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        hlpevent.Handled = True
        ShowHelp()

    End Sub

    ''' <summary>
    ''' Each factor has its own help topic, and Tax and Deduction get separate topics even though
    ''' they share a table. fMain is passed along with the topic name.
    ''' </summary>
    Private Sub ShowHelp()

        Dim ls_Topic As String

        Select Case me_PyFactor
            Case cEnumB.PayrollFactor.Income
                ls_Topic = "CoMod_IncList"
            Case cEnumB.PayrollFactor.Tax
                ls_Topic = "CoMod_TaxList"
            Case cEnumB.PayrollFactor.Deduction
                ls_Topic = "CoMod_DedList"
            Case cEnumB.PayrollFactor.Leave
                ls_Topic = "CoMod_LvList"
            Case cEnumB.PayrollFactor.CompensationMisc
                ls_Topic = "CoMod_CmpMISCList"
            Case cEnumB.PayrollFactor.CompensationDiv
                ls_Topic = "CoMod_CmpDIVList"
            Case cEnumB.PayrollFactor.CompensationInt
                ls_Topic = "CoMod_CmpINTList"
            Case cEnumB.PayrollFactor.CompensationR
                ls_Topic = "CoMod_CmpRList"
            Case cEnumB.PayrollFactor.Tax1099
                ls_Topic = "CoMod_Tax1099List"
            Case cEnumB.PayrollFactor.Deduction1099
                ls_Topic = "CoMod_Ded1099List"
            Case cEnumB.PayrollFactor.CheckingAccount
                ls_Topic = "CoMod_CkList"
        End Select

        cGenB.ShowHelpTopic(fMain, ls_Topic)

    End Sub

End Class
