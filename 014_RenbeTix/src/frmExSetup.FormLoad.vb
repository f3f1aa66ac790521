' Builds the setup dialog for whichever export mo_Ex identifies, then opens the matching account
' or category dialog from the payroll Setup button. Load first moves every option group to one
' shared point, whose height depends on the Form 1099Pa feature. A Select Case on mo_Ex.Identifier
' then fills, selects and shows the groups that export uses, reading each starting value from
' mo_Ex.GetSetting. Combo boxes hold cListItem entries, and a stored setting is matched against
' each item's Id to pick the selection. The payroll click handler branches on the same identifier
' and passes the choice made in this form's combos to the child dialog.
Imports System.Collections.Generic
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnumR

Partial Public Class frmExSetup
    Inherits System.Windows.Forms.Form

#Region " Form Closing "

    Private Sub frmExSetup_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Runs once each time this form closes and removes one entry from the shared form stack,
        ' so every close must be paired with exactly one earlier push elsewhere.
        modMain.go_FormStack.Pop()
    End Sub

#End Region

#Region " Form Load "

    ''' <summary>
    ''' Work happens in a fixed order: group positions first, then the identifier-specific branch
    ''' (which may move groups again), then the general ledger checkboxes and button captions that
    ''' apply to every export.
    ''' </summary>
    Private Sub frmExSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Change the options grid based on if they have access to Form 1099Pa's.
        Dim lo_Point As Point
        ' Each branch of the Select Case below, including Case Else, assigns this word, so it is
        ' always set before the Setup button captions are built from it.
        Dim ls_Title As String

        ' When the Form 1099Pa feature is on, the groups sit at y 160 rather than 128, 32 pixels
        ' lower, and chkPa and btnPa are shown; otherwise both are hidden.
        If go_Program.Feature(ProgramFeature.Form1099Pa) = True Then
            'Access to Form 1099Pa's
            lo_Point = New Point(28, 160)
            ' Every group starts at the same point, so at most the group or groups made visible in
            ' the branch below are meant to appear there.
            Me.grpCharter.Location = lo_Point
            Me.grpCompUFloor.Location = lo_Point
            Me.grpCustom.Location = lo_Point
            Me.grpCMiSolutions.Location = lo_Point
            Me.grpMoney.Location = lo_Point
            Me.grpQuicken.Location = lo_Point
            Me.grpExpand.Location = lo_Point
            Me.grpGeneralLedger_Dept.Location = lo_Point
            Me.grpP21_Acclaim.Location = lo_Point
            Me.grpQuickBooks.Location = lo_Point

            Me.chkPa.Visible = True
            Me.btnPa.Visible = True
        Else
            'No access to Form 1099Pa's
            lo_Point = New Point(28, 128)
            Me.grpCharter.Location = lo_Point
            Me.grpCompUFloor.Location = lo_Point
            Me.grpCustom.Location = lo_Point
            Me.grpCMiSolutions.Location = lo_Point
            Me.grpMoney.Location = lo_Point
            Me.grpQuicken.Location = lo_Point
            Me.grpExpand.Location = lo_Point
            Me.grpGeneralLedger_Dept.Location = lo_Point
            Me.grpP21_Acclaim.Location = lo_Point
            Me.grpQuickBooks.Location = lo_Point

            Me.chkPa.Visible = False
            Me.btnPa.Visible = False
        End If

        ' Each case picks the title word, sets the window caption and prepares one option group;
        ' identifiers with no case of their own get only the caption and the general ledger
        ' options.
        Select Case mo_Ex.Identifier
            Case ExIdentifier.ADP, ExIdentifier.Greenshades_EasyAudit
                ls_Title = "Accounts"
                Me.Text = " Export to " & mo_Ex.Title & " Setup"

                'TotalClient Charter
            Case ExIdentifier.TotalClient_Charter
                ls_Title = "Accounts"
                Me.Text = " Export to " & mo_Ex.Title & " Setup"
                ' Items are cListItem objects, so DisplayMember makes the combo show their Display
                ' text while the Id carries the ExModifier value used later by btnPy_Click.
                Me.cboCharter.DisplayMember = "Display"
                Me.cboCharter.Items.Add(New cListItem("Use numbers from this setup for debit accounts", ExModifier.Account))
                Me.cboCharter.Items.Add(New cListItem("Use department titles as debit accounts", ExModifier.Department))
                Me.cboCharter.Items.Add(New cListItem("Use job code titles as debit accounts", ExModifier.JobCode))
                Me.cboCharter.Items.Add(New cListItem("Use job class titles as debit accounts", ExModifier.JobClass))
                Me.cboCharter.Items.Add(New cListItem("Use job category titles as debit accounts", ExModifier.JobCategory))

                ' The stored "Export Data" setting is read with ExModifier.Account as the fallback
                ' argument and converted back to the enum so it can be compared with item Ids.
                Dim le_Modifier As ExModifier = CType(mo_Ex.GetSetting("Export Data", ExModifier.Account), ExModifier)

                Dim li_Index As Integer
                ' Linear search selects the first item whose Id equals the stored modifier; if no
                ' Id matches, no item is selected and the combo keeps its starting selection.
                For li_Index = 0 To Me.cboCharter.Items.Count - 1
                    Dim lo_Item As cListItem = CType(Me.cboCharter.Items(li_Index), cListItem)
                    If lo_Item.Id = le_Modifier Then
                        Me.cboCharter.SelectedIndex = li_Index
                        Exit For
                    End If
                Next

                ' grpCharter is made visible only when the MultipleCompanies feature is on, so
                ' without it the charter debit-account choice is not shown.
                If go_Program.Feature(ProgramFeature.MultipleCompanies) = True Then
                    Me.grpCharter.Location = lo_Point
                    Me.grpCharter.Visible = True
                End If


                'CompUFloor
            Case ExIdentifier.CompUFloor
                ls_Title = "Accounts"
                Me.Text = " Export to " & mo_Ex.Title & " Setup"
                ' "1" is passed as the fallback for both the company and the store number.
                Me.txtCompUFloor_CompanyNumber.Text = mo_Ex.GetSetting("Company Number", "1")
                Me.txtCompUFloor_StoreNumber.Text = mo_Ex.GetSetting("Store Number", "1")

                Me.grpCompUFloor.Location = lo_Point
                Me.grpCompUFloor.Visible = True

                'CompUFloor Payroll Accounting 
            Case ExIdentifier.CompUFloor_Payroll_Accounting
                'Create a CompUFloor EX
                mo_ExCUF = New clsEx(ExIdentifier.CompUFloor)

                'Setup the option form based on the CompUFloor.
                ls_Title = "Accounts"
                ' From here on, the caption comes from mo_Ex, but the company and store numbers
                ' below come from mo_ExCUF, a separate CompUFloor export created above.
                Me.Text = " Export to " & mo_Ex.Title & " Setup"

                Me.txtCompUFloor_CompanyNumber.Text = mo_ExCUF.GetSetting("Company Number", "1")
                Me.txtCompUFloor_StoreNumber.Text = mo_ExCUF.GetSetting("Store Number", "1")

                ' The CompUFloor group takes the deduction checkbox's place, chkPa moves up to the
                ' tax deposit checkbox's place, and OK takes Print's place; the controls whose
                ' spots were taken are hidden next.
                Me.grpCompUFloor.Location = Me.chkDpoDed.Location
                Me.chkPa.Location = Me.chkDpoTax.Location
                Me.btnOK.Location = Me.btnPrint.Location

                Me.btnPrint.Visible = False
                Me.btnPy.Visible = False
                Me.btnPa.Visible = False
                Me.btnDpoTax.Visible = False
                Me.chkDpoTax.Visible = False
                ' chkPa is not hidden here, so its visibility still follows the Form 1099Pa
                ' feature test above.
                Me.chkDpoDed.Visible = False
                Me.btnDpoDed.Visible = False

                Me.grpCompUFloor.Visible = True

                'Custom
            Case ExIdentifier.Custom
                ls_Title = "Accounts"
                Me.Text = " Export to " & mo_Ex.Title & " Setup"
                ' CBool on the stored text turns "0" into False and "1" into True; text that is
                ' neither numeric nor True/False would raise InvalidCastException.
                If CBool(mo_Ex.GetSetting("Append Data", "0")) Then
                    rdoCustom_Append.Checked = True
                Else
                    rdoCustom_Overwrite.Checked = True
                End If
                Me.cboCustom_Date.Items.Add("MM/DD/YY")
                Me.cboCustom_Date.Items.Add("MM/DD/YYYY")
                Me.cboCustom_Date.Items.Add("MM-DD-YYYY")
                ' The stored date format is used as a direct index into the three entries just
                ' added, so it must be 0, 1 or 2; with the fallback "1", "MM/DD/YYYY" is selected.
                Me.cboCustom_Date.SelectedIndex = CInt(mo_Ex.GetSetting("Date Format", "1"))
                Me.chkCustom_Reversing.Checked = CBool(mo_Ex.GetSetting("Reversing", "0"))
                Me.chkCustom_Name.Checked = CBool(mo_Ex.GetSetting("Include Name", "1"))
                ' The name combo must be filled before the matching loop below, since that loop
                ' searches the items FillNameCombo adds.
                Me.FillNameCombo(Me.cboCustom_Name)
                Dim le_NameFormat As FormatName = CType(mo_Ex.GetSetting("Name Format", FormatName.Last1aCharFirst10FirstMiddle), FormatName)
                Dim li_Index As Integer
                For li_Index = 0 To Me.cboCustom_Name.Items.Count - 1
                    Dim lo_Item As cListItem = CType(Me.cboCustom_Name.Items(li_Index), cListItem)
                    If lo_Item.Id = le_NameFormat Then
                        Me.cboCustom_Name.SelectedIndex = li_Index
                        Exit For
                    End If
                Next
                Me.chkCustom_Net.Checked = CBool(mo_Ex.GetSetting("Include Net", "0"))
                Me.chkCustom_SSAN.Checked = CBool(mo_Ex.GetSetting("Include SSAN", "0"))
                Me.chkCustom_Number.Checked = CBool(mo_Ex.GetSetting("Include Number", "0"))

                Me.grpCustom.Location = lo_Point
                Me.grpCustom.Visible = True

                ' ProfitStar
            Case ExIdentifier.ProfitStar
                ls_Title = "Accounts"
                Me.Text = " Export to " & mo_Ex.Title & " Setup"
                Me.cboCMi_Allocate.DisplayMember = "Display"
                Me.cboCMi_Allocate.Items.Add(New cListItem("Department Titles", ExModifier.Department))
                Me.cboCMi_Allocate.Items.Add(New cListItem("Job Code Titles", ExModifier.JobCode))
                Me.cboCMi_Allocate.Items.Add(New cListItem("Job Class Titles", ExModifier.JobClass))
                Me.cboCMi_Allocate.Items.Add(New cListItem("Job Category Titles", ExModifier.JobCategory))

                ' ProfitStar reads "Export Job" with JobCode as the fallback, so a new setup
                ' selects "Job Code Titles".
                Dim le_Modifier As ExModifier = CType(mo_Ex.GetSetting("Export Job", ExModifier.JobCode), ExModifier)

                Dim li_Index As Integer
                For li_Index = 0 To Me.cboCMi_Allocate.Items.Count - 1
                    Dim lo_Item As cListItem = CType(Me.cboCMi_Allocate.Items(li_Index), cListItem)
                    If lo_Item.Id = le_Modifier Then
                        Me.cboCMi_Allocate.SelectedIndex = li_Index
                        Exit For
                    End If
                Next

                ' "<None>" is passed as the fallback text for the no-job field.
                Me.txtCMi_NoJob.Text = CType(mo_Ex.GetSetting("No Job", "<None>"), String)

                If CBool(mo_Ex.GetSetting("Append Data", "0")) Then
                    Me.rdoCMi_Append.Checked = True
                Else
                    Me.rdoCMi_Overwrite.Checked = True
                End If

                ' Only the Employees and Contacts modes relabel the two radio buttons; any other
                ' mode keeps their existing text.
                Select Case go_Program.ProgramMode
                    Case cEnum.ProgramMode.Employees
                        rdoCMi_Name.Text = "Include employee's name."
                        rdoCMi_Number.Text = "Include employee numbers."
                    Case cEnum.ProgramMode.Contacts
                        rdoCMi_Name.Text = "Include name."
                        rdoCMi_Number.Text = "Include identification numbers."
                End Select

                Me.chkCMi_Reversing.Checked = CBool(mo_Ex.GetSetting("Reversing", "0"))

                ' The name radio button and the enabled state of the name combo and label are set
                ' together: including names enables the format choice, and choosing numbers
                ' disables it.
                If CBool(mo_Ex.GetSetting("Include Name", "1")) = True Then
                    Me.rdoCMi_Name.Checked = True
                    Me.cboCMi_Name.Enabled = True
                    Me.lblCMi_Name.Enabled = True
                Else
                    Me.rdoCMi_Number.Checked = True
                    Me.cboCMi_Name.Enabled = False
                    Me.lblCMi_Name.Enabled = False
                End If

                Me.FillNameCombo(Me.cboCMi_Name)

                Dim le_NameFormat As FormatName = CType(mo_Ex.GetSetting("Name Format", FormatName.Last1aCharFirst10FirstMiddle), FormatName)
                ' li_Index declared above is reused for this second search, which selects the
                ' stored name format or leaves nothing selected if none matches.
                For li_Index = 0 To Me.cboCMi_Name.Items.Count - 1
                    Dim lo_Item As cListItem = CType(Me.cboCMi_Name.Items(li_Index), cListItem)
                    If lo_Item.Id = le_NameFormat Then
                        Me.cboCMi_Name.SelectedIndex = li_Index
                        Exit For
                    End If
                Next

                Me.grpCMiSolutions.Location = lo_Point
                Me.grpCMiSolutions.Visible = True

                'Universal Export 
            Case ExIdentifier.Universal_Export
                ls_Title = "File"
                Me.Text = " Export to " & mo_Ex.Title & " Setup"
                Me.btnExpand_FileMarker.Visible = True
                ' The file marker button lines up with btnPa's X at a fixed y of 152.
                Me.btnExpand_FileMarker.Location = New Point(Me.btnPa.Location.X, 152)

                If CBool(mo_Ex.GetSetting("Append Data", "0")) Then
                    Me.rdoExpand_Append.Checked = True
                Else
                    Me.rdoExpand_Overwrite.Checked = True
                End If

                Me.chkExpand_Reversing.Checked = CBool(mo_Ex.GetSetting("Reversing", "0"))
                Me.chkExpand_IncludeHeader.Checked = CBool(mo_Ex.GetSetting("Include Header", "0"))

                ' Make sure that the breakout item is in the collection
                go_RpController = New clsRpController(RpIdentifier.Universal_Export_Dept_Job, "**", 0, Nothing)
                ' If the controller has no breakouts, one PayID group breakout is added so the
                ' list is never empty at start. Its ListPosition is one past the items already in
                ' lstBreakout, and it takes the next mi_MaxIndex. For example, with 0 listed items
                ' and mi_MaxIndex 4, it gets position 1 and index 5.
                If go_RpController.BreakoutAL.Count = 0 Then
                    Dim lo_Breakout As clsRpBreakout
                    lo_Breakout = New clsRpBreakout(BreakoutFamily.Group, go_RpController.Identifier, Breakout.PayID)
                    lo_Breakout.ListPosition = Me.lstBreakout.Items.Count + 1
                    mi_MaxIndex = mi_MaxIndex + 1
                    lo_Breakout.Index = mi_MaxIndex
                    lo_Breakout.Status = cEnum.Status.Active
                    go_RpController.BreakoutAL.Add(lo_Breakout)
                End If

                ' Fill the list with breakouts from the controller
                Me.lstAvailable.Items.Clear()
                Me.lstAvailable.DisplayMember = "Display"
                Me.Fill()

                ' Set the group panels
                Me.grpExpand.Location = New Point(lo_Point.X, lo_Point.Y + 24)
                Me.grpExpand.Visible = True

                ' The Dept/Job group's top is grpExpand's top plus grpExpand's height
                ' plus 5. For example, with grpExpand at y 152 and a height of 200, it lands
                ' at y 357.
                Dim li_Top As Integer = Me.grpExpand.Location.Y + Me.grpExpand.Height + 5

                ' The Dept/Job group keeps grpExpand's X and is retitled for this export.
                Me.grpGeneralLedger_Dept.Location = New Point(Me.grpExpand.Location.X, li_Top)
                Me.grpGeneralLedger_Dept.Visible = True
                Me.grpGeneralLedger_Dept.Text = "Universal Export Dept/Job Breakout"

                ' G/L Report
            Case ExIdentifier.GL_Report_FilePath, ExIdentifier.GL_Report_Dept
                ls_Title = "Accounts"
                Me.Text = " General Ledger Report Setup"

                Me.chkPy.Text = "Include payroll data in the report."
                Me.chkDpoTax.Text = "Include tax deposit data in the report."
                Me.chkDpoDed.Text = "Include deduction payment data in the report."
                Me.chkPa.Text = "Include Form 1099 data in the report."

            ' Job code G/L reports also fill the breakout list and show the Dept group at the
            ' shared point; btnPy_Click later requires at least one active breakout for this
            ' report.
            Case ExIdentifier.GL_Report_JobCode
                ls_Title = "Accounts"
                Me.Text = " General Ledger Report Setup"

                Me.chkPy.Text = "Include payroll data in the report."
                Me.chkDpoTax.Text = "Include tax deposit data in the report."
                Me.chkDpoDed.Text = "Include deduction payment data in the report."
                Me.chkPa.Text = "Include Form 1099 data in the report."

                ' Fill the list with breakouts from the controller
                Me.lstAvailable.Items.Clear()
                Me.lstAvailable.DisplayMember = "Display"
                Me.Fill()

                Me.grpGeneralLedger_Dept.Location = lo_Point
                Me.grpGeneralLedger_Dept.Visible = True

                'Money 
            Case ExIdentifier.Money
                ls_Title = "Categories"
                Me.Text = " Export to " & mo_Ex.Title & " Setup"
                Me.cboMoney_Data.DisplayMember = "Display"
                ' Item Ids 1, 2 and 3 are compared with the stored "Export Data" value, so a
                ' stored 3 selects nothing when the MultipleCompanies feature is off and the third
                ' item is absent.
                Me.cboMoney_Data.Items.Add(New cListItem("Export Complete Data", 1))
                Me.cboMoney_Data.Items.Add(New cListItem("Export Net Pay Only", 2))
                If go_Program.Feature(ProgramFeature.MultipleCompanies) = True Then
                    Me.cboMoney_Data.Items.Add(New cListItem("Export Net Pay by Department", 3))
                End If

                ' The fallback here is ExModifier.AllData, which the search below looks for among
                ' the Ids 1 to 3.
                Dim le_Money_Data As ExModifier = CType(mo_Ex.GetSetting("Export Data", ExModifier.AllData), ExModifier)

                Dim li_Index As Integer
                For li_Index = 0 To Me.cboMoney_Data.Items.Count - 1
                    Dim lo_Item As cListItem = CType(Me.cboMoney_Data.Items(li_Index), cListItem)
                    If lo_Item.Id = le_Money_Data Then
                        Me.cboMoney_Data.SelectedIndex = li_Index
                        Exit For
                    End If
                Next

                ' Money's name format falls back to first, middle, last order, unlike Custom and
                ' ProfitStar, which fall back to Last1aCharFirst10FirstMiddle.
                Me.FillNameCombo(Me.cboMoney_NameFormat)
                Me.cboMoney_NameFormat.DisplayMember = "Display"
                Dim le_NameFormat As FormatName = CType(mo_Ex.GetSetting("Name Format", FormatName.FirstNameMiddleNameLastName), FormatName)
                For li_Index = 0 To Me.cboMoney_NameFormat.Items.Count - 1
                    Dim lo_Item As cListItem = CType(Me.cboMoney_NameFormat.Items(li_Index), cListItem)
                    If lo_Item.Id = le_NameFormat Then
                        Me.cboMoney_NameFormat.SelectedIndex = li_Index
                        Exit For
                    End If
                Next

                Me.cboMoney_DateFormat.Items.Add("MM/DD/YY")
                Me.cboMoney_DateFormat.Items.Add("MM/DD/YYYY")
                Me.cboMoney_DateFormat.Items.Add("MM/DD/ ' YY")
                ' As with Custom, the stored value indexes the three date entries directly and
                ' must lie between 0 and 2.
                Me.cboMoney_DateFormat.SelectedIndex = CInt(mo_Ex.GetSetting("Date Format", "1"))

                Me.grpMoney.Location = lo_Point
                Me.grpMoney.Visible = True

                ' Profit-Pro 
            Case ExIdentifier.ProfitPro
                ls_Title = "Accounts"
                Me.Text = " Export to " & mo_Ex.Title & " Setup"
                ' Profit-Pro keeps its settings in the P21_Acclaim group: branch number with
                ' fallback "1", whether to include the branch, and the sign used for debits.
                Me.txtP21_Acclaim.Text = CType(mo_Ex.GetSetting("Branch Number", "1"), String)
                Me.chkP21_Acclaim.Checked = CBool(mo_Ex.GetSetting("Include Branch", "0"))

                ' A true "Debits Negative" setting checks the negative radio button; otherwise the
                ' positive one is checked.
                If CBool(mo_Ex.GetSetting("Debits Negative", "0")) Then
                    Me.rdoP21_Acclaim_Negative.Checked = True
                Else
                    Me.rdoP21_Acclaim_Positive.Checked = True
                End If

                Me.grpP21_Acclaim.Location = lo_Point
                Me.grpP21_Acclaim.Visible = True

                'QuickBooks 
            Case ExIdentifier.QuickBooks
                ls_Title = "Accounts"
                Me.Text = " Export to " & mo_Ex.Title & " Setup"

                ' QuickBooks offers only a name format and a reversing option; the name format
                ' falls back to first, middle, last.
                Me.FillNameCombo(Me.cboQuickBooks_NameFormat)
                Dim le_NameFormat As FormatName = CType(mo_Ex.GetSetting("Name Format", FormatName.FirstNameMiddleNameLastName), FormatName)
                Dim li_Index As Integer
                For li_Index = 0 To Me.cboQuickBooks_NameFormat.Items.Count - 1
                    Dim lo_Item As cListItem = CType(Me.cboQuickBooks_NameFormat.Items(li_Index), cListItem)
                    If lo_Item.Id = le_NameFormat Then
                        Me.cboQuickBooks_NameFormat.SelectedIndex = li_Index
                        Exit For
                    End If
                Next
                Me.chkQuickBooks_Reversing.Checked = CBool(mo_Ex.GetSetting("Reversing", "0"))

                Me.grpQuickBooks.Location = lo_Point
                Me.grpQuickBooks.Visible = True

                'Quicken 
            Case ExIdentifier.Quicken
                ls_Title = "Categories"
                Me.Text = " Export to " & mo_Ex.Title & " Setup"
                Me.cboQuicken_Data.DisplayMember = "Display"
                Me.cboQuicken_Data.Items.Add(New cListItem("Export Complete Data", 1))
                Me.cboQuicken_Data.Items.Add(New cListItem("Export Net Pay Only", 2))
                ' Quicken builds the same data choices as Money, and the third choice is again
                ' added only with the MultipleCompanies feature.
                If go_Program.Feature(ProgramFeature.MultipleCompanies) = True Then
                    Me.cboQuicken_Data.Items.Add(New cListItem("Export Net Pay by Department", 3))
                End If

                Dim le_Quicken_Data As ExModifier = CType(mo_Ex.GetSetting("Export Data", ExModifier.AllData), ExModifier)

                Dim li_Index As Integer
                For li_Index = 0 To Me.cboQuicken_Data.Items.Count - 1
                    Dim lo_Item As cListItem = CType(Me.cboQuicken_Data.Items(li_Index), cListItem)
                    If lo_Item.Id = le_Quicken_Data Then
                        Me.cboQuicken_Data.SelectedIndex = li_Index
                        Exit For
                    End If
                Next

                Me.FillNameCombo(Me.cboQuicken_NameFormat)
                Dim le_NameFormat As FormatName = CType(mo_Ex.GetSetting("Name Format", FormatName.FirstNameMiddleNameLastName), FormatName)
                For li_Index = 0 To Me.cboQuicken_NameFormat.Items.Count - 1
                    Dim lo_Item As cListItem = CType(Me.cboQuicken_NameFormat.Items(li_Index), cListItem)
                    If lo_Item.Id = le_NameFormat Then
                        Me.cboQuicken_NameFormat.SelectedIndex = li_Index
                        Exit For
                    End If
                Next

                Me.cboQuicken_DateFormat.Items.Add("MM/DD/YY")
                Me.cboQuicken_DateFormat.Items.Add("MM/DD/YYYY")
                Me.cboQuicken_DateFormat.Items.Add("MM/DD/ ' YY")
                ' The stored date value picks one of the three entries by position, so "1" selects
                ' "MM/DD/YYYY".
                Me.cboQuicken_DateFormat.SelectedIndex = CInt(mo_Ex.GetSetting("Date Format", "1"))

                Me.grpQuicken.Location = lo_Point
                Me.grpQuicken.Visible = True

            ' Any identifier without its own case gets the default "Accounts" title and export
            ' caption, with no option group shown.
            Case Else
                ls_Title = "Accounts"
                Me.Text = " Export to " & mo_Ex.Title & " Setup"
        End Select

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Include General Ledger options
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''

        Me.chkPy.Checked = CBool(mo_Ex.GetSetting("Include Payroll", "1"))
        ' These four checkboxes are loaded for every identifier, including those whose branch hid
        ' or relabeled them; payroll is included by default and the rest are not.
        Me.chkDpoTax.Checked = CBool(mo_Ex.GetSetting("Include Tax Deposits", "0"))
        Me.chkDpoDed.Checked = CBool(mo_Ex.GetSetting("Include Deduction Payments", "0"))
        Me.chkPa.Checked = CBool(mo_Ex.GetSetting("Include Form 1099", "0"))

        ' All four Setup buttons share the title word, for example "Setup Categories..." for Money
        ' and Quicken and "Setup File..." for Universal Export.
        Me.btnPy.Text = "Setup " & ls_Title & "..."
        Me.btnDpoTax.Text = "Setup " & ls_Title & "..."
        Me.btnDpoDed.Text = "Setup " & ls_Title & "..."
        Me.btnPa.Text = "Setup " & ls_Title & "..."

        ' Repaints the form after the groups and buttons have been moved and shown.
        Me.Refresh()
    End Sub


    ''' <summary>
    ''' Fills a combo with the fourteen FormatName choices. Each item's text comes from
    ''' cGenB.FormatNameAsString and its Id is the enum value itself, which is what the Load
    ''' searches compare with stored settings. Items are appended without clearing, so each combo
    ''' must be filled only once.
    ''' </summary>
    Private Sub FillNameCombo(ByVal ao_Cbo As System.Windows.Forms.ComboBox)
        With ao_Cbo
            .DisplayMember = "Display"
            .Items.Add(New cListItem(cGenB.FormatNameAsString(FormatName.LastNameFirstName), FormatName.LastNameFirstName))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(FormatName.LastNameFirstNameMiddleInitial), FormatName.LastNameFirstNameMiddleInitial))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(FormatName.LastNameFirstNameMiddleName), FormatName.LastNameFirstNameMiddleName))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(FormatName.FirstNameMiddleNameLastName), FormatName.FirstNameMiddleNameLastName))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(FormatName.LastFirstMiddleName), FormatName.LastFirstMiddleName))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(FormatName.LastFirstMiddleInit), FormatName.LastFirstMiddleInit))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(FormatName.LastNameCommaFirstNameMiddleInitial), FormatName.LastNameCommaFirstNameMiddleInitial))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(FormatName.LastName), FormatName.LastName))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(FormatName.First4Chars4Last8Chars), FormatName.First4Chars4Last8Chars))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(FormatName.First8Chars4Last8Chars), FormatName.First8Chars4Last8Chars))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(FormatName.Last1aCharFirst10FirstMiddle), FormatName.Last1aCharFirst10FirstMiddle))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(FormatName.Last4Chars_First3amiddle), FormatName.Last4Chars_First3amiddle))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(FormatName.First10LastFirstMiddleInit), FormatName.First10LastFirstMiddleInit))
            .Items.Add(New cListItem(cGenB.FormatNameAsString(FormatName.Last4CharsFirstAMibbleFirstName), FormatName.Last4CharsFirstAMibbleFirstName))
        End With
    End Sub

#End Region

#Region " Click Handlers "

    ''' <summary>
    ''' The Cancel caption changes to "Close" whenever this button is clicked.
    ''' </summary>
    Private Sub btnPy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPy.Click
        Me.btnCancel.Text = "Close"

        ' Pending payroll changes are saved before any child dialog opens.
        If mo_Ex.IsDirty_Py = True Then
            mo_Ex.Save()
            Me.btnCancel.Text = "Close"
        End If

        ' The same identifier that chose the option group in Load chooses the child dialog here.
        ' Where a combo was filled, its selected item's Id is passed on, so that combo must have a
        ' selection.
        Select Case mo_Ex.Identifier
            Case ExIdentifier.TotalClient_Charter
                Dim lo_Form As New frmExAccounts(mo_Ex, ExCategory.Accounts, CType(Me.cboCharter.SelectedItem, cListItem).Id)
                lo_Form.ShowDialog()

                'ProfitStar
            Case ExIdentifier.ProfitStar
                ' The ProfitStar dialog receives the chosen allocation modifier and this form's
                ' location.
                Dim lo_Form As New frmExAccountSetup_CMi(mo_Ex, ExCategory.Accounts, CType(Me.cboCMi_Allocate.SelectedItem, cListItem).Id, Me.Location)
                lo_Form.ShowDialog()

                'Universal Export 
            Case ExIdentifier.Universal_Export
                ' Save the setup
                Me.Save()

                ' Count the active breakouts
                Dim li_Count As Integer = 0
                Dim lo_Breakout As clsRpBreakout
                ' Only Active breakouts count. For example, three breakouts with one Active give a
                ' count of 1 and the dialog opens; if none are Active, the warning shows even
                ' though the list is not empty.
                For Each lo_Breakout In go_RpController.BreakoutAL
                    If lo_Breakout.Status = cEnum.Status.Active Then li_Count += 1
                Next

                ' Bring up the setup form
                If li_Count > 0 Then
                    ' The Universal Export dialog takes its modifier from the stored "Export Job"
                    ' setting, with JobCode as the fallback, rather than from a combo on this
                    ' form.
                    Dim lo_Setup As New frmExAccountSetup_CMi(mo_Ex, ExCategory.Accounts, _
                                                              CInt(mo_Ex.GetSetting("Export Job", ExModifier.JobCode)), Me.Location)
                    lo_Setup.ShowDialog()
                Else
                    MessageBox.Show("You must add at least one item to the breakout list.", _
                                    "No Breakout", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If


                ' G/L Report
            Case ExIdentifier.GL_Report_JobCode
                ' Save the general ledger report data
                Me.Save()

                ' Count the active breakouts
                Dim li_Count As Integer = 0
                Dim lo_Breakout As clsRpBreakout
                ' Counts Active breakouts in the shared go_RpController; Load in this file does
                ' not assign it for this identifier, so it must already be set when this runs.
                For Each lo_Breakout In go_RpController.BreakoutAL
                    If lo_Breakout.Status = cEnum.Status.Active Then li_Count += 1
                Next

                ' Bring up the setup form
                If li_Count > 0 Then
                    Dim lo_Setup As New frmRpPD_GLDept_Setup(mo_Ex, ExCategory.Accounts)
                    lo_Setup.ShowDialog()
                Else
                    MessageBox.Show("You must add at least one item to the breakout list.", _
                                    "No Breakout", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                'Money
            Case ExIdentifier.Money
                ' Passes the chosen data Id, 1, 2 or 3, as the modifier.
                Dim lo_Form As New frmExAccounts(mo_Ex, ExCategory.Accounts, CType(Me.cboMoney_Data.SelectedItem, cListItem).Id)
                lo_Form.ShowDialog()

                'Quicken 
            Case ExIdentifier.Quicken
                Dim lo_Form As New frmExAccounts(mo_Ex, ExCategory.Accounts, CType(Me.cboQuicken_Data.SelectedItem, cListItem).Id)
                lo_Form.ShowDialog()

            ' Every other identifier, including the G/L file path and department reports and
            ' Custom, opens the general accounts dialog with AllData.
            Case Else
                Dim lo_Form As New frmExAccounts(mo_Ex, ExCategory.Accounts, ExModifier.AllData)
                lo_Form.ShowDialog()
        End Select
    End Sub

#End Region

End Class
