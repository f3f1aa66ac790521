' Moves settings from an older company options file into the newer export setup and invoice option
' objects. ExportSetups goes through each export format's section of the file named by the
' converter's OLD_CFileName. For each format that has a file configured, it builds a clsEx, copies
' the format's settings under new key names, calls ExportAccounts and then saves it.
' ExportAccounts adds account mappings for incomes, deductions, departments and net pay by
' matching keys in the old file against rows of the company database. CoInOptions fills a
' clsCoInOptions from the Service Bureau section and saves it. Both read the database through the
' shared go_Company.Connection, so that connection must be usable before either is called.
Partial Class clsConSolvino_Company

#Region "   Export Options Functions  "

    ''' <summary>
    ''' Export Options
    ''' <para>Create Export Options from the old Export dialog</para>
    ''' </summary>
    Friend Shared Sub ExportSetups(ByVal ao_Converter As clsConverter)
        ' Reused for each format, but each block assigns a fresh instance before using it, so no
        ' settings or accounts carry over from one format to the next.
        Dim loEx As clsEx
        ' Holds each value read from the old file; every read passes a default, so a missing key
        ' yields that default rather than failing.
        Dim ls_Empty As String

        ' Business is migrated only when its Check File is set; the GL File is copied but never
        ' checked, so a setup with only a GL file is skipped.
        ls_Empty = fs_file_coRead("Export Business!", "Check File", "", ao_Converter.OLD_CFileName)
        If ls_Empty <> "" Then
            loEx = New clsEx(RenbeTix.Support.cEnumB.ExIdentifier.Business)
            loEx.SaveSetting("Check File", ls_Empty)
            ls_Empty = fs_file_coRead("Export Business!", "Export Check Data", "", ao_Converter.OLD_CFileName)
            ' Old and new key names differ, for example Export Check Data becomes Include Check
            ' Data, so each value is read under its old name and written under its new one.
            loEx.SaveSetting("Include Check Data", ls_Empty)
            ls_Empty = fs_file_coRead("Export Business!", "GL File", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("GL File", ls_Empty)
            ls_Empty = fs_file_coRead("Export Business!", "Export GL Data", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Include GL Data", ls_Empty)
            ' Executable is stored as Run File in every format block that reads it.
            ls_Empty = fs_file_coRead("Export Business!", "Executable", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Run File", ls_Empty)
            ' ExportAccounts must run before Save so that the mappings it adds to the PyAL list
            ' are present when the object is saved.
            ExportAccounts(loEx, ao_Converter)
            loEx.Save()
        End If

        ls_Empty = fs_file_coRead("Export Charter", "Export File", "", ao_Converter.OLD_CFileName)
        If ls_Empty <> "" Then
            loEx = New clsEx(RenbeTix.Support.cEnumB.ExIdentifier.Charter2000)
            loEx.SaveSetting("Export File", ls_Empty)
            ls_Empty = fs_file_coRead("Export Charter", "Executable", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Run File", ls_Empty)
            ' A missing key defaults to 0; text that CInt cannot convert throws and ends the whole
            ' migration, leaving later formats unprocessed.
            Select Case CInt(fs_file_coRead("Export Charter", "Debit Accounts Option", "0", ao_Converter.OLD_CFileName))
                ' Old option n is stored as n + 4, so 0 to 4 become 4 to 8; for example option 2
                ' saves Export Data 6. A value outside 0 to 4 matches no case, and Export Data is
                ' then not saved at all.
                Case 0
                    loEx.SaveSetting("Export Data", CStr(4))
                Case 1
                    loEx.SaveSetting("Export Data", CStr(5))
                Case 2
                    loEx.SaveSetting("Export Data", CStr(6))
                Case 3
                    loEx.SaveSetting("Export Data", CStr(7))
                Case 4
                    loEx.SaveSetting("Export Data", CStr(8))
            End Select
            ExportAccounts(loEx, ao_Converter)
            loEx.Save()
        End If

        ls_Empty = fs_file_coRead("Export Comp-U-Floor", "Export File", "", ao_Converter.OLD_CFileName)
        If ls_Empty <> "" Then
            loEx = New clsEx(RenbeTix.Support.cEnumB.ExIdentifier.CompUFloor)
            loEx.SaveSetting("Export File", ls_Empty)
            ls_Empty = fs_file_coRead("Export Comp-U-Floor", "Executable", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Run File", ls_Empty)
            ' Company Number and Store Number are copied as read, including empty text when a key
            ' is missing.
            ls_Empty = fs_file_coRead("Export Comp-U-Floor", "Company Number", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Company Number", ls_Empty)
            ls_Empty = fs_file_coRead("Export Comp-U-Floor", "Store Number", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Store Number", ls_Empty)
            ExportAccounts(loEx, ao_Converter)
            loEx.Save()
        End If

        ls_Empty = fs_file_coRead("Export Custom Format", "Export File", "", ao_Converter.OLD_CFileName)
        If ls_Empty <> "" Then
            loEx = New clsEx(RenbeTix.Support.cEnumB.ExIdentifier.CustomFormat)
            loEx.SaveSetting("Export File", ls_Empty)
            ls_Empty = fs_file_coRead("Export Custom Format", "Executable", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Run File", ls_Empty)
            ' Overwrite Option is saved as Append Data with its raw value; no conversion is
            ' applied between the two names.
            ls_Empty = fs_file_coRead("Export Custom Format", "Overwrite Option", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Append Data", ls_Empty)
            ls_Empty = fs_file_coRead("Export Custom Format", "Include Reversing Entries", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Reversing", ls_Empty)
            ls_Empty = fs_file_coRead("Export Custom Format", "Include Employee Name", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Include Name", ls_Empty)
            ls_Empty = fs_file_coRead("Export Custom Format", "Include Employee SSAN", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Include SSAN", ls_Empty)
            ls_Empty = fs_file_coRead("Export Custom Format", "Include Employee Number", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Include Number", ls_Empty)
            ExportAccounts(loEx, ao_Converter)
            loEx.Save()
        End If

        ' General Ledger is always created, even when the old file has nothing for it, and gets
        ' only account mappings. Those mappings come from the Export General Ledger section, which
        ' this method reads for no other setting.
        loEx = New clsEx(RenbeTix.Support.cEnumB.ExIdentifier.GeneralLedger)
        ExportAccounts(loEx, ao_Converter)
        loEx.Save()

        ' Generic GLS Detail, Money Manager, Peachtree, STI Detail and STI Summary carry just an
        ' export file and a run file; everything else for them comes from account mappings.
        ls_Empty = fs_file_coRead("Export Generic GLS Detail", "Export File", "", ao_Converter.OLD_CFileName)
        If ls_Empty <> "" Then
            loEx = New clsEx(RenbeTix.Support.cEnumB.ExIdentifier.GenericGLSDetail)
            loEx.SaveSetting("Export File", ls_Empty)
            ls_Empty = fs_file_coRead("Export Generic GLS Detail", "Executable", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Run File", ls_Empty)
            ExportAccounts(loEx, ao_Converter)
            loEx.Save()
        End If

        ls_Empty = fs_file_coRead("Export Money Manager", "Export File", "", ao_Converter.OLD_CFileName)
        If ls_Empty <> "" Then
            loEx = New clsEx(RenbeTix.Support.cEnumB.ExIdentifier.MoneyManager)
            loEx.SaveSetting("Export File", ls_Empty)
            ls_Empty = fs_file_coRead("Export Money Manager", "Executable", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Run File", ls_Empty)
            ExportAccounts(loEx, ao_Converter)
            loEx.Save()
        End If

        ls_Empty = fs_file_coRead("Export Microsoft Money", "Export File", "", ao_Converter.OLD_CFileName)
        If ls_Empty <> "" Then
            loEx = New clsEx(RenbeTix.Support.cEnumB.ExIdentifier.MicrosoftMoney)
            loEx.SaveSetting("Export File", ls_Empty)
            ls_Empty = fs_file_coRead("Export Microsoft Money", "Executable", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Run File", ls_Empty)
            ' Name Format collapses to two stored values. Old 0, which is also the default for a
            ' missing key, becomes 4, and any other value, such as 1, becomes 23.
            ls_Empty = fs_file_coRead("Export Microsoft Money", "Name Format", "0", ao_Converter.OLD_CFileName)
            If ls_Empty = "0" Then
                ls_Empty = CStr(4)
            Else
                ls_Empty = CStr(23)
            End If
            loEx.SaveSetting("Name Format", ls_Empty)
            ' Copied unchanged, with 1 used when the key is missing.
            ls_Empty = fs_file_coRead("Export Microsoft Money", "Date Format", "1", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Date Format", ls_Empty)
            ls_Empty = fs_file_coRead("Export Microsoft Money", "Export Data Option", "0", ao_Converter.OLD_CFileName)
            ' Options 0, 1 and 2 shift up by one to 1, 2 and 3. Any other text matches no case and
            ' is saved unchanged, so an old value of 5 is stored as 5.
            Select Case ls_Empty
                Case "0"
                    ls_Empty = CStr(1)
                Case "1"
                    ls_Empty = CStr(2)
                Case "2"
                    ls_Empty = CStr(3)
            End Select
            loEx.SaveSetting("Export Data", ls_Empty)
            ExportAccounts(loEx, ao_Converter)
            loEx.Save()
        End If

        ls_Empty = fs_file_coRead("Export Peachtree", "Export File", "", ao_Converter.OLD_CFileName)
        If ls_Empty <> "" Then
            loEx = New clsEx(RenbeTix.Support.cEnumB.ExIdentifier.Peachtree)
            loEx.SaveSetting("Export File", ls_Empty)
            ls_Empty = fs_file_coRead("Export Peachtree", "Executable", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Run File", ls_Empty)
            ExportAccounts(loEx, ao_Converter)
            loEx.Save()
        End If

        ls_Empty = fs_file_coRead("Export Prophet 21-Acclaim", "Export File", "", ao_Converter.OLD_CFileName)
        If ls_Empty <> "" Then
            loEx = New clsEx(RenbeTix.Support.cEnumB.ExIdentifier.Prophet21)
            loEx.SaveSetting("Export File", ls_Empty)
            ls_Empty = fs_file_coRead("Export Prophet 21-Acclaim", "Executable", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Run File", ls_Empty)
            ' Prophet 21 values are copied without conversion; Branch Number in GL Number is
            ' renamed Include Branch.
            ls_Empty = fs_file_coRead("Export Prophet 21-Acclaim", "Branch Number", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Branch Number", ls_Empty)
            ls_Empty = fs_file_coRead("Export Prophet 21-Acclaim", "Branch Number in GL Number", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Include Branch", ls_Empty)
            ls_Empty = fs_file_coRead("Export Prophet 21-Acclaim", "Debits Negative", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Debits Negative", ls_Empty)
            ExportAccounts(loEx, ao_Converter)
            loEx.Save()
        End If

        ls_Empty = fs_file_coRead("Export QuickBooks", "Export File", "", ao_Converter.OLD_CFileName)
        If ls_Empty <> "" Then
            loEx = New clsEx(RenbeTix.Support.cEnumB.ExIdentifier.QuickBooks)
            loEx.SaveSetting("Export File", ls_Empty)
            ls_Empty = fs_file_coRead("Export QuickBooks", "Executable", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Run File", ls_Empty)
            ' Same Name Format mapping as Microsoft Money, 0 giving 4 and anything else 23;
            ' QuickBooks has no date or export data settings here.
            ls_Empty = fs_file_coRead("Export QuickBooks", "Name Format", "0", ao_Converter.OLD_CFileName)
            If ls_Empty = "0" Then
                ls_Empty = CStr(4)
            Else
                ls_Empty = CStr(23)
            End If
            loEx.SaveSetting("Name Format", ls_Empty)
            ExportAccounts(loEx, ao_Converter)
            loEx.Save()
        End If

        ls_Empty = fs_file_coRead("Export Quicken", "Export File", "", ao_Converter.OLD_CFileName)
        If ls_Empty <> "" Then
            loEx = New clsEx(RenbeTix.Support.cEnumB.ExIdentifier.Quicken)
            loEx.SaveSetting("Export File", ls_Empty)
            ls_Empty = fs_file_coRead("Export Quicken", "Executable", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Run File", ls_Empty)
            ' Quicken follows the Microsoft Money block step for step: Name Format 0 becomes 4 and
            ' anything else 23, Date Format defaults to 1, and Export Data is shifted by one.
            ls_Empty = fs_file_coRead("Export Quicken", "Name Format", "0", ao_Converter.OLD_CFileName)
            If ls_Empty = "0" Then
                ls_Empty = CStr(4)
            Else
                ls_Empty = CStr(23)
            End If
            loEx.SaveSetting("Name Format", ls_Empty)
            ls_Empty = fs_file_coRead("Export Quicken", "Date Format", "1", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Date Format", ls_Empty)
            ls_Empty = fs_file_coRead("Export Quicken", "Export Data Option", "0", ao_Converter.OLD_CFileName)
            Select Case ls_Empty
                Case "0"
                    ls_Empty = CStr(1)
                Case "1"
                    ls_Empty = CStr(2)
                Case "2"
                    ls_Empty = CStr(3)
            End Select
            loEx.SaveSetting("Export Data", ls_Empty)
            ExportAccounts(loEx, ao_Converter)
            loEx.Save()
        End If

        ls_Empty = fs_file_coRead("Export STI Detail", "Export File", "", ao_Converter.OLD_CFileName)
        If ls_Empty <> "" Then
            loEx = New clsEx(RenbeTix.Support.cEnumB.ExIdentifier.STIDetail)
            loEx.SaveSetting("Export File", ls_Empty)
            ls_Empty = fs_file_coRead("Export STI Detail", "Executable", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Run File", ls_Empty)
            ExportAccounts(loEx, ao_Converter)
            loEx.Save()
        End If

        ls_Empty = fs_file_coRead("Export STI Summary", "Export File", "", ao_Converter.OLD_CFileName)
        If ls_Empty <> "" Then
            loEx = New clsEx(RenbeTix.Support.cEnumB.ExIdentifier.STISummary)
            loEx.SaveSetting("Export File", ls_Empty)
            ls_Empty = fs_file_coRead("Export STI Summary", "Executable", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Run File", ls_Empty)
            ExportAccounts(loEx, ao_Converter)
            loEx.Save()
        End If

        ' Yes! I Can mirrors Business: it is gated on Check File and renames the same five keys
        ' the same way.
        ls_Empty = fs_file_coRead("Export Yes! I Can", "Check File", "", ao_Converter.OLD_CFileName)
        If ls_Empty <> "" Then
            loEx = New clsEx(RenbeTix.Support.cEnumB.ExIdentifier.YesICanDetail)
            loEx.SaveSetting("Check File", ls_Empty)
            ls_Empty = fs_file_coRead("Export Yes! I Can", "Export Check Data", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Include Check Data", ls_Empty)
            ls_Empty = fs_file_coRead("Export Yes! I Can", "GL File", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("GL File", ls_Empty)
            ls_Empty = fs_file_coRead("Export Yes! I Can", "Export GL Data", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Include GL Data", ls_Empty)
            ls_Empty = fs_file_coRead("Export Yes! I Can", "Executable", "", ao_Converter.OLD_CFileName)
            loEx.SaveSetting("Run File", ls_Empty)
            ExportAccounts(loEx, ao_Converter)
            loEx.Save()
        End If

    End Sub

    ''' <summary>
    ''' Adds a clsExAccount to the format's PyAL list for each account number the old file holds for
    ''' that format. Each mapping records the format, the _Pay category, an account family and a row
    ''' Id, with Account set to the text read. Keys with no value add nothing. Keys are built from
    ''' each database row's SId column, while the mapping stores that row's Id. No duplicate check
    ''' is made, so PyAL order follows the steps below and the order in which rows come back.
    ''' </summary>
    Private Shared Sub ExportAccounts(ByVal ao_Ex As clsEx, _
                               ByVal ao_Converter As clsConverter)
        Dim loCommand As New OleDb.OleDbCommand
        Dim loDR As OleDb.OleDbDataReader
        Dim loExAccount As clsExAccount
        Dim ls_OptionsName As String
        Dim ls_Empty As String

        ' Uses the shared company connection as is; it is neither opened nor closed here, so the
        ' caller must have it ready.
        loCommand.Connection = go_Company.Connection

        ' Maps the format to its section name in the old file. General Ledger maps to Export
        ' General Ledger, while the other names match those used in ExportSetups.
        Select Case ao_Ex.Identifier
            Case RenbeTix.Support.cEnumB.ExIdentifier.Business
                ls_OptionsName = "Export Business!"
            Case RenbeTix.Support.cEnumB.ExIdentifier.Charter2000
                ls_OptionsName = "Export Charter"
            Case RenbeTix.Support.cEnumB.ExIdentifier.CompUFloor
                ls_OptionsName = "Export Comp-U-Floor"
            Case RenbeTix.Support.cEnumB.ExIdentifier.CustomFormat
                ls_OptionsName = "Export Custom Format"
            Case RenbeTix.Support.cEnumB.ExIdentifier.GeneralLedger
                ls_OptionsName = "Export General Ledger"
            Case RenbeTix.Support.cEnumB.ExIdentifier.MoneyManager
                ls_OptionsName = "Export Money Manager"
            Case RenbeTix.Support.cEnumB.ExIdentifier.MicrosoftMoney
                ls_OptionsName = "Export Microsoft Money"
            Case RenbeTix.Support.cEnumB.ExIdentifier.Peachtree
                ls_OptionsName = "Export Peachtree"
            Case RenbeTix.Support.cEnumB.ExIdentifier.Prophet21
                ls_OptionsName = "Export Prophet 21-Acclaim"
            Case RenbeTix.Support.cEnumB.ExIdentifier.QuickBooks
                ls_OptionsName = "Export QuickBooks"
            Case RenbeTix.Support.cEnumB.ExIdentifier.Quicken
                ls_OptionsName = "Export Quicken"
            Case RenbeTix.Support.cEnumB.ExIdentifier.STIDetail
                ls_OptionsName = "Export STI Detail"
            Case RenbeTix.Support.cEnumB.ExIdentifier.STISummary
                ls_OptionsName = "Export STI Summary"
            Case RenbeTix.Support.cEnumB.ExIdentifier.GenericGLSDetail
                ls_OptionsName = "Export Generic GLS Detail"
            Case RenbeTix.Support.cEnumB.ExIdentifier.YesICanDetail
                ls_OptionsName = "Export Yes! I Can"
        End Select

        ' Only Charter has these four fixed keys ending in 0. Each value found becomes an Income
        ' mapping with Id 0, so up to four mappings can share that Id and differ only in account.
        If ao_Ex.Identifier = RenbeTix.Support.cEnumB.ExIdentifier.Charter2000 Then
            ls_Empty = fs_file_coRead(ls_OptionsName, "No Department 0", "", ao_Converter.OLD_CFileName)
            If ls_Empty <> "" Then
                loExAccount = New clsExAccount(ao_Ex.Identifier, RenbeTix.Support.cEnumB.ExCategory._Pay, RenbeTix.Support.cEnum.ExFamily.Income, 0)
                loExAccount.Account = ls_Empty
                ao_Ex.PyAL.Add(loExAccount)
            End If
            ls_Empty = fs_file_coRead(ls_OptionsName, "No Job Code 0", "", ao_Converter.OLD_CFileName)
            If ls_Empty <> "" Then
                loExAccount = New clsExAccount(ao_Ex.Identifier, RenbeTix.Support.cEnumB.ExCategory._Pay, RenbeTix.Support.cEnum.ExFamily.Income, 0)
                loExAccount.Account = ls_Empty
                ao_Ex.PyAL.Add(loExAccount)
            End If
            ls_Empty = fs_file_coRead(ls_OptionsName, "No Job Class 0", "", ao_Converter.OLD_CFileName)
            If ls_Empty <> "" Then
                loExAccount = New clsExAccount(ao_Ex.Identifier, RenbeTix.Support.cEnumB.ExCategory._Pay, RenbeTix.Support.cEnum.ExFamily.Income, 0)
                loExAccount.Account = ls_Empty
                ao_Ex.PyAL.Add(loExAccount)
            End If
            ls_Empty = fs_file_coRead(ls_OptionsName, "No Job Category 0", "", ao_Converter.OLD_CFileName)
            If ls_Empty <> "" Then
                loExAccount = New clsExAccount(ao_Ex.Identifier, RenbeTix.Support.cEnumB.ExCategory._Pay, RenbeTix.Support.cEnum.ExFamily.Income, 0)
                loExAccount.Account = ls_Empty
                ao_Ex.PyAL.Add(loExAccount)
            End If
        End If

        ' Each income row looks up a key built from its SId and stores its Id. For example, a row
        ' with Id 12 and SId 3 reads Income 3 and adds an Income mapping for Id 12.
        loCommand.CommandText = "SELECT Id, SId FROM aCoInc"
        loDR = loCommand.ExecuteReader
        While loDR.Read
            ls_Empty = fs_file_coRead(ls_OptionsName, "Income " & CStr(loDR("SId")), "", ao_Converter.OLD_CFileName)
            If ls_Empty <> "" Then
                loExAccount = New clsExAccount(ao_Ex.Identifier, RenbeTix.Support.cEnumB.ExCategory._Pay, RenbeTix.Support.cEnum.ExFamily.Income, CInt(loDR("Id")))
                loExAccount.Account = ls_Empty
                ao_Ex.PyAL.Add(loExAccount)
            End If
        End While
        ' The reader is closed before the same command runs its next query, because a command
        ' cannot execute again while its reader is open.
        loDR.Close()

        ' Only deductions paid by the company are read here; the enum is appended to the SQL as
        ' its numeric value.
        loCommand.CommandText = "SELECT Id, SId FROM aCoDed WHERE Payer = " & RenbeTix.Support.cEnumB.ePayer.TheCompany
        loDR = loCommand.ExecuteReader
        While loDR.Read
            ' Charter, Microsoft Money, QuickBooks and Quicken keep one company deduction account.
            ' The same Company Deduction 0 value is therefore attached to every company-paid row,
            ' so three such rows add three mappings with one account. Money Manager and Prophet 21
            ' match neither case and get no CoDeduction mappings.
            Select Case ao_Ex.Identifier
                Case RenbeTix.Support.cEnumB.ExIdentifier.Charter2000, RenbeTix.Support.cEnumB.ExIdentifier.MicrosoftMoney, RenbeTix.Support.cEnumB.ExIdentifier.QuickBooks, RenbeTix.Support.cEnumB.ExIdentifier.Quicken
                    ls_Empty = fs_file_coRead(ls_OptionsName, "Company Deduction 0", "", ao_Converter.OLD_CFileName)
                    If ls_Empty <> "" Then
                        loExAccount = New clsExAccount(ao_Ex.Identifier, RenbeTix.Support.cEnumB.ExCategory._Pay, RenbeTix.Support.cEnum.ExFamily.CoDeduction, CInt(loDR("Id")))
                        loExAccount.Account = ls_Empty
                        ao_Ex.PyAL.Add(loExAccount)
                    End If
                Case RenbeTix.Support.cEnumB.ExIdentifier.Business, RenbeTix.Support.cEnumB.ExIdentifier.CompUFloor, RenbeTix.Support.cEnumB.ExIdentifier.CustomFormat, _
                    RenbeTix.Support.cEnumB.ExIdentifier.GeneralLedger, RenbeTix.Support.cEnumB.ExIdentifier.Peachtree, RenbeTix.Support.cEnumB.ExIdentifier.STIDetail, _
                    RenbeTix.Support.cEnumB.ExIdentifier.STISummary, RenbeTix.Support.cEnumB.ExIdentifier.YesICanDetail, RenbeTix.Support.cEnumB.ExIdentifier.GenericGLSDetail
                    ' The other formats keep one key per deduction, named from the row's SId.
                    ls_Empty = fs_file_coRead(ls_OptionsName, "Company Deduction " & CStr(loDR("SId")), "", ao_Converter.OLD_CFileName)
                    If ls_Empty <> "" Then
                        loExAccount = New clsExAccount(ao_Ex.Identifier, RenbeTix.Support.cEnumB.ExCategory._Pay, RenbeTix.Support.cEnum.ExFamily.CoDeduction, CInt(loDR("Id")))
                        loExAccount.Account = ls_Empty
                        ao_Ex.PyAL.Add(loExAccount)
                    End If
            End Select
        End While
        loDR.Close()

        ' Net Pay is a single key, and its mapping is always stored with Id 1.
        ls_Empty = fs_file_coRead(ls_OptionsName, "Net Pay 0", "", ao_Converter.OLD_CFileName)
        If ls_Empty <> "" Then
            ' Microsoft Money and Quicken file Net Pay under EmployeeDeduction. Every other format
            ' uses EmployeeDefault; the second case and Case Else build the same mapping.
            Select Case ao_Ex.Identifier
                Case RenbeTix.Support.cEnumB.ExIdentifier.MicrosoftMoney, RenbeTix.Support.cEnumB.ExIdentifier.Quicken
                    loExAccount = New clsExAccount(ao_Ex.Identifier, RenbeTix.Support.cEnumB.ExCategory._Pay, RenbeTix.Support.cEnum.ExFamily.EmployeeDeduction, 1)
                Case RenbeTix.Support.cEnumB.ExIdentifier.MoneyManager, RenbeTix.Support.cEnumB.ExIdentifier.Prophet21, RenbeTix.Support.cEnumB.ExIdentifier.QuickBooks
                    loExAccount = New clsExAccount(ao_Ex.Identifier, RenbeTix.Support.cEnumB.ExCategory._Pay, RenbeTix.Support.cEnum.ExFamily.EmployeeDefault, 1)
                Case Else
                    loExAccount = New clsExAccount(ao_Ex.Identifier, RenbeTix.Support.cEnumB.ExCategory._Pay, RenbeTix.Support.cEnum.ExFamily.EmployeeDefault, 1)
            End Select
            loExAccount.Account = ls_Empty
            ao_Ex.PyAL.Add(loExAccount)
        End If

        ' Each department with a value under Department plus its SId gets a Department mapping for
        ' its Id.
        loCommand.CommandText = "SELECT Id, SId FROM aDp"
        loDR = loCommand.ExecuteReader
        While loDR.Read
            ls_Empty = fs_file_coRead(ls_OptionsName, "Department " & CStr(loDR("SId")), "", ao_Converter.OLD_CFileName)
            If ls_Empty <> "" Then
                loExAccount = New clsExAccount(ao_Ex.Identifier, RenbeTix.Support.cEnumB.ExCategory._Pay, RenbeTix.Support.cEnum.ExFamily.Department, CInt(loDR("Id")))
                loExAccount.Account = ls_Empty
                ao_Ex.PyAL.Add(loExAccount)
            End If
        End While
        loDR.Close()

        ' Unlike the company deduction query, this one reads every deduction whatever its payer,
        ' so a company-paid deduction can receive both a CoDeduction and a Deduction mapping.
        loCommand.CommandText = "SELECT Id, SId FROM aCoDed"
        loDR = loCommand.ExecuteReader
        While loDR.Read
            ls_Empty = fs_file_coRead(ls_OptionsName, "Deduction " & CStr(loDR("SId")), "", ao_Converter.OLD_CFileName)
            If ls_Empty <> "" Then
                loExAccount = New clsExAccount(ao_Ex.Identifier, RenbeTix.Support.cEnumB.ExCategory._Pay, RenbeTix.Support.cEnum.ExFamily.Deduction, CInt(loDR("Id")))
                loExAccount.Account = ls_Empty
                ao_Ex.PyAL.Add(loExAccount)
            End If
        End While
        loDR.Close()

        ' A second pass over incomes reads the No Gross keys, so one income can end up with both
        ' an Income and a NoGross mapping.
        loCommand.CommandText = "SELECT Id, SId FROM aCoInc"
        loDR = loCommand.ExecuteReader
        While loDR.Read
            ls_Empty = fs_file_coRead(ls_OptionsName, "No Gross " & CStr(loDR("SId")), "", ao_Converter.OLD_CFileName)
            If ls_Empty <> "" Then
                loExAccount = New clsExAccount(ao_Ex.Identifier, RenbeTix.Support.cEnumB.ExCategory._Pay, RenbeTix.Support.cEnum.ExFamily.NoGross, CInt(loDR("Id")))
                loExAccount.Account = ls_Empty
                ao_Ex.PyAL.Add(loExAccount)
            End If
        End While
        loDR.Close()

    End Sub

#End Region

#Region " Update Company Options from Solvino.PyS "

    ''' <summary>
    ''' Builds the company's invoice options from the Service Bureau section of the old file and
    ''' saves them through the company connection. Defaults are applied first, and each block below
    ''' overrides them only when its gate key holds non-blank text.
    ''' </summary>
    Public Shared Function CoInOptions(ByVal ao_Converter As clsConverter) As String
        Dim ldb As System.Data.OleDb.OleDbConnection
        Dim lo_CoInOptions As clsCoInOptions
        Dim ls_temp As String

        ldb = go_Company.Connection

        Try

            lo_CoInOptions = New clsCoInOptions(ldb)
            ' Defaults must be applied before the overrides. Fields that a block does not set keep
            ' these values, and if neither gate key is present the saved options are the defaults
            ' alone.
            lo_CoInOptions.UseDefOpt()

            ' Service Bureau
            ls_temp = fs_file_coRead("Service Bureau", "Include Invoice Memo", "", ao_Converter.OLD_CFileName)
            ' Values that are only whitespace count as absent. Either block sets the status to
            ' Active, so having memo settings alone or address settings alone is enough to save
            ' the options as Active.
            If ls_temp.Trim <> "" Then
                lo_CoInOptions.CoStatus = RenbeTix.Support.cEnum.Status.Active
                ls_temp = fs_file_coRead("Service Bureau", "Include Invoice Memo", "", ao_Converter.OLD_CFileName)
                ' CBool accepts "True", "False" or a number. Other text throws to the caller, and
                ' Save is skipped.
                lo_CoInOptions.IncludeMemo = CBool(fs_file_coRead("Service Bureau", "Include Invoice Memo", "", ao_Converter.OLD_CFileName))
                lo_CoInOptions.InvMemo = fs_file_coRead("Service Bureau", "Invoice Memo", "", ao_Converter.OLD_CFileName)
                ls_temp = fs_file_coRead("Service Bureau", "Include Invoice Terms", "", ao_Converter.OLD_CFileName)
                ' Include Invoice Terms is converted only when present, so a missing key keeps the
                ' default. The terms text itself is always copied, as empty text if the key is
                ' missing.
                If ls_temp.Trim <> "" Then lo_CoInOptions.IncludeTerms = CBool(fs_file_coRead("Service Bureau", "Include Invoice Terms", "", ao_Converter.OLD_CFileName))
                lo_CoInOptions.InvTerms = fs_file_coRead("Service Bureau", "Invoice Terms", "", ao_Converter.OLD_CFileName)
            End If

            ls_temp = fs_file_coRead("Service Bureau", "Use Alternate Client Address", "", ao_Converter.OLD_CFileName)
            If ls_temp.Trim <> "" Then
                lo_CoInOptions.CoStatus = RenbeTix.Support.cEnum.Status.Active
                ' AlterInfo is set before BasicInfo because the branch below depends on it.
                lo_CoInOptions.AlterInfo = CBool(fs_file_coRead("Service Bureau", "Use Alternate Client Address", "", ao_Converter.OLD_CFileName))
                lo_CoInOptions.ClientName = fs_file_coRead("Service Bureau", "Client Name", "", ao_Converter.OLD_CFileName)
                lo_CoInOptions.Street1 = fs_file_coRead("Service Bureau", "Client Address1", "", ao_Converter.OLD_CFileName)
                lo_CoInOptions.Street2 = fs_file_coRead("Service Bureau", "Client Address2", "", ao_Converter.OLD_CFileName)
                lo_CoInOptions.City = fs_file_coRead("Service Bureau", "Client City", "", ao_Converter.OLD_CFileName)
                lo_CoInOptions.State = fs_file_coRead("Service Bureau", "Client State", "", ao_Converter.OLD_CFileName)
                lo_CoInOptions.Postal = fs_file_coRead("Service Bureau", "Client Postal Code", "", ao_Converter.OLD_CFileName)
                ' With an alternate address, Include Basic Address is taken from the file when
                ' present. Without one, BasicInfo is set to True whatever the file says.
                If lo_CoInOptions.AlterInfo Then
                    ls_temp = fs_file_coRead("Service Bureau", "Include Basic Address", "", ao_Converter.OLD_CFileName)
                    If ls_temp.Trim <> "" Then lo_CoInOptions.BasicInfo = CBool(ls_temp)
                Else
                    lo_CoInOptions.BasicInfo = True
                End If
            End If

            ' Save runs whatever the gates found, so the options are written even when they hold
            ' only defaults.
            lo_CoInOptions.Save(ldb)

        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its stack trace, so the
            ' caller sees the original failure and gets no return value.
            Throw
        End Try

        ' "done" is returned only when the options were saved.
        CoInOptions = "done"

    End Function

#End Region


End Class
