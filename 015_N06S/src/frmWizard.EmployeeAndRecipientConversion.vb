' Builds records in the new company from an older program's data: employees are read from the old
' database's Em table through mo_OldCNN, and recipients are re-read from the new company's aRc
' table and updated in place. For each row, both routines turn the old status into a new Status,
' or skip the row, using the converter's Inactive and Archive choices or a per-row dialog. The
' employee routine saves the new clsEm first so that its new Id can be handed to the leave,
' income, deduction, direct-deposit and education routines. mo_OldCNN must stay open until those
' calls finish. Both routines keep a running count on the same progress line in txtCoConvert.
Imports System.Data.OleDb
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum

Partial Public Class frmWizard
    Inherits System.Windows.Forms.Form

#Region "Program Specific Wizards"

    ''' <summary>
    ''' Converts every row of the old Em table into a saved clsEm. Lookup tables in the new company
    ''' (aDp, aJ1 to aJ3) must already hold the old ids in their SId column. mo_OldCNN must be
    ''' closed when this starts, because the method opens it and closes it itself.
    ''' </summary>
    Private Sub Convert_Employees_Solvino()
        ' bTransfer and iStatus are set again for each row by the status Select below. When a row
        ' is skipped, iStatus is left stale but is not read.
        Dim bTransfer As Boolean
        Dim iStatus As Status
        ' Holds one leave slot's four values at a time; they are overwritten for slots 1, 2 and 3
        ' in turn.
        Dim dLvBeginningBalance, dLvEarnPerPeriod, dLvMaxBalance, dLvMaxCarryOver As Decimal

        Dim i As Integer = 0
        txtCoConvert.Text = txtCoConvert.Text & "Processing Employees: "
        ' Marks where the count starts, so each row replaces only the digits after "Processing
        ' Employees: " instead of appending more.
        Dim iPosition As Integer = txtCoConvert.Text.Length

        Dim iIdDefault As Integer
        ' Old id of the default employee, read from the old company file with "0" as the fallback.
        ' When a converted employee's old Id matches it, the new Id is saved as the default.
        iIdDefault = CInt(modConSolvino_OLDRoutines.fs_file_coRead("Identification", "Default Employee", "0", mo_Converter.OLD_CFileName))
        ' The old payroll account number from the company file is turned into the new check
        ' account's Id once, then given to every employee.
        Dim iIdAcctPayroll As Integer = RenbeTix.Check.cCkAct.GetId(go_Company.Connection, CInt(modConSolvino_OLDRoutines.fs_file_coRead("Check Setup", "Payroll Account", "1", mo_Converter.OLD_CFileName)))

        ' Opened here and kept open through the loop, because the Leave, Income, Deductions and
        ' DirectDeposit calls read from this same connection.
        mo_OldCNN.Open()

        Dim selectEmployeesCommand As New OleDbCommand
        selectEmployeesCommand.Connection = mo_OldCNN
        selectEmployeesCommand.CommandText = "SELECT * FROM Em"
        Dim ad As New OleDbDataAdapter
        ad.SelectCommand = selectEmployeesCommand
        Dim dt As New DataTable
        ' All old employees are loaded into memory before any are written, so the old table is
        ' read only once.
        ad.Fill(dt)

        For Each dr As DataRow In dt.Rows
            ' The formatted name is used only to label the StopAndAsk dialog.
            Dim sEmName As String = cGen.FormatName(FormatName.First_Middle_Last, CStr(dr("FirstName")).Trim, CStr(dr("MiddleInitial")).Trim, CStr(dr("LastName")).Trim, "", "")

            ' Old status codes: 0 is active, 1 follows the converter's Inactive choice, 2 follows
            ' its Archive choice, and any other value is copied as active.
            Select Case CInt(dr("Status"))
                Case 0
                    bTransfer = True
                    iStatus = Status.Active
                Case 1
                    Select Case mo_Converter.Inactive
                        Case SEnums.ppInactive.CopyActive
                            bTransfer = True
                            iStatus = Status.Active
                        Case SEnums.ppInactive.CopyArchive
                            bTransfer = True
                            iStatus = Status.Archive
                        Case SEnums.ppInactive.CopyInactive
                            bTransfer = True
                            iStatus = Status.Inactive
                        Case SEnums.ppInactive.DontCopy
                            bTransfer = False
                        Case SEnums.ppInactive.StopAndAsk
                            ' The dialog's button results map as follows: OK gives Active, Retry
                            ' gives Inactive, Abort gives Archive and Cancel skips the employee.
                            ' Any other result, such as closing the window, gives Inactive.
                            Dim f As New frmWizardEmInactive(Status.Inactive, sEmName, ProgramMode.Payroll)
                            Select Case f.ShowDialog(Me)
                                Case System.Windows.Forms.DialogResult.OK
                                    bTransfer = True
                                    iStatus = Status.Active
                                Case System.Windows.Forms.DialogResult.Retry
                                    bTransfer = True
                                    iStatus = Status.Inactive
                                Case System.Windows.Forms.DialogResult.Abort
                                    bTransfer = True
                                    iStatus = Status.Archive
                                Case System.Windows.Forms.DialogResult.Cancel
                                    bTransfer = False
                                Case Else
                                    bTransfer = True
                                    iStatus = Status.Inactive
                            End Select
                    End Select
                Case 2
                    Select Case mo_Converter.Archive
                        Case SEnums.ppInactive.CopyActive
                            bTransfer = True
                            iStatus = Status.Active
                        Case SEnums.ppInactive.CopyArchive
                            bTransfer = True
                            iStatus = Status.Archive
                        Case SEnums.ppInactive.CopyInactive
                            bTransfer = True
                            iStatus = Status.Inactive
                        Case SEnums.ppInactive.DontCopy
                            bTransfer = False
                        Case SEnums.ppInactive.StopAndAsk
                            ' Same button mapping as for inactive employees; only the status the
                            ' dialog starts from differs.
                            Dim f As New frmWizardEmInactive(Status.Archive, sEmName, ProgramMode.Payroll)
                            Select Case f.ShowDialog(Me)
                                Case System.Windows.Forms.DialogResult.OK
                                    bTransfer = True
                                    iStatus = Status.Active
                                Case System.Windows.Forms.DialogResult.Retry
                                    bTransfer = True
                                    iStatus = Status.Inactive
                                Case System.Windows.Forms.DialogResult.Abort
                                    bTransfer = True
                                    iStatus = Status.Archive
                                Case System.Windows.Forms.DialogResult.Cancel
                                    bTransfer = False
                                Case Else
                                    bTransfer = True
                                    iStatus = Status.Inactive
                            End Select
                    End Select
                Case Else
                    bTransfer = True
                    iStatus = Status.Active
            End Select
            ' Counts every row, including skipped ones, so the progress figure matches how many
            ' old rows have been examined.
            i += 1

            If bTransfer Then
                Dim o As New clsEm
                ' The old Id is kept because the leave, income, deduction and direct-deposit
                ' routines look up the old child rows by it.
                Dim iIdEmOLD As Integer = CInt(dr("Id"))
                o.ListPosition = CInt(dr("Order"))
                o.Status = iStatus

                '1.	Employee Name.   
                o.Name.Last = CStr(dr("LastName")).Trim
                o.Name.First = CStr(dr("FirstName")).Trim
                o.Name.Middle = CStr(dr("MiddleInitial")).Trim

                '3.	Employee SSAN.   
                o.SSAN = CStr(dr("SSAN")).Trim

                '4.	Employee Number. No related field by name in Solvino (N20_Default)
                o.EmNumber = CStr(dr("Number")).Trim

                '5.	Employee Address.
                o.Address.Street1 = CStr(dr("Address1")).Trim
                o.Address.Street2 = CStr(dr("Address2")).Trim
                o.Address.City = CStr(dr("City")).Trim
                o.Address.State = CStr(dr("State"))
                o.Address.PostalCode = CStr(dr("ZipCode")).Trim
                o.Address.Country = CStr(dr("Country")).Trim
                ' Turns on country display only when a country was stored; a blank country leaves
                ' IncludeCountry as the new object has it.
                If o.Address.Country.Length > 0 Then o.Address.IncludeCountry = True
                o.Address.CountryCode = CStr(dr("CountryCode")).Trim
                ' Only a Foreign value of exactly 1 turns on the country code; any other value
                ' leaves it unchanged.
                If CInt(dr("Foreign")) = 1 Then o.Address.UseCountryCode = True

                '6.	Employee Telephone.
                o.HomePhone = CStr(dr("Telephone")).Trim

                '7.	Employee Personal.  
                'NOTE:  Ship has two contacts and a single contact.
                o.SpouseName = CStr(dr("Spouse")).Trim
                o.EmergencyPhone = CStr(dr("Emergency")).Trim
                o.ContactName = CStr(dr("Contact")).Trim

                '8.	Employee E-Mail.  
                o.EMailAddress = CStr(dr("EMail")).Trim

                'I.	Employee Personal.
                'II.	Employee Job.
                'III.	Employee Income. calls Income Routine which also reviews deductions.
                'IV.	Employee Deduction
                'II.	Employee Job.
                '10.	Library – Employment Status. This no longer exists.
                '11.	Library – Employee Pay Class. This no longer exists
                '12.	Library – Employee Groups.
                '13.	Library – Employee Type.  This no longer exists
                '14.	Library – Employee Schedule. Doesn’t exist
                '15.	Library – Employee Department
                '16.	Library – Employee Shift
                '17.	Library – Employee EIC
                '1.	Employee Name.   


                '3.	Employee SSAN.   
                '4.	Employee Number. No related field by name in Solvino (N20_Default)
                '5.	Employee Address. 
                '6.	Employee Telephone. 
                '7.	Employee Personal.  
                o.DateOfBirth = CDate(dr("BirthDate"))
                ' The 12/30/1899 value is treated as a blank date and changed to 1/1/1753, which
                ' this routine uses everywhere to mean "no date". The same rule is applied to the
                ' hire, raise and evaluation dates below.
                If o.DateOfBirth = #12/30/1899# Then
                    o.DateOfBirth = #1/1/1753#
                End If
                o.Race = CStr(dr("Race")).Trim
                o.Sex = CStr(dr("Sex"))
                '8.	Employee E-Mail.  
                'I.	Employee Personal.
                'II.	Employee Job.
                o.JobTitle = CStr(dr("JobTitle")).Trim
                o.Badge = CStr(dr("Badge")).Trim
                o.DateHired = CDate(dr("HireDate"))
                If o.DateHired = #12/30/1899# Then
                    o.DateHired = #1/1/1753#
                End If
                o.DateRaise = CDate(dr("RaiseDate"))
                If o.DateRaise = #12/30/1899# Then
                    o.DateRaise = #1/1/1753#
                End If
                o.DateEval = CDate(dr("EvalDate"))
                If o.DateEval = #12/30/1899# Then
                    o.DateEval = #1/1/1753#
                End If
                ' Every converted employee gets the single payroll account found before the loop.
                o.IdCkAct = iIdAcctPayroll
                'III.	Employee Income.
                'IV.	Employee Deduction
                Dim dTermDate As Date = CDate(dr("TermDate"))
                ' Either blank sentinel means the employee was never terminated. For example, a
                ' TermDate of 3/15/2010 sets IsTerminated and keeps that date, while 12/30/1899
                ' clears both.
                If dTermDate = #1/1/1753# Or dTermDate = #12/30/1899# Then
                    o.IsTerminated = False
                    o.DateTerminated = #1/1/1753#
                Else
                    o.IsTerminated = True
                    o.DateTerminated = dTermDate
                End If
                o.TerminationReason = CStr(dr("TermReason"))

                Dim s1, s2 As String
                Dim n As Short

                ' The old Frequency is the number of pay periods per year. For example, 26 becomes
                ' BiWeekly and 12 becomes Monthly, while a value with no match, such as 13, falls
                ' back to Weekly.
                Select Case CInt(dr("Frequency"))
                    Case 1
                        o.Frequency = Frequency.Annually
                    Case 2
                        o.Frequency = Frequency.SemiAnnually
                    Case 4
                        o.Frequency = Frequency.Quarterly
                    Case 12
                        o.Frequency = Frequency.Monthly
                    Case 24
                        o.Frequency = Frequency.SemiMonthly
                    Case 26
                        o.Frequency = Frequency.BiWeekly
                    Case 52
                        o.Frequency = Frequency.Weekly
                    Case 365
                        o.Frequency = Frequency.Daily
                    Case Else
                        o.Frequency = Frequency.Weekly
                End Select

                s2 = CStr(dr("Groups"))
                ' Old group positions 1 through 8 in the Groups string fill Group(0) through
                ' Group(7), so position 1 lands in Group(0).
                For n = 0 To 7
                    o.Group(n) = modConSolvino_OLDRoutines.fb_spBitCheck(s2, CShort(n + 1))
                Next

                'V.	Employee Other
                Try
                    ' Finds the new department whose SId holds the old IdDp. If there is no row or
                    ' the Id is null, the department becomes 1. An OleDbException is swallowed and
                    ' leaves IdDp as the new object had it.
                    s1 = "SELECT Id FROM aDp WHERE SId = ?"
                    Dim c As New OleDbCommand(s1, go_Company.Connection)
                    c.Parameters.AddWithValue("SId", dr("IdDp"))
                    If c.ExecuteScalar Is Nothing Then
                        o.IdDp = 1
                    ElseIf IsDBNull(c.ExecuteScalar) Then
                        o.IdDp = 1
                    Else
                        ' ExecuteScalar is run again here rather than reused, so each check runs
                        ' the query a second time.
                        o.IdDp = CInt(c.ExecuteScalar)
                    End If
                Catch ex As OleDbException
                End Try

                ' Any non-zero PayByJob counts as true; zero leaves PayByJob unchanged.
                If CInt(dr("PayByJob")) <> 0 Then o.PayByJob = True

                Try
                    s1 = "SELECT Id FROM aJ1 WHERE SId = ?"
                    Dim c As New OleDbCommand(s1, go_Company.Connection)
                    c.Parameters.AddWithValue("SId", dr("IdJ1"))
                    ' CInt of Nothing gives 0, so an old job id with no match in aJ1 sets IdJ1 to
                    ' 0 instead of raising an error. The same holds for aJ2 and aJ3.
                    o.IdJ1 = CInt(c.ExecuteScalar)
                Catch ex As OleDbException
                End Try
                Try
                    s1 = "SELECT Id FROM aJ2 WHERE SId = ?"
                    Dim c As New OleDbCommand(s1, go_Company.Connection)
                    c.Parameters.AddWithValue("SId", dr("IdJ2"))
                    o.IdJ2 = CInt(c.ExecuteScalar)
                Catch ex As OleDbException
                End Try
                Try
                    s1 = "SELECT Id FROM aJ3 WHERE SId = ?"
                    Dim c As New OleDbCommand(s1, go_Company.Connection)
                    c.Parameters.AddWithValue("SId", dr("IdJ3"))
                    o.IdJ3 = CInt(c.ExecuteScalar)
                Catch ex As OleDbException
                End Try

                'VI.	Employee Notes
                If mo_Converter.EmNotes <> SEnums.ppNotes.DontCopy Then
                    ' Notes are copied only when they are not blank. With StopAndAsk, the user is
                    ' asked for each employee, and only a Yes copies them.
                    s2 = CStr(dr("Notes"))
                    If s2.Trim <> "" Then
                        If mo_Converter.EmNotes = SEnums.ppNotes.StopAndAsk Then
                            If MessageBox.Show("Do you want to transfer the notes for " & o.Name.FormattedAs(FormatName.First_Middle_Last), "Transfer Notes", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                                o.Notes = s2
                            End If
                        Else
                            o.Notes = s2
                        End If
                    End If
                End If

                'VII.	Employee Switches
                s2 = CStr(dr("Markers"))
                ' Marker positions 1, 2 and 3 in the old string set or clear Switches bits 0, 1
                ' and 2. Each bit is written both ways, so it ends up matching the old data
                ' exactly.
                n = 1
                If modConSolvino_OLDRoutines.fb_spBitCheck(s2, n) Then
                    o.Switches = cGen.BitSet(o.Switches, 0)
                Else
                    o.Switches = cGen.BitReset(o.Switches, 0)
                End If
                n = 2
                If modConSolvino_OLDRoutines.fb_spBitCheck(s2, n) Then
                    o.Switches = cGen.BitSet(o.Switches, 1)
                Else
                    o.Switches = cGen.BitReset(o.Switches, 1)
                End If
                n = 3
                If modConSolvino_OLDRoutines.fb_spBitCheck(s2, n) Then
                    o.Switches = cGen.BitSet(o.Switches, 2)
                Else
                    o.Switches = cGen.BitReset(o.Switches, 2)
                End If

                ' Position 1 of W2Box15 drives Switches bit 4. Bit 3 is not touched by this
                ' routine.
                s2 = CStr(dr("W2Box15"))
                n = 1
                If modConSolvino_OLDRoutines.fb_spBitCheck(s2, n) Then
                    o.Switches = cGen.BitSet(o.Switches, 4)
                Else
                    o.Switches = cGen.BitReset(o.Switches, 4)
                End If

                ' Saving first gives o.Id its new value, which the default setting and every child
                ' conversion below need.
                o.Save()
                If iIdEmOLD = iIdDefault Then go_Company.SaveSetting("Employees", "Id Default", CStr(o.Id))

                dLvBeginningBalance = CDec(dr("LV1BeginningBalance"))
                dLvEarnPerPeriod = CDec(dr("LV1EarnPerPeriod"))
                dLvMaxBalance = CDec(dr("LV1MaxBalance"))
                dLvMaxCarryOver = CDec(dr("LV1MaxCarryOver"))
                ' A slot with beginning 0, earn 0, max balance -1 and carry-over -1 is treated as
                ' unused and skipped. For example, a max balance of 40 with everything else at
                ' those values is still converted.
                If dLvBeginningBalance <> 0 Or dLvEarnPerPeriod <> 0 Or dLvMaxBalance <> -1 Or dLvMaxCarryOver <> -1 Then
                    ' The regular path reads further leave data from the old connection by old Id.
                    ' The MdYr path gets only the four values and the new Id.
                    If Not mb_DoMdYrConversion Then
                        clsConSolvino_Employee.Leave(mo_OldCNN, "1", iIdEmOLD, o.Id, dLvBeginningBalance, dLvEarnPerPeriod, dLvMaxBalance, dLvMaxCarryOver)
                    Else
                        clsConSolvino_Employee.MdYrConversion_Leave("1", o.Id, dLvBeginningBalance, dLvEarnPerPeriod, dLvMaxBalance, dLvMaxCarryOver)
                    End If
                End If

                dLvBeginningBalance = CDec(dr("LV2BeginningBalance"))
                dLvEarnPerPeriod = CDec(dr("LV2EarnPerPeriod"))
                dLvMaxBalance = CDec(dr("LV2MaxBalance"))
                dLvMaxCarryOver = CDec(dr("LV2MaxCarryOver"))
                If dLvBeginningBalance <> 0 Or dLvEarnPerPeriod <> 0 Or dLvMaxBalance <> -1 Or dLvMaxCarryOver <> -1 Then
                    If Not mb_DoMdYrConversion Then
                        clsConSolvino_Employee.Leave(mo_OldCNN, "2", iIdEmOLD, o.Id, dLvBeginningBalance, dLvEarnPerPeriod, dLvMaxBalance, dLvMaxCarryOver)
                    Else
                        clsConSolvino_Employee.MdYrConversion_Leave("2", o.Id, dLvBeginningBalance, dLvEarnPerPeriod, dLvMaxBalance, dLvMaxCarryOver)
                    End If
                End If

                dLvBeginningBalance = CDec(dr("LV3BeginningBalance"))
                dLvEarnPerPeriod = CDec(dr("LV3EarnPerPeriod"))
                dLvMaxBalance = CDec(dr("LV3MaxBalance"))
                dLvMaxCarryOver = CDec(dr("LV3MaxCarryOver"))
                If dLvBeginningBalance <> 0 Or dLvEarnPerPeriod <> 0 Or dLvMaxBalance <> -1 Or dLvMaxCarryOver <> -1 Then
                    If Not mb_DoMdYrConversion Then
                        clsConSolvino_Employee.Leave(mo_OldCNN, "3", iIdEmOLD, o.Id, dLvBeginningBalance, dLvEarnPerPeriod, dLvMaxBalance, dLvMaxCarryOver)
                    Else
                        clsConSolvino_Employee.MdYrConversion_Leave("3", o.Id, dLvBeginningBalance, dLvEarnPerPeriod, dLvMaxBalance, dLvMaxCarryOver)
                    End If
                End If

                ' Income runs before Deductions, and both receive the new company income and
                ' deduction ids held in mi_IdCoIncNew and mi_IdCoDedNew.
                clsConSolvino_Employee.Income(mo_OldCNN, iIdEmOLD, o.Id, mi_IdCoIncNew, mi_IdCoDedNew)
                clsConSolvino_Employee.Deductions(mo_OldCNN, iIdEmOLD, o.Id, CStr(dr("FedMarital")), CInt(dr("FedExempt")), CStr(dr("StateMarital")), CInt(dr("StateExempt1")), CInt(dr("StateExempt2")), mi_IdCoDedNew)
                clsConSolvino_Employee.DirectDeposit(mo_OldCNN, iIdEmOLD, o.Id)
                clsConSolvino_Employee.Education(o.Id, CStr(dr("Education")))

                ' In MdYr mode, each old-to-new employee Id pair is added to go_IdEmOldConvtAL for
                ' later steps to look up. Skipped employees get no entry.
                If mb_DoMdYrConversion Then
                    Dim oIdMap As New clsConMdYr_OldEmRcIdToNewId
                    oIdMap.IdNew = o.Id
                    oIdMap.IdOld = iIdEmOLD
                    go_IdEmOldConvtAL.Add(oIdMap)
                End If

            End If

            ' Rebuilds the progress line from the saved prefix plus the current count, for example
            ' "Processing Employees: 7".
            txtCoConvert.Text = txtCoConvert.Text.Substring(0, iPosition) & CStr(i)
            txtCoConvert.Focus()
            ' Ctrl+End is sent to the focused text box so it scrolls to its last line.
            System.Windows.Forms.SendKeys.Send("^({END})")
            ' DoEvents lets the form repaint during the long loop. This also processes user input,
            ' so the wait cursor is set again after it on every row.
            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Next
        ' Closed only after all rows are done, because the child conversions inside the loop still
        ' use it.
        mo_OldCNN.Close()
        txtCoConvert.Text = txtCoConvert.Text & vbCrLf

    End Sub

    ''' <summary>
    ''' Updates recipients that already exist in the new company's aRc table. Each one is loaded by
    ''' Id, given a new status and saved again. Unlike the employee routine, rows that are not
    ''' transferred are still saved, with the InActiveDeleted status.
    ''' </summary>
    Private Sub Convert_Recipients_Nemesis()
        Dim bTransfer As Boolean
        Dim iStatus As Status
        Dim RcId As Integer
        txtCoConvert.Text = txtCoConvert.Text & "Processing Recipients: "
        Dim iPosition As Integer = txtCoConvert.Text.Length

        Dim cm As New OleDbCommand
        cm.Connection = go_Company.Connection
        ' Only the columns needed to choose a status and build the prompt name are read; the full
        ' record is loaded through clsRc.
        cm.CommandText = "SELECT Id, Status, FirstName, MiddleName, LastName FROM aRc"
        Dim ad As New OleDbDataAdapter(cm)
        Dim dt As New DataTable

        ad.Fill(dt)

        Dim iCount As Integer
        For Each dr As DataRow In dt.Rows
            RcId = CInt(dr("Id"))

            Dim sName As String = cGen.FormatName(FormatName.First_Middle_Last, CStr(dr("FirstName")).Trim, CStr(dr("MiddleName")).Trim, CStr(dr("LastName")).Trim, "", "")
            ' Loading the existing recipient keeps all its stored fields, so only Status and
            ' possibly Notes change before the save.
            Dim oRc As New clsRc(RcId)

            ' Recipient codes are shifted by one from the employee codes: 1 is active, 2 follows
            ' the converter's Inactive choice, 3 follows its Archive choice, and anything else is
            ' active.
            Select Case CInt(dr("Status"))
                Case 1
                    bTransfer = True
                    iStatus = Status.Active
                Case 2
                    Select Case mo_Converter.Inactive
                        Case SEnums.ppInactive.CopyActive
                            bTransfer = True
                            iStatus = Status.Active
                        Case SEnums.ppInactive.CopyArchive
                            bTransfer = True
                            iStatus = Status.Archive
                        Case SEnums.ppInactive.CopyInactive
                            bTransfer = True
                            iStatus = Status.Inactive
                        Case SEnums.ppInactive.DontCopy
                            bTransfer = False
                            ' Every skipped branch here sets InActiveDeleted, so the recipient
                            ' stays in the table but is marked as not transferred.
                            iStatus = Status.InActiveDeleted
                        Case SEnums.ppInactive.StopAndAsk
                            ' Same dialog and button mapping as for employees. Here Cancel also
                            ' gives InActiveDeleted, and the form is disposed after use.
                            Dim f As New frmWizardEmInactive(Status.Inactive, sName, ProgramMode.Ten99)
                            Select Case f.ShowDialog(Me)
                                Case System.Windows.Forms.DialogResult.OK
                                    bTransfer = True
                                    iStatus = Status.Active
                                Case System.Windows.Forms.DialogResult.Retry
                                    bTransfer = True
                                    iStatus = Status.Inactive
                                Case System.Windows.Forms.DialogResult.Abort
                                    bTransfer = True
                                    iStatus = Status.Archive
                                Case System.Windows.Forms.DialogResult.Cancel
                                    bTransfer = False
                                    iStatus = Status.InActiveDeleted
                                Case Else
                                    bTransfer = True
                                    iStatus = Status.Inactive
                            End Select
                            f.Dispose()
                    End Select
                Case 3
                    Select Case mo_Converter.Archive
                        Case SEnums.ppInactive.CopyActive
                            bTransfer = True
                            iStatus = Status.Active
                        Case SEnums.ppInactive.CopyArchive
                            bTransfer = True
                            iStatus = Status.Archive
                        Case SEnums.ppInactive.CopyInactive
                            bTransfer = True
                            iStatus = Status.Inactive
                        Case SEnums.ppInactive.DontCopy
                            bTransfer = False
                            iStatus = Status.InActiveDeleted
                        Case SEnums.ppInactive.StopAndAsk
                            Dim f As New frmWizardEmInactive(Status.Archive, sName, ProgramMode.Ten99)
                            Select Case f.ShowDialog(Me)
                                Case System.Windows.Forms.DialogResult.OK
                                    bTransfer = True
                                    iStatus = Status.Active
                                Case System.Windows.Forms.DialogResult.Retry
                                    bTransfer = True
                                    iStatus = Status.Inactive
                                Case System.Windows.Forms.DialogResult.Abort
                                    bTransfer = True
                                    iStatus = Status.Archive
                                Case System.Windows.Forms.DialogResult.Cancel
                                    bTransfer = False
                                    iStatus = Status.InActiveDeleted
                                Case Else
                                    bTransfer = True
                                    iStatus = Status.Inactive
                            End Select
                            f.Dispose()
                    End Select
                Case Else
                    bTransfer = True
                    iStatus = Status.Active
            End Select
            ' Counts every recipient examined, whether or not it is transferred.
            iCount += 1

            If bTransfer Then
                ' The notes choice reuses the employee notes setting. Notes already stored are
                ' kept unless the setting is DontCopy or the user answers No; for skipped
                ' recipients, notes are never changed.
                If mo_Converter.EmNotes = SEnums.ppNotes.StopAndAsk Then
                    If MessageBox.Show("Do you want to transfer the notes for " & sName, "Transfer Notes", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
                        oRc.Notes = ""
                    End If
                ElseIf mo_Converter.EmNotes = SEnums.ppNotes.DontCopy Then
                    oRc.Notes = ""
                End If
            End If
            ' Status is written for every recipient, so a skipped one is saved as InActiveDeleted
            ' rather than left as it was.
            oRc.Status = iStatus
            oRc.Save()

            ' Updates the count in place after the "Processing Recipients: " label, as the
            ' employee routine does for its own line.
            txtCoConvert.Text = txtCoConvert.Text.Substring(0, iPosition) & CStr(iCount)
            txtCoConvert.Focus()
            System.Windows.Forms.SendKeys.Send("^({END})")
            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Next

        ' Ends the progress line so the next stage's text starts on a new line.
        txtCoConvert.Text = txtCoConvert.Text & vbCrLf

    End Sub

#End Region

End Class
