' Shows a modal picker that lists the company's existing payroll items of one kind (income, leave
' type, tax or deduction) and lets the user confirm one or create a new one. The constructor
' stores the kind, and Display uses it to set the caption, source table and sort-setting name
' before calling FillList to query and load the list box. Creating an item opens the matching
' editor dialog. When that editor returns OK, its Id is kept in mi_IdSelected and FillList reloads
' the list so the new row comes up selected. OK, a double-click and Cancel each close the form
' with the matching DialogResult.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support.cGenB
Imports RenbeTix.Support.cEnumB

Public Class frmEmFacSel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Id that FillList tries to select while loading; it is set only after a create succeeds, and
    ''' while no row matches, FillList falls back to the first row.
    ''' </summary>
    Private mi_IdSelected As Integer = 0

    ''' <summary>
    ''' Tax and Deduction both read table aCoDed, so FillList's WHERE clause is what separates them.
    ''' </summary>
    Private ms_Table As String
    Private ms_Sort As String

    Private me_PyFactor As Support.cEnumB.PayrollFactor

    Public Sub New(ByVal ae_PyFactor As Support.cEnumB.PayrollFactor)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Must be set before Display runs, because Display, FillList, the create handler and
        ' ShowHelp all branch on it.
        me_PyFactor = ae_PyFactor

        Display()
    End Sub

    '------------------------------------------------------------------------------

    Private Sub Display()

        Select Case me_PyFactor
            Case Support.cEnumB.PayrollFactor.Income
                Me.Text = " Add an Income"
                ms_Table = "aCoInc"
                ms_Sort = "Company Income Sort"

            Case Support.cEnumB.PayrollFactor.LeaveType
                Me.Text = " Add a Leave Type"
                ms_Table = "aCoLv"
                ms_Sort = "Company Leave Sort"

            Case Support.cEnumB.PayrollFactor.Tax
                Me.Text = " Add a Tax"
                ms_Table = "aCoDed"
                ms_Sort = "Company Tax Sort"

            Case Support.cEnumB.PayrollFactor.Deduction
                Me.Text = " Add a Deduction"
                ms_Table = "aCoDed"
                ms_Sort = "Company Deduction Sort"

        End Select

        FillList()

    End Sub

    '------------------------------------------------------------------------------

    Private Sub FillList()

        Dim l_sql As String
        Dim l_cmd As OleDb.OleDbCommand
        Dim l_rdr As OleDb.OleDbDataReader
        Dim li_idx As Integer
        Dim l_li As cListItem

        ' ms_Table comes from Display, so Display must have run first. Income adds no WHERE clause
        ' here, so every income row is listed.
        l_sql = "SELECT Id, Title FROM " & ms_Table & " "

        Select Case me_PyFactor
            ' Leave types with RecordType 1 are left out of the choices.
            Case Support.cEnumB.PayrollFactor.TaxDed,
                 Support.cEnumB.PayrollFactor.LeaveType
                l_sql = l_sql & _
                        "WHERE RecordType <> " & 1 & " "

            ' Only taxes with Status 1 are listed; the Deduction case below uses the same filter
            ' with TaxDed.Ded.
            Case Support.cEnumB.PayrollFactor.Tax
                l_sql = l_sql & _
                        "WHERE TaxDed = " & Support.cEnum.TaxDed.Tax & _
                        " AND Status = " & 1

            Case Support.cEnumB.PayrollFactor.Deduction
                l_sql = l_sql & _
                        "WHERE TaxDed = " & Support.cEnum.TaxDed.Ded & _
                        " AND Status = " & 1

        End Select

        ' The company's "Program" setting named by ms_Sort picks the order: "True" sorts by Title,
        ' and the default "False" keeps the stored ListPosition order.
        If CBool(go_Company.GetSetting("Program", ms_Sort, "False")) Then
            l_sql = l_sql & " ORDER BY Title"
        Else
            l_sql = l_sql & " ORDER BY ListPosition"
        End If

        l_cmd = New OleDb.OleDbCommand(l_sql, go_Company.Connection)
        l_rdr = l_cmd.ExecuteReader()

        ' The list is cleared first so a reload after a create doesn't duplicate rows. The list
        ' then shows each item's Display member.
        lst.Items.Clear()
        lst.DisplayMember = "Display"

        Do While l_rdr.Read() = True
            l_li = New cListItem(CStr(l_rdr("Title")), CInt(l_rdr("Id")))
            li_idx = lst.Items.Add(l_li)
            ' Selection happens as rows are added, so after creating an item with Id 7, the
            ' reloaded list highlights the row with Id 7.
            If l_li.Id = mi_IdSelected Then lst.SelectedIndex = li_idx
        Loop
        l_rdr.Close()

        ' This is the fallback when no row matched mi_IdSelected; an empty list is left with no
        ' selection.
        If lst.Items.Count > 0 And lst.SelectedItems.Count = 0 Then lst.SelectedIndex = 0

    End Sub

    '------------------------------------------------------------------------------

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click, lst.DoubleClick

        ' The same handler also runs on a list double-click, so both ways confirm the current
        ' selection with OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    '------------------------------------------------------------------------------

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    '------------------------------------------------------------------------------

    Private Sub btnCreateNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateNew.Click

        Dim li_NextId As Integer

        Select Case me_PyFactor
            Case Support.cEnumB.PayrollFactor.Income
                Dim l_Inc As New clsCoInc
                Dim fCoInc As frmCoIncMod = New frmCoIncMod(l_Inc)
                If fCoInc.ShowDialog(Me) = DialogResult.OK Then
                    ' The list reloads only on OK, so cancelling the editor leaves the current
                    ' list and selection unchanged.
                    mi_IdSelected = fCoInc.Id
                    FillList()
                End If

            Case Support.cEnumB.PayrollFactor.LeaveType
                Dim l_Lv As New clsCoLv
                Dim fCoLv As frmCoLvMod = New frmCoLvMod(l_Lv)
                If fCoLv.ShowDialog(Me) = DialogResult.OK Then
                    mi_IdSelected = fCoLv.Id
                    FillList()
                End If

            Case Support.cEnumB.PayrollFactor.Tax

                Try
                    Dim l_os As OleDb.OleDbConnection = go_Company.Connection
                    ' This lookup runs before the editor opens, and any exception it throws is
                    ' reported as a full tax-and-deduction list. Exit Select then skips creating
                    ' the record.
                    li_NextId = Database.cDbCompany.Find_NextIdCoDed(l_os)

                Catch e1 As Exception

                    MessageBox.Show("You have entered the maximum number of taxes and deductions.  You must delete a tax or deduction before you can add any more.", "Tax and Deduction List Full", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Select

                End Try

                ' The record is built as TaxDed.Tax so it passes the Tax filter in FillList and
                ' shows up after the reload.
                Dim l_Ded As New clsCoDed(Support.cEnum.TaxDed.Tax)
                Dim fCoDed As frmCoDedMod = New frmCoDedMod(l_Ded)
                If fCoDed.ShowDialog(Me) = DialogResult.OK Then
                    mi_IdSelected = fCoDed.Id
                    FillList()
                End If

            Case Support.cEnumB.PayrollFactor.Deduction

                Try
                    Dim l_os As OleDb.OleDbConnection = go_Company.Connection
                    li_NextId = Database.cDbCompany.Find_NextIdCoDed(l_os)

                Catch e1 As Exception

                    MessageBox.Show("You have entered the maximum number of taxes and deductions.  You must delete a tax or deduction before you can add any more.", "Tax and Deduction List Full", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Select

                End Try

                ' Built as TaxDed.Ded so the Deduction filter in FillList lists it.
                Dim l_Ded As New clsCoDed(Support.cEnum.TaxDed.Ded)
                Dim fCoDed As frmCoDedMod = New frmCoDedMod(l_Ded)
                If fCoDed.ShowDialog(Me) = DialogResult.OK Then
                    mi_IdSelected = fCoDed.Id
                    FillList()
                End If

        End Select

    End Sub

    '------------------------------------------------------------------------------

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        ShowHelp()

    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As HelpEventArgs) Handles MyBase.HelpRequested

        ' Marking the event handled stops default help processing, so F1 shows only this form's
        ' topic.
        hlpevent.Handled = True
        ShowHelp()

    End Sub

    Private Sub ShowHelp()

        ' Each kind maps to its own help topic; kinds not listed show nothing.
        Select Case me_PyFactor
            Case Support.cEnumB.PayrollFactor.Income
                ShowHelpTopic(fMain, "EmIncNew")

            Case Support.cEnumB.PayrollFactor.Tax
                ShowHelpTopic(fMain, "EmTaxNew")

            Case Support.cEnumB.PayrollFactor.Deduction
                ShowHelpTopic(fMain, "EmDedNew")

            Case Support.cEnumB.PayrollFactor.LeaveType
                ShowHelpTopic(fMain, "EmLvNew")

        End Select

    End Sub

End Class
