' Lets the user pick one payroll or company item and routes it into a chain of modal dialogs that
' assign a general-ledger export account to it. Load fills the list view from the active income,
' deduction, compensation and tax tables, adds fixed Net Pay and rounding rows, and records each
' table item's calculation or tax/deduction code in a shared list. btnAccounts_Click reads the
' selected row back by column position, looks up that code, and checks the item against
' colon-separated settings strings. The result sends the item to a one-job dialog, to the
' breakout-level dialogs, or to the final assignment dialog.
Imports RenbeTix.Support

''' <summary>
''' Every dialog this form opens is shown with ShowDialog, so the click handler resumes only after
''' that dialog closes. Nothing here reads a result back from those dialogs.
''' </summary>
Public Class frmExAccountSetup_CMi

    ''' <summary>
    ''' Its Identifier picks the caption, panel height, help topic and routing branch. Its
    ''' GetSetting strings drive the item matching. It is passed unchanged to the child dialogs.
    ''' </summary>
    Private mo_Ex As clsEx                      'Export object.
    ''' <summary>
    ''' Decides which tables Load reads (Payroll or Company). In the click handler it also decides
    ''' whether a looked-up code is converted as an income calculation or as a compensation
    ''' calculation.
    ''' </summary>
    Private me_Category As cEnumB.ExCategory    'Export category.
    ''' <summary>
    ''' In this form it only adds a "by ..." phrase to the caption. Otherwise it is handed through
    ''' unchanged to every child dialog.
    ''' </summary>
    Private me_Modifier As cEnumB.ExModifier    'Export modifier.

    ''' <summary>
    ''' Holds one CalcInfoType for each list row built from a table, plus one for Net Pay, keyed by
    ''' family and Id. The click handler uses it to recover an item's code without another query.
    ''' Because it is Shared, all instances of this form use the same list, and Load clears it
    ''' first, so it describes the form loaded most recently. The two rounding rows get no entry.
    ''' </summary>
    Private Shared mo_IsTaxDedIncRatesAL As New ArrayList

    ''' <summary>
    ''' Stores the inputs that Load and the click handler depend on; InitializeComponent has to run
    ''' before any designer control is touched. The form is placed 50 pixels right of and below the
    ''' given point, so a caller at X 200, Y 100 gives Left 250 and Top 150.
    ''' </summary>
    Friend Sub New(ByVal ao_Ex As clsEx, _
                    ByVal ae_Category As cEnumB.ExCategory, _
                    ByVal ae_Modifier As cEnumB.ExModifier, _
                    ByVal ao_Location As Point)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Set export object.
        mo_Ex = ao_Ex

        ' Copy ExCategory & ExModifier values.
        me_Category = ae_Category
        me_Modifier = ae_Modifier

        'Locate this form.
        Me.Top = ao_Location.Y + 50
        Me.Left = ao_Location.X + 50

    End Sub

    Private Sub frmExAccountSetup_Cmi_Load(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) _
            Handles MyBase.Load

        ' Local declarations.
        Dim lo_Sql As OleDb.OleDbCommand            ' An SQL command.
        Dim lo_Reader As OleDb.OleDbDataReader      ' An OleDbDataReader.
        Dim lo_Lsvi As ListViewItem                 ' A ListViewItem.
        Dim lo_CalcInfo As CalcInfoType             ' A structure of type CalcInfoType.

        ' Clearing on every load stops entries left by an earlier instance, possibly of the other
        ' category, from matching in the click handler. A stale family/Id pair would otherwise
        ' supply the wrong code.
        mo_IsTaxDedIncRatesAL.Clear()

        ' Set form caption by identifier. 
        Select Case mo_Ex.Identifier

            ' The caption set here is only the base text. Load adds the modifier phrase at its
            ' end, after the list is filled.
            Case cEnumB.ExIdentifier.CMiSolutions ' 17
                Me.Text = "C-Store Books GL Export Account Setup"

            Case Else
                Me.Text = "Universal Export Account Setup"

        End Select

        'Set size of panel.
        If mo_Ex.Identifier = cEnumB.ExIdentifier.CMiSolutions Then
            ' For the CMiSolutions identifier the file-format button is hidden, and the panel
            ' shrinks from 148 to 112, removing the 36 units the button row would take.
            btnFileFormat.Visible = False
            pnl.Height = 112
        Else
            btnFileFormat.Visible = True
            pnl.Height = 148
        End If

        ' Add Payroll as a title to section type.
        lsv.Columns.Item(3).Text = "Payroll Data"

        ' Instantiate an OleDbCommand and set the company connection.
        lo_Sql = New OleDb.OleDbCommand
        ' A single command on the company connection is reused for every query below. Each reader
        ' is closed before the command runs its next query.
        lo_Sql.Connection = go_Company.Connection

        ' Get the default data based on the Category.
        Select Case me_Category

            ' Payroll rows are added in a fixed order: active incomes as debits, company-paid
            ' deductions as debits, Net Pay as a credit, all active deductions as credits,
            ' retro-flagged incomes as credits, then the two rounding rows. Every row keeps the
            ' same five subitem positions (category, family, Id, title, Debit/Credit), because
            ' btnAccounts_Click reads them back by index.
            Case cEnumB.ExCategory.Payroll  'Add the Pay corresponding data.

                ' Get Income to Debit.#1
                lo_Sql.CommandText = "SELECT Id, Title,Calculation " & _
                                        " FROM aCoInc" & _
                                        " WHERE Status = " & _
                                        CStr(cEnum.Status.ACTIVE) & _
                                        " ORDER BY ListPosition"
                ' Rows arrive in ListPosition order, which becomes their order in the list view.
                lo_Reader = lo_Sql.ExecuteReader

                With lo_Reader
                    Do While .Read
                        lo_Lsvi = New ListViewItem
                        ' A new ListViewItem already has one subitem. So subitem 0 is overwritten
                        ' with the category, and the Adds that follow place family at 1, Id at 2,
                        ' title at 3 and the side at 4.
                        lo_Lsvi.SubItems.Item(0).Text = _
                                CStr(cEnumB.ExCategory.Payroll)
                        lo_Lsvi.SubItems.Add _
                                (CStr(cEnum.ExFamily.Income))
                        ' The Id goes into the list as text. The CalcInfoType copy below keeps it
                        ' as an Integer, which the click handler compares with the CInt of this
                        ' text.
                        lo_Lsvi.SubItems.Add(CStr(.Item("Id")))
                        lo_Lsvi.SubItems.Add(CStr(.Item("Title")))
                        lo_Lsvi.SubItems.Add("Debit")
                        lsv.Items.Add(lo_Lsvi)
                        ' Insert tax, deduction or inclusion rate into 
                        '   array.
                        lo_CalcInfo = New CalcInfoType
                        ' For income rows the stored code is the Calculation column, which the
                        ' click handler later converts into an income calculation value.
                        With lo_CalcInfo
                            .Family = cEnum.ExFamily.Income
                            .CoId = CInt(lo_Reader.Item("Id"))
                            .DedTaxIncRate = _
                                    CStr(lo_Reader.Item("Calculation"))
                        End With
                        mo_IsTaxDedIncRatesAL.Add(lo_CalcInfo)
                    Loop
                    ' The reader is closed before the same command runs the next query.
                    .Close()
                End With

                ' Get Deductions from Company to Debit.#2
                lo_Sql.CommandText = "SELECT Id, Title, TaxDed" & _
                                        " FROM aCoDed" & _
                                        " WHERE Status = " & _
                                        CStr(cEnum.Status.ACTIVE) & _
                                        " AND Payer = " & _
                                        CStr(cEnum.Deduction.DeduCompany) & _
                                        " ORDER BY ListPosition"
                ' Only deductions whose Payer is the company are listed here. The same deductions
                ' appear again in step 4 under the EmployeeDeduction family, so the family value
                ' keeps the two rows apart in both the list and the code lookup.
                lo_Reader = lo_Sql.ExecuteReader
                With lo_Reader
                    Do While .Read
                        lo_Lsvi = New ListViewItem
                        lo_Lsvi.SubItems.Item(0).Text = _
                                CStr(cEnumB.ExCategory.Payroll)
                        lo_Lsvi.SubItems.Add _
                                (CStr(cEnum.ExFamily.CompanyDeduction))
                        lo_Lsvi.SubItems.Add(CStr(.Item("Id")))
                        lo_Lsvi.SubItems.Add(CStr(.Item("Title")))
                        lo_Lsvi.SubItems.Add("Debit")
                        lsv.Items.Add(lo_Lsvi)
                        ' Insert tax, deduction or inclusion rate into 
                        '   array.
                        lo_CalcInfo = New CalcInfoType
                        With lo_CalcInfo
                            ' Deductions store the TaxDed column, not Calculation. The click
                            ' handler reads it through its TaxDed conversion in the AllBenefit,
                            ' AllCompDurAmount and AllCosts cases.
                            .Family = cEnum.ExFamily.CompanyDeduction
                            .CoId = CInt(lo_Reader.Item("Id"))
                            .DedTaxIncRate = _
                                    CStr(lo_Reader.Item("TaxDed"))
                        End With
                        mo_IsTaxDedIncRatesAL.Add(lo_CalcInfo)
                    Loop
                    .Close()
                End With

                ' Get Net Pay to Credit.#3
                lo_Lsvi = New ListViewItem
                ' Net Pay has no table row. It gets the fixed Id "1" and code "1", and its
                ' CalcInfoType entry mirrors that, so a lookup on family NetPay with Id 1 finds
                ' it. The AssignOnePy default in the click handler names this same family/Id pair.
                lo_Lsvi.SubItems.Item(0).Text = CStr(cEnumB.ExCategory.Payroll)
                lo_Lsvi.SubItems.Add(CStr(cEnum.ExFamily.NetPay))
                lo_Lsvi.SubItems.Add("1")
                lo_Lsvi.SubItems.Add("Net Pay")
                lo_Lsvi.SubItems.Add("Credit")
                lsv.Items.Add(lo_Lsvi)
                ' Insert tax, deduction or inclusion rate into array.
                lo_CalcInfo = New CalcInfoType
                With lo_CalcInfo
                    .Family = cEnum.ExFamily.NetPay
                    .CoId = 1
                    .DedTaxIncRate = "1"
                End With
                mo_IsTaxDedIncRatesAL.Add(lo_CalcInfo)

                ' Get Employee Deductions to Credit.#4
                lo_Sql.CommandText = "SELECT Id, Title,TaxDed " & _
                                        " FROM aCoDed" & _
                                        " WHERE Status = " & _
                                        CStr(cEnum.Status.ACTIVE) & _
                                        " ORDER BY ListPosition"
                ' This query has no Payer filter, so every active deduction is offered as a
                ' credit, including the company-paid ones already listed as debits.
                lo_Reader = lo_Sql.ExecuteReader
                With lo_Reader
                    Do While .Read
                        lo_Lsvi = New ListViewItem
                        lo_Lsvi.SubItems.Item(0).Text = _
                                CStr(cEnumB.ExCategory.Payroll)
                        lo_Lsvi.SubItems.Add _
                                (CStr(cEnum.ExFamily.EmployeeDeduction))
                        lo_Lsvi.SubItems.Add(CStr(.Item("Id")))
                        lo_Lsvi.SubItems.Add(CStr(.Item("Title")))
                        lo_Lsvi.SubItems.Add("Credit")
                        lsv.Items.Add(lo_Lsvi)
                        ' Insert tax, deduction or inclusion rate into 
                        '   array.
                        lo_CalcInfo = New CalcInfoType
                        With lo_CalcInfo
                            .Family = cEnum.ExFamily.EmployeeDeduction
                            .CoId = CInt(lo_Reader.Item("Id"))
                            .DedTaxIncRate = _
                                    CStr(lo_Reader.Item("TaxDed"))
                        End With
                        mo_IsTaxDedIncRatesAL.Add(lo_CalcInfo)
                    Loop
                    .Close()
                End With

                ' Get To-Date & Today Income Amounts.#5
                lo_Sql.CommandText = "SELECT Id, Title,Calculation, " & _
                                            "ReportCode" & _
                                        " FROM aCoInc" & _
                                        " WHERE Status = " & _
                                        CStr(cEnum.Status.ACTIVE) & _
                                        " ORDER BY ListPosition"
                ' The same income table is read a second time, now with ReportCode, so that
                ' retro-flagged incomes can be offered separately on the credit side.
                lo_Reader = lo_Sql.ExecuteReader
                With lo_Reader
                    Do While .Read
                        ' If the "ReportCode" field contains "Retro" then add to
                        '   To-Date & Today Income amounts.
                        If (CInt(.Item("ReportCode")) And cEnum.Report.PayRetroLevel5) = cEnum.Report.PayRetroLevel5 Then
                            lo_Lsvi = New ListViewItem
                            lo_Lsvi.SubItems.Item(0).Text = _
                                    CStr(cEnumB.ExCategory.Payroll)
                            lo_Lsvi.SubItems.Add _
                                    (CStr(cEnum.ExFamily.CompanyIncomeAmount))
                            lo_Lsvi.SubItems.Add(CStr(.Item("Id")))
                            lo_Lsvi.SubItems.Add(CStr(.Item("Title")))
                            lo_Lsvi.SubItems.Add("Credit")
                            lsv.Items.Add(lo_Lsvi)
                            ' Insert tax, deduction or inclusion rate into 
                            '   array.
                            lo_CalcInfo = New CalcInfoType
                            With lo_CalcInfo
                                .Family = _
                                        cEnum.ExFamily.CompanyIncomeAmount
                                .CoId = CInt(lo_Reader.Item("Id"))
                                .DedTaxIncRate = _
                                        CStr(lo_Reader.Item("Calculation"))
                            End With
                            mo_IsTaxDedIncRatesAL.Add(lo_CalcInfo)
                        End If
                    Loop
                    .Close()
                End With

                ' Add Adjustment Account.
                lo_Lsvi = New ListViewItem
                ' Both rounding rows use Id 1 and the same title but differ in family and side.
                ' They have no CalcInfoType entry, and the click handler treats them separately.
                ' Both categories end with these fixed rows, so the list always has a first item
                ' for Load to select.
                lo_Lsvi.SubItems.Item(0).Text = CStr(cEnumB.ExCategory.Payroll)
                lo_Lsvi.SubItems.Add _
                        (CStr(cEnum.ExFamily.Adjustments))
                lo_Lsvi.SubItems.Add("1")
                lo_Lsvi.SubItems.Add("Adjustment for Rounding")
                lo_Lsvi.SubItems.Add("Debit")
                lsv.Items.Add(lo_Lsvi)
                lo_Lsvi = New ListViewItem
                lo_Lsvi.SubItems.Item(0).Text = CStr(cEnumB.ExCategory.Payroll)
                lo_Lsvi.SubItems.Add _
                        (CStr(cEnum.ExFamily.ReverseAdjustments))
                lo_Lsvi.SubItems.Add("1")
                lo_Lsvi.SubItems.Add("Adjustment for Rounding")
                lo_Lsvi.SubItems.Add("Credit")
                lsv.Items.Add(lo_Lsvi)

            ' Company rows are added in a parallel order: active compensations as debits, Net Pay
            ' as a credit, active taxes as credits, retro-flagged compensations as credits, then
            ' the two rounding rows.
            Case cEnumB.ExCategory.Company ' Company
                ' Add the Company corresponding data.

                ' Get Compensation Data to Debit.#1
                lo_Sql.CommandText = "SELECT Id, Title,Calculation " & _
                                        " FROM aCoCmp" & _
                                        " WHERE Status = " & _
                                        CStr(cEnum.Status.ACTIVE) & _
                                        " ORDER BY ListPosition"
                ' Compensations come from their own table. The list layout and the CalcInfoType
                ' entry follow the same pattern as the payroll incomes.
                lo_Reader = lo_Sql.ExecuteReader
                With lo_Reader
                    Do While .Read
                        lo_Lsvi = New ListViewItem
                        lo_Lsvi.SubItems.Item(0).Text = _
                                CStr(cEnumB.ExCategory.Company)
                        lo_Lsvi.SubItems.Add _
                                (CStr(cEnum.ExFamily.Compensation))
                        lo_Lsvi.SubItems.Add(CStr(.Item("Id")))
                        lo_Lsvi.SubItems.Add(CStr(.Item("Title")))
                        lo_Lsvi.SubItems.Add("Debit")
                        lsv.Items.Add(lo_Lsvi)
                        ' Insert tax, deduction or inclusion rate into 
                        '   array.
                        lo_CalcInfo = New CalcInfoType
                        With lo_CalcInfo
                            ' Compensation codes come from Calculation and are later converted as
                            ' CmpCalculation values, not as IncCalculation.
                            .Family = cEnum.ExFamily.Compensation
                            .CoId = CInt(lo_Reader.Item("Id"))
                            .DedTaxIncRate = _
                                    CStr(lo_Reader.Item("Calculation"))
                        End With
                        mo_IsTaxDedIncRatesAL.Add(lo_CalcInfo)
                    Loop
                    .Close()
                End With

                ' Get Net Pay to Credit.#2
                lo_Lsvi = New ListViewItem
                ' Company Net Pay uses the same fixed Id "1" and code "1" as the payroll Net Pay
                ' row. The AssignOnePa default therefore names the same pair.
                lo_Lsvi.SubItems.Item(0).Text = CStr(cEnumB.ExCategory.Company)
                lo_Lsvi.SubItems.Add(CStr(cEnum.ExFamily.NetPay))
                lo_Lsvi.SubItems.Add("1")
                lo_Lsvi.SubItems.Add("Net Pay")
                lo_Lsvi.SubItems.Add("Credit")
                lsv.Items.Add(lo_Lsvi)
                ' Insert tax, deduction or inclusion rate into array.
                lo_CalcInfo = New CalcInfoType
                With lo_CalcInfo
                    .Family = cEnum.ExFamily.NetPay
                    .CoId = 1
                    .DedTaxIncRate = "1"
                End With
                mo_IsTaxDedIncRatesAL.Add(lo_CalcInfo)

                ' Get Tax to Credit.#3
                lo_Sql.CommandText = "SELECT Id, TaxDed, Title" & _
                                        " FROM aCoTax" & _
                                        " WHERE Status = " & _
                                        CStr(cEnum.Status.ACTIVE) & _
                                        " ORDER BY ListPosition"
                ' Taxes are listed only in the Company category, and they store TaxDed. In Payroll
                ' no Tax rows exist, so the Tax branches of the click handler can only match
                ' company items.
                lo_Reader = lo_Sql.ExecuteReader
                With lo_Reader
                    Do While .Read
                        lo_Lsvi = New ListViewItem
                        lo_Lsvi.SubItems.Item(0).Text = _
                                CStr(cEnumB.ExCategory.Company)
                        lo_Lsvi.SubItems.Add(CStr(cEnum.ExFamily.Tax))
                        lo_Lsvi.SubItems.Add(CStr(.Item("Id")))
                        lo_Lsvi.SubItems.Add(CStr(.Item("Title")))
                        lo_Lsvi.SubItems.Add("Credit")
                        lsv.Items.Add(lo_Lsvi)
                        ' Insert tax, deduction or inclusion rate into 
                        '   array.
                        lo_CalcInfo = New CalcInfoType
                        With lo_CalcInfo
                            ' The Tax family keeps tax rows apart from deductions that may share
                            ' the same numeric Id.
                            .Family = cEnum.ExFamily.Tax
                            .CoId = CInt(lo_Reader.Item("Id"))
                            .DedTaxIncRate = _
                                    CStr(lo_Reader.Item("TaxDed"))
                        End With
                        mo_IsTaxDedIncRatesAL.Add(lo_CalcInfo)
                    Loop
                    .Close()
                End With

                ' Get To-Date & Today Compensation Amounts.#4
                lo_Sql.CommandText = "SELECT Id, Title, Calculation, " & _
                                            "ReportCode" & _
                                        " FROM aCoCmp" & _
                                        " WHERE Status = " & _
                                        CStr(cEnum.Status.ACTIVE) & _
                                        " ORDER BY ListPosition"
                lo_Reader = lo_Sql.ExecuteReader
                With lo_Reader
                    Do While .Read
                        ' If the "ReportCode" field contains "Retro" then add the 
                        '   Amount type to compensation.
                        If (CInt(.Item("ReportCode")) And cEnum.Report.PayRetroLevel5) = cEnum.Report.PayRetroLevel5 Then
                            lo_Lsvi = New ListViewItem
                            lo_Lsvi.SubItems.Item(0).Text = _
                                    CStr(cEnumB.ExCategory.Company)
                            lo_Lsvi.SubItems.Add _
                                    (CStr(cEnum.ExFamily.CompanyIncomeAmount))
                            lo_Lsvi.SubItems.Add(CStr(.Item("Id")))
                            lo_Lsvi.SubItems.Add(CStr(.Item("Title")))
                            lo_Lsvi.SubItems.Add("Credit")
                            lsv.Items.Add(lo_Lsvi)
                            ' Insert tax, deduction or inclusion rate into 
                            '   array.
                            lo_CalcInfo = New CalcInfoType
                            With lo_CalcInfo
                                .Family = _
                                        cEnum.ExFamily.CompanyIncomeAmount
                                .CoId = CInt(lo_Reader.Item("Id"))
                                .DedTaxIncRate = _
                                        CStr(lo_Reader.Item("Calculation"))
                            End With
                            mo_IsTaxDedIncRatesAL.Add(lo_CalcInfo)
                        End If
                    Loop
                    .Close()
                End With

                ' Add Adjustment Account.
                lo_Lsvi = New ListViewItem
                ' These are the same two rounding rows as in Payroll, apart from the category in
                ' subitem 0.
                lo_Lsvi.SubItems.Item(0).Text = CStr(cEnumB.ExCategory.Company)
                lo_Lsvi.SubItems.Add _
                        (CStr(cEnum.ExFamily.Adjustments))
                lo_Lsvi.SubItems.Add("1")
                lo_Lsvi.SubItems.Add("Adjustment for Rounding")
                lo_Lsvi.SubItems.Add("Debit")
                lsv.Items.Add(lo_Lsvi)
                lo_Lsvi = New ListViewItem
                lo_Lsvi.SubItems.Item(0).Text = CStr(cEnumB.ExCategory.Company)
                lo_Lsvi.SubItems.Add _
                        (CStr(cEnum.ExFamily.ReverseAdjustments))
                lo_Lsvi.SubItems.Add("1")
                lo_Lsvi.SubItems.Add("Adjustment for Rounding")
                lo_Lsvi.SubItems.Add("Credit")
                lsv.Items.Add(lo_Lsvi)

        End Select

        'Set selected item to first Account.
        lsv.Items(0).Selected = True

        'Format Text of the Form.
        Dim ls_Modifier As String
        ' Only the four summary modifiers add a phrase. For any other modifier ls_Modifier stays
        ' Nothing, and appending Nothing leaves the caption unchanged. For example, DeptSum gives
        ' "Universal Export Account Setup by Department".
        Select Case me_Modifier
            Case cEnumB.ExModifier.DeptSum
                ls_Modifier = " by Department"

            Case cEnumB.ExModifier.JobCodeSum
                ls_Modifier = " by Job Code"

            Case cEnumB.ExModifier.JobClassSum
                ls_Modifier = " by Job Class"

            Case cEnumB.ExModifier.JobCatgSum
                ls_Modifier = " by Job Category"

        End Select
        Me.Text = Me.Text & ls_Modifier

    End Sub

    ''' <summary>
    ''' Decides how the selected item's account is assigned. For export identifier 18 it checks
    ''' three settings lists in turn: a match in the one-job list opens the one-job dialog, a match
    ''' in the multi-job list only marks the item for the breakout dialogs, and a match in the
    ''' one-pay list opens the one-job dialog. Rounding rows that match nothing go to the one-job
    ''' dialog unless adjustments are excluded. Items that match nothing, or match only the
    ''' multi-job list, go on to the breakout dialogs. A row must be selected, because
    ''' SelectedItems(0) is read directly.
    ''' </summary>
    Private Sub btnAccounts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnAccounts.Click
        'Local declarations.
        Dim le_CmpCalc As cEnum.CmpCalculation
        Dim le_IncCalc As cEnum.IncCalculation
        Dim le_TaxDed As cEnum.TaxDed
        Dim lo_Breakout As New clsRpBreakout   ' Breakout Object.
        Dim la_TopLevelFields() As String   ' An array class pointing to the top levels.
        Dim la_Fields() As String           ' One of the array class pointing to the top levels.
        Dim ls_Breakouts As String          ' A string variable.
        ' Each setting is a colon-separated list of "family,Id" or "All,n" entries. An empty
        ' default means the list has no entries.
        Dim ls_OnePy As String = ""
        Dim ls_MultiJobPy As String = ""
        Dim ls_OneJobPy As String = ""

        ' lb_MatchFound records that some pass has already handled the item. lb_MultiJobFound
        ' records that the match came from the multi-job list, so the item still goes to the
        ' breakout dialogs.
        Dim lb_MatchFound, lb_MultiJobFound As Boolean
        lb_MatchFound = False
        lb_MultiJobFound = False


        ' This controller record is passed to every child dialog. It carries the category, the
        ' selected row's family, Id, title and Debit/Credit side, and the breakout levels.
        Dim lo_GL As clsRpPD_GLDept.GLController
        With lo_GL
            ' ReDim with upper bound 4 gives Level five slots, numbered 0 to 4.
            ReDim .Level(4)

            .Category = me_Category
            ' The columns are read at the positions Load wrote them: 1 family, 2 Id, 3 title, 4
            ' side.
            .ItemFamily = CInt(lsv.SelectedItems(0).SubItems(1).Text)
            .IdItem = CInt(lsv.SelectedItems(0).SubItems(2).Text)
            .ItemTitle = lsv.SelectedItems(0).SubItems(3).Text
            .ItemType = lsv.SelectedItems(0).SubItems(4).Text

        End With

        Dim lo_IsTaxDedIncRateAL As CalcInfoType
        Dim li_Index As Integer = 0

        ' Initialize the Level object.
        With lo_GL

            ' Every level's Id starts at 1, and CurrentLevel starts at 1. The breakout loop below
            ' never stores into slot 0, so level 1 is the first level that gets a breakout.
            While li_Index <= 4

                .Level(li_Index).Id = 1

                li_Index += 1

            End While

            ' Setting the next level pointer to the next item.
            .CurrentLevel = 1

        End With


        ' Only identifier 18 uses the settings-driven matching below. Every other identifier takes
        ' the short route in Case Else.
        Select Case mo_Ex.Identifier
            Case 18
                Select Case me_Category
                    Case cEnumB.ExCategory.Payroll
                        ' Payroll reads the settings whose names end in Py; every other category
                        ' reads those ending in Pa. The AssignOne default is one entry naming
                        ' family NetPay with Id 1, so Net Pay reaches the one-job dialog in pass
                        ' three unless the setting holds something else.
                        ls_OnePy = mo_Ex.GetSetting("AssignOnePy", CStr(cEnum.ExFamily.NetPay) & ",1:")
                        ls_OneJobPy = mo_Ex.GetSetting("OneJobPy", "")
                        ls_MultiJobPy = mo_Ex.GetSetting("MultiJobPy", "")
                    Case Else
                        ls_OnePy = mo_Ex.GetSetting("AssignOnePa", CStr(cEnum.ExFamily.NetPay) & ",1:")
                        ls_OneJobPy = mo_Ex.GetSetting("OneJobPa", "")
                        ls_MultiJobPy = mo_Ex.GetSetting("MultiJobPa", "")
                End Select
                ' Pass one reads the one-job list. Splitting "4,12:All,5:" on colons gives "4,12",
                ' "All,5" and a trailing empty piece, and the blank check skips the empty piece.
                ' Every non-empty piece must contain a comma, because field 1 is read without a
                ' check.
                la_TopLevelFields = ls_OneJobPy.Split(":")
                ls_Breakouts = ""
                For Each ls_Breakouts In la_TopLevelFields
                    If ls_Breakouts.Trim() = "" Then
                        Continue For
                    End If
                    la_Fields = ls_Breakouts.Split(",")

                    ' A numeric pair matches only when both the family and the Id equal the
                    ' selected row's. For example, "4,12" matches family 4 with Id 12, but not
                    ' family 4 with Id 13.
                    If IsNumeric(la_Fields(0).Trim()) And IsNumeric(la_Fields(1).Trim()) Then

                        If lo_GL.ItemFamily = CInt(la_Fields(0).Trim) AndAlso lo_GL.IdItem = CInt(la_Fields(1).Trim) Then
                            Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                            ' Matching continues after a hit, so a list that names the item twice
                            ' opens the dialog twice.
                            lo_AssignOneJob.ShowDialog()
                            lb_MatchFound = True
                        End If

                    ElseIf la_Fields(0).Trim = "All" AndAlso IsNumeric(la_Fields(1).Trim) Then

                        ' An "All,n" entry applies a group rule. n is cast to an expansion type,
                        ' and whether the item belongs depends on its family and, for some types,
                        ' on its looked-up code.
                        Dim lo_TypeExpand As cEnumB.ppExpandExport = CInt(la_Fields(1).Trim())
                        ' Finds the selected item's code in the shared list by family and Id, and
                        ' the last matching entry wins. With no matching entry, as for the
                        ' rounding rows, the code variables keep their earlier values, which start
                        ' at zero.
                        For Each lo_IsTaxDedIncRateAL In mo_IsTaxDedIncRatesAL

                            If lo_IsTaxDedIncRateAL.Family = lo_GL.ItemFamily And lo_IsTaxDedIncRateAL.CoId = lo_GL.IdItem Then

                                If lo_GL.Category = cEnumB.ExCategory.Payroll Then
                                    le_IncCalc = CInt(lo_IsTaxDedIncRateAL.DedTaxIncRate)
                                Else
                                    le_CmpCalc = CInt(lo_IsTaxDedIncRateAL.DedTaxIncRate)
                                End If

                                ' The TaxDed conversion is always set, for both categories, so the
                                ' deduction and tax cases can read it whatever the category is.
                                le_TaxDed = CInt(lo_IsTaxDedIncRateAL.DedTaxIncRate)

                            End If

                        Next

                        ' Types that test only the family: AllEmpContributionExtended takes
                        ' company deductions, incomes and compensations; AllDeductAccrual takes
                        ' employee deductions, retro amounts, Net Pay and taxes; AllIncomes takes
                        ' incomes and compensations; AllCompContributionExtended takes retro
                        ' amounts; AllCompDeductsExtended takes company deductions;
                        ' AllEmpDeductsExtended takes employee deductions and taxes. The remaining
                        ' types also test the code. Any other n matches nothing.
                        Select Case lo_TypeExpand

                            Case cEnumB.ppExpandExport.AllEmpContributionExtended
                                If lo_GL.ItemFamily = cEnum.ExFamily.CompanyDeduction OrElse lo_GL.ItemFamily = cEnum.ExFamily.Income _
                                OrElse lo_GL.ItemFamily = cEnum.ExFamily.Compensation Then
                                    ' Call the items to which apply these fields.
                                    Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                    lo_AssignOneJob.ShowDialog()
                                    lb_MatchFound = True
                                End If

                            Case cEnumB.ppExpandExport.AllDeductAccrual
                                If lo_GL.ItemFamily = cEnum.ExFamily.EmployeeDeduction OrElse lo_GL.ItemFamily = cEnum.ExFamily.CompanyIncomeAmount _
                                OrElse lo_GL.ItemFamily = cEnum.ExFamily.NetPay OrElse lo_GL.ItemFamily = cEnum.ExFamily.Tax Then
                                    ' Call the items to which apply these fields.
                                    Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                    lo_AssignOneJob.ShowDialog()
                                    lb_MatchFound = True
                                End If

                            Case cEnumB.ppExpandExport.AllIncomes
                                If lo_GL.ItemFamily = cEnum.ExFamily.Income OrElse lo_GL.ItemFamily = cEnum.ExFamily.Compensation Then
                                    ' Call the items to which apply these fields.
                                    Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                    lo_AssignOneJob.ShowDialog()
                                    lb_MatchFound = True
                                End If

                            Case cEnumB.ppExpandExport.AllCompContributionExtended
                                If lo_GL.ItemFamily = cEnum.ExFamily.CompanyIncomeAmount Then
                                    ' Call the items to which apply these fields.
                                    Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                    lo_AssignOneJob.ShowDialog()
                                    lb_MatchFound = True
                                End If

                            Case cEnumB.ppExpandExport.AllCompDeductsExtended
                                If lo_GL.ItemFamily = cEnum.ExFamily.CompanyDeduction Then
                                    ' Call the items to which apply these fields.
                                    Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                    lo_AssignOneJob.ShowDialog()
                                    lb_MatchFound = True
                                End If

                            Case cEnumB.ppExpandExport.AllEmpDeductsExtended
                                If lo_GL.ItemFamily = cEnum.ExFamily.EmployeeDeduction OrElse lo_GL.ItemFamily = cEnum.ExFamily.Tax Then
                                    ' Call the items to which apply these fields.
                                    Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                    lo_AssignOneJob.ShowDialog()
                                    lb_MatchFound = True
                                End If

                            ' Payroll items qualify when their income calculation is BW, BWAR or
                            ' Hours; company items qualify when their compensation calculation is
                            ' GP, Hour or Duration. The category picks which conversion is tested,
                            ' in the same way the lookup filled them.
                            Case cEnumB.ppExpandExport.AllIncAccrual
                                If lo_GL.Category = cEnumB.ExCategory.Payroll Then
                                    If lo_GL.ItemFamily = cEnum.ExFamily.Income OrElse lo_GL.ItemFamily = cEnum.ExFamily.Compensation Then
                                        If le_IncCalc = cEnum.IncCalculation.BW OrElse le_IncCalc = cEnum.IncCalculation.BWAR OrElse _
                                            le_IncCalc = cEnum.IncCalculation.Hours Then
                                            ' Call the items to which apply these fields.
                                            Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                            lo_AssignOneJob.ShowDialog()
                                            lb_MatchFound = True
                                        End If
                                    End If
                                Else
                                    If lo_GL.ItemFamily = cEnum.ExFamily.Income OrElse lo_GL.ItemFamily = cEnum.ExFamily.Compensation Then
                                        If le_CmpCalc = cEnum.CmpCalculation.GP OrElse le_CmpCalc = cEnum.CmpCalculation.Hour OrElse _
                                            le_CmpCalc = cEnum.CmpCalculation.Duration Then
                                            ' Call the items to which apply these fields.
                                            Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                            lo_AssignOneJob.ShowDialog()
                                            lb_MatchFound = True
                                        End If
                                    End If
                                End If

                            ' Uses the same category split as the accrual case, but only for retro
                            ' amounts (CompanyIncomeAmount). On the payroll side, GP is accepted
                            ' as well as BW, BWAR and Hours.
                            Case cEnumB.ppExpandExport.AllIncBenefit
                                If lo_GL.Category = cEnumB.ExCategory.Payroll Then
                                    If lo_GL.ItemFamily = cEnum.ExFamily.CompanyIncomeAmount Then
                                        If le_IncCalc = cEnum.IncCalculation.BW OrElse le_IncCalc = cEnum.IncCalculation.BWAR OrElse _
                                           le_IncCalc = cEnum.IncCalculation.Hours OrElse le_IncCalc = cEnum.IncCalculation.GP Then
                                            ' Call the items to which apply these fields.
                                            Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                            lo_AssignOneJob.ShowDialog()
                                            lb_MatchFound = True
                                        End If
                                    End If
                                Else
                                    If lo_GL.ItemFamily = cEnum.ExFamily.CompanyIncomeAmount Then
                                        If le_CmpCalc = cEnum.CmpCalculation.GP OrElse le_CmpCalc = cEnum.CmpCalculation.Hour OrElse _
                                            le_CmpCalc = cEnum.CmpCalculation.Duration Then
                                            ' Call the items to which apply these fields.
                                            Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                            lo_AssignOneJob.ShowDialog()
                                            lb_MatchFound = True
                                        End If
                                    End If
                                End If

                            ' Takes incomes or compensations whose calculation is eAmount, Flat,
                            ' Duration or HourlyAmount on the payroll side, or eAMT or Flat on the
                            ' company side. The income Duration counts here, while the
                            ' compensation Duration counts under AllIncAccrual.
                            Case cEnumB.ppExpandExport.AllComp
                                If lo_GL.Category = cEnumB.ExCategory.Payroll Then
                                    If lo_GL.ItemFamily = cEnum.ExFamily.Income OrElse lo_GL.ItemFamily = cEnum.ExFamily.Compensation Then
                                        If le_IncCalc = cEnum.IncCalculation.eAmount OrElse le_IncCalc = cEnum.IncCalculation.Flat OrElse _
                                           le_IncCalc = cEnum.IncCalculation.Duration OrElse le_IncCalc = cEnum.IncCalculation.HourlyAmount Then
                                            ' Call the items to which apply these fields.
                                            Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                            lo_AssignOneJob.ShowDialog()
                                            lb_MatchFound = True
                                        End If
                                    End If
                                Else
                                    If lo_GL.ItemFamily = cEnum.ExFamily.Income OrElse lo_GL.ItemFamily = cEnum.ExFamily.Compensation Then
                                        If le_CmpCalc = cEnum.CmpCalculation.eAMT OrElse le_CmpCalc = cEnum.CmpCalculation.Flat Then
                                            ' Call the items to which apply these fields.
                                            Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                            lo_AssignOneJob.ShowDialog()
                                            lb_MatchFound = True
                                        End If
                                    End If
                                End If

                            ' Applies the same calculation lists as AllComp, but to the
                            ' CompanyIncomeAmount family instead of incomes and compensations.
                            Case cEnumB.ppExpandExport.AllCompEAmount
                                If lo_GL.Category = cEnumB.ExCategory.Payroll Then
                                    If lo_GL.ItemFamily = cEnum.ExFamily.CompanyIncomeAmount Then
                                        If le_IncCalc = cEnum.IncCalculation.eAmount OrElse le_IncCalc = cEnum.IncCalculation.Flat OrElse _
                                           le_IncCalc = cEnum.IncCalculation.Duration OrElse le_IncCalc = cEnum.IncCalculation.HourlyAmount Then
                                            ' Call the items to which apply these fields.
                                            Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                            lo_AssignOneJob.ShowDialog()
                                            lb_MatchFound = True
                                        End If
                                    End If
                                Else
                                    If lo_GL.ItemFamily = cEnum.ExFamily.CompanyIncomeAmount Then
                                        If le_CmpCalc = cEnum.CmpCalculation.eAMT OrElse le_CmpCalc = cEnum.CmpCalculation.Flat Then
                                            ' Call the items to which apply these fields.
                                            Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                            lo_AssignOneJob.ShowDialog()
                                            lb_MatchFound = True
                                        End If
                                    End If
                                End If

                            ' Four cases test the TaxDed conversion. AllBenefitAmount takes
                            ' company deductions with Benefit, AllBenefitContributory takes
                            ' employee deductions or taxes with Benefit, AllCompDurAmount takes
                            ' company deductions with Deduct, and AllCosts takes employee
                            ' deductions or taxes with Deduct.
                            Case cEnumB.ppExpandExport.AllBenefitAmount
                                If lo_GL.ItemFamily = cEnum.ExFamily.CompanyDeduction Then
                                    If le_TaxDed = cEnum.TaxDed.Benefit Then
                                        ' Call the items to which apply these fields.
                                        Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                        lo_AssignOneJob.ShowDialog()
                                        lb_MatchFound = True
                                    End If
                                End If

                            Case cEnumB.ppExpandExport.AllBenefitContributory
                                If lo_GL.ItemFamily = cEnum.ExFamily.EmployeeDeduction OrElse lo_GL.ItemFamily = cEnum.ExFamily.Tax Then
                                    If le_TaxDed = cEnum.TaxDed.Benefit Then
                                        ' Call the items to which apply these fields.
                                        Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                        lo_AssignOneJob.ShowDialog()
                                        lb_MatchFound = True
                                    End If
                                End If

                            Case cEnumB.ppExpandExport.AllCompDurAmount
                                If lo_GL.ItemFamily = cEnum.ExFamily.CompanyDeduction Then
                                    If le_TaxDed = cEnum.TaxDed.Deduct Then
                                        ' Call the items to which apply these fields.
                                        Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                        lo_AssignOneJob.ShowDialog()
                                        lb_MatchFound = True
                                    End If
                                End If

                            ' Tax rows exist only in the Company category, so in Payroll this case
                            ' can match only employee deductions.
                            Case cEnumB.ppExpandExport.AllCosts
                                If lo_GL.ItemFamily = cEnum.ExFamily.EmployeeDeduction OrElse lo_GL.ItemFamily = cEnum.ExFamily.Tax Then
                                    If le_TaxDed = cEnum.TaxDed.Deduct Then
                                        ' Call the items to which apply these fields.
                                        Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                        lo_AssignOneJob.ShowDialog()
                                        lb_MatchFound = True
                                    End If
                                End If
                        End Select
                    End If
                Next

                ' Pass two runs only when pass one matched nothing. It reads the multi-job list
                ' with the same entry format and group rules, but opens no dialog. A match sets
                ' both flags, which skips pass three and sends the item on to the breakout
                ' dialogs.
                If Not lb_MatchFound Then
                    la_TopLevelFields = ls_MultiJobPy.Split(":")
                    ls_Breakouts = ""
                    For Each ls_Breakouts In la_TopLevelFields
                        If ls_Breakouts.Trim() = "" Then
                            Continue For
                        End If
                        la_Fields = ls_Breakouts.Split(",")

                        If IsNumeric(la_Fields(0).Trim()) And IsNumeric(la_Fields(1).Trim()) Then

                            If lo_GL.ItemFamily = CInt(la_Fields(0).Trim) AndAlso lo_GL.IdItem = CInt(la_Fields(1).Trim) Then
                                ' lb_MatchFound stops pass three and the rounding-row branch.
                                ' lb_MultiJobFound makes the later check route the item to the
                                ' breakouts anyway.
                                lb_MultiJobFound = True
                                lb_MatchFound = True
                            End If

                        ElseIf la_Fields(0).Trim = "All" AndAlso IsNumeric(la_Fields(1).Trim) Then

                            Dim lo_TypeExpand As cEnumB.ppExpandExport = CInt(la_Fields(1).Trim())
                            ' This repeats pass one's lookup, so the codes are filled even when
                            ' pass one had no "All" entry to trigger it.
                            For Each lo_IsTaxDedIncRateAL In mo_IsTaxDedIncRatesAL

                                If lo_IsTaxDedIncRateAL.Family = lo_GL.ItemFamily And lo_IsTaxDedIncRateAL.CoId = lo_GL.IdItem Then

                                    If lo_GL.Category = cEnumB.ExCategory.Payroll Then
                                        le_IncCalc = CInt(lo_IsTaxDedIncRateAL.DedTaxIncRate)
                                    Else
                                        le_CmpCalc = CInt(lo_IsTaxDedIncRateAL.DedTaxIncRate)
                                    End If

                                    le_TaxDed = CInt(lo_IsTaxDedIncRateAL.DedTaxIncRate)

                                End If

                            Next

                            ' The family and code rules match pass one case by case. Changing one
                            ' pass without the others would let the same item match in one list
                            ' but not in another.
                            Select Case lo_TypeExpand

                                Case cEnumB.ppExpandExport.AllEmpContributionExtended
                                    If lo_GL.ItemFamily = cEnum.ExFamily.CompanyDeduction OrElse lo_GL.ItemFamily = cEnum.ExFamily.Income _
                                    OrElse lo_GL.ItemFamily = cEnum.ExFamily.Compensation Then
                                        lb_MultiJobFound = True
                                        lb_MatchFound = True
                                    End If

                                Case cEnumB.ppExpandExport.AllDeductAccrual
                                    If lo_GL.ItemFamily = cEnum.ExFamily.EmployeeDeduction OrElse lo_GL.ItemFamily = cEnum.ExFamily.CompanyIncomeAmount _
                                    OrElse lo_GL.ItemFamily = cEnum.ExFamily.NetPay OrElse lo_GL.ItemFamily = cEnum.ExFamily.Tax Then
                                        lb_MultiJobFound = True
                                        lb_MatchFound = True
                                    End If

                                Case cEnumB.ppExpandExport.AllIncomes
                                    If lo_GL.ItemFamily = cEnum.ExFamily.Income OrElse lo_GL.ItemFamily = cEnum.ExFamily.Compensation Then
                                        lb_MultiJobFound = True
                                        lb_MatchFound = True
                                    End If

                                Case cEnumB.ppExpandExport.AllCompContributionExtended
                                    If lo_GL.ItemFamily = cEnum.ExFamily.CompanyIncomeAmount Then
                                        lb_MultiJobFound = True
                                        lb_MatchFound = True
                                    End If

                                Case cEnumB.ppExpandExport.AllCompDeductsExtended
                                    If lo_GL.ItemFamily = cEnum.ExFamily.CompanyDeduction Then
                                        lb_MultiJobFound = True
                                        lb_MatchFound = True
                                    End If

                                Case cEnumB.ppExpandExport.AllEmpDeductsExtended
                                    If lo_GL.ItemFamily = cEnum.ExFamily.EmployeeDeduction OrElse lo_GL.ItemFamily = cEnum.ExFamily.Tax Then
                                        lb_MultiJobFound = True
                                        lb_MatchFound = True
                                    End If

                                Case cEnumB.ppExpandExport.AllIncAccrual
                                    If lo_GL.Category = cEnumB.ExCategory.Payroll Then
                                        If lo_GL.ItemFamily = cEnum.ExFamily.Income OrElse lo_GL.ItemFamily = cEnum.ExFamily.Compensation Then
                                            If le_IncCalc = cEnum.IncCalculation.BW OrElse le_IncCalc = cEnum.IncCalculation.BWAR OrElse _
                                                le_IncCalc = cEnum.IncCalculation.Hours Then
                                                lb_MultiJobFound = True
                                                lb_MatchFound = True
                                            End If
                                        End If
                                    Else
                                        If lo_GL.ItemFamily = cEnum.ExFamily.Income OrElse lo_GL.ItemFamily = cEnum.ExFamily.Compensation Then
                                            If le_CmpCalc = cEnum.CmpCalculation.GP OrElse le_CmpCalc = cEnum.CmpCalculation.Hour OrElse _
                                                le_CmpCalc = cEnum.CmpCalculation.Duration Then
                                                lb_MultiJobFound = True
                                                lb_MatchFound = True
                                            End If
                                        End If
                                    End If

                                Case cEnumB.ppExpandExport.AllIncBenefit
                                    If lo_GL.Category = cEnumB.ExCategory.Payroll Then
                                        If lo_GL.ItemFamily = cEnum.ExFamily.CompanyIncomeAmount Then
                                            If le_IncCalc = cEnum.IncCalculation.BW OrElse le_IncCalc = cEnum.IncCalculation.BWAR OrElse _
                                               le_IncCalc = cEnum.IncCalculation.Hours OrElse le_IncCalc = cEnum.IncCalculation.GP Then
                                                lb_MultiJobFound = True
                                                lb_MatchFound = True
                                            End If
                                        End If
                                    Else
                                        If lo_GL.ItemFamily = cEnum.ExFamily.CompanyIncomeAmount Then
                                            If le_CmpCalc = cEnum.CmpCalculation.GP OrElse le_CmpCalc = cEnum.CmpCalculation.Hour OrElse _
                                                le_CmpCalc = cEnum.CmpCalculation.Duration Then
                                                lb_MultiJobFound = True
                                                lb_MatchFound = True
                                            End If
                                        End If
                                    End If

                                Case cEnumB.ppExpandExport.AllComp
                                    If lo_GL.Category = cEnumB.ExCategory.Payroll Then
                                        If lo_GL.ItemFamily = cEnum.ExFamily.Income OrElse lo_GL.ItemFamily = cEnum.ExFamily.Compensation Then
                                            If le_IncCalc = cEnum.IncCalculation.eAmount OrElse le_IncCalc = cEnum.IncCalculation.Flat OrElse _
                                               le_IncCalc = cEnum.IncCalculation.Duration OrElse le_IncCalc = cEnum.IncCalculation.HourlyAmount Then
                                                lb_MultiJobFound = True
                                                lb_MatchFound = True
                                            End If
                                        End If
                                    Else
                                        If lo_GL.ItemFamily = cEnum.ExFamily.Income OrElse lo_GL.ItemFamily = cEnum.ExFamily.Compensation Then
                                            If le_CmpCalc = cEnum.CmpCalculation.eAMT OrElse le_CmpCalc = cEnum.CmpCalculation.Flat Then
                                                lb_MultiJobFound = True
                                                lb_MatchFound = True
                                            End If
                                        End If
                                    End If

                                Case cEnumB.ppExpandExport.AllCompEAmount
                                    If lo_GL.Category = cEnumB.ExCategory.Payroll Then
                                        If lo_GL.ItemFamily = cEnum.ExFamily.CompanyIncomeAmount Then
                                            If le_IncCalc = cEnum.IncCalculation.eAmount OrElse le_IncCalc = cEnum.IncCalculation.Flat OrElse _
                                               le_IncCalc = cEnum.IncCalculation.Duration OrElse le_IncCalc = cEnum.IncCalculation.HourlyAmount Then
                                                lb_MultiJobFound = True
                                                lb_MatchFound = True
                                            End If
                                        End If
                                    Else
                                        If lo_GL.ItemFamily = cEnum.ExFamily.CompanyIncomeAmount Then
                                            If le_CmpCalc = cEnum.CmpCalculation.eAMT OrElse le_CmpCalc = cEnum.CmpCalculation.Flat Then
                                                lb_MultiJobFound = True
                                                lb_MatchFound = True
                                            End If
                                        End If
                                    End If

                                Case cEnumB.ppExpandExport.AllBenefitAmount
                                    If lo_GL.ItemFamily = cEnum.ExFamily.CompanyDeduction Then
                                        If le_TaxDed = cEnum.TaxDed.Benefit Then
                                            lb_MultiJobFound = True
                                            lb_MatchFound = True
                                        End If
                                    End If

                                Case cEnumB.ppExpandExport.AllBenefitContributory
                                    If lo_GL.ItemFamily = cEnum.ExFamily.EmployeeDeduction OrElse lo_GL.ItemFamily = cEnum.ExFamily.Tax Then
                                        If le_TaxDed = cEnum.TaxDed.Benefit Then
                                            lb_MultiJobFound = True
                                            lb_MatchFound = True
                                        End If
                                    End If

                                Case cEnumB.ppExpandExport.AllCompDurAmount
                                    If lo_GL.ItemFamily = cEnum.ExFamily.CompanyDeduction Then
                                        If le_TaxDed = cEnum.TaxDed.Deduct Then
                                            lb_MultiJobFound = True
                                            lb_MatchFound = True
                                        End If
                                    End If

                                Case cEnumB.ppExpandExport.AllCosts
                                    If lo_GL.ItemFamily = cEnum.ExFamily.EmployeeDeduction OrElse lo_GL.ItemFamily = cEnum.ExFamily.Tax Then
                                        If le_TaxDed = cEnum.TaxDed.Deduct Then
                                            lb_MultiJobFound = True
                                            lb_MatchFound = True
                                        End If
                                    End If
                            End Select
                        End If
                    Next
                End If

                ' Pass three runs only when neither earlier list matched. It uses the one-pay
                ' list, which holds the Net Pay entry by default, and a match opens the one-job
                ' dialog as in pass one.
                If Not lb_MatchFound Then
                    la_TopLevelFields = ls_OnePy.Split(":")
                    ls_Breakouts = ""
                    For Each ls_Breakouts In la_TopLevelFields
                        If ls_Breakouts.Trim() = "" Then
                            Continue For
                        End If

                        la_Fields = ls_Breakouts.Split(",")
                        If IsNumeric(la_Fields(0).Trim()) And IsNumeric(la_Fields(1).Trim()) Then

                            If lo_GL.ItemFamily = CInt(la_Fields(0).Trim) AndAlso lo_GL.IdItem = CInt(la_Fields(1).Trim) Then

                                Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                lo_AssignOneJob.ShowDialog()
                                lb_MatchFound = True
                            End If

                        ElseIf la_Fields(0).Trim = "All" AndAlso IsNumeric(la_Fields(1).Trim) Then

                            Dim lo_TypeExpand As cEnumB.ppExpandExport = CInt(la_Fields(1).Trim())
                            ' The code lookup is repeated here for the case where this is the
                            ' first pass to reach an "All" entry.
                            For Each lo_IsTaxDedIncRateAL In mo_IsTaxDedIncRatesAL

                                If lo_IsTaxDedIncRateAL.Family = lo_GL.ItemFamily And lo_IsTaxDedIncRateAL.CoId = lo_GL.IdItem Then

                                    If lo_GL.Category = cEnumB.ExCategory.Payroll Then
                                        le_IncCalc = CInt(lo_IsTaxDedIncRateAL.DedTaxIncRate)
                                    Else
                                        le_CmpCalc = CInt(lo_IsTaxDedIncRateAL.DedTaxIncRate)
                                    End If

                                    le_TaxDed = CInt(lo_IsTaxDedIncRateAL.DedTaxIncRate)

                                End If

                            Next

                            ' The case rules are the same as in the first two passes, and a match
                            ' here opens the one-job dialog as in pass one.
                            Select Case lo_TypeExpand

                                Case cEnumB.ppExpandExport.AllEmpContributionExtended
                                    If lo_GL.ItemFamily = cEnum.ExFamily.CompanyDeduction OrElse lo_GL.ItemFamily = cEnum.ExFamily.Income _
                                    OrElse lo_GL.ItemFamily = cEnum.ExFamily.Compensation Then
                                        ' Call the items to which apply these fields.
                                        Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                        lo_AssignOneJob.ShowDialog()
                                        lb_MatchFound = True
                                    End If

                                Case cEnumB.ppExpandExport.AllDeductAccrual
                                    If lo_GL.ItemFamily = cEnum.ExFamily.EmployeeDeduction OrElse lo_GL.ItemFamily = cEnum.ExFamily.CompanyIncomeAmount _
                                    OrElse lo_GL.ItemFamily = cEnum.ExFamily.NetPay OrElse lo_GL.ItemFamily = cEnum.ExFamily.Tax Then
                                        ' Call the items to which apply these fields.
                                        Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                        lo_AssignOneJob.ShowDialog()
                                        lb_MatchFound = True
                                    End If

                                Case cEnumB.ppExpandExport.AllIncomes
                                    If lo_GL.ItemFamily = cEnum.ExFamily.Income OrElse lo_GL.ItemFamily = cEnum.ExFamily.Compensation Then
                                        ' Call the items to which apply these fields.
                                        Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                        lo_AssignOneJob.ShowDialog()
                                        lb_MatchFound = True
                                    End If

                                Case cEnumB.ppExpandExport.AllCompContributionExtended
                                    If lo_GL.ItemFamily = cEnum.ExFamily.CompanyIncomeAmount Then
                                        ' Call the items to which apply these fields.
                                        Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                        lo_AssignOneJob.ShowDialog()
                                        lb_MatchFound = True
                                    End If

                                Case cEnumB.ppExpandExport.AllCompDeductsExtended
                                    If lo_GL.ItemFamily = cEnum.ExFamily.CompanyDeduction Then
                                        ' Call the items to which apply these fields.
                                        Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                        lo_AssignOneJob.ShowDialog()
                                        lb_MatchFound = True
                                    End If

                                Case cEnumB.ppExpandExport.AllEmpDeductsExtended
                                    If lo_GL.ItemFamily = cEnum.ExFamily.EmployeeDeduction OrElse lo_GL.ItemFamily = cEnum.ExFamily.Tax Then
                                        ' Call the items to which apply these fields.
                                        Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                        lo_AssignOneJob.ShowDialog()
                                        lb_MatchFound = True
                                    End If

                                Case cEnumB.ppExpandExport.AllIncAccrual
                                    If lo_GL.Category = cEnumB.ExCategory.Payroll Then
                                        If lo_GL.ItemFamily = cEnum.ExFamily.Income OrElse lo_GL.ItemFamily = cEnum.ExFamily.Compensation Then
                                            If le_IncCalc = cEnum.IncCalculation.BW OrElse le_IncCalc = cEnum.IncCalculation.BWAR OrElse _
                                                le_IncCalc = cEnum.IncCalculation.Hours Then
                                                ' Call the items to which apply these fields.
                                                Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                                lo_AssignOneJob.ShowDialog()
                                                lb_MatchFound = True
                                            End If
                                        End If
                                    Else
                                        If lo_GL.ItemFamily = cEnum.ExFamily.Income OrElse lo_GL.ItemFamily = cEnum.ExFamily.Compensation Then
                                            If le_CmpCalc = cEnum.CmpCalculation.GP OrElse le_CmpCalc = cEnum.CmpCalculation.Hour OrElse _
                                                le_CmpCalc = cEnum.CmpCalculation.Duration Then
                                                ' Call the items to which apply these fields.
                                                Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                                lo_AssignOneJob.ShowDialog()
                                                lb_MatchFound = True
                                            End If
                                        End If
                                    End If

                                Case cEnumB.ppExpandExport.AllIncBenefit
                                    If lo_GL.Category = cEnumB.ExCategory.Payroll Then
                                        If lo_GL.ItemFamily = cEnum.ExFamily.CompanyIncomeAmount Then
                                            If le_IncCalc = cEnum.IncCalculation.BW OrElse le_IncCalc = cEnum.IncCalculation.BWAR OrElse _
                                               le_IncCalc = cEnum.IncCalculation.Hours OrElse le_IncCalc = cEnum.IncCalculation.GP Then
                                                ' Call the items to which apply these fields.
                                                Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                                lo_AssignOneJob.ShowDialog()
                                                lb_MatchFound = True
                                            End If
                                        End If
                                    Else
                                        If lo_GL.ItemFamily = cEnum.ExFamily.CompanyIncomeAmount Then
                                            If le_CmpCalc = cEnum.CmpCalculation.GP OrElse le_CmpCalc = cEnum.CmpCalculation.Hour OrElse _
                                                le_CmpCalc = cEnum.CmpCalculation.Duration Then
                                                ' Call the items to which apply these fields.
                                                Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                                lo_AssignOneJob.ShowDialog()
                                                lb_MatchFound = True
                                            End If
                                        End If
                                    End If

                                Case cEnumB.ppExpandExport.AllComp
                                    If lo_GL.Category = cEnumB.ExCategory.Payroll Then
                                        If lo_GL.ItemFamily = cEnum.ExFamily.Income OrElse lo_GL.ItemFamily = cEnum.ExFamily.Compensation Then
                                            If le_IncCalc = cEnum.IncCalculation.eAmount OrElse le_IncCalc = cEnum.IncCalculation.Flat OrElse _
                                               le_IncCalc = cEnum.IncCalculation.Duration OrElse le_IncCalc = cEnum.IncCalculation.HourlyAmount Then
                                                ' Call the items to which apply these fields.
                                                Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                                lo_AssignOneJob.ShowDialog()
                                                lb_MatchFound = True
                                            End If
                                        End If
                                    Else
                                        If lo_GL.ItemFamily = cEnum.ExFamily.Income OrElse lo_GL.ItemFamily = cEnum.ExFamily.Compensation Then
                                            If le_CmpCalc = cEnum.CmpCalculation.eAMT OrElse le_CmpCalc = cEnum.CmpCalculation.Flat Then
                                                ' Call the items to which apply these fields.
                                                Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                                lo_AssignOneJob.ShowDialog()
                                                lb_MatchFound = True
                                            End If
                                        End If
                                    End If

                                Case cEnumB.ppExpandExport.AllCompEAmount
                                    If lo_GL.Category = cEnumB.ExCategory.Payroll Then
                                        If lo_GL.ItemFamily = cEnum.ExFamily.CompanyIncomeAmount Then
                                            If le_IncCalc = cEnum.IncCalculation.eAmount OrElse le_IncCalc = cEnum.IncCalculation.Flat OrElse _
                                               le_IncCalc = cEnum.IncCalculation.Duration OrElse le_IncCalc = cEnum.IncCalculation.HourlyAmount Then
                                                ' Call the items to which apply these fields.
                                                Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                                lo_AssignOneJob.ShowDialog()
                                                lb_MatchFound = True
                                            End If
                                        End If
                                    Else
                                        If lo_GL.ItemFamily = cEnum.ExFamily.CompanyIncomeAmount Then
                                            If le_CmpCalc = cEnum.CmpCalculation.eAMT OrElse le_CmpCalc = cEnum.CmpCalculation.Flat Then
                                                ' Call the items to which apply these fields.
                                                Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                                lo_AssignOneJob.ShowDialog()
                                                lb_MatchFound = True
                                            End If
                                        End If
                                    End If

                                Case cEnumB.ppExpandExport.AllBenefitAmount
                                    If lo_GL.ItemFamily = cEnum.ExFamily.CompanyDeduction Then
                                        If le_TaxDed = cEnum.TaxDed.Benefit Then
                                            ' Call the items to which apply these fields.
                                            Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                            lo_AssignOneJob.ShowDialog()
                                            lb_MatchFound = True
                                        End If
                                    End If

                                Case cEnumB.ppExpandExport.AllBenefitContributory
                                    If lo_GL.ItemFamily = cEnum.ExFamily.EmployeeDeduction OrElse lo_GL.ItemFamily = cEnum.ExFamily.Tax Then
                                        If le_TaxDed = cEnum.TaxDed.Benefit Then
                                            ' Call the items to which apply these fields.
                                            Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                            lo_AssignOneJob.ShowDialog()
                                            lb_MatchFound = True
                                        End If
                                    End If

                                Case cEnumB.ppExpandExport.AllCompDurAmount
                                    If lo_GL.ItemFamily = cEnum.ExFamily.CompanyDeduction Then
                                        If le_TaxDed = cEnum.TaxDed.Deduct Then
                                            ' Call the items to which apply these fields.
                                            Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                            lo_AssignOneJob.ShowDialog()
                                            lb_MatchFound = True
                                        End If
                                    End If

                                Case cEnumB.ppExpandExport.AllCosts
                                    If lo_GL.ItemFamily = cEnum.ExFamily.EmployeeDeduction OrElse lo_GL.ItemFamily = cEnum.ExFamily.Tax Then
                                        If le_TaxDed = cEnum.TaxDed.Deduct Then
                                            ' Call the items to which apply these fields.
                                            Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                                            lo_AssignOneJob.ShowDialog()
                                            lb_MatchFound = True
                                        End If
                                    End If
                            End Select
                        End If
                    Next
                End If

                ' Sending the users to the other available sources not within the items above if there is still some available.
                If (lo_GL.ItemFamily = cEnum.ExFamily.ReverseAdjustments Or lo_GL.ItemFamily = cEnum.ExFamily.Adjustments) And Not lb_MatchFound Then
                    ' Reached only by a rounding row that no list matched. The Adjustments setting
                    ' defaults to 602 when it is absent. Only a stored value of 600 blocks the row
                    ' with a message; any other value opens the one-job dialog. A rounding row
                    ' that did match skips this branch and goes to the breakout check below.
                    If CInt(mo_Ex.GetSetting("Adjustments", CStr(602))) = 600 Then
                        MessageBox.Show("Adjustments have been selected to be excluded from file", _
                                        "Exclude Adjustments", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                        lo_AssignOneJob.ShowDialog()
                        lb_MatchFound = True
                    End If

                Else


                    ' An item already handled by a one-job dialog stops here. Items that matched
                    ' nothing, or matched only the multi-job list, go on to the breakout levels.
                    If lb_MatchFound And (Not lb_MultiJobFound) Then

                    Else
                        li_Index = 0
                        ' Active breakouts fill Level(1), Level(2) and so on in list order,
                        ' because the index is raised before each store. Inactive breakouts are
                        ' skipped without using a slot. With Level sized 0 to 4, at most four
                        ' active breakouts fit.
                        For Each lo_Breakout In go_RpController.BreakoutAL

                            If lo_Breakout.Status = cEnum.Status.ACTIVE Then

                                li_Index += 1

                                lo_GL.Level(li_Index).Breakout = lo_Breakout.Breakout

                            End If

                        Next

                        ' TopLevel is the count of active breakouts, so three active breakouts
                        ' give TopLevel 3.
                        lo_GL.TopLevel = li_Index

                        ' CurrentLevel is 1, so exactly one active breakout goes straight to the
                        ' final assignment dialog. Two or more active breakouts go to the
                        ' second-level expansion dialog, and so do zero, because TopLevel 0 never
                        ' equals 1.
                        If lo_GL.CurrentLevel = lo_GL.TopLevel Then

                            ' The final dialog receives the identifier, not the export object,
                            ' together with the filled controller and the modifier.
                            Dim lo_AssignFinal As New frmExAccountSetupFinal_CMi(mo_Ex.Identifier, lo_GL, Me.Location, me_Modifier)

                            lo_AssignFinal.ShowDialog()
                        Else

                            ' The expansion dialog receives the controller with its levels filled
                            ' and CurrentLevel still at 1.
                            Dim lo_Match2ndExpand As New frmExAccount2nd_Expand(lo_GL, Me.Location, mo_Ex, me_Modifier)
                            lo_Match2ndExpand.ShowDialog()

                        End If
                    End If
                End If

            ' Other identifiers ignore the settings completely and use neither the code lookup nor
            ' the breakout list.
            Case Else
                Select Case lo_GL.ItemFamily
                    Case cEnum.ExFamily.Adjustments, cEnum.ExFamily.ReverseAdjustments, cEnum.ExFamily.NetPay

                        ' Net Pay and both rounding rows always go to the one-job dialog under
                        ' these identifiers.
                        Dim lo_AssignOneJob As New frmExAccountSetupOneJob_CMi(lo_GL, Me.Location, me_Modifier, mo_Ex)
                        lo_AssignOneJob.ShowDialog()

                    Case Else
                        li_Index = 0
                        ' Every other item goes to the final dialog with TopLevel 0, and no
                        ' breakout is read into Level.
                        lo_GL.TopLevel = li_Index

                        'Call the final level for assigning the account.
                        Dim lo_Assign As New frmExAccountSetupFinal_CMi(mo_Ex.Identifier, lo_GL, Me.Location, me_Modifier)
                        lo_Assign.ShowDialog()

                End Select
        End Select

    End Sub

    ''' <summary>
    ''' Closes the form. Any dialog it opened was modal and has already closed by this time.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Close form.
        Me.Close()
    End Sub

    ''' <summary>
    ''' The Help button and the form's help request both call ShowHelp, so the topic is chosen in
    ''' one place.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnHelp.Click
        ' Show help topic.
        Call ShowHelp()
    End Sub

    ''' <summary>
    ''' Setting Handled stops the help request from being passed on to the parent after this form
    ''' has shown its own topic.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) _
            Handles MyBase.HelpRequested
        ' Indicate that this event has been handled.
        hlpevent.Handled = True

        ' Show help topic.
        Call ShowHelp()
    End Sub

    ''' <summary>
    ''' Picks the topic with the same identifier test that Load uses for the caption and the
    ''' file-format button.
    ''' </summary>
    Private Sub ShowHelp()
        ' Show one of the following help topics.
        If mo_Ex.Identifier = cEnumB.ExIdentifier.CMiSolutions Then
            Call cGenB.ShowHelpTopic(fMain, "ExCMiSolutions_Setup")
        Else
            Call cGenB.ShowHelpTopic(fMain, "ExExpand_Setup")
        End If
    End Sub

    ''' <summary>
    ''' Opens the file-format screen for the current category. The button is hidden for the
    ''' CMiSolutions identifier, so this runs only for other identifiers.
    ''' </summary>
    Private Sub btnFileFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnFileFormat.Click
        ' Show File Format screen.

        Dim lo_FileFormat As New frmExFileFormat_Expand(me_Category, mo_Ex, Me.Location)
        ' The screen is modal, so control returns here only after it closes.
        lo_FileFormat.ShowDialog()

    End Sub

    ''' <summary>
    ''' Closing releases only this form. The shared code list stays filled until the next Load
    ''' clears it.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles btnClose.Click
        ' Close form.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Holds one entry per list row built from a table, plus one for Net Pay. Family and CoId
    ''' repeat the row's family and Id and form the lookup key. DedTaxIncRate holds the raw code as
    ''' text (Calculation for incomes and compensations, TaxDed for deductions and taxes, "1" for
    ''' Net Pay) until the click handler converts it.
    ''' </summary>
    Friend Structure CalcInfoType
        Dim Family As cEnum.ExFamily
        Dim CoId As Integer
        Dim DedTaxIncRate As String
        Dim SummaryDetail As cEnumB.ppExpandExport
    End Structure

End Class
