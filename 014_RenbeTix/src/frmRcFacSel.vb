' A modal picker that lists company compensation, tax or deduction items for one payroll factor
' and lets the user choose one or create a new one. The constructor stores the factor and form
' type, then Display fixes the caption, source table and sort setting and calls FillList, which
' queries the table and loads lst. Creating an item opens an edit form; on OK the new Id goes into
' mi_IdSelected and FillList reloads so that entry comes up selected. OK or a double-click closes
' with DialogResult.OK and leaves the choice as lst's selection.
Imports RenbeTix.Support
Imports RenbeTix.Database

Public Class frmRcFacSel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Id that FillList selects when it reloads. It starts at 0, so on the first fill a row is
    ''' preselected only if its Id is 0; otherwise FillList falls back to the first row.
    ''' </summary>
    Private mi_IdSelected As Integer = 0
    ''' <summary>
    ''' Table that FillList reads, set by Display for each supported factor.
    ''' </summary>
    Private ms_Table As String
    ''' <summary>
    ''' Name of the "Program" company setting that decides whether the list is sorted by Title or by
    ''' ListPosition.
    ''' </summary>
    Private ms_Sort As String
    Private me_Factor As cEnumB.PayrollFactor
    ''' <summary>
    ''' Bit mask that is applied only for company tax and deduction lists, where a row is kept only
    ''' if its FormType contains every bit of this mask.
    ''' </summary>
    Private me_FormType As cEnum.Form1099Type

#Region " Methods "
    ''' <summary>
    ''' The fields must be set after InitializeComponent and before Display, because Display writes
    ''' to rdoAll and lst and both Display and FillList branch on me_Factor.
    ''' </summary>
    Friend Sub New(ByVal ae_Factor As cEnumB.PayrollFactor, ByVal ae_FormType As cEnum.Form1099Type)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        me_Factor = ae_Factor
        me_FormType = ae_FormType

        'Add any initialization after the InitializeComponent() call
        Display()
    End Sub
    ''' <summary>
    ''' Each case fixes the caption, table, sort setting name and "all" option text that apply to
    ''' one factor, then the list is loaded.
    ''' </summary>
    Private Sub Display()
        Select Case me_Factor
            Case cEnumB.PayrollFactor.AddCompanyCompensation1099MISC
                Me.Text = " Add a Compensation"
                ms_Table = "aCoCmp"
                ms_Sort = "Company 1099 MISC Sort"
                rdoAll.Text = "Add to all Form 1099-MISC recipients."

            Case cEnumB.PayrollFactor.AddCompanyCompensation1099INT
                Me.Text = " Add a Compensation"
                ms_Table = "aCoCmp"
                ms_Sort = "Company 1099 INT Sort"
                rdoAll.Text = "Add to all Form 1099-INT recipients."

            Case cEnumB.PayrollFactor.AddCompanyCompensation1099DIV
                Me.Text = " Add a Compensation"
                ms_Table = "aCoCmp"
                ms_Sort = "Company 1099 DIV Sort"
                rdoAll.Text = "Add to all Form 1099-DIV recipients."

            Case cEnumB.PayrollFactor.AddCompanyCompensation1099R
                Me.Text = " Add a Compensation"
                ms_Table = "aCoCmp"
                ms_Sort = "Company 1099 R Sort"
                rdoAll.Text = "Add to all Form 1099-R recipients."

            Case cEnumB.PayrollFactor.AddCompanyTax ' 10
                Me.Text = " Add a Tax"
                ms_Table = "aCoTax"
                ms_Sort = "Company 1099 Tax Sort"
                rdoAll.Text = "Add to all recipients."

            Case cEnumB.PayrollFactor.AddCompanyDeduction ' 11
                Me.Text = " Add a Deduction"
                ' Deductions share the aCoTax table with taxes; FillList tells them apart by the
                ' TaxDed column.
                ms_Table = "aCoTax"
                ms_Sort = "Company 1099 Deduction Sort"
                rdoAll.Text = "Add to all recipients."

        End Select

        FillList()
    End Sub
	Private Sub FillList()
        ' The trailing spaces keep the clauses apart. For the 1099-INT factor with the sort
        ' setting off, the query is SELECT Id, Title, FormType FROM aCoCmp WHERE FormType = <Int
        ' value> ORDER BY ListPosition.
        Dim lsql_Fill As String = "SELECT Id, Title, FormType FROM " + ms_Table + " "

        Select Case me_Factor
            Case cEnumB.PayrollFactor.AddCompanyCompensation1099MISC
                lsql_Fill += "WHERE FormType = " + CStr(cEnum.Form1099Type.Form1099Misc) + " "

            Case cEnumB.PayrollFactor.AddCompanyCompensation1099DIV
                lsql_Fill += "WHERE FormType = " + CStr(cEnum.Form1099Type.Form1099Div) + " "
                lsql_Fill += "AND Anchor <> " + CStr(cEnum.AtBoxKey.LiabilityInsurance) + " " ' Don't want 1099-DIV LiabInsure to show up on the list of recipients

            Case cEnumB.PayrollFactor.AddCompanyCompensation1099INT
                lsql_Fill += "WHERE FormType = " + CStr(cEnum.Form1099Type.Form1099Int) + " "

            Case cEnumB.PayrollFactor.AddCompanyCompensation1099R
                lsql_Fill += "WHERE FormType = " + CStr(cEnum.Form1099Type.Form1099R) + " "

            ' Tax and deduction lists filter on TaxDed, not on FormType. The form type is checked
            ' later, row by row.
            Case cEnumB.PayrollFactor.AddEmployeeTax, cEnumB.PayrollFactor.AddCompanyTax ' 2, 10
                lsql_Fill += "WHERE TaxDed = " + CStr(cEnum.TaxDed.Tax) + " "

            Case cEnumB.PayrollFactor.AddEmployeeDeduction, cEnumB.PayrollFactor.AddCompanyDeduction ' 3, 11
                lsql_Fill += "WHERE TaxDed = " + CStr(cEnum.TaxDed.Deduction) + " "

        End Select

        ' The setting is stored as text and converted with CBool. When the setting is absent, the
        ' default "False" gives ListPosition order.
        If CBool(go_Company.GetSetting("Program", ms_Sort, "False")) Then
            lsql_Fill += " ORDER BY Title"
        Else
            lsql_Fill += " ORDER BY ListPosition"
        End If


        ' The command runs on the shared company connection, so that connection must already be
        ' open.
        Dim lcmd_Fill As New OleDb.OleDbCommand(lsql_Fill, go_Company.Connection)

        Dim iReader As OleDb.OleDbDataReader = lcmd_Fill.ExecuteReader()

        ' Load the data into the listbox.
        Dim lobj_Detail As cListItem
        Dim liListElement As Integer
        ' The list is cleared first, so reloading after a create does not add duplicate rows.
        lst.Items.Clear()
        lst.DisplayMember = "Display"

        While iReader.Read()
            If me_Factor = cEnumB.PayrollFactor.AddCompanyTax Or me_Factor = cEnumB.PayrollFactor.AddCompanyDeduction Then
                ' This is a bitwise subset test. If me_FormType is 4, a row with FormType 5
                ' (binary 101) gives 5 And 4 = 4 and is kept, while FormType 2 gives 0 and is
                ' skipped. A mask of 0 lets every row through.
                If (CInt(iReader("FormType")) And me_FormType) = me_FormType Then
                    ' Create the object to hold the data.
                    lobj_Detail = New cListItem(CStr(iReader("Title")), CInt(iReader("Id")))
                    ' Add it to the listbox.
                    liListElement = lst.Items.Add(lobj_Detail)
                    ' Save the listbox index of the keied order
                    If lobj_Detail.Id = mi_IdSelected Then
                        lst.SelectedIndex = liListElement
                    End If
                End If
            Else
                ' Create the object to hold the data.
                lobj_Detail = New cListItem(CStr(iReader("Title")), CInt(iReader("Id")))
                ' Add it to the listbox.
                liListElement = lst.Items.Add(lobj_Detail)
                ' Save the listbox index of the keied order
                If lobj_Detail.Id = mi_IdSelected Then
                    lst.SelectedIndex = liListElement
                End If
            End If
        End While
        iReader.Close()

        ' If no row matched mi_IdSelected, the first row is selected, so OK has a choice whenever
        ' the list is not empty. An empty list stays with nothing selected.
        If lst.Items.Count > 0 And lst.SelectedItems.Count = 0 Then ' Default
            lst.SelectedIndex = 0
        End If

	End Sub
#End Region

#Region " Operations "
	''' <summary>
	''' Double-clicking a list row has the same effect as pressing OK.
	''' </summary>
	Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lst.DoubleClick, btnOK.Click
        ' ... Set the result of the form to DialogResult.OK
        Me.DialogResult = DialogResult.OK

        ' ... Close the form
        Me.Close()
	End Sub
	Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' ... Set the result of the form to DialogResult.Cancel
        Me.DialogResult = DialogResult.Cancel

        ' ... Close the form
        Me.Close()
	End Sub
	''' <summary>
	''' Each case opens the edit form for a new item of the matching kind. Only an OK result changes
	''' mi_IdSelected and reloads the list; Cancel leaves the current list and selection alone.
	''' </summary>
	Private Sub btnCreateNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreateNew.Click
        Dim li_Next As Integer

        Select Case me_Factor
            Case cEnumB.PayrollFactor.AddCompanyCompensation1099MISC
                ' The new compensation record is created with the 1099 form type that matches this
                ' factor, so after the reload it passes FillList's FormType filter.
                Dim lc_Cmp As New clsCoCmp(cEnum.Form1099Type.Form1099Misc) ' 1)
                Using lfrm_Edit As New frmCoCmpMod(lc_Cmp)
                    If lfrm_Edit.ShowDialog(Me) = DialogResult.OK Then
                        mi_IdSelected = lfrm_Edit.Id
                        FillList()
                    End If
                End Using

            Case cEnumB.PayrollFactor.AddCompanyCompensation1099INT
                Dim lc_Cmp As New clsCoCmp(cEnum.Form1099Type.Form1099Int) ' 4)
                Using lfrm_Edit As New frmCoCmpMod(lc_Cmp)
                    If lfrm_Edit.ShowDialog(Me) = DialogResult.OK Then
                        mi_IdSelected = lfrm_Edit.Id
                        FillList()
                    End If
                End Using

            Case cEnumB.PayrollFactor.AddCompanyCompensation1099DIV
                Dim lc_Cmp As New clsCoCmp(cEnum.Form1099Type.Form1099Div) ' 2)
                Using lfrm_Edit As New frmCoCmpMod(lc_Cmp)
                    If lfrm_Edit.ShowDialog(Me) = DialogResult.OK Then
                        mi_IdSelected = lfrm_Edit.Id
                        FillList()
                    End If
                End Using

            Case cEnumB.PayrollFactor.AddCompanyCompensation1099R
                Dim lc_Cmp As New clsCoCmp(cEnum.Form1099Type.Form1099R) ' 8)
                Using lfrm_Edit As New frmCoCmpMod(lc_Cmp)
                    If lfrm_Edit.ShowDialog(Me) = DialogResult.OK Then
                        mi_IdSelected = lfrm_Edit.Id
                        FillList()
                    End If
                End Using

            Case cEnumB.PayrollFactor.AddCompanyTax
                Try
                    ' The call serves as a capacity check. Any exception it throws is reported as
                    ' a full tax and deduction list, and the edit form is not opened.
                    li_Next = cDbCompany.Find_NextIdCoTax(go_Company.Connection)
                Catch Exc As Exception
                    MessageBox.Show("You have entered the maximum number of taxes and deductions.  You must delete a tax or deduction before you can add any more.", "Tax and Deduction List Full", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End Try
                Dim lc_Tax As New clsCoTax(cEnum.TaxDed.Tax)
                Using lfrm_Modify As New frmCoTaxMod(lc_Tax)
                    If lfrm_Modify.ShowDialog(Me) = DialogResult.OK Then
                        mi_IdSelected = lfrm_Modify.Id
                        FillList()
                    End If
                End Using


            Case cEnumB.PayrollFactor.AddCompanyDeduction
                Try
                    ' This is the same capacity check as for taxes, because deductions and taxes
                    ' share one Id range in aCoTax.
                    li_Next = cDbCompany.Find_NextIdCoTax(go_Company.Connection)
                Catch Exc As Exception
                    MessageBox.Show("You have entered the maximum number of taxes and deductions.  You must delete a tax or deduction before you can add any more.", "Tax and Deduction List Full", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End Try
                Dim lc_Ded As New clsCoTax(cEnum.TaxDed.Deduction)
                Using lfrm_Modify As New frmCoTaxMod(lc_Ded)
                    If lfrm_Modify.ShowDialog(Me) = DialogResult.OK Then
                        mi_IdSelected = lfrm_Modify.Id
                        FillList()
                    End If
                End Using

        End Select

    End Sub
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Marking the event handled stops the default help processing, so F1 shows only the topic
        ' chosen here.
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        ' The help topic is chosen by factor. All four compensation factors share one topic, and
        ' any other factor shows no help.
        Select Case me_Factor
            Case cEnumB.PayrollFactor.AddCompanyCompensation1099MISC, cEnumB.PayrollFactor.AddCompanyCompensation1099DIV, cEnumB.PayrollFactor.AddCompanyCompensation1099INT, cEnumB.PayrollFactor.AddCompanyCompensation1099R
                cGenB.ShowHelpTopic(fMain, "RcCmpNew")

            Case cEnumB.PayrollFactor.AddCompanyTax
                cGenB.ShowHelpTopic(fMain, "RcTaxNew")

            Case cEnumB.PayrollFactor.AddCompanyDeduction
                cGenB.ShowHelpTopic(fMain, "RcDedNew")

        End Select
    End Sub

#End Region

End Class
