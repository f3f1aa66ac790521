' Provides a batch payroll entry window with one grid row per employee passed in and one column
' per report item from the PyBatch report controller, where the user types hours, amounts or
' rates. Display builds the columns and rows from go_RpController and records each column's kind
' in me_ColumnType, which grd_EditComplete uses to keep running totals in the text boxes under the
' grid. btnProcess_Click turns every row into a clsPy for the stored pay dates and applies the
' typed values in two passes around calculation. It then saves records subject to permission and
' net pay settings and fills mo_BatchRowAL. btnReport_Click hands those rows to a new report
' controller, and changing the setup or closing the window asks before discarding unprocessed
' entries.
Imports RenbeTix.Controls
Imports RenbeTix.Support.cGenB
Imports System.ComponentModel
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cEnumR
Imports RenbeTix.Support

Public Class frmPyBatch

   ''' <summary>
   ''' Set once a batch has gone through btnProcess_Click. It drives the duplicate-records warning
   ''' and, together with mb_HasData, whether closing or setup asks for confirmation. Only an
   ''' accepted setup clears it.
   ''' </summary>
   Private mb_Processed As Boolean = False
   ''' <summary>
   ''' Employees to list. Each element is read as a cListItem: its Id goes to hidden column 0 and
   ''' its Display text to the Name column.
   ''' </summary>
   Private mo_ToPayAL As ArrayList
   ''' <summary>
   ''' The pay date and period bounds are passed to every clsPy created during processing. The pay
   ''' date is also shown on the form and printed on the report.
   ''' </summary>
   Private md_PayDate As Date
   Private md_BeginDate As Date
   Private md_EndDate As Date

   Private mca_TextBox As clsCA_TextBox
   ''' <summary>
   ''' Kind of value a grid column holds. Amount and Hours columns are summed in the total boxes and
   ''' the report totals row, while Rate columns show blank totals.
   ''' </summary>
   Private Enum ppColumnType
      Hours = 1
      Amount = 2
      Rate = 3
   End Enum

   ''' <summary>
   ''' Indexed by grid column, 0 to 14, so columns 0 and 1 stay at zero, which matches no kind. Each
   ''' Display clears and refills it.
   ''' </summary>
   Private me_ColumnType(14) As ppColumnType
   ''' <summary>
   ''' Set when a non-empty cell finishes editing. Only an accepted setup sets it back to False.
   ''' </summary>
   Private mb_HasData As Boolean
   ''' <summary>
   ''' Rows for the batch report: a header row, one row per employee processed, then a totals row,
   ''' all built by btnProcess_Click.
   ''' </summary>
   Private mo_BatchRowAL As New ArrayList

   ''' <summary>
   ''' Stores the employee list and dates before calling Display, because Display reads mo_ToPayAL
   ''' and md_PayDate to build the grid.
   ''' </summary>
   Public Sub New(ByVal ao_ToPayAL As ArrayList, ByVal ad_PayDate As Date, ByVal ad_BeginDate As Date, ByVal ad_EndDate As Date)
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

      'Add any initialization after the InitializeComponent() call

      MdiParent = fMain

      mo_ToPayAL = ao_ToPayAL
      md_PayDate = ad_PayDate
      md_BeginDate = ad_BeginDate
      md_EndDate = ad_EndDate

      ' Created before Display, which clears and repopulates these text boxes.
      mca_TextBox = New clsCA_TextBox(Me)

      Display()
   End Sub

   ''' <summary>
   ''' Closing with unprocessed entries asks first, and No cancels the close. Every close that goes
   ''' ahead pops the shared form stack.
   ''' </summary>
   Private Sub frmPyBatch_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
      Dim ls_Message As String, lo_DialogResult As DialogResult

      If mb_HasData And Not mb_Processed Then
         ls_Message = "You have entered data that has not yet been processed.  " & _
            "If you close this window all of the data will be lost.  Do you want to " & _
            "close the window?"
         lo_DialogResult = MessageBox.Show(ls_Message, "Batch Data Entry", _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
         If lo_DialogResult <> DialogResult.Yes Then
            e.Cancel = True
         Else
            go_FormStack.Pop()
         End If
      Else
         go_FormStack.Pop()
      End If
   End Sub

   Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
      Dim lo_Form As frmPyBatchSet, ls_Message As String

      ' The default button is No, so pressing Enter keeps the entered data.
      If mb_HasData And Not mb_Processed Then
         ls_Message = "You have entered data that has not yet been processed.  " & _
            "If you modify the setup this data will be lost.  Do you want to continue?"
         If MessageBox.Show(ls_Message, "Batch Setup", MessageBoxButtons.YesNo, _
               MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
            Exit Sub
         End If
      End If

      go_FormStack.Push(Me)
      lo_Form = New frmPyBatchSet

      lo_Form.ShowDialog()
      ' Only an OK result resets the batch. Entries, the processed flag and the report button are
      ' cleared, and Display rebuilds the grid from freshly loaded report items. Cancel leaves the
      ' grid as it was.
      If lo_Form.DialogResult = DialogResult.OK Then
         mo_BatchRowAL.Clear()
         mb_Processed = False
         mb_HasData = False
         btnReport.Enabled = False
         Display()
      End If
   End Sub

   Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
      Close()
   End Sub

   ''' <summary>
   ''' Rebuilds the whole grid from the PyBatch report items. It sizes and centres the form, titles
   ''' columns 2 onward with item abbreviations, and creates one total text box per item column. It
   ''' also records each column's kind, then adds one editable row per employee.
   ''' </summary>
   Private Sub Display()
      Dim lo_RpItem As clsRpItem, li As Integer, lx_X0 As Integer, lx_X1 As Integer, _
         lx_X As Integer, ln_Width As Integer, lo_Item As cListItem, lx_Col0 As Integer, _
         lx_Rows As Integer, lo As Size, lt_Font As Font, lo_Point As Point, _
         ln_Height As Integer, lx_LastCol As Integer

      txtPayDate.Text = Format(md_PayDate, go_Company.DateFormat)

      ' Replaces the shared controller. btnProcess_Click later reads its RpItemAL, so both the
      ' columns and the processing use the items loaded here.
      go_RpController = New clsRpController(RpIdentifier.PyBatch, "**", 0, Nothing)
      go_RpController.FillRpItems(True)

      ' Width is 160 for the Name column, plus 60 per item, plus a 20 margin, with a floor of 540.
      ' Example: 5 items give 160 + 300 + 20 = 480, which is raised to 540, making the form 584
      ' wide. 8 items give 660 and a form of 704.
      ln_Width = 160
      For Each lo_RpItem In go_RpController.RpItemAL
         ln_Width = ln_Width + 60
      Next
      ln_Width = ln_Width + 20

      If ln_Width < 540 Then
         ln_Width = 540
      End If
      grd.Width = ln_Width
      grd.UpdateSize()

      Me.Width = ln_Width + 44

      ' Centres the form horizontally in the main window's client area, keeping it at least 4
      ' pixels from the left edge. Example: a client width of 1000 and a form of 704 give x = 500
      ' - 352 = 148.
      lo = fMain.ClientSize
      lx_X = CInt(lo.Width / 2 - Me.Width / 2)
      If lx_X < 4 Then
         lx_X = 4
      End If

      Me.Location = New Point(lx_X, 4)

      grd.Clear()

      For li = 0 To 11
         grd.Column(li).Text = ""
      Next


      ' Column 0 has zero width. It carries the employee Id that btnProcess_Click reads back with
      ' CInt.
      grd.Column(0).Alignment = ContentAlignment.MiddleLeft
      grd.Column(0).Text = ""
      grd.Column(0).Width = 0

      grd.Column(1).Alignment = ContentAlignment.MiddleLeft
      grd.Column(1).Text = "Name"
      grd.Column(1).Width = 160

      ' li starts at 1 so the first item lands in column 2. The loop stops at column 14, the last
      ' slot of me_ColumnType.
      li = 1
      Array.Clear(me_ColumnType, 0, me_ColumnType.Length)
      ' Text boxes 0 and 1 are hidden placeholders. They make each text box index equal to its
      ' grid column, so grd_EditComplete can use mca_TextBox(Column) directly.
      mca_TextBox.RemoveAll()
      mca_TextBox.AddNew()
      mca_TextBox(0).Visible = False
      mca_TextBox.AddNew()
      mca_TextBox(1).Visible = False

      For Each lo_RpItem In go_RpController.RpItemAL
         li = li + 1

         If li > 14 Then
            Exit For
         End If

         grd.Column(li).Alignment = ContentAlignment.MiddleRight
         grd.Column(li).Text = lo_RpItem.Abbreviation
         grd.Column(li).Width = 60

         mca_TextBox.AddNew()
         mca_TextBox(li).Width = 59
         ' Places each 59-wide total box under its column, each one 60 further right. Column 2
         ' sits at x = 182 and column 3 at 242.
         mca_TextBox(li).Location = New Point(62 + li * 60, 385)
         mca_TextBox(li).ReadOnly = True
         mca_TextBox(li).TextAlign = HorizontalAlignment.Right
         mca_TextBox(li).TabStop = False

         ' Families not listed here keep kind zero and are treated like Rate for totals.
         Select Case lo_RpItem.Family
            Case RpItemFamily.Earn, RpItemFamily.DedAfterTax, RpItemFamily.DedBeforeTax, _
                  RpItemFamily.LvWithdrawAccrual, RpItemFamily.LvWithdrawAdvance, _
                  RpItemFamily.LvReconcileAccrual

               me_ColumnType(li) = ppColumnType.Amount

            Case RpItemFamily.EarnRate, RpItemFamily.DedBeforeTaxRate, _
                  RpItemFamily.DedAfterTaxRate, RpItemFamily.LvReconcileAccrualRate

               me_ColumnType(li) = ppColumnType.Rate

            Case RpItemFamily.EarnHours, RpItemFamily.LvWithdrawAccrualBalance

               me_ColumnType(li) = ppColumnType.Hours

         End Select

         ' Index ties the item to its grid column, and btnProcess_Click reads cells through it.
         lo_RpItem.Index = li
      Next lo_RpItem
      ' lx_LastCol is the last item column filled. With no items it stays 1, and the rows get no
      ' editable cells.
      lx_LastCol = li

      grd.ColumnCalc()

      lx_Rows = -1
      ' lx_Rows starts at -1 so the first employee becomes row 0. grd.Rows grows by one per
      ' employee.
      For Each lo_Item In mo_ToPayAL
         lx_Rows = lx_Rows + 1

         If lx_LastCol > 14 Then
            Exit For
         End If

         grd.Rows = lx_Rows + 1
         grd.Row(lx_Rows).Cell(0).Text = CStr(lo_Item.Id)
         grd.Row(lx_Rows).Cell(1).Text = lo_Item.Display.Trim

         ' Every item cell is editable. Hours columns get the CalcEndHours key action and every
         ' other kind gets CalcEndAmount, replacing the ArrowHorizontal set just before.
         For li = 2 To lx_LastCol
            grd.Row(lx_Rows).Cell(li).EditStatus = EditStatus.Update
            grd.Row(lx_Rows).Cell(li).KeyAction = KeyAction.ArrowHorizontal
            Select Case me_ColumnType(li)
               Case ppColumnType.Hours
                  grd.Row(lx_Rows).Cell(li).KeyAction = KeyAction.CalcEndHours
               Case Else
                  grd.Row(lx_Rows).Cell(li).KeyAction = KeyAction.CalcEndAmount
            End Select
         Next
      Next

      grd.Refresh()

   End Sub


   ''' <summary>
   ''' Turns each grid row into a payroll record and builds the report rows. Reprocessing is allowed
   ''' after a warning, because each run saves new records.
   ''' </summary>
   Private Sub btnProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcess.Click
      Dim ls_Message As String, lr_NetPayTotal As Decimal, lb_ZeroNetPay As Boolean, _
         lb_NegativeNetPay As Boolean, la_ColumnTotals() As Decimal, lx_Saved As Integer, _
         lx_Permission As Integer, lx_Zero As Integer, lx_Negative As Integer, li_IdEm As Integer, _
         lo_Py As clsPy, li As Integer, li_Column As Integer, lx_Index As Integer, _
         lo_BatchItem As clsRpMC_PyBatch.BatchItemType, lo_BatchRowItem As clsRpMC_PyBatch.BatchRowType, _
         lo_PyInc As clsPyInc, lo_PyLv As clsPyLv, lo_PyDed As clsPyDed, lo_RpItem As clsRpItem

      If mb_Processed Then
         ls_Message = "This data has already been processed.  If you process it again it will create " & _
            "duplicate payroll records.  Is that really what you want to do?"
         If MessageBox.Show(ls_Message, "Process Already Complete", _
               MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
            Exit Sub
         End If
      End If

      ' Company settings decide whether rows with zero or negative net pay are saved. By default
      ' zero is saved and negative is not.
      lb_ZeroNetPay = CBool(go_Company.GetSetting("Settings", "Zero Net Pay", "True"))
      lb_NegativeNetPay = CBool(go_Company.GetSetting("Settings", "Negative Net Pay", "False"))

      lx_Saved = 0
      lx_Permission = 0
      lx_Zero = 0
      lx_Negative = 0

      System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
      ' Progress runs to rows + 1: one step per employee plus a final step for the totals row.
      fMain.ProgressStart("Processing Batch Data", grd.Rows + 1)

      mo_BatchRowAL.Clear()

      ' Header row for the report: index 0, with column titles from each item's abbreviation
      ' placed at ColNumber + 2.
      lo_BatchRowItem = New clsRpMC_PyBatch.BatchRowType
      With lo_BatchRowItem
         .Index = 0
         .Name = "Name"
         .Net = "Net Pay"
         .DataAL = New ArrayList
      End With

      For Each lo_RpItem In go_RpController.RpItemAL
         lo_BatchItem = New clsRpMC_PyBatch.BatchItemType
         With lo_BatchItem
            .Index = lo_RpItem.ColNumber + 2
            .Text = lo_RpItem.Abbreviation
         End With

         lo_BatchRowItem.DataAL.Add(lo_BatchItem)
      Next

      mo_BatchRowAL.Add(lo_BatchRowItem)

      ' Totals are kept by grid column, so the array needs room for columns 2 to Count + 1.
      ReDim la_ColumnTotals(go_RpController.RpItemAL.Count + 2)

      For lx_Index = 0 To grd.Rows - 1
         ' Rows are processed in grid order, and each employee Id comes from hidden column 0.
         li_IdEm = CInt(grd.Row(lx_Index).Cell(0).Text)

         lo_Py = New clsPy(md_PayDate, md_BeginDate, md_EndDate, li_IdEm)

         ' First pass covers earnings amounts, hours and rates. An empty cell leaves the clsPy's
         ' own value unchanged. Text that CDec cannot convert does the same, because every
         ' conversion error is swallowed.
         For Each lo_RpItem In go_RpController.RpItemAL
            'gets all of the earnings and deductions...

            'if necessary get the data from the grd
            If Not IsNothing(grd.Row(lx_Index).Cell(lo_RpItem.Index).Text) AndAlso _
                  grd.Row(lx_Index).Cell(lo_RpItem.Index).Text <> "" Then

               Select Case lo_RpItem.Family
                  Case RpItemFamily.Earn, RpItemFamily.EarnHours
                     For Each lo_PyInc In lo_Py.IncAL
                        ' Only the first income matching the item is changed. Hours-based
                        ' calculations take the typed number as hours, and any other calculation
                        ' takes it as the amount.
                        If lo_PyInc.IdCoInc = lo_RpItem.IdItem Then
                           Select Case lo_PyInc.Calculation
                              Case IncCalculation.HoursXAmount, IncCalculation.HoursXRate, _
                                   IncCalculation.HoursXCoIncRate, IncCalculation.HoursXPyIncRate, _
                                   IncCalculation.HoursXUserDefined

                                 Try
                                    lo_PyInc.Hours = CDec(grd.Row(lx_Index).Cell(lo_RpItem.Index).Text)
                                 Catch
                                 End Try

                              Case Else
                                 Try
                                    lo_PyInc.Amount = CDec(grd.Row(lx_Index).Cell(lo_RpItem.Index).Text)
                                 Catch
                                 End Try

                           End Select
                           Exit For
                        End If
                     Next

                  ' A rate only applies to hours-based incomes. For other calculations the typed
                  ' rate is ignored.
                  Case RpItemFamily.EarnRate
                     For Each lo_PyInc In lo_Py.IncAL
                        If lo_PyInc.IdCoInc = lo_RpItem.IdItem Then
                           Select Case lo_PyInc.Calculation
                              Case IncCalculation.HoursXAmount, IncCalculation.HoursXRate, _
                                   IncCalculation.HoursXCoIncRate, IncCalculation.HoursXPyIncRate, _
                                   IncCalculation.HoursXUserDefined
                                 Try
                                    lo_PyInc.Rate = CDec(grd.Row(lx_Index).Cell(lo_RpItem.Index).Text)
                                 Catch
                                 End Try
                           End Select
                           Exit For
                        End If
                     Next

               End Select
            End If
         Next

         ' Earnings are applied and calculated first. Leave and deduction values from the grid are
         ' set only afterwards, followed by a second Calculate(False), so reordering these steps
         ' changes which values each calculation sees.
         lo_Py.Calculate(True)

         ' Second pass covers leave withdrawals and deductions. Leave rows match on both the leave
         ' Id and whether it uses accrual or advance, so one leave type can feed two different
         ' columns.
         For Each lo_RpItem In go_RpController.RpItemAL
            'gets all of the leave withdrawals and deductions...

            'if necessary get the data from the grd
            If Not IsNothing(grd.Row(lx_Index).Cell(lo_RpItem.Index).Text) AndAlso _
                  grd.Row(lx_Index).Cell(lo_RpItem.Index).Text <> "" Then

               Select Case lo_RpItem.Family
                  Case RpItemFamily.LvWithdrawAccrual
                     For Each lo_PyLv In lo_Py.LvAL
                        If lo_PyLv.IdCoLv = lo_RpItem.IdItem AndAlso lo_PyLv.UseEarn = LvUseEarn.Accrual Then
                           Try
                              lo_PyLv.Amount = CDec(grd.Row(lx_Index).Cell(lo_RpItem.Index).Text)
                           Catch
                           End Try
                           Exit For
                        End If
                     Next


                  Case RpItemFamily.LvWithdrawAdvance
                     For Each lo_PyLv In lo_Py.LvAL
                        If lo_PyLv.IdCoLv = lo_RpItem.IdItem AndAlso lo_PyLv.UseEarn = LvUseEarn.Advance Then
                           Try
                              lo_PyLv.Amount = CDec(grd.Row(lx_Index).Cell(lo_RpItem.Index).Text)
                           Catch
                           End Try
                           Exit For
                        End If
                     Next

                  Case RpItemFamily.DedAfterTax, RpItemFamily.DedBeforeTax
                     For Each lo_PyDed In lo_Py.DedAL
                        If lo_PyDed.IdCoDed = lo_RpItem.IdItem Then
                           Try
                              lo_PyDed.Amount = CDec(grd.Row(lx_Index).Cell(lo_RpItem.Index).Text)
                           Catch
                           End Try
                           Exit For
                        End If
                     Next

                  ' Rate families set the deduction's Rate instead of its Amount.
                  Case RpItemFamily.DedAfterTaxRate, RpItemFamily.DedBeforeTaxRate
                        For Each lo_PyDed In lo_Py.DedAL
                           If lo_PyDed.IdCoDed = lo_RpItem.IdItem Then
                              Try
                                 lo_PyDed.Rate = CDec(grd.Row(lx_Index).Cell(lo_RpItem.Index).Text)
                              Catch
                              End Try
                              Exit For
                           End If
                        Next

               End Select
            End If
         Next

         lo_Py.Calculate(False)

         ' li counts processed rows from 1. It serves as the row index in the report and as the
         ' progress position.
         li = li + 1

         lo_BatchRowItem = New clsRpMC_PyBatch.BatchRowType
         With lo_BatchRowItem
            .Index = li
            .Name = clsEm.GetName(li_IdEm, go_Company.NameFormat)
            .Net = Format(lo_Py.NetPay, "0.00")
            .DataAL = New ArrayList
         End With

         ' Net pay is totalled for every row, including rows skipped below for permission, zero or
         ' negative net pay.
         lr_NetPayTotal = lr_NetPayTotal + lo_Py.NetPay

         ' Each item column's text is copied to the report row exactly as typed. Column totals
         ' only add cells that CDec accepts, so empty or invalid cells add nothing.
         For li_Column = 2 To go_RpController.RpItemAL.Count + 1
            lo_BatchItem = New clsRpMC_PyBatch.BatchItemType
            With lo_BatchItem
               .Index = li_Column
               .Text = grd.Row(lx_Index).Cell(li_Column).Text
            End With

            lo_BatchRowItem.DataAL.Add(lo_BatchItem)

            Try
               la_ColumnTotals(li_Column) = la_ColumnTotals(li_Column) + CDec(grd.Row(lx_Index).Cell(li_Column).Text)
            Catch
            End Try
         Next

         ' Checks run in order: permission, then zero net pay, then negative net pay. A row that
         ' fails is not saved, and its Net text shows the reason instead of an amount.
         If Not clsCMain.IsPermissionGranted(go_Permissions, clsEm.GetGroup(li_IdEm), RenbeTix.Support.cEnumB.UserPermission.Modify) Then
            lx_Permission = lx_Permission + 1
            lo_BatchRowItem.Net = "Permission"
         ElseIf lo_Py.NetPay = 0 Then
            If lb_ZeroNetPay Then
               lo_Py.Save()
               lx_Saved = lx_Saved + 1
               lo_BatchRowItem.Net = "0.00"
            Else
               lx_Zero = lx_Zero + 1
               lo_BatchRowItem.Net = "Zero Net"
            End If

         ElseIf lo_Py.NetPay < 0 Then
            If lb_NegativeNetPay Then
               lo_Py.Save()
               lx_Saved = lx_Saved + 1
               lo_BatchRowItem.Net = Format(lo_Py.NetPay, "0.00")
            Else
               lx_Negative = lx_Negative + 1
               lo_BatchRowItem.Net = "Negative"
            End If
         Else
            lo_Py.Save()
            lx_Saved = lx_Saved + 1
            lo_BatchRowItem.Net = Format(lo_Py.NetPay, "0.00")
         End If

         mo_BatchRowAL.Add(lo_BatchRowItem)

         fMain.ProgressUpdate(li, "")
      Next lx_Index

      ' The totals row follows the last employee. Amount and Hours columns show sums to two
      ' places, and other columns are blank.
      li = li + 1
      lo_BatchRowItem = New clsRpMC_PyBatch.BatchRowType
      With lo_BatchRowItem
         .Index = li
         .Name = "Totals:"
         .Net = Format(lr_NetPayTotal, "0.00")
         .DataAL = New ArrayList
      End With


      For li_Column = 2 To go_RpController.RpItemAL.Count + 1
         lo_BatchItem = New clsRpMC_PyBatch.BatchItemType
         With lo_BatchItem
            .Index = li_Column
            If me_ColumnType(li_Column) = ppColumnType.Amount Or me_ColumnType(li_Column) = ppColumnType.Hours Then
               .Text = Format(la_ColumnTotals(li_Column), "0.00")
            Else
               .Text = ""
            End If
         End With

         lo_BatchRowItem.DataAL.Add(lo_BatchItem)
      Next

      mo_BatchRowAL.Add(lo_BatchRowItem)

      fMain.ProgressUpdate(li, "")
      fMain.ProgressEnd()
      System.Windows.Forms.Cursor.Current = Cursors.Default

      ' Builds the summary message, using "One" for a count of 1 and the number otherwise. Skip
      ' lines appear only for non-zero counts.
      ls_Message = "Batch processing is complete." & ControlChars.NewLine
      If lx_Saved = 0 Then
         ls_Message = ls_Message & "No new payroll records were created." & ControlChars.NewLine
      ElseIf lx_Saved = 1 Then
         ls_Message = ls_Message & "One new payroll record was created." & ControlChars.NewLine
      Else
         ls_Message = ls_Message & CStr(lx_Saved) & " new payroll records were created." & ControlChars.NewLine
      End If

      If lx_Permission > 0 Then
         If lx_Permission = 1 Then
            ls_Message = ls_Message & "One employee was skipped because you don't have " & _
               "permission to enter payroll data." & ControlChars.NewLine
         Else
            ls_Message = ls_Message & CStr(lx_Permission) & " employees were skipped " & _
               "because you don't have permission to enter payroll data." & ControlChars.NewLine
         End If
      End If


      If lx_Zero > 0 Then
         If lx_Zero = 1 Then
            ls_Message = ls_Message & "One employee was skipped because the net pay " & _
               "would have been zero." & ControlChars.NewLine
         Else
            ls_Message = ls_Message & CStr(lx_Zero) & " employees were skipped because " & _
               "the net pay would have been zero." & ControlChars.NewLine
         End If
      End If

      If lx_Negative > 0 Then
         If lx_Negative = 1 Then
            ls_Message = ls_Message & "One employee was skipped because the net pay would " & _
               "have been negative."
         Else
            ls_Message = ls_Message & CStr(lx_Negative) & " employees were skipped because the net pay " & _
               "would have been negative."
         End If
      End If

      MessageBox.Show(ls_Message, "Process Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)

      ' Processed is set even when nothing was saved. That enables the report and triggers the
      ' duplicate warning on the next run.
      mb_Processed = True
      btnReport.Enabled = True
   End Sub

   ''' <summary>
   ''' After a cell edit, reformats valid numbers and marks invalid text red, then recomputes the
   ''' column's total for its box. Example: under the 0.00#### format, 1.5 becomes 1.50 and
   ''' 1.2345678 becomes 1.234568.
   ''' </summary>
   Private Sub grd_EditComplete(ByVal Row As Integer, ByVal Column As Integer) Handles grd.EditComplete
      Dim ln_Total As Decimal, li As Integer

      If grd.Row(Row).Cell(Column).Text <> "" Then
         Try
            ln_Total = CDec(grd.Row(Row).Cell(Column).Text)
            grd.Row(Row).Cell(Column).ForeColor = SystemColors.WindowText
            grd.Row(Row).Cell(Column).Text = Format(ln_Total, "0.00####")

         Catch ex As Exception
            ' Invalid text stays in the cell. It still counts as entered data, and the totals skip
            ' it because CDec fails on it.
            ln_Total = 0
            grd.Row(Row).Cell(Column).ForeColor = Color.Red

         End Try

         mb_HasData = True
      End If

      ' The total is recomputed over all rows rather than adjusted, so both edits and cleared
      ' cells give the right sum.
      If me_ColumnType(Column) = ppColumnType.Amount Or me_ColumnType(Column) = ppColumnType.Hours Then
         ln_Total = 0
         For li = 0 To grd.Rows - 1
            Try
               ln_Total = ln_Total + CDec(grd.Row(li).Cell(Column).Text)
            Catch
            End Try
         Next li

         mca_TextBox(Column).Text = Format(ln_Total, "0.00####")
      Else
         mca_TextBox(Column).Text = ""
      End If

   End Sub

   ''' <summary>
   ''' Builds a fresh report controller and feeds it the rows from the last processing run. The
   ''' button is enabled only after processing.
   ''' </summary>
   Private Sub btnReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReport.Click

      go_FormStack.Push(Me)
      go_RpController = New clsRpController(RpIdentifier.PyBatch, "**", 0, Nothing)
      go_RpController.DateString = Format(md_PayDate, go_Company.DateFormat)
      go_RpController.Generate(mo_BatchRowAL)
      go_RpController.Display()

   End Sub

   Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
      ShowHelp()
   End Sub

   Private Sub FormHelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
      hlpevent.Handled = True
      ShowHelp()
   End Sub

   ''' <summary>
   ''' The Help button and F1 both open the PyBatch help topic.
   ''' </summary>
   Private Sub ShowHelp()
      ShowHelpTopic(CType(fMain, Form), "PyBatch")
   End Sub
End Class
