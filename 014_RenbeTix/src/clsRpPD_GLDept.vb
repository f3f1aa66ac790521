' Builds a list of debit and credit account rows for a date range, split by department and, when
' chosen as report columns, by project breakouts, then prints it or writes it to a delimited file.
' Generate resets the shared list mo_DataAL and, for each source enabled in the settings, appends
' heading, detail, rounding and totals rows. The six search routines merge each record's amounts
' into a matching row or add a new one, keeping the shared totals mc_TotalDebit and mc_TotalCredit
' in step. The list is then sorted through clsGLData.CompareTo. PrintPage and SendToFile_Text only
' read mo_DataAL, so Generate must run before either.
Imports RenbeTix.Support
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.IO
Public Class clsRpPD_GLDept

    Friend Structure GLLevelType
        Public Breakout              As cEnumB.Breakout
        Public Id                    As Integer
        Public Title                 As String
    End Structure
    Friend Structure GLController
        Public Category               As cEnumB.ExCategory
        Public IdItem                 As Integer
        Public ItemTitle              As String
        Public ItemType               As String
        Public ItemFamily             As cEnum.ExFamily
        Public CurrentLevel           As Integer
        Public TopLevel               As Integer
        Public Level()                As GLLevelType
    End Structure

    ''' <summary>
    ''' One report row: a heading, a detail amount or a totals line. Rows are never removed. The
    ''' search routines find a row by Category, Family, IdItem and breakout ids and add to its
    ''' amounts, or they append a new row. Implementing IComparable lets Generate order the whole
    ''' list with a single ArrayList.Sort call once every section is built.
    ''' </summary>
    Private Class clsGLData
        Implements IComparable

        ''' <summary>
        ''' Value of one breakout column for a row. Slot n is filled from entry n of
        ''' go_RpController.BreakoutAL, so only the first BreakoutAL.Count slots are active. The
        ''' rest keep default values with Position 0, which makes them tie in CompareTo and leaves
        ''' the ordering to the active slots.
        ''' </summary>
        Public Structure BreakType
            ''' <summary>
            ''' True only for slots copied from BreakoutAL; heading rows leave all four False.
            ''' PrintPage, SendToFile_Text and the matching loops skip inactive slots, so a heading
            ''' prints no breakout text and writes no breakout fields.
            ''' </summary>
            Public IsActive             As Boolean
            ''' <summary>
            ''' Which breakout kind the slot holds, copied from BreakoutAL. The matching loops
            ''' switch on it to decide whether Id is compared with the department id, a job id or 1.
            ''' </summary>
            Public Breakout             As cEnumB.Breakout
            ''' <summary>
            ''' Id of the department or job this row is split by, or 1 when the row is not split by
            ''' this breakout kind. New rows and later lookups use the same rule, so amounts with
            ''' equal ids land in one row.
            ''' </summary>
            Public Id                   As Integer
            ''' <summary>
            ''' Text drawn in the breakout column: a clsCoJob lookup for split slots, "&lt;None&gt;"
            ''' for unsplit slots, and empty on totals rows so those columns print blank.
            ''' </summary>
            Public Abbreviation         As String
            ''' <summary>
            ''' Sort key from clsCoJob.GetPosition for split slots and 0 otherwise, so within one
            ''' item an unsplit row sorts before split rows whose position is above 0.
            ''' </summary>
            Public Position             As Integer
        End Structure

        ''' <summary>
        ''' Source section of the row. Merge lookups compare it first, so payroll, deposit,
        ''' deduction and Form 1099 rows never combine even when their Family and IdItem coincide.
        ''' </summary>
        Public Category                As cEnumB.ExCategory
        ''' <summary>
        ''' First sort key: 1 for payroll, 2 for tax deposits, 3 for deduction payments and 4 for
        ''' Form 1099, as assigned in Generate and the search routines. This fixes the section order
        ''' on the page and in the file.
        ''' </summary>
        Public PosCategory             As Integer
        ''' <summary>
        ''' Kind of line within the section, such as Heading, Totals, Accounts_Payable or a
        ''' deduction family. PrintPage tests it for Heading, SendToFile_Text uses it to drop
        ''' headings, and the search routines use it to find rows to merge into.
        ''' </summary>
        Public Family                  As cEnum.ExFamily
        ''' <summary>
        ''' Second sort key. Payroll and 1099 rows use 0 for the heading, 1 to 5 for the detail
        ''' families, 6 and 7 for the two rounding rows and 8 for totals. Deposit rows use the
        ''' deposit's position instead, so every row of one deposit sorts together as a block.
        ''' </summary>
        Public PosFamily               As Integer
        ''' <summary>
        ''' Id of the IncAL, DedAL, CmpAL, TaxAL or deposit line item that supplied the amount. Rows
        ''' that occur once per breakout key, such as net pay, deposit, adjustment and totals rows,
        ''' use 1.
        ''' </summary>
        Public IdItem                  As Integer
        Public Description             As String
        ''' <summary>
        ''' Third sort key, normally the item's ListPosition. Net pay uses 0, the payroll and 1099
        ''' adjustment and totals rows use 1 (their PosFamily already separates them), and deposit
        ''' totals use 1000.
        ''' </summary>
        Public PosItem                 As Integer
        ''' <summary>
        ''' Always ReDim'd to four slots, indices 0 to 3, right after a row is created. CompareTo
        ''' and the matching loops read all four without checks, so a row added without the ReDim
        ''' would make Sort or a later lookup throw. Four slots also limit BreakoutAL to four
        ''' entries, since the fill loops index by column count.
        ''' </summary>
        Public Break()                 As BreakType
        ''' <summary>
        ''' Account text from clsExAccount.GetAccount, printed and exported as is; totals rows set
        ''' it empty and heading rows never set it.
        ''' </summary>
        Public Account                 As String
        ''' <summary>
        ''' Selects which amount is output: Debit prints DebitAmount in the debit column, Credit
        ''' prints CreditAmount in the credit column, and Both prints the two amounts and is used
        ''' only by totals rows.
        ''' </summary>
        Public DebitOrCredit           As cEnumB.DebitOrCredit
        ''' <summary>
        ''' Sum of every debit merged into the row. The merge code adds to it rather than replacing
        ''' it, so a row's amount is the total of all matching records in the date range.
        ''' </summary>
        Public DebitAmount             As Decimal
        ''' <summary>
        ''' Credit counterpart of DebitAmount, accumulated the same way by the credit passes of the
        ''' search routines and the deposit loops.
        ''' </summary>
        Public CreditAmount            As Decimal


        ''' <summary>
        ''' Orders rows ascending by PosCategory, PosFamily, PosItem and then the Position of
        ''' Break(0) to Break(3), returning 1 or -1 at the first key that differs and 0 only when
        ''' all seven tie. Example: a payroll employer deduction row with keys 1,2,4 sorts before
        ''' the payroll totals row 1,8,1 because PosFamily 2 is below 8. It is Private yet still
        ''' reached by ArrayList.Sort through the IComparable interface.
        ''' </summary>
        Private Function CompareTo(ByVal obj As Object) As Integer Implements _
           System.IComparable.CompareTo
            ' The cast throws for any other type, so every element of mo_DataAL must be a
            ' clsGLData when Generate sorts it.
            Dim Compare As clsGLData = CType(obj, clsGLData)

            ' Each nested level is reached only when all earlier keys are equal; a greater key
            ' returns 1 and a lesser one falls to an Else that returns -1.
            If PosCategory > Compare.PosCategory Then
                CompareTo = 1
            ElseIf PosCategory = Compare.PosCategory Then
                If PosFamily > Compare.PosFamily Then
                    CompareTo = 1
                ElseIf PosFamily = Compare.PosFamily Then
                    If PosItem > Compare.PosItem Then
                        CompareTo = 1
                    ElseIf PosItem = Compare.PosItem Then
                        ' Break slots are compared in slot order, so the first breakout column is
                        ' the most significant breakout key. Inactive slots all have Position 0
                        ' and tie, and a split slot whose position is 0 ties with an unsplit one.
                        If Break(0).Position > Compare.Break(0).Position Then
                            CompareTo = 1
                        ElseIf Break(0).Position = Compare.Break(0).Position Then
                            If Break(1).Position > Compare.Break(1).Position Then
                                CompareTo = 1
                            ElseIf Break(1).Position = Compare.Break(1).Position Then
                                If Break(2).Position > Compare.Break(2).Position Then
                                    CompareTo = 1
                                ElseIf Break(2).Position = Compare.Break(2).Position Then
                                    If Break(3).Position > Compare.Break(3).Position Then
                                        CompareTo = 1
                                    ElseIf Break(3).Position = Compare.Break(3).Position Then
                                        ' All seven keys are equal. ArrayList.Sort is not a stable
                                        ' sort, so the relative order of such rows after sorting
                                        ' does not follow their order in the list.
                                        CompareTo = 0
                                    Else
                                        CompareTo = -1
                                    End If
                                Else
                                    CompareTo = -1
                                End If
                            Else
                                CompareTo = -1
                            End If
                        Else
                            CompareTo = -1
                        End If
                    Else
                        CompareTo = -1
                    End If
                Else
                    CompareTo = -1
                End If
            Else
                CompareTo = -1
            End If

        End Function     ' CompareTo() 
    End Class
    ''' <summary>
    ''' Holds every row of the current report. Generate replaces it with a new list on each run, the
    ''' search routines scan it linearly to merge amounts before it is sorted, and PrintPage and
    ''' SendToFile_Text read it afterwards by index. Being Shared, it holds one report at a time for
    ''' the whole application.
    ''' </summary>
    Private Shared mo_DataAL                        As ArrayList
    ''' <summary>
    ''' True when Generate ran at least one section. PrintPage prints payroll and Form 1099 heading
    ''' rows only while it is set; deposit and deduction payment headings print regardless.
    ''' </summary>
    Private Shared mb_SectionHeadings               As Boolean
    ''' <summary>
    ''' Running debit total of the section or single deposit being built. Generate sets it to 0 at
    ''' each section or deposit start, the search routines and deposit loops add every debit they
    ''' post, and Generate copies it into the totals row.
    ''' </summary>
    Private Shared mc_TotalDebit                    As Decimal
    ''' <summary>
    ''' Running credit total kept the same way as mc_TotalDebit. In the payroll and 1099 sections
    ''' the rounding step may overwrite it with the control total lc_Adjust before the totals row
    ''' reads it.
    ''' </summary>
    Private Shared mc_TotalCredit                   As Decimal

    ''' <summary>
    ''' Rebuilds mo_DataAL for the controller's date range. The steps run in a fixed order: reset
    ''' state, check permissions for each included source, stop when there are no breakout columns,
    ''' detect project columns, build each enabled section, then sort. Every early exit leaves
    ''' mo_DataAL as a new empty list, so PrintPage and file export then have no rows.
    ''' </summary>
    Public Shared Sub Generate()
        ' *******************************************************************************
        ' Generate GL Data By Department
        ' *******************************************************************************
        Dim lo_ExSession              As New clsEx(cEnumB.ExIdentifier.Pd)
        Dim lo_Cmd                    As OleDbCommand
        Dim lo_Adp                    As OleDbDataAdapter
        Dim lo_Dt                     As DataTable
        Dim lo_DataGL                 As clsGLData
        Dim lo_Break                  As clsRpBreakout
        Dim lo_Py                     As clsPy
        Dim lo_Pa                     As clsPa
        Dim lo_Row                    As DataRow
        Dim lo_PyAddup                As clsRpTax.PyAddupType
        Dim lo_PaAddup                As clsRpTax.PaAddupType
        Dim lo_PmtAddup               As clsRpTax.PmtAddupType
        Dim lb_JobInGL                As Boolean
        Dim li_Row                    As Integer
        Dim li_Break                  As Integer
        Dim li_Line                   As Integer
        Dim lc_Adjust                 As Decimal
        Dim li_DedPosition            As Integer
        Dim li_SectionCount           As Integer

        ' -------------------------------------------------------------------------------
        ' Initialize: 
        '  The data ArrayList to new arraylist - this clears the data previously
        '    generated. 
        ' -------------------------------------------------------------------------------
        mo_DataAL = New ArrayList()
        mb_SectionHeadings = False
        ' Counts the sections that run; any value above 0 sets mb_SectionHeadings once the list is
        ' sorted.
        li_SectionCount = 0

        ' Exit with no processing if user does not have PERMISSION FOR PAYROLL DATA and have indicated payroll data should be included in the report.
        If CBool(lo_ExSession.GetSetting("Include Payroll", "1")) Then
            ' A failed check for an included source disables the file button and sets PermissionOK
            ' False, so PrintPage draws the no-permission notice, then returns with mo_DataAL
            ' empty. A source that is not included skips its check entirely.
            If go_Permissions.Checked(cEnumB.UserPermission.Payroll_Data) Then
                go_RpController.PermissionOK = True
            Else
                go_RpController.EnableFileButton = False
                go_RpController.PermissionOK = False
                Exit Sub
            End If
        End If

        ' Reached only after the payroll check passed or was skipped. A failure here still stops
        ' every section, including payroll, because nothing has been built yet.
        If CBool(lo_ExSession.GetSetting("Include Form 1099", "0")) Then
            If go_Permissions.Checked(cEnumB.UserPermission.Form_1099_Data) Then
                go_RpController.PermissionOK = True
            Else
                go_RpController.EnableFileButton = False
                go_RpController.PermissionOK = False
                Exit Sub
            End If
        End If

        ' If the BREAKOUTAL doesn't have any entries (therefore not any COLUMNs containing breakouts), then there is no sense in generating the report.
        If go_RpController.BreakoutAL.Count = 0 Then Exit Sub

        ' The wait cursor is set only after all early exits, and Generate resets it to the default
        ' at its end.
        Cursor.Current = Cursors.WaitCursor

        ' -------------------------------------------------------------------------------
        ' Create database command: 
        '   This command will be used repeatedly throughout the report generation 
        '    process. 
        ' -------------------------------------------------------------------------------
        lo_Cmd = New OleDbCommand()
        ' This command is replaced by a new one inside the payroll and Form 1099 sections before
        ' any query runs.
        lo_Cmd.Connection = go_Company.Connection

        ' -------------------------------------------------------------------------------
        ' Check breakout option: 
        '   Loop through BREAKOUTAL data collection (which holds the columns on the 
        '    report) and determine if any of the columns contain Project breakouts.
        ' -------------------------------------------------------------------------------
        lb_JobInGL = False
        ' lb_JobInGL turns True when any column holds Project_1, Project_2 or Project_3. Only then
        ' do the per-job routines run; otherwise every record goes through a NoJob routine, which
        ' writes Id 1 into all non-department slots.
        For Each lo_Break In go_RpController.BreakoutAL
            Select Case lo_Break.Breakout
                Case cEnumB.Breakout.Project_1, cEnumB.Breakout.Project_2, cEnumB.Breakout.Project_3
                    lb_JobInGL = True
                    Exit For
            End Select
        Next

        ' -----------------------------------------------------------------------------------------------------------------------------------
        ' All sections below follow the same pattern with specific variations:
        '   1) Source of the data - this can be PAY_DED, PAY_INC data, TAX data or FORM 1099 data
        '   2) Source data file - D2FILE for PAY_DED, I2FILE for PAY_INC
        '   3) Source data file abbreviation D2 for PAY_DED, I2 for PAY_INC and the equivalent taxes and form 1099 data file abbreviations.
        ' Therefore, because the general flow of the source data is almost identical the differences are indicated next to each major
        '   block of the code below.
        ' -----------------------------------------------------------------------------------------------------------------------------------------

        ' -----------------------------------------------------------------------------------------------------------------------------------------
        ' PAY_DED, PAY_INC DATA
        ' -----------------------------------------------------------------------------------------------------------------------------------------
        If CBool(lo_ExSession.GetSetting("Include Payroll", "1")) Then
            ' Payroll section. Both running totals and lc_Adjust start at 0 here, so the
            ' adjustment and totals rows below reflect payroll amounts only.
            li_SectionCount += 1
            mc_TotalDebit = 0
            mc_TotalCredit = 0
            lc_Adjust = 0

            ' PyAddup gives a control total for the same date range. The two loops below add, from
            ' index 1 upward, each income amount and each employer-paid deduction amount marked as
            ' present; lc_Adjust is later compared with the totals posted record by record.
            lo_PyAddup = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, False, True)

            ' This will be the payroll section.
            For li_Line = 1 To lo_PyAddup.IncData.GetUpperBound(0)
                ' Only entries flagged HasIncData contribute; index 0 is never read because both
                ' loops start at 1.
                If lo_PyAddup.IncData(li_Line).HasIncData Then
                    lc_Adjust += lo_PyAddup.IncData(li_Line).Amount
                End If
            Next

            For li_Line = 1 To lo_PyAddup.DedData.GetUpperBound(0)
                ' Employer-paid deductions only, matching the debit side built by the search
                ' routines, where incomes and employer-paid deductions are the only debits.
                If lo_PyAddup.DedData(li_Line).HasDedData AndAlso lo_PyAddup.DedData(li_Line).Payer = cEnum.DedPayer.Employer Then
                    lc_Adjust += lo_PyAddup.DedData(li_Line).Amount
                End If
            Next

            ' -------------------------------------------------------------------------------
            ' Instantiate a clsGLData object for category PAYROLL section heading
            ' -------------------------------------------------------------------------------
            lo_DataGL = New clsGLData()
            ' Section heading. PosFamily 0 and the default PosItem 0 make it the first row with
            ' PosCategory 1, and Family Heading keeps it out of every merge lookup.
            With lo_DataGL
                .Category = cEnumB.ExCategory.Expense_Payroll
                .PosCategory = 1
                .Family = cEnum.ExFamily.Heading
                .PosFamily = 0
                .Description = "   Payroll Data"
                ' Four default slots are needed even for a heading because CompareTo reads
                ' Break(0) to Break(3) on every comparison.
                ReDim .Break(3)
            End With

            mo_DataAL.Add(lo_DataGL)

            ' -------------------------------------------------------------------------------
            ' Get all COMPLETED and POSTED transactions (because of the DB integrity  
            '   check we are assuming that POSTED transactions would automatically 
            '   have status of COMPLETED) for the specified date range.
            ' -------------------------------------------------------------------------------
            lo_Cmd = New OleDbCommand()
            lo_Cmd.Connection = go_Company.Connection
            ' Only the status number is written into the text; the two dates go in as ?
            ' placeholders. The query returns Id values only, and each record is then loaded in
            ' full through its own class.
            lo_Cmd.CommandText = "SELECT Id " & _
                                 "FROM aPy " & _
                                 "WHERE aPy.Status = " & cEnumB.Status.Completed & _
                                   " AND PayDate BETWEEN ? AND ? "
            ' OleDb binds ? placeholders by position, not by name, so DateStart must be added
            ' before DateEnd to fill the BETWEEN bounds in order.
            lo_Cmd.Parameters.Add("@DateStart", OleDbType.Date).Value = go_RpController.DateStart
            lo_Cmd.Parameters.Add("@DateEnd", OleDbType.Date).Value = go_RpController.DateEnd
            lo_Adp = New OleDbDataAdapter()
            lo_Adp.SelectCommand = lo_Cmd
            lo_Dt = New DataTable()
            ' Fill opens the connection itself when it is closed and closes it again afterwards,
            ' and leaves it open if it was already open.
            lo_Adp.Fill(lo_Dt)

            ' Initialize the progress bar on main form to display GL Generation in progress.
            fMain.ProgressStart("Generating Report", lo_Dt.Rows.Count)
            li_Row = 0

            For Each lo_Row In lo_Dt.Rows
                li_Row += 1
                fMain.ProgressUpdate(li_Row, "")

                ' Each record is constructed from its Id; its IncAL, DedAL, NetPay, IdDp and job
                ' data are what the search routines post.
                lo_Py = New clsPy(CInt(lo_Row("Id")), False)

                ' If any of the breakout columns are set for JOBs 1, 2 or 3 we need
                '   to generate a separate clsGLData object for each of the financial
                '   transactions (PY_INC, PY_DED...) because these amounts need to be
                '   apportioned based on the labor.
                If lb_JobInGL Then
                    ' ----------------------------------------------------
                    ' Check job allocation and generate data
                    ' ----------------------------------------------------
                    If lo_Py.PayByJob Then
                        ' Jobs load only for PayByJob records. JbAL.Count then chooses the
                        ' routine: several jobs split amounts by each job's income share, exactly
                        ' one posts full amounts to that job, and none falls back to the
                        ' department-only routine.
                        lo_Py.LoadJobs(False)
                        If lo_Py.JbAL.Count > 1 Then
                            MultiJobSearch(lo_Py)
                        ElseIf lo_Py.JbAL.Count = 0 Then
                            NoJobSearch(lo_Py)
                        Else
                            OneJobSearch(lo_Py)
                        End If
                    Else
                        ' Not paid by job, so no project ids exist; the record is posted with Id 1
                        ' in each project slot and merges with other unsplit amounts of the same
                        ' department.
                        NoJobSearch(lo_Py)
                    End If    ' # JBAL.Count > 1
                Else
                    ' No project column on the report, so project ids are not needed even for
                    ' PayByJob records and JbAL is never loaded.
                    NoJobSearch(lo_Py)
                End If    ' Job in process
            Next

            ' Debit-side rounding row. Per-job rounding in MultiJobSearch can make the posted
            ' debits differ from lc_Adjust. Example: lc_Adjust 1000.00 and mc_TotalDebit 999.99
            ' give a 0.01 debit row, and mc_TotalDebit is then set to 1000.00 so the totals row
            ' shows the control figure. A posted total above lc_Adjust yields a negative debit.
            If lc_Adjust <> mc_TotalDebit Then
                lo_DataGL = New clsGLData()
                With lo_DataGL
                    .Category = cEnumB.ExCategory.Expense_Payroll
                    .PosCategory = 1
                    .Family = cEnum.ExFamily.Cash
                    ' PosFamily 6 sorts this row after the five detail families and ahead of the
                    ' credit rounding row (7) and the totals (8).
                    .PosFamily = 6
                    .IdItem = 1
                    .Description = "Adjustment for Rounding"
                    .PosItem = 1
                    ReDim .Break(3)
                    li_Break = 0
                    ' Every active slot gets Id 1, "<None>" and Position 0, so the row carries no
                    ' breakout value and sorts ahead of any split row with a higher position.
                    For Each lo_Break In go_RpController.BreakoutAL
                        .Break(li_Break).IsActive = True
                        .Break(li_Break).Breakout = lo_Break.Breakout
                        .Break(li_Break).Id = 1
                        .Break(li_Break).Abbreviation = "<None>"
                        .Break(li_Break).Position = 0
                        li_Break += 1
                    Next
                    ' Account for the debit rounding row: family Cash with 1 for the item,
                    ' department and all three project ids.
                    .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Payroll, cEnum.ExFamily.Cash, 1, 1, 1, 1, 1)
                    .DebitAmount = lc_Adjust - mc_TotalDebit
                    .DebitOrCredit = cEnumB.DebitOrCredit.Debit
                    mc_TotalDebit = lc_Adjust
                    mo_DataAL.Add(lo_DataGL)
                End With
            End If

            ' Credit-side rounding row, measured against the same lc_Adjust. After both checks,
            ' mc_TotalDebit and mc_TotalCredit each equal lc_Adjust, whether or not a row was
            ' added. Example: posted credits of 1000.03 against 1000.00 give a credit row of
            ' -0.03.
            If lc_Adjust <> mc_TotalCredit Then
                lo_DataGL = New clsGLData()
                With lo_DataGL
                    .Category = cEnumB.ExCategory.Expense_Payroll
                    .PosCategory = 1
                    .Family = cEnum.ExFamily.Accounts_Payable_Adjustment
                    .PosFamily = 7
                    .IdItem = 1
                    .Description = "Adjustment for Rounding"
                    .PosItem = 1
                    ReDim .Break(3)
                    li_Break = 0
                    For Each lo_Break In go_RpController.BreakoutAL
                        .Break(li_Break).IsActive = True
                        .Break(li_Break).Breakout = lo_Break.Breakout
                        .Break(li_Break).Id = 1
                        .Break(li_Break).Abbreviation = "<None>"
                        .Break(li_Break).Position = 0
                        li_Break += 1
                    Next
                    ' Account for the credit rounding row: family Accounts_Payable_Adjustment with
                    ' every id 1.
                    .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Payroll, cEnum.ExFamily.Accounts_Payable_Adjustment, 1, 1, 1, 1, 1)
                    .CreditAmount = lc_Adjust - mc_TotalCredit
                    .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                    mc_TotalCredit = lc_Adjust
                    mo_DataAL.Add(lo_DataGL)
                End With
            End If

            ' Totals for section
            lo_DataGL = New clsGLData()
            ' Totals row. DebitOrCredit Both makes output show both amounts, and the empty account
            ' and abbreviations leave those columns blank. PosFamily 8 puts it last among payroll
            ' rows.
            With lo_DataGL
                .Category = cEnumB.ExCategory.Expense_Payroll
                .PosCategory = 1
                .Family = cEnum.ExFamily.Totals
                .PosFamily = 8
                .IdItem = 1
                .Description = "Totals:"
                .PosItem = 1
                ReDim .Break(3)
                li_Break = 0
                For Each lo_Break In go_RpController.BreakoutAL
                    .Break(li_Break).IsActive = True
                    .Break(li_Break).Breakout = lo_Break.Breakout
                    .Break(li_Break).Id = 1
                    .Break(li_Break).Abbreviation = ""
                    .Break(li_Break).Position = 0
                    li_Break += 1
                Next
                .Account = ""
                ' Both amounts here equal lc_Adjust, since the rounding checks above have just
                ' aligned the two running totals with it.
                .DebitAmount = mc_TotalDebit
                .CreditAmount = mc_TotalCredit
                .DebitOrCredit = cEnumB.DebitOrCredit.Both

                mo_DataAL.Add(lo_DataGL)
            End With

            ' Closes this section's progress bar; the Form 1099 section starts its own.
            fMain.ProgressEnd()
        End If


        ' -----------------------------------------------------------------------------------------------------------------------------------------
        ' TAX DATA
        ' -----------------------------------------------------------------------------------------------------------------------------------------
        If CBool(lo_ExSession.GetSetting("Include Tax Deposits", "0")) Then
            ' Tax deposit section. PmtAddup returns deposit entries from index 1 upward; only
            ' entries with data whose TaxDed is Tax are used here, while the deduction section
            ' calls PmtAddup again and takes the Deduction entries.
            li_SectionCount += 1
            lo_PmtAddup = clsRpTax.PmtAddup(go_RpController.DateStart, go_RpController.DateEnd)
            For li_Row = 1 To lo_PmtAddup.CoDpoData.GetUpperBound(0)
                ' Each qualifying deposit gets its own heading, liability lines, deposit row,
                ' refund rows and totals row, all sharing PosFamily from clsCoDpo.GetPosition so
                ' they sort as one block. And evaluates both operands here, unlike AndAlso.
                If lo_PmtAddup.CoDpoData(li_Row).HasDpoData And lo_PmtAddup.CoDpoData(li_Row).TaxDed = cEnum.TaxDed.Tax Then

                    ' Totals restart for each deposit, so its totals row covers only that
                    ' deposit's lines.
                    mc_TotalDebit = 0
                    mc_TotalCredit = 0
                    ' li_DedPosition is the next free PosItem inside this deposit; the heading
                    ' takes 0 and raises it to 1.
                    li_DedPosition = 0

                    ' ------------------------------------------------------------------
                    ' Heading   -  of type clsGLData. ExCategory.Heading. 
                    ' ------------------------------------------------------------------
                    lo_DataGL = New clsGLData()
                    With lo_DataGL
                        ' Category Misc_Adjustments makes PrintPage print this heading whatever
                        ' mb_SectionHeadings holds.
                        .Category = cEnumB.ExCategory.Misc_Adjustments
                        .PosCategory = 2
                        .Family = cEnum.ExFamily.Heading
                        ' The deposit's position rather than 0, so the heading sorts inside its
                        ' own deposit block, where PosItem 0 puts it first.
                        .PosFamily = clsCoDpo.GetPosition(li_Row)
                        .Description = "   " & clsCoDpo.GetTitle(li_Row)
                        .PosItem = li_DedPosition
                        li_DedPosition += 1
                        ReDim .Break(3)
                    End With
                    mo_DataAL.Add(lo_DataGL)

                    ' ------------------------------------------------------------------
                    ' Liabilities - of type clsGLData. ExCategory.Misc_Adjustments. 
                    '  Because liabilities can have 0 value and there is no DB integrity 
                    '     checks on the data entry we need to filter out 0 value 
                    '     liability lines (lines with liability account specified 
                    '     but no amount)
                    ' ------------------------------------------------------------------
                    For li_Line = 1 To lo_PmtAddup.CoDpoData(li_Row).LineData.GetUpperBound(0)
                        ' Only present lines with a non-zero amount post. Refund lines also pass
                        ' this test, so they are debited here and credited again in the refund
                        ' loop below.
                        If lo_PmtAddup.CoDpoData(li_Row).LineData(li_Line).HasLineData And Not lo_PmtAddup.CoDpoData(li_Row).LineData(li_Line).Amount = 0 Then
                            lo_DataGL = New clsGLData()
                            With lo_DataGL
                                .Category = cEnumB.ExCategory.Misc_Adjustments
                                .PosCategory = 2
                                .Family = cEnum.ExFamily.Liability
                                .PosFamily = clsCoDpo.GetPosition(li_Row)
                                .Description = clsCoDpoLine.GetTitle(li_Line)
                                ' The account is looked up by line index li_Line with 1 for every
                                ' breakout id, since deposit rows are not split by department or
                                ' project.
                                .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Misc_Adjustments, cEnum.ExFamily.Liability, CInt(li_Line), 1, 1, 1, 1)
                                .IdItem = CInt(li_Line)
                                .PosItem = clsCoDpoLine.GetPosition(li_Line)
                                ' Raises li_DedPosition to one past the highest line position seen
                                ' so far. Example: lines at positions 2 and 5 give 6, so the
                                ' deposit row gets PosItem 6 and refunds start at 7 plus their own
                                ' position. A line whose position equals the current
                                ' li_DedPosition also raises it, so the deposit row always sorts
                                ' after every line.
                                If .PosItem >= li_DedPosition Then
                                    li_DedPosition = .PosItem + 1
                                End If

                                ReDim .Break(3)
                                li_Break = 0
                                ' Slots are activated so the row lines up with the breakout
                                ' columns, but every one prints "<None>" and sorts at position 0.
                                For Each lo_Break In go_RpController.BreakoutAL
                                    .Break(li_Break).IsActive = True
                                    .Break(li_Break).Breakout = lo_Break.Breakout
                                    .Break(li_Break).Id = 1
                                    .Break(li_Break).Abbreviation = "<None>"
                                    .Break(li_Break).Position = 0
                                    li_Break += 1
                                Next
                                .DebitOrCredit = cEnumB.DebitOrCredit.Debit
                                .DebitAmount = lo_PmtAddup.CoDpoData(li_Row).LineData(li_Line).Amount

                                mo_DataAL.Add(lo_DataGL)
                                ' Adds the amount just posted, keeping this deposit's debit total
                                ' in step with its rows.
                                mc_TotalDebit += lo_PmtAddup.CoDpoData(li_Row).LineData(li_Line).Amount
                            End With
                        End If
                    Next    ' li_Line

                    ' ------------------------------------------------------------------
                    ' DEPOSIT AMOUNT : of type clsGLData. ExCategory.
                    '  Insert the deposit amount record.
                    ' ------------------------------------------------------------------
                    lo_DataGL = New clsGLData()
                    ' Deposit row: credits the deposit's PaymentAmount and takes PosItem
                    ' li_DedPosition, one past the highest line. Example: heading 0 and lines at
                    ' positions 2 and 5 give PosItem 6, so the deposit prints after its lines.
                    With lo_DataGL
                        .Category = cEnumB.ExCategory.Misc_Adjustments
                        .PosCategory = 2
                        .Family = cEnum.ExFamily.Deposit_Account
                        .PosFamily = clsCoDpo.GetPosition(li_Row)
                        .Description = "Deposit Amount"
                        ' Keyed by deposit index li_Row rather than a line index, unlike the
                        ' liability rows above.
                        .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Misc_Adjustments, cEnum.ExFamily.Deposit_Account, CInt(li_Row), 1, 1, 1, 1)
                        .IdItem = 1
                        .PosItem = li_DedPosition
                        ' Now one past the deposit row; refund rows add their own line position to
                        ' this base so they sort after it.
                        li_DedPosition += 1
                        ReDim .Break(3)
                        li_Break = 0
                        For Each lo_Break In go_RpController.BreakoutAL
                            .Break(li_Break).IsActive = True
                            .Break(li_Break).Breakout = lo_Break.Breakout
                            .Break(li_Break).Id = 1
                            .Break(li_Break).Abbreviation = "<None>"
                            .Break(li_Break).Position = 0
                            li_Break += 1
                        Next
                        .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                        .CreditAmount = lo_PmtAddup.CoDpoData(li_Row).PaymentAmount

                        mo_DataAL.Add(lo_DataGL)
                        mc_TotalCredit += lo_PmtAddup.CoDpoData(li_Row).PaymentAmount
                    End With

                    ' ------------------------------------------------------------------
                    ' LIABILITY REFUNDS - of type clsGLData. ExCategory.Misc_Adjustments.
                    '  Because liabilities can have 0 value and there is no DB integrity 
                    '     checks on the data entry we need to filter out 0 value 
                    '     liability lines (lines with liability account specified 
                    '     but no amount)
                    ' ------------------------------------------------------------------
                    For li_Line = 1 To lo_PmtAddup.CoDpoData(li_Row).LineData.GetUpperBound(0)
                        ' Refund rows: the same present and non-zero test plus IsRefund. Example:
                        ' base 7 and a line at position 2 give PosItem 9, after the deposit row at
                        ' 6.
                        If lo_PmtAddup.CoDpoData(li_Row).LineData(li_Line).HasLineData And
                                                        Not lo_PmtAddup.CoDpoData(li_Row).LineData(li_Line).Amount = 0 AndAlso lo_PmtAddup.CoDpoData(li_Row).LineData(li_Line).IsRefund Then
                            lo_DataGL = New clsGLData()
                            With lo_DataGL
                                .Category = cEnumB.ExCategory.Misc_Adjustments
                                .PosCategory = 2
                                .Family = cEnum.ExFamily.Liability
                                .PosFamily = clsCoDpo.GetPosition(li_Row)
                                .Description = clsCoDpoLine.GetTitle(li_Line)
                                ' The account comes from family Liability_Refund, while the row's
                                ' Family stays Liability.
                                .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Misc_Adjustments, cEnum.ExFamily.Liability_Refund, CInt(li_Line), 1, 1, 1, 1)
                                .IdItem = CInt(li_Line)
                                .PosItem = li_DedPosition + clsCoDpoLine.GetPosition(li_Line)
                                ReDim .Break(3)
                                li_Break = 0
                                For Each lo_Break In go_RpController.BreakoutAL
                                    .Break(li_Break).IsActive = True
                                    .Break(li_Break).Breakout = lo_Break.Breakout
                                    .Break(li_Break).Id = 1
                                    .Break(li_Break).Abbreviation = "<None>"
                                    .Break(li_Break).Position = 0
                                    li_Break += 1
                                Next
                                .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                                .CreditAmount = lo_PmtAddup.CoDpoData(li_Row).LineData(li_Line).Amount

                                mo_DataAL.Add(lo_DataGL)
                                ' Refund credits add to the deposit's credit total alongside
                                ' PaymentAmount; their debit side was already counted in the first
                                ' line loop.
                                mc_TotalCredit += lo_PmtAddup.CoDpoData(li_Row).LineData(li_Line).Amount
                            End With
                        End If
                    Next    ' li_Line

                    ' Insert CREDIT TOTAL LINE
                    lo_DataGL = New clsGLData()
                    ' Per-deposit totals row. PosItem 1000 sorts it after the lines, deposit and
                    ' refunds as long as their PosItem stays below 1000.
                    With lo_DataGL
                        .Category = cEnumB.ExCategory.Misc_Adjustments
                        .PosCategory = 2
                        .Family = cEnum.ExFamily.Totals
                        .PosFamily = clsCoDpo.GetPosition(li_Row)
                        .IdItem = 1
                        .Description = "Totals:"
                        .PosItem = 1000

                        ReDim .Break(3)
                        li_Break = 0
                        For Each lo_Break In go_RpController.BreakoutAL
                            .Break(li_Break).IsActive = True
                            .Break(li_Break).Breakout = lo_Break.Breakout
                            .Break(li_Break).Id = 1
                            .Break(li_Break).Abbreviation = ""
                            .Break(li_Break).Position = 0
                            li_Break += 1
                        Next
                        .Account = ""
                        .DebitAmount = mc_TotalDebit
                        .CreditAmount = mc_TotalCredit
                        .DebitOrCredit = cEnumB.DebitOrCredit.Both

                        mo_DataAL.Add(lo_DataGL)
                    End With
                End If    ' # A's deposit HasDpoData
            Next    ' li_Row
        End If

        ' -----------------------------------------------------------------------------------------------------------------------------------------
        ' Deduction DATA
        ' -----------------------------------------------------------------------------------------------------------------------------------------
        If CBool(lo_ExSession.GetSetting("Include Deduction Payments", "0")) Then
            ' Deduction payment section, built like the tax deposit section from a fresh PmtAddup
            ' call, but from entries whose TaxDed is Deduction, with Category
            ' Employee_Payroll_Deductions and PosCategory 3.
            li_SectionCount += 1
            lo_PmtAddup = clsRpTax.PmtAddup(go_RpController.DateStart, go_RpController.DateEnd)
            For li_Row = 1 To lo_PmtAddup.CoDpoData.GetUpperBound(0)
                If lo_PmtAddup.CoDpoData(li_Row).HasDpoData And lo_PmtAddup.CoDpoData(li_Row).TaxDed = cEnum.TaxDed.Deduction Then

                    ' Totals reset per deposit, so each deduction payment's totals row stands
                    ' alone.
                    mc_TotalDebit = 0
                    mc_TotalCredit = 0
                    li_DedPosition = 0

                    ' ------------------------------------------------------------------
                    ' Heading   -  of type clsGLData. ExCategory.Heading. 
                    ' ------------------------------------------------------------------
                    lo_DataGL = New clsGLData()
                    With lo_DataGL
                        .Category = cEnumB.ExCategory.Employee_Payroll_Deductions
                        ' PosCategory 3 sorts deduction payments after tax deposits (2) and before
                        ' Form 1099 rows (4).
                        .PosCategory = 3
                        .Family = cEnum.ExFamily.Heading
                        ' The deposit position keeps the heading inside its own block; PrintPage
                        ' prints headings of this category without regard to mb_SectionHeadings.
                        .PosFamily = clsCoDpo.GetPosition(li_Row)
                        .Description = "   " & clsCoDpo.GetTitle(li_Row)
                        .PosItem = li_DedPosition
                        li_DedPosition += 1

                        ReDim .Break(3)
                    End With
                    mo_DataAL.Add(lo_DataGL)

                    ' ------------------------------------------------------------------
                    ' Liabilities - of type clsGLData. ExCategory.Employee_Payroll_Deductions. 
                    '  Because liabilities can have 0 value and there is no DB integrity 
                    '     checks on the data entry we need to filter out 0 value 
                    '     liability lines (lines with liability account specified 
                    '     but no amount)
                    ' ------------------------------------------------------------------
                    For li_Line = 1 To lo_PmtAddup.CoDpoData(li_Row).LineData.GetUpperBound(0)
                        ' Lines post only when present and non-zero; refund lines are included
                        ' here too and credited again in the refund loop.
                        If lo_PmtAddup.CoDpoData(li_Row).LineData(li_Line).HasLineData And Not lo_PmtAddup.CoDpoData(li_Row).LineData(li_Line).Amount = 0 Then
                            lo_DataGL = New clsGLData()
                            With lo_DataGL
                                .Category = cEnumB.ExCategory.Employee_Payroll_Deductions
                                .PosCategory = 3
                                .Family = cEnum.ExFamily.Liability
                                .PosFamily = clsCoDpo.GetPosition(li_Row)
                                .Description = clsCoDpoLine.GetTitle(li_Line)
                                ' Account keyed by line index with every breakout id 1; these rows
                                ' are never split by department or project.
                                .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Employee_Payroll_Deductions, cEnum.ExFamily.Liability, CInt(li_Line), 1, 1, 1, 1)
                                .IdItem = CInt(li_Line)
                                .PosItem = clsCoDpoLine.GetPosition(li_Line)
                                ' Raises li_DedPosition to one past a line's position only when
                                ' that position is strictly greater. Example: after the heading it
                                ' is 1; lines at positions 2 and 5 give 3 and then 6, so the
                                ' deposit row takes PosItem 6.
                                If .PosItem > li_DedPosition Then
                                    li_DedPosition = .PosItem + 1
                                End If

                                ReDim .Break(3)
                                li_Break = 0
                                For Each lo_Break In go_RpController.BreakoutAL
                                    .Break(li_Break).IsActive = True
                                    .Break(li_Break).Breakout = lo_Break.Breakout
                                    .Break(li_Break).Id = 1
                                    .Break(li_Break).Abbreviation = "<None>"
                                    .Break(li_Break).Position = 0
                                    li_Break += 1
                                Next
                                .DebitOrCredit = cEnumB.DebitOrCredit.Debit
                                .DebitAmount = lo_PmtAddup.CoDpoData(li_Row).LineData(li_Line).Amount

                                mo_DataAL.Add(lo_DataGL)
                                ' Debit total for this deduction payment only, read by its totals
                                ' row.
                                mc_TotalDebit += lo_PmtAddup.CoDpoData(li_Row).LineData(li_Line).Amount
                            End With
                        End If
                    Next    ' li_Line

                    ' ------------------------------------------------------------------
                    ' DEPOSIT AMOUNT : of type clsGLData. ExCategory.
                    '  Insert the deposit amount record.
                    ' ------------------------------------------------------------------
                    lo_DataGL = New clsGLData()
                    ' Deposit row for the deduction payment: its PaymentAmount is credited and
                    ' PosItem is the next free position after the lines.
                    With lo_DataGL
                        .Category = cEnumB.ExCategory.Employee_Payroll_Deductions
                        .PosCategory = 3
                        .Family = cEnum.ExFamily.Deposit_Account
                        .PosFamily = clsCoDpo.GetPosition(li_Row)
                        .Description = "Deposit Amount"
                        ' Account keyed by the deposit index li_Row rather than a line index.
                        .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Employee_Payroll_Deductions, cEnum.ExFamily.Deposit_Account, CInt(li_Row), 1, 1, 1, 1)
                        .IdItem = 1
                        .PosItem = li_DedPosition
                        ' Base for the refund PosItems below, so refunds sort after the deposit
                        ' row.
                        li_DedPosition += 1
                        ReDim .Break(3)
                        li_Break = 0
                        For Each lo_Break In go_RpController.BreakoutAL
                            .Break(li_Break).IsActive = True
                            .Break(li_Break).Breakout = lo_Break.Breakout
                            .Break(li_Break).Id = 1
                            .Break(li_Break).Abbreviation = "<None>"
                            .Break(li_Break).Position = 0
                            li_Break += 1
                        Next
                        .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                        .CreditAmount = lo_PmtAddup.CoDpoData(li_Row).PaymentAmount

                        mo_DataAL.Add(lo_DataGL)
                        mc_TotalCredit += lo_PmtAddup.CoDpoData(li_Row).PaymentAmount
                    End With

                    ' ------------------------------------------------------------------
                    ' LIABILITY REFUNDS - of type clsGLData. ExCategory.Employee_Payroll_Deductions. 
                    '  Because liabilities can have 0 value and there is no DB integrity 
                    '     checks on the data entry we need to filter out 0 value 
                    '     liability lines (lines with liability account specified 
                    '     but no amount)
                    ' ------------------------------------------------------------------
                    For li_Line = 1 To lo_PmtAddup.CoDpoData(li_Row).LineData.GetUpperBound(0)
                        ' Refund rows need IsRefund as well as being present and non-zero; PosItem
                        ' is the base plus the line's own position.
                        If lo_PmtAddup.CoDpoData(li_Row).LineData(li_Line).HasLineData And Not lo_PmtAddup.CoDpoData(li_Row).LineData(li_Line).Amount = 0 AndAlso
                                        lo_PmtAddup.CoDpoData(li_Row).LineData(li_Line).IsRefund Then
                            lo_DataGL = New clsGLData()
                            With lo_DataGL
                                .Category = cEnumB.ExCategory.Employee_Payroll_Deductions
                                .PosCategory = 3
                                .Family = cEnum.ExFamily.Liability
                                .PosFamily = clsCoDpo.GetPosition(li_Row)
                                .Description = clsCoDpoLine.GetTitle(li_Line)
                                ' Account family Liability_Refund, while the row keeps Family
                                ' Liability.
                                .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Employee_Payroll_Deductions, cEnum.ExFamily.Liability_Refund, CInt(li_Line), 1, 1, 1, 1)
                                .IdItem = CInt(li_Line)
                                .PosItem = li_DedPosition + clsCoDpoLine.GetPosition(li_Line)
                                ReDim .Break(3)
                                li_Break = 0
                                For Each lo_Break In go_RpController.BreakoutAL
                                    .Break(li_Break).IsActive = True
                                    .Break(li_Break).Breakout = lo_Break.Breakout
                                    .Break(li_Break).Id = 1
                                    .Break(li_Break).Abbreviation = "<None>"
                                    .Break(li_Break).Position = 0
                                    li_Break += 1
                                Next
                                .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                                .CreditAmount = lo_PmtAddup.CoDpoData(li_Row).LineData(li_Line).Amount

                                mo_DataAL.Add(lo_DataGL)
                                ' Refunds raise the credit side; their debits were already posted
                                ' in the first line loop.
                                mc_TotalCredit += lo_PmtAddup.CoDpoData(li_Row).LineData(li_Line).Amount
                            End With
                        End If
                    Next    ' li_Line

                    ' Insert CREDIT TOTAL LINE
                    lo_DataGL = New clsGLData()
                    ' Totals for this deduction payment; PosItem 1000 keeps it last within the
                    ' block while other PosItems stay below 1000.
                    With lo_DataGL
                        .Category = cEnumB.ExCategory.Employee_Payroll_Deductions
                        .PosCategory = 3
                        .Family = cEnum.ExFamily.Totals
                        .PosFamily = clsCoDpo.GetPosition(li_Row)
                        .IdItem = 1
                        .Description = "Totals:"
                        .PosItem = 1000

                        ReDim .Break(3)
                        li_Break = 0
                        For Each lo_Break In go_RpController.BreakoutAL
                            .Break(li_Break).IsActive = True
                            .Break(li_Break).Breakout = lo_Break.Breakout
                            .Break(li_Break).Id = 1
                            .Break(li_Break).Abbreviation = ""
                            .Break(li_Break).Position = 0
                            li_Break += 1
                        Next
                        .Account = ""
                        .DebitAmount = mc_TotalDebit
                        .CreditAmount = mc_TotalCredit
                        .DebitOrCredit = cEnumB.DebitOrCredit.Both

                        mo_DataAL.Add(lo_DataGL)
                    End With
                End If    ' # A's deposit HasDpoData
            Next    ' li_Row
        End If

        ' -----------------------------------------------------------------------------------------------------------------------------------------
        ' FORM 1099 DATA
        ' -----------------------------------------------------------------------------------------------------------------------------------------
        If CBool(lo_ExSession.GetSetting("Include Form 1099", "0")) Then
            ' Form 1099 section, mirroring payroll: totals and lc_Adjust start at 0, then PaAddup
            ' provides the control total for the same date range.
            li_SectionCount += 1
            mc_TotalDebit = 0
            mc_TotalCredit = 0
            lc_Adjust = 0

            lo_PaAddup = clsRpTax.PaAddup(go_RpController.DateStart, go_RpController.DateEnd, False)

            ' Every present CmpData amount from index 1 counts; both sides of the section are
            ' later adjusted to this figure.
            For li_Line = 1 To lo_PaAddup.CmpData.GetUpperBound(0)
                If lo_PaAddup.CmpData(CInt(li_Line)).HasCmpData Then
                    lc_Adjust += lo_PaAddup.CmpData(CInt(li_Line)).Amount
                End If
            Next

            ' -------------------------------------------------------------------------------
            ' Instantiate a clsGLData object for category FORM 1099 section heading
            ' -------------------------------------------------------------------------------
            lo_DataGL = New clsGLData()
            With lo_DataGL
                ' Heading row with PosCategory 4 and PosFamily 0, first among Form 1099 rows;
                ' PrintPage shows it only when mb_SectionHeadings is set.
                .Category = cEnumB.ExCategory.Expense_Form1099
                .PosCategory = 4
                .Family = cEnum.ExFamily.Heading
                .PosFamily = 0
                .Description = "   Form 1099 Data"
                ReDim .Break(3)
            End With

            mo_DataAL.Add(lo_DataGL)

            ' -------------------------------------------------------------------------------
            ' Get all COMPLETED and POSTED transactions (because of the DB integrity  
            '   check we are assuming that POSTED transactions would automatically 
            '   have status of COMPLETED) for the specified date range.
            ' -------------------------------------------------------------------------------
            lo_Cmd = New OleDbCommand()
            lo_Cmd.Connection = go_Company.Connection
            ' Same query shape as payroll, against aPa; the dates are again bound positionally,
            ' start before end.
            lo_Cmd.CommandText = "SELECT Id " & _
                                 "FROM aPa " & _
                                 "WHERE aPa.Status = " & cEnumB.Status.Completed & _
                                   " AND PayDate BETWEEN ? AND ? "
            lo_Cmd.Parameters.Add("@DateStart", OleDbType.Date).Value = go_RpController.DateStart
            lo_Cmd.Parameters.Add("@DateEnd", OleDbType.Date).Value = go_RpController.DateEnd
            lo_Adp = New OleDbDataAdapter()
            lo_Adp.SelectCommand = lo_Cmd
            lo_Dt = New DataTable()
            lo_Adp.Fill(lo_Dt)

            ' Initialize the progress bar on main form to display GL Generation in progress.
            fMain.ProgressStart("Generating Report", lo_Dt.Rows.Count)
            li_Row = 0

            For Each lo_Row In lo_Dt.Rows
                li_Row += 1
                fMain.ProgressUpdate(li_Row, "")

                ' Each Id loads one clsPa record whose CmpAL, TaxAL, NetPay, IdDp and jobs the
                ' 1099 routines post.
                lo_Pa = New clsPa(CInt(lo_Row("Id")), False)

                ' If any of the breakout columns are set for JOBs 1, 2 or 3 we need
                '   to generate a separate clsGLData object for each of the financial
                '   transactions because these amounts need to be apportioned.
                If lb_JobInGL Then
                    ' ----------------------------------------------------
                    ' Check job allocation and generate data
                    ' ----------------------------------------------------
                    If lo_Pa.PayByJob Then
                        ' Routine choice mirrors payroll: more than one job splits by share, none
                        ' falls back to department only, exactly one posts to that job.
                        lo_Pa.LoadJobs(False)
                        If lo_Pa.JbAL.Count > 1 Then
                            MultiJobSearch_1099(lo_Pa)
                        ElseIf lo_Pa.JbAL.Count = 0 Then
                            NoJobSearch_1099(lo_Pa)
                        Else
                            OneJobSearch_1099(lo_Pa)
                        End If
                    Else
                        NoJobSearch_1099(lo_Pa)
                    End If    ' # JBAL.Count > 1
                Else
                    NoJobSearch_1099(lo_Pa)
                End If    ' Job in process
            Next

            ' Debit rounding row for the 1099 section, sized as lc_Adjust minus posted debits,
            ' after which mc_TotalDebit is set to lc_Adjust. Example: lc_Adjust 500.00 and posted
            ' debits of 499.50 give a 0.50 debit row.
            If lc_Adjust <> mc_TotalDebit Then
                lo_DataGL = New clsGLData()
                With lo_DataGL
                    .Category = cEnumB.ExCategory.Expense_Form1099
                    .PosCategory = 4
                    .Family = cEnum.ExFamily.Cash
                    .PosFamily = 6
                    .IdItem = 1
                    .Description = "Adjustment for Rounding"
                    .PosItem = 1
                    ReDim .Break(3)
                    li_Break = 0
                    For Each lo_Break In go_RpController.BreakoutAL
                        .Break(li_Break).IsActive = True
                        .Break(li_Break).Breakout = lo_Break.Breakout
                        .Break(li_Break).Id = 1
                        .Break(li_Break).Abbreviation = "<None>"
                        .Break(li_Break).Position = 0
                        li_Break += 1
                    Next
                    .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Form1099, cEnum.ExFamily.Cash, 1, 1, 1, 1, 1)
                    .DebitAmount = lc_Adjust - mc_TotalDebit
                    .DebitOrCredit = cEnumB.DebitOrCredit.Debit
                    mc_TotalDebit = lc_Adjust
                    mo_DataAL.Add(lo_DataGL)
                End With
            End If

            ' Credit rounding row. Net pay and taxes are apportioned and rounded per job in
            ' MultiJobSearch_1099, so posted credits can differ from lc_Adjust; after this check
            ' mc_TotalCredit equals lc_Adjust.
            If lc_Adjust <> mc_TotalCredit Then
                lo_DataGL = New clsGLData()
                With lo_DataGL
                    .Category = cEnumB.ExCategory.Expense_Form1099
                    .PosCategory = 4
                    .Family = cEnum.ExFamily.Accounts_Payable_Adjustment
                    .PosFamily = 7
                    .IdItem = 1
                    .Description = "Adjustment for Rounding"
                    .PosItem = 1
                    ReDim .Break(3)
                    li_Break = 0
                    For Each lo_Break In go_RpController.BreakoutAL
                        .Break(li_Break).IsActive = True
                        .Break(li_Break).Breakout = lo_Break.Breakout
                        .Break(li_Break).Id = 1
                        .Break(li_Break).Abbreviation = "<None>"
                        .Break(li_Break).Position = 0
                        li_Break += 1
                    Next
                    .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Form1099, cEnum.ExFamily.Accounts_Payable_Adjustment, 1, 1, 1, 1, 1)
                    .CreditAmount = lc_Adjust - mc_TotalCredit
                    .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                    mc_TotalCredit = lc_Adjust
                    mo_DataAL.Add(lo_DataGL)
                End With
            End If

            ' Totals for section
            lo_DataGL = New clsGLData()
            ' Form 1099 totals row, PosFamily 8, showing both running totals, which now both equal
            ' lc_Adjust.
            With lo_DataGL
                .Category = cEnumB.ExCategory.Expense_Form1099
                .PosCategory = 4
                .Family = cEnum.ExFamily.Totals
                .PosFamily = 8
                .IdItem = 1
                .Description = "Totals:"
                .PosItem = 1
                ReDim .Break(3)
                li_Break = 0
                For Each lo_Break In go_RpController.BreakoutAL
                    .Break(li_Break).IsActive = True
                    .Break(li_Break).Breakout = lo_Break.Breakout
                    .Break(li_Break).Id = 1
                    .Break(li_Break).Abbreviation = ""
                    .Break(li_Break).Position = 0
                    li_Break += 1
                Next
                .Account = ""
                .DebitAmount = mc_TotalDebit
                .CreditAmount = mc_TotalCredit
                .DebitOrCredit = cEnumB.DebitOrCredit.Both

                mo_DataAL.Add(lo_DataGL)
            End With

            ' Closes the progress bar opened for the 1099 records.
            fMain.ProgressEnd()
        End If

        ' -----------------------------------------------------------------------------------------------------------------------------------------
        ' End of data generation for all selected (ticked checkboxes) payroll and tax related (deposits, 1099) data sources.
        ' Now sort all data in the ASCENDING order
        ' -----------------------------------------------------------------------------------------------------------------------------------------
        mo_DataAL.Sort()

        ' The list is sorted once, after all sections, because the search routines append rows in
        ' the order they meet new keys; the printed and exported order comes only from CompareTo.
        If li_SectionCount > 0 Then
            mb_SectionHeadings = True
        End If

        ' Reset here; none of the early exits above had changed the cursor.
        Cursor.Current = Cursors.Default
    End Sub     ' Generate()

    ''' <summary>
    ''' Posts one payroll record without a project split, in five passes: incomes as debits,
    ''' employer-paid deductions as debits, net pay as a credit, every deduction as a credit, and
    ''' incomes whose ReportCode has the 1024 bit as credits. Each amount merges into rows matching
    ''' Category, Family, item id and breakouts, where the department slot must hold ao_Py.IdDp and
    ''' every other slot Id 1; otherwise a new row is added. mc_TotalCredit is updated alongside
    ''' mc_TotalDebit.
    ''' </summary>
    Private Shared Sub NoJobSearch(ByVal ao_Py As clsPy)

        ' *******************************************************************************
        ' Search the source PAY_DED, PAY_INC files for employer only transactions
        '  PLEASE NOTE!!!
        '  In the process of search the value of mc_TotalDebit variable is synchronously
        ' updated.
        ' *******************************************************************************
        Dim lb_NotFound                 As Boolean
        Dim lb_IsBreakoutTypeFound      As Boolean
        Dim li_Break                    As Integer
        Dim lo_Break                    As clsRpBreakout
        Dim lo_DataGL                   As clsGLData
        Dim lo_Ded                      As clsPyDed
        Dim lo_Inc                      As clsPyInc
        Dim li_IdDp                     As Integer

        ' Initialize department name
        Dim ls_DpAbbreviation           As String
        Dim li_DpPosition               As Integer

        ' The department abbreviation and position are fetched once and reused for every new row
        ' this record creates.
        ls_DpAbbreviation = clsCoJob.GetAbbreviation(ao_Py.IdDp, cEnum.JobType.Department)
        li_DpPosition = clsCoJob.GetPosition(ao_Py.IdDp, cEnum.JobType.Department)

        ' Check INCOME lines
        For Each lo_Inc In ao_Py.IncAL
            ' Reset per income line; a match clears it, and a line that matched nothing is added
            ' as a new row after the scan.
            lb_NotFound = True
            For Each lo_DataGL In mo_DataAL
                ' Only rows of this section and family with the same item id are candidates;
                ' heading, adjustment and totals rows have other families and never match.
                If lo_DataGL.Category = cEnumB.ExCategory.Expense_Payroll AndAlso lo_DataGL.Family = cEnum.ExFamily.Employee_Payroll_Additions AndAlso lo_DataGL.IdItem = lo_Inc.IdCoInc Then
                    ' Check Breakouts
                    lb_IsBreakoutTypeFound = False
                    ' Every active slot must match: a Department slot against ao_Py.IdDp, any
                    ' other slot against 1. The flag is reset per active slot and Exit For stops
                    ' at the first mismatch, so it ends True only when all active slots agree.
                    For li_Break = 0 To 3
                        If lo_DataGL.Break(li_Break).IsActive Then
                            lb_IsBreakoutTypeFound = False
                            Select Case lo_DataGL.Break(li_Break).Breakout
                                Case cEnumB.Breakout.Department
                                    If lo_DataGL.Break(li_Break).Id = ao_Py.IdDp Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                                Case Else
                                    If lo_DataGL.Break(li_Break).Id = 1 Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                            End Select
                            If Not lb_IsBreakoutTypeFound Then Exit For
                        End If
                    Next
                    ' ----------------------------------------------------
                    ' Everything matches
                    ' ----------------------------------------------------
                    If lb_IsBreakoutTypeFound Then
                        ' Update existing record
                        With lo_DataGL
                            ' The scan does not stop on a match, so the amount is added to each
                            ' matching row; the debit total grows by the same amount.
                            .DebitAmount = .DebitAmount + lo_Inc.Amount
                            mc_TotalDebit += lo_Inc.Amount
                            lb_NotFound = False
                        End With
                    End If
                End If
            Next
            ' A zero amount never creates a row; a non-zero one with no matching row starts its
            ' own.
            If lb_NotFound And Not lo_Inc.Amount = 0 Then
                ' ----------------------------------------------------
                ' Not found - add new element
                ' ----------------------------------------------------
                lo_DataGL = New clsGLData
                With lo_DataGL
                    .Category = cEnumB.ExCategory.Expense_Payroll
                    .PosCategory = 1
                    .Family = cEnum.ExFamily.Employee_Payroll_Additions
                    .PosFamily = 1
                    .IdItem = lo_Inc.IdCoInc
                    .Description = lo_Inc.Title
                    .PosItem = lo_Inc.ListPosition
                    ReDim .Break(3)
                    li_Break = 0
                    ' li_IdDp stays 1 unless a Department column exists, so GetAccount receives
                    ' the department id only when the report is split by department.
                    li_IdDp = 1
                    For Each lo_Break In go_RpController.BreakoutAL
                        .Break(li_Break).IsActive = True
                        .Break(li_Break).Breakout = lo_Break.Breakout
                        ' Slots follow BreakoutAL order, the same order PrintPage uses for the
                        ' column headings, so each value lands under its heading.
                        Select Case lo_Break.Breakout
                            Case cEnumB.Breakout.Department
                                li_IdDp = ao_Py.IdDp
                                .Break(li_Break).Id = ao_Py.IdDp
                                .Break(li_Break).Abbreviation = ls_DpAbbreviation
                                .Break(li_Break).Position = li_DpPosition
                            Case Else
                                .Break(li_Break).Id = 1
                                .Break(li_Break).Abbreviation = "<None>"
                                .Break(li_Break).Position = 0
                        End Select
                        li_Break += 1
                    Next
                    ' GetAccount receives the identifier, category, family, item id, department id
                    ' and three project ids; all three project ids are 1 in this routine.
                    .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Payroll, cEnum.ExFamily.Employee_Payroll_Additions, CInt(lo_Inc.IdCoInc), CInt(li_IdDp), 1, 1, 1)
                    .DebitAmount = lo_Inc.Amount
                    .DebitOrCredit = cEnumB.DebitOrCredit.Debit
                    mc_TotalDebit += lo_Inc.Amount
                    mo_DataAL.Add(lo_DataGL)
                End With
            End If
        Next

        ' Check DEFAULT employer DEDUCTIONS (employer pays) lines
        For Each lo_Ded In ao_Py.DedAL
            ' lb_NotFound is reset before the Payer test, but only employer-paid deductions are
            ' searched or added here; every deduction is credited in a later pass.
            lb_NotFound = True
            If lo_Ded.Payer = cEnum.DedPayer.Employer Then
                For Each lo_DataGL In mo_DataAL
                    If lo_DataGL.Category = cEnumB.ExCategory.Expense_Payroll AndAlso lo_DataGL.Family = cEnum.ExFamily.Employer_Payroll_Deductions AndAlso lo_DataGL.IdItem = lo_Ded.IdCoDed Then
                        ' Check Breakouts
                        lb_IsBreakoutTypeFound = False
                        For li_Break = 0 To 3
                            If lo_DataGL.Break(li_Break).IsActive Then
                                lb_IsBreakoutTypeFound = False
                                Select Case lo_DataGL.Break(li_Break).Breakout
                                    Case cEnumB.Breakout.Department
                                        If lo_DataGL.Break(li_Break).Id = ao_Py.IdDp Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                    Case Else
                                        If lo_DataGL.Break(li_Break).Id = 1 Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                End Select
                                If Not lb_IsBreakoutTypeFound Then Exit For
                            End If
                        Next
                        ' ----------------------------------------------------
                        ' Everything matches
                        ' ----------------------------------------------------
                        If lb_IsBreakoutTypeFound Then
                            ' Update existing record
                            With lo_DataGL
                                .DebitAmount = .DebitAmount + lo_Ded.Amount
                                mc_TotalDebit += lo_Ded.Amount
                                lb_NotFound = False
                            End With
                        End If
                    End If
                Next
                ' Zero employer deductions create no row.
                If lb_NotFound And Not lo_Ded.Amount = 0 Then
                    ' ----------------------------------------------------
                    ' Not found - add new element
                    ' ----------------------------------------------------
                    lo_DataGL = New clsGLData
                    With lo_DataGL
                        .Category = cEnumB.ExCategory.Expense_Payroll
                        .PosCategory = 1
                        .Family = cEnum.ExFamily.Employer_Payroll_Deductions
                        ' PosFamily 2 places employer deduction debits after incomes (1) and
                        ' before net pay (3).
                        .PosFamily = 2
                        .IdItem = lo_Ded.IdCoDed
                        .Description = lo_Ded.Title
                        .PosItem = lo_Ded.ListPosition
                        ReDim .Break(3)
                        li_Break = 0
                        li_IdDp = 1
                        For Each lo_Break In go_RpController.BreakoutAL
                            .Break(li_Break).IsActive = True
                            .Break(li_Break).Breakout = lo_Break.Breakout
                            Select Case lo_Break.Breakout
                                Case cEnumB.Breakout.Department
                                    li_IdDp = ao_Py.IdDp
                                    .Break(li_Break).Id = ao_Py.IdDp
                                    .Break(li_Break).Abbreviation = ls_DpAbbreviation
                                    .Break(li_Break).Position = li_DpPosition
                                Case Else
                                    .Break(li_Break).Id = 1
                                    .Break(li_Break).Abbreviation = "<None>"
                                    .Break(li_Break).Position = 0
                            End Select
                            li_Break += 1
                        Next
                        .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Payroll, cEnum.ExFamily.Employer_Payroll_Deductions, CInt(lo_Ded.IdCoDed), CInt(li_IdDp), 1, 1, 1)
                        .DebitAmount = lo_Ded.Amount
                        .DebitOrCredit = cEnumB.DebitOrCredit.Debit
                        mc_TotalDebit += lo_Ded.Amount
                        mo_DataAL.Add(lo_DataGL)
                    End With
                End If
            End If
        Next

        ' Insert NET PAY line
        lb_NotFound = True
        ' Net pay rows are matched on Category and Family alone, since they all use IdItem 1;
        ' there is one per department value.
        For Each lo_DataGL In mo_DataAL
            If lo_DataGL.Category = cEnumB.ExCategory.Expense_Payroll AndAlso lo_DataGL.Family = cEnum.ExFamily.Accounts_Payable Then
                ' Check Breakouts
                lb_IsBreakoutTypeFound = False
                For li_Break = 0 To 3
                    If lo_DataGL.Break(li_Break).IsActive Then
                        lb_IsBreakoutTypeFound = False
                        Select Case lo_DataGL.Break(li_Break).Breakout
                            Case cEnumB.Breakout.Department
                                If lo_DataGL.Break(li_Break).Id = ao_Py.IdDp Then
                                    lb_IsBreakoutTypeFound = True
                                End If
                            Case Else
                                If lo_DataGL.Break(li_Break).Id = 1 Then
                                    lb_IsBreakoutTypeFound = True
                                End If
                        End Select
                        If Not lb_IsBreakoutTypeFound Then Exit For
                    End If
                Next
                ' ----------------------------------------------------
                ' Everything matches
                ' ----------------------------------------------------
                If lb_IsBreakoutTypeFound Then
                    ' Update existing record
                    With lo_DataGL
                        ' Net pay is credited to the department's payable row, and the credit
                        ' total follows by the same amount.
                        .CreditAmount = .CreditAmount + ao_Py.NetPay
                        mc_TotalCredit += ao_Py.NetPay
                        lb_NotFound = False
                    End With
                End If
            End If
        Next
        ' A zero NetPay adds no row; the credit total only ever changes by NetPay.
        If lb_NotFound And Not ao_Py.NetPay = 0 Then
            ' ----------------------------------------------------
            ' Not found - add new element
            ' ----------------------------------------------------
            lo_DataGL = New clsGLData
            With lo_DataGL
                .Category = cEnumB.ExCategory.Expense_Payroll
                .PosCategory = 1
                .Family = cEnum.ExFamily.Accounts_Payable
                ' PosFamily 3 with PosItem 0 places net pay after employer deductions and ahead of
                ' employee deductions.
                .PosFamily = 3
                .IdItem = 1
                .Description = "Net Pay"
                .PosItem = 0
                ReDim .Break(3)
                li_Break = 0
                li_IdDp = 1
                For Each lo_Break In go_RpController.BreakoutAL
                    .Break(li_Break).IsActive = True
                    .Break(li_Break).Breakout = lo_Break.Breakout
                    Select Case lo_Break.Breakout
                        Case cEnumB.Breakout.Department
                            li_IdDp = ao_Py.IdDp
                            .Break(li_Break).Id = ao_Py.IdDp
                            .Break(li_Break).Abbreviation = ls_DpAbbreviation
                            .Break(li_Break).Position = li_DpPosition
                        Case Else
                            .Break(li_Break).Id = 1
                            .Break(li_Break).Abbreviation = "<None>"
                            .Break(li_Break).Position = 0
                    End Select
                    li_Break += 1
                Next
                .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Payroll, cEnum.ExFamily.Accounts_Payable, 1, CInt(li_IdDp), 1, 1, 1)
                .CreditAmount = ao_Py.NetPay
                .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                mc_TotalCredit += ao_Py.NetPay
                mo_DataAL.Add(lo_DataGL)
            End With
        End If

        ' Check DEFAULT employee DEDUCTIONS lines
        For Each lo_Ded In ao_Py.DedAL
            lb_NotFound = True
            For Each lo_DataGL In mo_DataAL
                If lo_DataGL.Category = cEnumB.ExCategory.Expense_Payroll AndAlso lo_DataGL.Family = cEnum.ExFamily.Employee_Payroll_Deductions AndAlso lo_DataGL.IdItem = lo_Ded.IdCoDed Then
                    ' Check Breakouts
                    lb_IsBreakoutTypeFound = False
                    For li_Break = 0 To 3
                        If lo_DataGL.Break(li_Break).IsActive Then
                            lb_IsBreakoutTypeFound = False
                            Select Case lo_DataGL.Break(li_Break).Breakout
                                Case cEnumB.Breakout.Department
                                    If lo_DataGL.Break(li_Break).Id = ao_Py.IdDp Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                                Case Else
                                    If lo_DataGL.Break(li_Break).Id = 1 Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                            End Select
                            If Not lb_IsBreakoutTypeFound Then Exit For
                        End If
                    Next
                    ' ----------------------------------------------------
                    ' Everything matches
                    ' ----------------------------------------------------
                    If lb_IsBreakoutTypeFound Then
                        ' Update existing record
                        With lo_DataGL
                            .CreditAmount = .CreditAmount + lo_Ded.Amount
                            mc_TotalCredit += lo_Ded.Amount
                            lb_NotFound = False
                        End With
                    End If
                End If
            Next
            If lb_NotFound And Not lo_Ded.Amount = 0 Then
                ' ----------------------------------------------------
                ' Not found - add new element
                ' ----------------------------------------------------
                lo_DataGL = New clsGLData
                With lo_DataGL
                    .Category = cEnumB.ExCategory.Expense_Payroll
                    .PosCategory = 1
                    .Family = cEnum.ExFamily.Employee_Payroll_Deductions
                    ' PosFamily 4 groups deduction credits after net pay.
                    .PosFamily = 4
                    .IdItem = lo_Ded.IdCoDed
                    .Description = lo_Ded.Title
                    .PosItem = lo_Ded.ListPosition
                    ReDim .Break(3)
                    li_Break = 0
                    li_IdDp = 1
                    For Each lo_Break In go_RpController.BreakoutAL
                        .Break(li_Break).IsActive = True
                        .Break(li_Break).Breakout = lo_Break.Breakout
                        Select Case lo_Break.Breakout
                            Case cEnumB.Breakout.Department
                                li_IdDp = ao_Py.IdDp
                                .Break(li_Break).Id = ao_Py.IdDp
                                .Break(li_Break).Abbreviation = ls_DpAbbreviation
                                .Break(li_Break).Position = li_DpPosition
                            Case Else
                                .Break(li_Break).Id = 1
                                .Break(li_Break).Abbreviation = "<None>"
                                .Break(li_Break).Position = 0
                        End Select
                        li_Break += 1
                    Next
                    .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Payroll, cEnum.ExFamily.Employee_Payroll_Deductions, CInt(lo_Ded.IdCoDed), CInt(li_IdDp), 1, 1, 1)
                    .CreditAmount = lo_Ded.Amount
                    .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                    mc_TotalCredit += lo_Ded.Amount
                    mo_DataAL.Add(lo_DataGL)
                End With
            End If
        Next

        ' Check EMPLOYEE paid INCOME DEFAULT lines
        For Each lo_Inc In ao_Py.IncAL
            ' Only incomes whose ReportCode has the 1024 bit set are credited here; they were
            ' already debited in the first pass, so they show on both sides.
            If (CInt(lo_Inc.ReportCode) And 1024) = 1024 Then
                lb_NotFound = True
                For Each lo_DataGL In mo_DataAL
                    If lo_DataGL.Category = cEnumB.ExCategory.Expense_Payroll AndAlso lo_DataGL.Family = cEnum.ExFamily.Employee_Paid_Incomes AndAlso lo_DataGL.IdItem = lo_Inc.IdCoInc Then
                        ' Check Breakouts
                        lb_IsBreakoutTypeFound = False
                        For li_Break = 0 To 3
                            If lo_DataGL.Break(li_Break).IsActive Then
                                lb_IsBreakoutTypeFound = False
                                Select Case lo_DataGL.Break(li_Break).Breakout
                                    Case cEnumB.Breakout.Department
                                        If lo_DataGL.Break(li_Break).Id = ao_Py.IdDp Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                    Case Else
                                        If lo_DataGL.Break(li_Break).Id = 1 Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                End Select
                                If Not lb_IsBreakoutTypeFound Then Exit For
                            End If
                        Next
                        ' ----------------------------------------------------
                        ' Everything matches
                        ' ----------------------------------------------------
                        If lb_IsBreakoutTypeFound Then
                            ' Update existing record
                            With lo_DataGL
                                .CreditAmount = .CreditAmount + lo_Inc.Amount
                                mc_TotalCredit += lo_Inc.Amount
                                lb_NotFound = False
                            End With
                        End If
                    End If
                Next
                If lb_NotFound And Not lo_Inc.Amount = 0 Then
                    ' ----------------------------------------------------
                    ' Not found - add new element
                    ' ----------------------------------------------------
                    lo_DataGL = New clsGLData
                    With lo_DataGL
                        .Category = cEnumB.ExCategory.Expense_Payroll
                        .PosCategory = 1
                        .Family = cEnum.ExFamily.Employee_Paid_Incomes
                        ' PosFamily 5, the last detail family of the payroll section.
                        .PosFamily = 5
                        .IdItem = lo_Inc.IdCoInc
                        .Description = lo_Inc.Title
                        .PosItem = lo_Inc.ListPosition
                        ReDim .Break(3)
                        li_Break = 0
                        li_IdDp = 1
                        For Each lo_Break In go_RpController.BreakoutAL
                            .Break(li_Break).IsActive = True
                            .Break(li_Break).Breakout = lo_Break.Breakout
                            Select Case lo_Break.Breakout
                                Case cEnumB.Breakout.Department
                                    li_IdDp = ao_Py.IdDp
                                    .Break(li_Break).Id = ao_Py.IdDp
                                    .Break(li_Break).Abbreviation = ls_DpAbbreviation
                                    .Break(li_Break).Position = li_DpPosition
                                Case Else
                                    .Break(li_Break).Id = 1
                                    .Break(li_Break).Abbreviation = "<None>"
                                    .Break(li_Break).Position = 0
                            End Select
                            li_Break += 1
                        Next
                        .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Payroll, cEnum.ExFamily.Employee_Paid_Incomes, CInt(lo_Inc.IdCoInc), CInt(li_IdDp), 1, 1, 1)
                        .CreditAmount = lo_Inc.Amount
                        .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                        mc_TotalCredit += lo_Inc.Amount
                        mo_DataAL.Add(lo_DataGL)
                    End With
                End If
            End If
        Next
    End Sub     ' NoJobSearch()

    ''' <summary>
    ''' Posts a record paid to exactly one job with full, unsplit amounts, in the same five passes
    ''' as NoJobSearch. Project_1, Project_2 and Project_3 slots carry the job's IdJ1, IdJ2 and IdJ3
    ''' instead of 1, and the Department slot carries ao_Py.IdDp, both when matching and when
    ''' creating rows. Generate calls it only when JbAL.Count is 1.
    ''' </summary>
    Private Shared Sub OneJobSearch(ByVal ao_Py As clsPy)

        ' *******************************************************************************
        ' Search the source PAY_DED, PAY_INC files for 1 job divided transactions
        '  PLEASE NOTE!!!
        '  In the process of search the value of mc_TotalDebit variable is synchronously
        ' updated.
        ' *******************************************************************************
        Dim lb_NotFound                 As Boolean
        Dim lb_IsBreakoutTypeFound      As Boolean
        Dim li_Break                    As Integer
        Dim lo_Break                    As clsRpBreakout
        Dim lo_DataGL                   As clsGLData
        Dim lo_Ded                      As clsPyDed
        Dim lo_Inc                      As clsPyInc
        ' JbAL.Item(0) is read as the local is declared, so JbAL must already be loaded and
        ' non-empty when the routine is entered.
        Dim lo_PyJb                     As clsPyJb = CType(ao_Py.JbAL.Item(0), clsPyJb)
        Dim li_IdDp                     As Integer
        Dim li_IdJ1                     As Integer
        Dim li_IdJ2                     As Integer
        Dim li_IdJ3                     As Integer

        ' Initialize department name
        Dim ls_DpAbbreviation           As String
        Dim li_DpPosition               As Integer
        Dim ls_J1Abbreviation           As String
        Dim li_J1Position               As Integer
        Dim ls_J2Abbreviation           As String
        Dim li_J2Position               As Integer
        Dim ls_J3Abbreviation           As String
        Dim li_J3Position               As Integer

        ls_DpAbbreviation = clsCoJob.GetAbbreviation(ao_Py.IdDp, cEnum.JobType.Department)
        li_DpPosition = clsCoJob.GetPosition(ao_Py.IdDp, cEnum.JobType.Department)

        ' Project_1, Project_2 and Project_3 map to job types Division, Union1 and Union2; each
        ' lookup runs once per record.
        ls_J1Abbreviation = clsCoJob.GetAbbreviation(lo_PyJb.IdJ1, cEnum.JobType.Division)
        li_J1Position = clsCoJob.GetPosition(lo_PyJb.IdJ1, cEnum.JobType.Division)
        ls_J2Abbreviation = clsCoJob.GetAbbreviation(lo_PyJb.IdJ2, cEnum.JobType.Union1)
        li_J2Position = clsCoJob.GetPosition(lo_PyJb.IdJ2, cEnum.JobType.Union1)
        ls_J3Abbreviation = clsCoJob.GetAbbreviation(lo_PyJb.IdJ3, cEnum.JobType.Union2)
        li_J3Position = clsCoJob.GetPosition(lo_PyJb.IdJ3, cEnum.JobType.Union2)

        ' Check INCOME lines
        For Each lo_Inc In ao_Py.IncAL
            ' Reset per income line before scanning; matches add to existing rows, otherwise a row
            ' is created below.
            lb_NotFound = True
            For Each lo_DataGL In mo_DataAL
                If lo_DataGL.Category = cEnumB.ExCategory.Expense_Payroll AndAlso lo_DataGL.Family = cEnum.ExFamily.Employee_Payroll_Additions AndAlso lo_DataGL.IdItem = lo_Inc.IdCoInc Then
                    ' Check Breakouts
                    lb_IsBreakoutTypeFound = False
                    ' Department slots compare with IdDp and each project slot with the matching
                    ' job id, so amounts of different jobs never share a row.
                    For li_Break = 0 To 3
                        If lo_DataGL.Break(li_Break).IsActive Then
                            lb_IsBreakoutTypeFound = False
                            Select Case lo_DataGL.Break(li_Break).Breakout
                                Case cEnumB.Breakout.Department
                                    If lo_DataGL.Break(li_Break).Id = ao_Py.IdDp Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                                Case cEnumB.Breakout.Project_1
                                    If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ1 Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                                Case cEnumB.Breakout.Project_2
                                    If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ2 Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                                Case cEnumB.Breakout.Project_3
                                    If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ3 Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                            End Select
                            If Not lb_IsBreakoutTypeFound Then Exit For
                        End If
                    Next
                    ' ----------------------------------------------------
                    ' Everything matches
                    ' ----------------------------------------------------
                    If lb_IsBreakoutTypeFound Then
                        ' Update existing record
                        With lo_DataGL
                            ' Income amounts are posted in full; no share is applied when the
                            ' record has a single job.
                            .DebitAmount = .DebitAmount + lo_Inc.Amount
                            mc_TotalDebit += lo_Inc.Amount
                            lb_NotFound = False
                        End With
                    End If
                End If
            Next
            ' Zero income lines add no row; non-zero ones without a match start a row for this
            ' job.
            If lb_NotFound And Not lo_Inc.Amount = 0 Then
                ' ----------------------------------------------------
                ' Not found - add new element
                ' ----------------------------------------------------
                lo_DataGL = New clsGLData
                With lo_DataGL
                    .Category = cEnumB.ExCategory.Expense_Payroll
                    .PosCategory = 1
                    .Family = cEnum.ExFamily.Employee_Payroll_Additions
                    .PosFamily = 1
                    .IdItem = lo_Inc.IdCoInc
                    .Description = lo_Inc.Title
                    .PosItem = lo_Inc.ListPosition
                    ReDim .Break(3)
                    li_Break = 0
                    ' Each id starts at 1 and is replaced only when its breakout is a report
                    ' column, so GetAccount sees real ids only for columns shown.
                    li_IdDp = 1
                    li_IdJ1 = 1
                    li_IdJ2 = 1
                    li_IdJ3 = 1
                    For Each lo_Break In go_RpController.BreakoutAL
                        .Break(li_Break).IsActive = True
                        .Break(li_Break).Breakout = lo_Break.Breakout
                        Select Case lo_Break.Breakout
                            Case cEnumB.Breakout.Department
                                li_IdDp = ao_Py.IdDp
                                .Break(li_Break).Id = ao_Py.IdDp
                                .Break(li_Break).Abbreviation = ls_DpAbbreviation
                                .Break(li_Break).Position = li_DpPosition
                            Case cEnumB.Breakout.Project_1
                                li_IdJ1 = lo_PyJb.IdJ1
                                .Break(li_Break).Id = lo_PyJb.IdJ1
                                .Break(li_Break).Abbreviation = ls_J1Abbreviation
                                .Break(li_Break).Position = li_J1Position
                            Case cEnumB.Breakout.Project_2
                                li_IdJ2 = lo_PyJb.IdJ2
                                .Break(li_Break).Id = lo_PyJb.IdJ2
                                .Break(li_Break).Abbreviation = ls_J2Abbreviation
                                .Break(li_Break).Position = li_J2Position
                            Case cEnumB.Breakout.Project_3
                                li_IdJ3 = lo_PyJb.IdJ3
                                .Break(li_Break).Id = lo_PyJb.IdJ3
                                .Break(li_Break).Abbreviation = ls_J3Abbreviation
                                .Break(li_Break).Position = li_J3Position
                        End Select
                        li_Break += 1
                    Next
                    ' GetAccount receives the job ids as well, so split rows can resolve to
                    ' job-specific accounts.
                    .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Payroll, cEnum.ExFamily.Employee_Payroll_Additions, CInt(lo_Inc.IdCoInc), CInt(li_IdDp), CInt(li_IdJ1), CInt(li_IdJ2), CInt(li_IdJ3))
                    .DebitAmount = lo_Inc.Amount
                    .DebitOrCredit = cEnumB.DebitOrCredit.Debit
                    mc_TotalDebit += lo_Inc.Amount
                    mo_DataAL.Add(lo_DataGL)
                End With
            End If
        Next

        ' Check DEFAULT employer DEDUCTIONS (employer pays) lines
        For Each lo_Ded In ao_Py.DedAL
            lb_NotFound = True
            ' Only employer-paid deductions are debited; others are skipped in this pass and
            ' credited later.
            If lo_Ded.Payer = cEnum.DedPayer.Employer Then
                For Each lo_DataGL In mo_DataAL
                    If lo_DataGL.Category = cEnumB.ExCategory.Expense_Payroll AndAlso lo_DataGL.Family = cEnum.ExFamily.Employer_Payroll_Deductions AndAlso lo_DataGL.IdItem = lo_Ded.IdCoDed Then
                        ' Check Breakouts
                        lb_IsBreakoutTypeFound = False
                        For li_Break = 0 To 3
                            If lo_DataGL.Break(li_Break).IsActive Then
                                lb_IsBreakoutTypeFound = False
                                Select Case lo_DataGL.Break(li_Break).Breakout
                                    Case cEnumB.Breakout.Department
                                        If lo_DataGL.Break(li_Break).Id = ao_Py.IdDp Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                    Case cEnumB.Breakout.Project_1
                                        If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ1 Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                    Case cEnumB.Breakout.Project_2
                                        If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ2 Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                    Case cEnumB.Breakout.Project_3
                                        If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ3 Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                End Select
                                If Not lb_IsBreakoutTypeFound Then Exit For
                            End If
                        Next
                        ' ----------------------------------------------------
                        ' Everything matches
                        ' ----------------------------------------------------
                        If lb_IsBreakoutTypeFound Then
                            ' Update existing record
                            With lo_DataGL
                                .DebitAmount = .DebitAmount + lo_Ded.Amount
                                mc_TotalDebit += lo_Ded.Amount
                                lb_NotFound = False
                            End With
                        End If
                    End If
                Next
                If lb_NotFound And Not lo_Ded.Amount = 0 Then
                    ' ----------------------------------------------------
                    ' Not found - add new element
                    ' ----------------------------------------------------
                    lo_DataGL = New clsGLData
                    With lo_DataGL
                        .Category = cEnumB.ExCategory.Expense_Payroll
                        .PosCategory = 1
                        .Family = cEnum.ExFamily.Employer_Payroll_Deductions
                        ' PosFamily 2, after the income debits.
                        .PosFamily = 2
                        .IdItem = lo_Ded.IdCoDed
                        .Description = lo_Ded.Title
                        .PosItem = lo_Ded.ListPosition
                        ReDim .Break(3)
                        li_Break = 0
                        li_IdDp = 1
                        li_IdJ1 = 1
                        li_IdJ2 = 1
                        li_IdJ3 = 1
                        For Each lo_Break In go_RpController.BreakoutAL
                            .Break(li_Break).IsActive = True
                            .Break(li_Break).Breakout = lo_Break.Breakout
                            Select Case lo_Break.Breakout
                                Case cEnumB.Breakout.Department
                                    li_IdDp = ao_Py.IdDp
                                    .Break(li_Break).Id = ao_Py.IdDp
                                    .Break(li_Break).Abbreviation = ls_DpAbbreviation
                                    .Break(li_Break).Position = li_DpPosition
                                Case cEnumB.Breakout.Project_1
                                    li_IdJ1 = lo_PyJb.IdJ1
                                    .Break(li_Break).Id = lo_PyJb.IdJ1
                                    .Break(li_Break).Abbreviation = ls_J1Abbreviation
                                    .Break(li_Break).Position = li_J1Position
                                Case cEnumB.Breakout.Project_2
                                    li_IdJ2 = lo_PyJb.IdJ2
                                    .Break(li_Break).Id = lo_PyJb.IdJ2
                                    .Break(li_Break).Abbreviation = ls_J2Abbreviation
                                    .Break(li_Break).Position = li_J2Position
                                Case cEnumB.Breakout.Project_3
                                    li_IdJ3 = lo_PyJb.IdJ3
                                    .Break(li_Break).Id = lo_PyJb.IdJ3
                                    .Break(li_Break).Abbreviation = ls_J3Abbreviation
                                    .Break(li_Break).Position = li_J3Position
                            End Select
                            li_Break += 1
                        Next
                        .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Payroll, cEnum.ExFamily.Employer_Payroll_Deductions, CInt(lo_Ded.IdCoDed), CInt(li_IdDp), CInt(li_IdJ1), CInt(li_IdJ2), CInt(li_IdJ3))
                        .DebitAmount = lo_Ded.Amount
                        .DebitOrCredit = cEnumB.DebitOrCredit.Debit
                        mc_TotalDebit += lo_Ded.Amount
                        mo_DataAL.Add(lo_DataGL)
                    End With
                End If
            End If
        Next

        ' Insert NET PAY line
        lb_NotFound = True
        For Each lo_DataGL In mo_DataAL
            ' Net pay rows match on Category, Family and breakouts only, as IdItem is always 1.
            If lo_DataGL.Category = cEnumB.ExCategory.Expense_Payroll AndAlso lo_DataGL.Family = cEnum.ExFamily.Accounts_Payable Then
                ' Check Breakouts
                lb_IsBreakoutTypeFound = False
                For li_Break = 0 To 3
                    If lo_DataGL.Break(li_Break).IsActive Then
                        lb_IsBreakoutTypeFound = False
                        Select Case lo_DataGL.Break(li_Break).Breakout
                            Case cEnumB.Breakout.Department
                                If lo_DataGL.Break(li_Break).Id = ao_Py.IdDp Then
                                    lb_IsBreakoutTypeFound = True
                                End If
                            Case cEnumB.Breakout.Project_1
                                If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ1 Then
                                    lb_IsBreakoutTypeFound = True
                                End If
                            Case cEnumB.Breakout.Project_2
                                If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ2 Then
                                    lb_IsBreakoutTypeFound = True
                                End If
                            Case cEnumB.Breakout.Project_3
                                If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ3 Then
                                    lb_IsBreakoutTypeFound = True
                                End If
                        End Select
                        If Not lb_IsBreakoutTypeFound Then Exit For
                    End If
                Next
                ' ----------------------------------------------------
                ' Everything matches
                ' ----------------------------------------------------
                If lb_IsBreakoutTypeFound Then
                    ' Update existing record
                    With lo_DataGL
                        .CreditAmount = .CreditAmount + ao_Py.NetPay
                        mc_TotalCredit += ao_Py.NetPay
                        lb_NotFound = False
                    End With
                End If
            End If
        Next
        ' A zero NetPay creates no row.
        If lb_NotFound And Not ao_Py.NetPay = 0 Then
            ' ----------------------------------------------------
            ' Not found - add new element
            ' ----------------------------------------------------
            lo_DataGL = New clsGLData
            With lo_DataGL
                .Category = cEnumB.ExCategory.Expense_Payroll
                .PosCategory = 1
                .Family = cEnum.ExFamily.Accounts_Payable
                .PosFamily = 3
                .IdItem = 1
                .Description = "Net Pay"
                .PosItem = 0
                ReDim .Break(3)
                li_Break = 0
                li_IdDp = 1
                li_IdJ1 = 1
                li_IdJ2 = 1
                li_IdJ3 = 1
                For Each lo_Break In go_RpController.BreakoutAL
                    .Break(li_Break).IsActive = True
                    .Break(li_Break).Breakout = lo_Break.Breakout
                    Select Case lo_Break.Breakout
                        Case cEnumB.Breakout.Department
                            li_IdDp = ao_Py.IdDp
                            .Break(li_Break).Id = ao_Py.IdDp
                            .Break(li_Break).Abbreviation = ls_DpAbbreviation
                            .Break(li_Break).Position = li_DpPosition
                        Case cEnumB.Breakout.Project_1
                            li_IdJ1 = lo_PyJb.IdJ1
                            .Break(li_Break).Id = lo_PyJb.IdJ1
                            .Break(li_Break).Abbreviation = ls_J1Abbreviation
                            .Break(li_Break).Position = li_J1Position
                        Case cEnumB.Breakout.Project_2
                            li_IdJ2 = lo_PyJb.IdJ2
                            .Break(li_Break).Id = lo_PyJb.IdJ2
                            .Break(li_Break).Abbreviation = ls_J2Abbreviation
                            .Break(li_Break).Position = li_J2Position
                        Case cEnumB.Breakout.Project_3
                            li_IdJ3 = lo_PyJb.IdJ3
                            .Break(li_Break).Id = lo_PyJb.IdJ3
                            .Break(li_Break).Abbreviation = ls_J3Abbreviation
                            .Break(li_Break).Position = li_J3Position
                    End Select
                    li_Break += 1
                Next
                ' Net pay account resolved with the department and job ids, each 1 unless that
                ' breakout is a column.
                .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Payroll, cEnum.ExFamily.Accounts_Payable, 1, CInt(li_IdDp), CInt(li_IdJ1), CInt(li_IdJ2), CInt(li_IdJ3))
                .CreditAmount = ao_Py.NetPay
                .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                mc_TotalCredit += ao_Py.NetPay
                mo_DataAL.Add(lo_DataGL)
            End With
        End If

        ' Check DEFAULT employee DEDUCTIONS lines
        For Each lo_Ded In ao_Py.DedAL
            ' Every deduction, whatever the payer, is credited in full to the job's breakout row.
            lb_NotFound = True
            For Each lo_DataGL In mo_DataAL
                If lo_DataGL.Category = cEnumB.ExCategory.Expense_Payroll AndAlso lo_DataGL.Family = cEnum.ExFamily.Employee_Payroll_Deductions AndAlso lo_DataGL.IdItem = lo_Ded.IdCoDed Then
                    ' Check Breakouts
                    lb_IsBreakoutTypeFound = False
                    For li_Break = 0 To 3
                        If lo_DataGL.Break(li_Break).IsActive Then
                            lb_IsBreakoutTypeFound = False
                            Select Case lo_DataGL.Break(li_Break).Breakout
                                Case cEnumB.Breakout.Department
                                    If lo_DataGL.Break(li_Break).Id = ao_Py.IdDp Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                                Case cEnumB.Breakout.Project_1
                                    If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ1 Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                                Case cEnumB.Breakout.Project_2
                                    If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ2 Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                                Case cEnumB.Breakout.Project_3
                                    If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ3 Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                            End Select
                            If Not lb_IsBreakoutTypeFound Then Exit For
                        End If
                    Next
                    ' ----------------------------------------------------
                    ' Everything matches
                    ' ----------------------------------------------------
                    If lb_IsBreakoutTypeFound Then
                        ' Update existing record
                        With lo_DataGL
                            .CreditAmount = .CreditAmount + lo_Ded.Amount
                            mc_TotalCredit += lo_Ded.Amount
                            lb_NotFound = False
                        End With
                    End If
                End If
            Next
            If lb_NotFound And Not lo_Ded.Amount = 0 Then
                ' ----------------------------------------------------
                ' Not found - add new element
                ' ----------------------------------------------------
                lo_DataGL = New clsGLData
                With lo_DataGL
                    .Category = cEnumB.ExCategory.Expense_Payroll
                    .PosCategory = 1
                    .Family = cEnum.ExFamily.Employee_Payroll_Deductions
                    .PosFamily = 4
                    .IdItem = lo_Ded.IdCoDed
                    .Description = lo_Ded.Title
                    .PosItem = lo_Ded.ListPosition
                    ReDim .Break(3)
                    li_Break = 0
                    li_IdDp = 1
                    li_IdJ1 = 1
                    li_IdJ2 = 1
                    li_IdJ3 = 1
                    For Each lo_Break In go_RpController.BreakoutAL
                        .Break(li_Break).IsActive = True
                        .Break(li_Break).Breakout = lo_Break.Breakout
                        Select Case lo_Break.Breakout
                            Case cEnumB.Breakout.Department
                                li_IdDp = ao_Py.IdDp
                                .Break(li_Break).Id = ao_Py.IdDp
                                .Break(li_Break).Abbreviation = ls_DpAbbreviation
                                .Break(li_Break).Position = li_DpPosition
                            Case cEnumB.Breakout.Project_1
                                li_IdJ1 = lo_PyJb.IdJ1
                                .Break(li_Break).Id = lo_PyJb.IdJ1
                                .Break(li_Break).Abbreviation = ls_J1Abbreviation
                                .Break(li_Break).Position = li_J1Position
                            Case cEnumB.Breakout.Project_2
                                li_IdJ2 = lo_PyJb.IdJ2
                                .Break(li_Break).Id = lo_PyJb.IdJ2
                                .Break(li_Break).Abbreviation = ls_J2Abbreviation
                                .Break(li_Break).Position = li_J2Position
                            Case cEnumB.Breakout.Project_3
                                li_IdJ3 = lo_PyJb.IdJ3
                                .Break(li_Break).Id = lo_PyJb.IdJ3
                                .Break(li_Break).Abbreviation = ls_J3Abbreviation
                                .Break(li_Break).Position = li_J3Position
                        End Select
                        li_Break += 1
                    Next
                    .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Payroll, cEnum.ExFamily.Employee_Payroll_Deductions, CInt(lo_Ded.IdCoDed), CInt(li_IdDp), CInt(li_IdJ1), CInt(li_IdJ2), CInt(li_IdJ3))
                    .CreditAmount = lo_Ded.Amount
                    .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                    mc_TotalCredit += lo_Ded.Amount
                    mo_DataAL.Add(lo_DataGL)
                End With
            End If
        Next

        ' Check EMPLOYEE paid INCOME DEFAULT lines
        For Each lo_Inc In ao_Py.IncAL
            ' Income lines with the 1024 ReportCode bit set are credited as well, in full, under
            ' Employee_Paid_Incomes.
            If (CInt(lo_Inc.ReportCode) And 1024) = 1024 Then
                lb_NotFound = True
                For Each lo_DataGL In mo_DataAL
                    If lo_DataGL.Category = cEnumB.ExCategory.Expense_Payroll AndAlso lo_DataGL.Family = cEnum.ExFamily.Employee_Paid_Incomes AndAlso lo_DataGL.IdItem = lo_Inc.IdCoInc Then
                        ' Check Breakouts
                        lb_IsBreakoutTypeFound = False
                        For li_Break = 0 To 3
                            If lo_DataGL.Break(li_Break).IsActive Then
                                lb_IsBreakoutTypeFound = False
                                Select Case lo_DataGL.Break(li_Break).Breakout
                                    Case cEnumB.Breakout.Department
                                        If lo_DataGL.Break(li_Break).Id = ao_Py.IdDp Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                    Case cEnumB.Breakout.Project_1
                                        If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ1 Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                    Case cEnumB.Breakout.Project_2
                                        If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ2 Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                    Case cEnumB.Breakout.Project_3
                                        If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ3 Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                End Select
                                If Not lb_IsBreakoutTypeFound Then Exit For
                            End If
                        Next
                        ' ----------------------------------------------------
                        ' Everything matches
                        ' ----------------------------------------------------
                        If lb_IsBreakoutTypeFound Then
                            ' Update existing record
                            With lo_DataGL
                                .CreditAmount = .CreditAmount + lo_Inc.Amount
                                mc_TotalCredit += lo_Inc.Amount
                                lb_NotFound = False
                            End With
                        End If
                    End If
                Next
                If lb_NotFound And Not lo_Inc.Amount = 0 Then
                    ' ----------------------------------------------------
                    ' Not found - add new element
                    ' ----------------------------------------------------
                    lo_DataGL = New clsGLData
                    With lo_DataGL
                        .Category = cEnumB.ExCategory.Expense_Payroll
                        .PosCategory = 1
                        .Family = cEnum.ExFamily.Employee_Paid_Incomes
                        ' PosFamily 5, last among the payroll detail families.
                        .PosFamily = 5
                        .IdItem = lo_Inc.IdCoInc
                        .Description = lo_Inc.Title
                        .PosItem = lo_Inc.ListPosition
                        ReDim .Break(3)
                        li_Break = 0
                        li_IdDp = 1
                        li_IdJ1 = 1
                        li_IdJ2 = 1
                        li_IdJ3 = 1
                        For Each lo_Break In go_RpController.BreakoutAL
                            .Break(li_Break).IsActive = True
                            .Break(li_Break).Breakout = lo_Break.Breakout
                            Select Case lo_Break.Breakout
                                Case cEnumB.Breakout.Department
                                    li_IdDp = ao_Py.IdDp
                                    .Break(li_Break).Id = ao_Py.IdDp
                                    .Break(li_Break).Abbreviation = ls_DpAbbreviation
                                    .Break(li_Break).Position = li_DpPosition
                                Case cEnumB.Breakout.Project_1
                                    li_IdJ1 = lo_PyJb.IdJ1
                                    .Break(li_Break).Id = lo_PyJb.IdJ1
                                    .Break(li_Break).Abbreviation = ls_J1Abbreviation
                                    .Break(li_Break).Position = li_J1Position
                                Case cEnumB.Breakout.Project_2
                                    li_IdJ2 = lo_PyJb.IdJ2
                                    .Break(li_Break).Id = lo_PyJb.IdJ2
                                    .Break(li_Break).Abbreviation = ls_J2Abbreviation
                                    .Break(li_Break).Position = li_J2Position
                                Case cEnumB.Breakout.Project_3
                                    li_IdJ3 = lo_PyJb.IdJ3
                                    .Break(li_Break).Id = lo_PyJb.IdJ3
                                    .Break(li_Break).Abbreviation = ls_J3Abbreviation
                                    .Break(li_Break).Position = li_J3Position
                            End Select
                            li_Break += 1
                        Next
                        .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Payroll, cEnum.ExFamily.Employee_Paid_Incomes, CInt(lo_Inc.IdCoInc), CInt(li_IdDp), CInt(li_IdJ1), CInt(li_IdJ2), CInt(li_IdJ3))
                        .CreditAmount = lo_Inc.Amount
                        .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                        mc_TotalCredit += lo_Inc.Amount
                        mo_DataAL.Add(lo_DataGL)
                    End With
                End If
            End If
        Next
    End Sub     ' OneJobSearch()

    ''' <summary>
    ''' Splits a record across several jobs. lc_PayD is the sum of every income amount, and each
    ''' job's share is its JbIncAL total divided by lc_PayD. Job income lines post as they are,
    ''' while employer deductions, net pay and employee deductions are multiplied by the share and
    ''' rounded HalfUp. Rounding each job separately can leave the section off by cents, which
    ''' Generate's rounding rows absorb.
    ''' </summary>
    Private Shared Sub MultiJobSearch(ByVal ao_Py As clsPy)

        ' *******************************************************************************
        ' Search the source PAY_DED, PAY_INC files for multi-job divided transactions
        '  PLEASE NOTE!!!
        '  In the process of search the value of mc_TotalDebit variable is synchronously
        ' updated.
        ' *******************************************************************************
        
        Dim lb_NotFound                 As Boolean
        Dim lb_IsBreakoutTypeFound      As Boolean
        Dim li_Break                    As Integer
        Dim lo_Break                    As clsRpBreakout
        Dim lo_DataGL                   As clsGLData
        Dim lo_Ded                      As clsPyDed
        Dim lo_Inc                      As clsPyInc
        Dim lo_PyJb                     As clsPyJb
        Dim lo_PyJbInc                  As clsPyJbInc
        Dim li_IdDp                     As Integer
        Dim li_IdJ1                     As Integer
        Dim li_IdJ2                     As Integer
        Dim li_IdJ3                     As Integer
        Dim lc_PayD                     As Decimal
        Dim li_PyJb                     As Integer
        Dim lc_PayDApportionment        As Decimal

        ' Initialize department name
        Dim ls_DpAbbreviation           As String
        Dim li_DpPosition               As Integer

        ls_DpAbbreviation = clsCoJob.GetAbbreviation(ao_Py.IdDp, cEnum.JobType.Department)
        li_DpPosition = clsCoJob.GetPosition(ao_Py.IdDp, cEnum.JobType.Department)

        ' -------------------------------------------------------------------------------
        ' Get gross pay for the paycheck header
        ' -------------------------------------------------------------------------------
        lc_PayD = 0
        ' lc_PayD is the record's total income; the job shares sum to 1 only when the jobs'
        ' JbIncAL lines together equal this total.
        For Each lo_Inc In ao_Py.IncAL
            lc_PayD += lo_Inc.Amount
        Next

        ' Each job runs all five passes in turn, with the department id shared by every job and
        ' the project ids taken from that job.
        For li_PyJb = 0 To ao_Py.JbAL.Count - 1
            lo_PyJb = CType(ao_Py.JbAL.Item(CInt(li_PyJb)), clsPyJb)

            ' First the job's income total, the numerator of its share.
            lc_PayDApportionment = 0
            For Each lo_PyJbInc In lo_PyJb.JbIncAL
                lc_PayDApportionment += lo_PyJbInc.Amount
            Next

            ' A zero total income gives share 0 and avoids a division by zero. Example: total
            ' income 1000.00 and job lines of 600.00 give 0.6, so a 50.00 deduction posts 30.00 to
            ' this job.
            If lc_PayD = 0 Then
                lc_PayDApportionment = 0
            Else
                lc_PayDApportionment = lc_PayDApportionment / lc_PayD ' each PD = (total apportioned labor $) / (total labor)
            End If
            ' Check INCOME lines for the Project jobs
            For Each lo_PyJbInc In lo_PyJb.JbIncAL
                ' Job income lines come from JbIncAL and are posted unapportioned, since they
                ' already belong to this job.
                lb_NotFound = True
                For Each lo_DataGL In mo_DataAL
                    If lo_DataGL.Category = cEnumB.ExCategory.Expense_Payroll AndAlso lo_DataGL.Family = cEnum.ExFamily.Employee_Payroll_Additions AndAlso lo_DataGL.IdItem = lo_PyJbInc.IdCoInc Then
                        ' Check Breakouts
                        lb_IsBreakoutTypeFound = False
                        ' Project slots compare with this job's ids, so each job's amounts collect
                        ' in their own rows.
                        For li_Break = 0 To 3
                            If lo_DataGL.Break(li_Break).IsActive Then
                                lb_IsBreakoutTypeFound = False
                                Select Case lo_DataGL.Break(li_Break).Breakout
                                    Case cEnumB.Breakout.Department
                                        If lo_DataGL.Break(li_Break).Id = ao_Py.IdDp Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                    Case cEnumB.Breakout.Project_1
                                        If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ1 Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                    Case cEnumB.Breakout.Project_2
                                        If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ2 Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                    Case cEnumB.Breakout.Project_3
                                        If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ3 Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                End Select
                                If Not lb_IsBreakoutTypeFound Then Exit For
                            End If
                        Next
                        ' ----------------------------------------------------
                        ' Everything matches
                        ' ----------------------------------------------------
                        If lb_IsBreakoutTypeFound Then
                            ' Update existing record
                            With lo_DataGL
                                .DebitAmount = .DebitAmount + lo_PyJbInc.Amount
                                mc_TotalDebit += lo_PyJbInc.Amount
                                lb_NotFound = False
                            End With
                        End If
                    End If
                Next
                If lb_NotFound And Not lo_PyJbInc.Amount = 0 Then
                    ' ----------------------------------------------------
                    ' Not found - add new element
                    ' ----------------------------------------------------
                    lo_DataGL = New clsGLData
                    With lo_DataGL
                        .Category = cEnumB.ExCategory.Expense_Payroll
                        .PosCategory = 1
                        .Family = cEnum.ExFamily.Employee_Payroll_Additions
                        .PosFamily = 1
                        .IdItem = lo_PyJbInc.IdCoInc
                        .Description = lo_PyJbInc.Title
                        .PosItem = lo_PyJbInc.ListPosition
                        ReDim .Break(3)
                        li_Break = 0
                        li_IdDp = 1
                        li_IdJ1 = 1
                        li_IdJ2 = 1
                        li_IdJ3 = 1
                        For Each lo_Break In go_RpController.BreakoutAL
                            .Break(li_Break).IsActive = True
                            .Break(li_Break).Breakout = lo_Break.Breakout
                            Select Case lo_Break.Breakout
                                Case cEnumB.Breakout.Department
                                    li_IdDp = ao_Py.IdDp
                                    .Break(li_Break).Id = ao_Py.IdDp
                                    .Break(li_Break).Abbreviation = ls_DpAbbreviation
                                    .Break(li_Break).Position = li_DpPosition
                                Case cEnumB.Breakout.Project_1
                                    li_IdJ1 = lo_PyJb.IdJ1
                                    .Break(li_Break).Id = lo_PyJb.IdJ1
                                    ' Job abbreviations and positions are looked up for each new
                                    ' row, since the job changes on every pass of the outer loop.
                                    .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PyJb.IdJ1, cEnum.JobType.Division)
                                    .Break(li_Break).Position = clsCoJob.GetPosition(lo_PyJb.IdJ1, cEnum.JobType.Division)
                                Case cEnumB.Breakout.Project_2
                                    li_IdJ2 = lo_PyJb.IdJ2
                                    .Break(li_Break).Id = lo_PyJb.IdJ2
                                    .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PyJb.IdJ2, cEnum.JobType.Union1)
                                    .Break(li_Break).Position = clsCoJob.GetPosition(lo_PyJb.IdJ2, cEnum.JobType.Union1)
                                Case cEnumB.Breakout.Project_3
                                    li_IdJ3 = lo_PyJb.IdJ3
                                    .Break(li_Break).Id = lo_PyJb.IdJ3
                                    .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PyJb.IdJ3, cEnum.JobType.Union2)
                                    .Break(li_Break).Position = clsCoJob.GetPosition(lo_PyJb.IdJ3, cEnum.JobType.Union2)
                            End Select
                            li_Break += 1
                        Next
                        ' The account uses this job's ids wherever the matching breakout is a
                        ' column.
                        .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Payroll, cEnum.ExFamily.Employee_Payroll_Additions, CInt(lo_PyJbInc.IdCoInc), CInt(li_IdDp), CInt(li_IdJ1), CInt(li_IdJ2), CInt(li_IdJ3))
                        .DebitAmount = lo_PyJbInc.Amount
                        .DebitOrCredit = cEnumB.DebitOrCredit.Debit
                        mc_TotalDebit += lo_PyJbInc.Amount
                        mo_DataAL.Add(lo_DataGL)
                    End With
                End If
            Next

            ' Check employer DEDUCTIONS (employer pays) for the Project jobs 
            For Each lo_Ded In ao_Py.DedAL
                lb_NotFound = True
                ' Employer-paid deductions only. The deduction list is the whole record's, so each
                ' job receives its share of every deduction.
                If lo_Ded.Payer = cEnum.DedPayer.Employer Then
                    For Each lo_DataGL In mo_DataAL
                        If lo_DataGL.Category = cEnumB.ExCategory.Expense_Payroll AndAlso lo_DataGL.Family = cEnum.ExFamily.Employer_Payroll_Deductions AndAlso lo_DataGL.IdItem = lo_Ded.IdCoDed Then
                            ' Check Breakouts
                            lb_IsBreakoutTypeFound = False
                            For li_Break = 0 To 3
                                If lo_DataGL.Break(li_Break).IsActive Then
                                    lb_IsBreakoutTypeFound = False
                                    Select Case lo_DataGL.Break(li_Break).Breakout
                                        Case cEnumB.Breakout.Department
                                            If lo_DataGL.Break(li_Break).Id = ao_Py.IdDp Then
                                                lb_IsBreakoutTypeFound = True
                                            End If
                                        Case cEnumB.Breakout.Project_1
                                            If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ1 Then
                                                lb_IsBreakoutTypeFound = True
                                            End If
                                        Case cEnumB.Breakout.Project_2
                                            If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ2 Then
                                                lb_IsBreakoutTypeFound = True
                                            End If
                                        Case cEnumB.Breakout.Project_3
                                            If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ3 Then
                                                lb_IsBreakoutTypeFound = True
                                            End If
                                    End Select
                                    If Not lb_IsBreakoutTypeFound Then Exit For
                                End If
                            Next
                            ' ----------------------------------------------------
                            ' Everything matches
                            ' ----------------------------------------------------
                            If lb_IsBreakoutTypeFound Then
                                ' Update existing record
                                With lo_DataGL
                                    ' The share is computed and rounded twice, once for the row
                                    ' and once for the total; both use the same inputs, so the row
                                    ' and the total move together.
                                    .DebitAmount = .DebitAmount + cGen.Round(lo_Ded.Amount * lc_PayDApportionment, cEnum.Round.HalfUp)
                                    mc_TotalDebit += cGen.Round(lo_Ded.Amount * lc_PayDApportionment, cEnum.Round.HalfUp)
                                    lb_NotFound = False
                                End With
                            End If
                        End If
                    Next
                    If lb_NotFound And Not lo_Ded.Amount = 0 Then
                        ' ----------------------------------------------------
                        ' Not found - add new element
                        ' ----------------------------------------------------
                        lo_DataGL = New clsGLData
                        With lo_DataGL
                            .Category = cEnumB.ExCategory.Expense_Payroll
                            .PosCategory = 1
                            .Family = cEnum.ExFamily.Employer_Payroll_Deductions
                            .PosFamily = 2
                            .IdItem = lo_Ded.IdCoDed
                            .Description = lo_Ded.Title
                            .PosItem = lo_Ded.ListPosition
                            ReDim .Break(3)
                            li_Break = 0
                            li_IdDp = 1
                            li_IdJ1 = 1
                            li_IdJ2 = 1
                            li_IdJ3 = 1
                            For Each lo_Break In go_RpController.BreakoutAL
                                .Break(li_Break).IsActive = True
                                .Break(li_Break).Breakout = lo_Break.Breakout
                                Select Case lo_Break.Breakout
                                    Case cEnumB.Breakout.Department
                                        li_IdDp = ao_Py.IdDp
                                        .Break(li_Break).Id = ao_Py.IdDp
                                        .Break(li_Break).Abbreviation = ls_DpAbbreviation
                                        .Break(li_Break).Position = li_DpPosition
                                    Case cEnumB.Breakout.Project_1
                                        li_IdJ1 = lo_PyJb.IdJ1
                                        .Break(li_Break).Id = lo_PyJb.IdJ1
                                        .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PyJb.IdJ1, cEnum.JobType.Division)
                                        .Break(li_Break).Position = clsCoJob.GetPosition(lo_PyJb.IdJ1, cEnum.JobType.Division)
                                    Case cEnumB.Breakout.Project_2
                                        li_IdJ2 = lo_PyJb.IdJ2
                                        .Break(li_Break).Id = lo_PyJb.IdJ2
                                        .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PyJb.IdJ2, cEnum.JobType.Union1)
                                        .Break(li_Break).Position = clsCoJob.GetPosition(lo_PyJb.IdJ2, cEnum.JobType.Union1)
                                    Case cEnumB.Breakout.Project_3
                                        li_IdJ3 = lo_PyJb.IdJ3
                                        .Break(li_Break).Id = lo_PyJb.IdJ3
                                        .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PyJb.IdJ3, cEnum.JobType.Union2)
                                        .Break(li_Break).Position = clsCoJob.GetPosition(lo_PyJb.IdJ3, cEnum.JobType.Union2)
                                End Select
                                li_Break += 1
                            Next
                            .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Payroll, cEnum.ExFamily.Employer_Payroll_Deductions, CInt(lo_Ded.IdCoDed), CInt(li_IdDp), CInt(li_IdJ1), CInt(li_IdJ2), CInt(li_IdJ3))
                            ' Example: with two-place rounding, a 10.00 deduction over three jobs
                            ' each holding a share of 1/3 posts 3.33 three times, 9.99 in all; the
                            ' payroll debit rounding row then supplies the missing 0.01.
                            .DebitAmount = cGen.Round(lo_Ded.Amount * lc_PayDApportionment, cEnum.Round.HalfUp)
                            .DebitOrCredit = cEnumB.DebitOrCredit.Debit
                            mc_TotalDebit += cGen.Round(lo_Ded.Amount * lc_PayDApportionment, cEnum.Round.HalfUp)
                            mo_DataAL.Add(lo_DataGL)
                        End With
                    End If
                End If
            Next

            ' Insert NET PAY line for the Project jobs
            lb_NotFound = True
            For Each lo_DataGL In mo_DataAL
                If lo_DataGL.Category = cEnumB.ExCategory.Expense_Payroll AndAlso lo_DataGL.Family = cEnum.ExFamily.Accounts_Payable Then
                    ' Check Breakouts
                    lb_IsBreakoutTypeFound = False
                    For li_Break = 0 To 3
                        If lo_DataGL.Break(li_Break).IsActive Then
                            lb_IsBreakoutTypeFound = False
                            Select Case lo_DataGL.Break(li_Break).Breakout
                                Case cEnumB.Breakout.Department
                                    If lo_DataGL.Break(li_Break).Id = ao_Py.IdDp Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                                Case cEnumB.Breakout.Project_1
                                    If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ1 Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                                Case cEnumB.Breakout.Project_2
                                    If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ2 Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                                Case cEnumB.Breakout.Project_3
                                    If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ3 Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                            End Select
                            If Not lb_IsBreakoutTypeFound Then Exit For
                        End If
                    Next
                    ' ----------------------------------------------------
                    ' Everything matches
                    ' ----------------------------------------------------
                    If lb_IsBreakoutTypeFound Then
                        ' Update existing record
                        With lo_DataGL
                            ' Net pay is split by the same share as the deductions and rounded on
                            ' its own.
                            .CreditAmount = .CreditAmount + cGen.Round(ao_Py.NetPay * lc_PayDApportionment, cEnum.Round.HalfUp)
                            mc_TotalCredit += cGen.Round(ao_Py.NetPay * lc_PayDApportionment, cEnum.Round.HalfUp)
                            lb_NotFound = False
                        End With
                    End If
                End If
            Next
            ' The zero test uses the whole NetPay, not the job's share.
            If lb_NotFound And Not ao_Py.NetPay = 0 Then
                ' ----------------------------------------------------
                ' Not found - add new element
                ' ----------------------------------------------------
                lo_DataGL = New clsGLData
                With lo_DataGL
                    .Category = cEnumB.ExCategory.Expense_Payroll
                    .PosCategory = 1
                    .Family = cEnum.ExFamily.Accounts_Payable
                    .PosFamily = 3
                    .IdItem = 1
                    .Description = "Net Pay"
                    .PosItem = 0
                    ReDim .Break(3)
                    li_Break = 0
                    li_IdDp = 1
                    li_IdJ1 = 1
                    li_IdJ2 = 1
                    li_IdJ3 = 1
                    For Each lo_Break In go_RpController.BreakoutAL
                        .Break(li_Break).IsActive = True
                        .Break(li_Break).Breakout = lo_Break.Breakout
                        Select Case lo_Break.Breakout
                            Case cEnumB.Breakout.Department
                                li_IdDp = ao_Py.IdDp
                                .Break(li_Break).Id = ao_Py.IdDp
                                .Break(li_Break).Abbreviation = ls_DpAbbreviation
                                .Break(li_Break).Position = li_DpPosition
                            Case cEnumB.Breakout.Project_1
                                li_IdJ1 = lo_PyJb.IdJ1
                                .Break(li_Break).Id = lo_PyJb.IdJ1
                                .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PyJb.IdJ1, cEnum.JobType.Division)
                                .Break(li_Break).Position = clsCoJob.GetPosition(lo_PyJb.IdJ1, cEnum.JobType.Division)
                            Case cEnumB.Breakout.Project_2
                                li_IdJ2 = lo_PyJb.IdJ2
                                .Break(li_Break).Id = lo_PyJb.IdJ2
                                .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PyJb.IdJ2, cEnum.JobType.Union1)
                                .Break(li_Break).Position = clsCoJob.GetPosition(lo_PyJb.IdJ2, cEnum.JobType.Union1)
                            Case cEnumB.Breakout.Project_3
                                li_IdJ3 = lo_PyJb.IdJ3
                                .Break(li_Break).Id = lo_PyJb.IdJ3
                                .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PyJb.IdJ3, cEnum.JobType.Union2)
                                .Break(li_Break).Position = clsCoJob.GetPosition(lo_PyJb.IdJ3, cEnum.JobType.Union2)
                        End Select
                        li_Break += 1
                    Next
                    .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Payroll, cEnum.ExFamily.Accounts_Payable, 1, CInt(li_IdDp), CInt(li_IdJ1), CInt(li_IdJ2), CInt(li_IdJ3))
                    .CreditAmount = cGen.Round(ao_Py.NetPay * lc_PayDApportionment, cEnum.Round.HalfUp)
                    .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                    mc_TotalCredit += cGen.Round(ao_Py.NetPay * lc_PayDApportionment, cEnum.Round.HalfUp)
                    mo_DataAL.Add(lo_DataGL)
                End With
            End If

            ' Check DEFAULT employee DEDUCTIONS lines
            For Each lo_Ded In ao_Py.DedAL
                ' Every deduction, regardless of payer, is credited by share, mirroring the
                ' unsplit routines.
                lb_NotFound = True
                For Each lo_DataGL In mo_DataAL
                    If lo_DataGL.Category = cEnumB.ExCategory.Expense_Payroll AndAlso lo_DataGL.Family = cEnum.ExFamily.Employee_Payroll_Deductions AndAlso lo_DataGL.IdItem = lo_Ded.IdCoDed Then
                        ' Check Breakouts
                        lb_IsBreakoutTypeFound = False
                        For li_Break = 0 To 3
                            If lo_DataGL.Break(li_Break).IsActive Then
                                lb_IsBreakoutTypeFound = False
                                Select Case lo_DataGL.Break(li_Break).Breakout
                                    Case cEnumB.Breakout.Department
                                        If lo_DataGL.Break(li_Break).Id = ao_Py.IdDp Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                    Case cEnumB.Breakout.Project_1
                                        If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ1 Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                    Case cEnumB.Breakout.Project_2
                                        If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ2 Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                    Case cEnumB.Breakout.Project_3
                                        If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ3 Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                End Select
                                If Not lb_IsBreakoutTypeFound Then Exit For
                            End If
                        Next
                        ' ----------------------------------------------------
                        ' Everything matches
                        ' ----------------------------------------------------
                        If lb_IsBreakoutTypeFound Then
                            ' Update existing record
                            With lo_DataGL
                                .CreditAmount = .CreditAmount + cGen.Round(lo_Ded.Amount * lc_PayDApportionment, cEnum.Round.HalfUp)
                                mc_TotalCredit += cGen.Round(lo_Ded.Amount * lc_PayDApportionment, cEnum.Round.HalfUp)
                                lb_NotFound = False
                            End With
                        End If
                    End If
                Next
                ' Zero deductions create no row; otherwise the new row starts with the job's
                ' rounded share.
                If lb_NotFound And Not lo_Ded.Amount = 0 Then
                    ' ----------------------------------------------------
                    ' Not found - add new element
                    ' ----------------------------------------------------
                    lo_DataGL = New clsGLData
                    With lo_DataGL
                        .Category = cEnumB.ExCategory.Expense_Payroll
                        .PosCategory = 1
                        .Family = cEnum.ExFamily.Employee_Payroll_Deductions
                        .PosFamily = 4
                        .IdItem = lo_Ded.IdCoDed
                        .Description = lo_Ded.Title
                        .PosItem = lo_Ded.ListPosition
                        ReDim .Break(3)
                        li_Break = 0
                        li_IdDp = 1
                        li_IdJ1 = 1
                        li_IdJ2 = 1
                        li_IdJ3 = 1
                        For Each lo_Break In go_RpController.BreakoutAL
                            .Break(li_Break).IsActive = True
                            .Break(li_Break).Breakout = lo_Break.Breakout
                            Select Case lo_Break.Breakout
                                Case cEnumB.Breakout.Department
                                    li_IdDp = ao_Py.IdDp
                                    .Break(li_Break).Id = ao_Py.IdDp
                                    .Break(li_Break).Abbreviation = ls_DpAbbreviation
                                    .Break(li_Break).Position = li_DpPosition
                                Case cEnumB.Breakout.Project_1
                                    li_IdJ1 = lo_PyJb.IdJ1
                                    .Break(li_Break).Id = lo_PyJb.IdJ1
                                    .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PyJb.IdJ1, cEnum.JobType.Division)
                                    .Break(li_Break).Position = clsCoJob.GetPosition(lo_PyJb.IdJ1, cEnum.JobType.Division)
                                Case cEnumB.Breakout.Project_2
                                    li_IdJ2 = lo_PyJb.IdJ2
                                    .Break(li_Break).Id = lo_PyJb.IdJ2
                                    .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PyJb.IdJ2, cEnum.JobType.Union1)
                                    .Break(li_Break).Position = clsCoJob.GetPosition(lo_PyJb.IdJ2, cEnum.JobType.Union1)
                                Case cEnumB.Breakout.Project_3
                                    li_IdJ3 = lo_PyJb.IdJ3
                                    .Break(li_Break).Id = lo_PyJb.IdJ3
                                    .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PyJb.IdJ3, cEnum.JobType.Union2)
                                    .Break(li_Break).Position = clsCoJob.GetPosition(lo_PyJb.IdJ3, cEnum.JobType.Union2)
                            End Select
                            li_Break += 1
                        Next
                        .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Payroll, cEnum.ExFamily.Employee_Payroll_Deductions, CInt(lo_Ded.IdCoDed), CInt(li_IdDp), CInt(li_IdJ1), CInt(li_IdJ2), CInt(li_IdJ3))
                        .CreditAmount = cGen.Round(lo_Ded.Amount * lc_PayDApportionment, cEnum.Round.HalfUp)
                        .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                        mc_TotalCredit += cGen.Round(lo_Ded.Amount * lc_PayDApportionment, cEnum.Round.HalfUp)
                        mo_DataAL.Add(lo_DataGL)
                    End With
                End If
            Next

            ' Check EMPLOYEE paid INCOME DEFAULT lines
            For Each lo_PyJbInc In lo_PyJb.JbIncAL
                ' Employee-paid incomes come from this job's JbIncAL and post in full, like the
                ' job income debits.
                If (CInt(lo_PyJbInc.ReportCode) And 1024) = 1024 Then
                    lb_NotFound = True
                    For Each lo_DataGL In mo_DataAL
                        If lo_DataGL.Category = cEnumB.ExCategory.Expense_Payroll AndAlso lo_DataGL.Family = cEnum.ExFamily.Employee_Paid_Incomes AndAlso lo_DataGL.IdItem = lo_PyJbInc.IdCoInc Then
                            ' Check Breakouts
                            lb_IsBreakoutTypeFound = False
                            For li_Break = 0 To 3
                                If lo_DataGL.Break(li_Break).IsActive Then
                                    lb_IsBreakoutTypeFound = False
                                    Select Case lo_DataGL.Break(li_Break).Breakout
                                        Case cEnumB.Breakout.Department
                                            If lo_DataGL.Break(li_Break).Id = ao_Py.IdDp Then
                                                lb_IsBreakoutTypeFound = True
                                            End If
                                        Case cEnumB.Breakout.Project_1
                                            If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ1 Then
                                                lb_IsBreakoutTypeFound = True
                                            End If
                                        Case cEnumB.Breakout.Project_2
                                            If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ2 Then
                                                lb_IsBreakoutTypeFound = True
                                            End If
                                        Case cEnumB.Breakout.Project_3
                                            If lo_DataGL.Break(li_Break).Id = lo_PyJb.IdJ3 Then
                                                lb_IsBreakoutTypeFound = True
                                            End If
                                    End Select
                                    If Not lb_IsBreakoutTypeFound Then Exit For
                                End If
                            Next
                            ' ----------------------------------------------------
                            ' Everything matches
                            ' ----------------------------------------------------
                            If lb_IsBreakoutTypeFound Then
                                ' Update existing record
                                With lo_DataGL
                                    .CreditAmount = .CreditAmount + lo_PyJbInc.Amount
                                    mc_TotalCredit += lo_PyJbInc.Amount
                                    lb_NotFound = False
                                End With
                            End If
                        End If
                    Next
                    If lb_NotFound And Not lo_PyJbInc.Amount = 0 Then
                        ' ----------------------------------------------------
                        ' Not found - add new element
                        ' ----------------------------------------------------
                        lo_DataGL = New clsGLData
                        With lo_DataGL
                            .Category = cEnumB.ExCategory.Expense_Payroll
                            .PosCategory = 1
                            .Family = cEnum.ExFamily.Employee_Paid_Incomes
                            .PosFamily = 5
                            .IdItem = lo_PyJbInc.IdCoInc
                            .Description = lo_PyJbInc.Title
                            .PosItem = lo_PyJbInc.ListPosition
                            ReDim .Break(3)
                            li_Break = 0
                            li_IdDp = 1
                            li_IdJ1 = 1
                            li_IdJ2 = 1
                            li_IdJ3 = 1
                            For Each lo_Break In go_RpController.BreakoutAL
                                .Break(li_Break).IsActive = True
                                .Break(li_Break).Breakout = lo_Break.Breakout
                                Select Case lo_Break.Breakout
                                    Case cEnumB.Breakout.Department
                                        li_IdDp = ao_Py.IdDp
                                        .Break(li_Break).Id = ao_Py.IdDp
                                        .Break(li_Break).Abbreviation = ls_DpAbbreviation
                                        .Break(li_Break).Position = li_DpPosition
                                    Case cEnumB.Breakout.Project_1
                                        li_IdJ1 = lo_PyJb.IdJ1
                                        .Break(li_Break).Id = lo_PyJb.IdJ1
                                        .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PyJb.IdJ1, cEnum.JobType.Division)
                                        .Break(li_Break).Position = clsCoJob.GetPosition(lo_PyJb.IdJ1, cEnum.JobType.Division)
                                    Case cEnumB.Breakout.Project_2
                                        li_IdJ2 = lo_PyJb.IdJ2
                                        .Break(li_Break).Id = lo_PyJb.IdJ2
                                        .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PyJb.IdJ2, cEnum.JobType.Union1)
                                        .Break(li_Break).Position = clsCoJob.GetPosition(lo_PyJb.IdJ2, cEnum.JobType.Union1)
                                    Case cEnumB.Breakout.Project_3
                                        li_IdJ3 = lo_PyJb.IdJ3
                                        .Break(li_Break).Id = lo_PyJb.IdJ3
                                        .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PyJb.IdJ3, cEnum.JobType.Union2)
                                        .Break(li_Break).Position = clsCoJob.GetPosition(lo_PyJb.IdJ3, cEnum.JobType.Union2)
                                End Select
                                li_Break += 1
                            Next
                            .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Payroll, cEnum.ExFamily.Employee_Paid_Incomes, CInt(lo_PyJbInc.IdCoInc), CInt(li_IdDp), CInt(li_IdJ1), CInt(li_IdJ2), CInt(li_IdJ3))
                            .CreditAmount = lo_PyJbInc.Amount
                            .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                            mc_TotalCredit += lo_PyJbInc.Amount
                            mo_DataAL.Add(lo_DataGL)
                        End With
                    End If
                End If
            Next

        Next
    End Sub     ' MultiJobSearch()

    ''' <summary>
    ''' Posts one 1099 record without a project split, in four passes: CmpAL amounts as debits under
    ''' Amounts_Paid_Non_Employees, NetPay as an Accounts_Payable credit, TaxAL amounts as
    ''' Tax_Withheld credits, and CmpAL lines with the 1024 ReportCode bit as Employee_Paid_Incomes
    ''' credits. Matching follows NoJobSearch: the department slot against ao_Pa.IdDp, every other
    ''' slot against 1.
    ''' </summary>
    Private Shared Sub NoJobSearch_1099(ByVal ao_Pa As clsPa)

        ' *******************************************************************************
        ' Search the source PA_CMP, PA_TAX files for employer only transactions
        '  PLEASE NOTE!!!
        '  In the process of search the value of mc_TotalDebit variable is synchronously
        ' updated.
        ' *******************************************************************************
        Dim lb_NotFound                 As Boolean
        Dim lb_IsBreakoutTypeFound      As Boolean
        Dim li_Break                    As Integer
        Dim lo_Break                    As clsRpBreakout
        Dim lo_DataGL                   As clsGLData
        ' lo_Ded iterates TaxAL and lo_Inc iterates CmpAL.
        Dim lo_Ded                      As clsPaTax
        Dim lo_Inc                      As clsPaCmp
        Dim li_IdDp                     As Integer

        ' Initialize department name
        Dim ls_DpAbbreviation           As String
        Dim li_DpPosition               As Integer

        ' Department lookups run once per record and serve every new row it creates.
        ls_DpAbbreviation = clsCoJob.GetAbbreviation(ao_Pa.IdDp, cEnum.JobType.Department)
        li_DpPosition = clsCoJob.GetPosition(ao_Pa.IdDp, cEnum.JobType.Department)

        ' Check INCOME lines
        For Each lo_Inc In ao_Pa.CmpAL
            lb_NotFound = True
            For Each lo_DataGL In mo_DataAL
                ' Candidates share the 1099 category, the family and the CmpAL item id; payroll
                ' rows with the same id never match.
                If lo_DataGL.Category = cEnumB.ExCategory.Expense_Form1099 AndAlso lo_DataGL.Family = cEnum.ExFamily.Amounts_Paid_Non_Employees AndAlso lo_DataGL.IdItem = lo_Inc.IdCoCmp Then
                    ' Check Breakouts
                    lb_IsBreakoutTypeFound = False
                    For li_Break = 0 To 3
                        If lo_DataGL.Break(li_Break).IsActive Then
                            lb_IsBreakoutTypeFound = False
                            Select Case lo_DataGL.Break(li_Break).Breakout
                                Case cEnumB.Breakout.Department
                                    If lo_DataGL.Break(li_Break).Id = ao_Pa.IdDp Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                                Case Else
                                    If lo_DataGL.Break(li_Break).Id = 1 Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                            End Select
                            If Not lb_IsBreakoutTypeFound Then Exit For
                        End If
                    Next
                    ' ----------------------------------------------------
                    ' Everything matches
                    ' ----------------------------------------------------
                    If lb_IsBreakoutTypeFound Then
                        ' Update existing record
                        With lo_DataGL
                            .DebitAmount = .DebitAmount + lo_Inc.Amount
                            mc_TotalDebit += lo_Inc.Amount
                            lb_NotFound = False
                        End With
                    End If
                End If
            Next
            ' Zero amounts add no row.
            If lb_NotFound And Not lo_Inc.Amount = 0 Then
                ' ----------------------------------------------------
                ' Not found - add new element
                ' ----------------------------------------------------
                lo_DataGL = New clsGLData
                With lo_DataGL
                    .Category = cEnumB.ExCategory.Expense_Form1099
                    .PosCategory = 4
                    .Family = cEnum.ExFamily.Amounts_Paid_Non_Employees
                    ' PosFamily 1 for the debit lines; this section uses families 1, 3, 4 and 5
                    ' for detail rows.
                    .PosFamily = 1
                    .IdItem = lo_Inc.IdCoCmp
                    .Description = lo_Inc.Title
                    .PosItem = lo_Inc.ListPosition
                    ReDim .Break(3)
                    li_Break = 0
                    li_IdDp = 1
                    For Each lo_Break In go_RpController.BreakoutAL
                        .Break(li_Break).IsActive = True
                        .Break(li_Break).Breakout = lo_Break.Breakout
                        Select Case lo_Break.Breakout
                            Case cEnumB.Breakout.Department
                                li_IdDp = ao_Pa.IdDp
                                .Break(li_Break).Id = ao_Pa.IdDp
                                .Break(li_Break).Abbreviation = ls_DpAbbreviation
                                .Break(li_Break).Position = li_DpPosition
                            Case Else
                                .Break(li_Break).Id = 1
                                .Break(li_Break).Abbreviation = "<None>"
                                .Break(li_Break).Position = 0
                        End Select
                        li_Break += 1
                    Next
                    ' Account from category Expense_Form1099 with the item and department ids; the
                    ' project ids are 1.
                    .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Form1099, cEnum.ExFamily.Amounts_Paid_Non_Employees, CInt(lo_Inc.IdCoCmp), CInt(li_IdDp), 1, 1, 1)
                    .DebitAmount = lo_Inc.Amount
                    .DebitOrCredit = cEnumB.DebitOrCredit.Debit
                    mc_TotalDebit += lo_Inc.Amount
                    mo_DataAL.Add(lo_DataGL)
                End With
            End If
        Next

        ' Insert NET PAY line
        lb_NotFound = True
        For Each lo_DataGL In mo_DataAL
            ' Net pay rows are matched without an item test, as all use IdItem 1.
            If lo_DataGL.Category = cEnumB.ExCategory.Expense_Form1099 AndAlso lo_DataGL.Family = cEnum.ExFamily.Accounts_Payable Then
                ' Check Breakouts
                lb_IsBreakoutTypeFound = False
                For li_Break = 0 To 3
                    If lo_DataGL.Break(li_Break).IsActive Then
                        lb_IsBreakoutTypeFound = False
                        Select Case lo_DataGL.Break(li_Break).Breakout
                            Case cEnumB.Breakout.Department
                                If lo_DataGL.Break(li_Break).Id = ao_Pa.IdDp Then
                                    lb_IsBreakoutTypeFound = True
                                End If
                            Case Else
                                If lo_DataGL.Break(li_Break).Id = 1 Then
                                    lb_IsBreakoutTypeFound = True
                                End If
                        End Select
                        If Not lb_IsBreakoutTypeFound Then Exit For
                    End If
                Next
                ' ----------------------------------------------------
                ' Everything matches
                ' ----------------------------------------------------
                If lb_IsBreakoutTypeFound Then
                    ' Update existing record
                    With lo_DataGL
                        .CreditAmount = .CreditAmount + ao_Pa.NetPay
                        mc_TotalCredit += ao_Pa.NetPay
                        lb_NotFound = False
                    End With
                End If
            End If
        Next
        ' A zero NetPay creates no row.
        If lb_NotFound And Not ao_Pa.NetPay = 0 Then
            ' ----------------------------------------------------
            ' Not found - add new element
            ' ----------------------------------------------------
            lo_DataGL = New clsGLData
            With lo_DataGL
                .Category = cEnumB.ExCategory.Expense_Form1099
                .PosCategory = 4
                .Family = cEnum.ExFamily.Accounts_Payable
                ' PosFamily 3 and PosItem 0 put net pay after the debit lines.
                .PosFamily = 3
                .IdItem = 1
                .Description = "Net Pay"
                .PosItem = 0
                ReDim .Break(3)
                li_Break = 0
                li_IdDp = 1
                For Each lo_Break In go_RpController.BreakoutAL
                    .Break(li_Break).IsActive = True
                    .Break(li_Break).Breakout = lo_Break.Breakout
                    Select Case lo_Break.Breakout
                        Case cEnumB.Breakout.Department
                            li_IdDp = ao_Pa.IdDp
                            .Break(li_Break).Id = ao_Pa.IdDp
                            .Break(li_Break).Abbreviation = ls_DpAbbreviation
                            .Break(li_Break).Position = li_DpPosition
                        Case Else
                            .Break(li_Break).Id = 1
                            .Break(li_Break).Abbreviation = "<None>"
                            .Break(li_Break).Position = 0
                    End Select
                    li_Break += 1
                Next
                .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Form1099, cEnum.ExFamily.Accounts_Payable, 1, CInt(li_IdDp), 1, 1, 1)
                .CreditAmount = ao_Pa.NetPay
                .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                mc_TotalCredit += ao_Pa.NetPay
                mo_DataAL.Add(lo_DataGL)
            End With
        End If

        ' Check TAXES lines
        For Each lo_Ded In ao_Pa.TaxAL
            ' Reset per tax line; matched rows gain the amount as a credit.
            lb_NotFound = True
            For Each lo_DataGL In mo_DataAL
                ' Tax lines match on IdCoTax within family Tax_Withheld.
                If lo_DataGL.Category = cEnumB.ExCategory.Expense_Form1099 AndAlso lo_DataGL.Family = cEnum.ExFamily.Tax_Withheld AndAlso lo_DataGL.IdItem = lo_Ded.IdCoTax Then
                    ' Check Breakouts
                    lb_IsBreakoutTypeFound = False
                    For li_Break = 0 To 3
                        If lo_DataGL.Break(li_Break).IsActive Then
                            lb_IsBreakoutTypeFound = False
                            Select Case lo_DataGL.Break(li_Break).Breakout
                                Case cEnumB.Breakout.Department
                                    If lo_DataGL.Break(li_Break).Id = ao_Pa.IdDp Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                                Case Else
                                    If lo_DataGL.Break(li_Break).Id = 1 Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                            End Select
                            If Not lb_IsBreakoutTypeFound Then Exit For
                        End If
                    Next
                    ' ----------------------------------------------------
                    ' Everything matches
                    ' ----------------------------------------------------
                    If lb_IsBreakoutTypeFound Then
                        ' Update existing record
                        With lo_DataGL
                            .CreditAmount = .CreditAmount + lo_Ded.Amount
                            mc_TotalCredit += lo_Ded.Amount
                            lb_NotFound = False
                        End With
                    End If
                End If
            Next
            If lb_NotFound And Not lo_Ded.Amount = 0 Then
                ' ----------------------------------------------------
                ' Not found - add new element
                ' ----------------------------------------------------
                lo_DataGL = New clsGLData
                With lo_DataGL
                    .Category = cEnumB.ExCategory.Expense_Form1099
                    .PosCategory = 4
                    .Family = cEnum.ExFamily.Tax_Withheld
                    ' PosFamily 4 places withheld taxes after net pay.
                    .PosFamily = 4
                    .IdItem = lo_Ded.IdCoTax
                    .Description = lo_Ded.Title
                    .PosItem = lo_Ded.ListPosition
                    ReDim .Break(3)
                    li_Break = 0
                    li_IdDp = 1
                    For Each lo_Break In go_RpController.BreakoutAL
                        .Break(li_Break).IsActive = True
                        .Break(li_Break).Breakout = lo_Break.Breakout
                        Select Case lo_Break.Breakout
                            Case cEnumB.Breakout.Department
                                li_IdDp = ao_Pa.IdDp
                                .Break(li_Break).Id = ao_Pa.IdDp
                                .Break(li_Break).Abbreviation = ls_DpAbbreviation
                                .Break(li_Break).Position = li_DpPosition
                            Case Else
                                .Break(li_Break).Id = 1
                                .Break(li_Break).Abbreviation = "<None>"
                                .Break(li_Break).Position = 0
                        End Select
                        li_Break += 1
                    Next
                    .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Form1099, cEnum.ExFamily.Tax_Withheld, CInt(lo_Ded.IdCoTax), CInt(li_IdDp), 1, 1, 1)
                    .CreditAmount = lo_Ded.Amount
                    .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                    mc_TotalCredit += lo_Ded.Amount
                    mo_DataAL.Add(lo_DataGL)
                End With
            End If
        Next

        ' Check EMPLOYEE paid INCOME DEFAULT lines
        For Each lo_Inc In ao_Pa.CmpAL
            ' CmpAL lines with the 1024 ReportCode bit set are credited here after being debited
            ' in the first pass.
            If (CInt(lo_Inc.ReportCode) And 1024) = 1024 Then
                lb_NotFound = True
                For Each lo_DataGL In mo_DataAL
                    If lo_DataGL.Category = cEnumB.ExCategory.Expense_Form1099 AndAlso lo_DataGL.Family = cEnum.ExFamily.Employee_Paid_Incomes AndAlso lo_DataGL.IdItem = lo_Inc.IdCoCmp Then
                        ' Check Breakouts
                        lb_IsBreakoutTypeFound = False
                        For li_Break = 0 To 3
                            If lo_DataGL.Break(li_Break).IsActive Then
                                lb_IsBreakoutTypeFound = False
                                Select Case lo_DataGL.Break(li_Break).Breakout
                                    Case cEnumB.Breakout.Department
                                        If lo_DataGL.Break(li_Break).Id = ao_Pa.IdDp Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                    Case Else
                                        If lo_DataGL.Break(li_Break).Id = 1 Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                End Select
                                If Not lb_IsBreakoutTypeFound Then Exit For
                            End If
                        Next
                        ' ----------------------------------------------------
                        ' Everything matches
                        ' ----------------------------------------------------
                        If lb_IsBreakoutTypeFound Then
                            ' Update existing record
                            With lo_DataGL
                                .CreditAmount = .CreditAmount + lo_Inc.Amount
                                mc_TotalCredit += lo_Inc.Amount
                                lb_NotFound = False
                            End With
                        End If
                    End If
                Next
                If lb_NotFound And Not lo_Inc.Amount = 0 Then
                    ' ----------------------------------------------------
                    ' Not found - add new element
                    ' ----------------------------------------------------
                    lo_DataGL = New clsGLData
                    With lo_DataGL
                        .Category = cEnumB.ExCategory.Expense_Form1099
                        .PosCategory = 4
                        .Family = cEnum.ExFamily.Employee_Paid_Incomes
                        ' PosFamily 5, last detail family of the 1099 section.
                        .PosFamily = 5
                        .IdItem = lo_Inc.IdCoCmp
                        .Description = lo_Inc.Title
                        .PosItem = lo_Inc.ListPosition
                        ReDim .Break(3)
                        li_Break = 0
                        li_IdDp = 1
                        For Each lo_Break In go_RpController.BreakoutAL
                            .Break(li_Break).IsActive = True
                            .Break(li_Break).Breakout = lo_Break.Breakout
                            Select Case lo_Break.Breakout
                                Case cEnumB.Breakout.Department
                                    li_IdDp = ao_Pa.IdDp
                                    .Break(li_Break).Id = ao_Pa.IdDp
                                    .Break(li_Break).Abbreviation = ls_DpAbbreviation
                                    .Break(li_Break).Position = li_DpPosition
                                Case Else
                                    .Break(li_Break).Id = 1
                                    .Break(li_Break).Abbreviation = "<None>"
                                    .Break(li_Break).Position = 0
                            End Select
                            li_Break += 1
                        Next
                        .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Form1099, cEnum.ExFamily.Employee_Paid_Incomes, CInt(lo_Inc.IdCoCmp), CInt(li_IdDp), 1, 1, 1)
                        .CreditAmount = lo_Inc.Amount
                        .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                        mc_TotalCredit += lo_Inc.Amount
                        mo_DataAL.Add(lo_DataGL)
                    End With
                End If
            End If
        Next
    End Sub     ' NoJobSearch_1099()

    ''' <summary>
    ''' Posts a 1099 record with a single job in the same four passes as NoJobSearch_1099, with full
    ''' amounts and the job's IdJ1, IdJ2 and IdJ3 in the project slots. Generate calls it only when
    ''' JbAL.Count is 1.
    ''' </summary>
    Private Shared Sub OneJobSearch_1099(ByVal ao_Pa As clsPa)

        ' *******************************************************************************
        ' Search the source PA_CMP, PA_TAX files for 1 job divided transactions
        '  PLEASE NOTE!!!
        '  In the process of search the value of mc_TotalDebit variable is synchronously
        ' updated.
        ' *******************************************************************************
        Dim lb_NotFound                 As Boolean
        Dim lb_IsBreakoutTypeFound      As Boolean
        Dim li_Break                    As Integer
        Dim lo_Break                    As clsRpBreakout
        Dim lo_DataGL                   As clsGLData
        Dim lo_Ded                      As clsPaTax
        Dim lo_Inc                      As clsPaCmp
        ' Item(0) is read at declaration, so the record's jobs must be loaded and the list
        ' non-empty.
        Dim lo_PaJb                     As clsPaJb = CType(ao_Pa.JbAL.Item(0), clsPaJb)
        Dim li_IdDp                     As Integer
        Dim li_IdJ1                     As Integer
        Dim li_IdJ2                     As Integer
        Dim li_IdJ3                     As Integer

        ' Initialize department name
        Dim ls_DpAbbreviation           As String
        Dim li_DpPosition               As Integer
        Dim ls_J1Abbreviation           As String
        Dim li_J1Position               As Integer
        Dim ls_J2Abbreviation           As String
        Dim li_J2Position               As Integer
        Dim ls_J3Abbreviation           As String
        Dim li_J3Position               As Integer

        ls_DpAbbreviation = clsCoJob.GetAbbreviation(ao_Pa.IdDp, cEnum.JobType.Department)
        li_DpPosition = clsCoJob.GetPosition(ao_Pa.IdDp, cEnum.JobType.Department)

        ' Project lookups use job types Division, Union1 and Union2, once per record.
        ls_J1Abbreviation = clsCoJob.GetAbbreviation(lo_PaJb.IdJ1, cEnum.JobType.Division)
        li_J1Position = clsCoJob.GetPosition(lo_PaJb.IdJ1, cEnum.JobType.Division)
        ls_J2Abbreviation = clsCoJob.GetAbbreviation(lo_PaJb.IdJ2, cEnum.JobType.Union1)
        li_J2Position = clsCoJob.GetPosition(lo_PaJb.IdJ2, cEnum.JobType.Union1)
        ls_J3Abbreviation = clsCoJob.GetAbbreviation(lo_PaJb.IdJ3, cEnum.JobType.Union2)
        li_J3Position = clsCoJob.GetPosition(lo_PaJb.IdJ3, cEnum.JobType.Union2)

        ' Check INCOME lines
        For Each lo_Inc In ao_Pa.CmpAL
            lb_NotFound = True
            For Each lo_DataGL In mo_DataAL
                If lo_DataGL.Category = cEnumB.ExCategory.Expense_Form1099 AndAlso lo_DataGL.Family = cEnum.ExFamily.Amounts_Paid_Non_Employees AndAlso lo_DataGL.IdItem = lo_Inc.IdCoCmp Then
                    ' Check Breakouts
                    lb_IsBreakoutTypeFound = False
                    ' Each active slot must match: Department with IdDp and each project kind with
                    ' the job's id.
                    For li_Break = 0 To 3
                        If lo_DataGL.Break(li_Break).IsActive Then
                            lb_IsBreakoutTypeFound = False
                            Select Case lo_DataGL.Break(li_Break).Breakout
                                Case cEnumB.Breakout.Department
                                    If lo_DataGL.Break(li_Break).Id = ao_Pa.IdDp Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                                Case cEnumB.Breakout.Project_1
                                    If lo_DataGL.Break(li_Break).Id = lo_PaJb.IdJ1 Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                                Case cEnumB.Breakout.Project_2
                                    If lo_DataGL.Break(li_Break).Id = lo_PaJb.IdJ2 Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                                Case cEnumB.Breakout.Project_3
                                    If lo_DataGL.Break(li_Break).Id = lo_PaJb.IdJ3 Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                            End Select
                            If Not lb_IsBreakoutTypeFound Then Exit For
                        End If
                    Next
                    ' ----------------------------------------------------
                    ' Everything matches
                    ' ----------------------------------------------------
                    If lb_IsBreakoutTypeFound Then
                        ' Update existing record
                        With lo_DataGL
                            ' Full amounts; no apportioning with a single job.
                            .DebitAmount = .DebitAmount + lo_Inc.Amount
                            mc_TotalDebit += lo_Inc.Amount
                            lb_NotFound = False
                        End With
                    End If
                End If
            Next
            ' Zero amounts add no row.
            If lb_NotFound And Not lo_Inc.Amount = 0 Then
                ' ----------------------------------------------------
                ' Not found - add new element
                ' ----------------------------------------------------
                lo_DataGL = New clsGLData
                With lo_DataGL
                    .Category = cEnumB.ExCategory.Expense_Form1099
                    .PosCategory = 4
                    .Family = cEnum.ExFamily.Amounts_Paid_Non_Employees
                    .PosFamily = 1
                    .IdItem = lo_Inc.IdCoCmp
                    .Description = lo_Inc.Title
                    .PosItem = lo_Inc.ListPosition
                    ReDim .Break(3)
                    li_Break = 0
                    ' Ids default to 1 and change only for breakouts present as columns, so
                    ' GetAccount sees job ids only where the report splits by them.
                    li_IdDp = 1
                    li_IdJ1 = 1
                    li_IdJ2 = 1
                    li_IdJ3 = 1
                    For Each lo_Break In go_RpController.BreakoutAL
                        .Break(li_Break).IsActive = True
                        .Break(li_Break).Breakout = lo_Break.Breakout
                        Select Case lo_Break.Breakout
                            Case cEnumB.Breakout.Department
                                li_IdDp = ao_Pa.IdDp
                                .Break(li_Break).Id = ao_Pa.IdDp
                                .Break(li_Break).Abbreviation = ls_DpAbbreviation
                                .Break(li_Break).Position = li_DpPosition
                            Case cEnumB.Breakout.Project_1
                                li_IdJ1 = lo_PaJb.IdJ1
                                .Break(li_Break).Id = lo_PaJb.IdJ1
                                .Break(li_Break).Abbreviation = ls_J1Abbreviation
                                .Break(li_Break).Position = li_J1Position
                            Case cEnumB.Breakout.Project_2
                                li_IdJ2 = lo_PaJb.IdJ2
                                .Break(li_Break).Id = lo_PaJb.IdJ2
                                .Break(li_Break).Abbreviation = ls_J2Abbreviation
                                .Break(li_Break).Position = li_J2Position
                            Case cEnumB.Breakout.Project_3
                                li_IdJ3 = lo_PaJb.IdJ3
                                .Break(li_Break).Id = lo_PaJb.IdJ3
                                .Break(li_Break).Abbreviation = ls_J3Abbreviation
                                .Break(li_Break).Position = li_J3Position
                        End Select
                        li_Break += 1
                    Next
                    .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Form1099, cEnum.ExFamily.Amounts_Paid_Non_Employees, CInt(lo_Inc.IdCoCmp), CInt(li_IdDp), CInt(li_IdJ1), CInt(li_IdJ2), CInt(li_IdJ3))
                    .DebitAmount = lo_Inc.Amount
                    .DebitOrCredit = cEnumB.DebitOrCredit.Debit
                    mc_TotalDebit += lo_Inc.Amount
                    mo_DataAL.Add(lo_DataGL)
                End With
            End If
        Next

        ' Insert NET PAY line
        lb_NotFound = True
        For Each lo_DataGL In mo_DataAL
            ' Net pay rows match on family and breakouts, all using IdItem 1.
            If lo_DataGL.Category = cEnumB.ExCategory.Expense_Form1099 AndAlso lo_DataGL.Family = cEnum.ExFamily.Accounts_Payable Then
                ' Check Breakouts
                lb_IsBreakoutTypeFound = False
                For li_Break = 0 To 3
                    If lo_DataGL.Break(li_Break).IsActive Then
                        lb_IsBreakoutTypeFound = False
                        Select Case lo_DataGL.Break(li_Break).Breakout
                            Case cEnumB.Breakout.Department
                                If lo_DataGL.Break(li_Break).Id = ao_Pa.IdDp Then
                                    lb_IsBreakoutTypeFound = True
                                End If
                            Case cEnumB.Breakout.Project_1
                                If lo_DataGL.Break(li_Break).Id = lo_PaJb.IdJ1 Then
                                    lb_IsBreakoutTypeFound = True
                                End If
                            Case cEnumB.Breakout.Project_2
                                If lo_DataGL.Break(li_Break).Id = lo_PaJb.IdJ2 Then
                                    lb_IsBreakoutTypeFound = True
                                End If
                            Case cEnumB.Breakout.Project_3
                                If lo_DataGL.Break(li_Break).Id = lo_PaJb.IdJ3 Then
                                    lb_IsBreakoutTypeFound = True
                                End If
                        End Select
                        If Not lb_IsBreakoutTypeFound Then Exit For
                    End If
                Next
                ' ----------------------------------------------------
                ' Everything matches
                ' ----------------------------------------------------
                If lb_IsBreakoutTypeFound Then
                    ' Update existing record
                    With lo_DataGL
                        .CreditAmount = .CreditAmount + ao_Pa.NetPay
                        mc_TotalCredit += ao_Pa.NetPay
                        lb_NotFound = False
                    End With
                End If
            End If
        Next
        ' A zero NetPay creates no row.
        If lb_NotFound And Not ao_Pa.NetPay = 0 Then
            ' ----------------------------------------------------
            ' Not found - add new element
            ' ----------------------------------------------------
            lo_DataGL = New clsGLData
            With lo_DataGL
                .Category = cEnumB.ExCategory.Expense_Form1099
                .PosCategory = 4
                .Family = cEnum.ExFamily.Accounts_Payable
                .PosFamily = 3
                .IdItem = 1
                .Description = "Net Pay"
                .PosItem = 0
                ReDim .Break(3)
                li_Break = 0
                li_IdDp = 1
                li_IdJ1 = 1
                li_IdJ2 = 1
                li_IdJ3 = 1
                For Each lo_Break In go_RpController.BreakoutAL
                    .Break(li_Break).IsActive = True
                    .Break(li_Break).Breakout = lo_Break.Breakout
                    Select Case lo_Break.Breakout
                        Case cEnumB.Breakout.Department
                            li_IdDp = ao_Pa.IdDp
                            .Break(li_Break).Id = ao_Pa.IdDp
                            .Break(li_Break).Abbreviation = ls_DpAbbreviation
                            .Break(li_Break).Position = li_DpPosition
                        Case cEnumB.Breakout.Project_1
                            li_IdJ1 = lo_PaJb.IdJ1
                            .Break(li_Break).Id = lo_PaJb.IdJ1
                            .Break(li_Break).Abbreviation = ls_J1Abbreviation
                            .Break(li_Break).Position = li_J1Position
                        Case cEnumB.Breakout.Project_2
                            li_IdJ2 = lo_PaJb.IdJ2
                            .Break(li_Break).Id = lo_PaJb.IdJ2
                            .Break(li_Break).Abbreviation = ls_J2Abbreviation
                            .Break(li_Break).Position = li_J2Position
                        Case cEnumB.Breakout.Project_3
                            li_IdJ3 = lo_PaJb.IdJ3
                            .Break(li_Break).Id = lo_PaJb.IdJ3
                            .Break(li_Break).Abbreviation = ls_J3Abbreviation
                            .Break(li_Break).Position = li_J3Position
                    End Select
                    li_Break += 1
                Next
                .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Form1099, cEnum.ExFamily.Accounts_Payable, 1, CInt(li_IdDp), CInt(li_IdJ1), CInt(li_IdJ2), CInt(li_IdJ3))
                .CreditAmount = ao_Pa.NetPay
                .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                mc_TotalCredit += ao_Pa.NetPay
                mo_DataAL.Add(lo_DataGL)
            End With
        End If

        ' Check TAXES lines
        For Each lo_Ded In ao_Pa.TaxAL
            ' Taxes are credited in full to the job's row.
            lb_NotFound = True
            For Each lo_DataGL In mo_DataAL
                If lo_DataGL.Category = cEnumB.ExCategory.Expense_Form1099 AndAlso lo_DataGL.Family = cEnum.ExFamily.Tax_Withheld AndAlso lo_DataGL.IdItem = lo_Ded.IdCoTax Then
                    ' Check Breakouts
                    lb_IsBreakoutTypeFound = False
                    For li_Break = 0 To 3
                        If lo_DataGL.Break(li_Break).IsActive Then
                            lb_IsBreakoutTypeFound = False
                            Select Case lo_DataGL.Break(li_Break).Breakout
                                Case cEnumB.Breakout.Department
                                    If lo_DataGL.Break(li_Break).Id = ao_Pa.IdDp Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                                Case cEnumB.Breakout.Project_1
                                    If lo_DataGL.Break(li_Break).Id = lo_PaJb.IdJ1 Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                                Case cEnumB.Breakout.Project_2
                                    If lo_DataGL.Break(li_Break).Id = lo_PaJb.IdJ2 Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                                Case cEnumB.Breakout.Project_3
                                    If lo_DataGL.Break(li_Break).Id = lo_PaJb.IdJ3 Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                            End Select
                            If Not lb_IsBreakoutTypeFound Then Exit For
                        End If
                    Next
                    ' ----------------------------------------------------
                    ' Everything matches
                    ' ----------------------------------------------------
                    If lb_IsBreakoutTypeFound Then
                        ' Update existing record
                        With lo_DataGL
                            .CreditAmount = .CreditAmount + lo_Ded.Amount
                            mc_TotalCredit += lo_Ded.Amount
                            lb_NotFound = False
                        End With
                    End If
                End If
            Next
            If lb_NotFound And Not lo_Ded.Amount = 0 Then
                ' ----------------------------------------------------
                ' Not found - add new element
                ' ----------------------------------------------------
                lo_DataGL = New clsGLData
                With lo_DataGL
                    .Category = cEnumB.ExCategory.Expense_Form1099
                    .PosCategory = 4
                    .Family = cEnum.ExFamily.Tax_Withheld
                    .PosFamily = 4
                    .IdItem = lo_Ded.IdCoTax
                    .Description = lo_Ded.Title
                    .PosItem = lo_Ded.ListPosition
                    ReDim .Break(3)
                    li_Break = 0
                    li_IdDp = 1
                    li_IdJ1 = 1
                    li_IdJ2 = 1
                    li_IdJ3 = 1
                    For Each lo_Break In go_RpController.BreakoutAL
                        .Break(li_Break).IsActive = True
                        .Break(li_Break).Breakout = lo_Break.Breakout
                        Select Case lo_Break.Breakout
                            Case cEnumB.Breakout.Department
                                li_IdDp = ao_Pa.IdDp
                                .Break(li_Break).Id = ao_Pa.IdDp
                                .Break(li_Break).Abbreviation = ls_DpAbbreviation
                                .Break(li_Break).Position = li_DpPosition
                            Case cEnumB.Breakout.Project_1
                                li_IdJ1 = lo_PaJb.IdJ1
                                .Break(li_Break).Id = lo_PaJb.IdJ1
                                .Break(li_Break).Abbreviation = ls_J1Abbreviation
                                .Break(li_Break).Position = li_J1Position
                            Case cEnumB.Breakout.Project_2
                                li_IdJ2 = lo_PaJb.IdJ2
                                .Break(li_Break).Id = lo_PaJb.IdJ2
                                .Break(li_Break).Abbreviation = ls_J2Abbreviation
                                .Break(li_Break).Position = li_J2Position
                            Case cEnumB.Breakout.Project_3
                                li_IdJ3 = lo_PaJb.IdJ3
                                .Break(li_Break).Id = lo_PaJb.IdJ3
                                .Break(li_Break).Abbreviation = ls_J3Abbreviation
                                .Break(li_Break).Position = li_J3Position
                        End Select
                        li_Break += 1
                    Next
                    .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Form1099, cEnum.ExFamily.Tax_Withheld, CInt(lo_Ded.IdCoTax), CInt(li_IdDp), CInt(li_IdJ1), CInt(li_IdJ2), CInt(li_IdJ3))
                    .CreditAmount = lo_Ded.Amount
                    .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                    mc_TotalCredit += lo_Ded.Amount
                    mo_DataAL.Add(lo_DataGL)
                End With
            End If
        Next

        ' Check EMPLOYEE paid INCOME DEFAULT lines
        For Each lo_Inc In ao_Pa.CmpAL
            ' Lines with the 1024 ReportCode bit are credited in full as Employee_Paid_Incomes.
            If (CInt(lo_Inc.ReportCode) And 1024) = 1024 Then
                lb_NotFound = True
                For Each lo_DataGL In mo_DataAL
                    If lo_DataGL.Category = cEnumB.ExCategory.Expense_Form1099 AndAlso lo_DataGL.Family = cEnum.ExFamily.Employee_Paid_Incomes AndAlso lo_DataGL.IdItem = lo_Inc.IdCoCmp Then
                        ' Check Breakouts
                        lb_IsBreakoutTypeFound = False
                        For li_Break = 0 To 3
                            If lo_DataGL.Break(li_Break).IsActive Then
                                lb_IsBreakoutTypeFound = False
                                Select Case lo_DataGL.Break(li_Break).Breakout
                                    Case cEnumB.Breakout.Department
                                        If lo_DataGL.Break(li_Break).Id = ao_Pa.IdDp Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                    Case cEnumB.Breakout.Project_1
                                        If lo_DataGL.Break(li_Break).Id = lo_PaJb.IdJ1 Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                    Case cEnumB.Breakout.Project_2
                                        If lo_DataGL.Break(li_Break).Id = lo_PaJb.IdJ2 Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                    Case cEnumB.Breakout.Project_3
                                        If lo_DataGL.Break(li_Break).Id = lo_PaJb.IdJ3 Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                End Select
                                If Not lb_IsBreakoutTypeFound Then Exit For
                            End If
                        Next
                        ' ----------------------------------------------------
                        ' Everything matches
                        ' ----------------------------------------------------
                        If lb_IsBreakoutTypeFound Then
                            ' Update existing record
                            With lo_DataGL
                                .CreditAmount = .CreditAmount + lo_Inc.Amount
                                mc_TotalCredit += lo_Inc.Amount
                                lb_NotFound = False
                            End With
                        End If
                    End If
                Next
                If lb_NotFound And Not lo_Inc.Amount = 0 Then
                    ' ----------------------------------------------------
                    ' Not found - add new element
                    ' ----------------------------------------------------
                    lo_DataGL = New clsGLData
                    With lo_DataGL
                        .Category = cEnumB.ExCategory.Expense_Form1099
                        .PosCategory = 4
                        .Family = cEnum.ExFamily.Employee_Paid_Incomes
                        .PosFamily = 5
                        .IdItem = lo_Inc.IdCoCmp
                        .Description = lo_Inc.Title
                        .PosItem = lo_Inc.ListPosition
                        ReDim .Break(3)
                        li_Break = 0
                        li_IdDp = 1
                        li_IdJ1 = 1
                        li_IdJ2 = 1
                        li_IdJ3 = 1
                        For Each lo_Break In go_RpController.BreakoutAL
                            .Break(li_Break).IsActive = True
                            .Break(li_Break).Breakout = lo_Break.Breakout
                            Select Case lo_Break.Breakout
                                Case cEnumB.Breakout.Department
                                    li_IdDp = ao_Pa.IdDp
                                    .Break(li_Break).Id = ao_Pa.IdDp
                                    .Break(li_Break).Abbreviation = ls_DpAbbreviation
                                    .Break(li_Break).Position = li_DpPosition
                                Case cEnumB.Breakout.Project_1
                                    li_IdJ1 = lo_PaJb.IdJ1
                                    .Break(li_Break).Id = lo_PaJb.IdJ1
                                    .Break(li_Break).Abbreviation = ls_J1Abbreviation
                                    .Break(li_Break).Position = li_J1Position
                                Case cEnumB.Breakout.Project_2
                                    li_IdJ2 = lo_PaJb.IdJ2
                                    .Break(li_Break).Id = lo_PaJb.IdJ2
                                    .Break(li_Break).Abbreviation = ls_J2Abbreviation
                                    .Break(li_Break).Position = li_J2Position
                                Case cEnumB.Breakout.Project_3
                                    li_IdJ3 = lo_PaJb.IdJ3
                                    .Break(li_Break).Id = lo_PaJb.IdJ3
                                    .Break(li_Break).Abbreviation = ls_J3Abbreviation
                                    .Break(li_Break).Position = li_J3Position
                            End Select
                            li_Break += 1
                        Next
                        .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Form1099, cEnum.ExFamily.Employee_Paid_Incomes, CInt(lo_Inc.IdCoCmp), CInt(li_IdDp), CInt(li_IdJ1), CInt(li_IdJ2), CInt(li_IdJ3))
                        .CreditAmount = lo_Inc.Amount
                        .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                        mc_TotalCredit += lo_Inc.Amount
                        mo_DataAL.Add(lo_DataGL)
                    End With
                End If
            End If
        Next
    End Sub     ' OneJobSearch_1099()

    ''' <summary>
    ''' Splits a 1099 record across several jobs. lc_PayD totals the CmpAL amounts, and each job's
    ''' share is its JbCmpAL total over lc_PayD. Each job's JbCmpAL lines post in full, while NetPay
    ''' and each TaxAL amount are multiplied by the share and rounded HalfUp. Rounding per job can
    ''' leave the section off by cents, which Generate's rounding rows absorb.
    ''' </summary>
    Private Shared Sub MultiJobSearch_1099(ByVal ao_Pa As clsPa)

        ' *******************************************************************************
        ' Search the source PA_CMP, PA_TAX files for multi-job divided transactions
        '  PLEASE NOTE!!!
        '  In the process of search the value of mc_TotalDebit variable is synchronously
        ' updated.
        ' *******************************************************************************
        
        Dim lb_NotFound                 As Boolean
        Dim lb_IsBreakoutTypeFound      As Boolean
        Dim li_Break                    As Integer
        Dim lo_Break                    As clsRpBreakout
        Dim lo_DataGL                   As clsGLData
        Dim lo_Ded                      As clsPaTax
        Dim lo_Inc                      As clsPaCmp
        Dim lo_PaJb                     As clsPaJb
        Dim lo_PaJbCmp                  As clsPaJbCmp
        Dim li_IdDp                     As Integer
        Dim li_IdJ1                     As Integer
        Dim li_IdJ2                     As Integer
        Dim li_IdJ3                     As Integer
        Dim lc_PayD                     As Decimal
        Dim li_PyJb                     As Integer
        Dim lc_PayDApportionment        As Decimal

        ' Initialize department name
        Dim ls_DpAbbreviation           As String
        Dim li_DpPosition               As Integer

        ls_DpAbbreviation = clsCoJob.GetAbbreviation(ao_Pa.IdDp, cEnum.JobType.Department)
        li_DpPosition = clsCoJob.GetPosition(ao_Pa.IdDp, cEnum.JobType.Department)

        ' -------------------------------------------------------------------------------
        ' Get gross pay for the paycheck header
        ' -------------------------------------------------------------------------------
        lc_PayD = 0
        ' lc_PayD totals every CmpAL line; the shares sum to 1 only when the jobs' JbCmpAL lines
        ' add up to the same figure.
        For Each lo_Inc In ao_Pa.CmpAL
            lc_PayD += lo_Inc.Amount
        Next

        ' Each job runs the four passes in turn, with its own project ids and the record's
        ' department id.
        For li_PyJb = 0 To ao_Pa.JbAL.Count - 1
            lo_PaJb = CType(ao_Pa.JbAL.Item(CInt(li_PyJb)), clsPaJb)

            lc_PayDApportionment = 0
            For Each lo_PaJbCmp In lo_PaJb.JbCmpAL
                lc_PayDApportionment += lo_PaJbCmp.Amount
            Next

            ' -------------------------------------------------------------------------------
            ' LC_PayDApportionment = (gross apportioned labor to the job) / (total labor for
            '   the paycheck).
            ' -------------------------------------------------------------------------------
            If lc_PayD = 0 Then
                ' A zero total gives share 0 instead of dividing by zero. Example: total 800.00
                ' with 200.00 on this job gives 0.25, so a 40.00 tax posts 10.00 here.
                lc_PayDApportionment = 0
            Else
                lc_PayDApportionment = lc_PayDApportionment / lc_PayD ' each PD = (total apportioned labor $) / (total labor)
            End If

            ' Check INCOME lines for the Project jobs
            For Each lo_PaJbCmp In lo_PaJb.JbCmpAL
                ' JbCmpAL lines already belong to this job, so they post unapportioned.
                lb_NotFound = True
                For Each lo_DataGL In mo_DataAL
                    If lo_DataGL.Category = cEnumB.ExCategory.Expense_Form1099 AndAlso lo_DataGL.Family = cEnum.ExFamily.Amounts_Paid_Non_Employees AndAlso lo_DataGL.IdItem = lo_PaJbCmp.IdCoCmp Then
                        ' Check Breakouts
                        lb_IsBreakoutTypeFound = False
                        For li_Break = 0 To 3
                            If lo_DataGL.Break(li_Break).IsActive Then
                                lb_IsBreakoutTypeFound = False
                                Select Case lo_DataGL.Break(li_Break).Breakout
                                    Case cEnumB.Breakout.Department
                                        If lo_DataGL.Break(li_Break).Id = ao_Pa.IdDp Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                    Case cEnumB.Breakout.Project_1
                                        If lo_DataGL.Break(li_Break).Id = lo_PaJb.IdJ1 Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                    Case cEnumB.Breakout.Project_2
                                        If lo_DataGL.Break(li_Break).Id = lo_PaJb.IdJ2 Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                    Case cEnumB.Breakout.Project_3
                                        If lo_DataGL.Break(li_Break).Id = lo_PaJb.IdJ3 Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                End Select
                                If Not lb_IsBreakoutTypeFound Then Exit For
                            End If
                        Next
                        ' ----------------------------------------------------
                        ' Everything matches
                        ' ----------------------------------------------------
                        If lb_IsBreakoutTypeFound Then
                            ' Update existing record
                            With lo_DataGL
                                .DebitAmount = .DebitAmount + lo_PaJbCmp.Amount
                                mc_TotalDebit += lo_PaJbCmp.Amount
                                lb_NotFound = False
                            End With
                        End If
                    End If
                Next
                ' Zero lines add no row.
                If lb_NotFound And Not lo_PaJbCmp.Amount = 0 Then
                    ' ----------------------------------------------------
                    ' Not found - add new element
                    ' ----------------------------------------------------
                    lo_DataGL = New clsGLData
                    With lo_DataGL
                        .Category = cEnumB.ExCategory.Expense_Form1099
                        .PosCategory = 4
                        .Family = cEnum.ExFamily.Amounts_Paid_Non_Employees
                        .PosFamily = 1
                        .IdItem = lo_PaJbCmp.IdCoCmp
                        .Description = lo_PaJbCmp.Title
                        .PosItem = lo_PaJbCmp.ListPosition
                        ReDim .Break(3)
                        li_Break = 0
                        li_IdDp = 1
                        li_IdJ1 = 1
                        li_IdJ2 = 1
                        li_IdJ3 = 1
                        For Each lo_Break In go_RpController.BreakoutAL
                            .Break(li_Break).IsActive = True
                            .Break(li_Break).Breakout = lo_Break.Breakout
                            Select Case lo_Break.Breakout
                                Case cEnumB.Breakout.Department
                                    li_IdDp = ao_Pa.IdDp
                                    .Break(li_Break).Id = ao_Pa.IdDp
                                    .Break(li_Break).Abbreviation = ls_DpAbbreviation
                                    .Break(li_Break).Position = li_DpPosition
                                Case cEnumB.Breakout.Project_1
                                    li_IdJ1 = lo_PaJb.IdJ1
                                    .Break(li_Break).Id = lo_PaJb.IdJ1
                                    ' Job lookups run for each new row, since the job changes on
                                    ' each outer pass.
                                    .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PaJb.IdJ1, cEnum.JobType.Division)
                                    .Break(li_Break).Position = clsCoJob.GetPosition(lo_PaJb.IdJ1, cEnum.JobType.Division)
                                Case cEnumB.Breakout.Project_2
                                    li_IdJ2 = lo_PaJb.IdJ2
                                    .Break(li_Break).Id = lo_PaJb.IdJ2
                                    .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PaJb.IdJ2, cEnum.JobType.Union1)
                                    .Break(li_Break).Position = clsCoJob.GetPosition(lo_PaJb.IdJ2, cEnum.JobType.Union1)
                                Case cEnumB.Breakout.Project_3
                                    li_IdJ3 = lo_PaJb.IdJ3
                                    .Break(li_Break).Id = lo_PaJb.IdJ3
                                    .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PaJb.IdJ3, cEnum.JobType.Union2)
                                    .Break(li_Break).Position = clsCoJob.GetPosition(lo_PaJb.IdJ3, cEnum.JobType.Union2)
                            End Select
                            li_Break += 1
                        Next
                        .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Form1099, cEnum.ExFamily.Amounts_Paid_Non_Employees, CInt(lo_PaJbCmp.IdCoCmp), CInt(li_IdDp), CInt(li_IdJ1), CInt(li_IdJ2), CInt(li_IdJ3))
                        .DebitAmount = lo_PaJbCmp.Amount
                        .DebitOrCredit = cEnumB.DebitOrCredit.Debit
                        mc_TotalDebit += lo_PaJbCmp.Amount
                        mo_DataAL.Add(lo_DataGL)
                    End With
                End If
            Next

            ' Insert NET PAY line for the Project jobs
            lb_NotFound = True
            For Each lo_DataGL In mo_DataAL
                If lo_DataGL.Category = cEnumB.ExCategory.Expense_Form1099 AndAlso lo_DataGL.Family = cEnum.ExFamily.Accounts_Payable Then
                    ' Check Breakouts
                    lb_IsBreakoutTypeFound = False
                    For li_Break = 0 To 3
                        If lo_DataGL.Break(li_Break).IsActive Then
                            lb_IsBreakoutTypeFound = False
                            Select Case lo_DataGL.Break(li_Break).Breakout
                                Case cEnumB.Breakout.Department
                                    If lo_DataGL.Break(li_Break).Id = ao_Pa.IdDp Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                                Case cEnumB.Breakout.Project_1
                                    If lo_DataGL.Break(li_Break).Id = lo_PaJb.IdJ1 Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                                Case cEnumB.Breakout.Project_2
                                    If lo_DataGL.Break(li_Break).Id = lo_PaJb.IdJ2 Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                                Case cEnumB.Breakout.Project_3
                                    If lo_DataGL.Break(li_Break).Id = lo_PaJb.IdJ3 Then
                                        lb_IsBreakoutTypeFound = True
                                    End If
                            End Select
                            If Not lb_IsBreakoutTypeFound Then Exit For
                        End If
                    Next
                    ' ----------------------------------------------------
                    ' Everything matches
                    ' ----------------------------------------------------
                    If lb_IsBreakoutTypeFound Then
                        ' Update existing record
                        With lo_DataGL
                            ' The net pay share is rounded on its own; the row and the total use
                            ' identical expressions.
                            .CreditAmount = .CreditAmount + cGen.Round(ao_Pa.NetPay * lc_PayDApportionment, cEnum.Round.HalfUp)
                            mc_TotalCredit += cGen.Round(ao_Pa.NetPay * lc_PayDApportionment, cEnum.Round.HalfUp)
                            lb_NotFound = False
                        End With
                    End If
                End If
            Next
            ' The zero test uses the whole NetPay rather than the job's share.
            If lb_NotFound And Not ao_Pa.NetPay = 0 Then
                ' ----------------------------------------------------
                ' Not found - add new element ->Credits 
                ' ----------------------------------------------------
                lo_DataGL = New clsGLData
                With lo_DataGL
                    .Category = cEnumB.ExCategory.Expense_Form1099
                    .PosCategory = 4
                    .Family = cEnum.ExFamily.Accounts_Payable
                    .PosFamily = 3
                    .IdItem = 1
                    .Description = "Net Pay"
                    .PosItem = 0
                    ReDim .Break(3)
                    li_Break = 0
                    li_IdDp = 1
                    li_IdJ1 = 1
                    li_IdJ2 = 1
                    li_IdJ3 = 1
                    For Each lo_Break In go_RpController.BreakoutAL
                        .Break(li_Break).IsActive = True
                        .Break(li_Break).Breakout = lo_Break.Breakout
                        Select Case lo_Break.Breakout
                            Case cEnumB.Breakout.Department
                                li_IdDp = ao_Pa.IdDp
                                .Break(li_Break).Id = ao_Pa.IdDp
                                .Break(li_Break).Abbreviation = ls_DpAbbreviation
                                .Break(li_Break).Position = li_DpPosition
                            Case cEnumB.Breakout.Project_1
                                li_IdJ1 = lo_PaJb.IdJ1
                                .Break(li_Break).Id = lo_PaJb.IdJ1
                                .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PaJb.IdJ1, cEnum.JobType.Division)
                                .Break(li_Break).Position = clsCoJob.GetPosition(lo_PaJb.IdJ1, cEnum.JobType.Division)
                            Case cEnumB.Breakout.Project_2
                                li_IdJ2 = lo_PaJb.IdJ2
                                .Break(li_Break).Id = lo_PaJb.IdJ2
                                .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PaJb.IdJ2, cEnum.JobType.Union1)
                                .Break(li_Break).Position = clsCoJob.GetPosition(lo_PaJb.IdJ2, cEnum.JobType.Union1)
                            Case cEnumB.Breakout.Project_3
                                li_IdJ3 = lo_PaJb.IdJ3
                                .Break(li_Break).Id = lo_PaJb.IdJ3
                                .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PaJb.IdJ3, cEnum.JobType.Union2)
                                .Break(li_Break).Position = clsCoJob.GetPosition(lo_PaJb.IdJ3, cEnum.JobType.Union2)
                        End Select
                        li_Break += 1
                    Next
                    ' Net pay account with the department and this job's ids where those breakouts
                    ' are columns.
                    .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Form1099, cEnum.ExFamily.Accounts_Payable, 1, CInt(li_IdDp), CInt(li_IdJ1), CInt(li_IdJ2), CInt(li_IdJ3))
                    .CreditAmount = cGen.Round(ao_Pa.NetPay * lc_PayDApportionment, cEnum.Round.HalfUp)
                    .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                    mc_TotalCredit += cGen.Round(ao_Pa.NetPay * lc_PayDApportionment, cEnum.Round.HalfUp)
                    mo_DataAL.Add(lo_DataGL)
                End With
            End If

            ' Check TAXES lines for the Project jobs
            For Each lo_Ded In ao_Pa.TaxAL
                ' Taxes are the record's, so each job gets its share of every tax line.
                lb_NotFound = True
                For Each lo_DataGL In mo_DataAL
                    If lo_DataGL.Category = cEnumB.ExCategory.Expense_Form1099 AndAlso lo_DataGL.Family = cEnum.ExFamily.Tax_Withheld AndAlso lo_DataGL.IdItem = lo_Ded.IdCoTax Then
                        ' Check Breakouts
                        lb_IsBreakoutTypeFound = False
                        For li_Break = 0 To 3
                            If lo_DataGL.Break(li_Break).IsActive Then
                                lb_IsBreakoutTypeFound = False
                                Select Case lo_DataGL.Break(li_Break).Breakout
                                    Case cEnumB.Breakout.Department
                                        If lo_DataGL.Break(li_Break).Id = ao_Pa.IdDp Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                    Case cEnumB.Breakout.Project_1
                                        If lo_DataGL.Break(li_Break).Id = lo_PaJb.IdJ1 Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                    Case cEnumB.Breakout.Project_2
                                        If lo_DataGL.Break(li_Break).Id = lo_PaJb.IdJ2 Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                    Case cEnumB.Breakout.Project_3
                                        If lo_DataGL.Break(li_Break).Id = lo_PaJb.IdJ3 Then
                                            lb_IsBreakoutTypeFound = True
                                        End If
                                End Select
                                If Not lb_IsBreakoutTypeFound Then Exit For
                            End If
                        Next
                        ' ----------------------------------------------------
                        ' Everything matches
                        ' ----------------------------------------------------
                        If lb_IsBreakoutTypeFound Then
                            ' Update existing record
                            With lo_DataGL
                                ' Rounded per job; the 1099 credit rounding row absorbs any cent
                                ' left over across jobs.
                                .CreditAmount = .CreditAmount + cGen.Round(lo_Ded.Amount * lc_PayDApportionment, cEnum.Round.HalfUp)
                                mc_TotalCredit += cGen.Round(lo_Ded.Amount * lc_PayDApportionment, cEnum.Round.HalfUp)
                                lb_NotFound = False
                            End With
                        End If
                    End If
                Next
                ' The zero test uses the whole tax amount rather than the job's share.
                If lb_NotFound And Not lo_Ded.Amount = 0 Then
                    ' ----------------------------------------------------
                    ' Not found - add new element
                    ' ----------------------------------------------------
                    lo_DataGL = New clsGLData
                    With lo_DataGL
                        .Category = cEnumB.ExCategory.Expense_Form1099
                        .PosCategory = 4
                        .Family = cEnum.ExFamily.Tax_Withheld
                        .PosFamily = 4
                        .IdItem = lo_Ded.IdCoTax
                        .Description = lo_Ded.Title
                        .PosItem = lo_Ded.ListPosition
                        ReDim .Break(3)
                        li_Break = 0
                        li_IdDp = 1
                        li_IdJ1 = 1
                        li_IdJ2 = 1
                        li_IdJ3 = 1
                        For Each lo_Break In go_RpController.BreakoutAL
                            .Break(li_Break).IsActive = True
                            .Break(li_Break).Breakout = lo_Break.Breakout
                            Select Case lo_Break.Breakout
                                Case cEnumB.Breakout.Department
                                    li_IdDp = ao_Pa.IdDp
                                    .Break(li_Break).Id = ao_Pa.IdDp
                                    .Break(li_Break).Abbreviation = ls_DpAbbreviation
                                    .Break(li_Break).Position = li_DpPosition
                                Case cEnumB.Breakout.Project_1
                                    li_IdJ1 = lo_PaJb.IdJ1
                                    .Break(li_Break).Id = lo_PaJb.IdJ1
                                    .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PaJb.IdJ1, cEnum.JobType.Division)
                                    .Break(li_Break).Position = clsCoJob.GetPosition(lo_PaJb.IdJ1, cEnum.JobType.Division)
                                Case cEnumB.Breakout.Project_2
                                    li_IdJ2 = lo_PaJb.IdJ2
                                    .Break(li_Break).Id = lo_PaJb.IdJ2
                                    .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PaJb.IdJ2, cEnum.JobType.Union1)
                                    .Break(li_Break).Position = clsCoJob.GetPosition(lo_PaJb.IdJ2, cEnum.JobType.Union1)
                                Case cEnumB.Breakout.Project_3
                                    li_IdJ3 = lo_PaJb.IdJ3
                                    .Break(li_Break).Id = lo_PaJb.IdJ3
                                    .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PaJb.IdJ3, cEnum.JobType.Union2)
                                    .Break(li_Break).Position = clsCoJob.GetPosition(lo_PaJb.IdJ3, cEnum.JobType.Union2)
                            End Select
                            li_Break += 1
                        Next
                        .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Form1099, cEnum.ExFamily.Tax_Withheld, CInt(lo_Ded.IdCoTax), CInt(li_IdDp), CInt(li_IdJ1), CInt(li_IdJ2), CInt(li_IdJ3))
                        .CreditAmount = cGen.Round(lo_Ded.Amount * lc_PayDApportionment, cEnum.Round.HalfUp)
                        .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                        mc_TotalCredit += cGen.Round(lo_Ded.Amount * lc_PayDApportionment, cEnum.Round.HalfUp)
                        mo_DataAL.Add(lo_DataGL)
                    End With
                End If
            Next

            ' Check EMPLOYEE paid INCOME DEFAULT lines for the Project jobs
            For Each lo_PaJbCmp In lo_PaJb.JbCmpAL
                ' Employee-paid lines come from this job's JbCmpAL and post in full.
                If (CInt(lo_PaJbCmp.ReportCode) And 1024) = 1024 Then
                    lb_NotFound = True
                    For Each lo_DataGL In mo_DataAL
                        If lo_DataGL.Category = cEnumB.ExCategory.Expense_Form1099 AndAlso lo_DataGL.Family = cEnum.ExFamily.Employee_Paid_Incomes AndAlso lo_DataGL.IdItem = lo_PaJbCmp.IdCoCmp Then
                            ' Check Breakouts
                            lb_IsBreakoutTypeFound = False
                            For li_Break = 0 To 3
                                If lo_DataGL.Break(li_Break).IsActive Then
                                    lb_IsBreakoutTypeFound = False
                                    Select Case lo_DataGL.Break(li_Break).Breakout
                                        Case cEnumB.Breakout.Department
                                            If lo_DataGL.Break(li_Break).Id = ao_Pa.IdDp Then
                                                lb_IsBreakoutTypeFound = True
                                            End If
                                        Case cEnumB.Breakout.Project_1
                                            If lo_DataGL.Break(li_Break).Id = lo_PaJb.IdJ1 Then
                                                lb_IsBreakoutTypeFound = True
                                            End If
                                        Case cEnumB.Breakout.Project_2
                                            If lo_DataGL.Break(li_Break).Id = lo_PaJb.IdJ2 Then
                                                lb_IsBreakoutTypeFound = True
                                            End If
                                        Case cEnumB.Breakout.Project_3
                                            If lo_DataGL.Break(li_Break).Id = lo_PaJb.IdJ3 Then
                                                lb_IsBreakoutTypeFound = True
                                            End If
                                    End Select
                                    If Not lb_IsBreakoutTypeFound Then Exit For
                                End If
                            Next
                            ' ----------------------------------------------------
                            ' Everything matches
                            ' ----------------------------------------------------
                            If lb_IsBreakoutTypeFound Then
                                ' Update existing record
                                With lo_DataGL
                                    .CreditAmount = .CreditAmount + lo_PaJbCmp.Amount
                                    mc_TotalCredit += lo_PaJbCmp.Amount
                                    lb_NotFound = False
                                End With
                            End If
                        End If
                    Next
                    If lb_NotFound And Not lo_PaJbCmp.Amount = 0 Then
                        ' ----------------------------------------------------
                        ' Not found - add new element
                        ' ----------------------------------------------------
                        lo_DataGL = New clsGLData
                        With lo_DataGL
                            .Category = cEnumB.ExCategory.Expense_Form1099
                            .PosCategory = 4
                            .Family = cEnum.ExFamily.Employee_Paid_Incomes
                            .PosFamily = 5
                            .IdItem = lo_PaJbCmp.IdCoCmp
                            .Description = lo_PaJbCmp.Title
                            .PosItem = lo_PaJbCmp.ListPosition
                            ReDim .Break(3)
                            li_Break = 0
                            li_IdDp = 1
                            li_IdJ1 = 1
                            li_IdJ2 = 1
                            li_IdJ3 = 1
                            For Each lo_Break In go_RpController.BreakoutAL
                                .Break(li_Break).IsActive = True
                                .Break(li_Break).Breakout = lo_Break.Breakout
                                Select Case lo_Break.Breakout
                                    Case cEnumB.Breakout.Department
                                        li_IdDp = ao_Pa.IdDp
                                        .Break(li_Break).Id = ao_Pa.IdDp
                                        .Break(li_Break).Abbreviation = ls_DpAbbreviation
                                        .Break(li_Break).Position = li_DpPosition
                                    Case cEnumB.Breakout.Project_1
                                        li_IdJ1 = lo_PaJb.IdJ1
                                        .Break(li_Break).Id = lo_PaJb.IdJ1
                                        .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PaJb.IdJ1, cEnum.JobType.Division)
                                        .Break(li_Break).Position = clsCoJob.GetPosition(lo_PaJb.IdJ1, cEnum.JobType.Division)
                                    Case cEnumB.Breakout.Project_2
                                        li_IdJ2 = lo_PaJb.IdJ2
                                        .Break(li_Break).Id = lo_PaJb.IdJ2
                                        .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PaJb.IdJ2, cEnum.JobType.Union1)
                                        .Break(li_Break).Position = clsCoJob.GetPosition(lo_PaJb.IdJ2, cEnum.JobType.Union1)
                                    Case cEnumB.Breakout.Project_3
                                        li_IdJ3 = lo_PaJb.IdJ3
                                        .Break(li_Break).Id = lo_PaJb.IdJ3
                                        .Break(li_Break).Abbreviation = clsCoJob.GetAbbreviation(lo_PaJb.IdJ3, cEnum.JobType.Union2)
                                        .Break(li_Break).Position = clsCoJob.GetPosition(lo_PaJb.IdJ3, cEnum.JobType.Union2)
                                End Select
                                li_Break += 1
                            Next
                            .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Pd, cEnumB.ExCategory.Expense_Form1099, cEnum.ExFamily.Employee_Paid_Incomes, CInt(lo_PaJbCmp.IdCoCmp), CInt(li_IdDp), CInt(li_IdJ1), CInt(li_IdJ2), CInt(li_IdJ3))
                            .CreditAmount = lo_PaJbCmp.Amount
                            .DebitOrCredit = cEnumB.DebitOrCredit.Credit
                            mc_TotalCredit += lo_PaJbCmp.Amount
                            mo_DataAL.Add(lo_DataGL)
                        End With
                    End If
                End If
            Next
        Next
    End Sub     ' MultiJobSearch_1099()

    ''' <summary>
    ''' Draws one page for a PrintPage event. go_RpController.PrintIndex carries the next row
    ''' between calls, so successive calls continue through mo_DataAL; in measuring mode each page's
    ''' starting index is recorded so a later real print can stop after ToPage. HasMorePages is set
    ''' only when a page fills.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)
        ' *******************************************************************************
        ' Print one page of the report.
        ' *******************************************************************************
        Dim li_Granularity              As Integer = 5
        ' Indices 0 to 7 hold the description tab, four breakout tabs, the account tab and the
        ' right edges of the debit and credit amounts.
        Dim lr_Tab(8)                   As Single           ' Description, BREAKOUT columns, ACCOUNT, DEBIT, CREDIT
        ' Maps break slot n to tab index n+1, so lr_Tab(lr_Break(n)) is the x position of slot n.
        Dim lr_Break(4)                 As Integer          ' Must match the column number of each data item
        Dim li_Break                    As Integer          ' General counter
        Dim li_BreakCount               As Integer
        Dim li_Break_Desc               As Integer          ' Description
        Dim li_Break_Account            As Integer          ' Account
        Dim li_Break_Debit              As Integer          ' Debit
        Dim li_Break_Credit             As Integer          ' Credit
        Dim lr_Top                      As Single
        Dim lr_Offset                   As Single
        Dim lo_FontHeading              As Font
        Dim lo_FontBody                 As Font
        Dim li_HeadingHeight            As Integer
        Dim li_LineHeight               As Integer
        Dim lo_BrushBlack               As SolidBrush
        Dim lo_Pen                      As Pen
        Dim ls_Value                    As String
        Dim lr_Amount                   As Single
        Dim lo_Break                    As clsRpBreakout
        Dim lo_GL                       As clsGLData
        Dim lr_FullLength As Single
        Dim lg_Dim As SizeF

        ' Print Error redraw page looking for proper permission for users access.
        If Not go_RpController.PermissionOK Then
            ' Only the report heading and a no-permission notice are drawn; HasMorePages keeps its
            ' default False, so printing ends with this page.
            lr_Top = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, _
                                          go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, lr_Top)
            Exit Sub
        End If

        ' Get fonts
        lo_FontHeading = go_RpController.HeadingFont
        lo_FontBody = go_RpController.BodyFont

        ' Initialize brushes and pens
        lo_BrushBlack = New SolidBrush(Color.Black)
        lo_Pen = New Pen(Color.Black)

        ' Get fonts heights
        li_HeadingHeight = CInt(lo_FontHeading.GetHeight(PArgs.Graphics))
        ' The body line height drives every row step; the heading height is used once, after the
        ' column titles.
        li_LineHeight = CInt(lo_FontBody.GetHeight(PArgs.Graphics))

        ' ********************************************************************************************
        ' Set column locations
        ' ********************************************************************************************
        li_Break_Desc = 0
        ' Fixed tab indices: slots 0 to 3 use tabs 1 to 4, then account 5, debit 6, credit 7.
        lr_Break(0) = 1
        lr_Break(1) = 2
        lr_Break(2) = 3
        lr_Break(3) = 4
        li_Break_Account = 5
        li_Break_Debit = 6
        li_Break_Credit = 7

        li_BreakCount = go_RpController.BreakoutAL.Count
        ' Example: PageWidth 700 with two breakouts gives 100 per unit; tabs then fall at
        ' PageLeft, +200, +300, account +400, debit edge +600 and credit edge +700, the right end
        ' of the width.
        lr_FullLength = go_RpController.PageWidth / (li_BreakCount + li_Granularity)

        ' Describe the page layout
        lr_Tab(li_Break_Desc) = go_RpController.PageLeft                           ' First column - description.

        ' The Break columns start 2 standard tabs after the first.
        lr_Tab(lr_Break(0)) = lr_Tab(li_Break_Desc) + lr_FullLength * 2

        ' Loop through all BREAKOUT columns and set location of TABs.
        For li_Break = 1 To li_BreakCount - 1
            ' Each breakout column is one unit after the previous one.
            lr_Tab(lr_Break(li_Break)) = lr_Tab(lr_Break(li_Break - 1)) + lr_FullLength
        Next

        ' If Break_Count IS 0 (indicating there were no columns selected - odd) then skip the initial
        ' indent on the account column
        If li_BreakCount = 0 Then
            ' With no breakouts the account takes the place of the first breakout tab. Generate
            ' stops before adding rows in that case, so only headings draw.
            lr_Tab(li_Break_Account) = lr_Tab(li_Break_Desc) + lr_FullLength * 2
        Else
            ' The account sits one unit after the last breakout column.
            lr_Tab(li_Break_Account) = lr_Tab(lr_Break(li_BreakCount - 1)) + lr_FullLength
        End If
        ' Debit and credit tabs are right edges, since amounts are drawn to end at them.
        lr_Tab(li_Break_Debit) = lr_Tab(li_Break_Account) + lr_FullLength * 2
        lr_Tab(li_Break_Credit) = lr_Tab(li_Break_Debit) + lr_FullLength

        ' ********************************************************************************************
        ' Increment page count
        ' ********************************************************************************************
        go_RpController.PageNumber += 1

        ' ********************************************************************************************
        ' MeasurePages control flow: 
        '   Keep track of the TOTALPAGES value and POSITION-ON-PAGE values of each page in the report.
        ' ********************************************************************************************
        If go_RpController.MeasurePages Then
            ' Measuring pass: counts pages and stores the PrintIndex at which page TotalPages
            ' starts, which the real print later reads to find where ToPage begins.
            go_RpController.TotalPages += 1
            go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
        End If

        ' Heading returns the y position below the company and title block; 10 units of space
        ' follow.
        lr_Offset = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
        lr_Offset = lr_Offset + 10

        '*************************************************************************
        ' Column headings
        '*************************************************************************
        With PArgs.Graphics
           .DrawString("Description", lo_FontHeading, lo_BrushBlack, lr_Tab(li_Break_Desc), lr_Offset)

            ' Breakout titles are drawn in BreakoutAL order at their tabs, the same order in which
            ' rows fill their slots.
            li_Break = 0
            For Each lo_Break in go_RpController.BreakoutAL
                .DrawString(lo_Break.Title, lo_FontHeading, lo_BrushBlack, lr_Tab(lr_Break(li_Break)), lr_Offset)
                li_Break += 1
            Next

            .DrawString("Account", lo_FontHeading, lo_BrushBlack, lr_Tab(li_Break_Account), lr_Offset)

            ls_Value = "Debit"
            lg_Dim = .MeasureString(ls_Value, lo_FontHeading)
            ' Right-aligned: the measured text width is subtracted so the word ends on the debit
            ' tab, matching the amounts below.
            lr_Amount = lr_Tab(li_Break_Debit) - lg_Dim.Width
            .DrawString(ls_Value, lo_FontHeading, lo_BrushBlack, lr_Amount, lr_Offset)

            ls_Value = "Credit"
            lg_Dim = .MeasureString(ls_Value, lo_FontHeading)
            lr_Amount = lr_Tab(li_Break_Credit) - lg_Dim.Width
            .DrawString(ls_Value, lo_FontHeading, lo_BrushBlack, lr_Amount, lr_Offset)

            lr_Offset = lr_Offset + li_HeadingHeight

            ' Description
            PArgs.Graphics.DrawLine(lo_Pen, lr_Tab(li_Break_Desc), lr_Offset, lr_Tab(li_Break_Desc) + lr_FullLength, lr_Offset)

            ' Column Headings
            For li_Break = 0 To go_RpController.BreakoutAL.Count - 1
                ' Breakout underlines span 0.7 of a unit from each column's tab; the description
                ' underline spans one full unit.
                PArgs.Graphics.DrawLine(lo_Pen, lr_Tab(lr_Break(li_Break)), lr_Offset, lr_Tab(lr_Break(li_Break)) + CSng(lr_FullLength * 0.7), lr_Offset)
            Next

            ' Account
            PArgs.Graphics.DrawLine(lo_Pen, lr_Tab(li_Break_Account), lr_Offset, lr_Tab(li_Break_Account) + CSng(lr_FullLength * 0.7), lr_Offset)

            ' Debit, Credit
            PArgs.Graphics.DrawLine(lo_Pen, lr_Tab(li_Break_Debit) - CSng(lr_FullLength * 0.7), lr_Offset, lr_Tab(li_Break_Debit), lr_Offset)
            ' Amount underlines run leftward from the right-edge tabs, matching the right-aligned
            ' text.
            PArgs.Graphics.DrawLine(lo_Pen, lr_Tab(li_Break_Credit) - CSng(lr_FullLength * 0.7), lr_Offset, lr_Tab(li_Break_Credit), lr_Offset)
        End With

        ' A third of a line of space separates the underlines from the first row.
        lr_Offset += li_LineHeight / 3.0F

        ' *********************************************************************************************
        ' Detail data area: 
        '  Print one line of data in the report.
        '  Increment lr_OffSet (the 'current level') by the height of the data line printed.
        '  Because we are printing detail data rows we are using the SAME font for 
        '   all datarows.
        ' ********************************************************************************************
        Do While go_RpController.PrintIndex < mo_DataAL.Count
            ' Rows are read from PrintIndex onward; the list must already be sorted by Generate.
            lo_GL = CType(mo_DataAL.Item(go_RpController.PrintIndex), clsGLData)

            ' Heading rows print in the heading font only for deposit and deduction categories or
            ' when mb_SectionHeadings is set; a skipped heading takes no vertical space but still
            ' advances PrintIndex.
            If lo_GL.Family = cEnum.ExFamily.Heading Then
                If (lo_GL.Category = cEnumB.ExCategory.Misc_Adjustments) Or _
                    (lo_GL.Category = cEnumB.ExCategory.Employee_Payroll_Deductions) Or mb_SectionHeadings Then
                    PArgs.Graphics.DrawString(lo_GL.Description, lo_FontHeading, _
                    lo_BrushBlack, lr_Tab(li_Break_Desc), lr_Offset)
                    lr_Offset += li_LineHeight
                End If
            Else
                PArgs.Graphics.DrawString(lo_GL.Description, lo_FontBody, _
                lo_BrushBlack, lr_Tab(li_Break_Desc), lr_Offset)
                ' Only active slots draw, so headings and unused columns stay blank.
                For li_Break = 0 To 3
                    If lo_GL.Break(li_Break).IsActive Then
                        PArgs.Graphics.DrawString(lo_GL.Break(li_Break).Abbreviation, lo_FontBody, lo_BrushBlack, _
                               lr_Tab(lr_Break(li_Break)), lr_Offset)
                    End If
                Next

                PArgs.Graphics.DrawString(lo_GL.Account, lo_FontBody, _
                lo_BrushBlack, lr_Tab(li_Break_Account), lr_Offset)
                ' Amount
                Select Case lo_GL.DebitOrCredit
                    Case cEnumB.DebitOrCredit.Debit
                        ' Amounts print with two decimals, right-aligned at the debit or credit
                        ' tab.
                        ls_Value = Format(lo_GL.DebitAmount, "0.00")
                        lg_Dim = PArgs.Graphics.MeasureString(ls_Value, lo_FontBody)
                        lr_Amount = lr_Tab(li_Break_Debit) - lg_Dim.Width
                        PArgs.Graphics.DrawString(ls_Value, lo_FontBody, lo_BrushBlack, lr_Amount, lr_Offset)
                    Case cEnumB.DebitOrCredit.Credit
                        ls_Value = Format(lo_GL.CreditAmount, "0.00")
                        lg_Dim = PArgs.Graphics.MeasureString(ls_Value, lo_FontBody)
                        lr_Amount = lr_Tab(li_Break_Credit) - lg_Dim.Width
                        PArgs.Graphics.DrawString(ls_Value, lo_FontBody, lo_BrushBlack, lr_Amount, lr_Offset)
                    Case cEnumB.DebitOrCredit.Both
                        ls_Value = Format(lo_GL.DebitAmount, "0.00")
                        lg_Dim = PArgs.Graphics.MeasureString(ls_Value, lo_FontBody)
                        lr_Amount = lr_Tab(li_Break_Debit) - lg_Dim.Width
                        PArgs.Graphics.DrawString(ls_Value, lo_FontBody, lo_BrushBlack, lr_Amount, lr_Offset)
                        ls_Value = Format(lo_GL.CreditAmount, "0.00")
                        lg_Dim = PArgs.Graphics.MeasureString(ls_Value, lo_FontBody)
                        lr_Amount = lr_Tab(li_Break_Credit) - lg_Dim.Width
                        PArgs.Graphics.DrawString(ls_Value, lo_FontBody, lo_BrushBlack, lr_Amount, lr_Offset)
                        ' Totals rows advance an extra line, leaving a blank line after each
                        ' total.
                        lr_Offset += li_LineHeight
                End Select
                lr_Offset += li_LineHeight
            End If

            ' Move up current and print row location. 
            go_RpController.PrintIndex += 1

            ' Check for page overflow (page end reached)
            If lr_Offset > (go_RpController.PageBottom - 75) Then
                ' The test runs after each row, so a row starts no lower than PageBottom - 75. In
                ' a real print the page ends once PrintIndex has passed the start index of ToPage:
                ' with pages starting at rows 0, 40 and 80 and ToPage 2, page 1 ends at 40, not
                ' past 40, and continues, while page 2 ends at 80 and stops. Otherwise another
                ' page is requested.
                If Not go_RpController.MeasurePages AndAlso (go_RpController.PrintIndex > go_RpController(go_RpController.ToPage)) Then
                    ' Report has been previously measured and this is an extra page; end report printing.
                    PArgs.HasMorePages = False
                    Exit Do
                Else
                    ' Send report output to the next page.
                    PArgs.HasMorePages = True
                    Exit Do
                End If
            End If
        Loop

        ' Disposed at the end of every page; the permission branch returns before creating them.
        ' When the loop ends because rows ran out, HasMorePages keeps its default False and the
        ' document ends.
        lo_BrushBlack.Dispose()
        lo_Pen.Dispose()

    End Sub     ' PrintPage()

    ''' <summary>
    ''' The form is shown modally, so Dispose runs only after the user closes it.
    ''' </summary>
    Public Shared Sub SendToFile()
        ' *******************************************************************************
        ' Send report to a file.
        '  Prompt for file type and name.
        ' *******************************************************************************
        Dim lo_Form As New frmRpToFile
        lo_Form.ShowDialog()
        lo_Form.Dispose()

    End Sub     ' SendToFile()

    ''' <summary>
    ''' Writes mo_DataAL, in its sorted order, as delimited text to the file named by the clsRpFile
    ''' for this report. Quote, delimiter, heading and totals options come from that object. Each
    ''' detail line holds Description, one field per active slot, Account, Debit and Credit;
    ''' headings are written only with OptionHeading and totals rows only with OptionTotals.
    ''' </summary>
    Public Shared Sub SendToFile_Text()
        ' *******************************************************************************
        ' Send report to a TEXT file.
        ' *******************************************************************************
        Dim lo_RpFile           As New clsRpFile(go_RpController.Identifier)
        Dim ls_Delimiter        As String
        Dim ls_Quote            As String
        Dim lo_Break            As clsRpBreakout
        Dim lo_FileWriter       As StreamWriter
        Dim lo_GL               As clsGLData
        Dim li_Row              As Integer
        Dim li_Break            As Integer

        ' Set file delimiter
        If lo_RpFile.OptionQuotes Then
            ' With OptionQuotes every field is wrapped in double quotes; quotes inside values are
            ' written as they are.
            ls_Quote = """"
        Else
            ls_Quote = ""
        End If
        ' Any delimiter outside the four listed gives an empty string, so fields run together.
        Select Case lo_RpFile.Delimiter
            Case cEnumB.RpDelimiter.Tab
                ls_Delimiter = vbTab
            Case cEnumB.RpDelimiter.Comma
                ls_Delimiter = ","
            Case cEnumB.RpDelimiter.Semicolon
                ls_Delimiter = ";"
            Case cEnumB.RpDelimiter.Space
                ls_Delimiter = " "
            Case Else
                ls_Delimiter = ""
        End Select

        ' Open file
        lo_FileWriter = New StreamWriter(lo_RpFile.FileSpec)

        ' Write column heading
        If lo_RpFile.OptionHeading Then
            ' The writer was created with StreamWriter(path), which replaces an existing file. The
            ' header lists Description, each BreakoutAL title, Account, Debit and Credit, matching
            ' detail rows field for field.
            lo_FileWriter.Write(ls_Quote)
            lo_FileWriter.Write("Description")
            lo_FileWriter.Write(ls_Quote)
            lo_FileWriter.Write(ls_Delimiter)
            For Each lo_Break In go_RpController.BreakoutAL
                lo_FileWriter.Write(ls_Quote)
                lo_FileWriter.Write(lo_Break.Title)
                lo_FileWriter.Write(ls_Quote)
                lo_FileWriter.Write(ls_Delimiter)
            Next
            lo_FileWriter.Write(ls_Quote)
            lo_FileWriter.Write("Account")
            lo_FileWriter.Write(ls_Quote)
            lo_FileWriter.Write(ls_Delimiter)
            lo_FileWriter.Write(ls_Quote)
            lo_FileWriter.Write("Debit")
            lo_FileWriter.Write(ls_Quote)
            lo_FileWriter.Write(ls_Delimiter)
            lo_FileWriter.Write(ls_Quote)
            lo_FileWriter.Write("Credit")
            lo_FileWriter.Write(ls_Quote)
            ' WriteLine ends the header; no delimiter follows the last field.
            lo_FileWriter.WriteLine("")
        End If

        ' Write data rows
        For li_Row = 0 To mo_DataAL.Count - 1
            ' Rows are read by index in the sorted order Generate left.
            lo_GL = CType(mo_DataAL.Item(li_Row), clsGLData)

            ' Skip unwanted lines.
            If lo_GL.Family = cEnum.ExFamily.Heading And Not lo_RpFile.OptionHeading Then
                ' OptionHeading controls both the header line and the heading rows.
                Continue For
            End If
            ' Totals rows are recognised by DebitOrCredit Both.
            If lo_GL.DebitOrCredit = cEnumB.DebitOrCredit.Both And Not lo_RpFile.OptionTotals Then
                Continue For
            End If

            lo_FileWriter.Write(ls_Quote)
            lo_FileWriter.Write(lo_GL.Description)
            lo_FileWriter.Write(ls_Quote)
            lo_FileWriter.Write(ls_Delimiter)

            ' Heading rows have no active slots, so they write fewer fields than the header.
            For li_Break = 0 To 3
                If lo_GL.Break(li_Break).IsActive Then
                    lo_FileWriter.Write(ls_Quote)
                    lo_FileWriter.Write(lo_GL.Break(li_Break).Abbreviation)
                    lo_FileWriter.Write(ls_Quote)
                    lo_FileWriter.Write(ls_Delimiter)
                End If
            Next

            lo_FileWriter.Write(ls_Quote)
            lo_FileWriter.Write(lo_GL.Account)
            lo_FileWriter.Write(ls_Quote)
            lo_FileWriter.Write(ls_Delimiter)

            ' Both amount fields are always written, one left empty for debit or credit rows, so
            ' detail lines keep the same field count.
            Select Case lo_GL.DebitOrCredit
                Case cEnumB.DebitOrCredit.Debit
                    lo_FileWriter.Write(ls_Quote)
                    lo_FileWriter.Write(Format(lo_GL.DebitAmount, "0.00"))
                    lo_FileWriter.Write(ls_Quote)
                    lo_FileWriter.Write(ls_Delimiter)
                    lo_FileWriter.Write(ls_Quote)
                    lo_FileWriter.Write("")
                    lo_FileWriter.Write(ls_Quote)
                Case cEnumB.DebitOrCredit.Credit
                    lo_FileWriter.Write(ls_Quote)
                    lo_FileWriter.Write("")
                    lo_FileWriter.Write(ls_Quote)
                    lo_FileWriter.Write(ls_Delimiter)
                    lo_FileWriter.Write(ls_Quote)
                    lo_FileWriter.Write(Format(lo_GL.CreditAmount, "0.00"))
                    lo_FileWriter.Write(ls_Quote)
                Case cEnumB.DebitOrCredit.Both
                    lo_FileWriter.Write(ls_Quote)
                    lo_FileWriter.Write(Format(lo_GL.DebitAmount, "0.00"))
                    lo_FileWriter.Write(ls_Quote)
                    lo_FileWriter.Write(ls_Delimiter)
                    lo_FileWriter.Write(ls_Quote)
                    lo_FileWriter.Write(Format(lo_GL.CreditAmount, "0.00"))
                    lo_FileWriter.Write(ls_Quote)
                ' Any other DebitOrCredit value writes two empty amount fields.
                Case Else
                    lo_FileWriter.Write(ls_Quote)
                    lo_FileWriter.Write("")
                    lo_FileWriter.Write(ls_Quote)
                    lo_FileWriter.Write(ls_Delimiter)
                    lo_FileWriter.Write(ls_Quote)
                    lo_FileWriter.Write("")
                    lo_FileWriter.Write(ls_Quote)
            End Select

            lo_FileWriter.WriteLine("")

        Next
        ' Close file
        lo_FileWriter.Close()
        ' Shown only after Close has returned.
        MessageBox.Show("The report file has been created successfully.", "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub     ' SendToFile_Text()

End Class
