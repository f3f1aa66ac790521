' Builds, finalizes, prints and exports a per-worker state wage list whose rows live in the shared
' ArrayList mo_RpDataAL. Generate must run first: it checks the Taxes permission, finds the aCoDed
' id for the controller's state, and loads each worker with closed pays in the date range. It then
' fills that worker's wage amounts and appends one blank record that becomes the totals row.
' Generate_Final then formats names and text, sums the totals into that last record, sorts the
' worker rows and loads the column flags and line spacing. PrintPage, called once per page, and
' SendToFile_Text read only these prepared rows and flags, and PrintPage resumes from
' go_RpController.PrintIndex.
Option Strict On
Option Explicit On

Imports System.Data.OleDb
Imports RenbeTix.Support

Public Class clsRpTX_StateWageList

   ''' <summary>
   ''' One report row; every numeric field has a matching Text field that Generate_Final fills, and
   ''' printing and file output use only the Text fields. The list holds one row per worker followed
   ''' by exactly one totals row.
   ''' </summary>
   Public Structure RpDataType

      Public IdEm As Integer
      ''' <summary>
      ''' Empty after Generate; Generate_Final fills it from the name parts, and on the totals row
      ''' it holds the count of worker rows instead.
      ''' </summary>
      Public FormattedName As String
      Public FirstName As String
      Public MiddleName As String
      Public LastName As String
      ''' <summary>
      ''' On the totals row this holds "Totals:", so that label prints in the SSAN column.
      ''' </summary>
      Public SSAN As String
      ''' <summary>
      ''' Sort key used only by the ByListPosition order.
      ''' </summary>
      Public ListPosition As Integer

      ''' <summary>
      ''' The numeric amounts come from clsRpTX_State.GetWageListData in Generate and are summed
      ''' into the totals row by Generate_Final.
      ''' </summary>
      Public TotalWages As Decimal
      Public TotalText As String
      Public ExcessWages As Decimal
      Public ExcessText As String
      Public SubjectWages As Decimal
      Public SubjectText As String
      Public ExcessSubjectWages As Decimal
      Public ExcessSubjectText As String
      Public TaxableWages As Decimal
      Public TaxableText As String
      Public ExemptWages As Decimal
      Public ExemptText As String
      Public Hours As Decimal
      Public HoursText As String
      Public Weeks As Decimal
      Public WeeksText As String

   End Structure

   ''' <summary>
   ''' Shared between Generate, Generate_Final, PrintPage and SendToFile_Text. Because RpDataType is
   ''' a structure, each element is a boxed copy, so any change must be written back by index.
   ''' </summary>
   Public Shared mo_RpDataAL As ArrayList
   ''' <summary>
   ''' Column switches loaded by Generate_Final. Each enabled switch takes the next numeric column
   ''' slot in the fixed order Total, Excess, Subject, ExcessSubject, Taxable, Exempt, Hours, Weeks.
   ''' </summary>
   Private Shared mb_IncludeTotal As Boolean
   Private Shared mb_IncludeExcess As Boolean
   Private Shared mb_IncludeSubject As Boolean
   Private Shared mb_IncludeTaxable As Boolean
   Private Shared mb_IncludeExempt As Boolean
   Private Shared mb_IncludeExcessSubject As Boolean
   Private Shared mb_IncludeWeeks As Boolean
   Private Shared mb_IncludeHours As Boolean
   ''' <summary>
   ''' Multiplier of the body font height between printed rows; setting default 2.
   ''' </summary>
   Private Shared mi_LineSpacing As Integer
   ''' <summary>
   ''' Identification line printed only on page 1. It is left empty when neither the FEIN option nor
   ''' the account number option is on.
   ''' </summary>
   Private Shared ms_IdText As String
   Private Shared mb_RoundOption As Boolean

   ''' <summary>
   ''' Shows the setup form modally and returns True only when it closes with OK; any other result,
   ''' including Cancel, returns False.
   ''' </summary>
   Public Shared Function Setup() As Boolean

      Dim lo_Form As New frmRpTX_StateWageList_Setup()
      lo_Form.ShowDialog()
      If lo_Form.DialogResult = DialogResult.OK Then
         Return True
      Else
         Return False
      End If

   End Function

   Public Shared Sub Generate(ByVal as_State As String)

      '********************************************************
      'Purpose: Create the data for the report alone or to file
      'Tables: aEm, aPy, aPyDed, aCoDed
      'Creates:
      '   mo_RpDataAL = arraylist      [ see structure ]
      '   mo_RpDataAL(n) = structure
      '   Updates
      '   go_RpController properties:
      '      PermissionOK
      '      EnableSetupButton
      '      EnableFileButton
      Dim lo_Form As frmRpTX_StateWageList_Setup
      Dim lo_SQL As OleDbCommand
      Dim lo_Reader As OleDbDataReader
      Dim li_i As Integer
      Dim lo_Data As RpDataType
      Dim lo_WageListData As clsRpTX_State.RpWageListDataType
      Dim li_CoDedId As Integer
      '********************************************************

      Cursor.Current = Cursors.WaitCursor
      ' Without the Taxes permission the controller's buttons are disabled and PermissionOK is
      ' cleared. The list is then not rebuilt, and Generate_Final and PrintPage both check
      ' PermissionOK before using it.
      If go_Permissions.Checked(cEnumB.UserPermission.Taxes) Then
         go_RpController.PermissionOK = True
      Else
         go_RpController.EnableSetupButton = False
         go_RpController.EnableFileButton = False
         go_RpController.PermissionOK = False
         GoTo PROC_EXIT
      End If

      '************
      'Get the data
      '************

      lo_SQL = New OleDbCommand
      ' One command object runs both queries in turn on the company connection.
      lo_SQL.Connection = go_Company.Connection
      With lo_SQL
         ' The anchor value is concatenated into the text while the state goes through a
         ' positional ? parameter. If no row matches, ExecuteScalar returns Nothing and CInt turns
         ' it into 0.
         .CommandText = "SELECT Id" &
            " FROM aCoDed" &
            " WHERE Anchor = " & (CInt(cEnumB.Anchor.TaxState)).ToString &
            " AND TaxState = ?"
         ' A Nothing state becomes an empty string, so the parameter always carries a value.
         .Parameters.AddWithValue("@TaxState", If(go_RpController.State, ""))
         li_CoDedId = CInt(.ExecuteScalar)
         ' The second query has no ? placeholder, so the state parameter is cleared before the
         ' command is reused.
         .Parameters.Clear()
         ' Joins workers to closed pays dated within DateStart..DateEnd that carry a deduction
         ' line for this state's aCoDed id. DISTINCT yields one row per worker even when that
         ' worker has many pays or deduction lines.
         .CommandText = "SELECT DISTINCT aEm.Id, LastName, FirstName, MiddleName, SSAN, aEm.ListPosition" &
         " FROM (aEm INNER JOIN aPy ON aEm.Id = aPy.IdEm) INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy" &
         " WHERE aPy.Status = " & CInt(cEnumB.PayStatus.Closed).ToString &
         " AND aPy.PayDate BETWEEN " & DTCHAR & go_RpController.DateStart & DTCHAR & " AND " & DTCHAR & go_RpController.DateEnd & DTCHAR &
         " AND aPyDed.IdCoDed = " & li_CoDedId.ToString
         lo_Reader = .ExecuteReader
      End With
      ' A new list is built on each run, which discards rows from any earlier run.
      mo_RpDataAL = New ArrayList
      Do While lo_Reader.Read
         lo_Data = New RpDataType
         With lo_Data
            .IdEm = CInt(lo_Reader("Id"))
            .FormattedName = ""
            .FirstName = CStr(lo_Reader("FirstName"))
            .MiddleName = CStr(lo_Reader("MiddleName"))
            .LastName = CStr(lo_Reader("LastName"))
            .SSAN = CStr(lo_Reader("SSAN"))
            .ListPosition = CInt(lo_Reader("ListPosition"))
         End With
         mo_RpDataAL.Add(lo_Data)
      Loop
      lo_Reader.Close()

      '*********************************
      'Get the wage list data by worker
      '*********************************
      For li_i = 0 To mo_RpDataAL.Count - 1
         ' DirectCast unboxes a copy of the structure, so the amounts set below take effect only
         ' through the write-back after the With block.
         lo_Data = DirectCast(mo_RpDataAL(li_i), RpDataType)
         ' Fetches this worker's amounts for the state deduction found above, passing the flag and
         ' zero arguments exactly as shown.
         lo_WageListData = clsRpTX_State.GetWageListData(li_CoDedId, lo_Data.IdEm, False, 0, 0, 0, 0)
         With lo_Data
            .TotalWages = lo_WageListData.TotalWages
            .ExcessWages = lo_WageListData.ExcessWages
            .SubjectWages = lo_WageListData.SubjectWages
            .TaxableWages = lo_WageListData.TaxableWages
            .ExemptWages = lo_WageListData.ExemptWages
            .ExcessSubjectWages = lo_WageListData.ExcessSubjectWages
            .Weeks = lo_WageListData.Weeks
            .Hours = lo_WageListData.Hours
         End With
         mo_RpDataAL(li_i) = lo_Data
      Next li_i
      'Do the totals(page break trigger) line
      lo_Data = New RpDataType
      ' The blank record at the end is the totals row. Generate_Final skips it while summing and
      ' then overwrites it, and the sort leaves it out, so it always stays last.
      mo_RpDataAL.Add(lo_Data)

PROC_EXIT:

   End Sub

   ''' <summary>
   ''' Must follow Generate, because it relies on the trailing totals record and on PermissionOK set
   ''' there. It turns the raw amounts into printable text, fills the totals row, orders the worker
   ''' rows and loads the column options for PrintPage and SendToFile_Text.
   ''' </summary>
   Public Shared Sub Generate_Final()

      '********************************************************
      'Purpose: Make the report final
      'Files: NONE
      '*******************************************************
      Const KS_CURRENTPROCEDURE As String = "Generate_Final"
      Dim li_i As Integer
      Dim ld_Round As Decimal
      Dim lb_DoRounding As Boolean
      Dim ls_UserOption As String
      Dim lo_Format As cEnum.FormatName
      Dim li_RecCount As Integer
      Dim lo_Data As RpDataType
      Dim lo_DataTotal As RpDataType
      '********************************************************
      Dim lo_Co_State As clsCoState

      ' Generate left no fresh data when permission failed, so nothing is prepared here.
      If go_RpController.PermissionOK = False Then GoTo PROC_EXIT

      '***************
      'Get the options
      '****************
      With go_RpController
         ' Settings key per state; for example, State "TX" gives the section
         ' "Reports:TX_TX_StateWageList".
         ls_UserOption = "TX_" & go_RpController.State & "_StateWageList"
      End With
      ' Reset first so that text from an earlier run cannot carry over when both options are now
      ' off.
      ms_IdText = ""
      If CBool(go_Company.GetSetting("Reports:" & ls_UserOption, "Include Federal EIN", "0")) Then
         ' Ends with a tab and spaces so that the account number, if enabled, follows on the same
         ' line.
         ms_IdText = "FEIN: " & go_Company.GetSetting("Federal", "EIN", "") & vbTab & "   "
      End If
      If CBool(go_Company.GetSetting("Reports:" & ls_UserOption, "Include Account Number", "1")) Then
         lo_Co_State = New clsCoState(go_RpController.State)
         ms_IdText = ms_IdText & go_RpController.State & " Account Number: " & lo_Co_State.AccountUI
      End If
      ' Rounding is off unless the setting says otherwise.
      lb_DoRounding = CBool(go_Company.GetSetting("Reports:" & ls_UserOption, "Round", "0"))
      ' The stored name format number is cast to the enum; when the setting is missing,
      ' LastFirstMiddle is used.
      lo_Format = CType(CInt(go_Company.GetSetting("Reports:" & ls_UserOption, "Name Format", CInt(cEnum.FormatName.LastFirstMiddle).ToString)), cEnum.FormatName)

      '******************************
      'Get the formatted name
      'Calculate Rounded Net totals
      '******************************
      Dim lo_NewTotal, lo_Old As RpDataType
      ' lo_DataTotal starts as a blank copy; structures copy by value, so later changes to
      ' lo_NewTotal do not touch it.
      lo_NewTotal = New RpDataType
      lo_DataTotal = lo_NewTotal
      lo_DataTotal.SSAN = "Totals:"
      li_RecCount = 0
      ' Stops at Count - 2 so the trailing totals placeholder is neither formatted nor added to
      ' itself; with no workers the loop does not run and every total is 0.
      For li_i = 0 To mo_RpDataAL.Count - 2
         li_RecCount += 1
         lo_Old = DirectCast(mo_RpDataAL(li_i), RpDataType)
         lo_NewTotal = lo_Old
         ' The name is built from the parts in the chosen format, and the two trailing arguments
         ' are passed as empty strings.
         lo_NewTotal.FormattedName = cGen.FormatName(lo_Format, lo_Old.FirstName, lo_Old.MiddleName, lo_Old.LastName, "", "")
         ' Each value is rounded before it is both formatted and summed, so the total equals the
         ' sum of the printed figures. For example, 100.004 and 200.004 print as 100.00 and 200.00
         ' and total 300.00. Without rounding the total would be 300.008, which prints as 300.01.
         If lb_DoRounding = True Then
            ld_Round = cGen.Round(lo_NewTotal.TotalWages, cEnum.Round.DollarCents)
            lo_NewTotal.TotalText = Format(ld_Round, "0.00")
            lo_DataTotal.TotalWages += ld_Round
            ld_Round = cGen.Round(lo_NewTotal.ExcessWages, cEnum.Round.DollarCents)
            lo_NewTotal.ExcessText = Format(ld_Round, "0.00")
            lo_DataTotal.ExcessWages += ld_Round
            ld_Round = cGen.Round(lo_NewTotal.SubjectWages, cEnum.Round.DollarCents)
            lo_NewTotal.SubjectText = Format(ld_Round, "0.00")
            lo_DataTotal.SubjectWages += ld_Round
            ld_Round = cGen.Round(lo_NewTotal.ExcessSubjectWages, cEnum.Round.DollarCents)
            lo_NewTotal.ExcessSubjectText = Format(ld_Round, "0.00")
            lo_DataTotal.ExcessSubjectWages += ld_Round
            ld_Round = cGen.Round(lo_NewTotal.TaxableWages, cEnum.Round.DollarCents)
            lo_NewTotal.TaxableText = Format(ld_Round, "0.00")
            lo_DataTotal.TaxableWages += ld_Round
            ld_Round = cGen.Round(lo_NewTotal.ExemptWages, cEnum.Round.DollarCents)
            lo_NewTotal.ExemptText = Format(ld_Round, "0.00")
            lo_DataTotal.ExemptWages += ld_Round
            ' Hours and Weeks are rounded with the same DollarCents mode as the money columns.
            ld_Round = cGen.Round(lo_NewTotal.Hours, cEnum.Round.DollarCents)
            lo_NewTotal.HoursText = Format(ld_Round, "0.00")
            lo_DataTotal.Hours += ld_Round
            ld_Round = cGen.Round(lo_NewTotal.Weeks, cEnum.Round.DollarCents)
            lo_NewTotal.WeeksText = Format(ld_Round, "0.00")
            lo_DataTotal.Weeks += ld_Round
         Else
            ' Without rounding the full precision is summed and only the text is cut to two places
            ' by Format.
            lo_NewTotal.TotalText = Format(lo_NewTotal.TotalWages, "0.00")
            lo_DataTotal.TotalWages += lo_NewTotal.TotalWages
            lo_NewTotal.ExcessText = Format(lo_NewTotal.ExcessWages, "0.00")
            lo_DataTotal.ExcessWages += lo_NewTotal.ExcessWages
            lo_NewTotal.SubjectText = Format(lo_NewTotal.SubjectWages, "0.00")
            lo_DataTotal.SubjectWages += lo_NewTotal.SubjectWages
            lo_NewTotal.ExcessSubjectText = Format(lo_NewTotal.ExcessSubjectWages, "0.00")
            lo_DataTotal.ExcessSubjectWages += lo_NewTotal.ExcessSubjectWages
            lo_NewTotal.TaxableText = Format(lo_NewTotal.TaxableWages, "0.00")
            lo_DataTotal.TaxableWages += lo_NewTotal.TaxableWages
            lo_NewTotal.ExemptText = Format(lo_NewTotal.ExemptWages, "0.00")
            lo_DataTotal.ExemptWages += lo_NewTotal.ExemptWages
            lo_NewTotal.HoursText = Format(lo_NewTotal.Hours, "0.00")
            lo_DataTotal.Hours += lo_NewTotal.Hours
            lo_NewTotal.WeeksText = Format(lo_NewTotal.Weeks, "0.00")
            lo_DataTotal.Weeks += lo_NewTotal.Weeks
         End If
         ' Writes the updated copy back, since the element in the list is a separate boxed copy.
         mo_RpDataAL(li_i) = lo_NewTotal
      Next li_i
      'Get the final total update
      'Replace the old last record with the new one.
      lo_DataTotal.TotalText = Format(lo_DataTotal.TotalWages, "0.00")
      lo_DataTotal.ExcessText = Format(lo_DataTotal.ExcessWages, "0.00")
      lo_DataTotal.SubjectText = Format(lo_DataTotal.SubjectWages, "0.00")
      lo_DataTotal.ExcessSubjectText = Format(lo_DataTotal.ExcessSubjectWages, "0.00")
      lo_DataTotal.TaxableText = Format(lo_DataTotal.TaxableWages, "0.00")
      lo_DataTotal.ExemptText = Format(lo_DataTotal.ExemptWages, "0.00")
      lo_DataTotal.HoursText = Format(lo_DataTotal.Hours, "0.00")
      lo_DataTotal.WeeksText = Format(lo_DataTotal.Weeks, "0.00")
      ' The Name column of the totals row shows the number of worker rows processed.
      lo_DataTotal.FormattedName = li_RecCount.ToString
      ' Replaces the placeholder appended by Generate, keeping the totals row last.
      mo_RpDataAL(mo_RpDataAL.Count - 1) = lo_DataTotal

      '*************
      ' Do the sorts
      '*************
      If mo_RpDataAL.Count > 1 Then
         ' A stored value matching none of the cases leaves rows in query order.
         Select Case CInt(go_Company.GetSetting("Reports:" & ls_UserOption, "Sort Order", "1"))
            Case cEnum.RptSortOrder.LastName
               mo_RpDataAL.Sort(0, mo_RpDataAL.Count - 1, New RpData_Sort("ByLastName"))
            Case cEnum.RptSortOrder.FirstName
               mo_RpDataAL.Sort(0, mo_RpDataAL.Count - 1, New RpData_Sort("ByFirstName"))
            Case cEnum.RptSortOrder.SSAN
               mo_RpDataAL.Sort(0, mo_RpDataAL.Count - 1, New RpData_Sort("BySSAN"))
            Case cEnum.RptSortOrder.ListPosition
               mo_RpDataAL.Sort(0, mo_RpDataAL.Count - 1, New RpData_Sort("ByListPosition"))
         End Select
      End If

      '****************
      'Get Column Setup
      '****************
      mb_IncludeTotal = CBool(go_Company.GetSetting("Reports:" & ls_UserOption, "Include Total Wages", "0"))
      mb_IncludeExcess = CBool(go_Company.GetSetting("Reports:" & ls_UserOption, "Include Excess Wages", "0"))
      mb_IncludeSubject = CBool(go_Company.GetSetting("Reports:" & ls_UserOption, "Include Subject Wages", "1"))
      mb_IncludeExcessSubject = CBool(go_Company.GetSetting("Reports:" & ls_UserOption, "Include Excess Subject Wages", "0"))
      mb_IncludeTaxable = CBool(go_Company.GetSetting("Reports:" & ls_UserOption, "Include Taxable Wages", "0"))
      mb_IncludeExempt = CBool(go_Company.GetSetting("Reports:" & ls_UserOption, "Include Exempt Wages", "0"))
      mb_IncludeHours = CBool(go_Company.GetSetting("Reports:" & ls_UserOption, "Include Hours", "0"))
      mb_IncludeWeeks = CBool(go_Company.GetSetting("Reports:" & ls_UserOption, "Include Weeks", "0"))
      ' A spacing of 2 advances two body line heights per row.
      mi_LineSpacing = CInt(go_Company.GetSetting("Reports:" & ls_UserOption, "Line Spacing", "2"))

      '*************************
      'Finish initializing stuff
      '*************************
      go_RpController.PrintIndex = 0
      go_RpController.PageNumber = 0
      ' Restores the cursor that Generate set to wait.
      Cursor.Current = Cursors.Default

      '*******
      ' Finish
      '*******
PROC_EXIT:

   End Sub

   ''' <summary>
   ''' Called once per printed page. It rebuilds the column layout, prints headings, then prints
   ''' rows from go_RpController.PrintIndex until the page is full or the rows run out, and leaves
   ''' PrintIndex at the next unprinted row.
   ''' </summary>
   Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

      'Prints the report based on the data.
      'The RpController properties [ and the data of course ]
      '********************************************************
      Const KS_CURRENTPROCEDURE As String = "PrintPage"
      Dim lf_HeadingFont As Font
      Dim lf_BodyFont As Font
      Dim lb_Black As Brush
      Dim lp_Black1 As Pen
      Dim lo_Data As clsRpTX_StateWageList.RpDataType
      '********************************************************

      'Locals
      Dim lf_LineHeight As Single
      Dim lf_YPos As Single
      Dim lf_XPos(9) As Single
      Dim li_j As Integer
      Dim li_ColCount As Integer
      Dim lf_ColWidth As Single
      Dim ls_Text As String
      Dim lo_SizeF As SizeF
      Dim lf_TextWidth As Single
      Dim lf_MultipleX As Single
      Dim lf_XPosAdjust As Single

      Dim lo_Graphics As Graphics

      ' Without permission the page holds only the heading and the no-permission notice, and it
      ' returns before the brush and pen are created.
      If go_RpController.PermissionOK = False Then
         lf_YPos = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
         clsRpSupport.NoPermission(PArgs, lf_YPos)
         Exit Sub
      End If

      '*****************
      ' Do the variables
      '*****************
      lf_HeadingFont = go_RpController.HeadingFont
      lf_BodyFont = go_RpController.BodyFont
      lb_Black = New SolidBrush(Color.Black)
      lp_Black1 = New Pen(Color.Black)
      lf_TextWidth = lf_HeadingFont.GetHeight(PArgs.Graphics)
      lf_LineHeight = lf_BodyFont.GetHeight(PArgs.Graphics)

      '********************
      ' Do the X coordinates
      '********************
      '0 = left value
      'all others = left value + sum of previous plus growth
      lf_MultipleX = go_RpController.PageWidth / 750  'baseline multiple
      If lf_MultipleX > 1.0F Then lf_MultipleX = 1.0F 'caps the expansion

      ' The number of enabled numeric columns chooses the layout below.
      li_ColCount = 0
      ' Inside this block .Count refers to the report row list.
      With clsRpTX_StateWageList.mo_RpDataAL
         If clsRpTX_StateWageList.mb_IncludeTotal Then
            li_ColCount += 1
         End If
         If clsRpTX_StateWageList.mb_IncludeExcess Then
            li_ColCount += 1
         End If
         If clsRpTX_StateWageList.mb_IncludeSubject Then
            li_ColCount += 1
         End If
         If clsRpTX_StateWageList.mb_IncludeTaxable Then
            li_ColCount += 1
         End If
         If clsRpTX_StateWageList.mb_IncludeExempt Then
            li_ColCount += 1
         End If
         If clsRpTX_StateWageList.mb_IncludeExcessSubject Then
            li_ColCount += 1
         End If
         If clsRpTX_StateWageList.mb_IncludeWeeks Then
            li_ColCount += 1
         End If
         If clsRpTX_StateWageList.mb_IncludeHours Then
            li_ColCount += 1
         End If
         ' XPos(0) is the left edge of SSAN and XPos(1) the left edge of Name, while XPos(2)
         ' onward are right edges of numeric columns. For example, with 2 columns and a multiple
         ' of 0.8, the positions are PageLeft+100, then +80, +240 and +80.
         Select Case li_ColCount
            Case 0
               lf_XPos(0) = go_RpController.PageLeft + (250)
               lf_XPos(1) = lf_XPos(0) + (100 * lf_MultipleX)
            Case 1
               lf_XPos(0) = go_RpController.PageLeft + (150)
               lf_XPos(1) = lf_XPos(0) + (100 * lf_MultipleX)
               lf_XPos(2) = lf_XPos(1) + (300 * lf_MultipleX)
            Case 2
               lf_XPos(0) = go_RpController.PageLeft + (100)
               lf_XPos(1) = lf_XPos(0) + (100 * lf_MultipleX)
               lf_XPos(2) = lf_XPos(1) + (300 * lf_MultipleX)
               lf_XPos(3) = lf_XPos(2) + (100 * lf_MultipleX)
            Case 3
               lf_XPos(0) = go_RpController.PageLeft + (75)
               lf_XPos(1) = lf_XPos(0) + (100 * lf_MultipleX)
               lf_XPos(2) = lf_XPos(1) + (300 * lf_MultipleX)
               lf_XPos(3) = lf_XPos(2) + (100 * lf_MultipleX)
               lf_XPos(4) = lf_XPos(3) + (100 * lf_MultipleX)
            Case 4
               lf_XPos(0) = go_RpController.PageLeft + (30)
               lf_XPos(1) = lf_XPos(0) + (100 * lf_MultipleX)
               lf_XPos(2) = lf_XPos(1) + (300 * lf_MultipleX)
               lf_XPos(3) = lf_XPos(2) + (100 * lf_MultipleX)
               lf_XPos(4) = lf_XPos(3) + (100 * lf_MultipleX)
               lf_XPos(5) = lf_XPos(4) + (100 * lf_MultipleX)
            ' With five to eight columns the page width is split evenly. Name takes 1.5 widths and
            ' the first numeric column 2.5 widths. For example, 5 columns on a width of 700 gives
            ' a width of 87.5, so XPos(1) is PageLeft+131.25 and XPos(2) is 218.75 further. Eight
            ' columns use XPos up to index 9, the array's last slot.
            Case Else
               lf_ColWidth = go_RpController.PageWidth / (li_ColCount + 3)
               lf_XPos(0) = go_RpController.PageLeft
               lf_XPos(1) = lf_XPos(0) + CSng(lf_ColWidth * 1.5)
               lf_XPos(2) = lf_XPos(1) + CSng(lf_ColWidth * 2.5)
               lf_XPos(3) = lf_XPos(2) + lf_ColWidth
               lf_XPos(4) = lf_XPos(3) + lf_ColWidth
               lf_XPos(5) = lf_XPos(4) + lf_ColWidth
               lf_XPos(6) = lf_XPos(5) + lf_ColWidth
               lf_XPos(7) = lf_XPos(6) + lf_ColWidth
               lf_XPos(8) = lf_XPos(7) + lf_ColWidth
               lf_XPos(9) = lf_XPos(8) + lf_ColWidth
         End Select
         ' A call after the last row has printed draws nothing and only frees the brush and pen.
         If go_RpController.PrintIndex > .Count - 1 Then GoTo PROC_EXIT

         '*************
         'Printing Body
         '*************
         'Keep track of the number of pages as you print
         go_RpController.PageNumber += 1
         'Keep track of how many pages there are
         If go_RpController.MeasurePages = True Then
            go_RpController.TotalPages += 1
            go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
         End If
         ' The shared heading routine draws the title block and returns the Y position below it.
         lf_YPos = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)

         'Sub Headings
         lf_YPos += 10
         lo_Graphics = PArgs.Graphics
         ' The identification line appears only on the first page and only when Generate_Final
         ' built one.
         If go_RpController.PageNumber = 1 And Not ms_IdText = "" Then
            lo_Graphics.DrawString(ms_IdText, lf_BodyFont, lb_Black, lf_XPos(0), lf_YPos)
            lf_YPos += lf_LineHeight
            lf_YPos += CSng(lf_LineHeight * 0.3)
         End If
         lo_Graphics.DrawString("SSAN", lf_HeadingFont, lb_Black, lf_XPos(0), lf_YPos)
         lo_Graphics.DrawString("Name", lf_HeadingFont, lb_Black, lf_XPos(1), lf_YPos)
         ' li_j starts at 1 so the first enabled numeric column takes XPos(2), and each later one
         ' takes the next slot in the same order as the body.
         li_j = 1
         If clsRpTX_StateWageList.mb_IncludeTotal Then
            li_j += 1
            ls_Text = "Total"
            lo_SizeF = lo_Graphics.MeasureString(ls_Text, lf_HeadingFont)
            lf_XPosAdjust = lo_SizeF.Width
            ' Subtracting the measured width right-aligns the heading on the column's right edge.
            lo_Graphics.DrawString(ls_Text, lf_HeadingFont, lb_Black, lf_XPos(li_j) - lf_XPosAdjust, lf_YPos)
         End If
         If clsRpTX_StateWageList.mb_IncludeExcess Then
            li_j += 1
            ls_Text = "Excess"
            lo_SizeF = lo_Graphics.MeasureString(ls_Text, lf_HeadingFont)
            lf_XPosAdjust = lo_SizeF.Width
            lo_Graphics.DrawString(ls_Text, lf_HeadingFont, lb_Black, lf_XPos(li_j) - lf_XPosAdjust, lf_YPos)
         End If
         If clsRpTX_StateWageList.mb_IncludeSubject Then
            li_j += 1
            ls_Text = "Subject"
            lo_SizeF = lo_Graphics.MeasureString(ls_Text, lf_HeadingFont)
            lf_XPosAdjust = lo_SizeF.Width
            lo_Graphics.DrawString(ls_Text, lf_HeadingFont, lb_Black, lf_XPos(li_j) - lf_XPosAdjust, lf_YPos)
         End If
         If clsRpTX_StateWageList.mb_IncludeExcessSubject Then
            li_j += 1
            ls_Text = "Excess"
            lo_SizeF = lo_Graphics.MeasureString(ls_Text, lf_HeadingFont)
            lf_XPosAdjust = lo_SizeF.Width
            lo_Graphics.DrawString(ls_Text, lf_HeadingFont, lb_Black, lf_XPos(li_j) - lf_XPosAdjust, lf_YPos)
         End If
         If clsRpTX_StateWageList.mb_IncludeTaxable Then
            li_j += 1
            ls_Text = "Taxable"
            lo_SizeF = lo_Graphics.MeasureString(ls_Text, lf_HeadingFont)
            lf_XPosAdjust = lo_SizeF.Width
            lo_Graphics.DrawString(ls_Text, lf_HeadingFont, lb_Black, lf_XPos(li_j) - lf_XPosAdjust, lf_YPos)
         End If
         If clsRpTX_StateWageList.mb_IncludeExempt Then
            li_j += 1
            ls_Text = "Exempt"
            lo_SizeF = lo_Graphics.MeasureString(ls_Text, lf_HeadingFont)
            lf_XPosAdjust = lo_SizeF.Width
            lo_Graphics.DrawString(ls_Text, lf_HeadingFont, lb_Black, lf_XPos(li_j) - lf_XPosAdjust, lf_YPos)
         End If
         If clsRpTX_StateWageList.mb_IncludeHours Then
            li_j += 1
            ls_Text = "Hours"
            lo_SizeF = lo_Graphics.MeasureString(ls_Text, lf_HeadingFont)
            lf_XPosAdjust = lo_SizeF.Width
            lo_Graphics.DrawString(ls_Text, lf_HeadingFont, lb_Black, lf_XPos(li_j) - lf_XPosAdjust, lf_YPos)
         End If
         If clsRpTX_StateWageList.mb_IncludeWeeks Then
            li_j += 1
            ls_Text = "Weeks"
            lo_SizeF = lo_Graphics.MeasureString(ls_Text, lf_HeadingFont)
            lf_XPosAdjust = lo_SizeF.Width
            lo_Graphics.DrawString(ls_Text, lf_HeadingFont, lb_Black, lf_XPos(li_j) - lf_XPosAdjust, lf_YPos)
         End If

         'Sub Heading Lines
         lf_YPos += lf_LineHeight
         ' Underline lengths are fixed at 80, 120 and 70 units and do not scale with lf_MultipleX.
         lo_Graphics.DrawLine(lp_Black1, lf_XPos(0), lf_YPos, lf_XPos(0) + 80, lf_YPos)
         lo_Graphics.DrawLine(lp_Black1, lf_XPos(1), lf_YPos, lf_XPos(1) + 120, lf_YPos)
         li_j = 1
         If clsRpTX_StateWageList.mb_IncludeTotal Then
            li_j += 1
            lo_Graphics.DrawLine(lp_Black1, lf_XPos(li_j) - 70, lf_YPos, lf_XPos(li_j), lf_YPos)
         End If
         If clsRpTX_StateWageList.mb_IncludeExcess Then
            li_j += 1
            lo_Graphics.DrawLine(lp_Black1, lf_XPos(li_j) - 70, lf_YPos, lf_XPos(li_j), lf_YPos)
         End If
         If clsRpTX_StateWageList.mb_IncludeSubject Then
            li_j += 1
            lo_Graphics.DrawLine(lp_Black1, lf_XPos(li_j) - 70, lf_YPos, lf_XPos(li_j), lf_YPos)
         End If
         If clsRpTX_StateWageList.mb_IncludeExcessSubject Then
            li_j += 1
            lo_Graphics.DrawLine(lp_Black1, lf_XPos(li_j) - 70, lf_YPos, lf_XPos(li_j), lf_YPos)
         End If
         If clsRpTX_StateWageList.mb_IncludeTaxable Then
            li_j += 1
            lo_Graphics.DrawLine(lp_Black1, lf_XPos(li_j) - 70, lf_YPos, lf_XPos(li_j), lf_YPos)
         End If
         If clsRpTX_StateWageList.mb_IncludeExempt Then
            li_j += 1
            lo_Graphics.DrawLine(lp_Black1, lf_XPos(li_j) - 70, lf_YPos, lf_XPos(li_j), lf_YPos)
         End If
         If clsRpTX_StateWageList.mb_IncludeHours Then
            li_j += 1
            lo_Graphics.DrawLine(lp_Black1, lf_XPos(li_j) - 70, lf_YPos, lf_XPos(li_j), lf_YPos)
         End If
         If clsRpTX_StateWageList.mb_IncludeWeeks Then
            li_j += 1
            lo_Graphics.DrawLine(lp_Black1, lf_XPos(li_j) - 70, lf_YPos, lf_XPos(li_j), lf_YPos)
         End If

         ' The gap below the underlines is 0.3 of a line plus spacing - 1 lines. For example, a
         ' line height of 15 and spacing 2 gives 4.5 + 15 = 19.5.
         lf_YPos += CSng(lf_LineHeight * 0.3)
         lf_YPos += CSng(lf_LineHeight * (clsRpTX_StateWageList.mi_LineSpacing - 1))
         '****************
         'Printing the Body
         '****************
         Do While go_RpController.PrintIndex <= clsRpTX_StateWageList.mo_RpDataAL.Count - 1
            lo_Data = DirectCast(clsRpTX_StateWageList.mo_RpDataAL(go_RpController.PrintIndex), clsRpTX_StateWageList.RpDataType)
            lo_Graphics.DrawString(lo_Data.SSAN, lf_BodyFont, lb_Black, lf_XPos(0), lf_YPos)
            ' For the totals row this prints the worker count set by Generate_Final.
            lo_Graphics.DrawString(lo_Data.FormattedName, lf_BodyFont, lb_Black, lf_XPos(1), lf_YPos)
            li_j = 1
            If clsRpTX_StateWageList.mb_IncludeTotal Then
               li_j += 1
               lo_SizeF = lo_Graphics.MeasureString(lo_Data.TotalText, lf_BodyFont)
               lf_XPosAdjust = lo_SizeF.Width
               ' Amount text is right-aligned on the column edge, so the decimal points line up.
               lo_Graphics.DrawString(lo_Data.TotalText, lf_BodyFont, lb_Black, lf_XPos(li_j) - lf_XPosAdjust, lf_YPos)
            End If
            If clsRpTX_StateWageList.mb_IncludeExcess Then
               li_j += 1
               lo_SizeF = lo_Graphics.MeasureString(lo_Data.ExcessText, lf_BodyFont)
               lf_XPosAdjust = lo_SizeF.Width
               lo_Graphics.DrawString(lo_Data.ExcessText, lf_BodyFont, lb_Black, lf_XPos(li_j) - lf_XPosAdjust, lf_YPos)
            End If
            If clsRpTX_StateWageList.mb_IncludeSubject Then
               li_j += 1
               lo_SizeF = lo_Graphics.MeasureString(lo_Data.SubjectText, lf_BodyFont)
               lf_XPosAdjust = lo_SizeF.Width
               lo_Graphics.DrawString(lo_Data.SubjectText, lf_BodyFont, lb_Black, lf_XPos(li_j) - lf_XPosAdjust, lf_YPos)
            End If
            If clsRpTX_StateWageList.mb_IncludeExcessSubject Then
               li_j += 1
               lo_SizeF = lo_Graphics.MeasureString(lo_Data.ExcessSubjectText, lf_BodyFont)
               lf_XPosAdjust = lo_SizeF.Width
               lo_Graphics.DrawString(lo_Data.ExcessSubjectText, lf_BodyFont, lb_Black, lf_XPos(li_j) - lf_XPosAdjust, lf_YPos)
            End If
            If clsRpTX_StateWageList.mb_IncludeTaxable Then
               li_j += 1
               lo_SizeF = lo_Graphics.MeasureString(lo_Data.TaxableText, lf_BodyFont)
               lf_XPosAdjust = lo_SizeF.Width
               lo_Graphics.DrawString(lo_Data.TaxableText, lf_BodyFont, lb_Black, lf_XPos(li_j) - lf_XPosAdjust, lf_YPos)
            End If
            If clsRpTX_StateWageList.mb_IncludeExempt Then
               li_j += 1
               lo_SizeF = lo_Graphics.MeasureString(lo_Data.ExemptText, lf_BodyFont)
               lf_XPosAdjust = lo_SizeF.Width
               lo_Graphics.DrawString(lo_Data.ExemptText, lf_BodyFont, lb_Black, lf_XPos(li_j) - lf_XPosAdjust, lf_YPos)
            End If
            If clsRpTX_StateWageList.mb_IncludeHours Then
               li_j += 1
               lo_SizeF = lo_Graphics.MeasureString(lo_Data.HoursText, lf_BodyFont)
               lf_XPosAdjust = lo_SizeF.Width
               lo_Graphics.DrawString(lo_Data.HoursText, lf_BodyFont, lb_Black, lf_XPos(li_j) - lf_XPosAdjust, lf_YPos)
            End If
            If clsRpTX_StateWageList.mb_IncludeWeeks Then
               li_j += 1
               lo_SizeF = lo_Graphics.MeasureString(lo_Data.WeeksText, lf_BodyFont)
               lf_XPosAdjust = lo_SizeF.Width
               lo_Graphics.DrawString(lo_Data.WeeksText, lf_BodyFont, lb_Black, lf_XPos(li_j) - lf_XPosAdjust, lf_YPos)
            End If

            ' Each row moves down spacing times the line height, for example 30 for a height of 15
            ' and spacing 2.
            lf_YPos += (lf_LineHeight * clsRpTX_StateWageList.mi_LineSpacing)
            ' Advanced before the page-full check so the next page starts at the following row.
            go_RpController.PrintIndex += 1
            ' A page is full once Y passes 85 units above the page bottom.
            If lf_YPos > go_RpController.PageBottom - 85 Then
               'Check for Last Page
               If go_RpController.MeasurePages = False AndAlso go_RpController.PrintIndex > go_RpController(go_RpController.ToPage) Then
                  PArgs.HasMorePages = False
                  Exit Do
               Else
                  PArgs.HasMorePages = True
                  Exit Do
               End If
            End If
         Loop
      End With

' Reached both after normal printing and when no rows remain.
PROC_EXIT:
      lb_Black.Dispose()
      lp_Black1.Dispose()

   End Sub

   ''' <summary>
   ''' Shows the report-to-file form modally; this method itself writes nothing.
   ''' </summary>
   Public Shared Sub SendToFile()

      Dim lo_Form As New frmRpToFile
      lo_Form.ShowDialog()

   End Sub

   ''' <summary>
   ''' Writes the prepared rows to the file named by clsRpFile, with optional heading, quotes and
   ''' totals row. It expects Generate_Final to have filled the Text fields and column flags.
   ''' </summary>
   Public Shared Sub SendToFile_Text()

      Const KS_MRTE As String = "SendToFileText"
      '********************************************************
      Dim li_RowIndex As Integer
      Dim lo_File As System.IO.StreamWriter
      Dim lo_RpFile As clsRpFile
      Dim ls_Delimiter As String
      Dim ls_Quote As String
      Dim li_LastIndex As Integer
      Dim lo_Data As clsRpTX_StateWageList.RpDataType
      Dim ls_Message As String
      '********************************************************

      lo_RpFile = New clsRpFile(go_RpController.Identifier)
      With lo_RpFile

         'Determine the Quote
         If .OptionQuotes = True Then
            ' When quoting is on, each field is wrapped in double quotes; field contents are
            ' written as they are.
            ls_Quote = """"
         Else
            ls_Quote = ""
         End If

         Select Case .Delimiter
            Case cEnumB.RpDelimiter.Tab
               ls_Delimiter = vbTab
            Case cEnumB.RpDelimiter.Comma
               ls_Delimiter = ","
            Case cEnumB.RpDelimiter.Semicolon
               ls_Delimiter = ";"
            Case cEnumB.RpDelimiter.Space
               ls_Delimiter = " "
            ' A delimiter value not listed here gives an empty delimiter, so fields run together.
            Case Else
               ls_Delimiter = ""
         End Select

         ' StreamWriter with a path creates the file or overwrites an existing one.
         lo_File = New System.IO.StreamWriter(.FileSpec)

         '********************
         ' Identifying Heading
         '********************
         If lo_RpFile.OptionHeading Then

            lo_File.Write(ls_Quote)
            lo_File.Write("SSAN")
            lo_File.Write(ls_Quote)
            lo_File.Write(ls_Delimiter)
            lo_File.Write(ls_Quote)
            lo_File.Write("Name")
            lo_File.Write(ls_Quote)
            If mb_IncludeTotal Then
               lo_File.Write(ls_Delimiter)
               lo_File.Write(ls_Quote)
               lo_File.Write("Total")
               lo_File.Write(ls_Quote)
            End If
            If mb_IncludeExcess Then
               lo_File.Write(ls_Delimiter)
               lo_File.Write(ls_Quote)
               lo_File.Write("Excess")
               lo_File.Write(ls_Quote)
            End If
            If mb_IncludeSubject Then
               lo_File.Write(ls_Delimiter)
               lo_File.Write(ls_Quote)
               lo_File.Write("Subject")
               lo_File.Write(ls_Quote)
            End If
            If mb_IncludeExcessSubject Then
               lo_File.Write(ls_Delimiter)
               lo_File.Write(ls_Quote)
               lo_File.Write("Excess")
               lo_File.Write(ls_Quote)
            End If
            If mb_IncludeTaxable Then
               lo_File.Write(ls_Delimiter)
               lo_File.Write(ls_Quote)
               lo_File.Write("Taxable")
               lo_File.Write(ls_Quote)
            End If
            If mb_IncludeExempt Then
               lo_File.Write(ls_Delimiter)
               lo_File.Write(ls_Quote)
               lo_File.Write("Exempt")
               lo_File.Write(ls_Quote)
            End If
            If mb_IncludeHours Then
               lo_File.Write(ls_Delimiter)
               lo_File.Write(ls_Quote)
               lo_File.Write("Hours")
               lo_File.Write(ls_Quote)
            End If
            If mb_IncludeWeeks Then
               lo_File.Write(ls_Delimiter)
               lo_File.Write(ls_Quote)
               lo_File.Write("Weeks")
               lo_File.Write(ls_Quote)
            End If
            lo_File.WriteLine("")

         End If
         '**************
         ' Identify Size
         '**************
         If lo_RpFile.OptionTotals = True Then
            If mo_RpDataAL.Count = 0 Then
               li_LastIndex = 0
            Else
               li_LastIndex = mo_RpDataAL.Count - 1
            End If
         Else
            ' A count of 1 means only the totals row exists, so without totals there is nothing to
            ' write.
            If mo_RpDataAL.Count = 1 Then
               GoTo PROC_EXIT
            Else
               li_LastIndex = mo_RpDataAL.Count - 2
            End If
         End If
         '********
         ' The body
         '********
         For li_RowIndex = 0 To li_LastIndex

            lo_Data = DirectCast(mo_RpDataAL(li_RowIndex), clsRpTX_StateWageList.RpDataType)

            lo_File.Write(ls_Quote)
            lo_File.Write(lo_Data.SSAN)
            lo_File.Write(ls_Quote)
            lo_File.Write(ls_Delimiter)
            lo_File.Write(ls_Quote)
            lo_File.Write(lo_Data.FormattedName)
            lo_File.Write(ls_Quote)

            If mb_IncludeTotal Then
               lo_File.Write(ls_Delimiter)
               lo_File.Write(ls_Quote)
               lo_File.Write(lo_Data.TotalText)
               lo_File.Write(ls_Quote)
            End If
            If mb_IncludeExcess Then
               lo_File.Write(ls_Delimiter)
               lo_File.Write(ls_Quote)
               lo_File.Write(lo_Data.ExcessText)
               lo_File.Write(ls_Quote)
            End If
            If mb_IncludeSubject Then
               lo_File.Write(ls_Delimiter)
               lo_File.Write(ls_Quote)
               lo_File.Write(lo_Data.SubjectText)
               lo_File.Write(ls_Quote)
            End If
            If mb_IncludeExcessSubject Then
               lo_File.Write(ls_Delimiter)
               lo_File.Write(ls_Quote)
               lo_File.Write(lo_Data.ExcessSubjectText)
               lo_File.Write(ls_Quote)
            End If
            If mb_IncludeTaxable Then
               lo_File.Write(ls_Delimiter)
               lo_File.Write(ls_Quote)
               lo_File.Write(lo_Data.TaxableText)
               lo_File.Write(ls_Quote)
            End If
            If mb_IncludeExempt Then
               lo_File.Write(ls_Delimiter)
               lo_File.Write(ls_Quote)
               lo_File.Write(lo_Data.ExemptText)
               lo_File.Write(ls_Quote)
            End If
            If mb_IncludeHours Then
               lo_File.Write(ls_Delimiter)
               lo_File.Write(ls_Quote)
               lo_File.Write(lo_Data.HoursText)
               lo_File.Write(ls_Quote)
            End If
            If mb_IncludeWeeks Then
               lo_File.Write(ls_Delimiter)
               lo_File.Write(ls_Quote)
               lo_File.Write(lo_Data.WeeksText)
               lo_File.Write(ls_Quote)
            End If
            lo_File.WriteLine("")

         Next li_RowIndex
      End With
' The file is closed and the success message is shown on every path through here, including when
' no body rows were written.
PROC_EXIT:

      lo_File.Close()
      ls_Message = "The report file has been created successfully."
      MessageBox.Show(ls_Message, "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)

   End Sub

   ''' <summary>
   ''' IComparer for ArrayList.Sort that orders report rows by the key named in ms_Property.
   ''' </summary>
   Private Class RpData_Sort
      Implements System.Collections.IComparer

      Private ms_Property As String

      Public Sub New(ByVal as_Property As String)

         ms_Property = as_Property

      End Sub

      ''' <summary>
      ''' Name keys are concatenated without separators and compared as whole strings; ListPosition
      ''' is compared numerically. A property name matching no case leaves Compare at its default 0,
      ''' so all rows compare equal.
      ''' </summary>
      Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
                      Implements System.Collections.IComparer.Compare
         '****************************************
         'Purpose: Determines how two items compare
         'Note:    ms_Property string
         'Called By: ArrayList().Sort
         'Effects: Controls how two items are sorted
         '****************************************
         Dim lo_X As clsRpTX_StateWageList.RpDataType = DirectCast(x, clsRpTX_StateWageList.RpDataType)
         Dim lo_Y As clsRpTX_StateWageList.RpDataType = DirectCast(y, clsRpTX_StateWageList.RpDataType)

         Select Case ms_Property
            Case "ByLastName"
               ' Last name first, then first and middle name, decide the order when the last names
               ' are equal.
               If lo_X.LastName & lo_X.FirstName & lo_X.MiddleName _
               < lo_Y.LastName & lo_Y.FirstName & lo_Y.MiddleName Then
                  Compare = -1
               ElseIf lo_X.LastName & lo_X.FirstName & lo_X.MiddleName _
               = lo_Y.LastName & lo_Y.FirstName & lo_Y.MiddleName Then
                  Compare = 0
               Else
                  Compare = 1
               End If
            Case "ByFirstName"
               If lo_X.FirstName & lo_X.LastName & lo_X.MiddleName _
               < lo_Y.FirstName & lo_Y.LastName & lo_Y.MiddleName Then
                  Compare = -1
               ElseIf lo_X.FirstName & lo_X.LastName & lo_X.MiddleName _
               = lo_Y.FirstName & lo_Y.LastName & lo_Y.MiddleName Then
                  Compare = 0
               Else
                  Compare = 1
               End If
            Case "BySSAN"
               ' SSAN values are compared as strings, so character order decides the result rather
               ' than numeric value.
               If lo_X.SSAN _
               < lo_Y.SSAN Then
                  Compare = -1
               ElseIf lo_X.SSAN _
               = lo_Y.SSAN Then
                  Compare = 0
               Else
                  Compare = 1
               End If
            Case "ByListPosition"
               If lo_X.ListPosition < lo_Y.ListPosition Then
                  Compare = -1
               ElseIf lo_X.ListPosition = lo_Y.ListPosition Then
                  Compare = 0
               Else
                  Compare = 1
               End If
         End Select

      End Function
   End Class
End Class
