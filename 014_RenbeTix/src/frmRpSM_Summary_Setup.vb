Imports RenbeTix.Support

Public Class frmRpSM_Summary_Setup

    '*******************************************************************************************
    '*  c l a s s   G l o b a l   V a r i a b l e   D e c l a r a t i o n s                    *
    '*******************************************************************************************

    Private mb_Active As Boolean = False        ' Flag indicating active state
    ''' <summary>
    ''' Each new drag copy takes the next value, so each item keeps a distinct Index within this
    ''' dialog.
    ''' </summary>
    Private mi_MaxIndex As Integer              ' Largest used index in report items collection
    ''' <summary>
    ''' Both drag sources and the drop target use this registered format name. A drop carrying any
    ''' other format gives no item.
    ''' </summary>
    Private RpItemFormat As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")   ' Data format for drag & drop operation

    '****  End of global variable declarations  ****

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    '*******************************************************************************************
    '*******************************************************************************************
    '***                                                                                     ***
    '***   p r i v a t e   P r o c e d u r e                                                 ***
    '***                                                                                     ***
    '***     Name: frmRpSetup_Summary_Closing                                                ***
    '***     Role: Handles the form closing event. Removes the form from the form stack.     ***
    '***                                                                                     ***
    '*******************************************************************************************
    '*******************************************************************************************
    Private Sub frmRpSetup_Summary_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Runs on every way of closing, including OK, Cancel and the title-bar close. There is one
        ' pop for each time the form is shown.
        go_FormStack.Pop()                  ' Remove this form from the form stack
    End Sub

    '*******************************************************************************************
    '*******************************************************************************************
    '***                                                                                     ***
    '***   p r i v a t e   P r o c e d u r e                                                 ***
    '***                                                                                     ***
    '***           Name: frmRpSetup_Summary_Load                                             ***
    '***           Role: Called when the form loads.  It initializes the contents of list    ***
    '***                 boxes and assigns values to various controls.                       ***
    '***                                                                                     ***
    '*******************************************************************************************
    '*******************************************************************************************
    Private Sub frmRpSetup_Summary_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim lcm_CoReader As New OleDb.OleDbCommand  ' Command object
        Dim lrr_CoReader As OleDb.OleDbDataReader   ' Company data reader object
        Dim lo_RpItem As clsRpItem
        Dim ls_Temp As String

        ' The command uses the company connection, which must already be open for ExecuteReader.
        ' The same command and connection are reused for each query below.
        lcm_CoReader.Connection = go_Company.Connection

        '   Load control information into form

        txtTitle.Text = go_RpController.Title                           ' Report Title
        txtButton.Text = go_RpController.ButtonText                     ' Button Caption

        ' The controller keeps LinesPerRow and ColumnsPerPage as the highest zero-based index,
        ' while the spinners show a count, so one is added here and taken off again on OK. For
        ' example, a stored LinesPerRow of 2 shows as 3 lines. NumericUpDown throws
        ' ArgumentOutOfRangeException if the sum falls outside 1 to 3 lines or 2 to 12 columns.
        nudLines.Value = go_RpController.LinesPerRow + 1
        nudColumns.Value = go_RpController.ColumnsPerPage + 1

        ' Set form text

        Select Case go_RpController.Identifier
            ' Both auxiliary identifiers get the auxiliary caption. Every other report is titled
            ' Summary.
            Case cEnumR.RpIdentifier.Auxiliary1142, cEnumR.RpIdentifier.Auxiliary1143
                Me.Text = "Auxiliary Report Setup"
            Case Else
                Me.Text = "Summary Report Setup"
        End Select

        ' Select Case statement limits control information loaded in this case to those
        ' utilized by the case's report.

        ' Print Checks and Print Advice rely on both the pre-printed check manufacturer and number
        ' of lines per row to fit multiple payments on a single pre-printed form.

        ' Make the included items dropbox visible only if required by this report

        Select Case go_RpController.Identifier
            ' For these reports the include list is shown, but the title and caption can be edited
            ' only in tech support mode.
            Case cEnumR.RpIdentifier.PrintChecks, cEnumR.RpIdentifier.Auxiliary1142

                lblInclude.Visible = True                           ' Show label
                cboInclude.Visible = True                           ' Show dropbox
                txtTitle.Enabled = go_Program.TechSupport
                txtButton.Enabled = go_Program.TechSupport


            Case cEnumR.RpIdentifier.PrintAdvice320, _
                 cEnumR.RpIdentifier.ExportReports321

                lblInclude.Visible = False
                cboInclude.Visible = False

                txtTitle.Enabled = True
                txtButton.Enabled = True

            ' Same restriction on title and caption, without the include list.
            Case cEnumR.RpIdentifier.ExportAccounting1143

                lblInclude.Visible = False
                cboInclude.Visible = False

                txtTitle.Enabled = go_Program.TechSupport
                txtButton.Enabled = go_Program.TechSupport

            Case Else
                lblInclude.Visible = True                           ' Show label
                cboInclude.Visible = True                           ' Show dropbox
                txtTitle.Enabled = True
                txtButton.Enabled = True

        End Select

        ' Include Items 

        cboInclude.Items.Add("Employees with Pay Records")
        cboInclude.Items.Add("Employees with Non-Zero Data")
        cboInclude.Items.Add("All Active and Inactive Employees")
        ' The items must be added before this line. MiscIntA must be -1, 0, 1 or 2, otherwise
        ' SelectedIndex throws ArgumentOutOfRangeException.
        cboInclude.SelectedIndex = go_RpController.MiscIntA ' Saved value

        ' Cells

        mb_Active = True

        SetDropBoxes()

        '   Load drop list data

        '   List Incomes Status = Active

        lcm_CoReader.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoInc " & _
                        "WHERE Status = " & CInt(cEnum.Status.Active) & _
                      " ORDER BY ListPosition"

        ' Each reader is closed before CommandText changes and the command runs again. CStr throws
        ' InvalidCastException if Title or Abbreviation is DBNull.
        lrr_CoReader = lcm_CoReader.ExecuteReader
        ' load incomes into Include Incomes drop list

        lstInc.Items.Clear()
        lstInc.DisplayMember = "Title"      ' actually controlled by clsIncome class

        Do While lrr_CoReader.Read

            lo_RpItem = New clsRpItem
            lo_RpItem.Title = CStr(lrr_CoReader.Item("Title"))
            lo_RpItem.Abbreviation = CStr(lrr_CoReader.Item("Abbreviation"))
            lo_RpItem.Family = cEnumB.RpItemFamily.Incomes
            lo_RpItem.IdItem = CInt(lrr_CoReader.Item("Id"))
            lstInc.Items.Add(lo_RpItem)

            ' Only these calculation kinds add a second entry. Other incomes get just the single
            ' income entry.
            Select Case CInt(lrr_CoReader.Item("calculation"))
                Case clsCoInc.cv_DpsHrs, clsCoInc.cv_HrlHrs, clsCoInc.cv_SlrHrs

                    ' The extra entry keeps the income's Id, so only its Family sets it apart from
                    ' the income entry above.
                    lo_RpItem = New clsRpItem
                    lo_RpItem.Title = CStr(lrr_CoReader.Item("Title")) & " (Hours)"

                    ls_Temp = CStr(lrr_CoReader.Item("Abbreviation"))

                    ' The abbreviation is cut to three characters to make room for the prefix. For
                    ' example, "Overtm" becomes "Hrs: Ove".
                    If ls_Temp.Length > 3 Then
                        ls_Temp = ls_Temp.Substring(0, 3)
                    End If
                    lo_RpItem.Abbreviation = "Hrs: " & ls_Temp

                    lo_RpItem.Family = cEnumB.RpItemFamily.Hours

                    lo_RpItem.IdItem = CInt(lrr_CoReader.Item("Id"))
                    lstInc.Items.Add(lo_RpItem)

                Case clsCoInc.cv_Pcs

                    lo_RpItem = New clsRpItem
                    lo_RpItem.Title = CStr(lrr_CoReader.Item("Title")) & " (Pieces)"

                    ls_Temp = CStr(lrr_CoReader.Item("Abbreviation"))

                    If ls_Temp.Length > 3 Then
                        ls_Temp = ls_Temp.Substring(0, 3)
                    End If
                    lo_RpItem.Abbreviation = "Pcs: " & ls_Temp

                    ' Pieces use the Hours family, the same as the hours entry.
                    lo_RpItem.Family = cEnumB.RpItemFamily.Hours

                    lo_RpItem.IdItem = CInt(lrr_CoReader.Item("Id"))
                    lstInc.Items.Add(lo_RpItem)

                Case clsCoInc.cv_Sls

                    lo_RpItem = New clsRpItem
                    lo_RpItem.Title = CStr(lrr_CoReader.Item("Title")) & " (Sales)"

                    ls_Temp = CStr(lrr_CoReader.Item("Abbreviation"))

                    If ls_Temp.Length > 3 Then
                        ls_Temp = ls_Temp.Substring(0, 3)
                    End If
                    lo_RpItem.Abbreviation = "Sls: " & ls_Temp

                    ' Sales also use the Hours family.
                    lo_RpItem.Family = cEnumB.RpItemFamily.Hours

                    lo_RpItem.IdItem = CInt(lrr_CoReader.Item("Id"))
                    lstInc.Items.Add(lo_RpItem)

            End Select
        Loop

        lrr_CoReader.Close()

        '   List employee taxes and deductions, Status = Active

        lcm_CoReader.CommandText = "SELECT Id, Title, Abbreviation FROM aCoDed WHERE Payer = " & CInt(cEnumH.PayerType.Employee) & _
                                    " AND TaxDed = " & CInt(clsCoDed.DedTaxType.Deduction) & " AND Id = IdHook AND Status = " & _
                                    CInt(clsCoDed.DedTaxStatus.Active) & _
                                    " ORDER BY ListPosition"

        lrr_CoReader = lcm_CoReader.ExecuteReader

        '   load deductions into Include Deductions drop list

        lstDed.Items.Clear()
        lstDed.DisplayMember = "Title"      ' actually controlled by clsEeDed class

        Do While lrr_CoReader.Read

            lo_RpItem = New clsRpItem
            lo_RpItem.Title = CStr(lrr_CoReader.Item("Title"))
            lo_RpItem.Abbreviation = CStr(lrr_CoReader.Item("Abbreviation"))
            lo_RpItem.Family = cEnumB.RpItemFamily.TaxesAndDeductions
            lo_RpItem.IdItem = CInt(lrr_CoReader.Item("Id"))
            lstDed.Items.Add(lo_RpItem)
        Loop

        lrr_CoReader.Close()

        '   List taxes and Status = Active

        lcm_CoReader.CommandText = "SELECT Id, Title, Abbreviation FROM aCoDed WHERE TaxDed = " & CInt(clsCoDed.DedTaxType.Tax) & _
                                   " AND Status = " & CInt(clsCoDed.DedTaxStatus.Active) & _
                                   " ORDER BY ListPosition"

        lrr_CoReader = lcm_CoReader.ExecuteReader

        ' load taxes into Include Taxes and Deductions drop list

        Do While lrr_CoReader.Read

            lo_RpItem = New clsRpItem
            lo_RpItem.Title = CStr(lrr_CoReader.Item("Title"))
            lo_RpItem.Abbreviation = CStr(lrr_CoReader.Item("Abbreviation"))
            lo_RpItem.Family = cEnumB.RpItemFamily.TaxesAndDeductions
            lo_RpItem.IdItem = CInt(lrr_CoReader.Item("Id"))
            lstDed.Items.Add(lo_RpItem)
        Loop

        lrr_CoReader.Close()

        '   List deductions to which pension are subject

        lcm_CoReader.CommandText = "SELECT Id, Title, Abbreviation FROM aCoDed WHERE TaxDed = " & CInt(clsCoDed.DedTaxType.Deduction) & _
                                   " AND Id = IdHook AND Status = " & CInt(clsCoCustom.cv_Active)

        lrr_CoReader = lcm_CoReader.ExecuteReader

        LstPot.Items.Clear()

        ' is referred to as "Deductions Subject to: "in the frmRpSM of MMM.  added to
        ' PayCheck as "deductions and benefits subject to"
        LstPot.DisplayMember = "Title"      ' actually controlled by clsEeDed class

        Do While lrr_CoReader.Read

            lo_RpItem = New clsRpItem
            lo_RpItem.Title = CStr(lrr_CoReader.Item("Title"))
            ' Square brackets mark the cell text as an income-subject-to item. For example, "PEN"
            ' shows as "[PEN]".
            lo_RpItem.Abbreviation = "[" & CStr(lrr_CoReader.Item("Abbreviation")) & "]"
            lo_RpItem.Family = cEnumB.RpItemFamily.Pension
            lo_RpItem.IdItem = CInt(lrr_CoReader.Item("Id"))
            LstPot.Items.Add(lo_RpItem)
        Loop

        lrr_CoReader.Close()

        '   list leave types, Status = Active

        lcm_CoReader.CommandText = "SELECT Id, Title, Abbreviation FROM aCoLv WHERE Status = " & CInt(clsCoCustom.cv_Active) & _
                    " AND RecordType <> " & CInt(clsCoLv.LvRecordType.PermanentHidden)

        lrr_CoReader = lcm_CoReader.ExecuteReader

        lstLv.Items.Clear()
        lstLv.DisplayMember = "Title"      ' actually controlled by clsEeDed class

        Do While lrr_CoReader.Read

            ' Each leave type gives an Earned entry and a Used entry with the same Id. Only Family
            ' tells them apart. For example, "Vac" gives "Vac Earn" and "Vac Use".
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = CStr(lrr_CoReader.Item("Title")) & " Earned"
            lo_RpItem.Abbreviation = CStr(lrr_CoReader.Item("Abbreviation")) & " Earn"
            lo_RpItem.Family = cEnumB.RpItemFamily.Leave_Earn
            lo_RpItem.IdItem = CInt(lrr_CoReader.Item("Id"))
            lstLv.Items.Add(lo_RpItem)

            lo_RpItem = New clsRpItem
            lo_RpItem.Title = CStr(lrr_CoReader.Item("Title")) & " Used"
            lo_RpItem.Abbreviation = CStr(lrr_CoReader.Item("Abbreviation")) & " Use"
            lo_RpItem.Family = cEnumB.RpItemFamily.Leave_Used
            lo_RpItem.IdItem = CInt(lrr_CoReader.Item("Id"))
            lstLv.Items.Add(lo_RpItem)
        Loop

        lrr_CoReader.Close()

        ' Custom Fields display name: is used as the "Management Data" in MMM.
        ' in PayCheck so that the employee can add various codes which may then be used
        ' to sort payroll history or other payroll data when making a report.

        lstMan.Items.Clear()
        lstMan.DisplayMember = "Title"      ' actually controlled by clsEeDed class

        Select Case go_RpController.Identifier
            ' For these reports the management list is disabled and left empty, so none of its
            ' items can be dragged.
            Case cEnumR.RpIdentifier.PrintAdvice320, _
                 cEnumR.RpIdentifier.ExportReports321, _
                 cEnumR.RpIdentifier.ExportAccounting1143

                lblMan.Enabled = False
                lstMan.Enabled = False
            Case Else

                lblMan.Enabled = True
                lstMan.Enabled = True

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.EeDepartment)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.EeDepartment)
                ' Every management entry uses the same literal Family of 12, so IdItem alone tells
                ' them apart. That literal IdItem is the value saved, so it must match the member
                ' used for Title.
                lo_RpItem.Family = 12
                lo_RpItem.IdItem = 2                      ' cEn.RpManagementItem.EeDepartment
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.EeDivision)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.EeDivision)
                lo_RpItem.Family = 12
                lo_RpItem.IdItem = 3                      ' cEn.RpManagementItem.EeDivision
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.EeJob)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.EeJob)
                lo_RpItem.Family = 12
                lo_RpItem.IdItem = 4                      ' cEn.RpManagementItem.EeJob
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.EeLocation)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.EeLocation)
                lo_RpItem.Family = 12
                lo_RpItem.IdItem = 5                      ' cEn.RpManagementItem.EeLocation
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.EeReportsTo)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.EeReportsTo)
                lo_RpItem.Family = 12
                lo_RpItem.IdItem = 20                      ' cEn.RpManagementItem.EeReportsTo
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.EeTitle)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.EeTitle)
                lo_RpItem.Family = 12
                lo_RpItem.IdItem = 30                      ' cEn.RpManagementItem.EeTitle
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.EeUnion)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.EeUnion)
                lo_RpItem.Family = 12
                lo_RpItem.IdItem = 31                      ' cEn.RpManagementItem.EeUnion
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.EeUserDefinedA)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.EeUserDefinedA)
                lo_RpItem.Family = 12
                lo_RpItem.IdItem = 32                      ' cEn.RpManagementItem.EeUserDefinedA
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.EeUserDefinedB)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.EeUserDefinedB)
                lo_RpItem.Family = 12
                lo_RpItem.IdItem = 33                      ' cEn.RpManagementItem.EeUserDefinedB
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.EeUserDefinedC)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.EeUserDefinedC)
                lo_RpItem.Family = 12
                lo_RpItem.IdItem = 34                      ' cEn.RpManagementItem.EeUserDefinedC
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.EeDeptReportsTo)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.EeDeptReportsTo)
                lo_RpItem.Family = 12
                lo_RpItem.IdItem = 36                      ' cEn.RpManagementItem.EeDeptReportsTo
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.EeDeptTitle)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.EeDeptTitle)
                lo_RpItem.Family = 12
                lo_RpItem.IdItem = 37                      ' cEn.RpManagementItem.EeDeptTitle
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.EePosition)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.EePosition)
                lo_RpItem.Family = 12
                lo_RpItem.IdItem = 41                      ' cEn.RpManagementItem.EePosition
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.EePosReportsTo)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.EePosReportsTo)
                lo_RpItem.Family = 12
                lo_RpItem.IdItem = 42                      ' cEn.RpManagementItem.EePosReportsTo
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.EePosTitle)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.EePosTitle)
                lo_RpItem.Family = 12
                lo_RpItem.IdItem = 43                      ' cEn.RpManagementItem.EePosTitle
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.EePosUnion)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.EePosUnion)
                lo_RpItem.Family = 12
                lo_RpItem.IdItem = 44                      ' cEn.RpManagementItem.EePosUnion
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.EePositions)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.EePositions)
                lo_RpItem.Family = 12
                lo_RpItem.IdItem = 45                      ' cEn.RpManagementItem.EePositions
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.EeSupervisor)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.EeSupervisor)
                lo_RpItem.Family = 12
                lo_RpItem.IdItem = 46                      ' cEn.RpManagementItem.EeSupervisor
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.CurrentPositionItem)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.CurrentPositionItem)
                lo_RpItem.Family = 12
                lo_RpItem.IdItem = 60                      ' cEn.RpManagementItem.CurrentPositionItem
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.CurrentSalary)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.CurrentSalary)
                lo_RpItem.Family = 12
                lo_RpItem.IdItem = 70                      ' cEn.RpManagementItem.CurrentSalary
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.CurrentWage)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.CurrentWage)
                lo_RpItem.Family = 12
                lo_RpItem.IdItem = 71                      ' cEn.RpManagementItem.CurrentWage
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.CurrentUnionRate)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.CurrentUnionRate)
                lo_RpItem.Family = 12
                lo_RpItem.IdItem = 72                      ' cEn.RpManagementItem.CurrentUnionRate
                lstMan.Items.Add(lo_RpItem)

                ' The eight custom fields are offered only when the PowerLoader feature is on.
                If go_Program.Feature(cEnumB.ProgramFeature.PowerLoader) = True Then

                    Dim lo_Custom As clsCoCustom

                    ' The field index passed here, 0 to 7, is repeated in IdItem. IdItems 2 to 5
                    ' also occur on management entries, and only the CustomField family sets these
                    ' apart.
                    lo_Custom = New clsCoCustom(cEnumB.EmRc.Employee, 0)

                    lo_RpItem = New clsRpItem
                    lo_RpItem.Title = lo_Custom.Title
                    lo_RpItem.Abbreviation = lo_Custom.Abbreviation
                    lo_RpItem.Family = cEnumB.RpItemFamily.CustomField
                    lo_RpItem.IdItem = 0                      ' zero index
                    lstMan.Items.Add(lo_RpItem)

                    lo_Custom = New clsCoCustom(cEnumB.EmRc.Employee, 1)

                    lo_RpItem = New clsRpItem
                    lo_RpItem.Title = lo_Custom.Title
                    lo_RpItem.Abbreviation = lo_Custom.Abbreviation
                    lo_RpItem.Family = cEnumB.RpItemFamily.CustomField
                    lo_RpItem.IdItem = 1                      ' zero index
                    lstMan.Items.Add(lo_RpItem)

                    lo_Custom = New clsCoCustom(cEnumB.EmRc.Employee, 2)

                    lo_RpItem = New clsRpItem
                    lo_RpItem.Title = lo_Custom.Title
                    lo_RpItem.Abbreviation = lo_Custom.Abbreviation
                    lo_RpItem.Family = cEnumB.RpItemFamily.CustomField
                    lo_RpItem.IdItem = 2                      ' zero index
                    lstMan.Items.Add(lo_RpItem)

                    lo_Custom = New clsCoCustom(cEnumB.EmRc.Employee, 3)

                    lo_RpItem = New clsRpItem
                    lo_RpItem.Title = lo_Custom.Title
                    lo_RpItem.Abbreviation = lo_Custom.Abbreviation
                    lo_RpItem.Family = cEnumB.RpItemFamily.CustomField
                    lo_RpItem.IdItem = 3                      ' zero index
                    lstMan.Items.Add(lo_RpItem)

                    lo_Custom = New clsCoCustom(cEnumB.EmRc.Employee, 4)

                    lo_RpItem = New clsRpItem
                    lo_RpItem.Title = lo_Custom.Title
                    lo_RpItem.Abbreviation = lo_Custom.Abbreviation
                    lo_RpItem.Family = cEnumB.RpItemFamily.CustomField
                    lo_RpItem.IdItem = 4                      ' zero index
                    lstMan.Items.Add(lo_RpItem)

                    lo_Custom = New clsCoCustom(cEnumB.EmRc.Employee, 5)

                    lo_RpItem = New clsRpItem
                    lo_RpItem.Title = lo_Custom.Title
                    lo_RpItem.Abbreviation = lo_Custom.Abbreviation
                    lo_RpItem.Family = cEnumB.RpItemFamily.CustomField
                    lo_RpItem.IdItem = 5                      ' zero index
                    lstMan.Items.Add(lo_RpItem)

                    lo_Custom = New clsCoCustom(cEnumB.EmRc.Employee, 6)

                    lo_RpItem = New clsRpItem
                    lo_RpItem.Title = lo_Custom.Title
                    lo_RpItem.Abbreviation = lo_Custom.Abbreviation
                    lo_RpItem.Family = cEnumB.RpItemFamily.CustomField
                    lo_RpItem.IdItem = 6                      ' zero index
                    lstMan.Items.Add(lo_RpItem)

                    lo_Custom = New clsCoCustom(cEnumB.EmRc.Employee, 7)

                    lo_RpItem = New clsRpItem
                    lo_RpItem.Title = lo_Custom.Title
                    lo_RpItem.Abbreviation = lo_Custom.Abbreviation
                    lo_RpItem.Family = cEnumB.RpItemFamily.CustomField
                    lo_RpItem.IdItem = 7                      ' zero index
                    lstMan.Items.Add(lo_RpItem)

                End If
        End Select

        ' List Other data

        lstOther.Items.Clear()
        lstOther.DisplayMember = "Title"      ' actually controlled by clsEeDed class

        ' Check Number

        If go_RpController.Identifier = cEnumR.RpIdentifier.PrintChecks Or _
                go_RpController.Identifier = cEnumR.RpIdentifier.PrintAdvice320 Or _
                go_RpController.Identifier = cEnumR.RpIdentifier.ExportReports321 Then

            lo_RpItem = New clsRpItem
            lo_RpItem.Title = "Check Number"
            lo_RpItem.Abbreviation = "Chk Num"
            lo_RpItem.Family = cEnumB.RpItemFamily.Constants
            lo_RpItem.IdItem = cv_OtherIdCheckNum
            lstOther.Items.Add(lo_RpItem)
        End If

        ' Report Date Items

        If go_RpController.Identifier = cEnumR.RpIdentifier.PrintAdvice320 Or _
                go_RpController.Identifier = cEnumR.RpIdentifier.ExportReports321 Or _
                go_RpController.Identifier = cEnumR.RpIdentifier.ExportAccounting1143 Then

            lo_RpItem = New clsRpItem
            lo_RpItem.Title = "Pay Date"
            lo_RpItem.Abbreviation = "Pay Date"
            lo_RpItem.Family = cEnumB.RpItemFamily.Constants
            lo_RpItem.IdItem = cv_OtherIdPayDate
            lstOther.Items.Add(lo_RpItem)

            lo_RpItem = New clsRpItem
            lo_RpItem.Title = "Period Beginning Date"
            lo_RpItem.Abbreviation = "Begin"
            lo_RpItem.Family = cEnumB.RpItemFamily.Constants
            lo_RpItem.IdItem = cv_OtherIdBeginDate
            lstOther.Items.Add(lo_RpItem)

            lo_RpItem = New clsRpItem
            lo_RpItem.Title = "Period Ending Date"
            lo_RpItem.Abbreviation = "End"
            lo_RpItem.Family = cEnumB.RpItemFamily.Constants
            lo_RpItem.IdItem = cv_OtherIdEndDate
            lstOther.Items.Add(lo_RpItem)
        End If

        lo_RpItem = New clsRpItem
        lo_RpItem.Title = "Total Income"
        lo_RpItem.Abbreviation = "Tot Inc"
        lo_RpItem.Family = cEnumB.RpItemFamily.Constants
        lo_RpItem.IdItem = cv_OtherIdIncomeTotal
        lstOther.Items.Add(lo_RpItem)

        ' These three totals share the abbreviation "Tot Inc", so the cell text alone does not
        ' tell them apart. IdItem does.
        lo_RpItem = New clsRpItem
        lo_RpItem.Title = "Total Income Less Reimbursements"
        lo_RpItem.Abbreviation = "Tot Inc"
        lo_RpItem.Family = cEnumB.RpItemFamily.Constants
        lo_RpItem.IdItem = cv_OtherIdIncLessReimbursements
        lstOther.Items.Add(lo_RpItem)

        lo_RpItem = New clsRpItem
        lo_RpItem.Title = "Total Income Less Fringe Benefits"
        lo_RpItem.Abbreviation = "Tot Inc"
        lo_RpItem.Family = cEnumB.RpItemFamily.Constants
        lo_RpItem.IdItem = cv_OtherIdIncLessBenefits
        lstOther.Items.Add(lo_RpItem)

        lo_RpItem = New clsRpItem
        lo_RpItem.Title = "Net Pay"
        lo_RpItem.Abbreviation = "Net Pay"
        lo_RpItem.Family = cEnumB.RpItemFamily.Constants
        lo_RpItem.IdItem = cv_OtherIdNetPay
        lstOther.Items.Add(lo_RpItem)

        lo_RpItem = New clsRpItem
        lo_RpItem.Title = "Total Hours"
        lo_RpItem.Abbreviation = "Tot Hrs"
        lo_RpItem.Family = cEnumB.RpItemFamily.Constants
        lo_RpItem.IdItem = cv_OtherIdHoursTotal
        lstOther.Items.Add(lo_RpItem)

        lo_RpItem = New clsRpItem
        lo_RpItem.Title = "Total Pieces"
        lo_RpItem.Abbreviation = "Tot Pcs"
        lo_RpItem.Family = cEnumB.RpItemFamily.Constants
        lo_RpItem.IdItem = cv_OtherIdPiecesTotal
        lstOther.Items.Add(lo_RpItem)

        lo_RpItem = New clsRpItem
        lo_RpItem.Title = "Total Sales"
        lo_RpItem.Abbreviation = "Tot Sls"
        lo_RpItem.Family = cEnumB.RpItemFamily.Constants
        lo_RpItem.IdItem = cv_OtherIdSalesTotal
        lstOther.Items.Add(lo_RpItem)

        lo_RpItem = New clsRpItem
        lo_RpItem.Title = "Total Leave Earned"
        lo_RpItem.Abbreviation = "Lv Earn"
        lo_RpItem.Family = cEnumB.RpItemFamily.Constants
        lo_RpItem.IdItem = cv_OtherIdLeaveEarnedTotal
        lstOther.Items.Add(lo_RpItem)

        lo_RpItem = New clsRpItem
        lo_RpItem.Title = "Total Leave Used"
        lo_RpItem.Abbreviation = "Lv Used"
        lo_RpItem.Family = cEnumB.RpItemFamily.Constants
        lo_RpItem.IdItem = cv_OtherIdLeaveUsedTotal
        lstOther.Items.Add(lo_RpItem)

        lo_RpItem = New clsRpItem
        lo_RpItem.Title = "Total Taxes"
        lo_RpItem.Abbreviation = "Tot Tax"
        lo_RpItem.Family = cEnumB.RpItemFamily.Constants
        lo_RpItem.IdItem = cv_OtherIdTaxesTotal
        lstOther.Items.Add(lo_RpItem)

        lo_RpItem = New clsRpItem
        lo_RpItem.Title = "Total Deductions"
        lo_RpItem.Abbreviation = "Tot Ded"
        lo_RpItem.Family = cEnumB.RpItemFamily.Constants
        lo_RpItem.IdItem = cv_OtherIdDeductionsTotal
        lstOther.Items.Add(lo_RpItem)

        lo_RpItem = New clsRpItem
        lo_RpItem.Title = "Total Taxes and Deductions"
        lo_RpItem.Abbreviation = "Tax/Ded"
        lo_RpItem.Family = cEnumB.RpItemFamily.Constants
        lo_RpItem.IdItem = cv_OtherIdTaxesDeductionsTotal
        lstOther.Items.Add(lo_RpItem)

        ' This must run before FillDropBoxes, which reads RpItemAL to fill the cells.
        go_RpController.FillRpItems(True)

        ' Items made by a drag get indexes from 101 upward. Every drag start uses up one number
        ' even if the drag is cancelled, so gaps in the sequence are normal.
        mi_MaxIndex = 100

        FillDropBoxes()

    End Sub

    '*******************************************************************************************
    '*******************************************************************************************
    '***                                                                                     ***
    '***   p r i v a t e   P r o c e d u r e                                                 ***
    '***                                                                                     ***
    '***           Name: btnOK_Click                                                         ***
    '***           Role: Handles the OK button click event.  It saves all values and then    ***
    '***                 closes the form.                                                    ***
    '***                                                                                     ***
    '*******************************************************************************************
    '*******************************************************************************************
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        '   Check if any items lie outside the allowed lines x columns, prompt for deletion of erstwhile items

        Dim lb_Exceeds As Boolean           ' Flag returned by CheckFitting
        Dim lo_RpItem As clsRpItem          ' Object of class clsRpitem
        Dim ls_Prompt As String             ' Message for mssg box

        lb_Exceeds = False                  ' Default value

        ' Only items that are not deleted count. Items already deleted outside the limits do not
        ' raise the prompt. The first live item found is enough, so the loop stops there.
        For Each lo_RpItem In go_RpController.RpItemAL
            If (lo_RpItem.LinNumber > CInt(nudLines.Value) - 1 Or _
                            lo_RpItem.ColNumber > CInt(nudColumns.Value) - 1) Then

                If lo_RpItem.Status <> cEnum.Status.Deleted Then
                    ' at least one non-deleted item lies outside the allowed row & column bounds
                    lb_Exceeds = True               ' set flag
                    Exit For
                End If

            End If
        Next

        If lb_Exceeds = True Then
            ls_Prompt = "Some report items are located outside the row or column limits." & _
                "  These items must either be deleted or moved to locations inside the" & _
                " limits.  " & _
                "Do you want to delete these items?"

            If MessageBox.Show(ls_Prompt, "Invalid Item Location", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Warning, _
                    MessageBoxDefaultButton.Button1) = DialogResult.No Then
                ' Answering No leaves the dialog open and saves nothing, so the user can move the
                ' items back inside the limits.
                Exit Sub
            End If

            ' Set status of items outside limits to "Deleted"

            For Each lo_RpItem In go_RpController.RpItemAL
                ' Every item outside the limits is marked Deleted, including ones that already
                ' were. This is harmless and keeps the loop simple.
                If (lo_RpItem.LinNumber > CInt(nudLines.Value) - 1 Or _
                        lo_RpItem.ColNumber > CInt(nudColumns.Value) - 1) Then
                    lo_RpItem.Status = cEnum.Status.Deleted
                End If
            Next

        End If

        '   Set form control information

        go_RpController.Title = txtTitle.Text                           ' report title
        go_RpController.ButtonText = txtButton.Text                     ' Button Caption

        ' Stores the highest zero-based index again. For example, 3 lines is saved as 2 and 12
        ' columns as 11.
        go_RpController.LinesPerRow = CInt(nudLines.Value) - 1
        go_RpController.ColumnsPerPage = CInt(nudColumns.Value) - 1

        ' Saved as a position in the cboInclude list, so the three Add calls in Load must keep
        ' their order.
        go_RpController.MiscIntA = cboInclude.SelectedIndex             ' zero index based

        '   Save form information, close form

        go_RpController.Save()

        ' Set before Close so that the caller's ShowDialog returns OK.
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    '*******************************************************************************************
    '*******************************************************************************************
    '***                                                                                     ***
    '***   p r i v a t e   P r o c e d u r e                                                 ***
    '***                                                                                     ***
    '***           Name: btnClear_Click                                                      ***
    '***           Role: Handles the Clear button click event.  It removes all report items  ***
    '***                 from both the report item list and display cells in the form.       ***
    '***                                                                                     ***
    '***                                                                                     ***
    '*******************************************************************************************
    '*******************************************************************************************
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        ' Remove all items from report items collection

        Dim lo_RpItem As clsRpItem          ' Object of class clsRpItem

        ' Set all report items to deleted

        For Each lo_RpItem In go_RpController.RpItemAL
            ' Nothing is removed from the list and nothing is saved at this point. Only OK writes
            ' the cleared layout.
            lo_RpItem.Status = cEnum.Status.Deleted
        Next

        FillDropBoxes()                     ' Update report display
    End Sub

    '*******************************************************************************************
    '*******************************************************************************************
    '***                                                                                     ***
    '***   p r i v a t e   P r o c e d u r e                                                 ***
    '***                                                                                     ***
    '***           Name: btnCancel_Click                                                     ***
    '***           Role: Handles the Cancel button click event.  The form is closed without  ***
    '***                 saving change                                                       ***
    '***                                                                                     ***
    '***                                                                                     ***
    '*******************************************************************************************
    '*******************************************************************************************
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        '   Close form without saving changes

        Me.DialogResult = DialogResult.Cancel
        ' This only skips Save. Status changes already made to the items in
        ' go_RpController.RpItemAL are not undone here.
        Me.Close()

    End Sub

    '*******************************************************************************************
    '*******************************************************************************************
    '***                                                                                     ***
    '***   p r i v a t e   P r o c e d u r e                                                 ***
    '***                                                                                     ***
    '***     Name: lst_MouseDown.                                                            ***
    '***     Role: Handles the MouseDown event of ListBox.  Starts a drag and drop.          ***
    '***                                                                                     ***
    '***                                                                                     ***
    '*******************************************************************************************
    '*******************************************************************************************
    Private Sub lst_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstInc.MouseDown, lstDed.MouseDown, LstPot.MouseDown, lstLv.MouseDown, lstMan.MouseDown, lstOther.MouseDown

        '   If an item is clicked in a ListBox object, make that item the selected
        '   one and start a drag and drop operation

        Dim li_Index As Integer             ' Index of item in list
        Dim ll_Data As System.Windows.Forms.DataObject   ' Data to drag and drop
        Dim lo_Temp As clsRpItem            ' Temporary report item
        Dim lo_RpItem As clsRpItem          ' Report item found in collection
        Dim lb_ListBox As ListBox

        lb_ListBox = CType(sender, ListBox)

        '   Determine which item has been clicked within the list box

        li_Index = lb_ListBox.IndexFromPoint(New Point(e.X, e.Y))

        If li_Index >= 0 Then
            lb_ListBox.SetSelected(li_Index, True)              ' select item

            ' Runs before the drag starts, so it counts every drag attempt, including cancelled
            ' ones.
            mi_MaxIndex += 1                                    ' Increment item counter

            ' List entries are only templates. A fresh copy is dragged, so the same list entry can
            ' be placed in any number of cells.
            lo_RpItem = CType(lb_ListBox.Items(li_Index), clsRpItem)  ' Get item from listbox

            lo_Temp = New clsRpItem                             ' Create temporary item

            lo_Temp.Abbreviation = lo_RpItem.Abbreviation       ' Copy object properties
            lo_Temp.Family = lo_RpItem.Family
            lo_Temp.IdItem = lo_RpItem.IdItem

            lo_Temp.RpIdentifier = go_RpController.Identifier
            lo_Temp.Index = mi_MaxIndex
            lo_Temp.Status = cEnum.Status.Deleted                   ' This copy is never saved

            ll_Data = New System.Windows.Forms.DataObject(RpItemFormat.Name, lo_Temp)  ' Load data object
            ' DoDragDrop does not return until the drop or cancel is finished, so DropBox_DragDrop
            ' runs inside this call.
            lb_ListBox.DoDragDrop(ll_Data, DragDropEffects.Move)   ' start the drag & drop

        End If

    End Sub

    '*******************************************************************************************
    '*******************************************************************************************
    '***                                                                                     ***
    '***   p r i v a t e   P r o c e d u r e                                                 ***
    '***                                                                                     ***
    '***     Name: DropBox_DragDrop.                                                         ***
    '***     Role: Handles the DragDrop event of DropBox.  Transfers information to          ***
    '***           stuffed drop box.                                                         ***
    '***                                                                                     ***
    '***                                                                                     ***
    '*******************************************************************************************
    '*******************************************************************************************
    Private Sub DropBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp00.DragDrop, drp01.DragDrop, drp02.DragDrop, drp03.DragDrop, drp04.DragDrop, drp05.DragDrop, drp06.DragDrop, drp07.DragDrop, drp08.DragDrop, drp09.DragDrop, drp010.DragDrop, drp011.DragDrop, drp10.DragDrop, drp11.DragDrop, drp12.DragDrop, drp13.DragDrop, drp14.DragDrop, drp15.DragDrop, drp16.DragDrop, drp17.DragDrop, drp18.DragDrop, drp19.DragDrop, drp110.DragDrop, drp111.DragDrop, drp20.DragDrop, drp21.DragDrop, drp22.DragDrop, drp23.DragDrop, drp24.DragDrop, drp25.DragDrop, drp26.DragDrop, drp27.DragDrop, drp28.DragDrop, drp29.DragDrop, drp210.DragDrop, drp211.DragDrop

        '   Copy information from dragged info to dropped box info

        Dim lo_RpItem As New clsRpItem          ' Temporary report item
        Dim lo_DropBox As RenbeTix.Controls.DropBox       ' Drop box which received the item

        lo_DropBox = CType(sender, RenbeTix.Controls.DropBox)    ' Convert sender to dropbox object

        '   Turn the report item in the drop box being stuffed into
        '   a deleted one (so it won't be saved) and look it up in
        '   the report items collection

        For Each lo_RpItem In go_RpController.RpItemAL
            ' A cell's RpItem is the object FillDropBoxes took from RpItemAL, so the cell's
            ' current item is found by Index, not by position. Marking it Deleted lets the dropped
            ' item take over the cell.
            If lo_RpItem.Index = lo_DropBox.RpItem.Index Then
                lo_RpItem.Status = cEnum.Status.Deleted
                Exit For
            End If
        Next

        ' Uses the same registered format name as both MouseDown handlers. The item arrives
        ' Deleted and is made Active only here, so an item from a drag that is never dropped is
        ' never shown or kept.
        lo_RpItem = CType(e.Data.GetData(RpItemFormat.Name), clsRpItem)  ' retrieve data

        lo_RpItem.LinNumber = lo_DropBox.LinNumber          ' set item attributes
        lo_RpItem.ColNumber = lo_DropBox.ColNumber
        lo_RpItem.Status = cEnum.Status.Active
        lo_RpItem.RpIdentifier = go_RpController.Identifier

        ' Replaced and moved items stay in the list as Deleted entries, so RpItemAL only grows
        ' while the dialog is open.
        go_RpController.RpItemAL.Add(lo_RpItem)             ' Add permanent item to collection

        FillDropBoxes()

    End Sub

    '*******************************************************************************************
    '*******************************************************************************************
    '***                                                                                     ***
    '***   p r i v a t e   P r o c e d u r e                                                 ***
    '***                                                                                     ***
    '***     Name: DragBox_DragEnter.                                                        ***
    '***     Role: Handles the DragEnter event of DragBox.  Turns on cursor changes          ***
    '***           to allow dropping in a DropBox.                                           ***
    '***                                                                                     ***
    '***                                                                                     ***
    '*******************************************************************************************
    '*******************************************************************************************
    Private Sub DragBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp00.DragEnter, drp01.DragEnter, drp02.DragEnter, drp03.DragEnter, drp04.DragEnter, drp05.DragEnter, drp06.DragEnter, drp07.DragEnter, drp08.DragEnter, drp09.DragEnter, drp010.DragEnter, drp011.DragEnter, drp10.DragEnter, drp11.DragEnter, drp12.DragEnter, drp13.DragEnter, drp14.DragEnter, drp15.DragEnter, drp16.DragEnter, drp17.DragEnter, drp18.DragEnter, drp19.DragEnter, drp110.DragEnter, drp111.DragEnter, drp20.DragEnter, drp21.DragEnter, drp22.DragEnter, drp23.DragEnter, drp24.DragEnter, drp25.DragEnter, drp26.DragEnter, drp27.DragEnter, drp28.DragEnter, drp29.DragEnter, drp210.DragEnter, drp211.DragEnter

        '   Turn on drag and drop cursor changes

        If e.Data.GetDataPresent(RpItemFormat.Name) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    '*******************************************************************************************
    '*******************************************************************************************
    '***                                                                                     ***
    '***   p r i v a t e   P r o c e d u r e                                                 ***
    '***                                                                                     ***
    '***     Name: DragBox_MouseDown.                                                        ***
    '***     Role: Handles the MouseDown event of DragBox.  Starts a drag and drop.          ***
    '***                                                                                     ***
    '***                                                                                     ***
    '*******************************************************************************************
    '*******************************************************************************************
    Private Sub DragBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles drp00.MouseDown, drp01.MouseDown, drp02.MouseDown, drp03.MouseDown, drp04.MouseDown, drp05.MouseDown, drp06.MouseDown, drp07.MouseDown, drp08.MouseDown, drp09.MouseDown, drp010.MouseDown, drp011.MouseDown, drp10.MouseDown, drp11.MouseDown, drp12.MouseDown, drp13.MouseDown, drp14.MouseDown, drp15.MouseDown, drp16.MouseDown, drp17.MouseDown, drp18.MouseDown, drp19.MouseDown, drp110.MouseDown, drp111.MouseDown, drp20.MouseDown, drp21.MouseDown, drp22.MouseDown, drp23.MouseDown, drp24.MouseDown, drp25.MouseDown, drp26.MouseDown, drp27.MouseDown, drp28.MouseDown, drp29.MouseDown, drp210.MouseDown, drp211.MouseDown

        '   If an item is clicked in a DragBox object copy it to a temporary
        '   report item and start a drag and drop operation

        Dim lo_DropBox As RenbeTix.Controls.DropBox          ' DropBox object which sent this event
        Dim lo_RpItem As clsRpItem              ' Report item found in collection
        Dim lo_Temp As clsRpItem                ' temporary report item
        Dim ll_Data As DataObject               ' Data object to be dragged

        lo_DropBox = CType(sender, RenbeTix.Controls.DropBox)       ' convert dropbox

        '   An empty cell holds a blank item that is not in the list; there is nothing to drag
        If Not go_RpController.RpItemAL.Contains(lo_DropBox.RpItem) Then Exit Sub

        '   Increment item counter and create temporary report item

        mi_MaxIndex += 1                        ' Increment index counter

        '   Construct temporary item

        lo_Temp = New clsRpItem
        lo_Temp.Family = lo_DropBox.RpItem.Family
        lo_Temp.IdItem = lo_DropBox.RpItem.IdItem
        lo_Temp.Title = lo_DropBox.RpItem.Title
        lo_Temp.Abbreviation = lo_DropBox.RpItem.Abbreviation
        lo_Temp.RpIdentifier = go_RpController.Identifier
        lo_Temp.Index = mi_MaxIndex
        lo_Temp.Status = cEnum.Status.Deleted   ' This copy will never be saved

        ' Change existing item being dragged to "Deleted" so it won't be
        ' saved.

        For Each lo_RpItem In go_RpController.RpItemAL
            ' The source item is marked Deleted and its cell blanked before the drag starts.
            ' Dropping anywhere that is not an open cell therefore removes the item from the
            ' layout.
            If lo_RpItem.Index = lo_DropBox.RpItem.Index Then
                lo_RpItem.Status = cEnum.Status.Deleted
                Exit For
            End If
        Next

        ' Set drop box shown on form to empty (the drop action will refill it)

        lo_DropBox.RpItem = New clsRpItem

        ll_Data = New DataObject(RpItemFormat.Name, lo_Temp)             ' load data object
        ' Blocks until the drop ends. If the drop lands on a cell, that cell's DragDrop handler
        ' has already added the copy to RpItemAL when this returns.
        lo_DropBox.DoDragDrop(ll_Data, DragDropEffects.Move)   ' start the drag & drop

    End Sub

    '*******************************************************************************************
    '*******************************************************************************************
    '***                                                                                     ***
    '***   p r i v a t e   P r o c e d u r e                                                 ***
    '***                                                                                     ***
    '***     Name: SetDropBoxes.                                                             ***
    '***     Role: Sets the color of drop boxes based on the number of rows and columns in   ***
    '***           the report.                                                               ***
    '***                                                                                     ***
    '***                                                                                     ***
    '*******************************************************************************************
    '*******************************************************************************************
    Private Sub SetDropBoxes()

        '   Set the color of drop boxes based on selected lines and columns
        '   3 rows x 12 columns
        Dim li_Line As Integer              ' Line index
        Dim li_Column As Integer            ' Column index
        ' Sized 3 by 12 to match the 36 DropBox cells, which are named by line and then column.
        Dim lb_Fit(2, 11) As Boolean        ' array of flags
        Dim li_MaxLines As Integer          ' largest non-zero indexed line
        Dim li_MaxColumns As Integer        ' largest non-zero indexed column
        Dim lc_Color(2, 11) As System.Drawing.Color  ' array of colors

        ' Skips the ValueChanged calls that happen while Load is still setting the spinners.
        If mb_Active = False Then Exit Sub

        li_MaxLines = CInt(nudLines.Value) - 1            ' convert control values to non-zero index
        li_MaxColumns = CInt(nudColumns.Value) - 1

        For li_Line = 0 To 2

            For li_Column = 0 To 11

                ' Cells inside the limits take the window colour and accept drops. For example, 2
                ' lines by 4 columns opens 8 of the 36 cells. Cells outside still show their items
                ' and can still be dragged from.
                If li_Line <= li_MaxLines And li_Column <= li_MaxColumns Then
                    lb_Fit(li_Line, li_Column) = True
                    lc_Color(li_Line, li_Column) = Color.FromKnownColor(KnownColor.Window)   ' set color
                Else
                    lb_Fit(li_Line, li_Column) = False
                    lc_Color(li_Line, li_Column) = Color.FromKnownColor(KnownColor.Control)  ' Set color

                End If

            Next
        Next

        drp00.BackColor = lc_Color(0, 0)        ' Row 1
        drp00.AllowDrop = lb_Fit(0, 0)
        drp01.BackColor = lc_Color(0, 1)
        drp01.AllowDrop = lb_Fit(0, 1)
        drp02.BackColor = lc_Color(0, 2)
        drp02.AllowDrop = lb_Fit(0, 2)
        drp03.BackColor = lc_Color(0, 3)
        drp03.AllowDrop = lb_Fit(0, 3)
        drp04.BackColor = lc_Color(0, 4)
        drp04.AllowDrop = lb_Fit(0, 4)
        drp05.BackColor = lc_Color(0, 5)
        drp05.AllowDrop = lb_Fit(0, 5)
        drp06.BackColor = lc_Color(0, 6)
        drp06.AllowDrop = lb_Fit(0, 6)
        drp07.BackColor = lc_Color(0, 7)
        drp07.AllowDrop = lb_Fit(0, 7)
        drp08.BackColor = lc_Color(0, 8)
        drp08.AllowDrop = lb_Fit(0, 8)
        drp09.BackColor = lc_Color(0, 9)
        drp09.AllowDrop = lb_Fit(0, 9)
        drp010.BackColor = lc_Color(0, 10)
        drp010.AllowDrop = lb_Fit(0, 10)
        drp011.BackColor = lc_Color(0, 11)
        drp011.AllowDrop = lb_Fit(0, 11)

        drp10.BackColor = lc_Color(1, 0)        ' Line 2
        drp10.AllowDrop = lb_Fit(1, 0)
        drp11.BackColor = lc_Color(1, 1)
        drp11.AllowDrop = lb_Fit(1, 1)
        drp12.BackColor = lc_Color(1, 2)
        drp12.AllowDrop = lb_Fit(1, 2)
        drp13.BackColor = lc_Color(1, 3)
        drp13.AllowDrop = lb_Fit(1, 3)
        drp14.BackColor = lc_Color(1, 4)
        drp14.AllowDrop = lb_Fit(1, 4)
        drp15.BackColor = lc_Color(1, 5)
        drp15.AllowDrop = lb_Fit(1, 5)
        drp16.BackColor = lc_Color(1, 6)
        drp16.AllowDrop = lb_Fit(1, 6)
        drp17.BackColor = lc_Color(1, 7)
        drp17.AllowDrop = lb_Fit(1, 7)
        drp18.BackColor = lc_Color(1, 8)
        drp18.AllowDrop = lb_Fit(1, 8)
        drp19.BackColor = lc_Color(1, 9)
        drp19.AllowDrop = lb_Fit(1, 9)
        drp110.BackColor = lc_Color(1, 10)
        drp110.AllowDrop = lb_Fit(1, 10)
        drp111.BackColor = lc_Color(1, 11)
        drp111.AllowDrop = lb_Fit(1, 11)

        drp20.BackColor = lc_Color(2, 0)        ' Line 3
        drp20.AllowDrop = lb_Fit(2, 0)
        drp21.BackColor = lc_Color(2, 1)
        drp21.AllowDrop = lb_Fit(2, 1)
        drp22.BackColor = lc_Color(2, 2)
        drp22.AllowDrop = lb_Fit(2, 2)
        drp23.BackColor = lc_Color(2, 3)
        drp23.AllowDrop = lb_Fit(2, 3)
        drp24.BackColor = lc_Color(2, 4)
        drp24.AllowDrop = lb_Fit(2, 4)
        drp25.BackColor = lc_Color(2, 5)
        drp25.AllowDrop = lb_Fit(2, 5)
        drp26.BackColor = lc_Color(2, 6)
        drp26.AllowDrop = lb_Fit(2, 6)
        drp27.BackColor = lc_Color(2, 7)
        drp27.AllowDrop = lb_Fit(2, 7)
        drp28.BackColor = lc_Color(2, 8)
        drp28.AllowDrop = lb_Fit(2, 8)
        drp29.BackColor = lc_Color(2, 9)
        drp29.AllowDrop = lb_Fit(2, 9)
        drp210.BackColor = lc_Color(2, 10)
        drp210.AllowDrop = lb_Fit(2, 10)
        drp211.BackColor = lc_Color(2, 11)
        drp211.AllowDrop = lb_Fit(2, 11)

    End Sub

    '*******************************************************************************************
    '*******************************************************************************************
    '***                                                                                     ***
    '***   p r i v a t e   P r o c e d u r e                                                 ***
    '***                                                                                     ***
    '***     Name: nudLines_ValueChanged.                                                    ***
    '***     Role: Handles the ValueChanged event of NumericUpDown.  Sets the colors         ***
    '***           of drop boxes based on the number of lines.                               ***
    '***                                                                                     ***
    '***                                                                                     ***
    '*******************************************************************************************
    '*******************************************************************************************
    Private Sub nudLines_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudLines.ValueChanged, nudColumns.ValueChanged

        ' Both spinners share this handler. Cell colours and drop permission follow either change
        ' straight away.
        SetDropBoxes()                      ' Call procedure

    End Sub

    '*******************************************************************************************
    '*******************************************************************************************
    '***                                                                                     ***
    '***   p r i v a t e   P r o c e d u r e                                                 ***
    '***                                                                                     ***
    '***     Name: FillDropBoxes.                                                            ***
    '***     Role: Fills and colors drop boxes based on the number of lines and columns      ***
    '***           in the form                                                               ***
    '***                                                                                     ***
    '***                                                                                     ***
    '*******************************************************************************************
    '*******************************************************************************************
    Private Sub FillDropBoxes()

        Dim lo_Control As System.Windows.Forms.Control              ' Individual control
        Dim lo_RpItem As clsRpItem          ' Report item object

        '   Make all drop boxes blank with their default color
        For Each lo_Control In Controls

            ' Blanks every cell first, so cells whose items were deleted or moved do not keep
            ' stale content.
            If TypeOf (lo_Control) Is RenbeTix.Controls.DropBox Then
                CType(lo_Control, RenbeTix.Controls.DropBox).RpItem = New clsRpItem
            End If
        Next

        '   Fill and color drop boxes for the report items in the collection

        For Each lo_RpItem In go_RpController.RpItemAL

            ' Only Active items are shown. If two active items share a cell, the one later in the
            ' list is the one shown.
            If lo_RpItem.Status = cEnum.Status.Active Then
                For Each lo_Control In Controls

                    If TypeOf (lo_Control) Is RenbeTix.Controls.DropBox Then
                        ' Matches on the line and column numbers set in the designer, not on the
                        ' control name.
                        If CType(lo_Control, RenbeTix.Controls.DropBox).LinNumber = lo_RpItem.LinNumber _
                                And CType(lo_Control, RenbeTix.Controls.DropBox).ColNumber = lo_RpItem.ColNumber Then
                            CType(lo_Control, RenbeTix.Controls.DropBox).RpItem = lo_RpItem
                        End If
                    End If
                Next
            End If
        Next

    End Sub

    '*******************************************************************************************
    '*******************************************************************************************
    '***                                                                                     ***
    '***   p r i v a t e   P r o c e d u r e                                                 ***
    '***                                                                                     ***
    '***     Name: Control_KeyPress                                                          ***
    '***     Role: Handles the TabOnEnter function for the form's controls                   ***
    '***           has been pressed.                                                         ***
    '***                                                                                     ***
    '***                                                                                     ***
    '*******************************************************************************************
    '*******************************************************************************************

    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                                    Handles txtTitle.KeyPress, txtButton.KeyPress, _
                                            LstPot.KeyPress, lstInc.KeyPress, lstDed.KeyPress, lstLv.KeyPress, _
                                            lstMan.KeyPress, lstOther.KeyPress, _
                                            cboInclude.KeyPress, nudLines.KeyPress, nudColumns.KeyPress

        ' Does the TabOnEnter function for the controls on this form.

        If Convert.ToInt32(e.KeyChar) = CInt(Keys.Return) And go_User.Setting_TabOnEnter Then
            ' Enter key
            System.Windows.Forms.SendKeys.Send("{TAB}")
            ' Marking the key handled keeps Enter from reaching the control after the Tab has been
            ' sent.
            e.Handled = True
        End If

    End Sub

    '*******************************************************************************************
    '*******************************************************************************************
    '***                                                                                     ***
    '***   p r i v a t e   P r o c e d u r e                                                 ***
    '***                                                                                     ***
    '***     Name: Control_Validating                                                        ***
    '***     Role: Handles the Proper Noun function                                          ***
    '***                                                                                     ***
    '***                                                                                     ***
    '*******************************************************************************************
    '*******************************************************************************************
    Private Sub Control_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating, txtButton.Validating

        ' Does the Auto-Capitalize function for the controls on this form.

        If go_User.Setting_AutoCapitals = True Then
            ' This handler is wired only to the two text boxes, so the cast to TextBox holds.
            CType(sender, TextBox).Text = cGenB.ProperNoun(CType(sender, TextBox).Text)
        End If

    End Sub

    ' Help
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub
    ''' <summary>
    ''' Marking the event handled keeps F1 from also reaching the parent form.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Request for context sensitive help pressing F1 key
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "RpSM_Setup")
    End Sub
End Class
