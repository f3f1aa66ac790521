' Steps through a list of recipients one Form 1099 pay record at a time, letting the user view,
' edit, save, void or delete each. The caller passes in the recipient list and the shared dates.
' FirstTry starts at index 0, and the Next, Back and Skip buttons move mi_ToPayIndex and call
' Fill, which builds mo_Pa. Fill then calls FillGrids to lay out the two grids, and FillData
' writes the amounts and totals. Grid edits copy cell text into mo_Pa, call its Calculate and
' redraw through FillData. Save writes mo_Pa and stores its Id and Status back into the list item,
' so coming back to a recipient reloads the saved record.
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnumB

Partial Public Class frmPaMod

    ''' <summary>
    ''' Cleared on the first Activated event, so the focus move there happens only once per form.
    ''' </summary>
    Private mb_FocusControl As Boolean = True
    Private mb_CheckNumberFlag As Boolean 'Used for the Check button.
    Private mb_MinWageFlag As Boolean 'Used to flag that minimum wage has been calculated.
    Private mc_MinWage As Decimal 'Stores minimum wage used at the time of calculations.

    ''' <summary>
    ''' Position in mo_ToPayAL of the recipient on screen. MoveForward and MoveBack keep it within 0
    ''' to Count-1 before Fill reads the item at this position.
    ''' </summary>
    Private mi_ToPayIndex As Integer
    ''' <summary>
    ''' Each item is a cListItem whose Id is the recipient and whose IdAux is the saved record Id,
    ''' which is 0 when there is none. Save writes IdAux and Status back into the same list object
    ''' the caller passed in.
    ''' </summary>
    Private mo_ToPayAL As ArrayList 'This array list contains the list of receipients to pay.
    Private md_PayDate As Date 'Pay date common to all Pay records.
    Private md_BeginDate As Date 'Default beginning date.
    Private md_EndDate As Date 'Default ending date.

    ''' <summary>
    ''' Replaced on every Fill. The grid handlers, the buttons and Save all read and change this
    ''' object rather than the grids.
    ''' </summary>
    Private mo_Pa As clsPa 'Contains the pay record which is currently being modifed.
    Private ms_RcName As String
    ''' <summary>
    ''' Year-to-date figures that Fill builds from the YTD lists after removing this record's own
    ''' figures. FillData adds the record's current figures to them for the YTD labels.
    ''' </summary>
    Private mc_TotalGrossYTD As Decimal
    Private mc_TotalTaxYTD As Decimal
    Private mc_TotalDedYTD As Decimal
    Private mc_TotalNetYTD As Decimal
    Private mc_TotalHoursYTD As Decimal
    Private mc_TotalPiecesYTD As Decimal
    Private mc_TotalSalesYTD As Decimal
    Private mb_AddInc As Boolean
    Private mb_AddTax As Boolean
    Private mb_AddDed As Boolean

    ''' <summary>
    ''' Only stores the list and the dates. No record is loaded until FirstTry (or Fill) is called.
    ''' </summary>
    Public Sub New(ByRef ao_ToPayAL As ArrayList, ByVal ad_PayDate As Date, ByVal ad_BeginDate As Date, ByVal ad_EndDate As Date)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.MdiParent = fMain
        mo_ToPayAL = ao_ToPayAL
        md_PayDate = ad_PayDate
        md_BeginDate = ad_BeginDate
        md_EndDate = ad_EndDate

    End Sub

    ''' <summary>
    ''' Pops one go_FormStack entry. The pushes happen in Fill and in the job costing, report and
    ''' check handlers before they open another form.
    ''' </summary>
    Private Sub frmPaMod_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        go_FormStack.Pop()
    End Sub

    ''' <summary>
    ''' Loads the active Dp rows into cboDp in ListPosition order. Fill searches these items by Id
    ''' to select the record's Dp, so it only finds a match if this list is filled before Fill runs.
    ''' </summary>
    Private Sub frmPaMod_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lo_Cm As OleDb.OleDbCommand
        Dim lo_Dr As OleDb.OleDbDataReader
        Dim ls_SQL As String
        mb_CheckNumberFlag = False

        ls_SQL = "SELECT Id, Title FROM aDp WHERE Status = " & cEnum.Status.Active & " ORDER BY ListPosition"
        lo_Cm = New OleDb.OleDbCommand(ls_SQL, go_Company.Connection)
        lo_Dr = lo_Cm.ExecuteReader

        cboDp.DisplayMember = "Display"
        cboDp.Items.Clear()
        While lo_Dr.Read
            cboDp.Items.Add(New cListItem(CType(lo_Dr.Item("Title"), String), CType(lo_Dr.Item("Id"), Integer)))
        End While
        lo_Dr.Close()

        ' Compensation grid columns are 0 title, 1 quantity (Fill takes its header from HoursMap),
        ' 2 rate and 3 amount. FillGrids also writes each item's Index into cell 4 so rows can be
        ' mapped back to items.
        grdCmp.Column(0).Width = 185
        grdCmp.Column(0).Alignment = ContentAlignment.MiddleLeft
        grdCmp.Column(0).Text = "Compensation"

        grdCmp.Column(1).Width = 60
        grdCmp.Column(1).Alignment = ContentAlignment.MiddleLeft

        grdCmp.Column(2).Width = 60
        grdCmp.Column(2).Alignment = ContentAlignment.MiddleLeft

        grdCmp.Column(3).Width = 70
        grdCmp.Column(3).Alignment = ContentAlignment.MiddleRight
        grdCmp.Column(3).Text = "Amount"

        grdCmp.ColumnCalc()

        ' Tax grid columns are 0 title and 1 amount. FillGrids stores each item's Index in cell 2.
        grdTax.Column(0).Width = 185
        grdTax.Column(0).Alignment = ContentAlignment.MiddleLeft
        grdTax.Column(0).Text = "Tax / Deduction"

        grdTax.Column(1).Width = 70
        grdTax.Column(1).Alignment = ContentAlignment.MiddleRight
        grdTax.Column(1).Text = "Amount"

        grdTax.ColumnCalc()
    End Sub

    Private Sub frmPaMod_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If mb_FocusControl Then
            grdCmp.Focus()
            SendKeys.Send("{TAB}")

            mb_FocusControl = False
        End If
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' Saves before moving, so the current list item holds the saved Id and Status when the
        ' user comes back to it.
        Save()
        MoveForward()
    End Sub

    ''' <summary>
    ''' Starts at the first recipient. Fill may return Back, Forward or Exit_ from the permission
    ''' dialog, which are acted on here just as in the move methods, while Same leaves the record on
    ''' screen. A Back at index 0 reaches MoveBack, which only beeps.
    ''' </summary>
    Public Sub FirstTry()
        Dim le_Response As PayrollSequence

        mi_ToPayIndex = 0

        le_Response = Fill()
        If le_Response = PayrollSequence.Exit_ Then
            Me.Close()
        ElseIf le_Response = PayrollSequence.Back Then
            MoveBack()
        ElseIf le_Response = PayrollSequence.Forward Then
            MoveForward()
        End If

        ' Both back buttons are off at the first recipient, since MoveBack cannot go below 0.
        btnBack.Enabled = (mi_ToPayIndex <> 0)
        btnSkipBack.Enabled = (mi_ToPayIndex <> 0)
    End Sub

    ''' <summary>
    ''' Advances one recipient and loads it, and closes the form once past the last one. Example
    ''' with 3 recipients at index 2: li_Index becomes 3, which is greater than Count-1 = 2, so the
    ''' form closes. When Fill returns Forward or Back, this method calls itself or MoveBack, so a
    ''' run of recipients skipped in the permission dialog is walked through by nested calls.
    ''' </summary>
    Private Sub MoveForward()
        Dim le_Response As PayrollSequence
        Dim li_Index As Integer
        li_Index = mi_ToPayIndex
        li_Index = li_Index + 1
        If li_Index <= (mo_ToPayAL.Count - 1) Then
            mi_ToPayIndex = li_Index

        Else
            Me.Close()
            Exit Sub
        End If

        le_Response = Fill()
        If le_Response = PayrollSequence.Exit_ Then
            Me.Close()
        ElseIf le_Response = PayrollSequence.Back Then
            MoveBack()
        ElseIf le_Response = PayrollSequence.Forward Then
            MoveForward()
        End If
        btnBack.Enabled = (mi_ToPayIndex <> 0)
        btnSkipBack.Enabled = (mi_ToPayIndex <> 0)
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Save()
        MoveBack()
    End Sub

    ''' <summary>
    ''' Mirrors MoveForward, but at index 0 it only beeps and leaves the index and the screen
    ''' unchanged instead of closing.
    ''' </summary>
    Private Sub MoveBack()
        Dim le_Response As PayrollSequence
        Dim li_Index As Integer
        li_Index = mi_ToPayIndex
        li_Index = li_Index - 1
        If li_Index >= 0 Then
            mi_ToPayIndex = li_Index

        Else
            Beep()
            Exit Sub
        End If

        le_Response = Fill()
        If le_Response = PayrollSequence.Exit_ Then
            Me.Close()
        ElseIf le_Response = PayrollSequence.Back Then
            MoveBack()
        ElseIf le_Response = PayrollSequence.Forward Then
            MoveForward()
        End If
        btnBack.Enabled = (mi_ToPayIndex <> 0)
        btnSkipBack.Enabled = (mi_ToPayIndex <> 0)
    End Sub

    ''' <summary>
    ''' Moves without calling Save, so nothing of the current record is written to the database.
    ''' </summary>
    Private Sub btnSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSkip.Click
        MoveForward()
    End Sub

    Private Sub btnSkipBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSkipBack.Click
        MoveBack()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Save()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without saving. Save changes this button's caption to Close once something has been
    ''' written.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Loads the recipient at mi_ToPayIndex into mo_Pa and onto the screen, and returns Same when
    ''' the record is shown. Any other PayrollSequence value comes from the permission dialog and
    ''' tells the caller to move or close.
    ''' </summary>
    Public Function Fill() As PayrollSequence
        Dim lo_PaJb As frmPaJbMod
        Dim lo_PaPermission As frmPaModPermission
        Dim li_Index As Integer
        Dim lo_ToPay As cListItem
        Dim lo_PaCmp As clsPaCmp
        Dim lo_PaCmpYTD As clsPaCmpYTD
        Dim lo_PaTax As clsPaTax
        Dim lo_PaTaxYTD As clsPaTaxYTD

        Dim ls_Message As String
        btnCancel.Text = "Cancel"

        lo_ToPay = CType(mo_ToPayAL.Item(mi_ToPayIndex), cListItem)

        ' Handles a user without PayModification permission for the recipient's group. In a run of
        ' several recipients, the screen is cleared and the permission dialog decides: Same lets
        ' loading continue and any other result is returned. With a single recipient the user only
        ' sees a message.
        If clsCMain.IsPermissionGranted(go_Permissions, clsRc.GetGroup(lo_ToPay.Id), cEnumB.UserPermission.PayModification) = False Then
            If mo_ToPayAL.Count > 1 Then
                ClearData()
                lo_PaPermission = New frmPaModPermission(lo_ToPay.Id)
                lo_PaPermission.ShowDialog()
                If Not (lo_PaPermission.DialogResult = PayrollSequence.Same) Then
                    Return lo_PaPermission.DialogResult
                End If
            Else
                ls_Message = clsRc.GetName(lo_ToPay.Id, go_Company.NameFormat) & vbCrLf _
                                            & vbCrLf & "You do not have " _
                                            & "permission to enter or modify payroll data " _
                                            & "for this recipient.  See your administrator."
                MessageBox.Show(ls_Message, "No Permission", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return 0

            End If
        End If

        ' IdAux 0 means there is no saved record yet, so a new one is built from the shared dates
        ' and calculated, and Delete stays off because nothing is stored. Otherwise the saved
        ' record is loaded by IdAux and takes its status from the list item, which Save keeps
        ' current.
        If lo_ToPay.IdAux = 0 Then
            'Record has not been started
            mo_Pa = New clsPa(md_PayDate, md_BeginDate, md_EndDate, lo_ToPay.Id)
            mo_Pa.Calculate(True)
            btnDelete.Enabled = False
        Else
            'Record has been or is being calculated.
            mo_Pa = New clsPa(lo_ToPay.IdAux, True)
            mo_Pa.Status = lo_ToPay.Status
            Select Case lo_ToPay.Status
                Case cEnum.Status.Deleted
                    btnDelete.Enabled = False
                Case Else
                    btnDelete.Enabled = True
            End Select
        End If

        ' Final saved records and deleted records have their own figures taken out of the YTD
        ' lists, because FillData adds the record's current figures back on top. Example: a YTD
        ' Amount of 5000 for an item paying 1000 here becomes 4000, the label shows 4000 + 1000 =
        ' 5000, and it shows 5200 after the amount is edited to 1200.
        If (mo_Pa.Id <> 0 And mo_Pa.Status = cEnum.Status.Final) Or mo_Pa.Status = cEnum.Status.Deleted Then
            'Reverse Year to Date totals
            For Each lo_PaCmp In mo_Pa.CmpAL()
                For Each lo_PaCmpYTD In mo_Pa.CmpYTDAL()
                    If lo_PaCmpYTD.IdCoCmp = lo_PaCmp.IdCoCmp Then
                        'Subtract from to date total
                        With lo_PaCmpYTD
                            .Amount = .Amount - lo_PaCmp.Amount
                            ' For Piecework and Commissions the quantity is held in the Hours
                            ' field, as FillData and grdCmp_EditComplete also treat it.
                            Select Case lo_PaCmp.Calculation
                                Case cEnum.CmpCalculation.Hourly
                                    .Hours = .Hours - lo_PaCmp.Hours
                                Case cEnum.CmpCalculation.Piecework
                                    .Pieces = .Pieces - lo_PaCmp.Hours
                                Case cEnum.CmpCalculation.Commissions
                                    .Sales = .Sales - lo_PaCmp.Hours
                            End Select
                        End With
                        ' Only the first YTD item with a matching IdCoCmp is reduced. The tax loop
                        ' below has no Exit For, so every YTD item with a matching IdCoTax is
                        ' reduced there.
                        Exit For
                    End If
                Next
            Next

            For Each lo_PaTax In mo_Pa.TaxAL()
                For Each lo_PaTaxYTD In mo_Pa.TaxYTDAL()
                    If lo_PaTaxYTD.IdCoTax = lo_PaTax.IdCoTax Then
                        'Subtract from to date total
                        With lo_PaTaxYTD
                            .Pot = .Pot - lo_PaTax.Pot
                            .Amount = .Amount - lo_PaTax.Amount
                        End With
                    End If
                Next
            Next

            If mo_Pa.Status = cEnum.Status.Deleted Then
                ' A record opened by Void and Modify moves its check number and switches into the
                ' void fields. A check number of -1 means none and is shown as "None". Save then
                ' stores the old row as void and the edited payment as a new active copy.
                mo_Pa.VoidCheckNumber = mo_Pa.CheckNumber
                mo_Pa.CheckNumber = -1

                mo_Pa.VoidSwitches = mo_Pa.Switches
                mo_Pa.Switches = "00"
                mo_Pa.Status = cEnum.Status.ExtensionVoid
            End If
        End If


        ' Sets the window caption from the form type. Any other type keeps the current caption.
        Select Case mo_Pa.FormType
            Case cEnum.Form1099Type.MISC
                Me.Text = " Form 1099-MISC Data"
            Case cEnum.Form1099Type.INTEREST
                Me.Text = " Form 1099-INT Data"
            Case cEnum.Form1099Type.DIVIDENDS
                Me.Text = " Form 1099-DIV Data"
            Case cEnum.Form1099Type.RETIREMENT
                Me.Text = " Form 1099-R Data"
        End Select

        'Fill in recipient
        ms_RcName = lo_ToPay.Display
        txtRecipient.Text = ms_RcName

        'Fill in department
        For li_Index = 0 To cboDp.Items.Count - 1
            If CType(cboDp.Items(li_Index), cListItem).Id = mo_Pa.IdDp Then
                cboDp.SelectedIndex = li_Index
                Exit For
            End If
        Next
        ' With fewer than two Dp entries there is nothing to choose, so the label and combo are
        ' hidden.
        If cboDp.Items.Count < 2 Then
            lblDp.Visible = False
            cboDp.Visible = False
        Else
            lblDp.Visible = True
            cboDp.Visible = True
        End If

        'Check Number
        If mo_Pa.CheckNumber = -1 Then
            txtCheckNumber.Text = "None"
        Else
            txtCheckNumber.Text = CType(mo_Pa.CheckNumber, String)
        End If

        'Dates
        chkCleared.Checked = mo_Pa.Cleared
        dtpBeginDate.Value = mo_Pa.BeginDate
        dtpEndDate.Value = mo_Pa.EndDate

        'Totals
        'Year to date Hours and Gross
        mc_TotalGrossYTD = 0
        mc_TotalHoursYTD = 0
        mc_TotalPiecesYTD = 0
        mc_TotalSalesYTD = 0

        ' Gross YTD skips NonMonetary items, but the hours, pieces and sales totals include every
        ' item.
        For li_Index = 0 To mo_Pa.CmpYTDAL.Count - 1
            lo_PaCmpYTD = CType(mo_Pa.CmpYTDAL.Item(li_Index), clsPaCmpYTD)
            If lo_PaCmpYTD.NonMonetary = False Then
                mc_TotalGrossYTD = mc_TotalGrossYTD + lo_PaCmpYTD.Amount
            End If
            mc_TotalHoursYTD = mc_TotalHoursYTD + lo_PaCmpYTD.Hours
            mc_TotalPiecesYTD = mc_TotalPiecesYTD + lo_PaCmpYTD.Pieces
            mc_TotalSalesYTD = mc_TotalSalesYTD + lo_PaCmpYTD.Sales
        Next

        'Year to Date taxes and deduction
        mc_TotalTaxYTD = 0
        mc_TotalDedYTD = 0

        ' YTD entries whose TaxDed is neither Taxes nor Deductions are counted in neither total.
        For li_Index = 0 To mo_Pa.TaxYTDAL.Count - 1
            lo_PaTaxYTD = CType(mo_Pa.TaxYTDAL.Item(li_Index), clsPaTaxYTD)
            Select Case lo_PaTaxYTD.TaxDed
                Case cEnum.TaxDed.Taxes
                    mc_TotalTaxYTD = mc_TotalTaxYTD + lo_PaTaxYTD.Amount
                Case cEnum.TaxDed.Deductions
                    mc_TotalDedYTD = mc_TotalDedYTD + lo_PaTaxYTD.Amount
            End Select
        Next

        'Column labels
        grdCmp.Column(1).Text = mo_Pa.HoursMap

        ' The Rate header is set only when HoursMap is non-empty. An empty HoursMap leaves
        ' whatever header column 2 already had.
        If mo_Pa.HoursMap.Length > 0 Then
            grdCmp.Column(2).Text = "Rate"
        End If

        ' Builds the grid rows for mo_Pa's lists. It must run before the FillData call below,
        ' which writes into those rows by position.
        FillGrids()

        'Job Costing dialog
        If mo_Pa.PayByJob Then
            grdCmp.Enabled = False
            btnJobCosting.Enabled = True
            If mo_Pa.Id = 0 Then
                go_FormStack.Push(Me)
                lo_PaJb = New frmPaJbMod(mo_Pa)
                lo_PaJb.ShowDialog()
                mo_Pa.Calculate(False)
                FillData()
                btnNext.Focus()
            End If
        Else
            grdCmp.Enabled = True
            btnJobCosting.Enabled = False
        End If

        'Direct Deposit button
        If mo_Pa.DDAL.Count > 0 Then
            btnDD.Enabled = True
        Else
            btnDD.Enabled = False
        End If

        ' Same tells the caller the record is on screen and no move is needed.
        Return PayrollSequence.Same
    End Function

    ''' <summary>
    ''' Rebuilds both grids from mo_Pa's lists, sets which cells accept typing, and then calls
    ''' FillData for the figures. Rows are added one at a time, so grid row n matches list item n,
    ''' which FillData and both EditComplete handlers rely on.
    ''' </summary>
    Private Sub FillGrids()
        txtId.Text = CType(mo_Pa.Id, String)

        grpTech.Visible = go_Program.TechSupport

        txtPayDate.Text = Format(mo_Pa.PayDate, go_Company.DateFormat)
        txtFrequency.Text = cGenB.FrequencyAsString(mo_Pa.Frequency)

        ' For MISC, DIV and INT, the Dp pair takes the frequency pair's place and frequency is
        ' hidden. For RETIREMENT, frequency is shown and the Dp pair sits 24 pixels below it.
        ' Other types keep the current layout.
        Select Case mo_Pa.FormType
            Case cEnum.Form1099Type.MISC, cEnum.Form1099Type.DIVIDENDS, cEnum.Form1099Type.INTEREST
                lblDp.Location = lblFrequency.Location
                cboDp.Location = txtFrequency.Location
                lblFrequency.Visible = False
                txtFrequency.Visible = False
            Case cEnum.Form1099Type.RETIREMENT
                lblDp.Top = lblFrequency.Top + 24
                cboDp.Top = txtFrequency.Top + 24
                lblFrequency.Visible = True
                txtFrequency.Visible = True
            Case Else

        End Select

        'Compensation
        Dim li_Row As Integer = -1
        grdCmp.Clear()

        For Each lo_PaCmp As clsPaCmp In mo_Pa.CmpAL()
            li_Row += 1
            grdCmp.Rows = li_Row + 1
            grdCmp.Row(li_Row).Cell(0).Text = lo_PaCmp.Title
            'Hours, rate and amount
            Select Case lo_PaCmp.Calculation
                Case cEnum.CmpCalculation.Hourly, cEnum.CmpCalculation.Piecework, cEnum.CmpCalculation.Commissions
                    grdCmp.Row(li_Row).Cell(1).EditStatus = cEnumB.EditStatus.Enterable
                    grdCmp.Row(li_Row).Cell(2).EditStatus = cEnumB.EditStatus.Calculated
                    grdCmp.Row(li_Row).Cell(3).EditStatus = cEnumB.EditStatus.UnEnterable
                Case cEnum.CmpCalculation.MarginalYield
                    grdCmp.Row(li_Row).Cell(1).EditStatus = cEnumB.EditStatus.UnEnterable
                    grdCmp.Row(li_Row).Cell(2).EditStatus = cEnumB.EditStatus.UnEnterable
                    grdCmp.Row(li_Row).Cell(3).EditStatus = cEnumB.EditStatus.Calculated
                Case cEnum.CmpCalculation.Salaried
                    grdCmp.Row(li_Row).Cell(1).EditStatus = cEnumB.EditStatus.UnEnterable
                    grdCmp.Row(li_Row).Cell(2).EditStatus = cEnumB.EditStatus.UnEnterable
                    grdCmp.Row(li_Row).Cell(3).EditStatus = cEnumB.EditStatus.Enterable
            End Select
            ' The item's Index is stored as text. grdCmp_EditComplete reads it back to find the
            ' item, and a blank cell makes that handler stop.
            grdCmp.Row(li_Row).Cell(4).Text = CStr(lo_PaCmp.Index)
        Next

        'Taxes and Deductions
        li_Row = -1
        grdTax.Clear()

        For Each lo_PaTax As clsPaTax In mo_Pa.TaxAL()
            li_Row += 1
            grdTax.Rows = li_Row + 1
            grdTax.Row(li_Row).Cell(0).Text = lo_PaTax.Title
            ' FillData writes this cell again straight after, with up to six decimals.
            grdTax.Row(li_Row).Cell(1).Text = Format(lo_PaTax.Amount, "0.00")

            Select Case lo_PaTax.Calculation
                Case cEnum.TaxCalculation.Enterable
                    grdTax.Row(li_Row).Cell(1).EditStatus = cEnumB.EditStatus.Enterable
                Case Else
                    grdTax.Row(li_Row).Cell(1).EditStatus = cEnumB.EditStatus.Calculated
            End Select

            grdTax.Row(li_Row).Cell(2).Text = CStr(lo_PaTax.Index)
        Next
        FillData()

        grdCmp.EnterAtBottom = False
        grdTax.EnterAtBottom = False

        If mo_Pa.PayByJob Then
            btnJobCosting.Focus()
        Else
            grdCmp.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Writes mo_Pa's current figures into the existing grid rows by position and recomputes the
    ''' summary labels. It adds no rows, so after a list changes FillGrids must run first. It is
    ''' called after every Calculate in this form.
    ''' </summary>
    Private Sub FillData()
        Dim ldec_TotalTaxes As Decimal
        Dim ldec_TotalDed As Decimal
        Dim ldec_TotalPieces As Decimal
        Dim ldec_PayHours As Decimal
        Dim ls_RateString As String

        Dim li_Row As Integer = -1

        For Each lo_PaCmp As clsPaCmp In mo_Pa.CmpAL()
            li_Row += 1
            Select Case lo_PaCmp.Calculation
                Case cEnum.CmpCalculation.Hourly
                    grdCmp.Row(li_Row).Cell(1).Text = lo_PaCmp.Hours.ToString("0.00####")
                    ' A Rate of -9999 is shown as the text "Job Rates" instead of a number.
                    If lo_PaCmp.Rate = -9999 Then
                        ls_RateString = "Job Rates"
                    Else
                        ls_RateString = lo_PaCmp.Rate.ToString("0.00####")
                    End If
                    grdCmp.Row(li_Row).Cell(2).Text = ls_RateString
                    grdCmp.Row(li_Row).Cell(3).Text = lo_PaCmp.Amount.ToString("0.00")
                    ' Only Hourly quantities add to the hours total, and Piecework quantities go
                    ' to pieces. Commission quantities are added to neither.
                    ldec_PayHours = ldec_PayHours + lo_PaCmp.Hours
                Case cEnum.CmpCalculation.Piecework
                    grdCmp.Row(li_Row).Cell(1).Text = Format(lo_PaCmp.Hours, "0.00####")
                    If lo_PaCmp.Rate = -9999 Then
                        ls_RateString = "Job Rates"
                    Else
                        ls_RateString = Format(lo_PaCmp.Rate, "0.00####")
                    End If
                    grdCmp.Row(li_Row).Cell(2).Text = ls_RateString
                    grdCmp.Row(li_Row).Cell(3).Text = Format(lo_PaCmp.Amount, "0.00")
                    ldec_TotalPieces = ldec_TotalPieces + lo_PaCmp.Hours
                Case cEnum.CmpCalculation.Commissions
                    grdCmp.Row(li_Row).Cell(1).Text = Format(lo_PaCmp.Hours, "0.00####")
                    If lo_PaCmp.Rate = -9999 Then
                        ls_RateString = "Job Rates"
                    Else
                        ls_RateString = Format(lo_PaCmp.Rate, "0.00####")
                    End If
                    grdCmp.Row(li_Row).Cell(2).Text = ls_RateString
                    grdCmp.Row(li_Row).Cell(3).Text = Format(lo_PaCmp.Amount, "0.00")
                Case cEnum.CmpCalculation.Salaried, cEnum.CmpCalculation.MarginalYield
                    grdCmp.Row(li_Row).Cell(1).Text = ""
                    grdCmp.Row(li_Row).Cell(2).Text = ""
                    grdCmp.Row(li_Row).Cell(3).Text = Format(lo_PaCmp.Amount, "0.00")
            End Select
        Next

        grdCmp.Refresh()

        li_Row = -1
        For Each lo_PaTax As clsPaTax In mo_Pa.TaxAL()
            li_Row += 1
            grdTax.Row(li_Row).Cell(1).Text = Format(lo_PaTax.Amount, "0.00####")
            ' A Calculation above 1000 marks a tax whose amount the user overrode, since
            ' grdTax_EditComplete adds 1000. That cell stays blue until btnRecalc removes the
            ' mark.
            If lo_PaTax.Calculation > 1000 Then
                grdTax.Row(li_Row).Cell(1).ForeColor = Color.Blue
            Else
                grdTax.Row(li_Row).Cell(1).ForeColor = SystemColors.ControlText
            End If

            ' Anything that is not Taxes counts as a deduction here, unlike Fill's YTD loop, which
            ' ignores other kinds.
            If lo_PaTax.TaxDed = cEnum.TaxDed.Taxes Then
                ldec_TotalTaxes = ldec_TotalTaxes + lo_PaTax.Amount
            Else
                ldec_TotalDed = ldec_TotalDed + lo_PaTax.Amount
            End If
        Next
        grdTax.Refresh()

        lblSumCmpRec.Text = Format(mo_Pa.GrossPay, "0.00")
        lblSumCmpYTD.Text = Format(mc_TotalGrossYTD + mo_Pa.GrossPay, "0.00")

        lblSumTaxRec.Text = Format(ldec_TotalTaxes, "0.00")
        lblSumTaxYTD.Text = Format(mc_TotalTaxYTD + ldec_TotalTaxes, "0.00")

        lblSumDedRec.Text = Format(ldec_TotalDed, "0.00")
        lblSumDedYTD.Text = Format(mc_TotalDedYTD + ldec_TotalDed, "0.00")

        lblSumNetRec.Text = Format(mo_Pa.NetPay, "0.00")

        ' Net YTD is built from the other YTD totals rather than a stored net. Example: gross 4000
        ' - taxes 600 - deductions 100 + this record's net 850 = 4150.
        lblSumNetYTD.Text = Format(mc_TotalGrossYTD - mc_TotalTaxYTD - mc_TotalDedYTD + mo_Pa.NetPay, "0.00")

        lblSumHoursRec.Text = Format(ldec_PayHours, "0.00")
        lblSumHoursYTD.Text = Format(mc_TotalHoursYTD + ldec_PayHours, "0.00")

        lblSumPiecesRec.Text = Format(ldec_TotalPieces, "0.00")
        lblSumPiecesYTD.Text = Format(mc_TotalPiecesYTD + ldec_TotalPieces, "0.00")
    End Sub

    ''' <summary>
    ''' Blanks the screen before the permission dialog, so the previous recipient's figures are not
    ''' shown while another recipient is being decided.
    ''' </summary>
    Private Sub ClearData()
        'Fill in recipient
        txtRecipient.Text = ""

        'Fill in pay date
        txtPayDate.Text = ""

        'Check Number
        txtCheckNumber.Text = ""

        'Check cleared
        chkCleared.Checked = False

        'Dates
        dtpBeginDate.Value = #1/1/1753#
        dtpEndDate.Value = #1/1/1753#

        grdCmp.Clear()
        grdTax.Clear()

        lblSumCmpRec.Text = ""
        lblSumCmpYTD.Text = ""

        lblSumTaxRec.Text = ""
        lblSumTaxYTD.Text = ""

        lblSumDedRec.Text = ""
        lblSumDedYTD.Text = ""

        lblSumNetRec.Text = ""
        lblSumNetYTD.Text = ""

        lblSumHoursRec.Text = ""
        lblSumHoursYTD.Text = ""
    End Sub

    ''' <summary>
    ''' Copies the check number, cleared flag, dates and Dp from the controls into mo_Pa. Grid
    ''' values are already in mo_Pa from the EditComplete handlers. With ab_WriteToDB False nothing
    ''' is stored, which is how the report uses it.
    ''' </summary>
    Private Sub Save(Optional ByVal ab_WriteToDB As Boolean = True)

        SaveCheckNumber()

        'Date
        mo_Pa.Cleared = chkCleared.Checked
        mo_Pa.BeginDate = dtpBeginDate.Value
        mo_Pa.EndDate = dtpEndDate.Value

        'Department
        If cboDp.SelectedItem IsNot Nothing Then
            mo_Pa.IdDp = CType(cboDp.SelectedItem, cListItem).Id
        End If

        If ab_WriteToDB = True Then
            Cursor.Current = Cursors.WaitCursor
            mo_Pa.Save()
            btnCancel.Text = "Close"
            ' A nonzero IdAux makes Fill take the load-by-Id branch when this recipient is shown
            ' again.
            CType(mo_ToPayAL.Item(mi_ToPayIndex), cListItem).IdAux = mo_Pa.Id
            CType(mo_ToPayAL.Item(mi_ToPayIndex), cListItem).Status = mo_Pa.Status
            PGeneral.PlayWav()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Any text that is not numeric, including "None" and blank, becomes -1. "1042" becomes 1042,
    ''' and "12.5" passes IsNumeric and is rounded by the Integer conversion to 12. Numeric text
    ''' outside the Integer range makes the conversion throw.
    ''' </summary>
    Private Sub SaveCheckNumber()

        If IsNumeric(txtCheckNumber.Text) Then
            mo_Pa.CheckNumber = CType(txtCheckNumber.Text, Integer)
        Else
            mo_Pa.CheckNumber = -1
        End If
    End Sub

    ''' <summary>
    ''' Finds the item whose Index matches cell 4 and copies the typed cells into it, with
    ''' non-numeric text becoming 0. It then calls Calculate(True) and redraws. For quantity types
    ''' both the quantity and rate cells are read, so a rate cell showing "Job Rates" is read as 0.
    ''' </summary>
    Private Sub grdCmp_EditComplete(ByVal Row As Integer, ByVal Column As Integer) Handles grdCmp.EditComplete
        Dim li_Index As Integer
        Dim lo_PaCmp As clsPaCmp

        Dim ls_Index As String = grdCmp.Row(Row).Cell(4).Text
        If ls_Index = "" Then
            Exit Sub
        End If
        li_Index = CType(ls_Index, Integer)

        For Each lo_PaCmp In mo_Pa.CmpAL()
            If lo_PaCmp.Index = li_Index Then
                Select Case lo_PaCmp.Calculation
                    Case cEnum.CmpCalculation.Hourly, cEnum.CmpCalculation.Piecework, cEnum.CmpCalculation.Commissions
                        If IsNumeric(grdCmp.Row(Row).Cell(1).Text) Then
                            lo_PaCmp.Hours = CType(grdCmp.Row(Row).Cell(1).Text, Decimal)
                        Else
                            lo_PaCmp.Hours = 0
                        End If
                        If IsNumeric(grdCmp.Row(Row).Cell(2).Text) Then
                            lo_PaCmp.Rate = CType(grdCmp.Row(Row).Cell(2).Text, Decimal)
                        Else
                            lo_PaCmp.Rate = 0
                        End If
                    Case cEnum.CmpCalculation.MarginalYield, cEnum.CmpCalculation.Salaried
                        If IsNumeric(grdCmp.Row(Row).Cell(3).Text) Then
                            lo_PaCmp.Amount = CType(grdCmp.Row(Row).Cell(3).Text, Decimal)
                        Else
                            lo_PaCmp.Amount = 0
                        End If
                End Select
                Exit For
            End If
        Next

        mo_Pa.Calculate(True)
        FillData()
    End Sub

    ''' <summary>
    ''' Copies the amount cell into the tax item whose Index matches cell 2. If the value changed,
    ''' the item's Calculation is below 1000 and it is not Enterable, 1000 is added to mark it
    ''' overridden. Example: Calculation 5 becomes 1005 and FillData shows the amount in blue.
    ''' </summary>
    Private Sub grdTax_EditComplete(ByVal Row As Integer, ByVal Column As Integer) Handles grdTax.EditComplete
        Dim ldec_OldAmount As Decimal
        Dim li_Index As Integer
        Dim lo_PaTax As clsPaTax
        Dim ls_Index As String = grdTax.Row(Row).Cell(2).Text
        If ls_Index = "" Then
            Exit Sub
        End If

        li_Index = CType(ls_Index, Integer)
        For Each lo_PaTax In mo_Pa.TaxAL()
            If lo_PaTax.Index = li_Index Then
                ldec_OldAmount = lo_PaTax.Amount
                If IsNumeric(grdTax.Row(Row).Cell(1).Text) Then
                    lo_PaTax.Amount = CType(grdTax.Row(Row).Cell(1).Text, Decimal)
                Else
                    lo_PaTax.Amount = 0
                End If

                'Valuate a user change in the amount.
                If lo_PaTax.Amount <> ldec_OldAmount Then
                    If lo_PaTax.Calculation < 1000 AndAlso ( _
                        lo_PaTax.Calculation <> cEnum.TaxCalculation.Enterable) Then
                        lo_PaTax.Calculation = lo_PaTax.Calculation + 1000
                    End If
                End If

                Exit For
            End If
        Next

        ' Taxes are recalculated with False, whereas compensation edits use Calculate(True).
        mo_Pa.Calculate(False)
        FillData()
    End Sub

    Private Sub lnkNotes_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkNotes.LinkClicked
        Dim lo_RcNotes As New frmRcNotes(mo_Pa.IdRc)
        lo_RcNotes.ShowDialog()
    End Sub

    ''' <summary>
    ''' Save(False) moves the on-screen fields into mo_Pa without writing them, so the report is
    ''' generated from the in-memory record as shown.
    ''' </summary>
    Private Sub btnReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReport.Click
        Cursor.Current = Cursors.WaitCursor
        Save(False)
        go_RpController = New clsRpController(cEnumR.RpIdentifier.PaModView, "**", 0, Nothing)
        go_RpController.Generate(mo_Pa)
        go_RpController.Display()
        go_FormStack.Push(Me)
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The dialog works on mo_Pa, and nothing is recalculated or redrawn afterwards.
    ''' </summary>
    Private Sub btnDD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDD.Click
        Dim lo_DDNumbersOne As New frmPaModDD(mo_Pa)
        lo_DDNumbersOne.ShowDialog()
    End Sub

    ''' <summary>
    ''' The dialog changes mo_Pa directly, so the record is recalculated and the figures redrawn
    ''' once it closes.
    ''' </summary>
    Private Sub btnJobCosting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJobCosting.Click
        Dim lo_PaJb As frmPaJbMod
        go_FormStack.Push(Me)
        lo_PaJb = New frmPaJbMod(mo_Pa)
        lo_PaJb.ShowDialog()
        mo_Pa.Calculate(False)
        FillData()
    End Sub

    ''' <summary>
    ''' Removes the +1000 override mark from every tax item (1005 becomes 5), then recalculates and
    ''' redraws, so no amount stays blue.
    ''' </summary>
    Private Sub btnRecalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecalc.Click
        Dim lo_PaTax As clsPaTax

        'Reset any adjustmed taxes.
        For Each lo_PaTax In mo_Pa.TaxAL()
            If lo_PaTax.Calculation > 1000 Then
                lo_PaTax.Calculation = lo_PaTax.Calculation - 1000
            End If
        Next

        mo_Pa.Calculate(False)
        FillData()
    End Sub

    ''' <summary>
    ''' Does nothing for a record with Id 0. Otherwise the typed check number goes into mo_Pa first.
    ''' A Deleted record goes to VoidAndModify after confirmation. For other records, ModifyText
    ''' decides: empty means a plain delete after confirmation, and anything else opens a dialog
    ''' choosing between delete and VoidOnly, where any other result leaves the record alone.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim ldg_Response As frmPaModDelete
        Dim ls_MessageB As String
        Dim li_Response As Integer
        Dim ls_ModifyingForm As String

        If mo_Pa.Id = 0 Then
            'The record has not been started.

        Else
            SaveCheckNumber()

            If mo_Pa.Status = cEnum.Status.Deleted Then
                'Find out how we are going to delete the record
                ls_MessageB = "Are you sure?"

                li_Response = MessageBox.Show(ls_MessageB, "Void Form 1099 Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If li_Response = DialogResult.Yes Then
                    mo_Pa.VoidAndModify()
                    Me.Close()
                End If

            Else
                'Find out the type of form that is being modified.
                ls_ModifyingForm = mo_Pa.ModifyText
                If ls_ModifyingForm = "" Then
                    ls_MessageB = "Are you sure?"

                    li_Response = MessageBox.Show(ls_MessageB, "Delete Form 1099 Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    If li_Response = DialogResult.Yes Then
                        mo_Pa.Delete()
                        Me.Close()
                    End If
                Else
                    'Find out how we are going to delete the record
                    ldg_Response = New frmPaModDelete(ls_ModifyingForm)
                    ldg_Response.ShowDialog()

                    Select Case ldg_Response.DialogResult
                        Case PayrollSequence.ActualDelete
                            mo_Pa.Delete()
                            Me.Close()

                        Case PayrollSequence.VoidReDo
                            mo_Pa.VoidOnly()
                            Me.Close()

                        Case Else
                            'Do nothing
                    End Select
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves first and passes the record's Id to the check form, which opens modeless. The flag
    ''' tells VisibleChanged to read the check number back when this form is visible again.
    ''' </summary>
    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        Dim lo_Check As frmCkSelOne

        'Save data.
        Save()
        btnCancel.Text = "Close"
        btnDelete.Enabled = True

        lo_Check = New frmCkSelOne(cEnumB.CkFamily.Pay, mo_Pa.Id)
        lo_Check.Show()
        go_FormStack.Push(Me)
        mb_CheckNumberFlag = True

    End Sub

    ''' <summary>
    ''' Only acts once after btnCheck_Click. It rereads the check number from the saved row, because
    ''' it may have changed while the check form was open, and then clears the flag.
    ''' </summary>
    Private Sub frmPaMod_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        Dim lo_Cm As New OleDb.OleDbCommand

        If Me.Visible Then
            If mb_CheckNumberFlag Then
                lo_Cm.CommandText = "SELECT CheckNumber FROM aPa WHERE Id = ?"
                ' OleDb binds ? placeholders by position, so the parameter name plays no part in
                ' matching.
                lo_Cm.Parameters.AddWithValue("@Id", mo_Pa.Id)
                lo_Cm.Connection = go_Company.Connection
                ' If no row matches, ExecuteScalar yields Nothing and the Integer conversion gives
                ' 0, so 0 is shown.
                mo_Pa.CheckNumber = CType(lo_Cm.ExecuteScalar, Integer)
                If mo_Pa.CheckNumber = -1 Then
                    txtCheckNumber.Text = "None"
                Else
                    txtCheckNumber.Text = CType(mo_Pa.CheckNumber, String)
                End If
                mb_CheckNumberFlag = False
            End If
        End If
    End Sub

    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled keeps it from reaching the parent, so only this form's help
        ' topic opens.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    Private Sub ShowHelp()
        cGenB.ShowHelpTopic(fMain, "PaMod")
    End Sub

    ''' <summary>
    ''' The Calculator and T10Key keys open the calculator dialog, and other keys are ignored. On OK
    ''' in time mode with auto overtime, the Regular and Overtime hours go into every item anchored
    ''' Regular or Overtime, and the grids are rebuilt. Otherwise the value goes into the active
    ''' cell at two decimals and the edit handler runs directly.
    ''' </summary>
    Private Sub grdCmp_KeyActivated(ByVal Key As cEnumB.KeyAction, ByVal Row As Integer, ByVal Column As Integer) Handles grdCmp.KeyActivated
        Dim lo_Calculator As frmSpCalculator

        If Key = cEnumB.KeyAction.Calculator Then
            lo_Calculator = New frmSpCalculator(cEnumB.KeyAction.Calculator)

        ElseIf Key = cEnumB.KeyAction.T10Key Then
            lo_Calculator = New frmSpCalculator(cEnumB.KeyAction.T10Key)

        Else
            Exit Sub
        End If
        lo_Calculator.ShowDialog()

        If lo_Calculator.DialogResult = DialogResult.OK Then
            If lo_Calculator.TimeMode And lo_Calculator.AutoOvertime Then
                For Each lo_PaCmp As clsPaCmp In mo_Pa.CmpAL()
                    If lo_PaCmp.Anchor = cEnum.CmpAnchor.Regular Then
                        lo_PaCmp.Hours = lo_Calculator.Regular
                    End If
                    If lo_PaCmp.Anchor = cEnum.CmpAnchor.Overtime Then
                        lo_PaCmp.Hours = lo_Calculator.Overtime
                    End If
                Next

                mo_Pa.Calculate(True)
                FillGrids()
                grdCmp.PlaceTextBox()
                SendKeys.Send("{ENTER}")
            Else
                grdCmp.Row(Row).Cell(Column).Text = Format(lo_Calculator.Value, "0.00")
                grdCmp.PlaceTextBox()
                grdCmp_EditComplete(Row, Column)
                SendKeys.Send("{ENTER}")
                grdCmp.CurrentText = Format(lo_Calculator.Value, "0.00")
            End If
        End If
    End Sub
End Class
