' Lets the user assign an account string to each export item in one category of a clsEx object,
' using a grid. On Load the form asks clsEx to fill the category's item list, sets the column
' widths and headers, and then writes one grid row per item, storing that row number in the item's
' Index. Any cell edit sets the category's dirty flag on clsEx. OK and Print call Save, which
' reads column 3 back by each item's Index, so Save depends on Load having run against the same
' list. Cancel closes without copying grid text into the items.
Imports RenbeTix.Support

Public Class frmExAccounts
    ''' <summary>
    ''' The clsEx object is shared with the caller, which sees the Account values and dirty flags
    ''' written by this form.
    ''' </summary>
    Private mo_Ex As clsEx
    Private me_Category As cEnumB.ExCategory
    Private me_Modifier As cEnumB.ExModifier

    ''' <summary>
    ''' The modifier defaults to Line. Load passes it to FillAccounts, and for DpoTax and DpoDed it
    ''' also decides whether the deposit-type column is shown.
    ''' </summary>
    Friend Sub New _
   (ByVal ao_Ex As clsEx, _
    ByVal ae_Category As cEnumB.ExCategory, _
    Optional ByVal ae_Modifier As cEnumB.ExModifier = cEnumB.ExModifier.Line)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        mo_Ex = ao_Ex
        me_Category = ae_Category
        me_Modifier = ae_Modifier
    End Sub

#Region " Load "
    Private Sub frmExAccounts_Load _
   (ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles MyBase.Load

        ' The widths are indexed by grid columns 0 to 3. If me_Category matches no case below,
        ' every width stays 0, ls_Name stays Nothing and no list is filled.
        Dim ldec_ColWidth(4) As Integer
        Dim lo_Ea As clsExAccount
        Dim ls_Name As String
        Dim x As Integer

        ' *********************************************************
        ' initialize
        ' *********************************************************
        If mo_Ex.Identifier = cEnumB.ExIdentifier.GA Then
            ' The GA identifier gets a fixed caption. Every other identifier builds its caption
            ' from the clsEx Title.
            Text = " General Ledger Report Setup"
        Else
            Text = " Export to " + mo_Ex.Title + " Setup"
        End If
        ' Only the XP identifier makes the Print button visible here. For any other identifier it
        ' keeps whatever visibility the designer gave it.
        If mo_Ex.Identifier = cEnumB.ExIdentifier.XP Then
            btnPrint.Visible = True
        End If

        ' *********************************************************
        ' columns
        ' *********************************************************
        Select Case me_Category

            Case cEnumB.ExCategory.Py
                ls_Name = "Payroll Data"
                ' A width of 0 hides the deposit-type column, since Py items fill no cell 0. The
                ' title column widens to 200 to take up the space.
                ldec_ColWidth(0) = 0
                ldec_ColWidth(1) = 200
                ldec_ColWidth(2) = 80
                ldec_ColWidth(3) = 300
                ' FillAccounts must run before the row loop below, because that loop reads the
                ' list it fills (PyAL here).
                mo_Ex.FillAccounts(cEnumB.ExCategory.Py, me_Modifier)

            Case cEnumB.ExCategory.DpoTax
                ' In Line mode the deposit-type column is shown at 150 and the title column
                ' narrows to 150. Any other modifier hides column 0, as Py does.
                If me_Modifier = cEnumB.ExModifier.Line Then
                    ldec_ColWidth(0) = 150
                    ldec_ColWidth(1) = 150
                    ldec_ColWidth(2) = 80
                    ldec_ColWidth(3) = 300
                    ls_Name = "Tax Deposit Line Item"
                Else
                    ldec_ColWidth(0) = 0
                    ldec_ColWidth(1) = 200
                    ldec_ColWidth(2) = 80
                    ldec_ColWidth(3) = 300
                    ls_Name = "Tax Deposit Data"
                End If
                mo_Ex.FillAccounts(cEnumB.ExCategory.DpoTax, me_Modifier)

            ' This branch mirrors DpoTax, with its own titles and category.
            Case cEnumB.ExCategory.DpoDed
                If me_Modifier = cEnumB.ExModifier.Line Then
                    ldec_ColWidth(0) = 150
                    ldec_ColWidth(1) = 150
                    ldec_ColWidth(2) = 80
                    ldec_ColWidth(3) = 300
                    ls_Name = "Deduction Payment Line Item"
                Else
                    ldec_ColWidth(0) = 0
                    ldec_ColWidth(1) = 200
                    ldec_ColWidth(2) = 80
                    ldec_ColWidth(3) = 300
                    ls_Name = "Deduction Payment Data"
                End If
                mo_Ex.FillAccounts(cEnumB.ExCategory.DpoDed, me_Modifier)

            Case cEnumB.ExCategory.Pa
                ls_Name = "Form 1099 Data"
                ' The column layout matches Py's. Column 0 stays hidden.
                ldec_ColWidth(0) = 0
                ldec_ColWidth(1) = 200
                ldec_ColWidth(2) = 80
                ldec_ColWidth(3) = 300
                mo_Ex.FillAccounts(cEnumB.ExCategory.Pa, me_Modifier)

        End Select
        With grd
            .Column(0).Alignment = ContentAlignment.MiddleLeft
            .Column(0).Width = ldec_ColWidth(0)
            .Column(0).Text = "Deposit Type"
            .Column(1).Alignment = ContentAlignment.MiddleLeft
            .Column(1).Width = ldec_ColWidth(1)
            .Column(1).Text = ls_Name
            .Column(2).Alignment = ContentAlignment.MiddleLeft
            .Column(2).Width = ldec_ColWidth(2)
            .Column(2).Text = "Type"
            .Column(3).Alignment = ContentAlignment.MiddleLeft
            .Column(3).Width = ldec_ColWidth(3)
            ' The account column's header comes from clsEx, so it can differ by export target.
            .Column(3).Text = mo_Ex.AccountText
            ' ColumnCalc is called only after every width is set.
            .ColumnCalc()
        End With

        ' *********************************************************
        ' rows
        ' *********************************************************
        x = -1
        ' x starts at -1, so the first item lands on row 0.
        grd.Clear()
        Select Case me_Category

            Case cEnumB.ExCategory.Py
                ' list
                For Each lo_Ea In mo_Ex.PyAL
                    ' Rows are added one at a time. For example, the third item makes x = 2 and
                    ' grd.Rows = 3.
                    x += 1  ' next row
                    ' Save later finds this item's grid row through Index, so Index must match the
                    ' row written here.
                    lo_Ea.Index = x
                    grd.Rows = x + 1
                    grd.Row(x).Cell(1).Text = lo_Ea.Title
                    ' Company-paid deduction, hours and gross items show as debit. Every other
                    ' family shows as credit.
                    Select Case lo_Ea.Family
                        Case cEnum.ExFamily.CoDed, cEnum.ExFamily.Hours, cEnum.ExFamily.Gross
                            grd.Row(x).Cell(2).Text = mo_Ex.DebitText
                        Case Else
                            grd.Row(x).Cell(2).Text = mo_Ex.CreditText
                    End Select
                    grd.Row(x).Cell(3).Text = lo_Ea.Account
                    grd.Row(x).Cell(3).EditStatus = cEnumB.EditStatus.Text
                Next

            Case cEnumB.ExCategory.DpoTax
                ' list
                For Each lo_Ea In mo_Ex.DpoTaxAL
                    x += 1  ' next row
                    lo_Ea.Index = x
                    grd.Rows = x + 1
                    grd.Row(x).Cell(0).Text = lo_Ea.DpoTitle
                    grd.Row(x).Cell(1).Text = lo_Ea.Title
                    Select Case lo_Ea.Family
                        ' Spacer rows show a blank type and a non-editable account cell. Save
                        ' still copies their cell 3 text back into Account.
                        Case cEnum.ExFamily.Spacer
                            grd.Row(x).Cell(2).Text = ""
                            grd.Row(x).Cell(3).EditStatus = cEnumB.EditStatus.NotEditable
                        ' Employee liability and match items show as debit. Every other family
                        ' shows as credit.
                        Case cEnum.ExFamily.EeLiability, cEnum.ExFamily.OrMatch
                            grd.Row(x).Cell(2).Text = mo_Ex.DebitText
                            grd.Row(x).Cell(3).EditStatus = cEnumB.EditStatus.Text
                        Case Else
                            grd.Row(x).Cell(2).Text = mo_Ex.CreditText
                            grd.Row(x).Cell(3).EditStatus = cEnumB.EditStatus.Text
                    End Select
                    grd.Row(x).Cell(3).Text = lo_Ea.Account
                Next

            Case cEnumB.ExCategory.DpoDed
                ' list
                For Each lo_Ea In mo_Ex.DpoDedAL
                    x += 1  ' next row
                    lo_Ea.Index = x
                    grd.Rows = x + 1
                    grd.Row(x).Cell(0).Text = lo_Ea.DpoTitle
                    grd.Row(x).Cell(1).Text = lo_Ea.Title
                    Select Case lo_Ea.Family
                        Case cEnum.ExFamily.Spacer
                            grd.Row(x).Cell(2).Text = ""
                            grd.Row(x).Cell(3).EditStatus = cEnumB.EditStatus.NotEditable
                        Case cEnum.ExFamily.EeLiability, cEnum.ExFamily.OrMatch
                            grd.Row(x).Cell(2).Text = mo_Ex.DebitText
                            grd.Row(x).Cell(3).EditStatus = cEnumB.EditStatus.Text
                        Case Else
                            grd.Row(x).Cell(2).Text = mo_Ex.CreditText
                            grd.Row(x).Cell(3).EditStatus = cEnumB.EditStatus.Text
                    End Select
                    grd.Row(x).Cell(3).Text = lo_Ea.Account
                Next

            Case cEnumB.ExCategory.Pa
                ' list
                For Each lo_Ea In mo_Ex.PaAL
                    x += 1  ' next row
                    lo_Ea.Index = x
                    grd.Rows = x + 1
                    grd.Row(x).Cell(1).Text = lo_Ea.Title
                    Select Case lo_Ea.Family
                        ' Expense and hours items show as debit. Every other family shows as
                        ' credit.
                        Case cEnum.ExFamily.Expense, cEnum.ExFamily.Hours
                            grd.Row(x).Cell(2).Text = mo_Ex.DebitText
                        Case Else
                            grd.Row(x).Cell(2).Text = mo_Ex.CreditText
                    End Select
                    grd.Row(x).Cell(3).Text = lo_Ea.Account
                    grd.Row(x).Cell(3).EditStatus = cEnumB.EditStatus.Text
                Next

        End Select

        ' *********************************************************
        ' finalize
        ' *********************************************************
        Refresh()

    End Sub
#End Region
#Region " Buttons "
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Save runs before DialogResult is set, so the caller finds the edited Account values
        ' already on the items.
        Save()
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The grid text is discarded, but a dirty flag set by an earlier edit stays set on clsEx.
        Close()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ' Help display is handed to clsEx.
        mo_Ex.ShowHelp_Setup()
    End Sub
#End Region

#Region " Grid "

    ''' <summary>
    ''' Row and Column are ignored. Any completed edit in any cell sets the flag for the current
    ''' category, even if the text did not change.
    ''' </summary>
    Private Sub grd_EditComplete(ByVal Row As Integer, ByVal Column As Integer) Handles grd.EditComplete
        Select Case me_Category
            Case cEnumB.ExCategory.Py
                mo_Ex.IsDirty_Py = True
            Case cEnumB.ExCategory.DpoTax
                mo_Ex.IsDirty_DpoTax = True
            Case cEnumB.ExCategory.DpoDed
                mo_Ex.IsDirty_DpoDed = True
            Case cEnumB.ExCategory.Pa
                mo_Ex.IsDirty_Pa = True
        End Select
    End Sub
#End Region

#Region " Support "
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        ' The form saves first so the report is built from the accounts as they currently appear
        ' in the grid.
        Save()
        ' The new controller replaces whatever the global go_RpController held before.
        go_RpController = New clsRpController(cEnumR.RpIdentifier.ExCA, "**", 0, Nothing)
        go_RpController.Generate(mo_Ex)
        go_RpController.PrintOnPaper()
    End Sub

    ''' <summary>
    ''' Save copies column 3 of each item's row into its Account, cut to at most 100 characters. For
    ''' example, a 120-character entry keeps its first 100 characters. It does not change any dirty
    ''' flag.
    ''' </summary>
    Private Sub Save()
        Dim lo_Ea As clsExAccount
        Dim ls_Account As String

        ' *********************************************************
        ' accounts
        ' *********************************************************
        Select Case me_Category
            Case cEnumB.ExCategory.Py
                For Each lo_Ea In mo_Ex.PyAL
                    ' The row is found through the Index set in Load. An item added to the list
                    ' after Load would carry an Index that does not match its grid row.
                    ls_Account = grd.Row(lo_Ea.Index).Cell(3).Text
                    If ls_Account.Length > 100 Then ls_Account = ls_Account.Substring(0, 100)
                    lo_Ea.Account = ls_Account
                Next
            ' The truncation rule is the same for every category. Each branch walks its own list.
            Case cEnumB.ExCategory.DpoTax
                For Each lo_Ea In mo_Ex.DpoTaxAL
                    ls_Account = grd.Row(lo_Ea.Index).Cell(3).Text
                    If ls_Account.Length > 100 Then ls_Account = ls_Account.Substring(0, 100)
                    lo_Ea.Account = ls_Account
                Next
            Case cEnumB.ExCategory.DpoDed
                For Each lo_Ea In mo_Ex.DpoDedAL
                    ls_Account = grd.Row(lo_Ea.Index).Cell(3).Text
                    If ls_Account.Length > 100 Then ls_Account = ls_Account.Substring(0, 100)
                    lo_Ea.Account = ls_Account
                Next
            Case cEnumB.ExCategory.Pa
                For Each lo_Ea In mo_Ex.PaAL
                    ls_Account = grd.Row(lo_Ea.Index).Cell(3).Text
                    If ls_Account.Length > 100 Then ls_Account = ls_Account.Substring(0, 100)
                    lo_Ea.Account = ls_Account
                Next
        End Select

    End Sub


#End Region
End Class
