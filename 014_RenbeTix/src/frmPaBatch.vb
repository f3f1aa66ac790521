' Batch payroll entry window. The constructor stores the recipients to pay and the pay and period
' dates, then Display builds a grid with a hidden id column, a name column and one column per
' report item from the shared report controller. As cells are edited, grd_EditComplete checks each
' value and refreshes the total boxes under the columns. btnProcess_Click turns every grid row
' into a pay record, calculates it, and saves it when permission and the net-pay settings allow.
' It collects header, per-recipient and totals rows in mo_BatchRowAL, which btnReport_Click later
' hands to the report generator. The setup, close and process handlers share mb_HasData and
' mb_Processed to warn before unprocessed entries are discarded or a batch is saved twice.
Option Strict On
Option Explicit On

Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGenB
Imports RenbeTix.Support.cSofferB
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnumR
Imports RenbeTix.Support.cStringD

Public Class frmPaBatch

    ''' <summary>
    ''' The grid is built at the end, after every field is set, because Display reads the pay date
    ''' and the recipient list.
    ''' </summary>
    Public Sub New(ByVal ao_ToPayAL As ArrayList, ByVal ad_PayDate As Date, ByVal ad_BeginDate As Date, ByVal ad_EndDate As Date)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' add any initialization after the InitializeComponent() call
        MdiParent = fMain
        mo_ToPayAL = ao_ToPayAL
        md_PayDate = ad_PayDate
        md_BeginDate = ad_BeginDate
        md_EndDate = ad_EndDate

        ' Created before Display, which clears and refills these total boxes.
        mca_TextBox = New clsCA_TextBox(Me)

        Display()
    End Sub

#Region " Form Variables "

    Private mb_Processed As Boolean = False ' Has the Process button been clicked?
    Private mo_ToPayAL As ArrayList ' The list of recipients being paid
    Private md_PayDate As Date ' The pay date
    Private md_BeginDate As Date ' starting pay period date
    Private md_EndDate As Date  ' ending pay period date
    ''' <summary>
    ''' Column total boxes, indexed to match grid columns; Display adds two hidden placeholders so
    ''' box h lines up with grid column h.
    ''' </summary>
    Private mca_TextBox As clsCA_TextBox
    Private Enum ppColumnType
        Hours = 1
        Amount = 2
        Rate = 3
    End Enum
    ''' <summary>
    ''' Type of each grid column, indexed by grid column number, so the 15 slots cover columns 0 to
    ''' 14; columns 0 and 1 stay at zero, which is none of the enum values.
    ''' </summary>
    Private me_ColumnType(14) As ppColumnType
    Private mb_HasData As Boolean ' Is there any data in the grid?

    ''' <summary>
    ''' Rows for the batch report: a header row, one row per grid row and a totals row. They are
    ''' rebuilt on each Process click and cleared when a new setup is accepted.
    ''' </summary>
    Private mo_BatchRowAL As New ArrayList

#End Region

#Region " Form Routines "

    ''' <summary>
    ''' The form stack is popped only when the close goes ahead; a cancelled close leaves the stack
    ''' as it was.
    ''' </summary>
    Private Sub frmPaBatch_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Unprocessed entries exist only when an edit set mb_HasData and no Process click has
        ' since set mb_Processed.
        If mb_HasData And Not mb_Processed Then
            Dim ls_Msg As String
            ls_Msg = "You have entered data that has not yet been processed.  " & _
             "If you close this window all of the data will be lost.  " & _
             "Do you want to close the window?"
            If MessageBox.Show(ls_Msg, "Batch Data Entry", MessageBoxButtons.YesNo, _
             MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
                e.Cancel = True
            Else
                ' Form to CANCEL Add New mode (i.e. don't add record to the list)
                go_FormStack.Pop()
            End If
        Else
            ' Form to CANCEL Add New mode (i.e. don't add record to the list)
            go_FormStack.Pop()
        End If
    End Sub

#End Region

#Region " Control Events "

    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
        Dim lf_Filter As frmPaBatchSet

        If mb_HasData And Not mb_Processed Then
            Dim ls_Msg As String
            ls_Msg = "You have entered data that has not yet been processed.  " & _
            "If you modify the setup this data will be lost.  " & _
            "Do you want to continue?"
            If MessageBox.Show(ls_Msg, "Batch Setup", MessageBoxButtons.YesNo, _
             MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
                Return
            End If
        End If

        ' The form is pushed before the setup dialog opens; the Closing handler pops it.
        go_FormStack.Push(Me)

        lf_Filter = New frmPaBatchSet
        Call lf_Filter.ShowDialog()

        ' On OK the old batch rows and flags are reset and the grid is rebuilt from the item setup
        ' as it now stands, keeping the recipients and dates given to the constructor; on Cancel
        ' the entered data stays.
        If lf_Filter.DialogResult = Windows.Forms.DialogResult.OK Then
            mo_BatchRowAL.Clear()
            mb_Processed = False
            mb_HasData = False
            ' Disabled because mo_BatchRowAL is now empty until the next Process click.
            btnReport.Enabled = False
            Call Display()
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#End Region

#Region " Grid Routines "

    ''' <summary>
    ''' Rebuilds the whole grid. It reloads the pay-batch report items and sizes grid and form to
    ''' their number. Each item gets a grid column, a type and a total box, and each recipient gets
    ''' one row with all value cells empty.
    ''' </summary>
    Private Sub Display()
        Dim h As Integer
        Dim i_XPos As Integer
        Dim i_XSize As Integer
        Dim m_Item As cListItem
        Dim r_Item As clsRpItem
        Dim i_TotalColumns As Integer

        txtPayDate.Text = Format(md_PayDate, go_Company.DateFormat)

        ' Identify the columns
        go_RpController = New clsRpController(RpIdentifier.PayBatch, "**", 0, Nothing)
        Call go_RpController.FillRpItems(True)

        ' Determine the width of the form
        i_XSize = 160

        ' Width is 160 for the name column plus 60 per item and a 20 margin, with a floor of 540;
        ' for example 5 items give 480, raised to 540, while 8 items give 660.
        For Each r_Item In go_RpController.RpItemAL
            i_XSize = i_XSize + 60
        Next
        i_XSize = i_XSize + 20
        If i_XSize < 540 Then
            i_XSize = 540
        End If

        ' Make the grid fit the form
        grd.Width = i_XSize
        grd.UpdateSize()

        ' Make the form fit the screen
        Me.Width = i_XSize + 44
        ' Centers the form in the main window's client area at the top; a 1000-wide client and a
        ' 704-wide form give 148, and it never goes left of 4.
        i_XPos = CInt(fMain.ClientSize.Width / 2) - CInt(Me.Width / 2)
        If i_XPos < 4 Then i_XPos = 4
        Me.Location = New Point(i_XPos, 4)

        ' Start with a clean grid
        Call grd.Clear()

        ' Clear the headings of the columns on the left
        For h = 0 To 11
            grd.Column(h).Text = ""
        Next

        ' Set the column numbers and headings for the stuff on the right
        grd.Column(0).Alignment = ContentAlignment.MiddleLeft
        grd.Column(0).Text = ""
        grd.Column(0).Width = 0 ' This column always hidden
        grd.Column(1).Alignment = ContentAlignment.MiddleLeft
        grd.Column(1).Text = "Name"
        grd.Column(1).Width = 160
        h = 1
        ' Cleared so a family with no matching case below leaves its column at zero, which the
        ' totals treat as neither Amount nor Hours.
        Array.Clear(me_ColumnType, 0, me_ColumnType.Length)
        ' Set up the total textboxes
        mca_TextBox.RemoveAll()
        ' This is just here for place holding
        mca_TextBox.AddNew()
        mca_TextBox(0).Visible = False
        ' This is just here for place holding
        mca_TextBox.AddNew()
        mca_TextBox(1).Visible = False
        For Each r_Item In go_RpController.RpItemAL
            h = h + 1
            grd.Column(h).Alignment = ContentAlignment.MiddleRight
            grd.Column(h).Text = r_Item.Abbreviation
            grd.Column(h).Width = 60
            mca_TextBox.AddNew()
            mca_TextBox.Item(h).Width = 59
            ' Each total box sits under its column: for column 2 it starts at x 182, and each
            ' later column moves it 60 to the right.
            mca_TextBox.Item(h).Location = New Point(62 + h * 60, 385)
            mca_TextBox.Item(h).ReadOnly = True
            mca_TextBox.Item(h).TextAlign = HorizontalAlignment.Right
            mca_TextBox.Item(h).TabStop = False

            ' The type set here decides whether a column is totalled and how keys move in it. The
            ' item's Index below records its grid column so Process can read that item's cell.
            Select Case r_Item.Family
                Case RpItemFamily.Com, RpItemFamily.CoDedicated, RpItemFamily.Deductions
                    me_ColumnType(h) = ppColumnType.Amount
                Case RpItemFamily.BatchCompensationRate, RpItemFamily.MuDedicated, RpItemFamily.DedRates
                    me_ColumnType(h) = ppColumnType.Rate
                Case RpItemFamily.CmpHr
                    me_ColumnType(h) = ppColumnType.Hours
            End Select

            ' Set the col numbers for later identification
            r_Item.Index = h
        Next
        ' Last item column; with no items this stays 1, so the cell loop below does nothing.
        i_TotalColumns = h

        grd.ColumnCalc()

        ' Set the rows
        h = -1
        For Each m_Item In mo_ToPayAL
            h = h + 1
            ' The row count grows one row at a time before the new row's cells are written; an
            ' empty recipient list leaves the grid without rows.
            grd.Rows = h + 1
            ' Hidden column 0 holds the recipient id that Process reads back to build the pay
            ' record.
            grd.Row(h).Cell(0).Text = CStr(m_Item.Id)
            grd.Row(h).Cell(1).Text = m_Item.Display.Trim()

            ' Set each column
            For k As Integer = 2 To i_TotalColumns
                grd.Row(h).Cell(k).EditStatus = EditStatus.Editable
                grd.Row(h).Cell(k).KeyAction = KeyAction.KeySkip
                ' Hours columns keep KeySkip; every other type, including columns left at zero,
                ' gets ColumnDown.
                Select Case me_ColumnType(k)
                    Case ppColumnType.Hours
                        grd.Row(h).Cell(k).KeyAction = KeyAction.KeySkip
                    Case Else
                        grd.Row(h).Cell(k).KeyAction = KeyAction.ColumnDown
                End Select
            Next
        Next

        grd.Refresh()
    End Sub

    ''' <summary>
    ''' Each grid row becomes a new pay record. Entered compensation values go in first and are
    ''' calculated, then entered tax values, then a second calculation gives the net pay that
    ''' decides whether the record is saved. Every Save creates a new record, hence the warning when
    ''' mb_Processed is already set.
    ''' </summary>
    Private Sub btnProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcess.Click
        Dim m_Pa As clsPa
        Dim m_PaCmp As clsPaCmp
        Dim m_PaTax As clsPaTax
        Dim c_Item As clsRpItem
        Dim c_Message As String
        Dim l_ProcessCount As Integer
        Dim l_ZeroCount As Integer
        Dim l_NegativeCount As Integer
        Dim l_PermissionCount As Integer
        Dim l_ZeroNet As Boolean
        Dim l_NegativeNet As Boolean
        Dim l_Row As Integer
        Dim l_RecId As Integer
        Dim l_Col As Integer
        Dim l_Column As Integer
        Dim r_Totals() As Decimal
        Dim l_TotalPayroll As Decimal
        Dim t_BatchRow As clsRpMC_PyBatch.BatchRowType
        Dim t_BatchItem As clsRpMC_PyBatch.BatchItemType


        If mb_Processed Then
            c_Message = "This data has already been processed.  If you process it again it will " & _
            "create duplicate payroll records.  Is that really what you want to do?"
            If MessageBox.Show(c_Message, "Process Already Complete", _
             MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
                Return
            End If
        End If

        ' Read the user options about processing the batch
        l_ZeroNet = CBool(go_Company.GetSetting("Settings", "Zero Net Pay", "True"))
        l_NegativeNet = CBool(go_Company.GetSetting("Settings", "Negative Net Pay", "False"))

        l_ProcessCount = 0
        l_PermissionCount = 0
        l_ZeroCount = 0
        l_NegativeCount = 0

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' One step per grid row plus one for the totals row; l_Col counts them.
        fMain.ProgressStart("Processing Batch Data", grd.Rows + 1)

        mo_BatchRowAL.Clear()

        ' Add batch header row to batch data list
        t_BatchRow = New clsRpMC_PyBatch.BatchRowType
        With t_BatchRow
            .Index = 0
            .Name = "Name"
            .Net = "Net Pay"
            .DataAL = New ArrayList
            For Each c_Item In go_RpController.RpItemAL
                t_BatchItem = New clsRpMC_PyBatch.BatchItemType
                With t_BatchItem
                    ' Header cells take the item's ColNumber plus 2 as their index, while data and
                    ' total cells use the grid column number.
                    .Index = c_Item.ColNumber + 2
                    .Text = c_Item.Abbreviation
                End With
                .DataAL.Add(t_BatchItem)
            Next
            mo_BatchRowAL.Add(t_BatchRow)
        End With

        ' Sized to cover grid columns 2 through item count plus 1, the range summed below.
        ReDim r_Totals(go_RpController.RpItemAL.Count + 2)

        For l_Row = 0 To grd.Rows - 1
            l_RecId = CInt(grd.Row(l_Row).Cell(0).Text)
            m_Pa = New clsPa(md_PayDate, md_BeginDate, md_EndDate, l_RecId)

            ' Place the values for the compensation items
            For Each c_Item In go_RpController.RpItemAL
                Select Case c_Item.Family
                    Case RpItemFamily.Com, RpItemFamily.CmpHr
                        ' Only the first pay item whose id matches the grid item is filled. Hour,
                        ' Amount and RatexHours calculations take the cell as hours, any other as
                        ' an amount. A blank or non-numeric cell makes CDec throw, and the record
                        ' keeps the value clsPa loaded.
                        For Each m_PaCmp In m_Pa.CmpAL
                            If m_PaCmp.IdCoCmp = c_Item.IdItem Then
                                Select Case m_PaCmp.Calculation
                                    Case CmpCalculation.Hour, CmpCalculation.Amount, CmpCalculation.RatexHours
                                        Try
                                            m_PaCmp.Hours = CDec(grd.Row(l_Row).Cell(c_Item.Index).Text)
                                        Catch
                                        End Try
                                    Case Else
                                        Try
                                            m_PaCmp.Amount = CDec(grd.Row(l_Row).Cell(c_Item.Index).Text)
                                        Catch
                                        End Try
                                End Select
                                Exit For
                            End If
                        Next
                    Case RpItemFamily.BatchCompensationRate
                        ' Same matching as above, but the cell sets the rate for Hour, Amount and
                        ' RatexHours calculations.
                        For Each m_PaCmp In m_Pa.CmpAL
                            If m_PaCmp.IdCoCmp = c_Item.IdItem Then
                                Select Case m_PaCmp.Calculation
                                    Case CmpCalculation.Hour, CmpCalculation.Amount, CmpCalculation.RatexHours
                                        Try
                                            m_PaCmp.Rate = CDec(grd.Row(l_Row).Cell(c_Item.Index).Text)
                                        Catch
                                        End Try
                                    Case Else
                                        Try
                                            m_PaCmp.Amount = CDec(grd.Row(l_Row).Cell(c_Item.Index).Text)
                                        Catch
                                        End Try
                                End Select
                                Exit For
                            End If
                        Next
                End Select
            Next

            ' Calculate the non-tax items
            m_Pa.Calculate(True)

            ' Place the values for the tax items
            For Each c_Item In go_RpController.RpItemAL
                Select Case c_Item.Family
                    Case RpItemFamily.CoDedicated, RpItemFamily.Deductions
                        ' These families set the tax amount from the cell, while the rate families
                        ' below set the rate; as with compensation, a blank or bad cell leaves the
                        ' loaded value.
                        For Each m_PaTax In m_Pa.TaxAL
                            If m_PaTax.IdCoTax = c_Item.IdItem Then
                                Try
                                    m_PaTax.Amount = CDec(grd.Row(l_Row).Cell(c_Item.Index).Text)
                                Catch
                                End Try
                                Exit For
                            End If
                        Next
                    Case RpItemFamily.MuDedicated, RpItemFamily.DedRates
                        For Each m_PaTax In m_Pa.TaxAL
                            If m_PaTax.IdCoTax = c_Item.IdItem Then
                                Try
                                    m_PaTax.Rate = CDec(grd.Row(l_Row).Cell(c_Item.Index).Text)
                                Catch
                                End Try
                                Exit For
                            End If
                        Next
                End Select
            Next

            ' Calculate again to get the taxes but don't persist the answers because we
            ' haven't zeroed the net pay.
            m_Pa.Calculate(False)

            ' l_Col starts at zero, so data rows are numbered 1 to the row count after header row
            ' 0.
            l_Col = l_Col + 1
            ' Add it to the batch data list
            t_BatchRow = New clsRpMC_PyBatch.BatchRowType
            With t_BatchRow
                .Index = l_Col
                .Name = clsRc.GetName(l_RecId, go_Company.NameFormat)
                .Net = Format(m_Pa.NetPay, "0.00")
                .DataAL = New ArrayList
                ' Net pay is added to the payroll total before the permission and net-pay checks,
                ' so every row's figure is included.
                l_TotalPayroll = l_TotalPayroll + m_Pa.NetPay
                ' The total from each column for this row
                For l_Column = 2 To go_RpController.RpItemAL.Count + 1
                    t_BatchItem = New clsRpMC_PyBatch.BatchItemType
                    With t_BatchItem
                        .Index = l_Column
                        ' Cell text is copied as typed, including text that failed validation.
                        .Text = grd.Row(l_Row).Cell(l_Column).Text
                    End With
                    .DataAL.Add(t_BatchItem)
                    ' Only numeric cells add to the column total; the catch skips blank or invalid
                    ' ones.
                    Try
                        ' The total of all earnings for this column
                        r_Totals(l_Column) = r_Totals(l_Column) + CDec(grd.Row(l_Row).Cell(l_Column).Text)
                    Catch
                    End Try
                Next

                ' Check permissions to enter the record
                If Not clsCMain.IsPermissionGranted(go_Permissions, clsRc.GetGroup(l_RecId), UserPermission.PayrollData) Then
                    l_PermissionCount = l_PermissionCount + 1
                    .Net = "Permission"
                    ' Check for zero net pay
                ElseIf m_Pa.NetPay = 0 Then
                    ' With the zero setting on, the record is saved and shown as 0.00; otherwise
                    ' it is counted and marked "Zero Net".
                    If l_ZeroNet Then
                        m_Pa.Save()
                        l_ProcessCount = l_ProcessCount + 1
                        .Net = "0.00"
                    Else
                        l_ZeroCount = l_ZeroCount + 1
                        .Net = "Zero Net"
                    End If
                    ' Check for negative net pay
                ElseIf m_Pa.NetPay < 0 Then
                    If l_NegativeNet Then
                        m_Pa.Save()
                        l_ProcessCount = l_ProcessCount + 1
                        .Net = Format(m_Pa.NetPay, "0.00")
                    Else
                        l_NegativeCount = l_NegativeCount + 1
                        .Net = "Negative"
                    End If
                Else
                    m_Pa.Save()
                    l_ProcessCount = l_ProcessCount + 1
                    .Net = Format(m_Pa.NetPay, "0.00")
                End If
                ' Every grid row is added to the report, saved or not, with Net showing either the
                ' amount or the reason it was skipped.
                mo_BatchRowAL.Add(t_BatchRow)
            End With

            fMain.ProgressUpdate(l_Col, "")
        Next

        ' Add totals row for batch data
        l_Col += 1
        t_BatchRow = New clsRpMC_PyBatch.BatchRowType
        With t_BatchRow
            .Index = l_Col
            .Name = "Totals:"
            .Net = Format(l_TotalPayroll, "0.00")
            .DataAL = New ArrayList
            For l_Column = 2 To go_RpController.RpItemAL.Count + 1
                t_BatchItem = New clsRpMC_PyBatch.BatchItemType
                With t_BatchItem
                    .Index = l_Column
                    ' Rate columns are left blank in the totals row, as in the on-screen total
                    ' boxes; for example rows of 8 and 7.5 hours give 15.50.
                    If me_ColumnType(l_Column) = ppColumnType.Amount Or _
                    me_ColumnType(l_Column) = ppColumnType.Hours Then
                        .Text = Format(r_Totals(l_Column), "0.00")
                    Else
                        .Text = ""
                    End If
                End With
                .DataAL.Add(t_BatchItem)
            Next
            mo_BatchRowAL.Add(t_BatchRow)
        End With

        ' The final step equals grid rows plus one, the maximum passed to ProgressStart.
        fMain.ProgressUpdate(l_Col, "")
        fMain.ProgressEnd()
        System.Windows.Forms.Cursor.Current = Cursors.Default

        c_Message = "Batch processing is complete." & vbCrLf
        ' Each count becomes its own line, worded as "No", "One" or the number.
        If l_ProcessCount = 0 Then
            c_Message = c_Message & "No new payroll records were created." & vbCrLf
        ElseIf l_ProcessCount = 1 Then
            c_Message = c_Message & "One new payroll record was created." & vbCrLf
        Else
            c_Message = c_Message & l_ProcessCount & " new payroll records were created." & vbCrLf
        End If
        If l_PermissionCount > 0 Then
            If l_PermissionCount = 1 Then
                c_Message = c_Message & "One recipient was skipped because you don't have permission to enter payroll data." & vbCrLf
            Else
                c_Message = c_Message & l_PermissionCount & " recipients were skipped because you don't have permission to enter payroll data." & vbCrLf
            End If
        End If
        If l_ZeroCount > 0 Then
            If l_ZeroCount = 1 Then
                c_Message = c_Message & "One recipient was skipped because the net pay would have been zero." & vbCrLf
            Else
                c_Message = c_Message & l_ZeroCount & " recipients were skipped because the net pay would have been zero." & vbCrLf
            End If
        End If
        If l_NegativeCount > 0 Then
            If l_NegativeCount = 1 Then
                c_Message = c_Message & "One recipient was skipped because the net pay would have been negative."
            Else
                c_Message = c_Message & l_NegativeCount & " recipients were skipped because the net pay would have been negative."
            End If
        End If
        MessageBox.Show(c_Message, "Process Complete", _
           MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' Set only after a full run, so a later Process click warns about duplicates and closing
        ' no longer warns about lost data.
        mb_Processed = True

        ' The report can now read the rows built above.
        btnReport.Enabled = True
    End Sub

    ''' <summary>
    ''' Checks the edited cell and recomputes its column's total box.
    ''' </summary>
    Private Sub grd_EditComplete(ByVal Row As Integer, ByVal Column As Integer) Handles grd.EditComplete
        Dim l_Row As Integer
        Dim d_Total As Decimal

        ' Make sure the value is a number
        If grd.Row(Row).Cell(Column).Text <> "" Then
            Try
                d_Total = CDec(grd.Row(Row).Cell(Column).Text)
                grd.Row(Row).Cell(Column).ForeColor = SystemColors.ControlText
                grd.Row(Row).Cell(Column).Text = Format(d_Total, "0.00####")
            Catch ex As Exception
                d_Total = 0
                grd.Row(Row).Cell(Column).ForeColor = Color.Red
            End Try
            mb_HasData = True
        End If

        ' Update the total row
        If me_ColumnType(Column) = ppColumnType.Amount Or me_ColumnType(Column) = ppColumnType.Hours Then
            d_Total = 0
            For l_Row = 0 To grd.Rows - 1
                Try
                    d_Total = d_Total + CDec(grd.Row(l_Row).Cell(Column).Text)
                Catch
                End Try
            Next
            mca_TextBox.Item(Column).Text = Format(d_Total, "0.00####")
        Else
            mca_TextBox.Item(Column).Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Replaces the shared report controller set up in Display with a per-recipient batch report
    ''' and feeds it the rows from the last Process click; the form is pushed first, as in setup.
    ''' </summary>
    Private Sub btnReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReport.Click
        go_FormStack.Push(Me)

        ' Identify as the report generator
        go_RpController = New clsRpController(RpIdentifier.PayBatchByRecipient, "**", 0, Nothing)
        go_RpController.DateString = Format(md_PayDate, go_Company.DateFormat)

        go_RpController.Generate(mo_BatchRowAL)

        ' Display the report
        go_RpController.Display()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        ShowHelp()
    End Sub

    Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        ' Required to stop the more general help file from being
        ' put up on the control which has focus.
        hlpevent.Handled = True
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Both the Help button and the form's help request open the "PaBatch" topic through the main
    ''' window.
    ''' </summary>
    Private Sub ShowHelp()
        Call ShowHelpTopic(fMain, "PaBatch")
    End Sub

#End Region

End Class
