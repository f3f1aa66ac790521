' Runs tech-support actions for the open company and prints form calibration pages. The record and
' report buttons check input against the database, then build a report through the shared
' go_RpController and push this form onto go_FormStack. The maintenance buttons run SQL directly
' on go_Company.Connection, or load records through the pay and employee classes and save them
' back, reporting progress through fMain. The forms list is filled by FillForms before
' btnForms_Click reads its selection. btnForms_Click then attaches one page-drawing handler to a
' new PrintDocument and prints it, and each W-2 handler draws two copies on a single page.
Option Strict Off
Option Explicit On 

Imports System
Imports System.Collections
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.Compatibility
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumR
Imports System.Drawing.Printing
Imports RenbeTix.Forms

Partial Public Class frmTechSupport
   Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

   '------------------------------------------------------------------------------------------------------------------------
   '------------------------------------------------------------------------------------------------------------------------
   Private Sub rpbPa_ClickRun() Handles rpbPa.ClickRun
      ' Checks the typed record number in two stages, first converting the text and then counting
      ' matching aPa rows. Only then does it load the record and show report rp10101 for it, so a
      ' bad number never reaches the report.
      Dim lo_Command As OleDbCommand
      Dim ln_Pa As Integer

      Try
         ' CInt turns text such as "42" into 42; a number beyond the Integer range raises the
         ' OverflowException caught below, which shows the warning and leaves.
         ln_Pa = CInt(Me.txtPa.Text)
      Catch ex As OverflowException
         MessageBox.Show(Me.txtPa.Text & " is not a valid record number", "Invalid Record", MessageBoxButtons.OK, MessageBoxIcon.Warning)
         Exit Sub
      End Try
      lo_Command = New OleDbCommand
      lo_Command.Connection = go_Company.Connection
      ' Count(*) returns 0 when no aPa row has this Id, which gives the same warning as a bad
      ' conversion; any count above zero lets the report go ahead.
      lo_Command.CommandText = "SELECT Count(*) AS Total FROM aPa WHERE Id = " & ln_Pa
      If CInt(lo_Command.ExecuteScalar) = 0 Then
         MessageBox.Show(Me.txtPa.Text & " is not a valid record number", "Invalid Record", MessageBoxButtons.OK, MessageBoxIcon.Warning)
         Exit Sub
      End If

      ' The record is loaded by its validated Id before the report is built, because Generate
      ' takes the loaded object rather than the number.
      Dim lo_Pa As New clsPa(ln_Pa, False)

      ' Replaces whatever controller the global go_RpController held, so the report generated and
      ' displayed next belongs to this record.
      go_RpController = New clsRpController(RpIdentifier.rp10101, "**", 0, Nothing)
      go_RpController.Generate(lo_Pa)
      go_RpController.Display()
      ' The form is pushed onto go_FormStack only after Display returns; rpbAction_DD and
      ' rpbAction_Log push it before generating their reports.
      go_FormStack.Push(Me)
   End Sub
   '------------------------------------------------------------------------------------------------------------------------
   Private Sub rpbPa_ClickLayout() Handles rpbPa.ClickLayout
      ' Uses the same report identifier as rpbPa_ClickRun but loads no record, and opens
      ' frmRpLayout without waiting so this handler returns at once.
      go_RpController = New clsRpController(RpIdentifier.rp10101, "**", 0, Nothing)
      Dim lo_Form As New frmRpLayout(go_RpController, True)
      lo_Form.Show()
      go_FormStack.Push(Me)
   End Sub
   '------------------------------------------------------------------------------------------------------------------------
   Private Sub chkPaInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPaInactive.CheckedChanged
      ' Each time the checkbox changes, the list is rebuilt through FillPa so that its contents
      ' follow the inactive setting.
      FillPa()
   End Sub
   '------------------------------------------------------------------------------------------------------------------------
   Private Sub FillAction()
      ' The Log, DD, WAIIF, Clean and SendMsg buttons are enabled only while a company is open,
      ' because most of their handlers use go_Company.Connection. The Utility and Time buttons are
      ' not changed here.
      rpbAction_Log.Enabled = go_Company.IsOpen
      rpbAction_DD.Enabled = go_Company.IsOpen
      rpbAction_WAIIF.Enabled = go_Company.IsOpen
      rpbAction_Clean.Enabled = go_Company.IsOpen
      rpbAction_SendMsg.Enabled = go_Company.IsOpen
   End Sub
#Region " rpbAction_Utility "
   '------------------------------------------------------------------------------------------------------------------------
   Private Sub rpbUtility_ClickRun() Handles rpbAction_Utility.ClickRun

      ' Terminate runs before the utility is started, so it has already run even when the start
      ' below fails and the warning is shown instead.
      clsCMain.Terminate()

      Dim lo_proc As New System.Diagnostics.Process

      ' The file name has no folder, so the process start looks for the program relative to the
      ' current directory or the system search path.
      lo_proc.StartInfo.FileName = "N06U.exe"
      lo_proc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
      ' When Start succeeds, End stops this application immediately and the utility keeps running
      ' alone. When Start throws, the Catch shows the warning and the sub returns normally.
      Try
         lo_proc.Start()
         End
      Catch
         MessageBox.Show("The utility program is not available.", "No Utility Program", MessageBoxButtons.OK, _
         MessageBoxIcon.Warning)
      End Try

   End Sub
#End Region
#Region " rpbAction_Clean "
   ''' <summary>
   ''' Deletes pay rows before their parent-level aPa rows, after a confirmation whose default
   ''' button is No, so pressing Enter cancels the purge.
   ''' </summary>
   Private Sub rpbAction_Clean_ClickRun() Handles rpbAction_Clean.ClickRun
      Dim ls_Message As String
      Dim lo_Result As DialogResult
      ls_Message = "This will permanently remove all payroll records that are marked as modified, voided, or deleted.  Is that really what you want to do?"
      lo_Result = System.Windows.Forms.MessageBox.Show(ls_Message, "Clean Payroll Records", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Warning, System.Windows.Forms.MessageBoxDefaultButton.Button2)

      ' A YesNo box returns only Yes or No, so any answer that is not No goes on to the deletes.
      If lo_Result = DialogResult.No Then Exit Sub

      Dim lo_Command As OleDbCommand
      lo_Command = New OleDbCommand
      lo_Command.Connection = go_Company.Connection
      ' Both statements run one after another on the shared connection. Rows whose Status equals 1
      ' are kept, and rows with every other Status value are removed from aPy and then from aPa.
      lo_Command.CommandText = "DELETE FROM aPy WHERE Status <> 1"
      lo_Command.ExecuteNonQuery()
      lo_Command.CommandText = "DELETE FROM aPa WHERE Status <> 1"
      lo_Command.ExecuteNonQuery()

      ' This message appears only after both deletes finish; an exception from either statement
      ' ends the sub before it is shown.
      ls_Message = "Inactive payroll records have been removed!"
      MessageBox.Show(ls_Message, "Clean Payroll Records", MessageBoxButtons.OK, MessageBoxIcon.Information)
   End Sub

#End Region

#Region " rpbAction_SendMsg "
   ''' <summary>
   ''' ShowDialog is modal, so this handler returns only after the email form has closed.
   ''' </summary>
   Private Sub rpbAction_SendMsg_ClickRun() Handles rpbAction_SendMsg.ClickRun
      Dim lo_Form As New frmTechSupport_Email
      lo_Form.ShowDialog()
   End Sub
#End Region
#Region " rpbAction_WAEmIIF "
   '********************************************************************************************************************************************************
   Private Sub rpbAction_WAEmIIF_ClickRun() Handles rpbAction_WAIIF.ClickRun
      ' For every paid pay record, net pay is recomputed as monetary income minus deductions paid
      ' by the individual. Any difference is added to the record's first WAStIIF-anchored
      ' deduction, and the record is saved.
      Dim lo_Command As OleDbCommand
      Dim lo_Da As OleDbDataAdapter
      Dim lo_Dt As New DataTable

      lo_Command = New OleDbCommand
      lo_Command.Connection = go_Company.Connection
      ' Only records whose Status equals psPaid are loaded, so modified or other records are never
      ' checked or changed.
      lo_Command.CommandText = "SELECT Id FROM aPy WHERE Status = " & CInt(cEnum.enumPyStatus.psPaid)

      lo_Da = New OleDbDataAdapter
      lo_Da.SelectCommand = lo_Command
      lo_Da.Fill(lo_Dt)

      Cursor.Current = Cursors.WaitCursor
      Dim l_Checked As Integer = 0
      Dim l_Updated As Integer = 0
      Dim l_Change As Decimal = 0
      ' The progress bar is sized to the row count and advanced once per row. With zero rows the
      ' loop is skipped and the summary reports 0 checked, 0 updated and a net change of 0.00.
      fMain.ProgressStart("Updating Pay Records", lo_Dt.Rows.Count)
      For Each lo_Dr As DataRow In lo_Dt.Rows
         l_Checked += 1
         fMain.ProgressUpdate(l_Checked, "")

         Dim l_TotalHrEx As Decimal = 0
         Dim lb_Updated As Boolean = False
         ' Each pay record is loaded fresh by its Id, so its income and deduction lists reflect
         ' the database at the time of the check.
         Dim lo_Py As New clsPy(CInt(lo_Dr("Id")), False)
         ' Example: monetary income of 1000, non-monetary income of 50 and individual deductions
         ' of 200 give a recomputed figure of 800; the 50 is skipped.
         For Each lo_PyInc As clsPyInc In lo_Py.IncAL
            If Not lo_PyInc.NonMonetary Then l_TotalHrEx += lo_PyInc.Amount
         Next
         For Each lo_PyDed As clsPyDed In lo_Py.DedAL
            If lo_PyDed.Payer = cEnum.DedPayer.Individual Then l_TotalHrEx -= lo_PyDed.Amount
         Next
         ' The comparison is exact on Decimal values, so even a one-cent difference starts the
         ' adjustment.
         If l_TotalHrEx <> lo_Py.NetPay Then
            For Each lo_PyDed As clsPyDed In lo_Py.DedAL
               ' Continuing the example, with NetPay at 795 the difference 800 - 795 = 5 is added
               ' to this deduction's Amount. If that deduction is paid by the individual,
               ' recomputing would now give 795. Only the first matching deduction is changed,
               ' because Exit For stops the search.
               If lo_PyDed.Anchor = cEnum.DedAnchor.WAStIIF Then
                  With lo_PyDed
                     .Amount += l_TotalHrEx - lo_Py.NetPay
                  End With
                  ' l_Change adds up signed differences, so adjustments of +5 and -3 across two
                  ' records give a net change of 2.
                  l_Change += l_TotalHrEx - lo_Py.NetPay
                  l_Updated += 1
                  lb_Updated = True
                  Exit For
               End If
            Next
         End If
         ' A record is saved only when a WAStIIF deduction was adjusted. A mismatch on a record
         ' with no such deduction is neither saved nor counted as updated.
         If lb_Updated Then lo_Py.Save()
      Next
      fMain.ProgressEnd()
      Cursor.Current = Cursors.Default

      Dim ls_Message As String
      ls_Message = "Update Complete!" & vbNewLine & vbNewLine
      ls_Message = ls_Message & "Records Checked: " & l_Checked & "." & vbNewLine
      ls_Message = ls_Message & "Records Updated: " & l_Updated & "." & vbNewLine
      ' Format with "0.00" always prints two decimals, so a net change of 2 shows as "2.00".
      ls_Message = ls_Message & "Net Change: " & Format(l_Change, "0.00")
      MessageBox.Show(ls_Message, "Washington State IIF Update", MessageBoxButtons.OK, MessageBoxIcon.Information)
   End Sub

#End Region
#Region " rpbAction_DD "
   ''' <summary>
   ''' Checks every employee, ordered by last name, for direct-deposit entries that share a
   ''' ListPosition. It fixes what it can and reports the totals and the employees still flagged in
   ''' report rp10200.
   ''' </summary>
   Private Sub rpbAction_DD_ClickRun() Handles rpbAction_DD.ClickRun
      Cursor.Current = Cursors.WaitCursor
      Dim Updated As Boolean
      Dim l_Checked As Integer = 0
      Dim l_ListPos As Integer
      Dim lo_Command As OleDbCommand
      Dim lo_Da As OleDbDataAdapter
      Dim lo_Dt As DataTable
      Dim lo_Dr As DataRow
      Dim lo_Em As clsEm
      Dim lo_EmDD1 As clsEmDD
      Dim lo_EmDD2 As clsEmDD
      Dim lo_LogType As New clsRpTS_Log.TSLogType
      Dim lo_LogItem As clsRpTS_Log.TSLogItemType

      lo_LogType.Items = New ArrayList
      lo_Command = New OleDbCommand
      lo_Command.Connection = go_Company.Connection
      lo_Command.CommandText = "SELECT Id FROM aEm ORDER BY LastName"
      lo_Da = New OleDbDataAdapter
      lo_Da.SelectCommand = lo_Command
      lo_Dt = New DataTable
      lo_Da.Fill(lo_Dt)
      l_Checked = 0
      lo_LogType.TotalCount = 0
      lo_LogType.TotalBad = 0
      lo_LogType.TotalFixed = 0
      fMain.ProgressStart("Checking Employee Setup:", lo_Dt.Rows.Count)
      For Each lo_Dr In lo_Dt.Rows
         l_Checked += 1
         lo_LogType.TotalCount += 1
         fMain.ProgressUpdate(l_Checked, "")

         ' The employee is loaded with True so that DDAL holds its direct-deposit entries for the
         ' comparison and for the Save below.
         lo_Em = New clsEm(CInt(lo_Dr("Id")), True)
         Updated = False
         ' With one entry or none there is nothing to compare, so the employee is counted but
         ' never flagged.
         If lo_Em.DDAL.Count > 1 Then
            For Each lo_EmDD1 In lo_Em.DDAL
               l_ListPos = lo_EmDD1.ListPosition
               For Each lo_EmDD2 In lo_Em.DDAL
                  ' Comparing Ids keeps an entry from matching itself. For example, entries with
                  ' Ids 7 and 9 that both sit at the same position set Updated. The Exit For
                  ' leaves only the inner loop, but Updated stays True once it has been set.
                  If lo_EmDD2.ListPosition = lo_EmDD1.ListPosition And Not lo_EmDD2.Id = lo_EmDD1.Id Then
                     Updated = True
                     Exit For
                  End If
               Next
            Next
         End If
         If Updated Then
            lo_LogType.TotalBad += 1
            ' Automatic repair is tried only when there are exactly two entries. Every entry whose
            ' Rate equals -1 is moved to the Third position. When at least one is moved, the
            ' employee counts as fixed and is saved.
            If lo_Em.DDAL.Count = 2 Then
               For Each lo_EmDD1 In lo_Em.DDAL
                  If lo_EmDD1.Rate = -1 Then
                     lo_EmDD1.ListPosition = DdPosition.Third
                     Updated = False
                  End If
               Next
               If Not Updated Then
                  lo_LogType.TotalFixed += 1
                  lo_Em.Save()
               End If

            End If
            ' Employees still flagged, either because they have more than two entries or because
            ' neither entry has a Rate of -1, get a log line with their name in last-first order
            ' and their status.
            If Updated Then
               ' A new item is created for each flagged employee before its fields are set and it
               ' is added to Items.
               Dim lo_LogItem1 As New clsRpTS_Log.TSLogItemType
               lo_LogItem = lo_LogItem1
               lo_LogItem.Name = lo_Em.Name.FormattedAs(FormatName.LastFirst)
               lo_LogItem.Status = lo_Em.Status
               lo_LogType.Items.Add(lo_LogItem)
            End If
         End If
      Next
      fMain.ProgressEnd()
      Cursor.Current = Cursors.Default
      ' Unlike rpbPa_ClickRun, the form is pushed before the report is generated. The report
      ' receives lo_LogType with its three totals and its list of flagged employees.
      go_FormStack.Push(Me)
      go_RpController = New clsRpController(RpIdentifier.rp10200, "**", 0, Nothing)
      go_RpController.Generate(lo_LogType)
      go_RpController.Display()
   End Sub
#End Region
#Region " rpbAction_Time "
   '------------------------------------------------------------------------------------------------------------------------
   Private Sub rpbAction_Time_ClickRun() Handles rpbAction_Time.ClickRun
      ' Any exception from the delete is caught and shown with its message, so this handler never
      ' throws to the caller.
      Try
         Dim lo_Command As OleDbCommand

         lo_Command = New OleDbCommand
         lo_Command.Connection = go_Company.Connection
         ' The join removes timesheet rows in aTm whose parent aPy row has psModified status, and
         ' leaves the aPy rows themselves in place.
         lo_Command.CommandText = "DELETE aTm.* FROM aPy INNER JOIN aTm ON aPy.Id = aTm.IdPy WHERE aPy.Status = " & CInt(cEnum.enumPyStatus.psModified)
         lo_Command.ExecuteNonQuery()

         MessageBox.Show("Timesheet data associated with modified payroll records removed", "Timesheet Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
      Catch E As Exception
         MessageBox.Show("Timesheet data could not be removed: " & E.Message, "Timesheet Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try


   End Sub
#End Region
#Region " rpbAction_Log "
   '------------------------------------------------------------------------------------------------------
   '       Purpose:  Setting Log options
   '------------------------------------------------------------------------------------------------------
   Private Sub rpbAction_Log_ClickSetup() Handles rpbAction_Log.ClickSetup
      ' The log is cleared only when OK is chosen; Cancel, or closing the box, leaves it as it is.
      If MessageBox.Show("Clear Log?", "Log", MessageBoxButtons.OKCancel) = DialogResult.OK Then
         clsSpLog.Clear()
      End If
   End Sub
   '------------------------------------------------------------------------------------------------------
   '       Purpose:  Displaying the Log
   '------------------------------------------------------------------------------------------------------
   Private Sub rpbAction_Log_ClickRun() Handles rpbAction_Log.ClickRun
      ' Generate is called with no argument here, unlike the other reports in this document, which
      ' pass a record or log data.
      go_FormStack.Push(Me)
      go_RpController = New clsRpController(RpIdentifier.rp10201, "**", 0, Nothing)
      go_RpController.Generate()
      go_RpController.Display()
   End Sub

#End Region

#Region " Form W-2 Calibration "
   ''' <summary>
   ''' The list shows each cListItem's Display text and carries a FormType in Id, which
   ''' btnForms_Click reads to choose the page drawer. Every entry added here has a matching Case
   ''' there.
   ''' </summary>
   Private Sub FillForms()
      ' Clearing first means a second call rebuilds the list instead of adding a duplicate of
      ' every entry.
      Me.lstForms.Items.Clear()
      Me.lstForms.DisplayMember = "Display"
      Me.lstForms.Items.Add(New cListItem("Form W-2 Copy A", FormType.W2CopyA))
      Me.lstForms.Items.Add(New cListItem("Form W-2 Copy B, 2-Up", FormType.W2CopyB2Up))
      Me.lstForms.Items.Add(New cListItem("Form W-2 Copy C, 2-Up", FormType.W2CopyC2Up))
      Me.lstForms.Items.Add(New cListItem("Form W-2 Copy D, 2-Up", FormType.W2CopyD2Up))
      Me.lstForms.Items.Add(New cListItem("Form W-2 Copy 1, 2-Up", FormType.W2Copy12Up))
      Me.lstForms.Items.Add(New cListItem("Form W-2 Copy 2, 2-Up", FormType.W2Copy22Up))
      Me.lstForms.Items.Add(New cListItem("Form W-2 Copy B, 2-Up, Reverse", FormType.W2CopyB2UpR))
      Me.lstForms.Items.Add(New cListItem("Form W-2 Copy C, 2-Up, Reverse", FormType.W2CopyC2UpR))
      Me.lstForms.Items.Add(New cListItem("Form W-2 Copy D, 2-Up, Reverse", FormType.W2CopyD2UpR))
      Me.lstForms.Items.Add(New cListItem("Form W-2 4-Up, Employee Copy", FormType.W2CEmp4Up))
      Me.lstForms.Items.Add(New cListItem("Form W-2 4-Up, Company Copy", FormType.W2CCo4Up))
      Me.lstForms.Items.Add(New cListItem("Form W-3", FormType.W3))
      Me.lstForms.Items.Add(New cListItem("Form WH-347", FormType.WH347))
      Me.lstForms.Items.Add(New cListItem("Form WH-347 Certification Page", FormType.WH347Cert))
      Me.lstForms.Items.Add(New cListItem("Form 940 Page 1", FormType.F940P1))
      Me.lstForms.Items.Add(New cListItem("Form 940 Page 1 with Voucher", FormType.F940P1V))
      Me.lstForms.Items.Add(New cListItem("Form 940 Page 2", FormType.F940P2))
      Me.lstForms.Items.Add(New cListItem("Form 940-EZ", FormType.F940EZ))
      Me.lstForms.Items.Add(New cListItem("Form 940-EZ with Voucher", FormType.F940EZV))
      Me.lstForms.Items.Add(New cListItem("Form 941 Page 1", FormType.F941P1))
      Me.lstForms.Items.Add(New cListItem("Form 941 Page 2", FormType.F941P2))
      Me.lstForms.Items.Add(New cListItem("Form 941-V", FormType.F941V))
      Me.lstForms.Items.Add(New cListItem("Form 941 Schedule B", FormType.F941SB))
      Me.lstForms.Items.Add(New cListItem("Form 943", FormType.F943))
      Me.lstForms.Items.Add(New cListItem("Form 943 with Voucher", FormType.F943V))
      Me.lstForms.Items.Add(New cListItem("Form 943-A Page 1", FormType.F943AP1))
      Me.lstForms.Items.Add(New cListItem("Form 943-A Page 2", FormType.F943AP2))
      Me.lstForms.Items.Add(New cListItem("Form 945", FormType.F945))
      Me.lstForms.Items.Add(New cListItem("Form 945-V", FormType.F945V))
      Me.lstForms.Items.Add(New cListItem("Form 945-A Page 1", FormType.F945AP1))
      Me.lstForms.Items.Add(New cListItem("Form 945-A Page 2", FormType.F945AP2))
      Me.lstForms.Items.Add(New cListItem("Form 1040, Schedule H, Page 1", FormType.ScheduleHP1))
      Me.lstForms.Items.Add(New cListItem("Form 1040, Schedule H, Page 2", FormType.ScheduleHP2))

      Me.lstForms.Items.Add(New cListItem("Form 1099-MISC Copy B", FormType.F1099MiscB))
      Me.lstForms.Items.Add(New cListItem("Form 1099-MISC Copy C", FormType.F1099MiscC))
      Me.lstForms.Items.Add(New cListItem("Form 1099-MISC Copy 1", FormType.F1099Misc1))
      Me.lstForms.Items.Add(New cListItem("Form 1099-MISC Copy 2", FormType.F1099Misc2))
      Me.lstForms.Items.Add(New cListItem("Form 1099-MISC Copy B, Reverse", FormType.F1099MiscBR))
      Me.lstForms.Items.Add(New cListItem("Form 1099-MISC Copy C, Reverse", FormType.F1099MiscCR))
      Me.lstForms.Items.Add(New cListItem("Form 1099-DIV Copy B", FormType.F1099divB))
      Me.lstForms.Items.Add(New cListItem("Form 1099-DIV Copy C", FormType.F1099divC))
      Me.lstForms.Items.Add(New cListItem("Form 1099-DIV Copy B, Reverse", FormType.F1099divBR))
      Me.lstForms.Items.Add(New cListItem("Form 1099-DIV Copy C, Reverse", FormType.F1099divCR))
      Me.lstForms.Items.Add(New cListItem("Form 1099-INT Copy B", FormType.F1099intB))
      Me.lstForms.Items.Add(New cListItem("Form 1099-INT Copy C", FormType.F1099intC))
      Me.lstForms.Items.Add(New cListItem("Form 1099-INT Copy B, Reverse", FormType.F1099intBR))
      Me.lstForms.Items.Add(New cListItem("Form 1099-INT Copy C, Reverse", FormType.F1099intCR))
      Me.lstForms.Items.Add(New cListItem("Form 1099-R Copy B", FormType.F1099rB))
      Me.lstForms.Items.Add(New cListItem("Form 1099-R Copy C", FormType.F1099rC))
      Me.lstForms.Items.Add(New cListItem("Form 1099-R Copy D", FormType.F1099rD))
      Me.lstForms.Items.Add(New cListItem("Form 1099-R Copy 1", FormType.F1099r1))
      Me.lstForms.Items.Add(New cListItem("Form 1099-R Copy 2", FormType.F1099r2))
      Me.lstForms.Items.Add(New cListItem("Form 1099-R Copy B, Reverse", FormType.F1099rBR))
      Me.lstForms.Items.Add(New cListItem("Form 1099-R Copy C, Reverse", FormType.F1099rCR))
      Me.lstForms.Items.Add(New cListItem("Form 1099-R Copy D, Reverse", FormType.F1099rDR))
      Me.lstForms.Items.Add(New cListItem("Form 4804", FormType.F4804AppICop4))
      ' Selecting the first entry, Form W-2 Copy A, means btnForms_Click always finds a selected
      ' item once this has run.
      Me.lstForms.SelectedIndex = 0
      ' The flag is set only after the list is complete, and records that FillForms has populated
      ' lstForms.
      Me.mb_FormsFilled = True
   End Sub
   '------------------------------------------------------------------------------------------------------------------------
   Private Sub btnForms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForms.Click
      ' A new PrintDocument is created on each click, so handlers attached by an earlier click
      ' never carry over to this job.
      Dim lo_DocPrinting As New System.Drawing.Printing.PrintDocument

      ' The cast needs FillForms to have run, so that SelectedItem holds a cListItem whose Id is
      ' one of the FormType values matched below.
      Select Case CType(Me.lstForms.SelectedItem, cListItem).Id
         Case FormType.W2CopyA
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.FormW2_A_Print)
         Case FormType.W2CopyB2Up
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.FormW2_B_Print)
         Case FormType.W2CopyC2Up
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.FormW2_C_Print)
         Case FormType.W2CopyD2Up
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.FormW2_D_Print)
         Case FormType.W2Copy12Up
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.FormW2_1_Print)
         Case FormType.W2Copy22Up
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.FormW2_2_Print)
         Case FormType.W2CopyB2UpR
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.FormW2_B_Reverse_Print)
         Case FormType.W2CopyC2UpR
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.FormW2_C_Reverse_Print)
         Case FormType.W2CopyD2UpR
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.FormW2_D_Reverse_Print)
         Case FormType.W2CEmp4Up
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.FormW2_4Up_Em_Print)
         Case FormType.W2CCo4Up
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.FormW2_4Up_Co_Print)
         Case FormType.W3
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.FormW3_Print)
         Case FormType.WH347
            ' WH-347 pages print landscape. QueryPageSettings fires before each page, so the
            ' orientation is set before PrintPage draws; Mono lays the document's pages out on
            ' its default page settings alone, so those are turned to landscape too.
            lo_DocPrinting.DefaultPageSettings.Landscape = True
            AddHandler lo_DocPrinting.QueryPageSettings, New QueryPageSettingsEventHandler(AddressOf Me.SetLandscape)
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.FormWH347_Print)
         Case FormType.WH347Cert
            ' The certification page uses the same landscape setup as the WH-347 case above,
            ' through both the default page settings and the per-page handler.
            lo_DocPrinting.DefaultPageSettings.Landscape = True
            AddHandler lo_DocPrinting.QueryPageSettings, New QueryPageSettingsEventHandler(AddressOf Me.SetLandscape)
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.FormWH347_CertificationPage_Print)

         Case FormType.F940P1
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form940_1_Print)
         Case FormType.F940P1V
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form940_1_Voucher_Print)
         Case FormType.F940P2
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form940_2_Print)
         Case FormType.F940EZ
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form940EZ_Print)
         Case FormType.F940EZV
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form940EZ_Voucher_Print)

         Case FormType.F941P1
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form941_1_Print)
         Case FormType.F941P2
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form941_2_Print)
         Case FormType.F941SB
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form941_ScheduleB_Print)
         Case FormType.F941V
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form941_Voucher_Print)

         Case FormType.F943
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form943_Print)
         Case FormType.F943V
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form943_Voucher_Print)
         Case FormType.F943AP1
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form943A_1_Print)
         Case FormType.F943AP2
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form943A_2_Print)

         Case FormType.F945
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form945_Print)
         Case FormType.F945V
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form945_Voucher_Print)
         Case FormType.F945AP1
            ' The 945-A pages print landscape: the orientation is set before the page is begun.
            lo_DocPrinting.DefaultPageSettings.Landscape = True
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form945A_1_Print)
         Case FormType.F945AP2
            ' Like Page 1, Page 2 sets only the default page settings and attaches no
            ' QueryPageSettings handler.
            lo_DocPrinting.DefaultPageSettings.Landscape = True
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form945A_2_Print)

         Case FormType.F1099MiscB
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form1099MISC_B_Print)
         Case FormType.F1099MiscC
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form1099MISC_C_Print)
         Case FormType.F1099Misc1
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form1099MISC_1_Print)
         Case FormType.F1099Misc2
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form1099MISC_2_Print)
         Case FormType.F1099MiscBR
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form1099MISC_B_Reverse_Print)
         Case FormType.F1099MiscCR
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form1099MISC_C_Reverse_Print)

         Case FormType.F1099divB
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form1099DIV_B_Print)
         Case FormType.F1099divC
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form1099DIV_C_Print)
         Case FormType.F1099divBR
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form1099DIV_B_Reverse_Print)
         Case FormType.F1099divCR
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form1099DIV_C_Reverse_Print)

         Case FormType.F1099intB
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form1099INT_B_Print)
         Case FormType.F1099intC
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form1099INT_C_Print)
         Case FormType.F1099intBR
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form1099INT_B_Reverse_Print)
         Case FormType.F1099intCR
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form1099INT_C_Reverse_Print)

         Case FormType.F1099rB
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form1099R_B_Print)
         Case FormType.F1099rC
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form1099R_C_Print)
         Case FormType.F1099rD
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form1099R_D_Print)
         Case FormType.F1099r1
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form1099R_1_Print)
         Case FormType.F1099r2
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form1099R_2_Print)
         Case FormType.F1099rBR
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form1099R_B_Reverse_Print)
         Case FormType.F1099rCR
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form1099R_C_Reverse_Print)
         Case FormType.F1099rDR
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form1099R_D_Reverse_Print)

         Case FormType.ScheduleHP1
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.ScheduleH_1_Print)
         Case FormType.ScheduleHP2
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.ScheduleH_2_Print)

         Case FormType.F4804AppICop4
            AddHandler lo_DocPrinting.PrintPage, New PrintPageEventHandler(AddressOf Me.Form4804_Print)
      End Select

      ' Print raises QueryPageSettings and then PrintPage for each page. Because every drawing
      ' handler shown sets HasMorePages to False, each job prints one page.
      lo_DocPrinting.Print()
   End Sub
#Region " SetLandscape "
   '------------------------------------------------------------------------------------------------------------------------
   '       Purpose:  Selects the landscape page orientation
   '------------------------------------------------------------------------------------------------------------------------

   Private Sub SetLandscape(ByVal sender As Object, ByVal e As QueryPageSettingsEventArgs)
      ' Only the WH-347 and its certification page attach this handler; every other form but the
      ' 945-A pages, which btnForms_Click turns to landscape, keeps the printer's default orientation.
      e.PageSettings.Landscape = True
   End Sub
#End Region
#Region " FORM W-2 - COPY A "
   '------------------------------------------------------------------------------------------------------------------------
   Private Sub FormW2_A_Print(ByVal sender As Object, ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
      ' Draws two copies of W-2 Copy A on one page at the same x of 25. The copies sit at y 35 and
      ' 585, which is 550 units apart, or 5.5 inches in the printer's default hundredth-of-an-inch
      ' page unit.
      Dim lo_Gr As System.Drawing.Graphics
      Dim lo_P As System.Drawing.Point

      lo_Gr = PArgs.Graphics
      lo_P = New System.Drawing.Point(25, 35)
      ' The literal "2006" is passed as the third argument to every W-2 drawing call in this
      ' document.
      clsFormW2.DrawFormW2_CopyA(lo_Gr, lo_P, "2006")

      ' PArgs.Graphics returns the same surface as before, so only the origin point changes for
      ' the lower copy.
      lo_Gr = PArgs.Graphics
      lo_P = New System.Drawing.Point(25, 585)
      clsFormW2.DrawFormW2_CopyA(lo_Gr, lo_P, "2006")

      ' Setting HasMorePages to False ends the print job after this one page.
      PArgs.HasMorePages = False
   End Sub

#End Region
#Region " FORM W-2 - COPY B "
   '------------------------------------------------------------------------------------------------------------------------
   Private Sub FormW2_B_Print(ByVal sender As Object, ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
      ' Draws the two-up Copy B layout twice, with the lower copy 550 units below the upper one at
      ' the same x of 25.
      Dim lo_Gr As System.Drawing.Graphics
      Dim lo_P As System.Drawing.Point

      lo_Gr = PArgs.Graphics
      lo_P = New System.Drawing.Point(25, 35)
      clsFormW2.DrawFormW2_CopyB_2Up(lo_Gr, lo_P, "2006")

      lo_Gr = PArgs.Graphics
      lo_P = New System.Drawing.Point(25, 585)
      clsFormW2.DrawFormW2_CopyB_2Up(lo_Gr, lo_P, "2006")


      ' No further page is requested, so printing stops after this page.
      PArgs.HasMorePages = False
   End Sub

#End Region
#Region " FORM W-2 - COPY C "
   '------------------------------------------------------------------------------------------------------------------------
   Private Sub FormW2_C_Print(ByVal sender As Object, ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
      ' Copy C uses the same two origins, (25, 35) and (25, 585), as the other two-up W-2
      ' handlers, so their calibration output stacks in the same places.
      Dim lo_Gr As System.Drawing.Graphics
      Dim lo_P As System.Drawing.Point

      lo_Gr = PArgs.Graphics
      lo_P = New System.Drawing.Point(25, 35)
      clsFormW2.DrawFormW2_CopyC_2Up(lo_Gr, lo_P, "2006")

      lo_Gr = PArgs.Graphics
      lo_P = New System.Drawing.Point(25, 585)
      clsFormW2.DrawFormW2_CopyC_2Up(lo_Gr, lo_P, "2006")

      ' The job ends after this single page.
      PArgs.HasMorePages = False
   End Sub

#End Region
#Region " FORM W-2 - COPY D "
   '------------------------------------------------------------------------------------------------------------------------
   Private Sub FormW2_D_Print(ByVal sender As Object, ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
      ' Copy D is drawn at the upper origin and again at the lower one, filling both halves of the
      ' sheet.
      Dim lo_Gr As System.Drawing.Graphics
      Dim lo_P As System.Drawing.Point

      lo_Gr = PArgs.Graphics
      lo_P = New System.Drawing.Point(25, 35)
      clsFormW2.DrawFormW2_CopyD_2Up(lo_Gr, lo_P, "2006")

      lo_Gr = PArgs.Graphics
      lo_P = New System.Drawing.Point(25, 585)
      clsFormW2.DrawFormW2_CopyD_2Up(lo_Gr, lo_P, "2006")

      ' With HasMorePages False, PrintDocument stops after raising PrintPage once.
      PArgs.HasMorePages = False
   End Sub

#End Region
#Region " FORM W-2 - COPY 1 "
   '------------------------------------------------------------------------------------------------------------------------
   Private Sub FormW2_1_Print(ByVal sender As Object, ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
      ' Copy 1 follows the same two-up pattern: an upper copy at y 35 and a lower copy at y 585.
      Dim lo_Gr As System.Drawing.Graphics
      Dim lo_P As System.Drawing.Point

      lo_Gr = PArgs.Graphics
      lo_P = New System.Drawing.Point(25, 35)
      clsFormW2.DrawFormW2_Copy1_2Up(lo_Gr, lo_P, "2006")

      lo_Gr = PArgs.Graphics
      lo_P = New System.Drawing.Point(25, 585)
      clsFormW2.DrawFormW2_Copy1_2Up(lo_Gr, lo_P, "2006")

      ' Only one page is printed for this copy.
      PArgs.HasMorePages = False
   End Sub

#End Region
#Region " FORM W-2 - COPY 2 "
   '------------------------------------------------------------------------------------------------------------------------
   Private Sub FormW2_2_Print(ByVal sender As Object, ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
      ' Copy 2 is drawn twice on one page at the same offsets as the other two-up W-2 copies, so a
      ' change to one offset would shift only this copy.
      Dim lo_Gr As System.Drawing.Graphics
      Dim lo_P As System.Drawing.Point

      lo_Gr = PArgs.Graphics
      lo_P = New System.Drawing.Point(25, 35)
      clsFormW2.DrawFormW2_Copy2_2Up(lo_Gr, lo_P, "2006")

      lo_Gr = PArgs.Graphics
      lo_P = New System.Drawing.Point(25, 585)
      clsFormW2.DrawFormW2_Copy2_2Up(lo_Gr, lo_P, "2006")

      ' Printing ends after this page because no further page is requested.
      PArgs.HasMorePages = False
   End Sub

#End Region

#End Region
End Class
