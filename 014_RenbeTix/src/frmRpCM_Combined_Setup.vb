' Sets up the layout of a combined report. Load fills six source list boxes with clsRpItem entries
' for active income, taxes, deductions, leave, management fields, other items and totals, and
' reads title, button text, column count and include option from the shared go_RpController.
' Dragging from a list or from a filled grid box builds a new clsRpItem with a fresh Index from
' mi_MaxIndex. A drop onto a DropBox flags the item already in that box as Deleted, activates the
' dragged item at the box's line and column, appends it to RpItemAL and redraws every box through
' FillDropBoxes. Entries are never removed from RpItemAL, only flagged Deleted, and only btnOK
' writes the settings back and calls Save.
Imports RenbeTix.Support
Imports RenbeTix.Controls

Public Class frmRpCM_Combined_Setup
    '--------------------------------------------- mb_Active -------------
    '   Indicates that form is loaded and ready for updating.
    '---------------------------------------------------------------------
    Private mb_Active As Boolean = False
    ''' <summary>
    ''' Source of the Index given to each item created by a drag. Load sets it to 100 and each drag
    ''' start adds one before using it, so one session's drag items get 101, 102 and so on. The drop
    ''' and box-drag handlers find the item sitting in a box by this Index, not by reference.
    ''' </summary>
    Private mi_MaxIndex As Integer
    ''' <summary>
    ''' Family of the item currently being dragged, set on mouse down in a list or in a grid box.
    ''' The DragEnter handlers decide Move or None from this field alone, without looking into
    ''' e.Data. It keeps the last value until the next drag starts.
    ''' </summary>
    Private me_DragFamily As cEnumB.RpItemFamily
    ''' <summary>
    ''' Custom drag-and-drop format registered by the name "RpItemFormat". Every DataObject built
    ''' here and the GetDataPresent check on drop use its Name, so drags carrying any other format
    ''' are ignored by DropBox_DragDrop.
    ''' </summary>
    Private RpItemFormat As DataFormats.Format = DataFormats.GetFormat("RpItemFormat")
    '--------------------------------------------------------------- frmRpCM_Combiined_Setup_Closing --------
    ' 
    '--------------------------------------------------------------------------------------------------------
    Private Sub frmRpCM_Combiined_Setup_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Raised when the form starts to close, whether through OK, Cancel or the window's own
        ' close box, and removes the top entry of the shared go_FormStack.
        go_FormStack.Pop()
    End Sub
    '--------------------------------------------------- frmRpCM_Combined_Setup_Load ------------------------
    '   
    '--------------------------------------------------------------------------------------------------------
    Private Sub frmRpCM_Combined_Setup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Copies the dialog settings from go_RpController, then builds each source list with one
        ' OleDbCommand reused on go_Company.Connection. Each reader is closed before the command
        ' is executed again. Each SQL filter is built by joining enum values into the text, and
        ' each list is ordered by ListPosition. The last step loads the controller's items and
        ' draws them into the grid.
        Dim lo_dr As OleDb.OleDbDataReader
        Dim lo_cmd As New OleDb.OleDbCommand
        Dim lo_RpItem As clsRpItem
        Dim ls_Temp As String
        Dim lo_CC As clsCoCustom


        lo_cmd.Connection = go_Company.Connection
        '----------------------------------------------------------------------------------------------------
        'Set dialog specifics, if any.
        '----------------------------------------------------------------------------------------------------
        txtTitle.Text = go_RpController.Title
        txtButton.Text = go_RpController.ButtonText
        ' ColumnsPerPage is stored zero-based, while the spin box shows a count of columns. For
        ' example, a stored 5 is shown as 6 columns. btnOK subtracts the one again before saving.
        nudColumns.Value = go_RpController.ColumnsPerPage + 1
        ' For FicaMed, title and button text can be edited only when go_Program.TechSupport is
        ' True. For CaCertA and CaCertB the include combo and its label are hidden. Every other
        ' report shows both and allows editing.
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.FicaMed
                lblInclude.Visible = True
                cboInclude.Visible = True
                If go_Program.TechSupport = True Then
                    txtTitle.Enabled = True
                    txtButton.Enabled = True
                Else
                    txtTitle.Enabled = False
                    txtButton.Enabled = False
                End If
            Case cEnumR.RpIdentifier.CaCertA, cEnumR.RpIdentifier.CaCertB
                lblInclude.Visible = False
                cboInclude.Visible = False
                txtTitle.Enabled = True
                txtButton.Enabled = True
            Case Else
                lblInclude.Visible = True
                cboInclude.Visible = True
                txtTitle.Enabled = True
                txtButton.Enabled = True

        End Select
        ' The order of these three entries matters, because the chosen position (0, 1 or 2) is
        ' what gets stored in MiscIntA.
        cboInclude.Items.Add("Employees with Pay Records")
        cboInclude.Items.Add("Employees with Non-Zero Data")
        cboInclude.Items.Add("All Active and Inactive Employees")
        ' A stored MiscIntA outside 0 to 2, other than -1 (no selection), makes this assignment
        ' throw ArgumentOutOfRangeException.
        cboInclude.SelectedIndex = go_RpController.MiscIntA
        ' Set before the first SetDropBoxes call so that this call actually paints the grid for
        ' the loaded column count.
        mb_Active = True
        SetDropBoxes()

        '----------------------------------------------------------------------------------------------------
        'Fill income matrix.
        '----------------------------------------------------------------------------------------------------
        lo_cmd.CommandText = "SELECT Id, Title, Abbreviation, Calculation FROM aCoInc WHERE Status = " & cEnum.Status.Active & " ORDER BY ListPosition"
        lo_dr = lo_cmd.ExecuteReader
        lstInc.Items.Clear()
        lstInc.DisplayMember = "Title"
        ' Each income row always yields an amount item of family Income whose IdItem is the row's
        ' Id.
        Do While lo_dr.Read

            '------------------------------------------------------------------------------------------
            'Add item for amount.
            '------------------------------------------------------------------------------------------
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_dr("Title")
            lo_RpItem.Abbreviation = lo_dr("Abbreviation")
            lo_RpItem.Family = cEnumB.RpItemFamily.Income
            lo_RpItem.IdItem = lo_dr("Id")
            lstInc.Items.Add(lo_RpItem)

            '------------------------------------------------------------------------------------------
            'If necessary, add item for hours, pieces or sales. 
            '------------------------------------------------------------------------------------------
            Select Case lo_dr("Calculation")
                Case cEnumB.IncCalculationMethod.Calculated, cEnumB.IncCalculationMethod.WalshHealeyPublicContracts, cEnumB.IncCalculationMethod.IntegralHours
                    lo_RpItem = New clsRpItem
                    lo_RpItem.Title = lo_dr("Title") & " (Hours)"
                    ls_Temp = lo_dr("Abbreviation")
                    If ls_Temp.Length > 3 Then
                        ls_Temp = ls_Temp.Substring(0, 3)
                    End If
                    lo_RpItem.Abbreviation = "Hrs: " & ls_Temp
                    lo_RpItem.Family = cEnumB.RpItemFamily.IncHours
                    lo_RpItem.IdItem = lo_dr("Id")
                    lstInc.Items.Add(lo_RpItem)
                Case cEnumB.IncCalculationMethod.Piecework
                    lo_RpItem = New clsRpItem
                    lo_RpItem.Title = lo_dr("Title") & " (Pieces)"
                    ls_Temp = lo_dr("Abbreviation")
                    If ls_Temp.Length > 3 Then
                        ls_Temp = ls_Temp.Substring(0, 3)
                    End If
                    lo_RpItem.Abbreviation = "Pcs: " & ls_Temp
                    lo_RpItem.Family = cEnumB.RpItemFamily.IncHours
                    lo_RpItem.IdItem = lo_dr("Id")
                    lstInc.Items.Add(lo_RpItem)
                Case cEnumB.IncCalculationMethod.SalesCommission
                    lo_RpItem = New clsRpItem
                    lo_RpItem.Title = lo_dr("Title") & " (Sales)"
                    ls_Temp = lo_dr("Abbreviation")
                    If ls_Temp.Length > 3 Then
                        ls_Temp = ls_Temp.Substring(0, 3)
                    End If
                    lo_RpItem.Abbreviation = "Sls: " & ls_Temp
                    lo_RpItem.Family = cEnumB.RpItemFamily.IncHours
                    lo_RpItem.IdItem = lo_dr("Id")
                    lstInc.Items.Add(lo_RpItem)
            End Select
        Loop


        lo_dr.Close()
        '----------------------------------------------------------------------------------------------------
        'Create tax list.
        '----------------------------------------------------------------------------------------------------
        lo_cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoDed WHERE Payer = " & cEnumC.DednPayer.Employer & " AND TaxDed = " & cEnumC.DednTaxDedn.Tax & " AND Id = IdHook AND Status = " & cEnum.Status.Active & " ORDER BY ListPosition"
        lo_dr = lo_cmd.ExecuteReader
        lstTax.Items.Clear()
        lstTax.DisplayMember = "Title"
        Do While lo_dr.Read
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_dr("Title")
            lo_RpItem.Abbreviation = lo_dr("Abbreviation")
            lo_RpItem.Family = cEnumB.RpItemFamily.Tax
            lo_RpItem.IdItem = lo_dr("Id")
            lstTax.Items.Add(lo_RpItem)
        Loop
        lo_dr.Close()
        '----------------------------------------------------------------------------------------------------
        'Create ded list.
        '----------------------------------------------------------------------------------------------------
        lo_cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoDed WHERE TaxDed = " & cEnumC.DednTaxDedn.Dedn & " AND Status = " & cEnum.Status.Active & " ORDER BY ListPosition"
        lo_dr = lo_cmd.ExecuteReader
        LstDed.Items.Clear()
        LstDed.DisplayMember = "Title"
        Do While lo_dr.Read
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_dr("Title")
            lo_RpItem.Abbreviation = lo_dr("Abbreviation")
            lo_RpItem.Family = cEnumB.RpItemFamily.Ded
            lo_RpItem.IdItem = lo_dr("Id")
            LstDed.Items.Add(lo_RpItem)
        Loop
        lo_dr.Close()

        lo_dr.Close()
        '----------------------------------------------------------------------------------------------------
        'Create Leave list.
        '----------------------------------------------------------------------------------------------------
        lo_cmd.CommandText = "SELECT Id, Title, Abbreviation FROM aCoLv WHERE Status = " & cEnum.Status.Active & " AND RecordType <> " & cEnumC.LvRecordType.PermanentHidden & " ORDER BY ListPosition"
        ' Leave records of type PermanentHidden are left out of this list.
        lo_dr = lo_cmd.ExecuteReader
        lstLv.Items.Clear()
        lstLv.DisplayMember = "Title"
        ' Each leave row gives two items with the same IdItem and families LvEarned and LvUsed.
        ' For a row titled "Vacation" with abbreviation "Vac", they are "Vacation Earned"/"Vac
        ' Earn" and "Vacation Used"/"Vac Use".
        Do While lo_dr.Read
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_dr("Title") & " Earned"
            lo_RpItem.Abbreviation = lo_dr("Abbreviation") & " Earn"
            lo_RpItem.Family = cEnumB.RpItemFamily.LvEarned
            lo_RpItem.IdItem = lo_dr("Id")
            lstLv.Items.Add(lo_RpItem)
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = lo_dr("Title") & " Used"
            lo_RpItem.Abbreviation = lo_dr("Abbreviation") & " Use"
            lo_RpItem.Family = cEnumB.RpItemFamily.LvUsed
            lo_RpItem.IdItem = lo_dr("Id")
            lstLv.Items.Add(lo_RpItem)
        Loop
        lo_dr.Close()
        '----------------------------------------------------------------------------------------------------
        'Create Management Data list.
        '----------------------------------------------------------------------------------------------------
        lstMan.Items.Clear()
        lstMan.DisplayMember = "Title"
        ' CaCert reports get an empty, disabled management list. All other reports get a fixed set
        ' of employee fields whose IdItem is the RpManagementItem value itself, with title and
        ' abbreviation taken from cGenB.
        Select Case go_RpController.Identifier
            Case cEnumR.RpIdentifier.CaCertA, cEnumR.RpIdentifier.CaCertB
                lblMan.Enabled = False
                lstMan.Enabled = False
            Case Else
                lblMan.Enabled = True
                lstMan.Enabled = True
                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Gender)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.Gender)
                lo_RpItem.Family = cEnumB.RpItemFamily.RpManagementItem
                lo_RpItem.IdItem = cEnumB.RpManagementItem.Gender
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Race)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.Race)
                lo_RpItem.Family = cEnumB.RpItemFamily.RpManagementItem
                lo_RpItem.IdItem = cEnumB.RpManagementItem.Race
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.MaritalStatus)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.MaritalStatus)
                lo_RpItem.Family = cEnumB.RpItemFamily.RpManagementItem
                lo_RpItem.IdItem = cEnumB.RpManagementItem.MaritalStatus
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.Disability)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.Disability)
                lo_RpItem.Family = cEnumB.RpItemFamily.RpManagementItem
                lo_RpItem.IdItem = cEnumB.RpManagementItem.Disability
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.VeteranStatus)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.VeteranStatus)
                lo_RpItem.Family = cEnumB.RpItemFamily.RpManagementItem
                lo_RpItem.IdItem = cEnumB.RpManagementItem.VeteranStatus
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.ExemptFica)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.ExemptFica)
                lo_RpItem.Family = cEnumB.RpItemFamily.RpManagementItem
                lo_RpItem.IdItem = cEnumB.RpManagementItem.ExemptFica
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.ExemptFwt)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.ExemptFwt)
                lo_RpItem.Family = cEnumB.RpItemFamily.RpManagementItem
                lo_RpItem.IdItem = cEnumB.RpManagementItem.ExemptFwt
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.ExemptState)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.ExemptState)
                lo_RpItem.Family = cEnumB.RpItemFamily.RpManagementItem
                lo_RpItem.IdItem = cEnumB.RpManagementItem.ExemptState
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.ExemptLifeInsurance)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.ExemptLifeInsurance)
                lo_RpItem.Family = cEnumB.RpItemFamily.RpManagementItem
                lo_RpItem.IdItem = cEnumB.RpManagementItem.ExemptLifeInsurance
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.ExemptMedical)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.ExemptMedical)
                lo_RpItem.Family = cEnumB.RpItemFamily.RpManagementItem
                lo_RpItem.IdItem = cEnumB.RpManagementItem.ExemptMedical
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.ExemptWC)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.ExemptWC)
                lo_RpItem.Family = cEnumB.RpItemFamily.RpManagementItem
                lo_RpItem.IdItem = cEnumB.RpManagementItem.ExemptWC
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.EicCertification)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.EicCertification)
                lo_RpItem.Family = cEnumB.RpItemFamily.RpManagementItem
                lo_RpItem.IdItem = cEnumB.RpManagementItem.EicCertification
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.ExemptIndexA)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.ExemptIndexA)
                lo_RpItem.Family = cEnumB.RpItemFamily.RpManagementItem
                lo_RpItem.IdItem = cEnumB.RpManagementItem.ExemptIndexA
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.ExemptIndexB)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.ExemptIndexB)
                lo_RpItem.Family = cEnumB.RpItemFamily.RpManagementItem
                lo_RpItem.IdItem = cEnumB.RpManagementItem.ExemptIndexB
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.ExemptIndexC)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.ExemptIndexC)
                lo_RpItem.Family = cEnumB.RpItemFamily.RpManagementItem
                lo_RpItem.IdItem = cEnumB.RpManagementItem.ExemptIndexC
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.ExemptIndexD)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.ExemptIndexD)
                lo_RpItem.Family = cEnumB.RpItemFamily.RpManagementItem
                lo_RpItem.IdItem = cEnumB.RpManagementItem.ExemptIndexD
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.ExemptIndexE)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.ExemptIndexE)
                lo_RpItem.Family = cEnumB.RpItemFamily.RpManagementItem
                lo_RpItem.IdItem = cEnumB.RpManagementItem.ExemptIndexE
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.ExemptIndexF)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.ExemptIndexF)
                lo_RpItem.Family = cEnumB.RpItemFamily.RpManagementItem
                lo_RpItem.IdItem = cEnumB.RpManagementItem.ExemptIndexF
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.ReportGroup)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.ReportGroup)
                lo_RpItem.Family = cEnumB.RpItemFamily.RpManagementItem
                lo_RpItem.IdItem = cEnumB.RpManagementItem.ReportGroup
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.DateOfBirth)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.DateOfBirth)
                lo_RpItem.Family = cEnumB.RpItemFamily.RpManagementItem
                lo_RpItem.IdItem = cEnumB.RpManagementItem.DateOfBirth
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.DateOfHire)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.DateOfHire)
                lo_RpItem.Family = cEnumB.RpItemFamily.RpManagementItem
                lo_RpItem.IdItem = cEnumB.RpManagementItem.DateOfHire
                lstMan.Items.Add(lo_RpItem)

                lo_RpItem = New clsRpItem
                lo_RpItem.Title = cGenB.ManagementItemAsString(cEnumB.RpManagementItem.DateOfTerm)
                lo_RpItem.Abbreviation = cGenB.ManagementAbbreviation(cEnumB.RpManagementItem.DateOfTerm)
                lo_RpItem.Family = cEnumB.RpItemFamily.RpManagementItem
                lo_RpItem.IdItem = cEnumB.RpManagementItem.DateOfTerm
                lstMan.Items.Add(lo_RpItem)

                ' When the Custom program feature is on, eight custom fields are added with family
                ' RpCust. Their IdItem is the slot number 0 to 7 passed to clsCoCustom for the
                ' Master record, not a database Id.
                If go_Program.Feature(cEnumB.ProgramFeature.Custom) Then
                    lo_CC = New clsCoCustom(cEnumB.EmRc.Master, 0)
                    lo_RpItem = New clsRpItem
                    lo_RpItem.Title = lo_CC.Title
                    lo_RpItem.Abbreviation = lo_CC.Abbreviation
                    lo_RpItem.Family = cEnumB.RpItemFamily.RpCust
                    lo_RpItem.IdItem = 0
                    lstMan.Items.Add(lo_RpItem)
                    lo_CC = New clsCoCustom(cEnumB.EmRc.Master, 1)
                    lo_RpItem = New clsRpItem
                    lo_RpItem.Title = lo_CC.Title
                    lo_RpItem.Abbreviation = lo_CC.Abbreviation
                    lo_RpItem.Family = cEnumB.RpItemFamily.RpCust
                    lo_RpItem.IdItem = 1
                    lstMan.Items.Add(lo_RpItem)
                    lo_CC = New clsCoCustom(cEnumB.EmRc.Master, 2)
                    lo_RpItem = New clsRpItem
                    lo_RpItem.Title = lo_CC.Title
                    lo_RpItem.Abbreviation = lo_CC.Abbreviation
                    lo_RpItem.Family = cEnumB.RpItemFamily.RpCust
                    lo_RpItem.IdItem = 2
                    lstMan.Items.Add(lo_RpItem)
                    lo_CC = New clsCoCustom(cEnumB.EmRc.Master, 3)
                    lo_RpItem = New clsRpItem
                    lo_RpItem.Title = lo_CC.Title
                    lo_RpItem.Abbreviation = lo_CC.Abbreviation
                    lo_RpItem.Family = cEnumB.RpItemFamily.RpCust
                    lo_RpItem.IdItem = 3
                    lstMan.Items.Add(lo_RpItem)
                    lo_CC = New clsCoCustom(cEnumB.EmRc.Master, 4)
                    lo_RpItem = New clsRpItem
                    lo_RpItem.Title = lo_CC.Title
                    lo_RpItem.Abbreviation = lo_CC.Abbreviation
                    lo_RpItem.Family = cEnumB.RpItemFamily.RpCust
                    lo_RpItem.IdItem = 4
                    lstMan.Items.Add(lo_RpItem)
                    lo_CC = New clsCoCustom(cEnumB.EmRc.Master, 5)
                    lo_RpItem = New clsRpItem
                    lo_RpItem.Title = lo_CC.Title
                    lo_RpItem.Abbreviation = lo_CC.Abbreviation
                    lo_RpItem.Family = cEnumB.RpItemFamily.RpCust
                    lo_RpItem.IdItem = 5
                    lstMan.Items.Add(lo_RpItem)
                    lo_CC = New clsCoCustom(cEnumB.EmRc.Master, 6)
                    lo_RpItem = New clsRpItem
                    lo_RpItem.Title = lo_CC.Title
                    lo_RpItem.Abbreviation = lo_CC.Abbreviation
                    lo_RpItem.Family = cEnumB.RpItemFamily.RpCust
                    lo_RpItem.IdItem = 6
                    lstMan.Items.Add(lo_RpItem)
                    lo_CC = New clsCoCustom(cEnumB.EmRc.Master, 7)
                    lo_RpItem = New clsRpItem
                    lo_RpItem.Title = lo_CC.Title
                    lo_RpItem.Abbreviation = lo_CC.Abbreviation
                    lo_RpItem.Family = cEnumB.RpItemFamily.RpCust
                    lo_RpItem.IdItem = 7
                    lstMan.Items.Add(lo_RpItem)
                End If
        End Select
        '----------------------------------------------------------------------------------------------------
        'Create Other items list.
        '----------------------------------------------------------------------------------------------------
        lstOther.Items.Clear()
        lstOther.DisplayMember = "Title"
        ' Check Number (IdItem 100) appears for FicaMed and both CaCert reports. Pay Date and the
        ' period begin and end dates (101 to 103) appear only for CaCert. All four are family
        ' RpOther.
        If go_RpController.Identifier = cEnumR.RpIdentifier.FicaMed Or go_RpController.Identifier = cEnumR.RpIdentifier.CaCertA Or go_RpController.Identifier = cEnumR.RpIdentifier.CaCertB Then
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = "Check Number"
            lo_RpItem.Abbreviation = "Chk Num"
            lo_RpItem.Family = cEnumB.RpItemFamily.RpOther
            lo_RpItem.IdItem = 100
            lstOther.Items.Add(lo_RpItem)
        End If
        If go_RpController.Identifier = cEnumR.RpIdentifier.CaCertA Or go_RpController.Identifier = cEnumR.RpIdentifier.CaCertB Then
            lo_RpItem = New clsRpItem
            lo_RpItem.Title = "Pay Date"
            lo_RpItem.Abbreviation = "Pay Date"
            lo_RpItem.Family = cEnumB.RpItemFamily.RpOther
            lo_RpItem.IdItem = 101
            lstOther.Items.Add(lo_RpItem)

            lo_RpItem = New clsRpItem
            lo_RpItem.Title = "Period Beginning Date"
            lo_RpItem.Abbreviation = "Begin"
            lo_RpItem.Family = cEnumB.RpItemFamily.RpOther
            lo_RpItem.IdItem = 102
            lstOther.Items.Add(lo_RpItem)

            lo_RpItem = New clsRpItem
            lo_RpItem.Title = "Period Ending Date"
            lo_RpItem.Abbreviation = "End"
            lo_RpItem.Family = cEnumB.RpItemFamily.RpOther
            lo_RpItem.IdItem = 103
            lstOther.Items.Add(lo_RpItem)
        End If

        ' The totals are added for every report as family FmTotals. The IdItem numbers do not
        ' follow list order: for example, "Less Reimbursements" is 3, "Less Fringe Benefits" is 2,
        ' and the leave totals 11 and 12 come before taxes 8. So the number, not the position,
        ' identifies a total. The three income totals share the abbreviation "Tot Inc".
        lo_RpItem = New clsRpItem
        lo_RpItem.Title = "Total Income"
        lo_RpItem.Abbreviation = "Tot Inc"
        lo_RpItem.Family = cEnumB.RpItemFamily.FmTotals
        lo_RpItem.IdItem = 1
        lstOther.Items.Add(lo_RpItem)
        lo_RpItem = New clsRpItem
        lo_RpItem.Title = "Total Income Less Reimbursements"
        lo_RpItem.Abbreviation = "Tot Inc"
        lo_RpItem.Family = cEnumB.RpItemFamily.FmTotals
        lo_RpItem.IdItem = 3
        lstOther.Items.Add(lo_RpItem)
        lo_RpItem = New clsRpItem
        lo_RpItem.Title = "Total Income Less Fringe Benefits"
        lo_RpItem.Abbreviation = "Tot Inc"
        lo_RpItem.Family = cEnumB.RpItemFamily.FmTotals
        lo_RpItem.IdItem = 2
        lstOther.Items.Add(lo_RpItem)
        lo_RpItem = New clsRpItem
        lo_RpItem.Title = "Net Pay"
        lo_RpItem.Abbreviation = "Net Pay"
        lo_RpItem.Family = cEnumB.RpItemFamily.FmTotals
        lo_RpItem.IdItem = 4
        lstOther.Items.Add(lo_RpItem)
        lo_RpItem = New clsRpItem
        lo_RpItem.Title = "Total Hours"
        lo_RpItem.Abbreviation = "Tot Hrs"
        lo_RpItem.Family = cEnumB.RpItemFamily.FmTotals
        lo_RpItem.IdItem = 5
        lstOther.Items.Add(lo_RpItem)
        lo_RpItem = New clsRpItem
        lo_RpItem.Title = "Total Pieces"
        lo_RpItem.Abbreviation = "Tot Pcs"
        lo_RpItem.Family = cEnumB.RpItemFamily.FmTotals
        lo_RpItem.IdItem = 6
        lstOther.Items.Add(lo_RpItem)
        lo_RpItem = New clsRpItem
        lo_RpItem.Title = "Total Sales"
        lo_RpItem.Abbreviation = "Tot Sls"
        lo_RpItem.Family = cEnumB.RpItemFamily.FmTotals
        lo_RpItem.IdItem = 7
        lstOther.Items.Add(lo_RpItem)
        lo_RpItem = New clsRpItem
        lo_RpItem.Title = "Total Leave Earned"
        lo_RpItem.Abbreviation = "Lv Earn"
        lo_RpItem.Family = cEnumB.RpItemFamily.FmTotals
        lo_RpItem.IdItem = 11
        lstOther.Items.Add(lo_RpItem)
        lo_RpItem = New clsRpItem
        lo_RpItem.Title = "Total Leave Used"
        lo_RpItem.Abbreviation = "Lv Used"
        lo_RpItem.Family = cEnumB.RpItemFamily.FmTotals
        lo_RpItem.IdItem = 12
        lstOther.Items.Add(lo_RpItem)
        lo_RpItem = New clsRpItem
        lo_RpItem.Title = "Total Taxes"
        lo_RpItem.Abbreviation = "Tot Tax"
        lo_RpItem.Family = cEnumB.RpItemFamily.FmTotals
        lo_RpItem.IdItem = 8
        lstOther.Items.Add(lo_RpItem)
        lo_RpItem = New clsRpItem
        lo_RpItem.Title = "Total Deductions"
        lo_RpItem.Abbreviation = "Tot Ded"
        lo_RpItem.Family = cEnumB.RpItemFamily.FmTotals
        lo_RpItem.IdItem = 9
        lstOther.Items.Add(lo_RpItem)
        lo_RpItem = New clsRpItem
        lo_RpItem.Title = "Total Taxes and Deductions"
        lo_RpItem.Abbreviation = "Tax/Ded"
        lo_RpItem.Family = cEnumB.RpItemFamily.FmTotals
        lo_RpItem.IdItem = 10
        lstOther.Items.Add(lo_RpItem)

        '----------------------------------------------------------------------------------------------------
        'Initialize display.
        '----------------------------------------------------------------------------------------------------
        go_RpController.FillRpItems(True)
        ' Because of this start value, the first item created by a drag gets Index 101.
        mi_MaxIndex = 100
        FillDropBoxes()
    End Sub
    '------------------------------------------------ btnOK_Click ----
    '
    '------------------------------------------------------------------------------
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Before saving, checks whether any item that is not Deleted sits in a column at or beyond
        ' the chosen count. Example: with 6 columns the last allowed ColNumber is 5, so an active
        ' item at column 7 triggers the prompt.
        Dim lb_Delete As Boolean = False
        Dim lo_RpItem As clsRpItem

        For Each lo_RpItem In go_RpController.RpItemAL
            If lo_RpItem.ColNumber > CInt(nudColumns.Value) - 1 AndAlso lo_RpItem.Status <> cEnum.Status.Deleted Then
                lb_Delete = True
                Exit For
            End If
        Next lo_RpItem

        If lb_Delete Then
            Dim ls_Message As String = "Some report items are located outside the column limit.  " & _
                    "These items must either be deleted or moved to locations inside the limit.  " & _
                    "Do you want to delete these items?"
            ' Answering No leaves the dialog open with no item changed and nothing saved.
            If (MessageBox.Show(ls_Message, "Invalid Item Location", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = DialogResult.No) Then Exit Sub
            For Each lo_RpItem In go_RpController.RpItemAL
                ' No status test is needed here. An item that is already Deleted is simply set to
                ' Deleted again.
                If lo_RpItem.ColNumber > CInt(nudColumns.Value) - 1 Then
                    lo_RpItem.Status = cEnum.Status.Deleted
                End If
            Next lo_RpItem
        End If
        go_RpController.Title = txtTitle.Text
        go_RpController.ButtonText = txtButton.Text
        ' Converts the displayed column count back to the zero-based value kept by the controller.
        go_RpController.ColumnsPerPage = CInt(nudColumns.Value) - 1
        go_RpController.MiscIntA = cboInclude.SelectedIndex
        ' The only call that persists the layout and settings. Cancel closes without reaching it.
        go_RpController.Save()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Flags every report item Deleted and redraws, so all grid boxes show empty. The change is
    ''' kept only if OK then saves.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Dim lo_RpItem As clsRpItem

        For Each lo_RpItem In go_RpController.RpItemAL
            lo_RpItem.Status = cEnum.Status.Deleted
        Next
        FillDropBoxes()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Shared by all six source lists. IndexFromPoint returns -1 when the click falls below the
    ''' last entry, and then no drag starts. A new clsRpItem is built for each drag, so the list
    ''' entry itself never goes into the grid and each drop adds its own object. The payload stays
    ''' Deleted until DropBox_DragDrop activates it.
    ''' </summary>
    Private Sub lst_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstInc.MouseDown, lstTax.MouseDown, LstDed.MouseDown, lstLv.MouseDown, lstMan.MouseDown, lstOther.MouseDown
        Dim lo_Lb As ListBox = CType(sender, ListBox)
        Dim li_index As Integer
        Dim lo_RpItem As clsRpItem
        Dim lo_Drob As DataObject
        li_index = lo_Lb.IndexFromPoint(New Point(e.X, e.Y))
        If li_index > -1 Then
            lo_Lb.SetSelected(li_index, True)
            ' Raised before use, so the new payload gets an Index that no earlier drag in this
            ' session has used.
            mi_MaxIndex += 1
            lo_RpItem = New clsRpItem
            With lo_RpItem
                .Abbreviation = CType(lo_Lb.Items(li_index), clsRpItem).Abbreviation
                .Family = CType(lo_Lb.Items(li_index), clsRpItem).Family
                .IdItem = CType(lo_Lb.Items(li_index), clsRpItem).IdItem
                .RpIdentifier = go_RpController.Identifier
                .Index = mi_MaxIndex
                .Status = cEnum.Status.Deleted
            End With
            lo_Drob = New DataObject(RpItemFormat.Name, lo_RpItem)
            ' Has to be set before DoDragDrop, because that call blocks until the drop ends and
            ' the DragEnter handlers read this field while it runs.
            me_DragFamily = CType(lo_Lb.Items(li_index), clsRpItem).Family
            lo_Lb.DoDragDrop(lo_Drob, DragDropEffects.Move)
        End If
    End Sub
    ''' <summary>
    ''' Handles all fifteen grid boxes. The item already shown in the target box is found by Index
    ''' and flagged Deleted, so a drop replaces what was there. The dragged payload is then placed
    ''' at the box's line and column, activated and appended.
    ''' </summary>
    Private Sub DropBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp00.DragDrop, drp01.DragDrop, drp02.DragDrop, drp03.DragDrop, drp04.DragDrop, drp05.DragDrop, drp06.DragDrop, drp07.DragDrop, drp08.DragDrop, drp09.DragDrop, drp010.DragDrop, drp011.DragDrop, drp20.DragDrop, drp10.DragDrop, drp30.DragDrop
        Dim lo_Dropbox As DropBox
        Dim lo_RpItem As New clsRpItem


        lo_Dropbox = DirectCast(sender, DropBox)
        ' Data dragged in from outside the form carries no report item.
        If Not e.Data.GetDataPresent(RpItemFormat.Name) Then Exit Sub
        For Each lo_RpItem In go_RpController.RpItemAL
            ' The box's item is matched by Index, not by object reference. After FillDropBoxes it
            ' holds the same object as the RpItemAL entry, and the Index comparison finds it.
            If lo_RpItem.Index = lo_Dropbox.RpItem.Index Then
                lo_RpItem.Status = cEnum.Status.Deleted
                Exit For
            End If
        Next
        ' The loop variable is reused here for the dropped payload, which replaces the object
        ' created when it was declared.
        lo_RpItem = DirectCast(e.Data.GetData(RpItemFormat.Name), clsRpItem)

        ' LinNumber and ColNumber come from the target box, which is how FillDropBoxes finds the
        ' item again.
        lo_RpItem.LinNumber = lo_Dropbox.LinNumber
        lo_RpItem.ColNumber = lo_Dropbox.ColNumber
        lo_RpItem.Status = cEnum.Status.Active
        lo_RpItem.RpIdentifier = go_RpController.Identifier
        ' RpItemAL only grows. One entry is added per drop, and replaced or cleared entries stay
        ' in the list with Deleted status.
        go_RpController.RpItemAL.Add(lo_RpItem)
        FillDropBoxes()
    End Sub
    ''' <summary>
    ''' The non-zero columns of the top line accept every family except management items. Boxes
    ''' whose AllowDrop was set False by SetDropBoxes never raise this event.
    ''' </summary>
    Private Sub DragBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp01.DragEnter, drp02.DragEnter, drp03.DragEnter, drp04.DragEnter, drp05.DragEnter, drp06.DragEnter, drp07.DragEnter, drp08.DragEnter, drp09.DragEnter, drp010.DragEnter, drp011.DragEnter

        If me_DragFamily = cEnumB.RpItemFamily.RpManagementItem Then
            e.Effect = DragDropEffects.None
        Else
            e.Effect = DragDropEffects.Move
        End If
    End Sub
    ''' <summary>
    ''' Boxes that SetDropBoxes ties to the column-0 setting (drp00, drp10, drp20, drp30) accept
    ''' only management items.
    ''' </summary>
    Private Sub DragBox0_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles drp00.DragEnter, drp10.DragEnter, drp20.DragEnter, drp30.DragEnter
        If me_DragFamily = cEnumB.RpItemFamily.RpManagementItem Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    Private Sub DragBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles drp00.MouseDown, drp01.MouseDown, drp02.MouseDown, drp03.MouseDown, drp04.MouseDown, drp05.MouseDown, drp06.MouseDown, drp07.MouseDown, drp08.MouseDown, drp09.MouseDown, drp010.MouseDown, drp011.MouseDown, drp20.MouseDown, drp10.MouseDown, drp30.MouseDown
        Dim lo_Drob As DropBox = DirectCast(sender, DropBox)
        Dim lo_DropObj As DataObject
        Dim lo_RpItem As clsRpItem
        Dim lo_RpItemDrag As New clsRpItem
        '------------------------------------------------------------------------------------
        'Set up the rp item dragged and the rp item being left behind.
        '------------------------------------------------------------------------------------
        If Not go_RpController.RpItemAL.Contains(lo_Drob.RpItem) Then Exit Sub
        ' The dragged copy gets a new Index, so a later drop never confuses it with the entry left
        ' behind in RpItemAL.
        mi_MaxIndex += 1
        With lo_RpItemDrag
            .Family = lo_Drob.RpItem.Family
            .IdItem = lo_Drob.RpItem.IdItem
            .Title = lo_Drob.RpItem.Title
            .Abbreviation = lo_Drob.RpItem.Abbreviation
            .RpIdentifier = go_RpController.Identifier
            .Index = mi_MaxIndex
            .Status = cEnum.Status.Deleted
        End With
        ' The original entry is flagged Deleted before the drag starts. Dropping outside the grid
        ' therefore takes the item out of the layout, because the copy is added only on a drop.
        For Each lo_RpItem In go_RpController.RpItemAL
            If lo_RpItem.Index = lo_Drob.RpItem.Index Then
                lo_RpItem.Status = cEnum.Status.Deleted
                '--------------------------------------------------------------------------
                'Remember what family this item came from; used for validation
                'during DragEnter event.
                '--------------------------------------------------------------------------
                me_DragFamily = lo_RpItem.Family
                Exit For
            End If
        Next

        ' Empties the box at once. DoDragDrop then blocks until the drop finishes, and the drop
        ' handler redraws the grid.
        lo_Drob.RpItem = New clsRpItem
        lo_DropObj = New DataObject(RpItemFormat.Name, lo_RpItemDrag)
        lo_Drob.DoDragDrop(lo_DropObj, DragDropEffects.Move)
    End Sub

    '------------------------------------------------------ SetDropBoxes ----------------------------------------
    '   This routine goes thru all the dropboxes and sets the background color and 'allowdrag'
    '   values according to the columns defined in the nudColumns numeric updown control.
    '------------------------------------------------------------------------------------------------------------
    Private Sub SetDropBoxes()
        ' li_Max is the highest allowed zero-based column. Example: 4 columns gives li_Max 3, so
        ' columns 0 to 3 are white, accept drops and show "-----" in their labels, while columns 4
        ' to 11 turn the control colour, refuse drops and have blank labels.
        Dim i As Integer
        ' Declaring the arrays with upper bound 11 gives twelve elements, 0 to 11, one per grid
        ' column.
        Dim lb_AllowDrag(11) As Boolean
        Dim lo_BackColor(11) As System.Drawing.Color
        Dim lo_LabelBackColor(11) As System.Drawing.Color
        Dim ls_Text(11) As String
        Dim li_Max As Integer


        If Not mb_Active Then Exit Sub
        li_Max = CInt(nudColumns.Value) - 1
        For i = 0 To 11
            If i <= li_Max Then
                lb_AllowDrag(i) = True
                lo_BackColor(i) = Color.FromKnownColor(System.Drawing.KnownColor.Window)
                lo_LabelBackColor(i) = Color.FromKnownColor(System.Drawing.KnownColor.Window)
                ls_Text(i) = "-----"
            Else
                lb_AllowDrag(i) = False
                lo_BackColor(i) = Color.FromKnownColor(System.Drawing.KnownColor.Control)
                lo_LabelBackColor(i) = Color.FromKnownColor(System.Drawing.KnownColor.Control)
                ls_Text(i) = ""
            End If
        Next
        ' Column 0 has no lbl labels, so only its boxes are set. The three labels per column
        ' numbered 1 to 11 follow that column's setting.
        drp00.BackColor = lo_BackColor(0)
        drp00.AllowDrop = lb_AllowDrag(0)
        drp01.BackColor = lo_BackColor(1)
        drp01.AllowDrop = lb_AllowDrag(1)
        lbl11.BackColor = lo_LabelBackColor(1)
        lbl11.Text = ls_Text(1)
        lbl21.BackColor = lo_LabelBackColor(1)
        lbl21.Text = ls_Text(1)
        lbl31.BackColor = lo_LabelBackColor(1)
        lbl31.Text = ls_Text(1)
        drp02.BackColor = lo_BackColor(2)
        drp02.AllowDrop = lb_AllowDrag(2)
        lbl12.BackColor = lo_LabelBackColor(2)
        lbl12.Text = ls_Text(2)
        lbl22.BackColor = lo_LabelBackColor(2)
        lbl22.Text = ls_Text(2)
        lbl32.BackColor = lo_LabelBackColor(2)
        lbl32.Text = ls_Text(2)
        drp03.BackColor = lo_BackColor(3)
        drp03.AllowDrop = lb_AllowDrag(3)
        lbl13.BackColor = lo_LabelBackColor(3)
        lbl13.Text = ls_Text(3)
        lbl23.BackColor = lo_LabelBackColor(3)
        lbl23.Text = ls_Text(3)
        lbl33.BackColor = lo_LabelBackColor(3)
        lbl33.Text = ls_Text(3)
        drp04.BackColor = lo_BackColor(4)
        drp04.AllowDrop = lb_AllowDrag(4)
        lbl14.BackColor = lo_LabelBackColor(4)
        lbl14.Text = ls_Text(4)
        lbl24.BackColor = lo_LabelBackColor(4)
        lbl24.Text = ls_Text(4)
        lbl34.BackColor = lo_LabelBackColor(4)
        lbl34.Text = ls_Text(4)
        drp05.BackColor = lo_BackColor(5)
        drp05.AllowDrop = lb_AllowDrag(5)
        lbl15.BackColor = lo_LabelBackColor(5)
        lbl15.Text = ls_Text(5)
        lbl25.BackColor = lo_LabelBackColor(5)
        lbl25.Text = ls_Text(5)
        lbl35.BackColor = lo_LabelBackColor(5)
        lbl35.Text = ls_Text(5)
        drp06.BackColor = lo_BackColor(6)
        drp06.AllowDrop = lb_AllowDrag(6)
        lbl16.BackColor = lo_LabelBackColor(6)
        lbl16.Text = ls_Text(6)
        lbl26.BackColor = lo_LabelBackColor(6)
        lbl26.Text = ls_Text(6)
        lbl36.BackColor = lo_LabelBackColor(6)
        lbl36.Text = ls_Text(6)

        drp07.BackColor = lo_BackColor(7)
        drp07.AllowDrop = lb_AllowDrag(7)
        lbl17.BackColor = lo_LabelBackColor(7)
        lbl17.Text = ls_Text(7)
        lbl27.BackColor = lo_LabelBackColor(7)
        lbl27.Text = ls_Text(7)
        lbl37.BackColor = lo_LabelBackColor(7)
        lbl37.Text = ls_Text(7)
        drp08.BackColor = lo_BackColor(8)
        drp08.AllowDrop = lb_AllowDrag(8)
        lbl18.BackColor = lo_LabelBackColor(8)
        lbl18.Text = ls_Text(8)
        lbl28.BackColor = lo_LabelBackColor(8)
        lbl28.Text = ls_Text(8)
        lbl38.BackColor = lo_LabelBackColor(8)
        lbl38.Text = ls_Text(8)
        drp09.BackColor = lo_BackColor(9)
        drp09.AllowDrop = lb_AllowDrag(9)
        lbl19.BackColor = lo_LabelBackColor(9)
        lbl19.Text = ls_Text(9)
        lbl29.BackColor = lo_LabelBackColor(9)
        lbl29.Text = ls_Text(9)
        lbl39.BackColor = lo_LabelBackColor(9)
        lbl39.Text = ls_Text(9)
        drp010.BackColor = lo_BackColor(10)
        drp010.AllowDrop = lb_AllowDrag(10)
        lbl110.BackColor = lo_LabelBackColor(10)
        lbl110.Text = ls_Text(10)
        lbl210.BackColor = lo_LabelBackColor(10)
        lbl210.Text = ls_Text(10)
        lbl310.BackColor = lo_LabelBackColor(10)
        lbl310.Text = ls_Text(10)
        drp011.BackColor = lo_BackColor(11)
        drp011.AllowDrop = lb_AllowDrag(11)
        lbl111.BackColor = lo_LabelBackColor(11)
        lbl111.Text = ls_Text(11)
        lbl211.BackColor = lo_LabelBackColor(11)
        lbl211.Text = ls_Text(11)
        lbl311.BackColor = lo_LabelBackColor(11)
        lbl311.Text = ls_Text(11)

        ' drp10, drp20 and drp30 take column 0's colour and AllowDrop, the same as drp00.
        drp10.BackColor = lo_BackColor(0)
        drp10.AllowDrop = lb_AllowDrag(0)
        drp20.BackColor = lo_BackColor(0)
        drp20.AllowDrop = lb_AllowDrag(0)
        drp30.BackColor = lo_BackColor(0)
        drp30.AllowDrop = lb_AllowDrag(0)
    End Sub

    Private Sub nudColumns_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudColumns.ValueChanged
        ' Only recolours the grid and changes which boxes accept drops. Items already placed
        ' beyond the new limit stay in place until btnOK prompts about them.
        SetDropBoxes()
    End Sub
    '------------------------------------------------------------------------------
    'Put report items into dropboxes.
    '------------------------------------------------------------------------------
    Private Sub FillDropBoxes()
        ' Works in two passes. First every DropBox is given an empty clsRpItem. Then each active
        ' item is put into the box whose LinNumber and ColNumber match it. If two active items
        ' share a cell, the later one in RpItemAL is the one shown, and an item with no matching
        ' box is not shown. Me.Controls lists only the form's direct children, so only boxes
        ' placed directly on the form are filled.
        Dim lo_Control As Control
        Dim lo_Dropbox As DropBox
        Dim lo_RpItem As clsRpItem

        '-----------------------------------------------------------------------------------------------------
        'Initialize all dropboxes.
        '-----------------------------------------------------------------------------------------------------
        For Each lo_Control In Me.Controls
            If TypeOf lo_Control Is DropBox Then
                CType(lo_Control, DropBox).RpItem = New clsRpItem
            End If
        Next
        '-----------------------------------------------------------------------------------------------------
        'Put report items into dropboxes.
        '-----------------------------------------------------------------------------------------------------
        For Each lo_RpItem In go_RpController.RpItemAL
            If lo_RpItem.Status = cEnum.Status.Active Then
                For Each lo_Control In Me.Controls
                    If TypeOf lo_Control Is DropBox Then
                        lo_Dropbox = DirectCast(lo_Control, DropBox)
                        If lo_Dropbox.LinNumber = lo_RpItem.LinNumber And lo_Dropbox.ColNumber = lo_RpItem.ColNumber Then
                            lo_Dropbox.RpItem = lo_RpItem
                        End If
                    End If
                Next
            End If
        Next lo_RpItem
    End Sub
    Private Sub Control_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles nudColumns.KeyPress, cboInclude.KeyPress, lstOther.KeyPress, lstInc.KeyPress, lstLv.KeyPress, lstTax.KeyPress, LstDed.KeyPress, lstMan.KeyPress, txtTitle.KeyPress, txtButton.KeyPress
        ' Asc of the Enter character is 13, the same value as Keys.Enter. When the user's
        ' TabOnEnter setting is on, Enter moves focus as Tab would, and Handled stops the control
        ' from also processing the Enter key.
        If Asc(e.KeyChar) = Keys.Enter And go_User.Setting_TabOnEnter Then
            SendKeys.Send("{TAB}")
            e.Handled = True
        End If
    End Sub
    '------------------------------------------------------------------------------
    ' Sub ensures that variable is filled with a proper case value
    ' It is called by all validate code. 
    '------------------------------------------------------------------------------
    Private Sub Control_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtTitle.Validating, txtButton.Validating
        ' Validating runs when focus leaves either text box, so with AutoCapitals on the text is
        ' already passed through cGenB.ProperNoun before btnOK copies it into the controller.
        If go_User.Setting_AutoCapitals Then CType(sender, TextBox).Text = cGenB.ProperNoun(CType(sender, TextBox).Text)
    End Sub
    '------------------------------------------------------------------------------
    ' Click event for Help button.
    '------------------------------------------------------------------------------
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    '------------------------------------------------------------------------------
    ' Help requested for the form.
    '------------------------------------------------------------------------------
    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled keeps the help request from passing on to the parent, so only
        ' the topic below opens.
        hlpevent.Handled = True
        ShowHelp()
    End Sub
    '------------------------------------------------------------------------------
    ' Help procedure
    '------------------------------------------------------------------------------
    Private Sub ShowHelp()
        ' Both the Help button and the form's help request open the same "RpCM_Setup" topic, with
        ' fMain as owner.
        cGenB.ShowHelpTopic(fMain, "RpCM_Setup")
    End Sub
End Class
