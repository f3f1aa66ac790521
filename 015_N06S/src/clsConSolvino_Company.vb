' Migrates one company's data from the old program's files into the current company database:
' settings from the company file, a notes memo from the notes file, and checking accounts from an
' OleDb table. All three routines read paths and options from the converter object they are
' passed. They write through the shared go_Company object and, for some program-wide flags and
' check-style lookups, through go_Program. Basic and Notes only move values key by key, while
' CheckingAccountList matches each old account to an existing or new cCkAct by title before
' copying its fields and saving.
Imports RenbeTix.Support
Imports RenbeTix.Check

Partial Friend Class clsConSolvino_Company

  ''' <summary>
  ''' Copies company settings from the old company file into go_Company. Each value is read by
  ''' section and key with a fallback and then saved under the new section and key, often with a
  ''' renamed key. Settings are rewritten on every run, except for the control-number, legal-name
  ''' and group-name blocks, which are written only when their condition holds.
  ''' </summary>
  Public Shared Sub Basic(ByVal ao_Converter As clsConverter)
    Dim ls_Value As String

    ' Every read in this block uses the converter's OLD_CFileName, so that path must be set before
    ' this routine is called.
    With ao_Converter
      'Use this space to gather Company information...
      ls_Value = fs_file_coRead("Identification", "Control", "", .OLD_CFileName)
      ' A non-blank control number marks the company as protected. Program-level settings record
      ' authorization "2" and a company password, and the company gets lock option 1. A blank
      ' value writes none of these four settings.
      If ls_Value = "" Then
        'do nothing. 
      Else
        'signal encrypted company.
        go_Program.SaveSetting("Program", "Authorization", "2")
        go_Program.SaveSetting("Program", "Company Password", "True")

        'Save company's control number.
        go_Company.SaveSetting("Program", "Control", ls_Value)

        'Save default password lock option.
        go_Company.SaveSetting("Identification", "Lock Option", "1")
      End If

      ' Address and contact values are copied as read, even when blank, so an empty old field
      ' clears the matching new setting.
      ls_Value = fs_file_coRead("Address", "Address1", "", .OLD_CFileName)
      go_Company.SaveSetting("Address", "Street1", ls_Value)
      ls_Value = fs_file_coRead("Address", "Address2", "", .OLD_CFileName)
      go_Company.SaveSetting("Address", "Street2", ls_Value)
      ls_Value = fs_file_coRead("Address", "City", "", .OLD_CFileName)
      go_Company.SaveSetting("Address", "City", ls_Value)
      ls_Value = fs_file_coRead("Address", "State", "", .OLD_CFileName)
      go_Company.SaveSetting("Address", "State", ls_Value)
      ls_Value = fs_file_coRead("Address", "Postal Code", "", .OLD_CFileName)
      go_Company.SaveSetting("Address", "Postal Code", ls_Value)
      ls_Value = fs_file_coRead("Address", "Country", "", .OLD_CFileName)
      go_Company.SaveSetting("Address", "Country", ls_Value)
      ' Include Country is always written as 0 here, whatever the old Country value is.
      go_Company.SaveSetting("Address", "Include Country", "0")

      ls_Value = fs_file_coRead("Address", "Foreign Indicator", "", .OLD_CFileName)
      go_Company.SaveSetting("Address", "Not in U.S.", ls_Value)

      ls_Value = fs_file_coRead("Address", "Country Code", "", .OLD_CFileName)
      go_Company.SaveSetting("Address", "Country Code", ls_Value)

      ls_Value = fs_file_coRead("Contact", "Contact Name", "", .OLD_CFileName)
      go_Company.SaveSetting("Contact", "Name", ls_Value)
      ls_Value = fs_file_coRead("Contact", "Telephone Number", "", .OLD_CFileName)
      go_Company.SaveSetting("Contact", "Telephone", ls_Value)
      ls_Value = fs_file_coRead("Contact", "FAX Number", "", .OLD_CFileName)
      go_Company.SaveSetting("Contact", "Fax", ls_Value)
      ls_Value = fs_file_coRead("Contact", "Email Address", "", .OLD_CFileName)
      go_Company.SaveSetting("Contact", "Email", ls_Value)

      ' For each flag below, the third argument is the fallback handed to the reader. A result
      ' that trims to blank is then stored as "0", so no blank flag reaches the new settings.
      ls_Value = fs_file_coRead("Identification", "After the Fact", "0", .OLD_CFileName)
      If ls_Value.Trim = "" Then
        ls_Value = "0"
      End If
      go_Company.SaveSetting("Settings", "After the Fact", ls_Value)

      ls_Value = fs_file_coRead("Identification", "Allow New Inc", "0", .OLD_CFileName)
      If ls_Value.Trim = "" Then
        ls_Value = "0"
      End If
      go_Company.SaveSetting("Settings", "Add Incomes", ls_Value)

      ls_Value = fs_file_coRead("Identification", "Allow New Tax", "0", .OLD_CFileName)
      If ls_Value.Trim = "" Then
        ls_Value = "0"
      End If
      go_Company.SaveSetting("Settings", "Add Taxes", ls_Value)

      ls_Value = fs_file_coRead("Identification", "Allow New Ded", "0", .OLD_CFileName)
      If ls_Value.Trim = "" Then
        ls_Value = "0"
      End If
      go_Company.SaveSetting("Settings", "Add Deductions", ls_Value)

      ' The fallback here is "1", so for this key a returned blank and the fallback differ: a
      ' blank becomes "0", not "1".
      ls_Value = fs_file_coRead("Settings", "Minimum Wage Warning", "1", .OLD_CFileName)
      If ls_Value.Trim = "" Then
        ls_Value = "0"
      End If
      go_Company.SaveSetting("Settings", "Min Wage Warning", ls_Value)

      ' A blank amount is stored as "0", which differs from the "5.15" fallback.
      ls_Value = fs_file_coRead("Settings", "Minimum Wage Amount", "5.15", .OLD_CFileName)
      If ls_Value.Trim = "" Then
        ls_Value = "0"
      End If
      go_Company.SaveSetting("Settings", "Min Wage", ls_Value)

      ' Only the exact string "yy/MM/dd" is rewritten, to "yyyy-MM-dd". Every other format,
      ' including the "MM/dd/yyyy" fallback, is saved unchanged.
      ls_Value = fs_file_coRead("Settings", "Date Format", "MM/dd/yyyy", .OLD_CFileName) 'yy/MM/dd
      If ls_Value = "yy/MM/dd" Then
        ls_Value = "yyyy-MM-dd"
      End If
      go_Company.SaveSetting("Settings", "Date Format", ls_Value)

      ls_Value = fs_file_coRead("Settings", "Allow Zero Net Pay", "1", .OLD_CFileName)
      If ls_Value.Trim = "" Then
        ls_Value = "0"
      End If
      go_Company.SaveSetting("Settings", "Zero Net Pay", ls_Value)

      ls_Value = fs_file_coRead("Settings", "Allow Negative Net Pay", "1", .OLD_CFileName)
      If ls_Value.Trim = "" Then
        ls_Value = "0"
      End If
      go_Company.SaveSetting("Settings", "Negative Net Pay", ls_Value)

      ls_Value = fs_file_coRead("Identification", "Prompt For Backup", "0", .OLD_CFileName)
      If ls_Value.Trim = "" Then
        ls_Value = "0"
      End If
      go_Company.SaveSetting("Settings", "Backup", ls_Value)

      ls_Value = fs_file_coRead("Settings", "Auto Overtime", "1", .OLD_CFileName)
      If ls_Value.Trim = "" Then
        ls_Value = "0"
      End If
      go_Company.SaveSetting("Settings", "Automatic Overtime", ls_Value)

      ls_Value = fs_file_coRead("Settings", "Auto Last Raise", "0", .OLD_CFileName)
      If ls_Value.Trim = "" Then
        ls_Value = "0"
      End If
      go_Company.SaveSetting("Settings", "Automatic Last Raise", ls_Value)

      'IRS Company Type
      Select Case fs_file_coRead("US Federal Setup", "Company Type", "", .OLD_CFileName)
        Case "1"
          ls_Value = 1
        Case "2"
          ls_Value = 2
        Case Else
          ls_Value = 0
      End Select
      go_Company.SaveSetting("Federal", "Company Type", ls_Value)

      go_Company.SaveSetting("Federal", "Company Type", ls_Value)

      ' A non-blank legal name turns on Use Legal Name and stores the name. A blank one writes
      ' nothing, so earlier values of these two settings stay as they were.
      ls_Value = fs_file_coRead("US Federal Setup", "Legal Name", "", .OLD_CFileName)
      If ls_Value.Trim = "" Then
        'do nothing.
      Else
        go_Company.SaveSetting("Identification", "Use Legal Name", "1")
        go_Company.SaveSetting("Identification", "Legal Name", ls_Value)
      End If

      ls_Value = fs_file_coRead("US Federal Setup", "Employer Identification Number", "", .OLD_CFileName)
      go_Company.SaveSetting("Federal", "EIN", ls_Value)

      ls_Value = fs_file_coRead("US Federal Setup", "Rounding Option", "0", .OLD_CFileName)
      If ls_Value.Trim = "" Then
        ls_Value = "0"
      End If
      go_Company.SaveSetting("Federal", "Round", ls_Value)

      ls_Value = fs_file_coRead("US Federal Setup", "Use SSAN", "0", .OLD_CFileName)
      If ls_Value.Trim = "" Then
        ls_Value = "0"
      End If
      go_Company.SaveSetting("Federal", "Use SSAN", ls_Value)

      'Employee Em Groups
      ls_Value = fs_file_coRead("Settings", "Use Employee Groups", "0", .OLD_CFileName)
      If ls_Value.Trim <> "0" Then
        go_Company.SaveSetting("Em Groups", "Use Groups", "1")
        ' The groups flag is written twice, as a setting and through SaveGroupsOption on the
        ' program connection, and both writes are made in each branch.
        go_Company.SaveGroupsOption(go_Program.Connection, RenbeTix.Support.cEnum.ProgramMode.cProgramModeEm, True)
        ls_Value = fs_file_coRead("Employee Groups", "Group A", "Group A", .OLD_CFileName)
        go_Company.SaveSetting("Em Groups", "Group 0", ls_Value)
        ls_Value = fs_file_coRead("Employee Groups", "Group B", "Group B", .OLD_CFileName)
        go_Company.SaveSetting("Em Groups", "Group 1", ls_Value)
        ls_Value = fs_file_coRead("Employee Groups", "Group C", "Group C", .OLD_CFileName)
        go_Company.SaveSetting("Em Groups", "Group 2", ls_Value)
        ls_Value = fs_file_coRead("Employee Groups", "Group D", "Group D", .OLD_CFileName)
        go_Company.SaveSetting("Em Groups", "Group 3", ls_Value)
        ls_Value = fs_file_coRead("Employee Groups", "Group E", "Group E", .OLD_CFileName)
        go_Company.SaveSetting("Em Groups", "Group 4", ls_Value)
        ls_Value = fs_file_coRead("Employee Groups", "Group F", "Group F", .OLD_CFileName)
        go_Company.SaveSetting("Em Groups", "Group 5", ls_Value)
        ls_Value = fs_file_coRead("Employee Groups", "Group G", "Group G", .OLD_CFileName)
        go_Company.SaveSetting("Em Groups", "Group 6", ls_Value)
        ls_Value = fs_file_coRead("Employee Groups", "Group H", "Group H", .OLD_CFileName)
        go_Company.SaveSetting("Em Groups", "Group 7", ls_Value)
      Else
        go_Company.SaveSetting("Em Groups", "Use Groups", "0")
        ' With groups off, no group names are written, so any existing Group 0 to 7 values stay as
        ' they were.
        go_Company.SaveGroupsOption(go_Program.Connection, RenbeTix.Support.cEnum.ProgramMode.cProgramModeEm, False)
      End If

      'Recipient Rc Groups
      ls_Value = fs_file_coRead("Settings", "Use Recipient Groups", "0", .OLD_CFileName)
      If ls_Value.Trim <> "0" Then
        go_Company.SaveSetting("Rc Groups", "Use Groups", "1")
        go_Company.SaveGroupsOption(go_Program.Connection, RenbeTix.Support.cEnum.ProgramMode.Rc, True)
        ls_Value = fs_file_coRead("Recipient Groups", "Group A", "Group A", .OLD_CFileName)
        go_Company.SaveSetting("Rc Groups", "Group 0", ls_Value)
        ls_Value = fs_file_coRead("Recipient Groups", "Group B", "Group B", .OLD_CFileName)
        go_Company.SaveSetting("Rc Groups", "Group 1", ls_Value)
        ls_Value = fs_file_coRead("Recipient Groups", "Group C", "Group C", .OLD_CFileName)
        go_Company.SaveSetting("Rc Groups", "Group 2", ls_Value)
        ls_Value = fs_file_coRead("Recipient Groups", "Group D", "Group D", .OLD_CFileName)
        go_Company.SaveSetting("Rc Groups", "Group 3", ls_Value)
        ls_Value = fs_file_coRead("Recipient Groups", "Group E", "Group E", .OLD_CFileName)
        go_Company.SaveSetting("Rc Groups", "Group 4", ls_Value)
        ls_Value = fs_file_coRead("Recipient Groups", "Group F", "Group F", .OLD_CFileName)
        go_Company.SaveSetting("Rc Groups", "Group 5", ls_Value)
        ls_Value = fs_file_coRead("Recipient Groups", "Group G", "Group G", .OLD_CFileName)
        go_Company.SaveSetting("Rc Groups", "Group 6", ls_Value)
        ls_Value = fs_file_coRead("Recipient Groups", "Group H", "Group H", .OLD_CFileName)
        go_Company.SaveSetting("Rc Groups", "Group 7", ls_Value)
      Else
        go_Company.SaveSetting("Rc Groups", "Use Groups", "0")
        go_Company.SaveGroupsOption(go_Program.Connection, RenbeTix.Support.cEnum.ProgramMode.Rc, False)
      End If


    End With 'ao_Converter

  End Sub 'Basic

  ''' <summary>
  ''' Copies the old notes file into the Company Setup memo, depending on the converter's CoNotes
  ''' option. DontCopy skips the copy, StopAndAsk asks the user first, and any other value copies
  ''' without asking.
  ''' </summary>
  Public Shared Sub Notes(ByVal ao_Converter As clsConverter)
    'Adds the Company notes to Company database
    Dim lo_Reader As System.IO.StreamReader
    Dim ls_Notes As String

    With ao_Converter
      If .CoNotes = SEnums.ppNotes.DontCopy Then
        'do nothing.
      Else
        ' A missing notes file is not an error; the routine simply writes nothing.
        If System.IO.File.Exists(.OLD_NFileName) Then
          lo_Reader = New System.IO.StreamReader(.OLD_NFileName)
          ls_Notes = lo_Reader.ReadToEnd
          lo_Reader.Close()

          ' In Visual Basic, comparing a string with Nothing treats Nothing as the empty string,
          ' so notes made only of whitespace are skipped.
          If ls_Notes.Trim = Nothing Then
            'do nothing
          Else
            If .CoNotes = SEnums.ppNotes.StopAndAsk Then
              ' Answering No jumps to Exit_Notes and leaves the memo untouched.
              If MessageBox.Show("Do you want to bring this company's notes forward to 2006?", "Company Notes", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                GoTo Exit_Notes
              End If
            End If

            ' Each apostrophe becomes two, the form a single-quoted SQL literal uses for an
            ' embedded quote. For example, "Bob's" is stored as "Bob''s".
            ls_Notes = ls_Notes.Replace("'", "''")
            go_Company.SaveMemo("Company Setup", "Notes", ls_Notes)
          End If
        End If
      End If
    End With

Exit_Notes:
  End Sub 'Notes
  ''' <summary>
  ''' Reads every row of the old CkAct table through ao_OldCNN and saves each as a cCkAct in the
  ''' company database. Rows are matched by title, so running it again updates the same accounts.
  ''' The connection is opened here and closed in the Finally block, so it should be passed in
  ''' closed.
  ''' </summary>
  Public Shared Sub CheckingAccountList(ByVal ao_Converter As clsConverter, _
                                                       ByVal ao_OldCNN As OleDb.OleDbConnection)

    Dim lo_OldCMD As OleDb.OleDbCommand
    Dim lo_OldRDR As OleDb.OleDbDataReader = Nothing
    Dim li_ID As Integer
    Dim li_OldID As Integer
    Dim ls_Value As String
    Dim ls_Title As String
    Dim ls_Title0 As String

    Dim lo_CkAct As RenbeTix.Check.cCkAct
    Dim lc_stream As System.IO.FileStream
    Dim lo_image As Drawing.Image
    Dim lr_bytes() As Byte

    Dim lo_FontStyle As Drawing.FontStyle
    Dim ls_FontName As String
    Dim lf_FontSize As Single
    Dim ls_AddressType As String

    Try
      ao_OldCNN.Open()

      lo_OldCMD = New OleDb.OleDbCommand

      lo_OldCMD.Connection = ao_OldCNN
      lo_OldCMD.CommandText = "SELECT * FROM CkAct"

      lo_OldRDR = lo_OldCMD.ExecuteReader

      Do While lo_OldRDR.Read


        ' The old row Id is kept so it can be stored as the account's SId.
        li_OldID = lo_OldRDR("Id")

        ls_Title0 = lo_OldRDR("Title0")
        ' The command variable is reused for the lookup on the company connection. The reader
        ' stays bound to the first command on the old connection.
        lo_OldCMD = New OleDb.OleDbCommand
        lo_OldCMD.Connection = go_Company.Connection
        lo_OldCMD.CommandText = "SELECT Id FROM aCkAct WHERE Title = ?"
        lo_OldCMD.Parameters.AddWithValue("@Title", ls_Title0)
        ' ExecuteScalar returns Nothing when no title matches, which converts to 0. A 0 creates a
        ' new active list account; any other Id loads that account, whose fields below are then
        ' overwritten.
        li_ID = lo_OldCMD.ExecuteScalar
        If li_ID = 0 Then
          lo_CkAct = New RenbeTix.Check.cCkAct(go_Company.Connection)
          lo_CkAct.Status = RenbeTix.Support.cEnum.Status.cActive
          lo_CkAct.RecordType = RenbeTix.Support.cEnum.RecordType.cLIst
          lo_CkAct.Title = ls_Title0
        Else
          lo_CkAct = New RenbeTix.Check.cCkAct(go_Company.Connection, li_ID)
        End If

        lo_CkAct.SId = li_OldID

        lo_CkAct.ListPosition = lo_OldRDR("Order")
        lo_CkAct.BankACH = lo_OldRDR("MICR_ACH") 'Bank ACH number.
        lo_CkAct.Account = lo_OldRDR("MICR_Account")

        lo_CkAct.InRegister = lo_OldRDR("Include")
        lo_CkAct.LastCheckNumber = lo_OldRDR("LastNumber")

        ls_Title = lo_OldRDR("Style") 'Check Style--under the magnifying glass.
        ' Style names shorter than five characters mean no style (Id 0). Longer ones are looked up
        ' by their first five characters, so "ABCDE-x" searches for "ABCDE".
        If ls_Title.Length < 5 Then
          lo_CkAct.IdCkStyle = 0
        Else
          lo_CkAct.IdCkStyle = RenbeTix.Check.cCkStyle.FindId(go_Program.Connection, CType(lo_OldRDR("Style"), String).Substring(0, 5))

          ' The MICR bit is only ever set here, never cleared. A loaded account that already has
          ' it keeps it even when the new style is not MICR.
          If RenbeTix.Check.cCkStyle.GetIsMICRFromId(go_Program.Connection, lo_CkAct.IdCkStyle) = True Then
            lo_CkAct.Options = cGen.BitSet(lo_CkAct.Options, CType(CkEnum.Option.MICR, Integer))
          End If
        End If


        lo_CkAct.PrintSetup.PrinterName = lo_OldRDR("PrinterName")

        ls_FontName = lo_OldRDR("FontName")
        ' Only this print font gets fallbacks: a blank name becomes Courier New and a size of 0
        ' becomes 10. The four MICR fonts further down use the stored values as they are.
        If ls_FontName.Trim.Length = 0 Then
          ls_FontName = "Courier New"
        End If
        lf_FontSize = lo_OldRDR("FontSize")
        If lf_FontSize = 0 Then
          lf_FontSize = 10
        End If
        lo_FontStyle = 0
        If lo_OldRDR("FontBold") Then
          lo_FontStyle = lo_FontStyle Or Drawing.FontStyle.Bold
        End If
        If lo_OldRDR("FontItalic") Then
          lo_FontStyle = lo_FontStyle Or Drawing.FontStyle.Italic
        End If
        lo_CkAct.PrintSetup.Font = New Font(ls_FontName, lf_FontSize, lo_FontStyle)


        ' Both offsets are scaled by 3.125, so an old value of 4 becomes 12.5 and -2 becomes
        ' -6.25.
        lo_CkAct.PrintSetup.UpDown = CInt(lo_OldRDR("UpDown")) * 3.125
        lo_CkAct.PrintSetup.LeftRight = CInt(lo_OldRDR("LeftRight")) * 3.125

        'Load signature if included...
        ls_Value = CStr(lo_OldRDR("SignatureFile")).Trim 'filename.
        ' A blank SignatureFile leaves the signature and its option bit unchanged. A non-blank
        ' name is looked for in the old common folder.
        If ls_Value.Length > 0 Then
          Try
            ls_Value = ao_Converter.OLD_CommonFolder & "\" & ls_Value
            lc_stream = New System.IO.FileStream(ls_Value, IO.FileMode.Open, IO.FileAccess.Read)
            ' The image is loaded and then disposed straight away, which only checks that the file
            ' opens as an image. If it does not, the exception skips the byte copy and the
            ' Signature bit, and the Catch closes the stream.
            lo_image = Drawing.Image.FromFile(ls_Value)
            lo_image.Dispose()

            ' ReDim takes an upper bound, so a 2048-byte file gives indices 0 to 2047.
            ReDim lr_bytes(lc_stream.Length - 1)
            lc_stream.Read(lr_bytes, 0, lc_stream.Length)
            lc_stream.Close()
            lc_stream = Nothing
            lo_CkAct.Signature = lr_bytes

            lo_CkAct.Options = cGen.BitSet(lo_CkAct.Options, CType(CkEnum.Option.Signature, Integer))

          Catch ex As Exception
            If lc_stream IsNot Nothing Then
              lc_stream.Close()
              lc_stream = Nothing
            End If

          End Try

        End If

        ' The Company and CheckSignature bits are either set or cleared on every row, so a loaded
        ' account takes the old row's state.
        If lo_OldRDR("PrintCompany") Then
          lo_CkAct.Options = cGen.BitSet(lo_CkAct.Options, CType(CkEnum.Option.Company, Integer))
        Else
          lo_CkAct.Options = cGen.BitReset(lo_CkAct.Options, CType(CkEnum.Option.Company, Integer))
        End If

        If lo_OldRDR("MICR_FullCheck") Then
          lo_CkAct.Options = cGen.BitSet(lo_CkAct.Options, CType(CkEnum.Option.CheckSignature, Integer))
        Else
          lo_CkAct.Options = cGen.BitReset(lo_CkAct.Options, CType(CkEnum.Option.CheckSignature, Integer))
        End If

        ' The bit is cleared first so that a DBNull value, or False, leaves it off.
        lo_CkAct.Options = cGen.BitReset(lo_CkAct.Options, CType(CkEnum.Option.MICRAddress, Integer))
        If IsDBNull(lo_OldRDR("MICR_PrintAddress")) = False Then
          If lo_OldRDR("MICR_PrintAddress") Then
            lo_CkAct.Options = cGen.BitSet(lo_CkAct.Options, CType(CkEnum.Option.MICRAddress, Integer))
          End If
        End If

        lo_CkAct.MICRBankName = lo_OldRDR("MICR_BankName")
        lo_CkAct.MICRBankAddress.Street1 = lo_OldRDR("MICR_Address1")
        lo_CkAct.MICRBankAddress.Street2 = lo_OldRDR("MICR_Address2")
        lo_CkAct.MICRBankAddress.City = lo_OldRDR("MICR_City")
        lo_CkAct.MICRBankAddress.State = lo_OldRDR("MICR_State")
        lo_CkAct.MICRBankAddress.PostalCode = lo_OldRDR("MICR_ZipCode")
        ls_AddressType = CStr(lo_OldRDR("MICR_Country")).Trim
        ' A blank country turns IncludeCountry off and empties Country; any other value turns it
        ' on and stores the trimmed text.
        If ls_AddressType.Length = 0 Then
          'If there is no value, there is no foreign country to print.
          lo_CkAct.MICRBankAddress.IncludeCountry = False
          lo_CkAct.MICRBankAddress.Country = ""
        Else
          lo_CkAct.MICRBankAddress.IncludeCountry = True
          lo_CkAct.MICRBankAddress.Country = ls_AddressType
        End If
        lo_CkAct.MICRABAFraction = lo_OldRDR("MICR_NonACH")
        lo_CkAct.MICRSignatureLines = lo_OldRDR("MICR_Lines")

        ' Values 0, 1 and 2 map to none, before-aux and after-aux. Any other number leaves both
        ' properties as they were on the loaded or new account.
        Select Case CType(lo_OldRDR("MICR_CkNumberInOnUs"), Integer)
          Case 0
            lo_CkAct.MICROnUsCheckNo = False
            lo_CkAct.MICROnUsCheckNoOption = RenbeTix.Check.CkEnum.AuxOnUs.None
          Case 1
            lo_CkAct.MICROnUsCheckNo = True
            lo_CkAct.MICROnUsCheckNoOption = RenbeTix.Check.CkEnum.AuxOnUs.BeforeAux
          Case 2
            lo_CkAct.MICROnUsCheckNo = True
            lo_CkAct.MICROnUsCheckNoOption = RenbeTix.Check.CkEnum.AuxOnUs.AfterAux
        End Select
        lo_CkAct.MICROnUsPosition = lo_OldRDR("MICR_OnUsStart")

        ls_FontName = lo_OldRDR("MICR_CoNm_FontName")
        lf_FontSize = lo_OldRDR("MICR_CoNm_FontSize")
        lo_FontStyle = 0
        If lo_OldRDR("MICR_CoNm_FontBold") Then
          lo_FontStyle = lo_FontStyle Or Drawing.FontStyle.Bold
        End If
        If lo_OldRDR("MICR_CoNm_FontItalic") Then
          lo_FontStyle = lo_FontStyle Or Drawing.FontStyle.Italic
        End If
        lo_CkAct.CoNmFont = New Font(ls_FontName, lf_FontSize, lo_FontStyle)

        ls_FontName = lo_OldRDR("MICR_CoAd_FontName")
        lf_FontSize = lo_OldRDR("MICR_CoAd_FontSize")
        lo_FontStyle = 0
        If lo_OldRDR("MICR_CoAd_FontBold") Then
          lo_FontStyle = lo_FontStyle Or Drawing.FontStyle.Bold
        End If
        If lo_OldRDR("MICR_CoAd_FontItalic") Then
          lo_FontStyle = lo_FontStyle Or Drawing.FontStyle.Italic
        End If
        lo_CkAct.CoAdFont = New Font(ls_FontName, lf_FontSize, lo_FontStyle)

        ls_FontName = lo_OldRDR("MICR_BkAd_FontName")
        lf_FontSize = lo_OldRDR("MICR_BkAd_FontSize")
        lo_FontStyle = 0
        If lo_OldRDR("MICR_BkAd_FontBold") Then
          lo_FontStyle = lo_FontStyle Or Drawing.FontStyle.Bold
        End If
        If lo_OldRDR("MICR_BkAd_FontItalic") Then
          lo_FontStyle = lo_FontStyle Or Drawing.FontStyle.Italic
        End If
        lo_CkAct.BkAdFont = New Font(ls_FontName, lf_FontSize, lo_FontStyle)

        ls_FontName = lo_OldRDR("MICR_CkLb_FontName")
        lf_FontSize = lo_OldRDR("MICR_CkLb_FontSize")
        lo_FontStyle = 0
        If lo_OldRDR("MICR_CkLb_FontBold") Then
          lo_FontStyle = lo_FontStyle Or Drawing.FontStyle.Bold
        End If
        If lo_OldRDR("MICR_CkLb_FontItalic") Then
          lo_FontStyle = lo_FontStyle Or Drawing.FontStyle.Italic
        End If
        lo_CkAct.LblsFont = New Font(ls_FontName, lf_FontSize, lo_FontStyle)

        ' Each row is saved on its own. An exception on a later row stops the loop but keeps the
        ' rows already saved.
        lo_CkAct.Save()


      Loop

      lo_OldRDR.Close()


    Catch ex As Exception
      ' Any failure closes the reader and shows the full exception text. The Finally block then
      ' closes the old connection if it is open.
      If lo_OldRDR IsNot Nothing Then
        lo_OldRDR.Close()
      End If
      MessageBox.Show(ex.ToString)
    Finally

      If ao_OldCNN.State = ConnectionState.Open Then
        ao_OldCNN.Close()
      End If

    End Try
    ' The sort option is copied after the Try, so it is written even when reading the accounts
    ' failed.
    ls_Value = fs_file_coRead("Sort Options", "Checking Account List", "1", ao_Converter.OLD_CFileName)
    go_Company.SaveSetting("Program", "Checking Account Sort", ls_Value)

  End Sub 'CheckingAccountList

End Class 'clsConSolvino_Company
