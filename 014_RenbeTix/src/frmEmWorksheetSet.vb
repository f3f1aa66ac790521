' Lets the user lay out the columns of an employee worksheet report by dragging report items from
' source list boxes into a row of drop boxes. Load fills eight list boxes with clsRpItem objects
' built from the active income, deduction and leave records and from fixed management and
' custom-field entries, then has the shared go_RpController load the current layout and shows its
' active items in the boxes. Each drag carries a fresh clsRpItem with a new Index under the custom
' RpItemFormat. A drop marks the box's previous item Inactive and appends the new one to
' go_RpController.RpItemAL. Nothing is persisted until OK calls Save, which also stores the column
' count chosen in nudColumns.
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnumR

''' <summary>
''' All layout state lives in go_RpController.RpItemAL, which this form changes in place; the form
''' itself keeps only the Index counter and the drag data format.
''' </summary>
Public Class frmEmWorksheetSet

    ' **********
    ' Variables
    ' **********
    Private mi_MaxIndex As Int32    ' These DragBoxes will have index values from 100 to 199
    ''' <summary>
    ''' A clipboard format registered by name. Every DataObject built here stores its clsRpItem
    ''' under RpItemFormat.Name, and DragBox_DragEnter accepts only drags carrying that name, so
    ''' text or files dragged in from elsewhere are refused.
    ''' </summary>
    Dim RpItemFormat As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Builds every source list first, then has FillRpItems load the saved layout and FillDropBoxes
    ''' show it, with mi_MaxIndex reset to 100 between those two steps.
    ''' </summary>
    Private Sub frmEmWorksheetSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' One command object serves all three queries; only CommandText changes between them.
        Dim lo_Cmd As New OleDbCommand
        Dim lo_Rdr As OleDbDataReader
        Dim lo_RpItem As clsRpItem
        Dim lo_CoCustom As clsCoCustom

        ' Setup the columns spin button
        nudColumns.Value = go_RpController.ColumnsPerPage + 1

        ' ****************************************
        ' Get the data for the incomes list box
        ' ****************************************
        lo_Cmd.Connection = go_Company.Connection
        ' Only active incomes are read, in their configured ListPosition order; the enum values
        ' are concatenated into the SQL text as integers.
        lo_Cmd.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoInc WHERE Status = " & CInt(Status.Active) & " ORDER BY ListPosition"
        ' The company connection must already be open, since Load never opens or closes it.
        lo_Rdr = lo_Cmd.ExecuteReader
        ' #### ListBox #### Incomes
        lstInc.Items.Clear()
        ' The list shows each item's Title while the whole clsRpItem stays in Items, which
        ' lst_MouseDown reads back when a drag starts.
        lstInc.DisplayMember = "Title"
        ' #### ListBox #### Incomes Rates
        lstIncRate.Items.Clear()
        lstIncRate.DisplayMember = "Title"

        ' Loop through the rows
        Do While lo_Rdr.Read
            ' Each income row yields two items sharing the same IdItem: a WSIncome item for lstInc
            ' and an IncomesRate item for lstIncRate, told apart only by Family.
            lo_RpItem = New clsRpItem

            ' #### Abbreviation ####
            '  &&&& Normal
            '  &&&& Hours
            '  &&&& Pieces
            '  &&&& Sales
            ' ######################
            ' #### Title ####
            ' ################
            lo_RpItem.Title = CStr(lo_Rdr("Title"))
            ' #### Abbreviation ####
            Select Case CInt(lo_Rdr("Calculation"))
                ' The CR LF pair puts a second line under the abbreviation naming the quantity the
                ' income is counted in; for an abbreviation X with HourlyRate the result is X, CR
                ' LF, Hours. Calculations not listed keep the bare abbreviation.
                Case PayrollCalc.Salary, PayrollCalc.HourlyRate, PayrollCalc.Auto
                    lo_RpItem.Abbreviation = CStr(lo_Rdr("Abbreviation")) & Chr(13) & Chr(10) & "Hours"
                Case PayrollCalc.ByPiecesNumber
                    lo_RpItem.Abbreviation = CStr(lo_Rdr("Abbreviation")) & Chr(13) & Chr(10) & "Pieces"
                Case PayrollCalc.CommissionAmount
                    lo_RpItem.Abbreviation = CStr(lo_Rdr("Abbreviation")) & Chr(13) & Chr(10) & "Sales"
                Case Else
                    lo_RpItem.Abbreviation = CStr(lo_Rdr("Abbreviation"))
            End Select

            ' #### Family ####
            lo_RpItem.Family = RpItemFamily.WSIncome
            ' #### Index ####
            lo_RpItem.IdItem = CInt(lo_Rdr("Id"))
            ' #### Add this to the listbox ####
            lstInc.Items.Add(lo_RpItem)
            ' #### Add other listbox ####
            lo_RpItem = New clsRpItem
            ' #### Title ####
            lo_RpItem.Title = CStr(lo_Rdr("Title"))
            ' #### Abbreviation ####
            lo_RpItem.Abbreviation = CStr(lo_Rdr("Abbreviation")) & Chr(13) & Chr(10) & "Rate"
            ' #### Family ####
            lo_RpItem.Family = RpItemFamily.IncomesRate
            ' #### Index ####
            lo_RpItem.IdItem = CInt(lo_Rdr("Id"))
            ' #### Add other listbox ####
            lstIncRate.Items.Add(lo_RpItem)
        Loop
        ' The reader must be closed before lo_Cmd runs its next ExecuteReader on the same
        ' connection.
        lo_Rdr.Close()

        ' ****************************************
        ' Get the data for the deductions list box
        ' ****************************************
        lo_Cmd.Connection = go_Company.Connection
        ' Only active rows whose TaxDed equals the Deduction value are listed; rows with any other
        ' TaxDed value are left out.
        lo_Cmd.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoDed WHERE TaxDed = " & CInt(TaxableDeduction.Deduction) & " AND Status = " & CInt(Status.Active) & " ORDER BY ListPosition"
        lo_Rdr = lo_Cmd.ExecuteReader
        ' #### ListBox #### Deduction
        lstDed.Items.Clear()
        lstDed.DisplayMember = "Title"
        ' #### ListBox #### Deduction Rate
        lstDedRate.Items.Clear()
        lstDedRate.DisplayMember = "Title"
        ' Loop through the rows
        Do While lo_Rdr.Read
            ' Deduction items keep the bare abbreviation; only their rate twin gets the Rate line.
            lo_RpItem = New clsRpItem
            ' #### Title ####
            lo_RpItem.Title = CStr(lo_Rdr("Title"))
            ' #### Abbreviation ####
            lo_RpItem.Abbreviation = CStr(lo_Rdr("Abbreviation"))
            ' #### Family ####
            lo_RpItem.Family = RpItemFamily.WSDeduction
            ' #### Index ####
            lo_RpItem.IdItem = CInt(lo_Rdr("Id"))
            ' #### Add this to the listbox ####
            lstDed.Items.Add(lo_RpItem)
            ' #### Add other listbox ####
            lo_RpItem = New clsRpItem
            ' #### Title ####
            lo_RpItem.Title = CStr(lo_Rdr("Title"))
            ' #### Abbreviation ####
            lo_RpItem.Abbreviation = CStr(lo_Rdr("Abbreviation")) & Chr(13) & Chr(10) & "Rate"
            ' #### Family ####
            lo_RpItem.Family = RpItemFamily.DeductionsRate
            ' #### Index ####
            lo_RpItem.IdItem = CInt(lo_Rdr("Id"))
            ' #### Add other listbox ####
            lstDedRate.Items.Add(lo_RpItem)
        Loop
        lo_Rdr.Close()

        ' ****************************************
        ' Get the data for the leave list box
        '   **** Don't allow lunch and break
        ' ****************************************
        lo_Cmd.Connection = go_Company.Connection
        ' Rows whose RecordType is Taken are excluded, so only the remaining active leave types
        ' appear.
        lo_Cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoLv WHERE Status = " & CInt(Status.Active) & " AND RecordType <> " & CInt(LeaveRecordType.Taken) & " ORDER BY ListPosition"
        lo_Rdr = lo_Cmd.ExecuteReader
        ' #### ListBox #### Leave
        lstLv.Items.Clear()
        lstLv.DisplayMember = "Title"
        ' #### ListBox #### Leave Rates
        lstLvRate.Items.Clear()
        lstLvRate.DisplayMember = "Title"

        ' Loop through the rows
        Do While lo_Rdr.Read
            ' Each leave row yields three items with the same IdItem: Earned and Used both go to
            ' lstLv, and the Rate item goes to lstLvRate. The Title suffixes keep the two lstLv
            ' entries apart on screen, and Family keeps them apart in the layout.
            lo_RpItem = New clsRpItem
            ' #### IdItem ####
            lo_RpItem.IdItem = CInt(lo_Rdr("Id"))
            ' #### Title ####
            lo_RpItem.Title = CStr(lo_Rdr("Title")) & " Earned"
            ' #### Abbreviation ####
            lo_RpItem.Abbreviation = CStr(lo_Rdr("Abbreviation")) & Chr(13) & Chr(10) & "Earned"
            ' #### Family ####
            lo_RpItem.Family = RpItemFamily.LeaveEarned

            ' #### Add this to the listbox ####
            lstLv.Items.Add(lo_RpItem)
            ' #### Add other listbox ####
            lo_RpItem = New clsRpItem
            ' #### Index ####
            lo_RpItem.IdItem = CInt(lo_Rdr("Id"))
            ' #### Title ####
            lo_RpItem.Title = CStr(lo_Rdr("Title")) & " Used"
            ' #### Abbreviation ####
            lo_RpItem.Abbreviation = CStr(lo_Rdr("Abbreviation")) & Chr(13) & Chr(10) & "Used"
            ' #### Family ####
            lo_RpItem.Family = RpItemFamily.LeaveUsed

            ' #### Add this to the listbox ####
            lstLv.Items.Add(lo_RpItem)
            ' #### Add other listbox ####
            lo_RpItem = New clsRpItem
            ' #### Index ####
            lo_RpItem.IdItem = CInt(lo_Rdr("Id"))
            ' #### Title ####
            lo_RpItem.Title = CStr(lo_Rdr("Title"))
            ' #### Abbreviation ####
            lo_RpItem.Abbreviation = CStr(lo_Rdr("Abbreviation")) & Chr(13) & Chr(10) & "Rate"
            ' #### Family ####
            lo_RpItem.Family = RpItemFamily.LeaveRate

            ' #### Add this to the listbox ####
            lstLvRate.Items.Add(lo_RpItem)
        Loop
        lo_Rdr.Close()
        ' ####### OTHER

        ' Setup the other listbox
        lstOther.Items.Clear()
        lstOther.DisplayMember = "Title"
        ' #### ListBox #### Others Rates
        lstOtherRate.Items.Clear()
        lstOtherRate.DisplayMember = "Title"
        ' Second line appended to every abbreviation in lstOtherRate; the matching lstOther items
        ' carry no suffix.
        Dim ls_Text As String = Chr(13) & Chr(10) & "(Filled-In)"

        ' Regular lines
        lo_RpItem = New clsRpItem

        ' #### Index ####
        lo_RpItem.IdItem = 3
        ' #### Title ####
        lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.OtherEmployeeGrossAmount)
        ' #### Abbreviation ####
        lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.OtherEmployeeGrossAmount) & ls_Text
        ' #### Family ####
        lo_RpItem.Family = RpItemFamily.OtherRate

        ' #### Add this to the listbox ####
        lstOtherRate.Items.Add(lo_RpItem)

        ' Regular lines
        lo_RpItem = New clsRpItem

        ' #### Index ####
        lo_RpItem.IdItem = 4
        ' #### Title ####
        lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.OtherEmployeeChequeAmount)
        ' #### Abbreviation ####
        lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.OtherEmployeeChequeAmount) & ls_Text
        ' #### Family ####
        lo_RpItem.Family = RpItemFamily.OtherRate
        ' Items 3, 4 and 41 are added only to lstOtherRate, whereas 60, 42 and the cheque-number
        ' items go to both lists, and 65 and 103 go only to lstOther.
        lstOtherRate.Items.Add(lo_RpItem)

        ' Regular lines
        lo_RpItem = New clsRpItem

        ' #### Index ####
        lo_RpItem.IdItem = 41
        ' #### Title ####
        lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.OtherEmployeeHourlyRate)
        ' #### Abbreviation ####
        lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.OtherEmployeeHourlyRate) & ls_Text
        ' #### Family ####
        lo_RpItem.Family = RpItemFamily.OtherRate
        ' #### Add this to the listbox ####
        lstOtherRate.Items.Add(lo_RpItem)

        '  Regular lines
        lo_RpItem = New clsRpItem

        ' #### Index ####
        lo_RpItem.IdItem = 60
        ' #### Title ####
        lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.OtherEmployeeDueAmount)
        ' #### Abbreviation ####
        lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.OtherEmployeeDueAmount)
        ' #### Family ####
        lo_RpItem.Family = RpItemFamily.Other
        ' #### Add this to the listbox ####
        lstOther.Items.Add(lo_RpItem)
        ' Other listbox
        lo_RpItem = New clsRpItem

        ' #### Index ####
        lo_RpItem.IdItem = 60
        ' #### Title ####
        lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.OtherEmployeeDueAmount)
        ' #### Abbreviation ####
        lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.OtherEmployeeDueAmount) & ls_Text
        ' #### Family ####
        lo_RpItem.Family = RpItemFamily.OtherRate
        ' #### Add this to the listbox ####
        lstOtherRate.Items.Add(lo_RpItem)


        ' IdItem numbers in this section are fixed codes paired with RpManagementItem members and
        ' can repeat values used elsewhere; for example 3 is both an OtherRate item and custom
        ' field slot 3, so Family and IdItem together identify an item.
        lo_RpItem = New clsRpItem
        ' #### Index ####
        lo_RpItem.IdItem = 42
        ' #### Title ####
        lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.OtherEmployerCurrentDueAmount)
        ' #### Abbreviation ####
        lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.OtherEmployerCurrentDueAmount)
        ' #### Family ####
        lo_RpItem.Family = RpItemFamily.Other
        ' #### Add this to the listbox ####
        lstOther.Items.Add(lo_RpItem)

        ' This second copy of item 42 differs from the first only in Family and in the Filled-In
        ' line.
        lo_RpItem = New clsRpItem
        ' #### Index ####
        lo_RpItem.IdItem = 42
        ' #### Title ####
        lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.OtherEmployerCurrentDueAmount)
        ' #### Abbreviation ####
        lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.OtherEmployerCurrentDueAmount) & ls_Text
        ' #### Family ####
        lo_RpItem.Family = RpItemFamily.OtherRate
        ' #### Add this to the listbox ####
        lstOtherRate.Items.Add(lo_RpItem)

        ' The four cheque-number items 61 to 64 are offered only when the ChequeNbManual feature
        ' is on, and each of them appears in both lists.
        If go_Program.Feature(ProgramFeature.ChequeNbManual) = True Then
            ' Regular lines
            lo_RpItem = New clsRpItem

            ' #### Index ####
            lo_RpItem.IdItem = 61
            ' #### Title ####
            lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.OtherEmployeeChequeNumber)
            ' #### Abbreviation ####
            lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.OtherEmployeeChequeNumber)
            ' #### Family ####
            lo_RpItem.Family = RpItemFamily.Other
            ' #### Add this to the listbox ####
            lstOther.Items.Add(lo_RpItem)
            'Other listbox
            lo_RpItem = New clsRpItem

            ' #### Index ####
            lo_RpItem.IdItem = 61
            ' #### Title ####
            lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.OtherEmployeeChequeNumber)
            ' #### Abbreviation ####
            lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.OtherEmployeeChequeNumber) & ls_Text
            ' #### Family ####
            lo_RpItem.Family = RpItemFamily.OtherRate
            ' #### Add this to the listbox ####
            lstOtherRate.Items.Add(lo_RpItem)

            ' Regular lines
            lo_RpItem = New clsRpItem

            ' #### Index ####
            lo_RpItem.IdItem = 62
            ' #### Title ####
            lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.OtherEmployerChequeNumber)
            ' #### Abbreviation ####
            lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.OtherEmployerChequeNumber)
            ' #### Family ####
            lo_RpItem.Family = RpItemFamily.Other
            ' #### Add this to the listbox ####
            lstOther.Items.Add(lo_RpItem)

            lo_RpItem = New clsRpItem
            ' #### Index ####
            lo_RpItem.IdItem = 62
            ' #### Title ####
            lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.OtherEmployerChequeNumber)
            ' #### Abbreviation ####
            lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.OtherEmployerChequeNumber) & ls_Text
            ' #### Family ####
            lo_RpItem.Family = RpItemFamily.OtherRate
            ' #### Add this to the listbox ####
            lstOtherRate.Items.Add(lo_RpItem)

            ' Regular lines
            lo_RpItem = New clsRpItem

            ' #### Index ####
            lo_RpItem.IdItem = 63
            ' #### Title ####
            lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.OtherEmployerDueChequeNumber)
            ' #### Abbreviation ####
            lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.OtherEmployerDueChequeNumber)
            ' #### Family ####
            lo_RpItem.Family = RpItemFamily.Other
            ' #### Add this to the listbox ####
            lstOther.Items.Add(lo_RpItem)

            lo_RpItem = New clsRpItem
            ' #### Index ####
            lo_RpItem.IdItem = 63
            ' #### Title ####
            lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.OtherEmployerDueChequeNumber)
            ' #### Abbreviation ####
            lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.OtherEmployerDueChequeNumber) & ls_Text
            ' #### Family ####
            lo_RpItem.Family = RpItemFamily.OtherRate
            ' #### Add this to the listbox ####
            lstOtherRate.Items.Add(lo_RpItem)

            ' Regular lines
            lo_RpItem = New clsRpItem

            ' #### Index ####
            lo_RpItem.IdItem = 64
            ' #### Title ####
            lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.OtherEmployeeUnionChequeNumber)
            ' #### Abbreviation ####
            lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.OtherEmployeeUnionChequeNumber)
            ' #### Family ####
            lo_RpItem.Family = RpItemFamily.Other
            ' #### Add this to the listbox ####
            lstOther.Items.Add(lo_RpItem)
            'Other listbox
            lo_RpItem = New clsRpItem

            ' #### Index ####
            lo_RpItem.IdItem = 64
            ' #### Title ####
            lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.OtherEmployeeUnionChequeNumber)
            ' #### Abbreviation ####
            lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.OtherEmployeeUnionChequeNumber) & ls_Text
            ' #### Family ####
            lo_RpItem.Family = RpItemFamily.OtherRate
            ' #### Add this to the listbox ####
            lstOtherRate.Items.Add(lo_RpItem)
        End If

        ' Regular lines
        lo_RpItem = New clsRpItem

        ' #### Index ####
        lo_RpItem.IdItem = 65
        ' #### Title ####
        lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.PayrollCategory)
        ' #### Abbreviation ####
        lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.PayrollCategory)
        ' #### Family ####
        lo_RpItem.Family = RpItemFamily.Other
        ' #### Add this to the listbox ####
        lstOther.Items.Add(lo_RpItem)

        ' Regular lines
        lo_RpItem = New clsRpItem

        ' #### Index ####
        lo_RpItem.IdItem = 103
        ' #### Title ####
        lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.RemainingHours)
        ' #### Abbreviation ####
        lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.RemainingHours)
        ' #### Family ####
        lo_RpItem.Family = RpItemFamily.Other
        ' #### Add this to the listbox ####
        lstOther.Items.Add(lo_RpItem)

        ' ##################
        ' Custom Fields
        ' ##################
        If go_Program.Feature(ProgramFeature.CustomFields) = True Then
            ' Eight employee custom-field slots, 0 to 7, are offered when the CustomFields feature
            ' is on; each slot's Title and Abbreviation come from a clsCoCustom built for that
            ' slot.
            lo_CoCustom = New clsCoCustom(EmRc.Employee, 0)
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_CoCustom.Title
            lo_RpItem.Abbreviation = lo_CoCustom.Abbreviation
            lo_RpItem.Family = RpItemFamily.EmField
            ' For custom fields IdItem holds the slot number rather than a database Id, so slot 0
            ' is IdItem 0 in both its EmField and EmFieldRate items.
            lo_RpItem.IdItem = 0
            ' #### Add this to the listbox ####
            lstOther.Items.Add(lo_RpItem)
            ' Rate
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_CoCustom.Title
            lo_RpItem.Abbreviation = lo_CoCustom.Abbreviation & ls_Text
            lo_RpItem.Family = RpItemFamily.EmFieldRate
            lo_RpItem.IdItem = 0
            ' #### Add this to the listbox ####
            lstOtherRate.Items.Add(lo_RpItem)


            lo_CoCustom = New clsCoCustom(EmRc.Employee, 1)
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_CoCustom.Title
            lo_RpItem.Abbreviation = lo_CoCustom.Abbreviation
            lo_RpItem.Family = RpItemFamily.EmField
            lo_RpItem.IdItem = 1
            ' #### Add this to the listbox ####
            lstOther.Items.Add(lo_RpItem)
            ' Rate
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_CoCustom.Title
            lo_RpItem.Abbreviation = lo_CoCustom.Abbreviation & ls_Text
            lo_RpItem.Family = RpItemFamily.EmFieldRate
            lo_RpItem.IdItem = 1
            ' #### Add this to the listbox ####
            lstOtherRate.Items.Add(lo_RpItem)


            lo_CoCustom = New clsCoCustom(EmRc.Employee, 2)
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_CoCustom.Title
            lo_RpItem.Abbreviation = lo_CoCustom.Abbreviation
            lo_RpItem.Family = RpItemFamily.EmField
            lo_RpItem.IdItem = 2
            ' #### Add this to the listbox ####
            lstOther.Items.Add(lo_RpItem)
            ' Rate
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_CoCustom.Title
            lo_RpItem.Abbreviation = lo_CoCustom.Abbreviation & ls_Text
            lo_RpItem.Family = RpItemFamily.EmFieldRate
            lo_RpItem.IdItem = 2
            ' #### Add this to the listbox ####
            lstOtherRate.Items.Add(lo_RpItem)

            lo_CoCustom = New clsCoCustom(EmRc.Employee, 3)
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_CoCustom.Title
            lo_RpItem.Abbreviation = lo_CoCustom.Abbreviation
            lo_RpItem.Family = RpItemFamily.EmField
            lo_RpItem.IdItem = 3
            ' #### Add this to the listbox ####
            lstOther.Items.Add(lo_RpItem)
            ' Rate
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_CoCustom.Title
            lo_RpItem.Abbreviation = lo_CoCustom.Abbreviation & ls_Text
            lo_RpItem.Family = RpItemFamily.EmFieldRate
            lo_RpItem.IdItem = 3
            ' #### Add this to the listbox ####
            lstOtherRate.Items.Add(lo_RpItem)


            lo_CoCustom = New clsCoCustom(EmRc.Employee, 4)
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_CoCustom.Title
            lo_RpItem.Abbreviation = lo_CoCustom.Abbreviation
            lo_RpItem.Family = RpItemFamily.EmField
            lo_RpItem.IdItem = 4
            ' #### Add this to the listbox ####
            lstOther.Items.Add(lo_RpItem)
            ' Rate
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_CoCustom.Title
            lo_RpItem.Abbreviation = lo_CoCustom.Abbreviation & ls_Text
            lo_RpItem.Family = RpItemFamily.EmFieldRate
            lo_RpItem.IdItem = 4
            ' #### Add this to the listbox ####
            lstOtherRate.Items.Add(lo_RpItem)

            lo_CoCustom = New clsCoCustom(EmRc.Employee, 5)
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_CoCustom.Title
            lo_RpItem.Abbreviation = lo_CoCustom.Abbreviation
            lo_RpItem.Family = RpItemFamily.EmField
            lo_RpItem.IdItem = 5
            ' #### Add this to the listbox ####
            lstOther.Items.Add(lo_RpItem)
            ' Rate
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_CoCustom.Title
            lo_RpItem.Abbreviation = lo_CoCustom.Abbreviation & ls_Text
            lo_RpItem.Family = RpItemFamily.EmFieldRate
            lo_RpItem.IdItem = 5
            ' #### Add this to the listbox ####
            lstOtherRate.Items.Add(lo_RpItem)


            lo_CoCustom = New clsCoCustom(EmRc.Employee, 6)
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_CoCustom.Title
            lo_RpItem.Abbreviation = lo_CoCustom.Abbreviation
            lo_RpItem.Family = RpItemFamily.EmField
            lo_RpItem.IdItem = 6
            ' #### Add this to the listbox ####
            lstOther.Items.Add(lo_RpItem)
            ' Rate
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_CoCustom.Title
            lo_RpItem.Abbreviation = lo_CoCustom.Abbreviation & ls_Text
            lo_RpItem.Family = RpItemFamily.EmFieldRate
            lo_RpItem.IdItem = 6
            ' #### Add this to the listbox ####
            lstOtherRate.Items.Add(lo_RpItem)


            lo_CoCustom = New clsCoCustom(EmRc.Employee, 7)
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_CoCustom.Title
            lo_RpItem.Abbreviation = lo_CoCustom.Abbreviation
            lo_RpItem.Family = RpItemFamily.EmField
            lo_RpItem.IdItem = 7
            ' #### Add this to the listbox ####
            lstOther.Items.Add(lo_RpItem)
            ' Rate
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_CoCustom.Title
            lo_RpItem.Abbreviation = lo_CoCustom.Abbreviation & ls_Text
            lo_RpItem.Family = RpItemFamily.EmFieldRate
            lo_RpItem.IdItem = 7
            ' #### Add this to the listbox ####
            lstOtherRate.Items.Add(lo_RpItem)

        End If

        ' ********************************
        ' Get the current report setup
        ' ********************************
        go_RpController.FillRpItems(True)

        ' ********************************
        ' Set the index for the drag boxes
        ' ********************************
        mi_MaxIndex = 100

        ' ********************************
        ' Fill the drop boxes
        ' ********************************
        Call FillDropBoxes()
    End Sub

    ''' <summary>
    ''' Starts a drag from any of the eight source lists. The dragged object is a new clsRpItem, so
    ''' the list entry itself stays in place and can be dragged again.
    ''' </summary>
    Private Sub lst_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstInc.MouseDown, lstDed.MouseDown, lstOther.MouseDown, lstLv.MouseDown, lstIncRate.MouseDown, lstDedRate.MouseDown, lstOtherRate.MouseDown, lstLvRate.MouseDown
        Dim lo_Lst As ListBox = CType(sender, ListBox) 'get the listbox
        ' IndexFromPoint gives -1 when the press lands below the last item or the list is empty,
        ' and then no drag starts.
        Dim li_Index As Int32 = lo_Lst.IndexFromPoint(New Point(e.X, e.Y)) 'get the item index
        Dim lo_RpItem As clsRpItem
        Dim lo_NewRpItem As clsRpItem
        Dim lo_Data As DataObject
        If li_Index >= 0 Then                                       'check if a listbox item is indeed selected
            lo_Lst.SetSelected(li_Index, True)                      'select item in the listbox
            ' Incrementing before use gives each dragged item a new Index, which DropBox_DragDrop
            ' and DragBox_MouseDown later use to find the item in RpItemAL.
            mi_MaxIndex = mi_MaxIndex + 1                           'get an index number for the itembox
            lo_RpItem = CType(lo_Lst.Items(li_Index), clsRpItem)    'get the item
            ' Abbreviation, Family and IdItem are copied over; the copy stays Inactive until a
            ' drop box sets it Active.
            lo_NewRpItem = New clsRpItem
            ' #### Abbreviation ####
            lo_NewRpItem.Abbreviation = lo_RpItem.Abbreviation
            ' #### Family ####
            lo_NewRpItem.Family = lo_RpItem.Family
            ' #### IdItem ####
            lo_NewRpItem.IdItem = lo_RpItem.IdItem
            ' #### RpIdentifier ####
            lo_NewRpItem.RpIdentifier = go_RpController.Identifier
            ' #### Index ####
            lo_NewRpItem.Index = mi_MaxIndex
            ' #### Status ####
            lo_NewRpItem.Status = Status.Inactive
            ' #### Data ####
            lo_Data = New DataObject(RpItemFormat.Name, lo_NewRpItem)   'create a DataObject that will hold the item
            ' DoDragDrop does not return until the drag ends; if no drop box accepts it, the copy
            ' is dropped and RpItemAL is unchanged.
            lo_Lst.DoDragDrop(lo_Data, DragDropEffects.Copy)                        'start the drag and drop momvment
        End If
    End Sub

    ''' <summary>
    ''' Places a dragged item in the box it was dropped on: the box's previous item is set Inactive,
    ''' the new one takes the box's line and column and becomes Active, and all boxes are redrawn
    ''' from RpItemAL.
    ''' </summary>
    Private Sub DropBox_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp0.DragDrop, drp1.DragDrop, drp4.DragDrop, drp5.DragDrop, drp6.DragDrop, drp7.DragDrop, drp8.DragDrop, drp9.DragDrop, drp10.DragDrop, drp11.DragDrop, drp2.DragDrop, drp3.DragDrop        '* handles the DragDrop
        Dim lo_RpItem As New clsRpItem
        Dim lo_DropBox As RenbeTix.Controls.DropBox

        lo_DropBox = CType(sender, RenbeTix.Controls.DropBox)
        For Each lo_RpItem In go_RpController.RpItemAL
            ' Matching is by Index, not by reference, and only the first match is deactivated.
            If lo_RpItem.Index = lo_DropBox.RpItem.Index Then
                lo_RpItem.Status = Status.Inactive
                Exit For
            End If
        Next
        ' The object comes out of the DataObject built by lst_MouseDown or DragBox_MouseDown,
        ' keyed by RpItemFormat.Name.
        lo_RpItem = CType(e.Data.GetData(RpItemFormat.Name), clsRpItem)
        ' Position comes from the target box, so the same dragged item fits any box.
        lo_RpItem.LinNumber = lo_DropBox.LinNumber
        lo_RpItem.ColNumber = lo_DropBox.ColNumber
        lo_RpItem.Status = Status.Active
        ' #### RpIdentifier ####
        lo_RpItem.RpIdentifier = go_RpController.Identifier
        ' Items are only ever appended here; a replaced item stays in RpItemAL marked Inactive.
        go_RpController.RpItemAL.Add(lo_RpItem)

        ' ********************************
        ' Fill the drop boxes
        ' ********************************
        Call FillDropBoxes()
    End Sub

    ''' <summary>
    ''' Sets the drag effect while a drag passes over a drop box; the drop itself reaches
    ''' DropBox_DragDrop only on boxes whose AllowDrop SetDropBoxes turned on.
    ''' </summary>
    Private Sub DragBox_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp0.DragEnter, drp1.DragEnter, drp4.DragEnter, drp5.DragEnter, drp6.DragEnter, drp7.DragEnter, drp8.DragEnter, drp9.DragEnter, drp10.DragEnter, drp11.DragEnter, drp2.DragEnter, drp3.DragEnter
        '--- started DragDrop action
        ' Only report items are accepted.
        If e.Data.GetDataPresent(RpItemFormat.Name) Then
            ' Copy is the only effect both drag sources allow, so setting it here is what lets the
            ' drop go through.
            e.Effect = DragDropEffects.Copy
        Else
            ' None shows the no-drop cursor and keeps DragDrop from firing for foreign data.
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Moves an item already placed in a box: a copy with a new Index is dragged, while the
    ''' original is set Inactive and the box is blanked before the drag starts. If the copy is
    ''' released outside every box, the item thereby leaves the layout.
    ''' </summary>
    Private Sub DragBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles drp0.MouseDown, drp1.MouseDown, drp4.MouseDown, drp5.MouseDown, drp6.MouseDown, drp7.MouseDown, drp8.MouseDown, drp9.MouseDown, drp10.MouseDown, drp11.MouseDown, drp2.MouseDown, drp3.MouseDown
        '--- dragbox is clicked
        Dim lo_DropBox As RenbeTix.Controls.DropBox = CType(sender, RenbeTix.Controls.DropBox)    'get the dragbox
        '--- create a new dataobject that holds a copy of the dragbox item
        Dim lo_Data As DataObject                          'create a DataObject that will hold the item
        Dim lo_StringRpItem As clsRpItem
        Dim lo_NewRpItem As clsRpItem
        ' Only an item held in RpItemAL can be dragged; the blank items FillDropBoxes gives to
        ' empty boxes are never added to that list.
        If Not go_RpController.RpItemAL.Contains(lo_DropBox.RpItem) Then Exit Sub
        mi_MaxIndex = mi_MaxIndex + 1
        lo_NewRpItem = New clsRpItem
        ' #### Family ####
        lo_NewRpItem.Family = lo_DropBox.RpItem.Family
        ' #### IdItem ####
        lo_NewRpItem.IdItem = lo_DropBox.RpItem.IdItem
        ' #### Title ####
        lo_NewRpItem.Title = lo_DropBox.RpItem.Title
        ' #### Abbreviation ####
        lo_NewRpItem.Abbreviation = lo_DropBox.RpItem.Abbreviation
        ' #### RpIdentifier ####
        lo_NewRpItem.RpIdentifier = go_RpController.Identifier
        ' #### Index ####
        lo_NewRpItem.Index = mi_MaxIndex
        ' #### Status ####
        lo_NewRpItem.Status = Status.Inactive

        ' Set the old status to inactive
        For Each lo_StringRpItem In go_RpController.RpItemAL
            ' The box's item is found again by Index and deactivated, so its old position no
            ' longer counts as Active.
            If lo_StringRpItem.Index = lo_DropBox.RpItem.Index Then
                lo_StringRpItem.Status = Status.Inactive
                Exit For
            End If
        Next
        ' The box is blanked during the drag, so the item appears to leave its old position at
        ' once.
        lo_DropBox.RpItem = New clsRpItem

        ' The copy, not the box's original, travels in the drag.
        lo_Data = New DataObject(RpItemFormat.Name, lo_NewRpItem)

        lo_DropBox.DoDragDrop(lo_Data, DragDropEffects.Copy)

    End Sub

    ''' <summary>
    ''' Enables and colours the line-0 drop boxes to match the column count: columns up to
    ''' nudColumns minus one get the Window colour and accept drops, while the rest get the Control
    ''' colour and refuse them. Example: with nudColumns at 5, li_Columns is 4, so drp0 to drp4 are
    ''' open and drp5 to drp11 are greyed.
    ''' </summary>
    Private Sub SetDropBoxes()
        Dim li_Lin As Integer
        Dim li_Col As Integer
        Dim li_Columns As Integer
        Dim lab_Visible(2, 11) As Boolean
        Dim li_VisibleLin As Integer
        Dim lac_Color(2, 11) As Color
        ' Get the number of columns
        li_Columns = Convert.ToInt32(nudColumns.Value) - 1

        ' Set the visibility and colors
        For li_Lin = 0 To 2
            For li_Col = 0 To 11
                If li_Lin <= li_VisibleLin And li_Col <= li_Columns Then
                    ' Drag boxes nad colors
                    lab_Visible(li_Lin, li_Col) = True
                    lac_Color(li_Lin, li_Col) = Color.FromKnownColor(KnownColor.Window)
                Else
                    ' Drag boxes nad colors
                    lab_Visible(li_Lin, li_Col) = False
                    lac_Color(li_Lin, li_Col) = Color.FromKnownColor(KnownColor.Control)
                End If
            Next
        Next

        ' Do lines one
        drp0.BackColor = lac_Color(0, 0) : drp0.AllowDrop = lab_Visible(0, 0)
        ' Each drpN takes the line-0 entry for column N; the box names follow column order.
        drp1.BackColor = lac_Color(0, 1) : drp1.AllowDrop = lab_Visible(0, 1)
        drp2.BackColor = lac_Color(0, 2) : drp2.AllowDrop = lab_Visible(0, 2)
        drp3.BackColor = lac_Color(0, 3) : drp3.AllowDrop = lab_Visible(0, 3)
        drp4.BackColor = lac_Color(0, 4) : drp4.AllowDrop = lab_Visible(0, 4)
        drp5.BackColor = lac_Color(0, 5) : drp5.AllowDrop = lab_Visible(0, 5)
        drp6.BackColor = lac_Color(0, 6) : drp6.AllowDrop = lab_Visible(0, 6)
        drp7.BackColor = lac_Color(0, 7) : drp7.AllowDrop = lab_Visible(0, 7)
        drp8.BackColor = lac_Color(0, 8) : drp8.AllowDrop = lab_Visible(0, 8)
        drp9.BackColor = lac_Color(0, 9) : drp9.AllowDrop = lab_Visible(0, 9)
        drp10.BackColor = lac_Color(0, 10) : drp10.AllowDrop = lab_Visible(0, 10)
        drp11.BackColor = lac_Color(0, 11) : drp11.AllowDrop = lab_Visible(0, 11)

    End Sub


    ''' <summary>
    ''' Runs whenever nudColumns changes, including the assignment in Load when it alters the value,
    ''' so the boxes follow the spin button. Items already sitting in columns that are now closed
    ''' are dealt with only in btnOK_Click.
    ''' </summary>
    Private Sub nudLines_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudColumns.ValueChanged
        ' ***************
        ' Adjust the boxes
        ' ***************
        Call SetDropBoxes()
    End Sub

    ''' <summary>
    ''' Redraws every drop box from RpItemAL: all boxes first get blank items, then each Active item
    ''' is assigned to every box whose ColNumber matches its own. LinNumber is not compared. When
    ''' two Active items share a column, the later one in the list is shown.
    ''' </summary>
    Private Sub FillDropBoxes()
        Dim lo_RpItem As clsRpItem
        Dim lo_Ctrl As Control
        ' Clear the boxes first
        For Each lo_Ctrl In Me.Controls
            If (TypeOf lo_Ctrl Is RenbeTix.Controls.DropBox) = True Then
                CType(lo_Ctrl, RenbeTix.Controls.DropBox).RpItem = New clsRpItem
            End If
        Next
        ' Now fill the boxes
        For Each lo_RpItem In go_RpController.RpItemAL
            If lo_RpItem.Status = Status.Active Then
                For Each lo_Ctrl In Me.Controls
                    If (TypeOf lo_Ctrl Is RenbeTix.Controls.DropBox) = True Then
                        ' The column number each drop box carries is the only link between an item
                        ' and a box.
                        If CType(lo_Ctrl, RenbeTix.Controls.DropBox).ColNumber = lo_RpItem.ColNumber Then
                            ' #### RpItem ####
                            CType(lo_Ctrl, RenbeTix.Controls.DropBox).RpItem = lo_RpItem
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Commits the layout. Items left in columns beyond the new limit are either deactivated with
    ''' the user's consent or the form stays open; then the column count is stored zero-based and
    ''' go_RpController saves.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim lo_RpItem As clsRpItem
        Dim lb_Some As Boolean = False

        ' Check if the new columns deletes any boxes
        For Each lo_RpItem In go_RpController.RpItemAL
            ' Example: with nudColumns at 3 the last allowed column is 2, so an Active item at
            ' ColNumber 4 triggers the warning.
            If lo_RpItem.Status = Status.Active AndAlso lo_RpItem.ColNumber > Convert.ToInt32(nudColumns.Value) - 1 Then
                lb_Some = True
                Exit For
            End If
        Next
        ' Some are invalid
        If lb_Some = True Then
            Dim ls_Text As String = "Some items are located outside the column limit.  " & _
                                    "These items must either be deleted or moved to locations inside the limits." & _
                                    "  Do you want to delete these items?"
            ' Answering No returns with the form still open so the items can be moved by hand.
            If MessageBox.Show(ls_Text, "Invalid Item Location", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = DialogResult.No Then Exit Sub
            ' Delete
            For Each lo_RpItem In go_RpController.RpItemAL
                ' This pass checks only the column, so inactive items beyond the limit are set
                ' Inactive too, which changes nothing for them.
                If lo_RpItem.ColNumber > Convert.ToInt32(nudColumns.Value) - 1 Then lo_RpItem.Status = Status.Inactive
            Next
        End If
        ' Get the columns per page
        go_RpController.ColumnsPerPage = Convert.ToInt32(nudColumns.Value) - 1
        'Save
        Call go_RpController.Save()
        'Return OK to the calling form
        Me.DialogResult = DialogResult.OK
        'Close
        Me.Close()
    End Sub

    Private Sub lnkLayout_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLayout.LinkClicked
        ' The layout form gets its own controller. The shared go_RpController loaded in Load is
        ' left as it is for OK, Clear and the drop handlers here.
        Dim lo_RpController As clsRpController = New clsRpController(RpIdentifier.Ems, "**", 0, Nothing)
        Dim lo_Form As frmRpLayout = New frmRpLayout(lo_RpController, True)
        ' ShowDialog blocks until the layout form closes; its DialogResult is not read here.
        lo_Form.ShowDialog()
    End Sub

    ''' <summary>
    ''' Closes without calling Save; items added and statuses changed in go_RpController.RpItemAL
    ''' during this session stay in that shared controller's memory.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'Close
        Me.Close()
    End Sub

    ''' <summary>
    ''' Deactivates every item rather than removing any, then redraws so all boxes appear empty; the
    ''' change is stored only if OK is pressed.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Dim lo_RpItem As clsRpItem
        For Each lo_RpItem In go_RpController.RpItemAL
            lo_RpItem.Status = Status.Inactive
        Next
        FillDropBoxes()
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Setting Handled keeps F1 from being passed on further, so the same topic opens as with
    ''' btnHelp.
    ''' </summary>
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        ' Both help paths open the EmWorksheetSetup topic, with fMain passed as the owner.
        cGenB.ShowHelpTopic(fMain, "EmWorksheetSetup")
    End Sub
End Class
