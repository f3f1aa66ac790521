' Shows one existing payroll record, picked from a list, and offers to modify, delete, void, void
' and modify, or add a new record. New loads the record through the list item's IdAux and fills in
' the employee name and pay date. Load hides the void options when the record has no modify text,
' then enables every action button only if the employee's group grants py_mod. The modify,
' void-and-modify and add handlers pass the same list item, with a new status, to a frmPyMod and
' close this form. Whether closing pops the shared go_FormStack depends on mb_MoveForward.
Option Strict On
Option Explicit On 
Imports RenbeTix.Support
Imports RenbeTix.Company
Partial Public Class frmPySelExisting
    Inherits System.Windows.Forms.Form

#Region " Declarations "
    ''' <summary>
    ''' Set to True just before Close, and only by handlers that open frmPyMod, so the Closing
    ''' handler leaves go_FormStack alone; every other close pops it.
    ''' </summary>
    Private mb_MoveForward As Boolean = False
    Private mb_CanModify As Boolean
    Private mo_Item As cListItem
    ''' <summary>
    ''' Loaded in New from the list item's IdAux; Load and every action handler read from it.
    ''' </summary>
    Private mo_Py As clsPy
    Private mr_HScale As Single
#End Region

    Friend Sub New(ByVal ao_Item As cListItem)

        InitializeComponent()

        mo_Item = ao_Item
        mo_Py = New clsPy(mo_Item.IdAux, True)
        txtName.Text = clsEm.GetName(mo_Py.IdEm, go_Company.NameFormat)
        txtDate.Text = Format(mo_Py.PayDate, go_Company.DateFormat)

    End Sub

    Private Sub frmPySelExisting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim s_Modify As String

        mr_HScale = 1.25F

        s_Modify = mo_Py.ModifyText
        If s_Modify <> "" Then

            ' Add description to verbiage

            lblVerbiage.Text &= s_Modify & vbCrLf & vbCrLf

        Else

            ' No modified transaction.  There is no need for the void and
            ' modify options since we're not adding back a modified transaction.
            lblVoid.Visible = False
            lblVoidArrow.Visible = False
            btnVoid.Visible = False
            lblVoidAndModify.Visible = False
            lblVoidAndModifyArrow.Visible = False
            btnVoidAndModify.Visible = False

            ' Transfer add options

            lblAdd.Location = lblVoid.Location
            lblAddArrow.Location = lblVoidArrow.Location
            btnAdd.Location = btnVoid.Location

            ' Change form size

            Me.Height = 320

        End If

        ' Check permissions

        If clsCMain.IsPermissionGranted(go_Permissions, clsEm.GetGroup(mo_Py.IdEm), cEnumB.UserPermission.py_mod) Then
            mb_CanModify = True
        Else
            mb_CanModify = False
        End If
        btnModify.Enabled = mb_CanModify
        btnDelete.Enabled = mb_CanModify
        btnVoid.Enabled = mb_CanModify
        btnVoidAndModify.Enabled = mb_CanModify
        btnAdd.Enabled = mb_CanModify

    End Sub

    Private Sub frmPySelExisting_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        If mb_MoveForward = False Then
            go_FormStack.Pop()
        End If

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub


    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the event handled stops it from passing on to parent controls, so only this
        ' form's topic is shown.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        cGenB.ShowHelpTopic(fMain, "PySelExisting")

    End Sub

    Private Sub btnModify_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnModify.Click

        Dim o_Items As New ArrayList
        Dim o_PyMod As frmPyMod

        ' The item goes to frmPyMod in a one-element list with the record's pay, begin and end
        ' dates; the void-and-modify handler differs only in the status it sets.
        mo_Item.Status = cEnum.Status.edit
        o_Items.Add(mo_Item)
        o_PyMod = New frmPyMod(o_Items, mo_Py.PayDate, mo_Py.BeginDate, mo_Py.EndDate)
        o_PyMod.Show()
        o_PyMod.Fill()
        ' Set before Close so the Closing handler does not pop go_FormStack while frmPyMod takes
        ' over.
        mb_MoveForward = True
        Me.Close()

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        If MessageBox.Show("Are you sure you want to delete this payroll record?", "Delete Record", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
            ' Delete and void close without setting mb_MoveForward, so go_FormStack is popped.
            mo_Py.Delete()
            Me.Close()
        End If

    End Sub

    Private Sub btnVoid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVoid.Click

        If MessageBox.Show("Are you sure you want to void this payroll record?", "Void Record", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.Yes Then
            mo_Py.VoidOnly()
            Me.Close()
        End If

    End Sub

    Private Sub btnVoidAndModify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVoidAndModify.Click

        Dim o_Items As New ArrayList
        Dim o_PyMod As frmPyMod

        mo_Item.Status = cEnum.Status.VoidAndEdit
        o_Items.Add(mo_Item)
        o_PyMod = New frmPyMod(o_Items, mo_Py.PayDate, mo_Py.BeginDate, mo_Py.EndDate)
        o_PyMod.Show()
        o_PyMod.Fill()
        mb_MoveForward = True
        Me.Close()

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        Dim o_Items As New ArrayList
        Dim o_PyMod As frmPyMod

        ' Clearing IdAux changes the caller's item so it no longer points at the loaded record,
        ' and FirstTry is called here where the other two handlers call Fill.
        mo_Item.IdAux = 0
        mo_Item.Status = cEnum.Status.add
        o_Items.Add(mo_Item)
        o_PyMod = New frmPyMod(o_Items, mo_Py.PayDate, mo_Py.BeginDate, mo_Py.EndDate)
        o_PyMod.Show()
        o_PyMod.FirstTry()
        mb_MoveForward = True
        Me.Close()

    End Sub

End Class
