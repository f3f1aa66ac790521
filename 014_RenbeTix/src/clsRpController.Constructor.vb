' Builds a report controller for one report identifier. It first loads the saved layout row from
' aRpController: fonts, paper, margins, copies, flags and four spare integers. It then applies
' per-identifier rules for the allowed and default date ranges, which buttons show, and whether
' the output is a form. Finally it picks the printer and paper source, checks that the printer is
' valid, builds page settings and hooks the PrintDocument events. The steps run in that order, so
' per-report rules override stored values and form rules override both.
Option Strict Off
Option Explicit On

Imports RenbeTix.Support

Partial Friend Class clsRpController

    Dim mb_PermissionOK As Boolean = True
    ''' <summary>
    ''' Declared WithEvents, but its QueryPageSettings and PrintPage handlers are attached with
    ''' AddHandler at the end of the constructor, and only when the chosen printer is valid.
    ''' </summary>
    Public WithEvents mo_PDoc As New Drawing.Printing.PrintDocument
    Friend mo_Items As New ArrayList
    Friend mb_IsStacked As Boolean = False
    Dim mo_RpItemAL As New ArrayList
    Dim mo_RpBreakoutAL As New ArrayList

    ''' <summary>
    ''' ae_Identifier selects the report and drives every Select below. as_State and ai_IdRef narrow
    ''' which saved row is read. ao_CkAct is kept only when supplied, and the RegisterCheck path
    ''' reads it for its printer and paper source.
    ''' </summary>
    Friend Sub New(ByVal ae_Identifier As RenbeTix.Support.cEnumR.RpIdentifier, ByVal as_State As String, ByVal ai_IdRef As Integer, Optional ByVal ao_CkAct As RenbeTix.Check.cCkAct = Nothing)
        Dim lo_Cmd As New OleDb.OleDbCommand
        Dim lo_DRd As System.Data.OleDb.OleDbDataReader

        Dim ls_FontFamily As String
        Dim ls_FontSize As Single

        ms_State = as_State
        mi_IdRef = ai_IdRef

        ' These flags are reset to a known baseline first, so the per-identifier Select only has
        ' to turn on what a report needs; each case turns on only the flags it names.
        mb_ShowNextButton = False
        mb_ShowFileButton = False
        mb_EnableFileButton = True
        mb_EnableSetupButton = True
        mb_ShowEmailButton = False
        mb_ShowMMButton = False
        mb_ShowEFileButton = False
        mb_IncludeInactive = False
        mb_IncludeArchive = False
        mb_PrintPageNumber = True
        mb_PrintIsCanceled = False
        mb_ShowDialog = True
        mb_IsForm = False

        me_Identifier = ae_Identifier
        If Not (ao_CkAct Is Nothing) Then
            mo_CkAct = ao_CkAct
        End If

        ' Starts as True and is cleared only when the printer turns out to be invalid, so callers
        ' can test it after construction.
        mb_IsOKtoPrint = True
        With lo_Cmd
            Select Case me_Identifier
                ' These three identifiers read their layout from the program database and need its
                ' connection opened here. Every other identifier uses the company connection.
                Case cEnumR.RpIdentifier.EditUser, cEnumR.RpIdentifier.ReportSelection, cEnumR.RpIdentifier.SendReports '1901, 2001, 2016
                    go_Program.Connection.Open()
                    ' The program connection opened here is closed again after the reader, but
                    ' only if it is still open.
                    lo_Cmd.Connection = go_Program.Connection
                Case Else
                    lo_Cmd.Connection = go_Company.Connection
            End Select

            ' AND binds tighter than OR, so this matches every row with the Default identifier,
            ' whatever its State or IdRef, plus the rows for this identifier with the given State
            ' and IdRef. The identifier and IdRef are concatenated into the SQL text as numbers;
            ' only State goes through a parameter.
            .CommandText = "SELECT * FROM aRpController WHERE Identifier = " & cEnumR.RpIdentifier.Default & " OR Identifier = " & me_Identifier _
                & " AND State = ? AND IdRef = " & ai_IdRef & " ORDER BY Identifier, State"
            ' OleDb binds ? placeholders by position, so the name @State is only a label. A
            ' Nothing state is sent as an empty string instead of a null.
            .Parameters.AddWithValue("@State", If(ms_State, ""))
            lo_DRd = .ExecuteReader
        End With

        ' Each row read overwrites the same fields, so the last row returned wins. Because rows
        ' are ordered by Identifier, whether a specific row overrides the Default row depends on
        ' the two identifier values. If no row comes back, none of these fields is set here and
        ' mb_IsDefault keeps whatever value it had before.
        Do While lo_DRd.Read
            ' Records whether the row that finally wins is the Default row. Several cases below
            ' apply extra defaults only when that is so.
            If CInt(lo_DRd.Item("Identifier")) = cEnumR.RpIdentifier.Default Then
                mb_IsDefault = True
            Else
                mb_IsDefault = False
            End If
            mi_Id = CInt(lo_DRd.Item("Id"))
            ms_Title = lo_DRd.Item("Title")
            ms_ButtonText = lo_DRd.Item("ButtonText")

            ls_FontFamily = lo_DRd.Item("TitleFontName")
            ls_FontSize = CSng(lo_DRd.Item("TitleFontSize"))
            ' The style column is stored as an integer and cast to FontStyle, so a stored value of
            ' 3, for example, gives a font that is both Bold and Italic.
            mo_TitleFont = New Font(ls_FontFamily, ls_FontSize, CType(CInt(lo_DRd.Item("TitleFontStyle")), FontStyle))

            ls_FontFamily = lo_DRd.Item("HeadingFontName")
            ls_FontSize = CSng(lo_DRd.Item("HeadingFontSize"))
            mo_HeadingFont = New Font(ls_FontFamily, ls_FontSize, CType(CInt(lo_DRd.Item("HeadingFontStyle")), FontStyle))

            ls_FontFamily = lo_DRd.Item("BodyFontName")
            ls_FontSize = CSng(lo_DRd.Item("BodyFontSize"))
            mo_BodyFont = New Font(ls_FontFamily, ls_FontSize, CType(CInt(lo_DRd.Item("BodyFontStyle")), FontStyle))

            mi_PaperSizeKind = CInt(lo_DRd.Item("PaperSizeKind"))

            mi_PaperSourceKind = CInt(lo_DRd.Item("PaperSourceKind"))

            ' PaperSourceName is the only column here checked for DBNull. The other columns go
            ' straight through CInt, CSng or CBool, which throw on a DBNull value.
            If IsDBNull(lo_DRd.Item("PaperSourceName")) Then
                ms_PaperSourceName = ""
            Else
                ms_PaperSourceName = lo_DRd.Item("PaperSourceName")
            End If

            mb_Landscape = CBool(lo_DRd.Item("Landscape"))
            mi_LinesPerRow = CInt(lo_DRd.Item("LinesPerRow"))
            mi_ColumnsPerPage = CInt(lo_DRd.Item("ColumnsPerPage"))
            mi_Copies = CInt(lo_DRd.Item("Copies"))
            mb_DateStamp = CBool(lo_DRd.Item("DateStamp"))
            mb_PrintPageNumber = CBool(lo_DRd.Item("PrintPageNumber"))
            mb_PagePause = CBool(lo_DRd.Item("PagePause"))

            ' Option Strict Off lets the integer go into the enum field, and the untyped margin
            ' and offset items below go into their fields, without explicit casts.
            me_FormOption = CInt(lo_DRd.Item("FormOption"))
            mb_FormOptionCont = CBool(lo_DRd.Item("FormOptionCont"))

            mi_LeftMargin = lo_DRd.Item("LeftMargin")
            mi_TopMargin = lo_DRd.Item("TopMargin")
            mi_RightMargin = lo_DRd.Item("RightMargin")
            mi_BottomMargin = lo_DRd.Item("BottomMargin")

            mi_UpDown = lo_DRd.Item("UpDownOffset")
            mi_LeftRight = lo_DRd.Item("LeftRightOffset")

            mi_MiscIntA = lo_DRd.Item("MiscIntA")
            mi_MiscIntB = lo_DRd.Item("MiscIntB")
            mi_MiscIntC = lo_DRd.Item("MiscIntC")
            mi_MiscIntD = lo_DRd.Item("MiscIntD")

        Loop
        ' The reader is closed before the connection, because a connection cannot be closed
        ' cleanly while a reader still holds it.
        lo_DRd.Close()

        If go_Program.Connection.State = ConnectionState.Open Then go_Program.Connection.Close()

        ' Per-report rules follow. Most cases set the allowable date rule and the default date
        ' range, and some also turn on buttons or mark the report as a form. Cases with no body
        ' keep whatever the saved row and the baseline flags gave.
        Select Case me_Identifier
            Case cEnumR.RpIdentifier.ReportCreation '=100

            Case cEnumR.RpIdentifier.TrialBalance '=101
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndAnyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBeg2PrevEnd

            Case cEnumR.RpIdentifier.RegisterDeposit '=102
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBeg2PrevEnd
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.RegisterGeneral '=103
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndAnyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBeg2PrevEnd
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.RegisterBillPayment '=108
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndAnyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBeg2PrevEnd
                mb_ShowFileButton = True
                ' FillBreakout is called only for this identifier and for ListBRAccounts; the
                ' other cases leave it alone.
                FillBreakout()

            Case cEnumR.RpIdentifier.RegisterStatement  '104
                ' A summary button label is supplied only when the saved row left ButtonText
                ' empty, so a stored label is never replaced.
                If ms_ButtonText = "" Then
                    ms_ButtonText = "Summary"
                End If
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndAll
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBeg2PrevEnd
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.LedgerAccount, cEnumR.RpIdentifier.FinancialDetail '=105, 115
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndAll
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBeg2PrevEnd

            Case cEnumR.RpIdentifier.IncomeStatement '=106
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBeg2PrevEnd

            Case cEnumR.RpIdentifier.BalanceSheet '=107
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthEndCurrYear
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.ChartOfAccounts '=111
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndAnyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBeg2PrevEnd

            Case cEnumR.RpIdentifier.JournalEntries '=112
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBeg2PrevEnd
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.ActivitySummary '=114
                If ms_ButtonText = "" Then
                    ms_ButtonText = "Summary"
                End If
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndAll
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBeg2PrevEnd
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.StatisticsComparison '=116
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBeg2PrevEnd

            Case cEnumR.RpIdentifier.ImportAccountLedger '=1000
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.ImportAccountGroupLedgersOnly '=1002
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBeg2PrevEnd
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.ImportAccountGroupAllNames '=1004
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBeg2PrevEnd
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.Page1099, cEnumR.RpIdentifier.Vendor1099 '=1101, 1102
                mb_IsForm = True
                ' A stored zero in mi_MiscIntA becomes 1 for these form pages; any non-zero stored
                ' value is kept.
                If mi_MiscIntA = 0 Then mi_MiscIntA = 1

            Case 1104, cEnumR.RpIdentifier.LedgerAccountFrom1099 '=1104, 1103
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.JanBeg2PrevEnd
                mb_ShowFileButton = True
            Case cEnumR.RpIdentifier.TrialBalanceWks '1105
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndBegEOY
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_IsForm = True

            Case cEnumR.RpIdentifier.TaxReturn '1106
                mb_IsForm = True

            Case cEnumR.RpIdentifier.NEC1099 '1108
                mb_IsForm = True

            Case cEnumR.RpIdentifier.IncomeStmtBY1099 '1109
                mb_IsForm = True

            Case cEnumR.RpIdentifier.TX_US_FormW2  '1120
                ' This form uses fixed start and end dates and a fixed year string instead of a
                ' date rule. The spare integers and text get preset values only when the Default
                ' row was the one loaded, so a saved custom row keeps its own values.
                md_DateStart = CDate("1/1/2006")
                md_DateEnd = CDate("12/31/2006")
                ms_DateString = "2006"
                mb_IsForm = True
                If mb_IsDefault Then
                    mi_MiscIntA = 1
                    mi_MiscIntD = 132
                    ms_MiscText = "B2C2"
                End If

            Case cEnumR.RpIdentifier.EIC941 '1121
                mb_IsForm = True

            Case 1001
                mb_ShowFileButton = True
            Case 1003
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBeg2PrevEnd
                mb_ShowFileButton = True
            Case 1005
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBeg2PrevEnd
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.Page940 '1107
                mb_IsForm = True

            Case 1136

            Case 1130, 1132, 1131, 1133
                mb_IsForm = True

            Case 1141
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_ShowFileButton = True
            Case 1142
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_ShowFileButton = True
            Case 1143
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_ShowNextButton = True
                mb_ShowFileButton = True
            Case 1144
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthEndCurrYear
                mb_ShowFileButton = True

            Case 1201
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndAnyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
            Case 1202
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndAnyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_ShowFileButton = True
            Case 1203
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndAnyDay
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_ShowFileButton = True

            ' These identifiers share the StartEndBegEOY rule with a MonthBegCurrYear default, but
            ' otherwise stay as stored. The following groups use the same dates and add the form
            ' flag, the MM button or page pause.
            Case 1235, 1236, 1240, 1261, 1265, 1307, 1325, 1340, 1360, 1380, 1395, 1396, 1397, 1400, 1410, 1420, 1425, 1426, 1460, 1461, 1462
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndBegEOY
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear

            Case 1216, 1226, 1230, 1245, 21255, 1300, 1308, 1311, 1320, 1330, 1345, 1366, 1375, 1390, 1415, 21426, 1441, 1455
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndBegEOY
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_IsForm = True
                mb_ShowMMButton = True
            Case 1295
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndBegEOY
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_IsForm = True
                mb_ShowMMButton = True
                ' Unlike the group above, page pause is forced on here, whatever the saved row
                ' held.
                mb_PagePause = True
            Case 1255, 1260, 1326, 1385, 1401, 1430
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndBegEOY
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_ShowMMButton = True
            Case cEnumR.RpIdentifier.PrintChecks3, cEnumR.RpIdentifier.PrintChecks3b '1270, 1440
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndBegEOY
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_IsForm = True
                ' The MM button follows the program's TechSupport flag instead of being fixed, so
                ' it shows only when that flag is True.
                mb_ShowMMButton = go_Program.TechSupport
            Case 1215, 1225, 1305, 1306, 1310, 21425, 1457
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndBegEOY
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_IsForm = True
            Case cEnumR.RpIdentifier.BankRecExpanded '1365
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndBegEOY
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_IsForm = True
                mb_PagePause = True
            Case cEnumR.RpIdentifier.BankRecLandscape '1386
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndBegEOY
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_IsForm = True
                ' Landscape is forced on for this identifier, overriding the stored Landscape
                ' column. It can still be turned off later by the form-default rule, when the
                ' Default row was loaded.
                mb_Landscape = True
            Case cEnumR.RpIdentifier.AschCCD1280Landscape '1280
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndBegEOY
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_IsForm = True
                mb_Landscape = True
                mb_ShowMMButton = True
            Case cEnumR.RpIdentifier.AschCCD '1231
                ms_DateString = "2006"
                mb_IsForm = True
            Case cEnumR.RpIdentifier.AschPPD '1232
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndAnyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_IsForm = True

            Case cEnumR.RpIdentifier.EditAccount1_3 '1601
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_ShowFileButton = True
            Case cEnumR.RpIdentifier.EditAccount2 '1602
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndAnyDay
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_ShowFileButton = True
            Case cEnumR.RpIdentifier.EditAccount4, cEnumR.RpIdentifier.EditAccount5 '1603, 1604
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.UserList '1800
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.ListAcctReceivable '1802
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBeg2PrevEnd
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.ListAcctPayable '1804
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBeg2PrevEnd
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.DN_Retirement '1806
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBeg2PrevEnd
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.Open302, cEnumR.RpIdentifier.Closed302, cEnumR.RpIdentifier.Future302 '300, 301, 302
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.OpenAccRec, cEnumR.RpIdentifier.ClosedAccRec, cEnumR.RpIdentifier.FutureAccRec, cEnumR.RpIdentifier.ByDueDate, 314, 315 '310, 311, 312, 313, 314, 315
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.UserIDsPasswords, 321 '320, 321
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_ShowNextButton = True
                mb_ShowFileButton = True
                mb_IncludeInactive = True

            Case cEnumR.RpIdentifier.Items '350
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.Open304, cEnumR.RpIdentifier.Closed304, cEnumR.RpIdentifier.FuturePayables, 363 '360, 361, 362, 363
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.OpenAccPayables, cEnumR.RpIdentifier.ClosedAccPayables '370, 371
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_ShowNextButton = True
                mb_ShowFileButton = True
                mb_IncludeInactive = True

            Case cEnumR.RpIdentifier.UnpaidBillsByVendor, cEnumR.RpIdentifier.UnpaidBillsByDate, cEnumR.RpIdentifier.TaxBillsPaid '400, 401, 402
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndAll
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBeg2PrevEnd
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.ReqToPrintChecks, cEnumR.RpIdentifier.PrintedDetail, cEnumR.RpIdentifier.ExpectedCheckDates, cEnumR.RpIdentifier.PrintedSummary, 414, 415 '410, 411, 412, 413, 414, 415
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndAll
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBeg2PrevEnd
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.TaxBills '450
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndAll
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBeg2PrevEnd
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.CM_User0_1099, cEnumR.RpIdentifier.CM_User1_1099, cEnumR.RpIdentifier.CM_User2_1099, 463   '460, 461, 462, 463
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndAll
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBeg2PrevEnd
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.ItemsReqToPrint, cEnumR.RpIdentifier.ItemsSubmitted, 502, 510, 511, 512, 513, 514, 515, 504 ' 500, 501, 502, 510, 511, 512, 513, 514, 515, 504
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.CompletedForms '503
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_ShowFileButton = True

            Case 550, 551, 552, 560, 561, 562, 563
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.RcptMsgandSigPref '505
                mb_ShowFileButton = True
            Case cEnumR.RpIdentifier.CCEmail '2301
                mb_ShowFileButton = True
                ' These spare-integer presets apply only when the Default row was loaded, giving a
                ' first-time setup values a user has not yet saved.
                If mb_IsDefault Then mi_MiscIntC = 1
            Case cEnumR.RpIdentifier.NachaACH '2302
                mb_ShowFileButton = True
                If mb_IsDefault Then mi_MiscIntA = 1
                If mb_IsDefault Then mi_MiscIntB = 0
            Case cEnumR.RpIdentifier.FedNachaACH '2303
                mb_ShowNextButton = True
                ' For the Default row all four spare integers become 1. A saved row keeps its
                ' stored values.
                If mb_IsDefault Then mi_MiscIntA = 1
                If mb_IsDefault Then mi_MiscIntB = 1
                If mb_IsDefault Then mi_MiscIntC = 1
                If mb_IsDefault Then mi_MiscIntD = 1
                'VER 2.6.14
            Case cEnumR.RpIdentifier.PresetCheckSections '2401
                ' An as-of rule with a Today default, unlike the start-and-end rules used by most
                ' other reports.
                me_AllowableDates = cEnumB.RpAllowableDates.AsOfDate
                me_DefaultDates = cEnumB.RpDefaultDates.Today
            Case cEnumR.RpIdentifier.CheckListing '2402
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthEndCurrYear
                mb_ShowNextButton = True
            'VER 2.6.21
            Case cEnumR.RpIdentifier.CheckAuditReports '2403
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthEndCurrYear
            Case cEnumR.RpIdentifier.W4Effective2024 '2450
                mb_Landscape = True
                mb_IsForm = True

            Case cEnumR.RpIdentifier.ImportListing, cEnumR.RpIdentifier.ImportLedger, 610, 611, 612, 613, 614, 615 '600, 601, 610, 611, 612, 613, 614, 615
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.ItemPriceLists, cEnumR.RpIdentifier.ItemPriceLists_Not_On_Hand, 660, 661, 662, 663, 664 '650, 651, 660, 661, 662, 663, 664 PREPARE PRICE LISTS REPORT
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.IdleCustomers '665
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndOnlyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_ShowFileButton = True

            Case cEnumR.RpIdentifier.EditUser '1901

                mb_ShowFileButton = True
            Case cEnumR.RpIdentifier.Changelog '1902

            Case cEnumR.RpIdentifier.MigrationHistory '1904
                mb_IsForm = True

            Case cEnumR.RpIdentifier.EditReportSelection '1910
                mb_ShowNextButton = True
                mb_IncludeInactive = True
                mb_IncludeArchive = True
            Case cEnumR.RpIdentifier.DocumentList '1911
                mb_ShowNextButton = True
                mb_IncludeInactive = True
                mb_IncludeArchive = True

            Case cEnumR.RpIdentifier.CompanyFile '1920
                mb_ShowNextButton = True
                mb_IncludeInactive = True
                mb_IncludeArchive = True

            Case cEnumR.RpIdentifier.ModuleFile '1921
                mb_ShowNextButton = True
                mb_IncludeInactive = True
                mb_IncludeArchive = True
            Case cEnumR.RpIdentifier.EditDistributor '1903
                mb_ShowFileButton = True


            Case cEnumR.RpIdentifier.ReportSelection, 2002, cEnumR.RpIdentifier.ReportSelection_2003 '2001, 2002, 2003

                ' Margins are zeroed here whatever the saved row held, and a zero mi_MiscIntA
                ' becomes 7 before FillRpItems runs, so FillRpItems sees the adjusted value.
                mi_LeftMargin = 0
                mi_TopMargin = 0

                If mi_MiscIntA = 0 Then mi_MiscIntA = 7 'When mi_MiscIntA is Zero, that may mean ActiveOnly.
                FillRpItems(False)

            Case cEnumR.RpIdentifier.SendReports '2016
                mi_LeftMargin = 0
                mi_TopMargin = 0

                ' Unlike ReportSelection, both spare integers are overwritten unconditionally, so
                ' stored values for this report are never used.
                mi_MiscIntA = 0
                mi_MiscIntD = 1

            Case cEnumR.RpIdentifier.SendAPIBackupCard '2032
                mb_IsForm = True

            Case cEnumR.RpIdentifier.EditModule, cEnumR.RpIdentifier.EditFile '2004, 2005
                ' The column count is preset only for the Default row. A user-saved column count
                ' is kept.
                If mb_IsDefault Then mi_ColumnsPerPage = 3
                mb_ShowFileButton = True
            Case cEnumR.RpIdentifier.ModuleConversion, cEnumR.RpIdentifier.FileConversion '2010, 2011
                If mb_IsDefault Then
                    mi_ColumnsPerPage = 1
                End If
                'Force to 1 for landscape
            Case cEnumR.RpIdentifier.EditCompany, cEnumR.RpIdentifier.EditCompany2 '2006, 2012

                ms_Title = GetTitle(me_Identifier, "", 0)

            Case cEnumR.RpIdentifier.ListBRAccounts '2105
                FillBreakout()

            Case 2101

            Case cEnumR.RpIdentifier.Sales1_3, cEnumR.RpIdentifier.Sales4 '2040, 2050


            Case 2500, 2501, 2502, 2504, 2505, 2506, 2507, 2508, 2509
                mb_IsForm = True
            Case cEnumR.RpIdentifier.RegisterCheck '2200
                mb_ShowNextButton = True

            Case cEnumR.RpIdentifier.CCEmailXfer '2201
                mb_ShowEmailButton = True
                mb_ShowNextButton = True

            Case 2203
                ms_Title = "Email Results Report"

            Case 10001, 10002, 10006, 10005, 10003, 10004, 10020, 10021, 10040, 10041, 10100, 10101, 10200

            Case 10201
                mb_ShowEmailButton = True

            Case 11000, 11001
                mb_IsForm = True
                If mi_MiscIntA = 0 Then mi_MiscIntA = 1

            Case cEnumR.RpIdentifier.Page2020 '11002
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndBegEOY
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_IsForm = True
            Case cEnumR.RpIdentifier.Customers_All '12000
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndAnyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
            Case cEnumR.RpIdentifier.Customers_Active '12001
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndAnyEOM
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_ShowFileButton = True
            Case 12002
                me_AllowableDates = cEnumB.RpAllowableDates.StartEndAnyDay
                me_DefaultDates = cEnumB.RpDefaultDates.MonthBegCurrYear
                mb_ShowFileButton = True
        End Select

        ' Runs for every identifier after the Select, so the title here replaces any title loaded
        ' from the row or set in a case above.
        ms_Title = GetTitle(me_Identifier, ms_State, mi_IdRef)
        ' Whether the setup button shows is decided by GetSetupButton for the identifier,
        ' separately from the flags set in the Select.
        mb_ShowSetupButton = GetSetupButton(me_Identifier)
        ' Printer changes are made on lo_PtrSett and assigned back to the document once the page
        ' settings are built.
        Dim lo_PtrSett As Printing.PrinterSettings = mo_PDoc.PrinterSettings
        Dim ls_Message As String

        ' The check register takes its printer and paper source from the check account instead of
        ' user or program settings. mo_CkAct must be set; in this constructor that happens only
        ' when ao_CkAct is passed. The check style is loaded from the program connection for the
        ' account's style id.
        If me_Identifier = cEnumR.RpIdentifier.RegisterCheck Then
            mi_PaperSourceKind = mo_CkAct.PaperSourceKind
            ms_PaperSourceName = mo_CkAct.PaperSourceName

            lo_PtrSett.PrinterName = mo_CkAct.PrintSetup.PrinterName
            mo_CkStyle = New RenbeTix.Check.cCkStyle(go_Program.Connection, mo_CkAct.IdCkStyle)

            ls_Message = "You should check the checking account setup (Setup Menu, Checking Accounts...) and make sure that you have selected a valid printer."
        Else
            ' The Printer Option setting, with User as its default, decides whether the per-user
            ' printer or the program-wide persisted printer is used. Either way, the paper source
            ' kind and name are replaced along with the printer.
            If go_Program.GetSetting("Program", "Printer Option", "User") = "User" Then
                lo_PtrSett.PrinterName = go_User.PrinterName
                mi_PaperSourceKind = go_User.PaperSource
                ms_PaperSourceName = go_User.PaperSourceName
            Else
                lo_PtrSett.PrinterName = go_Program.Persisted.PrinterName
                mi_PaperSourceKind = go_Program.Persisted.PaperSource
                ms_PaperSourceName = go_Program.Persisted.PaperSourceName
            End If

            ' The message names the menu matching the branch taken, so the warning points to the
            ' place where this printer was chosen.
            ls_Message = "You should check the User Settings (File Menu, User Settings...) and make sure that you have selected a valid printer."

        End If

        ' On an invalid printer the user is warned, mb_IsOKtoPrint becomes False, and no page
        ' settings or event handlers are set up, so SetOrientation and MakePage are never
        ' attached.
        If Not lo_PtrSett.IsValid Then
            Dim ls_MsgPrn As String
            ls_MsgPrn = "The printer you have selected is not valid.  This will almost certainly cause unavoidable errors." & vbNewLine & vbNewLine & ls_Message
            MessageBox.Show(ls_MsgPrn, "Invalid Printer", MessageBoxButtons.OK,
                MessageBoxIcon.Exclamation)
            mb_IsOKtoPrint = False
        Else

            Dim lo_PaperSize As Drawing.Printing.PaperSize
            Dim lo_PaperSource As Drawing.Printing.PaperSource
            Dim lb_Found As Boolean = False

            'First set PaperSize from given kind
            For Each lo_PaperSize In lo_PtrSett.PaperSizes
                ' Option Strict Off lets the PaperKind enum be compared with the stored integer.
                ' The first size whose kind matches is used; if none matches, the printer's
                ' default paper size is used.
                If lo_PaperSize.Kind = mi_PaperSizeKind Then
                    lb_Found = True
                    Exit For
                End If
            Next lo_PaperSize
            If Not lb_Found Then lo_PaperSize = lo_PtrSett.DefaultPageSettings.PaperSize

            'Now set PaperSource from given kind and name
            lb_Found = False
            ' A source is chosen only when both its kind and its name match the stored values. For
            ' example, a tray with the right kind but a different name is skipped, and if nothing
            ' matches the printer's default source is used.
            For Each lo_PaperSource In lo_PtrSett.PaperSources
                If lo_PaperSource.Kind = mi_PaperSourceKind Then
                    If lo_PaperSource.SourceName = ms_PaperSourceName Then
                        lb_Found = True
                        Exit For
                    End If
                End If
            Next lo_PaperSource
            If Not lb_Found Then lo_PaperSource = lo_PtrSett.DefaultPageSettings.PaperSource

            'Now alter lo_PageSettings
            Dim lo_PageSetts As New Drawing.Printing.PageSettings
            ' A fresh PageSettings is built on the chosen printer settings, so size, source and
            ' orientation all refer to that printer.
            lo_PageSetts.PrinterSettings = lo_PtrSett
            lo_PageSetts.PaperSize = lo_PaperSize
            lo_PageSetts.PaperSource = lo_PaperSource
            lo_PageSetts.Landscape = mb_Landscape
            'Now put PageSettings back into Doc object
            mo_PDoc.PrinterSettings.Copies = mi_Copies
            mo_PDoc.PrinterSettings = lo_PtrSett
            mo_PDoc.DefaultPageSettings = lo_PageSetts
            ' StandardPrintController prints without the progress dialog that WinForms otherwise
            ' shows.
            mo_PDoc.PrintController = New Printing.StandardPrintController
            ' The document name is the title from GetTitle, so the print queue shows the report's
            ' title.
            mo_PDoc.DocumentName = ms_Title

            ' A form printed from the Default row is forced to portrait, no date stamp, no page
            ' number and continuous form option. This runs after the page settings were built, so
            ' DefaultPageSettings keeps the orientation set earlier and only these fields change.
            If mb_IsDefault And mb_IsForm Then
                mb_Landscape = False
                mb_DateStamp = False
                mb_PrintPageNumber = False
                me_FormOption = cEnumB.RpFormOption.CONTINUOUS
                mb_FormOptionCont = True
            End If

            ' Every form gets margins of 25 on all four sides, replacing the stored margins,
            ' whether or not the Default row was loaded.
            If mb_IsForm Then
                mi_LeftMargin = 25
                mi_TopMargin = 25
                mi_RightMargin = 25
                mi_BottomMargin = 25
            End If
            ' Handlers are added only on the valid-printer path, after all page settings and
            ' fields are final, so they see the values settled above.
            AddHandler mo_PDoc.QueryPageSettings, AddressOf SetOrientation
            AddHandler mo_PDoc.PrintPage, AddressOf MakePage
        End If
    End Sub

End Class
