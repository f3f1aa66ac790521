' Reads one wage-report output file into memory as raw fixed-width records, then renders those
' records page by page as a readable journal through System.Drawing printing. Generate must run
' before any page is printed: it stores the controller, resets the page counters, builds the file
' path from settings according to the report identifier, and fills the shared record list.
' PrintPage is then called once per page. It walks the list from the controller's PrintIndex,
' estimates each record's height to decide where a page ends, and hands each record to a formatter
' chosen by identifier and record prefix. Every formatter takes the same arguments and returns the
' Y position below what it drew, so the page loop simply threads that value from one record to the
' next.
Option Strict Off
Option Explicit On

Imports System.IO
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnumR

''' <summary>
''' The class holds no instance state. Both fields are Shared, so the records loaded by the last
''' Generate call are the ones every later PrintPage call sees, and a new Generate replaces them for
''' the whole process.
''' </summary>
Public Class clsRpMC_MMJournal

  ''' <summary>
  ''' Raw records in file order, one String per record, filled only by Generate and read only by
  ''' PrintPage, which indexes it with mo_RpCtrl.PrintIndex. ArrayList items come back as Object;
  ''' with Option Strict Off, the assignment to a String local converts them at run time.
  ''' </summary>
  Private Shared mo_LineAL As ArrayList
  ''' <summary>
  ''' Controller saved by Generate and used by PrintPage for fonts, page bounds, permission and the
  ''' resume index. Some lookups still go through the global go_RpController instead, so both must
  ''' describe the same report while a journal prints.
  ''' </summary>
  Private Shared mo_RpCtrl As clsRpController
  '=============================================================================
  '=============================================================================
  Friend Shared Sub Generate(ByVal ao_RpCtrl As clsRpController)
    ' By inserting this variable as an argument, the variable MUST be initialized, after calling the class,
    ' But, more importantly, it prevents passing an old version of an object to the print process.
    mo_RpCtrl = ao_RpCtrl
    ' Generate does not print anything. It resets the counters, works out the path, and loads the
    ' file into mo_LineAL. The counters start at zero because PrintPage adds one to each on every
    ' page; without the reset, a second print would continue the previous numbering. PrintIndex is
    ' not touched here, so whatever calls Generate must set the starting record before printing
    ' begins.
    mo_RpCtrl.PageNumber = 0
    mo_RpCtrl.TotalPages = 0

    ' A fresh list on every call, so records from a previous journal are never mixed into this
    ' one.
    mo_LineAL = New ArrayList

    ' Left unassigned on purpose. If the StreamReader constructor throws, lo_File is still
    ' Nothing, and the Catch block checks for that before closing.
    Dim lo_File As StreamReader
    ' Base folder taken from the "Disk Drive" setting, default "A:\". The per-report file names
    ' below are joined to it by plain concatenation, so the setting must end with a path
    ' separator: "C:\Out\" plus "W2REPORT" gives "C:\Out\W2REPORT", while "C:\Out" would give
    ' "C:\OutW2REPORT".
    Dim ls_FileName As String = go_Program.GetSetting("Mag Media Submitter", "Disk Drive", "A:\")
    Dim ls_TempName As String
    ' Buffer for fixed-length Illinois records; it is re-dimensioned for every record inside the
    ' read loop.
    Dim lc_1row() As Char
    ' Buffer for fixed-length records when the controller's MiscText is "AL"; like lc_1row, it is
    ' re-dimensioned per record.
    Dim lc_2row() As Char
    ' The path is chosen from the global controller's Identifier, not from ao_RpCtrl. Most cases
    ' append a per-state setting whose default is the literal file name shown, so a saved setting
    ' always overrides that default.
    Select Case go_RpController.Identifier
      Case RpIdentifier.Alabama_Monthly_Wage_Report
        ' This case reads the same "File Name" key and default as Case Else, so the two always
        ' resolve to the same name.
        ls_FileName &= go_Program.GetSetting("Mag Media Submitter", "File Name", "W2REPORT")
      Case RpIdentifier.Alabama_Magnetic_Filing
        ls_FileName &= go_Program.GetSetting("Mag Media Submitter", "AL UI File Name", "ALAWAGES")
      Case RpIdentifier.Arizona_Magnetic_Filing
        ls_FileName &= go_Program.GetSetting("Mag Media Submitter", "AZ UI File Name", "W2REPORT")
      Case RpIdentifier.District_of_Columbia_Magnetic_Filing
        ls_FileName &= go_Program.GetSetting("Mag Media Submitter", "DC UI File Name", "DCWAGE.TXT")
      Case RpIdentifier.California
        ls_FileName &= go_Program.GetSetting("Mag Media Submitter", "CA File Name", "MMREF")
      Case RpIdentifier.Florida_W2_Wage_Report
        ls_FileName &= go_Program.GetSetting("Mag Media Submitter", "FL File Name", "W2REPORT.txt")
      Case RpIdentifier.Georgia_Magnetic_Filing
        ' Georgia is the only case that replaces the path (= instead of &=). It ignores the Disk
        ' Drive setting and always reads UIWAGES.TXT from the persisted common folder.
        ls_FileName = go_Program.Persisted.JETCommonFolder & "\UIWAGES.TXT"
      Case RpIdentifier.Iowa_Magnetic_Filing
        ls_FileName &= go_Program.GetSetting("Mag Media Submitter", "IA UI File Name", "UIWAGES.TXT")
      Case RpIdentifier.Illinois_Magnetic_Filing
        ' The Illinois UI account from clsCoState is trimmed and stripped of dashes before it
        ' becomes part of the default file name.
        Dim ls_UIAccount As String = clsCoState.GetAccountUI("IL").Trim().Replace("-", "")
        ' The account part is capped at seven characters. For example, "12-34567-8" becomes
        ' "12345678" after dash removal, then "1234567" after the cut; shorter accounts are kept
        ' whole.
        If ls_UIAccount.Length > 7 Then
          ls_UIAccount = ls_UIAccount.Substring(0, 7)
        End If
        ' The default name is "L", the account, a dot, and the last two characters of DateEnd's
        ' four-digit year text. The quarter digit is appended on the next line.
        ls_TempName = "L" & ls_UIAccount & "." & go_RpController.DateEnd.Year.ToString.Substring(2, 2)
        ' The + binds tighter than &=, so one is added to cGen.Quarter's numeric result before the
        ' text is appended. If Quarter returns 2, the name gains the digit "3".
        ls_TempName &= cGen.Quarter(go_RpController.DateEnd) + 1
        ' The computed Illinois name is only the default; a saved "IL UI File Name" setting
        ' replaces it entirely.
        ls_FileName &= go_Program.GetSetting("Mag Media Submitter", "IL UI File Name", ls_TempName)
      Case RpIdentifier.Kentucky_Magnetic_Filing
        ls_FileName &= go_Program.GetSetting("Mag Media Submitter", "KY UI File Name", "UIWAGES.TXT")
      Case RpIdentifier.Massachusetts_Magnetic_Filing
        ls_FileName &= go_Program.GetSetting("Mag Media Submitter", "MA UI File Name", "QTRWAGE.TXT")
      Case RpIdentifier.Maryland_Magnetic_Filing
        ls_FileName &= go_Program.GetSetting("Mag Media Submitter", "MD UI File Name", "UIWAGES.txt")
      Case RpIdentifier.Michigan_Magnetic_Filing
        ls_FileName &= go_Program.GetSetting("Mag Media Submitter", "MI UI File Name", "UIA1017.txt")
      Case RpIdentifier.Minnesota_W2_Wage_Report
        ls_FileName &= go_Program.GetSetting("Mag Media Submitter", "MN UI File Name", "W2REPORT.txt")
      Case RpIdentifier.Missouri_Magnetic_Filing
        ls_FileName &= go_Program.GetSetting("Mag Media Submitter", "MO UI File Name", "UIWAGE.txt")
      Case RpIdentifier.North_Carolina_Magnetic_Filing
        ls_FileName &= go_Program.GetSetting("Mag Media Submitter", "NC UI File Name", "W2REPORT")
      Case RpIdentifier.New_Jersey_Magnetic_Filing
        ' New Jersey's default name embeds the value stored under "NJ Magnetic Authorization".
        ls_TempName = go_Program.GetSetting("Mag Media Submitter", "NJ Magnetic Authorization", "")
        ' Wraps the authorization value as "WR" + value + ".TXT"; a value of 0123, for example,
        ' gives WR0123.TXT.
        ls_TempName = "WR" & ls_TempName & ".TXT"
        ' As with Illinois, a saved "NJ UI File Name" setting takes priority over the name built
        ' above.
        ls_FileName &= go_Program.GetSetting("Mag Media Submitter", "NJ UI File Name", ls_TempName)
      Case RpIdentifier.New_York_W2_Wage_Report
        ls_FileName &= go_Program.GetSetting("Mag Media Submitter", "NY File Name", "NYWRFED.RPT")
      Case RpIdentifier.Ohio_Magnetic_Filing
        ls_FileName &= go_Program.GetSetting("Mag Media Submitter", "OH UI File Name", "UIWAGE.TXT")
      Case RpIdentifier.Oklahoma_W2_Magnetic_Wage_Report
        ls_FileName &= go_Program.GetSetting("Mag Media Submitter", "OK UI File Name", "W2REPORT")
      Case RpIdentifier.Pennsylvania_Magnetic_Filing
        ls_FileName &= go_Program.GetSetting("Mag Media Submitter", "PA UI File Name", "PAWAGES.DAT")
      Case RpIdentifier.South_Carolina_W2_Magnetic_Media_Report
        ls_FileName &= go_Program.GetSetting("Mag Media Submitter", "SC UI File Name", "SCReport")
      Case RpIdentifier.Tennessee_Magnetic_Filing
        ls_FileName &= go_Program.GetSetting("Mag Media Submitter", "TN UI File Name", "UIWAGE.TXT")
      Case RpIdentifier.Texas_UI_Wage_Report
        ls_FileName &= go_Program.GetSetting("Mag Media Submitter", "TX UI File Name", "TWCWAGES.ICE")
      Case RpIdentifier.Iowa_Magnetic_Filing_UI
        ' The Iowa UI name has no setting and cannot be overridden. Because + binds tighter than
        ' &, Quarter + 1 is computed first: if Quarter returns 1 and go_Program.Year is Y, the
        ' name is "ICESAWA 2_Y.ica", with the space kept.
        ls_TempName = "ICESAWA " & cGen.Quarter(go_RpController.DateEnd) + 1 & "_" & go_Program.Year & ".ica"
        ls_FileName &= ls_TempName
      ' Any identifier not listed, including the MMREF-style reports handled by PrintPage's Case
      ' Else, reads the general "File Name" setting.
      Case Else
        ls_FileName &= go_Program.GetSetting("Mag Media Submitter", "File Name", "W2REPORT")
    End Select
    ' Every exception in opening or reading is swallowed. A missing file or unready drive leaves
    ' mo_LineAL empty, so PrintPage prints only the heading. A failure partway through keeps the
    ' records read before it.
    Try
      lo_File = New StreamReader(ls_FileName)
      ' Peek returns -1 at end of stream, so the loop reads until the file is exhausted, whatever
      ' reading mode is chosen below.
      Do While lo_File.Peek >= 0
        ' The reading mode is chosen again for each record, but the identifier cannot change
        ' inside the loop, so the whole file is read one way.
        Select Case go_RpController.Identifier
          Case RpIdentifier.Illinois_Magnetic_Filing
            ' ReDim (276) makes a fresh 277-slot array filled with null characters for each
            ' record. Read copies at most 276 characters into it, and the slots that are not
            ' filled stay null.
            ReDim lc_1row(276)
            ' Illinois records are taken as fixed-size blocks, not lines. Any line-break
            ' characters in the file stay inside the blocks, so records line up only if the file
            ' holds them back to back. Read's returned count is ignored; a short final block is
            ' padded by the null slots.
            lo_File.Read(lc_1row, 0, 276)
            ' The String built from the array always includes every slot, so each stored Illinois
            ' record is 277 characters long whatever Read returned.
            mo_LineAL.Add(New String(lc_1row))
          Case Else
            ' This check uses the argument ao_RpCtrl rather than the global controller. When
            ' MiscText is "AL", the file is split into 512-character blocks held in 513-slot
            ' arrays, with the same null padding as the Illinois branch.
            If ao_RpCtrl.MiscText = "AL" Then
              ReDim lc_2row(512)
              lo_File.Read(lc_2row, 0, 512)
              mo_LineAL.Add(New String(lc_2row))
            Else
              ' Everything else is read line by line. ReadLine strips the terminator, so the
              ' stored record starts at offset 0 with its record-type letters, which PrintPage
              ' relies on.
              mo_LineAL.Add(lo_File.ReadLine)
            End If
        End Select
      Loop
      ' Closed only on the success path; the Catch block closes the reader when an exception
      ' interrupts the loop.
      lo_File.Close()
    Catch lo_Ex As Exception
      ' Guarded because the reader is still Nothing when the constructor itself threw.
      If lo_File IsNot Nothing Then lo_File.Close()
    End Try
  End Sub
  '--------------------------------------------------------------------------------
  ' Description:
  '   Print_Page does nothing related to printing, its purpose is to control:
  '   When to terminate printing after a given page or page ranges,
  '   the print position on the page, and/or
  '   Call the page composing object, to insert text, etc, into the page.
  '--------------------------------------------------------------------------------
  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

    ' Line heights are held as Integer, so GetHeight's Single result is rounded to whole units
    ' under Option Strict Off. Every vertical step on the page is a multiple of these rounded
    ' values.
    Dim ll_HeaderLineHeight As Integer
    Dim ll_BodyLineHeight As Integer
    Dim lo_HeaderFont As Font
    Dim lo_BodyFont As Font
    Dim lo_Brush As Brush

    ' Tab stops. Only slots 0–2 (the label layout) and 11–16 (the amount grid) are assigned below;
    ' slots 3–10 stay 0 and no formatter reads them.
    Dim lla_Column(16) As Single  ' Tab Positional array

    Dim ll_VPos As Single

    ' Without permission, the page shows only the heading and a no-permission notice. HasMorePages
    ' keeps its default of False, so printing stops after this one page, and the page counters are
    ' not advanced.
    If mo_RpCtrl.PermissionOK = False Then
      ll_VPos = clsRpSupport.Heading(PArgs, mo_RpCtrl, go_Company.Name, mo_RpCtrl.Title, mo_RpCtrl.DateString)
      clsRpSupport.NoPermission(PArgs, ll_VPos)
      Exit Sub
    End If

    ' Fonts belong to the controller and are used as is. This method disposes only the brush and
    ' pen it creates itself.
    lo_HeaderFont = mo_RpCtrl.HeadingFont
    lo_BodyFont = mo_RpCtrl.BodyFont
    ' A new brush for every page; it is disposed at the end of the method and passed to every
    ' formatter for all text.
    lo_Brush = New SolidBrush(Color.Black)
    Dim lo_Pen As Pen = New Pen(Color.Black)

    ' The header height is computed but not used below; body height drives both the page-break
    ' test and the blank line after the heading.
    ll_HeaderLineHeight = lo_HeaderFont.GetHeight(PArgs.Graphics)
    ll_BodyLineHeight = lo_BodyFont.GetHeight(PArgs.Graphics)

    ' Horizontal scale: page width divided by a 750-unit reference. A 600-unit page gives 0.8, so
    ' the 100-unit gap between columns 0 and 1 shrinks to 80.
    Dim lr_PageWidthFactor As Single = mo_RpCtrl.PageWidth / 750

    ' Capped at 1, so pages wider than 750 units keep the reference spacing instead of stretching
    ' it.
    If lr_PageWidthFactor > 1 Then
      lr_PageWidthFactor = 1.0
    End If

    ' With a factor of 1 and PageLeft 50, the label layout is 50, 150 and 300: record name at
    ' column 0, field label at column 1, value at column 2.
    lla_Column(0) = mo_RpCtrl.PageLeft
    lla_Column(1) = lla_Column(0) + (100 * lr_PageWidthFactor)
    lla_Column(2) = lla_Column(1) + (150 * lr_PageWidthFactor)

    ' The amount grid is three label/value pairs. With factor 1 and PageLeft 50, labels sit at
    ' 150, 360 and 570, and values are right-aligned against 330, 540 and 750. The 30-unit gaps
    ' separate one value's right edge from the next label.
    lla_Column(11) = lla_Column(1)
    lla_Column(12) = lla_Column(11) + (180 * lr_PageWidthFactor)
    lla_Column(13) = lla_Column(12) + (30 * lr_PageWidthFactor)
    lla_Column(14) = lla_Column(13) + (180 * lr_PageWidthFactor)
    lla_Column(15) = lla_Column(14) + (30 * lr_PageWidthFactor)
    lla_Column(16) = lla_Column(15) + (180 * lr_PageWidthFactor)

    ' Both counters rise once per printed page. Generate zeroes them, so after a full print they
    ' equal the number of pages.
    mo_RpCtrl.PageNumber += 1
    mo_RpCtrl.TotalPages += 1

    ' Heading returns the Y just below the heading; the body starts one blank body line lower.
    ll_VPos = clsRpSupport.Heading(PArgs, mo_RpCtrl, mo_RpCtrl.Title, go_RpController.Title, go_RpController.DateString)

    ll_VPos += ll_BodyLineHeight
    ' Set before the loop so the last page, where every remaining record fits, ends the print job.
    PArgs.HasMorePages = False
    Dim li_TestLine As Single
    ' PrintIndex is the resume point between calls. It stays on the first record not yet printed,
    ' so the next PrintPage call continues from there.
    Do While mo_RpCtrl.PrintIndex <= mo_LineAL.Count - 1
      ' Every record must be at least two characters long, and California's at least three.
      ' Shorter ones, such as a blank line read by ReadLine, make Substring throw, and nothing in
      ' this method catches that.
      Dim ls_FileLine As String = mo_LineAL.Item(mo_RpCtrl.PrintIndex)
      ' First pass: estimate the record's height in body lines from its prefix, without drawing.
      ' Identifiers not listed here, including Illinois and California, fall to Case Else's
      ' two-letter table; so a California "RST" record is counted as "RS", 12 lines.
      Select Case go_RpController.Identifier
        Case RpIdentifier.Alabama_Magnetic_Filing
          Select Case ls_FileLine.Substring(0, 1)
            Case "A"
              li_TestLine = 5
            Case "B"
              li_TestLine = 3
            Case "E"
              li_TestLine = 5
            Case "S"
              li_TestLine = 6
            Case "T"
              li_TestLine = 2
            Case "F"
              li_TestLine = 1
            Case Else
              li_TestLine = 2
          End Select
        ' Arizona records are sized only by their two-letter prefix; any prefix other than RS
        ' counts as two lines.
        Case RpIdentifier.Arizona_Magnetic_Filing
          Select Case ls_FileLine.Substring(0, 2)
            Case "RS"
              li_TestLine = 12
            Case "RF"
              li_TestLine = 2
            Case Else
              li_TestLine = 2
          End Select
        Case RpIdentifier.Florida_W2_Wage_Report
          Select Case ls_FileLine.Substring(0, 2)
            Case "RA"
              li_TestLine = 13
            Case "RE"
              li_TestLine = 6
            Case "RW"
              li_TestLine = 12
            Case "RO"
              li_TestLine = 4
            Case "RS"
              li_TestLine = 12
            Case "RT"
              li_TestLine = 4
            Case "RU"
              li_TestLine = 4
            Case "RF"
              li_TestLine = 2
            Case Else
              li_TestLine = 2
          End Select
        ' Georgia reserves six lines whatever the prefix, matching both of its formatters, each of
        ' which ends six lines below its start.
        Case RpIdentifier.Georgia_Magnetic_Filing
          Select Case ls_FileLine.Substring(0, 1)
            Case "N"
              li_TestLine = 6
            Case Else
              li_TestLine = 6
          End Select
        Case RpIdentifier.Iowa_Magnetic_Filing
          Select Case ls_FileLine.Substring(0, 1)
            Case "A"
              li_TestLine = 5
            Case "B"
              li_TestLine = 3
            Case "E"
              li_TestLine = 5
            Case "S"
              li_TestLine = 7
            Case "T"
              li_TestLine = 5
            Case "F"
              li_TestLine = 5
            Case Else
              li_TestLine = 5
          End Select
        Case RpIdentifier.Kentucky_Magnetic_Filing
          Select Case ls_FileLine.Substring(0, 1)
            Case "A"
              li_TestLine = 11
            Case "E"
              li_TestLine = 4
            Case "S"
              li_TestLine = 7
            Case "T"
              li_TestLine = 3
            Case Else
              li_TestLine = 2
          End Select
        Case RpIdentifier.Michigan_Magnetic_Filing
          Select Case ls_FileLine.Substring(0, 1)
            Case "E"
              li_TestLine = 5
            Case "S"
              li_TestLine = 7
            Case Else
              li_TestLine = 2
          End Select
        ' North Carolina is checked on the single letter "N" first, and only then on the MMREF
        ' two-letter prefixes, in the same order the drawing pass uses.
        Case RpIdentifier.North_Carolina_Magnetic_Filing
          If ls_FileLine.Substring(0, 1) = "N" Then
            li_TestLine = 7
          Else
            Select Case ls_FileLine.Substring(0, 2)
              Case "RA"
                li_TestLine = 13
              Case "RE"
                li_TestLine = 6
              Case "RW"
                li_TestLine = 12
              Case "RO"
                li_TestLine = 4
              Case "RS"
                li_TestLine = 12
              Case "RT"
                li_TestLine = 8
              Case "RU"
                li_TestLine = 4
              Case "RF"
                li_TestLine = 2
              Case Else
                li_TestLine = 2
            End Select
          End If
        Case RpIdentifier.New_Jersey_Magnetic_Filing
          Select Case ls_FileLine.Substring(0, 1)
            Case "M"
              li_TestLine = 10
            Case "B"
              li_TestLine = 5
            Case Else
              li_TestLine = 2
          End Select
        ' These five identifiers share one ICESA-style table. Iowa_Magnetic_Filing has its own
        ' table above but is drawn by the same ICESA formatters below.
        Case RpIdentifier.District_of_Columbia_Magnetic_Filing, RpIdentifier.Missouri_Magnetic_Filing, RpIdentifier.Ohio_Magnetic_Filing, RpIdentifier.Texas_UI_Wage_Report, RpIdentifier.Iowa_Magnetic_Filing_UI
          Select Case ls_FileLine.Substring(0, 1)
            Case "A"
              li_TestLine = 6
            Case "B"
              li_TestLine = 4
            Case "E"
              li_TestLine = 6
            Case "S"
              li_TestLine = 8
            Case "T"
              li_TestLine = 6
            Case "F"
              li_TestLine = 6
            Case Else
              li_TestLine = 2
          End Select
        Case RpIdentifier.Massachusetts_Magnetic_Filing, RpIdentifier.Tennessee_Magnetic_Filing
          Select Case ls_FileLine.Substring(0, 1)
            Case "A"
              li_TestLine = 6
            Case "E"
              li_TestLine = 6
            Case "S"
              li_TestLine = 6
            Case "T"
              li_TestLine = 3
            Case "F"
              li_TestLine = 4
            Case Else
              li_TestLine = 2
          End Select
        Case RpIdentifier.Oklahoma_W2_Magnetic_Wage_Report
          Select Case ls_FileLine.Substring(0, 1)
            Case "E"
              li_TestLine = 5
            Case "S"
              li_TestLine = 4
            Case Else
              li_TestLine = 2
          End Select
        Case RpIdentifier.Pennsylvania_Magnetic_Filing
          Select Case ls_FileLine.Substring(0, 1)
            Case "B"
              li_TestLine = 3
            Case "E"
              li_TestLine = 5
            Case "S"
              li_TestLine = 6
            Case "T"
              li_TestLine = 2
            Case Else
              li_TestLine = 2
          End Select
        ' South Carolina's RT count (2) differs from the general table's 8 because Print_MMREF_RT
        ' draws only one row for this identifier.
        Case RpIdentifier.South_Carolina_W2_Magnetic_Media_Report
          Select Case ls_FileLine.Substring(0, 2)
            Case "RA"
              li_TestLine = 13
            Case "RE"
              li_TestLine = 6
            Case "RS"
              li_TestLine = 12
            Case "RT"
              li_TestLine = 2
            Case "RF"
              li_TestLine = 2
            Case Else
              li_TestLine = 2
          End Select
        ' The general table covers every identifier not listed above. An unknown prefix counts as
        ' two lines, which is also what triggers page breaks for records that the drawing pass
        ' skips.
        Case Else
          Select Case ls_FileLine.Substring(0, 2)
            Case "RA"
              li_TestLine = 13
            Case "RE"
              li_TestLine = 6
            Case "RW"
              li_TestLine = 12
            Case "RO"
              li_TestLine = 4
            Case "RS"
              li_TestLine = 12
            Case "RT"
              li_TestLine = 8
            Case "RU"
              li_TestLine = 4
            Case "RF"
              li_TestLine = 2
            Case Else
              li_TestLine = 2
          End Select
      End Select
      ' Lines become page units. With a 16-unit body line, an RW record's 12 lines reserve 192
      ' units.
      li_TestLine *= ll_BodyLineHeight
      ' The bottom 50 units are kept free. With PageBottom 1100, a record needing 192 units
      ' starting at Y 900 fails, since 1092 > 1050, and moves to the next page. The test only
      ' holds if the counts above cover what each formatter actually draws.
      If ll_VPos + li_TestLine > mo_RpCtrl.PageBottom - 50 Then
        ' Leaves the loop without advancing PrintIndex, so the record that did not fit is the
        ' first one drawn on the next page.
        PArgs.HasMorePages = True
        Exit Do
      End If
      ' Second pass: draw the record. Each formatter returns the Y below its output, which becomes
      ' the start for the next record. A prefix with no case here draws nothing and leaves Y
      ' unchanged, but still advances PrintIndex.
      Select Case go_RpController.Identifier
        Case RpIdentifier.Alabama_Magnetic_Filing
          Select Case ls_FileLine.Substring(0, 1)
            Case "A"
              ll_VPos = Print_AL_A(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "B"
              ll_VPos = Print_AL_B(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "E"
              ll_VPos = Print_AL_E(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "S"
              ll_VPos = Print_AL_S(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "T"
              ll_VPos = Print_AL_T(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "F"
              ll_VPos = Print_AL_F(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
          End Select
        Case RpIdentifier.Arizona_Magnetic_Filing
          Select Case ls_FileLine.Substring(0, 2)
            Case "RS"
              ll_VPos = Print_MMREF_RS(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "RF"
              ll_VPos = Print_MMREF_RF(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
          End Select
        Case RpIdentifier.California
          ' The three-letter "RST" test must come before the two-letter Select, or "RST" records
          ' would match "RS" and go to the MMREF state formatter.
          If ls_FileLine.Substring(0, 3) = "RST" Then
            ll_VPos = Print_CA_RST(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
          Else
            Select Case ls_FileLine.Substring(0, 2)
              Case "RA"
                ll_VPos = Print_MMREF_RA(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
              Case "RE"
                ll_VPos = Print_MMREF_RE(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
              Case "RW"
                ll_VPos = Print_MMREF_RW(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
              Case "RO"
                ll_VPos = Print_MMREF_RO(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
              Case "RS"
                ll_VPos = Print_MMREF_RS(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
              Case "RT"
                ll_VPos = Print_MMREF_RT(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
              Case "RU"
                ll_VPos = Print_MMREF_RU(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
              Case "RF"
                ll_VPos = Print_MMREF_RF(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            End Select
          End If
        Case RpIdentifier.Georgia_Magnetic_Filing
          Select Case ls_FileLine.Substring(0, 1)
            Case "N"
              ll_VPos = Print_GA_N(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            ' Every Georgia record that does not start with "N" is treated as a "Y" record,
            ' whatever its letter.
            Case Else
              ll_VPos = Print_GA_Y(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
          End Select
        Case RpIdentifier.Kentucky_Magnetic_Filing
          Select Case ls_FileLine.Substring(0, 1)
            Case "A"
              ll_VPos = Print_KY_A(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "E"
              ll_VPos = Print_KY_E(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "S"
              ll_VPos = Print_KY_S(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "T"
              ll_VPos = Print_KY_T(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
          End Select
        Case RpIdentifier.Michigan_Magnetic_Filing
          Select Case ls_FileLine.Substring(0, 1)
            Case "E"
              ll_VPos = Print_MI_E(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "S"
              ll_VPos = Print_MI_S(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
          End Select
        Case RpIdentifier.North_Carolina_Magnetic_Filing
          If ls_FileLine.Substring(0, 1) = "N" Then
            ll_VPos = Print_NC_N(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
          Else
            Select Case ls_FileLine.Substring(0, 2)
              Case "RA"
                ll_VPos = Print_MMREF_RA(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
              Case "RE"
                ll_VPos = Print_MMREF_RE(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
              Case "RW"
                ll_VPos = Print_MMREF_RW(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
              Case "RO"
                ll_VPos = Print_MMREF_RO(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
              Case "RS"
                ll_VPos = Print_MMREF_RS(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
              Case "RT"
                ll_VPos = Print_MMREF_RT(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
              Case "RU"
                ll_VPos = Print_MMREF_RU(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
              Case "RF"
                ll_VPos = Print_MMREF_RF(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            End Select
          End If
        Case RpIdentifier.New_Jersey_Magnetic_Filing
          Select Case ls_FileLine.Substring(0, 1)
            Case "M"
              ll_VPos = Print_NJ_M(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "B"
              ll_VPos = Print_NJ_B(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
          End Select
        Case RpIdentifier.New_York_W2_Wage_Report
          Select Case ls_FileLine.Substring(0, 2)
            Case "RA"
              ll_VPos = Print_MMREF_RA(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "RE"
              ll_VPos = Print_MMREF_RE(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "RW"
              ll_VPos = Print_MMREF_RW(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "RO"
              ll_VPos = Print_MMREF_RO(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "RS"
              ll_VPos = Print_MMREF_RS(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "RT"
              ll_VPos = Print_MMREF_RT(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "RU"
              ' New York differs from the MMREF set only for RU records, which go to Print_NY_RU.
              ll_VPos = Print_NY_RU(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "RF"
              ll_VPos = Print_MMREF_RF(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
          End Select
        ' The ICESA group. It includes Illinois, whose records are the 277-character blocks from
        ' Generate, and Iowa, which has its own height table above.
        Case RpIdentifier.District_of_Columbia_Magnetic_Filing, RpIdentifier.Iowa_Magnetic_Filing, RpIdentifier.Illinois_Magnetic_Filing, RpIdentifier.Massachusetts_Magnetic_Filing, RpIdentifier.Missouri_Magnetic_Filing, RpIdentifier.Ohio_Magnetic_Filing, RpIdentifier.Oklahoma_W2_Magnetic_Wage_Report, RpIdentifier.Tennessee_Magnetic_Filing, RpIdentifier.Texas_UI_Wage_Report, RpIdentifier.Iowa_Magnetic_Filing_UI
          Select Case ls_FileLine.Substring(0, 1)
            Case "A"
              ll_VPos = Print_ICESA_A(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "B"
              ll_VPos = Print_ICESA_B(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "E"
              ll_VPos = Print_ICESA_E(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "S"
              ll_VPos = Print_ICESA_S(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "T"
              ll_VPos = Print_ICESA_T(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "F"
              ll_VPos = Print_ICESA_F(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
          End Select
        Case RpIdentifier.Pennsylvania_Magnetic_Filing
          Select Case ls_FileLine.Substring(0, 1)
            Case "B"
              ll_VPos = Print_PA_B(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "E"
              ll_VPos = Print_PA_E(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "S"
              ll_VPos = Print_PA_S(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "T"
              ll_VPos = Print_PA_T(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
          End Select
        ' All remaining identifiers, including the default "File Name" reports, use the MMREF
        ' two-letter formatters.
        Case Else
          Select Case ls_FileLine.Substring(0, 2)
            Case "RA"
              ll_VPos = Print_MMREF_RA(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "RE"
              ll_VPos = Print_MMREF_RE(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "RW"
              ll_VPos = Print_MMREF_RW(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "RO"
              ll_VPos = Print_MMREF_RO(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "RS"
              ll_VPos = Print_MMREF_RS(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "RT"
              ll_VPos = Print_MMREF_RT(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "RU"
              ll_VPos = Print_MMREF_RU(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
            Case "RF"
              ll_VPos = Print_MMREF_RF(PArgs, lo_BodyFont, lo_Brush, ls_FileLine, lla_Column, ll_VPos)
          End Select

      End Select
      ' Advanced only after the record is drawn or skipped. A page break exits the loop before
      ' this line, which is what lets the record be retried.
      mo_RpCtrl.PrintIndex += 1
    Loop
    ' Only the pen and brush created in this call are disposed; the fonts stay with the
    ' controller.
    lo_Pen.Dispose()
    lo_Brush.Dispose()
  End Sub
  ''' <summary>
  ''' The formatters share this signature: the graphics context, body font, brush, raw record, tab
  ''' stops from PrintPage, and the top Y. Each draws the record name at column 0 and returns the
  ''' new Y, including one trailing blank line. Offsets use zero-based Substring(start, length), so
  ''' a record shorter than the last field read throws. This one ends 13 line heights below ar_Y, or
  ''' 14 when the resubmission row appears.
  ''' </summary>
  Private Shared Function Print_MMREF_RA(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                         , ByVal ao_Font As System.Drawing.Font _
                                         , ByVal ao_Brush As System.Drawing.Brush _
                                         , ByVal as_Line As String _
                                         , ByVal ar_Col() As Single _
                                         , ByVal ar_Y As Single) As Single
    ' Works on a local copy of Y, so ar_Y stays the record's top while rows are added.
    Dim lr_Y As Single = ar_Y
    Dim ll_LineHeight As Integer
    ' Recomputed from the same font PrintPage uses, so each row step here equals PrintPage's
    ' rounded body line height and its page-break arithmetic holds.
    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record RA", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("Submitter Name:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ' Fields are drawn untrimmed, so the 57-character name keeps its trailing spaces; this is
      ' harmless because the value is left-aligned.
      .DrawString(as_Line.Substring(216, 57), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Federal EIN:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(2, 9), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      Dim ls_Temp As String
      ' Only Florida changes the label; Alabama_Monthly_Wage_Report and every other identifier
      ' print "PIN Number:" for the same 17-character field.
      Select Case go_RpController.Identifier
        Case RpIdentifier.Alabama_Monthly_Wage_Report
          ls_Temp = "PIN Number:"
        Case RpIdentifier.Florida_W2_Wage_Report
          ls_Temp = "FL Agent Id:"
        Case Else
          ls_Temp = "PIN Number:"
      End Select
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(11, 17), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Delivery Address:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(295, 22), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Location Address:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(273, 22), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("City/State/Post:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ' Chooses the address form from the two-character field at 393. If it is non-blank, the line
      ' joins the fields at 355 (23 chars), 378 (15) and 393, after the city at 317. Otherwise it
      ' joins the city, the 2-character field at 339 and the 9-character field at 341, the latter
      ' two untrimmed.
      If as_Line.Substring(393, 2).Trim <> "" Then
        ls_Temp = as_Line.Substring(317, 22).Trim & " " & as_Line.Substring(355, 23).Trim & " " & as_Line.Substring(378, 15).Trim & " " & as_Line.Substring(393, 2).Trim
      Else
        ls_Temp = as_Line.Substring(317, 22).Trim & " " & as_Line.Substring(339, 2) & " " & as_Line.Substring(341, 9)
      End If
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Contact:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(395, 27), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Telephone:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ' The 15-character telephone field and the 5 characters after it are trimmed separately and
      ' joined with one space, so a blank second part leaves a trailing space.
      ls_Temp = as_Line.Substring(422, 15).Trim & " " & as_Line.Substring(437, 5).Trim
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Email Address:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(445, 40), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("FAX Number:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(488, 10), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Notification:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ' Single-character code at 498: "1" and "2" get text, anything else prints blank.
      ls_Temp = as_Line.Substring(498, 1)
      Select Case ls_Temp
        Case "1"
          ls_Temp = "Email / Internet"
        Case "2"
          ls_Temp = "Postal Service"
        Case Else
          ls_Temp = ""
      End Select
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Preparer Code:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ' Single-character code at 499. Only A, L, S and P have names; any other value, blank
      ' included, prints "Other".
      ls_Temp = as_Line.Substring(499, 1)
      Select Case ls_Temp
        Case "A"
          ls_Temp = "Accounting Firm"
        Case "L"
          ls_Temp = "Self-Prepared"
        Case "S"
          ls_Temp = "Service Bureau"
        Case "P"
          ls_Temp = "Parent Company"
        Case Else
          ls_Temp = "Other"
      End Select
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      ' A "1" at offset 28 adds an extra row with the six characters at 29 labeled WFID; this is
      ' the only variable-height part of this record.
      If as_Line.Substring(28, 1) = "1" Then
        ls_Temp = "This is a resubmission"
        .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(1), lr_Y)

        ls_Temp = "WFID: " & as_Line.Substring(29, 6)
        .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
        lr_Y += ll_LineHeight
      End If
      ' Trailing blank line that separates this record from the next; every formatter ends with
      ' one.
      lr_Y += ll_LineHeight
    End With

    Print_MMREF_RA = lr_Y
  End Function
  ''' <summary>
  ''' Lays out an RE record with the same label-and-value rows as RA, at the record's own offsets:
  ''' name at 39, EIN at 7, addresses at 118 and 96. It ends 6 line heights below ar_Y.
  ''' </summary>
  Private Shared Function Print_MMREF_RE(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                         , ByVal ao_Font As System.Drawing.Font _
                                         , ByVal ao_Brush As System.Drawing.Brush _
                                         , ByVal as_Line As String _
                                         , ByVal ar_Col() As Single _
                                         , ByVal ar_Y As Single) As Single
    Dim lr_Y As Single = ar_Y
    Dim ll_LineHeight As Integer
    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record RE", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("Company Name:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(39, 57), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Federal EIN:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(7, 9), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Delivery Address:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(118, 22), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Location Address:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(96, 22), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight


      .DrawString("City/State/Post:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      Dim ls_Temp As String
      ' The same two address forms as RA, shifted: the field at 216 chooses between the long form
      ' (178, 201, 216) and the short form (162, 164), with the city at 140 in both.
      If as_Line.Substring(216, 2).Trim <> "" Then
        ls_Temp = as_Line.Substring(140, 22).Trim & " " & as_Line.Substring(178, 23).Trim & " " & as_Line.Substring(201, 15).Trim & " " & as_Line.Substring(216, 2).Trim
      Else
        ls_Temp = as_Line.Substring(140, 22).Trim & " " & as_Line.Substring(162, 2) & " " & as_Line.Substring(164, 9)
      End If
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      ' Two steps: one for the row just drawn, one for the trailing blank line.
      lr_Y += ll_LineHeight
      lr_Y += ll_LineHeight
    End With

    Print_MMREF_RE = lr_Y
  End Function
  ''' <summary>
  ''' Lays out an RW record as five label rows, then a three-column grid of amounts that all start
  ''' at the same Y. It ends 13 line heights below ar_Y, set by the third column.
  ''' </summary>
  Private Shared Function Print_MMREF_RW(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                         , ByVal ao_Font As System.Drawing.Font _
                                         , ByVal ao_Brush As System.Drawing.Brush _
                                         , ByVal as_Line As String _
                                         , ByVal ar_Col() As Single _
                                         , ByVal ar_Y As Single) As Single
    Dim lr_X As Single

    Dim lc_Amount As Decimal
    Dim lr_Y As Single
    Dim ll_LineHeight As Integer

    Dim lr_Y2 As Single

    lr_Y = ar_Y

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record RW", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("Employee Name:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      Dim ls_Temp As String


      ' Four name parts at 11, 26, 41 and 61 are trimmed, uppercased and joined with single
      ' spaces, so a blank part leaves a double space between its neighbours.
      ls_Temp = as_Line.Substring(11, 15).Trim.ToUpper & " " _
        & as_Line.Substring(26, 15).Trim.ToUpper & " " _
        & as_Line.Substring(41, 20).Trim.ToUpper & " " _
        & as_Line.Substring(61, 4).Trim.ToUpper
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Social Security:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(2, 9), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight


      .DrawString("Delivery Address:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(87, 22), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Location Address:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(65, 22), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight


      .DrawString("City/State/Post:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      If as_Line.Substring(185, 2).Trim <> "" Then
        ls_Temp = as_Line.Substring(109, 22).Trim & " " & as_Line.Substring(147, 23).Trim & " " & as_Line.Substring(170, 15).Trim & " " & as_Line.Substring(185, 2).Trim
      Else
        ls_Temp = as_Line.Substring(109, 22).Trim & " " & as_Line.Substring(131, 2) & " " & as_Line.Substring(133, 9)
      End If
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      ' The grid's top row is remembered so that columns two and three can restart at the same
      ' height as column one.
      lr_Y2 = lr_Y
      .DrawString("Fed Wages:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
      ' Amounts are whole cents in 11-digit fields: "00000123456" gives 1234.56, printed as
      ' "1234.56". CDec throws on blanks or letters, and nothing here checks for that first.
      lc_Amount = CDec(as_Line.Substring(187, 11)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      ' Right alignment: the text's measured width is subtracted from the column's right edge. A
      ' 48-unit wide value against column 12 at 330 is drawn from 282.
      lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Fed Tax:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
      lc_Amount = CDec(as_Line.Substring(198, 11)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("SS Wages:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
      lc_Amount = CDec(as_Line.Substring(209, 11)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("SS Tax:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
      lc_Amount = CDec(as_Line.Substring(220, 11)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight


      .DrawString("Med Wages:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
      lc_Amount = CDec(as_Line.Substring(231, 11)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Med Tax:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
      lc_Amount = CDec(as_Line.Substring(242, 11)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
      ' No step after the last row of a column, because Y is reset to the grid top for the next
      ' column.
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)

      ' Back to the grid top for the second column of labels at column 13, values aligned to
      ' column 14.
      lr_Y = lr_Y2
      .DrawString("SS Tips:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
      lc_Amount = CDec(as_Line.Substring(253, 11)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("EIC:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
      lc_Amount = CDec(as_Line.Substring(264, 11)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Dep Care:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
      lc_Amount = CDec(as_Line.Substring(275, 11)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("401(k):", ao_Font, ao_Brush, ar_Col(13), lr_Y)
      lc_Amount = CDec(as_Line.Substring(286, 11)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("403(b):", ao_Font, ao_Brush, ar_Col(13), lr_Y)
      lc_Amount = CDec(as_Line.Substring(297, 11)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("408(k)(6):", ao_Font, ao_Brush, ar_Col(13), lr_Y)
      lc_Amount = CDec(as_Line.Substring(308, 11)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)

      ' Back to the grid top again for the third column; this column's rows decide where the
      ' record ends.
      lr_Y = lr_Y2

      .DrawString("457(b):", ao_Font, ao_Brush, ar_Col(15), lr_Y)
      lc_Amount = CDec(as_Line.Substring(319, 11)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(16) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("501(c)(18)(d):", ao_Font, ao_Brush, ar_Col(15), lr_Y)
      lc_Amount = CDec(as_Line.Substring(330, 11)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(16) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Health Sav:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
      lc_Amount = CDec(as_Line.Substring(363, 11)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(16) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Life Ins:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
      lc_Amount = CDec(as_Line.Substring(407, 11)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(16) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Stat/Retire/Sick:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
      ' Three single characters at 485, 487 and 488 are joined with slashes, for example "1/0/0".
      ls_Temp = as_Line.Substring(485, 1) & "/" & as_Line.Substring(487, 1) & "/" & as_Line.Substring(488, 1)
      lr_X = ar_Col(16) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      ' After the fourth third-column row, three more rows plus the blank line: 5 label rows plus
      ' 8 gives the 13-line total.
      lr_Y += ll_LineHeight * 3
      lr_Y += ll_LineHeight

    End With
    Print_MMREF_RW = lr_Y
  End Function
  ''' <summary>
  ''' Lays out an RO record as a two-column grid only, with no label rows, so the grid starts on the
  ''' same row as "Record RO". Four 11-digit cent amounts (at 11, 33, 44 and 55); it ends 3 line
  ''' heights below ar_Y.
  ''' </summary>
  Private Shared Function Print_MMREF_RO(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                         , ByVal ao_Font As System.Drawing.Font _
                                         , ByVal ao_Brush As System.Drawing.Brush _
                                         , ByVal as_Line As String _
                                         , ByVal ar_Col() As Single _
                                         , ByVal ar_Y As Single) As Single
    Dim lr_X As Single

    Dim lc_Amount As Decimal
    Dim lr_Y As Single
    Dim ll_LineHeight As Integer

    Dim lr_Y2 As Single

    lr_Y = ar_Y

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record RO", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      ' The grid top is the record's first row because RO has no label rows above the amounts.
      lr_Y2 = lr_Y
      .DrawString("Alloc Tips:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
      lc_Amount = CDec(as_Line.Substring(11, 11)) / 100
      Dim ls_Temp As String = Format(lc_Amount, "0.00")
      lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Med Save:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
      lc_Amount = CDec(as_Line.Substring(33, 11)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)

      ' The second column restarts at the top. After its two rows and the blank line, Y is three
      ' lines down.
      lr_Y = lr_Y2
      .DrawString("SIMPLE:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
      lc_Amount = CDec(as_Line.Substring(44, 11)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Adoption:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
      lc_Amount = CDec(as_Line.Substring(55, 11)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      lr_Y += ll_LineHeight
    End With
    Print_MMREF_RO = lr_Y
  End Function

  ''' <summary>
  ''' Lays out an RS record: six label rows, then a three-column grid of codes, dates and amounts.
  ''' Unlike RW, most amounts here are checked with IsNumeric and print blank instead of throwing.
  ''' It ends 12 line heights below ar_Y.
  ''' </summary>
  Private Shared Function Print_MMREF_RS(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                        , ByVal ao_Font As System.Drawing.Font _
                                        , ByVal ao_Brush As System.Drawing.Brush _
                                        , ByVal as_Line As String _
                                        , ByVal ar_Col() As Single _
                                        , ByVal ar_Y As Single) As Single

    Dim lr_X As Single

    Dim lr_Y As Single
    Dim ll_LineHeight As Integer

    Dim lr_Y2 As Single

    lr_Y = ar_Y

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record RS", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("Employee Name:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      Dim ls_Temp As String
      ls_Temp = as_Line.Substring(18, 15).Trim.ToUpper & " " _
        & as_Line.Substring(33, 15).Trim.ToUpper & " " _
        & as_Line.Substring(48, 20).Trim.ToUpper & " " _
        & as_Line.Substring(68, 4).Trim.ToUpper
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Social Security:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(9, 9), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Delivery Address:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(94, 22), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Location Address:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(72, 22), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("City/State/Post:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ' The same address rule as RA and RW, with offsets moved: the field at 192 picks the long
      ' form (154, 177, 192) or the short form (138, 140), with the city at 116 in both.
      If as_Line.Substring(192, 2).Trim <> "" Then
        ls_Temp = as_Line.Substring(116, 22).Trim & " " & as_Line.Substring(154, 23).Trim & " " & as_Line.Substring(177, 15).Trim & " " & as_Line.Substring(192, 2).Trim
      Else
        ls_Temp = as_Line.Substring(116, 22).Trim & " " & as_Line.Substring(138, 2) & " " & as_Line.Substring(140, 9)
      End If
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Account Number:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(247, 20), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      ' Column one holds raw text codes (2 chars at 2, 5 at 4, 1 at 307, 8 at 226, 8 at 234),
      ' right-aligned without any conversion.
      lr_Y2 = lr_Y
      .DrawString("State Code:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
      ls_Temp = as_Line.Substring(2, 2)
      lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Entity Code:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
      ls_Temp = as_Line.Substring(4, 5)
      lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Type Code:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
      ls_Temp = as_Line.Substring(307, 1)
      lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Date Hired:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
      ls_Temp = as_Line.Substring(226, 8)
      lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Date Sep:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
      ls_Temp = as_Line.Substring(234, 8)
      lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)

      lr_Y = lr_Y2

      .DrawString("Period:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
      ls_Temp = as_Line.Substring(196, 6)
      lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Total:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
      Dim ll_Amount As Decimal
      ' For Maryland, the total is shown as a whole number: "00000123456" prints "123456", with no
      ' division by 100 and no IsNumeric check, so a blank field throws. Every other identifier
      ' divides by 100, or prints blank when the field is not numeric.
      Select Case go_RpController.Identifier
        Case RpIdentifier.Maryland_Magnetic_Filing
          ll_Amount = CDec(as_Line.Substring(202, 11))
          ls_Temp = CStr(ll_Amount)
        Case Else
          If IsNumeric(as_Line.Substring(202, 11)) Then
            ll_Amount = CDec(as_Line.Substring(202, 11)) / 100
            ls_Temp = Format(ll_Amount, "0.00")
          Else
            ' An empty string measures zero wide, so the blank is placed exactly at the column's
            ' right edge and nothing shows.
            ls_Temp = ""
          End If
      End Select
      lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Taxable:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
      If IsNumeric(as_Line.Substring(213, 11)) Then
        ll_Amount = CDec(as_Line.Substring(213, 11)) / 100
        ls_Temp = Format(ll_Amount, "0.00")
      Else
        ls_Temp = ""
      End If
      lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Weeks:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
      ' The two-character field at 224 is printed as is, keeping any leading zero.
      ls_Temp = as_Line.Substring(224, 2)
      lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)


      ' The third column sets the final height: four rows, with two steps after the last, plus the
      ' blank line. That gives the grid 6 lines under 6 label rows, 12 in total.
      lr_Y = lr_Y2
      .DrawString("State Wages:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
      If IsNumeric(as_Line.Substring(275, 11)) Then
        ll_Amount = CDec(as_Line.Substring(275, 11)) / 100
        ls_Temp = Format(ll_Amount, "0.00")
      Else
        ls_Temp = ""
      End If
      lr_X = ar_Col(16) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("State Tax:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
      If IsNumeric(as_Line.Substring(286, 11)) Then
        ll_Amount = CDec(as_Line.Substring(286, 11)) / 100
        ls_Temp = Format(ll_Amount, "0.00")
      Else
        ls_Temp = ""
      End If
      lr_X = ar_Col(16) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Local Wages:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
      If IsNumeric(as_Line.Substring(308, 11)) Then
        ll_Amount = CDec(as_Line.Substring(308, 11)) / 100
        ls_Temp = Format(ll_Amount, "0.00")
      Else
        ls_Temp = ""
      End If
      lr_X = ar_Col(16) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Local Tax:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
      If IsNumeric(as_Line.Substring(319, 11)) Then
        ll_Amount = CDec(as_Line.Substring(319, 11)) / 100
        ls_Temp = Format(ll_Amount, "0.00")
      Else
        ls_Temp = ""
      End If
      lr_X = ar_Col(16) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight * 2

      lr_Y += ll_LineHeight
    End With
    Print_MMREF_RS = lr_Y
  End Function
  ''' <summary>
  ''' Lays out an RT total record with three layouts chosen by the global identifier. Florida gets
  ''' wages, tax due and three month counts (4 lines in total); South Carolina gets one employee
  ''' count (2 lines). Everyone else gets the RW count over a three-column grid of 15-digit cent
  ''' totals (9 lines).
  ''' </summary>
  Private Shared Function Print_MMREF_RT(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                        , ByVal ao_Font As System.Drawing.Font _
                                        , ByVal ao_Brush As System.Drawing.Brush _
                                        , ByVal as_Line As String _
                                        , ByVal ar_Col() As Single _
                                        , ByVal ar_Y As Single) As Single
    Dim lc_Amount As Decimal
    Dim lr_X As Single
    Dim lr_Y As Single
    Dim ll_LineHeight As Integer
    Dim lr_Y2 As Single

    lr_Y = ar_Y

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics

      .DrawString("Record RT", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      Dim ls_Temp As String
      Select Case go_RpController.Identifier
        Case RpIdentifier.Florida_W2_Wage_Report
          ' Florida's grid starts on the record's first row. Its fields reach offset 511, so these
          ' records must be at least 512 characters long.
          lr_Y2 = lr_Y
          .DrawString("Gross Wages:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
          lc_Amount = CDec(as_Line.Substring(9, 15)) / 100
          ls_Temp = Format(lc_Amount, "0.00")
          lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("Tax Due:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
          lc_Amount = CDec(as_Line.Substring(480, 11)) / 100
          ls_Temp = Format(lc_Amount, "0.00")
          lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)

          lr_Y = lr_Y2
          .DrawString("Month 1:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
          ' CInt drops leading zeros: "0000042" prints "42". A blank or non-numeric field throws.
          ls_Temp = CStr(CInt(as_Line.Substring(491, 7)))
          lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("Month 2:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
          ls_Temp = CStr(CInt(as_Line.Substring(498, 7)))
          lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("Month 3:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
          ls_Temp = CStr(CInt(as_Line.Substring(505, 7)))
          lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
          lr_Y += ll_LineHeight

        Case RpIdentifier.South_Carolina_W2_Magnetic_Media_Report
          .DrawString("Employees:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
          ' South Carolina reads its count from the same 7 characters at offset 2 as the default
          ' layout, but labels it as employees.
          ls_Temp = CStr(CInt(as_Line.Substring(2, 7)))
          lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
          lr_Y += ll_LineHeight

        Case Else
          .DrawString("Total RW Records:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
          ls_Temp = CStr(CInt(as_Line.Substring(2, 7)))
          lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
          lr_Y += ll_LineHeight

          ' The grid starts one row down, below the record count.
          lr_Y2 = lr_Y
          .DrawString("Fed Wages:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
          ' Totals are 15-digit cent fields, four digits wider than RW's; "000000012345678"
          ' becomes 123456.78.
          lc_Amount = CDec(as_Line.Substring(9, 15)) / 100
          ls_Temp = Format(lc_Amount, "0.00")
          lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("Fed Tax:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
          lc_Amount = CDec(as_Line.Substring(24, 15)) / 100
          ls_Temp = Format(lc_Amount, "0.00")
          lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("SS Wages:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
          lc_Amount = CDec(as_Line.Substring(39, 15)) / 100
          ls_Temp = Format(lc_Amount, "0.00")
          lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("SS Tax:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
          lc_Amount = CDec(as_Line.Substring(54, 15)) / 100
          ls_Temp = Format(lc_Amount, "0.00")
          lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("Med Wages:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
          lc_Amount = CDec(as_Line.Substring(69, 15)) / 100
          ls_Temp = Format(lc_Amount, "0.00")
          lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("Med Tax:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
          lc_Amount = CDec(as_Line.Substring(84, 15)) / 100
          ls_Temp = Format(lc_Amount, "0.00")
          lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)

          lr_Y = lr_Y2
          .DrawString("SS Tips:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
          lc_Amount = CDec(as_Line.Substring(99, 15)) / 100
          ls_Temp = Format(lc_Amount, "0.00")
          lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("EIC:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
          lc_Amount = CDec(as_Line.Substring(114, 15)) / 100
          ls_Temp = Format(lc_Amount, "0.00")
          lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("Dep Care:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
          lc_Amount = CDec(as_Line.Substring(129, 15)) / 100
          ls_Temp = Format(lc_Amount, "0.00")
          lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("401(k):", ao_Font, ao_Brush, ar_Col(13), lr_Y)
          lc_Amount = CDec(as_Line.Substring(144, 15)) / 100
          ls_Temp = Format(lc_Amount, "0.00")
          lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("403(b):", ao_Font, ao_Brush, ar_Col(13), lr_Y)
          lc_Amount = CDec(as_Line.Substring(159, 15)) / 100
          ls_Temp = Format(lc_Amount, "0.00")
          lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("408(k)(6):", ao_Font, ao_Brush, ar_Col(13), lr_Y)
          lc_Amount = CDec(as_Line.Substring(174, 15)) / 100
          ls_Temp = Format(lc_Amount, "0.00")
          lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)

          lr_Y = lr_Y2

          .DrawString("457(b):", ao_Font, ao_Brush, ar_Col(15), lr_Y)
          lc_Amount = CDec(as_Line.Substring(189, 15)) / 100
          ls_Temp = Format(lc_Amount, "0.00")
          lr_X = ar_Col(16) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("501(c)(18)(d):", ao_Font, ao_Brush, ar_Col(15), lr_Y)
          lc_Amount = CDec(as_Line.Substring(204, 15)) / 100
          ls_Temp = Format(lc_Amount, "0.00")
          lr_X = ar_Col(16) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("Health Sav:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
          lc_Amount = CDec(as_Line.Substring(249, 15)) / 100
          ls_Temp = Format(lc_Amount, "0.00")
          lr_X = ar_Col(16) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("Life Ins:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
          lc_Amount = CDec(as_Line.Substring(309, 15)) / 100
          ls_Temp = Format(lc_Amount, "0.00")
          lr_X = ar_Col(16) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("3rd Party Tax:", ao_Font, ao_Brush, ar_Col(15), lr_Y)
          lc_Amount = CDec(as_Line.Substring(324, 15)) / 100
          ls_Temp = Format(lc_Amount, "0.00")
          lr_X = ar_Col(16) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)

          ' Three extra rows after the last third-column entry. Together with the count row and
          ' the shared blank line below, the default layout spans 9 lines.
          lr_Y += ll_LineHeight * 3
      End Select
      ' Applies to all three layouts, giving each record its blank separator line.
      lr_Y += ll_LineHeight

    End With
    Print_MMREF_RT = lr_Y
  End Function

  ''' <summary>
  ''' Lays out an RU total record: the RO count at offset 2, then a two-column grid of 15-digit cent
  ''' totals at 9, 39, 54 and 69. It ends 4 line heights below ar_Y.
  ''' </summary>
  Private Shared Function Print_MMREF_RU(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                        , ByVal ao_Font As System.Drawing.Font _
                                        , ByVal ao_Brush As System.Drawing.Brush _
                                        , ByVal as_Line As String _
                                        , ByVal ar_Col() As Single _
                                        , ByVal ar_Y As Single) As Single
    Dim lc_Amount As Decimal
    Dim lr_X As Single
    Dim lr_Y As Single
    Dim ll_LineHeight As Integer
    Dim lr_Y2 As Single

    lr_Y = ar_Y

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record RU", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("Total RO Records:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
      Dim ls_Temp As String = CStr(CInt(as_Line.Substring(2, 7)))
      lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      lr_Y2 = lr_Y
      .DrawString("Alloc Tips:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
      lc_Amount = CDec(as_Line.Substring(9, 15)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Med Save:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
      lc_Amount = CDec(as_Line.Substring(39, 15)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)

      lr_Y = lr_Y2
      .DrawString("SIMPLE:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
      lc_Amount = CDec(as_Line.Substring(54, 15)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Adoption:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
      lc_Amount = CDec(as_Line.Substring(69, 15)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      lr_Y += ll_LineHeight
    End With
    Print_MMREF_RU = lr_Y
  End Function

  ''' <summary>
  ''' Lays out an RF final record. Arizona, Louisiana and New York print only "Record RF" (2 lines
  ''' with the blank). South Carolina reads a 7-digit count at offset 2, and every other identifier
  ''' a 9-digit count at offset 7; both of those layouts end 3 lines down.
  ''' </summary>
  Private Shared Function Print_MMREF_RF(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                        , ByVal ao_Font As System.Drawing.Font _
                                        , ByVal ao_Brush As System.Drawing.Brush _
                                        , ByVal as_Line As String _
                                        , ByVal ar_Col() As Single _
                                        , ByVal ar_Y As Single) As Single
    Dim lr_X As Single
    Dim lr_Y As Single
    Dim ll_LineHeight As Integer

    lr_Y = ar_Y

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record RF", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      Dim ls_Temp As String
      Select Case go_RpController.Identifier
        Case RpIdentifier.Arizona_Magnetic_Filing, RpIdentifier.Louisiana_Magnetic_Filing, RpIdentifier.New_York_W2_Wage_Report
          'RF form just one line
        Case RpIdentifier.South_Carolina_W2_Magnetic_Media_Report
          .DrawString("Total RS Records:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
          ls_Temp = CStr(CInt(as_Line.Substring(2, 7)))
          lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
          lr_Y += ll_LineHeight
        Case Else
          .DrawString("Total RW Records:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
          ' The default reads a count from the 9 characters at offset 7, not the 7 at offset 2
          ' that the South Carolina case uses; CInt drops leading zeros.
          ls_Temp = CStr(CInt(as_Line.Substring(7, 9)))
          lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
          .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
          lr_Y += ll_LineHeight

      End Select
      lr_Y += ll_LineHeight
    End With
    Print_MMREF_RF = lr_Y
  End Function
  ''' <summary>
  ''' Lays out an ICESA "A" record as five label rows: period (4 chars at 1), EIN (9 at 5), name (50
  ''' at 23), street (40 at 73) and city/state/zip. It ends 6 line heights below ar_Y.
  ''' </summary>
  Private Shared Function Print_ICESA_A(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                        , ByVal ao_Font As System.Drawing.Font _
                                        , ByVal ao_Brush As System.Drawing.Brush _
                                        , ByVal as_Line As String _
                                        , ByVal ar_Col() As Single _
                                        , ByVal ar_Y As Single) As Single

    Dim lr_Y As Single = ar_Y
    Dim ll_LineHeight As Integer
    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record A", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("Period:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(1, 4), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Federal EIN:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(5, 9), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Transmitter Name:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(23, 50), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Street Address:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(73, 40), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("City/State/Zip:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ' City (25 chars at 113, trimmed), state (2 at 138) and zip (10 at 153) are joined with
      ' single spaces; characters 140–152 are not shown.
      Dim ls_Temp As String = as_Line.Substring(113, 25).Trim & " " & as_Line.Substring(138, 2) & " " & as_Line.Substring(153, 10)
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight
      lr_Y += ll_LineHeight

    End With

    Print_ICESA_A = lr_Y
  End Function

  ''' <summary>
  ''' Lays out an ICESA "B" record as period, the 8-character field at 14 and the 2-character field
  ''' at 22; it ends 4 line heights below ar_Y.
  ''' </summary>
  Private Shared Function Print_ICESA_B(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                        , ByVal ao_Font As System.Drawing.Font _
                                        , ByVal ao_Brush As System.Drawing.Brush _
                                        , ByVal as_Line As String _
                                        , ByVal ar_Col() As Single _
                                        , ByVal ar_Y As Single) As Single
    Dim lr_Y As Single = ar_Y
    Dim ll_LineHeight As Integer
    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record B", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("Period:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(1, 4), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Computer:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(14, 8), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Internal Label:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(22, 2), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight
      lr_Y += ll_LineHeight

    End With
    Print_ICESA_B = lr_Y
  End Function
  ''' <summary>
  ''' Lays out an ICESA "E" record. The name code and employment type are single raw characters at
  ''' 158 and 159, printed without translation; it ends 6 line heights below ar_Y.
  ''' </summary>
  Private Shared Function Print_ICESA_E(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                        , ByVal ao_Font As System.Drawing.Font _
                                        , ByVal ao_Brush As System.Drawing.Brush _
                                        , ByVal as_Line As String _
                                        , ByVal ar_Col() As Single _
                                        , ByVal ar_Y As Single) As Single
    Dim lr_Y As Single = ar_Y
    Dim ll_LineHeight As Integer
    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record E", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("Period:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(1, 4), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Federal EIN:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(5, 9), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Employer Name:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(23, 50), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Name Code:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(158, 1), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Type of Employment:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(159, 1), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight
      lr_Y += ll_LineHeight

    End With
    Print_ICESA_E = lr_Y
  End Function
  ''' <summary>
  ''' Lays out an ICESA "S" record, with rows that depend on the global identifier. Most reports
  ''' print SSN, name, state code, three wage amounts and weeks/hours (8 lines with the blank).
  ''' Massachusetts prints one gross amount (6 lines). Texas prints two amounts (7 lines). Oklahoma
  ''' drops the state and weeks rows (5 lines).
  ''' </summary>
  Private Shared Function Print_ICESA_S(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                        , ByVal ao_Font As System.Drawing.Font _
                                        , ByVal ao_Brush As System.Drawing.Brush _
                                        , ByVal as_Line As String _
                                        , ByVal ar_Col() As Single _
                                        , ByVal ar_Y As Single) As Single
    Dim lr_Y As Single = ar_Y
    Dim ll_LineHeight As Integer
    Dim ls_Temp As String

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record S", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("Social Security:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(1, 9), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Employee Name:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ' Name parts are 20, 12 and 1 characters at 10, 30 and 42, trimmed and uppercased; a blank
      ' last part leaves a trailing space.
      ls_Temp = as_Line.Substring(10, 20).Trim.ToUpper & " " _
        & as_Line.Substring(30, 12).Trim.ToUpper & " " _
        & as_Line.Substring(42, 1).Trim.ToUpper
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      ' The empty Oklahoma case means "skip": Oklahoma records get no state-code row, and Case
      ' Else draws it for every other identifier.
      Select Case go_RpController.Identifier
        Case RpIdentifier.Oklahoma_W2_Magnetic_Wage_Report
        Case Else
          .DrawString("State Code:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
          .DrawString(as_Line.Substring(43, 2), ao_Font, ao_Brush, ar_Col(2), lr_Y)
          lr_Y += ll_LineHeight
      End Select

      Select Case go_RpController.Identifier
        Case RpIdentifier.Massachusetts_Magnetic_Filing
          .DrawString("Gross Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
          ' Massachusetts reads gross wages from the 14 characters at 49, which overlap the start
          ' of the total-wages field that other reports read at 63. CDec throws on a blank field
          ' here as well.
          ls_Temp = Format(CDec(as_Line.Substring(49, 14)) / 100, "0.00")
          .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
          lr_Y += ll_LineHeight
        ' Oklahoma and Texas show total and taxable wages only, skipping the 14-character field at
        ' 77 that the default case prints as excess wages.
        Case RpIdentifier.Oklahoma_W2_Magnetic_Wage_Report, RpIdentifier.Texas_UI_Wage_Report
          .DrawString("Total Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
          ls_Temp = Format(CDec(as_Line.Substring(63, 14)) / 100, "0.00")
          .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("Taxable Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
          ls_Temp = Format(CDec(as_Line.Substring(91, 14)) / 100, "0.00")
          .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
          lr_Y += ll_LineHeight

        Case Else
          .DrawString("Total Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
          ls_Temp = Format(CDec(as_Line.Substring(63, 14)) / 100, "0.00")
          .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("Excess Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
          ls_Temp = Format(CDec(as_Line.Substring(77, 14)) / 100, "0.00")
          .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("Taxable Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
          ls_Temp = Format(CDec(as_Line.Substring(91, 14)) / 100, "0.00")
          .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
          lr_Y += ll_LineHeight
      End Select

      Select Case go_RpController.Identifier
        Case RpIdentifier.Oklahoma_W2_Magnetic_Wage_Report
        Case Else
          .DrawString("Weeks / Hours:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
          ' Weeks (2 chars at 129) and hours (3 at 131) are trimmed and shown as "weeks / hours".
          .DrawString(as_Line.Substring(129, 2).Trim & " / " & as_Line.Substring(131, 3).Trim, ao_Font, ao_Brush, ar_Col(2), lr_Y)
          lr_Y += ll_LineHeight
      End Select
      lr_Y += ll_LineHeight
    End With
    Print_ICESA_S = lr_Y
  End Function

  ''' <summary>
  ''' Lays out an ICESA "T" total record. It always shows the employee count, then amounts by
  ''' identifier: one for Massachusetts, two for Texas, and four for everyone else, including
  ''' payment due from the 11 characters at 174. Heights are 3, 4 and 6 lines.
  ''' </summary>
  Private Shared Function Print_ICESA_T(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                      , ByVal ao_Font As System.Drawing.Font _
                                      , ByVal ao_Brush As System.Drawing.Brush _
                                      , ByVal as_Line As String _
                                      , ByVal ar_Col() As Single _
                                      , ByVal ar_Y As Single) As Single
    Dim lr_Y As Single = ar_Y
    Dim ll_LineHeight As Integer
    Dim ls_Temp As String

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record T", ao_Font, ao_Brush, ar_Col(0), lr_Y)

      .DrawString("Total Employees:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ' The count is 7 characters at offset 1; CInt drops leading zeros and throws on blanks.
      .DrawString(CStr(CInt(as_Line.Substring(1, 7))), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      Select Case go_RpController.Identifier
        Case RpIdentifier.Massachusetts_Magnetic_Filing
          .DrawString("Gross Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
          ls_Temp = Format(CDec(as_Line.Substring(12, 14)) / 100, "0.00")
          .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
          lr_Y += ll_LineHeight
        Case RpIdentifier.Texas_UI_Wage_Report
          .DrawString("Total Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
          ls_Temp = Format(CDec(as_Line.Substring(26, 14)) / 100, "0.00")
          .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("Taxable Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
          ls_Temp = Format(CDec(as_Line.Substring(54, 14)) / 100, "0.00")
          .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
          lr_Y += ll_LineHeight

        Case Else
          .DrawString("Total Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
          ls_Temp = Format(CDec(as_Line.Substring(26, 14)) / 100, "0.00")
          .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("Excess Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
          ls_Temp = Format(CDec(as_Line.Substring(40, 14)) / 100, "0.00")
          .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("Taxable Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
          ls_Temp = Format(CDec(as_Line.Substring(54, 14)) / 100, "0.00")
          .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("Payment Due:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
          ls_Temp = Format(CDec(as_Line.Substring(174, 11)) / 100, "0.00")
          .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
          lr_Y += ll_LineHeight
      End Select

      lr_Y += ll_LineHeight
    End With
    Print_ICESA_T = lr_Y
  End Function
  ''' <summary>
  ''' Lays out an ICESA "F" final record: employee and company counts, then amounts by identifier.
  ''' Tennessee prints only the record name and returns one line lower, with no blank line, before
  ''' any field is read.
  ''' </summary>
  Private Shared Function Print_ICESA_F(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                    , ByVal ao_Font As System.Drawing.Font _
                                    , ByVal ao_Brush As System.Drawing.Brush _
                                    , ByVal as_Line As String _
                                    , ByVal ar_Col() As Single _
                                    , ByVal ar_Y As Single) As Single
    Dim lr_Y As Single = ar_Y
    Dim ll_LineHeight As Integer
    Dim ls_Temp As String

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record F", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      Select Case go_RpController.Identifier
        ' The early exit returns before any Substring call, so Tennessee "F" records of any length
        ' print safely as just their label.
        Case RpIdentifier.Tennessee_Magnetic_Filing
          lr_Y += ll_LineHeight
          Print_ICESA_F = lr_Y
          Exit Function

      End Select
      .DrawString("Total Employees:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ' Ten-digit counts go through CInt, so values above 2,147,483,647 raise an overflow
      ' exception, as do blank fields.
      .DrawString(CStr(CInt(as_Line.Substring(1, 10))), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Total Companies:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(CStr(CInt(as_Line.Substring(11, 10))), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      Select Case go_RpController.Identifier
        Case RpIdentifier.Massachusetts_Magnetic_Filing
          .DrawString("Gross Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
          ' Massachusetts reads gross wages from the 15 characters at 25. Texas and the default
          ' read 15-digit totals from 40 onward, the default adding excess wages at 55.
          ls_Temp = Format(CDec(as_Line.Substring(25, 15)) / 100, "0.00")
          .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
          lr_Y += ll_LineHeight
        Case RpIdentifier.Texas_UI_Wage_Report
          .DrawString("Total Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
          ls_Temp = Format(CDec(as_Line.Substring(40, 15)) / 100, "0.00")
          .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("Taxable Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
          ls_Temp = Format(CDec(as_Line.Substring(70, 15)) / 100, "0.00")
          .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
          lr_Y += ll_LineHeight

        Case Else
          .DrawString("Total Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
          ls_Temp = Format(CDec(as_Line.Substring(40, 15)) / 100, "0.00")
          .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("Excess Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
          ls_Temp = Format(CDec(as_Line.Substring(55, 15)) / 100, "0.00")
          .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
          lr_Y += ll_LineHeight

          .DrawString("Taxable Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
          ls_Temp = Format(CDec(as_Line.Substring(70, 15)) / 100, "0.00")
          .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
          lr_Y += ll_LineHeight

      End Select

      lr_Y += ll_LineHeight
    End With
    Print_ICESA_F = lr_Y
  End Function
  ''' <summary>
  ''' Lays out an Alabama "A" record with exactly the fields and offsets of Print_ICESA_A, ending 6
  ''' line heights below ar_Y; changing one layout does not change the other.
  ''' </summary>
  Private Shared Function Print_AL_A(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                     , ByVal ao_Font As System.Drawing.Font _
                                     , ByVal ao_Brush As System.Drawing.Brush _
                                     , ByVal as_Line As String _
                                     , ByVal ar_Col() As Single _
                                     , ByVal ar_Y As Single) As Single

    Dim lr_Y As Single = ar_Y
    Dim ll_LineHeight As Integer
    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record A", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("Period:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(1, 4), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Federal EIN:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(5, 9), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Transmitter Name:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(23, 50), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Street Address:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(73, 40), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("City/State/Zip:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      Dim ls_Temp As String = as_Line.Substring(113, 25).Trim & " " & as_Line.Substring(138, 2) & " " & as_Line.Substring(153, 10)
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight
      lr_Y += ll_LineHeight

    End With

    Print_AL_A = lr_Y
  End Function

  ''' <summary>
  ''' Lays out an Alabama "B" record: period, EIN and the 8-character field at 14. Unlike the ICESA
  ''' "B", it shows the EIN and omits the 2-character field at 22. It ends 4 line heights below
  ''' ar_Y.
  ''' </summary>
  Private Shared Function Print_AL_B(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                     , ByVal ao_Font As System.Drawing.Font _
                                     , ByVal ao_Brush As System.Drawing.Brush _
                                     , ByVal as_Line As String _
                                     , ByVal ar_Col() As Single _
                                     , ByVal ar_Y As Single) As Single
    Dim lr_Y As Single = ar_Y
    Dim ll_LineHeight As Integer
    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record B", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("Period:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(1, 4), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Federal EIN:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(5, 9), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Computer:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(14, 8), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight
      lr_Y += ll_LineHeight

    End With
    Print_AL_B = lr_Y
  End Function
  ''' <summary>
  ''' Lays out an Alabama "E" record with the same fields and offsets as Print_ICESA_E, ending 6
  ''' line heights below ar_Y.
  ''' </summary>
  Private Shared Function Print_AL_E(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                     , ByVal ao_Font As System.Drawing.Font _
                                     , ByVal ao_Brush As System.Drawing.Brush _
                                     , ByVal as_Line As String _
                                     , ByVal ar_Col() As Single _
                                     , ByVal ar_Y As Single) As Single
    Dim lr_Y As Single = ar_Y
    Dim ll_LineHeight As Integer
    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record E", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("Period:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(1, 4), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Federal EIN:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(5, 9), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Employer Name:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(23, 50), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Name Code:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(158, 1), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Type of Employment:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(159, 1), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight
      lr_Y += ll_LineHeight

    End With
    Print_AL_E = lr_Y
  End Function
  ''' <summary>
  ''' Lays out an Alabama "S" record. The name is the raw 27 characters at 10, untrimmed and not
  ''' uppercased. Wages are a 9-digit cent field at 131, so the largest printable amount is
  ''' 9999999.99. It ends 7 line heights below ar_Y.
  ''' </summary>
  Private Shared Function Print_AL_S(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                        , ByVal ao_Font As System.Drawing.Font _
                                        , ByVal ao_Brush As System.Drawing.Brush _
                                        , ByVal as_Line As String _
                                        , ByVal ar_Col() As Single _
                                        , ByVal ar_Y As Single) As Single
    Dim lr_Y As Single = ar_Y
    Dim ll_LineHeight As Integer
    Dim ls_Temp As String

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record S", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("Social Security:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(1, 9), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Name:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(10, 27), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("State Code:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(123, 2), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight


      .DrawString("Period:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(127, 4), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight


      .DrawString("Total Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ls_Temp = Format(CDec(as_Line.Substring(131, 9)) / 100, "0.00")
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("DIR Account:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ' The 10-character field at 140 is printed raw under the "DIR Account" label.
      .DrawString(as_Line.Substring(140, 10), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight
      lr_Y += ll_LineHeight
    End With
    Print_AL_S = lr_Y
  End Function

  ''' <summary>
  ''' Lays out an Alabama "T" record as the 7-digit count at 1 and a 13-digit cent total at 8; it
  ''' ends 3 line heights below ar_Y.
  ''' </summary>
  Private Shared Function Print_AL_T(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                         , ByVal ao_Font As System.Drawing.Font _
                                      , ByVal ao_Brush As System.Drawing.Brush _
                                      , ByVal as_Line As String _
                                      , ByVal ar_Col() As Single _
                                      , ByVal ar_Y As Single) As Single
    Dim lr_Y As Single = ar_Y
    Dim ll_LineHeight As Integer
    Dim ls_Temp As String

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record T", ao_Font, ao_Brush, ar_Col(0), lr_Y)

      .DrawString("Total Employees:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(CStr(CInt(as_Line.Substring(1, 7))), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Total Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ls_Temp = Format(CDec(as_Line.Substring(8, 13)) / 100, "0.00")
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      lr_Y += ll_LineHeight
    End With
    Print_AL_T = lr_Y
  End Function

  ''' <summary>
  ''' Lays out an Alabama "F" record as only the 7-digit employee count at offset 1; it ends 2 line
  ''' heights below ar_Y.
  ''' </summary>
  Private Shared Function Print_AL_F(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                        , ByVal ao_Font As System.Drawing.Font _
                                        , ByVal ao_Brush As System.Drawing.Brush _
                                        , ByVal as_Line As String _
                                        , ByVal ar_Col() As Single _
                                        , ByVal ar_Y As Single) As Single
    Dim lr_Y As Single = ar_Y
    Dim ll_LineHeight As Integer

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record F", ao_Font, ao_Brush, ar_Col(0), lr_Y)

      .DrawString("Total Employees:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(CStr(CInt(as_Line.Substring(1, 7))), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      lr_Y += ll_LineHeight
    End With
    Print_AL_F = lr_Y
  End Function

  ''' <summary>
  ''' Lays out California's "RST" record as a two-column grid. Counts sit at offset 3 and amounts
  ''' are 14-digit cent fields at 14, 29 and 44. The three 7-character month counts start at 59, 67
  ''' and 75, one character apart, with each gap left unread. It ends 5 line heights below ar_Y.
  ''' </summary>
  Private Shared Function Print_CA_RST(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                , ByVal ao_Font As System.Drawing.Font _
                                , ByVal ao_Brush As System.Drawing.Brush _
                                , ByVal as_Line As String _
                                , ByVal ar_Col() As Single _
                                , ByVal ar_Y As Single) As Single
    Dim lc_Amount As Decimal
    Dim lr_X As Single
    Dim lr_Y As Single
    Dim ll_LineHeight As Integer
    Dim lr_Y2 As Single

    lr_Y = ar_Y

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record RST", ao_Font, ao_Brush, ar_Col(0), lr_Y)

      lr_Y2 = lr_Y
      .DrawString("Employees:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
      Dim ls_Temp As String
      ' The count starts at offset 3, right after the three-letter record type that PrintPage
      ' matched.
      ls_Temp = CStr(CInt(as_Line.Substring(3, 7)))
      lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("UI Wages:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
      lc_Amount = CDec(as_Line.Substring(14, 14)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("PIT Wages:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
      lc_Amount = CDec(as_Line.Substring(29, 14)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("PIT:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
      lc_Amount = CDec(as_Line.Substring(44, 14)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)

      lr_Y = lr_Y2
      .DrawString("Month 1:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
      ls_Temp = CStr(CInt(as_Line.Substring(59, 7)))
      lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Month 2:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
      ls_Temp = CStr(CInt(as_Line.Substring(67, 7)))
      lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Month 3:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
      ls_Temp = CStr(CInt(as_Line.Substring(75, 7)))
      lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      ' Month 3 is followed by two steps and then the blank line, so the second column ends five
      ' lines below the grid top.
      lr_Y += ll_LineHeight * 2

      lr_Y += ll_LineHeight
    End With
    Print_CA_RST = lr_Y
  End Function
  ''' <summary>
  ''' Lays out a Georgia "N" record: account (8 at 1), period as the 1 character at 9 then the 4 at
  ''' 10, three 5-character employee counts shown raw, then taxable wages and remittance in cents.
  ''' It ends 6 line heights below ar_Y.
  ''' </summary>
  Private Shared Function Print_GA_N(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                     , ByVal ao_Font As System.Drawing.Font _
                                     , ByVal ao_Brush As System.Drawing.Brush _
                                     , ByVal as_Line As String _
                                     , ByVal ar_Col() As Single _
                                     , ByVal ar_Y As Single) As Single
    Dim lr_Y As Single = ar_Y
    Dim ll_LineHeight As Integer
    Dim ls_Temp As String

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record N", ao_Font, ao_Brush, ar_Col(0), lr_Y)

      .DrawString("Account:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(1, 8), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Period:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(9, 1) & " / " & as_Line.Substring(10, 4), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Employees:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ' The three 5-character counts at 14, 19 and 24 are shown raw, with leading zeros, separated
      ' by two spaces.
      .DrawString(as_Line.Substring(14, 5) & "  " & as_Line.Substring(19, 5) & "  " & as_Line.Substring(24, 5), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Taxable Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ls_Temp = Format(CDec(as_Line.Substring(51, 11)) / 100, "0.00")
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Remittance:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ' Remittance is a 9-digit cent field, two digits narrower than taxable wages at 51, so it
      ' prints at most 9999999.99.
      ls_Temp = Format(CDec(as_Line.Substring(62, 9)) / 100, "0.00")
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight
      lr_Y += ll_LineHeight

    End With
    Print_GA_N = lr_Y
  End Function
  ''' <summary>
  ''' Lays out every Georgia record not starting with "N". The period here puts the 4 characters at
  ''' 9 before the 1 character at 13, the reverse of Print_GA_N. The name parts (12, 1 and 1 chars
  ''' at 23, 35 and 36) are printed untrimmed. It ends 6 line heights below ar_Y.
  ''' </summary>
  Private Shared Function Print_GA_Y(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                     , ByVal ao_Font As System.Drawing.Font _
                                     , ByVal ao_Brush As System.Drawing.Brush _
                                     , ByVal as_Line As String _
                                     , ByVal ar_Col() As Single _
                                     , ByVal ar_Y As Single) As Single
    Dim lr_Y As Single = ar_Y
    Dim ll_LineHeight As Integer
    Dim ls_Temp As String

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record Y", ao_Font, ao_Brush, ar_Col(0), lr_Y)

      .DrawString("Account:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(1, 8), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Period:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(9, 4) & " / " & as_Line.Substring(13, 1), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("SSAN:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(14, 9), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Name:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(23, 12) & " " & as_Line.Substring(35, 1) & " " & as_Line.Substring(36, 1), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Gross Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ls_Temp = Format(CDec(as_Line.Substring(37, 9)) / 100, "0.00")
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight
      lr_Y += ll_LineHeight

    End With
    Print_GA_Y = lr_Y
  End Function

  ''' <summary>
  ''' Lays out a Kentucky "A" record: the five ICESA "A" rows plus contact (30 at 163), telephone
  ''' (14 at 193) and an 8-character date at 243, all raw. It ends 9 line heights below ar_Y.
  ''' </summary>
  Private Shared Function Print_KY_A(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                    , ByVal ao_Font As System.Drawing.Font _
                                    , ByVal ao_Brush As System.Drawing.Brush _
                                    , ByVal as_Line As String _
                                    , ByVal ar_Col() As Single _
                                    , ByVal ar_Y As Single) As Single

    Dim lr_Y As Single = ar_Y
    Dim ll_LineHeight As Integer
    Dim ls_Temp As String

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record A", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("Period:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(1, 4), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Federal EIN:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(5, 9), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Transmitter Name:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(23, 50), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Street Address:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(73, 40), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("City/State/Zip:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ls_Temp = as_Line.Substring(113, 25).Trim & " " & as_Line.Substring(138, 2) & " " & as_Line.Substring(153, 10)
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Contact Name:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(163, 30), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Telephone:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(193, 14), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Ending Date:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(243, 8), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight
      lr_Y += ll_LineHeight

    End With
    Print_KY_A = lr_Y
  End Function

  ''' <summary>
  ''' Lays out a Kentucky "E" record: the 4-character field at 1 labeled Year, name at 23, a
  ''' 9-character ID at 172 and a 2-character quarter at 187. It ends 5 line heights below ar_Y.
  ''' </summary>
  Private Shared Function Print_KY_E(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                    , ByVal ao_Font As System.Drawing.Font _
                                    , ByVal ao_Brush As System.Drawing.Brush _
                                    , ByVal as_Line As String _
                                    , ByVal ar_Col() As Single _
                                    , ByVal ar_Y As Single) As Single
    Dim lr_Y As Single = ar_Y
    Dim ll_LineHeight As Integer
    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record E", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("Year:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(1, 4), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Employer Name:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(23, 50), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Employer Id:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(172, 9), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Quarter:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(187, 2), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight
      lr_Y += ll_LineHeight

    End With
    Print_KY_E = lr_Y
  End Function
  ''' <summary>
  ''' Lays out a Kentucky "S" record as SSN, the name joined from two trimmed parts and one raw
  ''' character, and gross wages from the 14-digit cent field at 50. It ends 4 line heights below
  ''' ar_Y.
  ''' </summary>
  Private Shared Function Print_KY_S(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                        , ByVal ao_Font As System.Drawing.Font _
                                        , ByVal ao_Brush As System.Drawing.Brush _
                                        , ByVal as_Line As String _
                                        , ByVal ar_Col() As Single _
                                        , ByVal ar_Y As Single) As Single
    Dim lr_Y As Single = ar_Y
    Dim ll_LineHeight As Integer
    Dim ls_Temp As String

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record S", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("Social Security:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(1, 9), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Name:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(10, 20).Trim & " " & as_Line.Substring(30, 12).Trim & " " & as_Line.Substring(42, 1), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Gross Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ls_Temp = Format(CDec(as_Line.Substring(50, 14)) / 100, "0.00")
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight
      lr_Y += ll_LineHeight

    End With
    Print_KY_S = lr_Y
  End Function

  ''' <summary>
  ''' Lays out a Kentucky "T" record. It has four cent amounts at 12, 40, 54 and 68 (the last 13
  ''' digits wide), a raw 6-character rate at 81, and three raw 7-character counts at 226, 233 and
  ''' 240 on one row. It ends 7 line heights below ar_Y.
  ''' </summary>
  Private Shared Function Print_KY_T(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                        , ByVal ao_Font As System.Drawing.Font _
                                        , ByVal ao_Brush As System.Drawing.Brush _
                                        , ByVal as_Line As String _
                                        , ByVal ar_Col() As Single _
                                        , ByVal ar_Y As Single) As Single
    Dim lr_Y As Single = ar_Y
    Dim ll_LineHeight As Integer
    Dim ls_Temp As String

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record T", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("Gross Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ls_Temp = Format(CDec(as_Line.Substring(12, 14)) / 100, "0.00")
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Excess Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ls_Temp = Format(CDec(as_Line.Substring(40, 14)) / 100, "0.00")
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Taxable Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ls_Temp = Format(CDec(as_Line.Substring(54, 14)) / 100, "0.00")
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Tax Due:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ls_Temp = Format(CDec(as_Line.Substring(68, 13)) / 100, "0.00")
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Tax Rate:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ' The rate is printed exactly as stored, with no decimal point inserted or leading zeros
      ' removed.
      ls_Temp = as_Line.Substring(81, 6)
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Employment:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ls_Temp = as_Line.Substring(226, 7) & " "
      ls_Temp &= as_Line.Substring(233, 7) & " "
      ls_Temp &= as_Line.Substring(240, 7)
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight
      lr_Y += ll_LineHeight

    End With
    Print_KY_T = lr_Y
  End Function
  ''' <summary>
  ''' Lays out a Michigan "E" record. Its amounts are right-aligned against column 2, the left edge
  ''' where other formatters start their values, so they extend leftward toward the labels. It ends
  ''' 5 line heights below ar_Y.
  ''' </summary>
  Private Shared Function Print_MI_E(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                        , ByVal ao_Font As System.Drawing.Font _
                                        , ByVal ao_Brush As System.Drawing.Brush _
                                        , ByVal as_Line As String _
                                        , ByVal ar_Col() As Single _
                                        , ByVal ar_Y As Single) As Single
    Dim lc_Amount As Decimal
    Dim lr_X As Single
    Dim lr_Y As Single
    Dim ll_LineHeight As Integer
    Dim ls_Temp As String


    lr_Y = ar_Y

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)

    With PArgs.Graphics

      .DrawString("Record E", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("Account Number:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(1, 10), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Year/Quarter:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ' The 4 characters at 11 and the single character at 15 are joined with a slash, for example
      ' "2024/3"-style text straight from the record.
      .DrawString(as_Line.Substring(11, 4) & "/" & as_Line.Substring(15, 1), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Employees:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ls_Temp = CStr(CInt(as_Line.Substring(41, 7)))
      lr_X = ar_Col(2) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ' Wages are read from the 13 characters at 47, which begin on the last character of the
      ' 7-character employee count at 41; both reads use that shared position.
      lc_Amount = CDec(as_Line.Substring(47, 13)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(2) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight * 2

    End With

    Print_MI_E = lr_Y
  End Function
  ''' <summary>
  ''' Lays out a Michigan "S" record: account, year/quarter, SSN, an uppercased three-part name,
  ''' gross wages (10-digit cents at 61, right-aligned to column 2) and a one-character status at
  ''' 71. It ends 7 line heights below ar_Y.
  ''' </summary>
  Private Shared Function Print_MI_S(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                        , ByVal ao_Font As System.Drawing.Font _
                                        , ByVal ao_Brush As System.Drawing.Brush _
                                        , ByVal as_Line As String _
                                        , ByVal ar_Col() As Single _
                                        , ByVal ar_Y As Single) As Single
    Dim lc_Amount As Decimal
    Dim lr_X As Single
    Dim lr_Y As Single
    Dim ll_LineHeight As Integer
    Dim ls_Temp As String

    lr_Y = ar_Y

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)

    With PArgs.Graphics

      .DrawString("Record S", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("Account Number:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(1, 10), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Year/Quarter:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(11, 4) & "/" & as_Line.Substring(15, 1), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Social Security:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(16, 9), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Employee Name:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ls_Temp = as_Line.Substring(32, 16).Trim.ToUpper & " " _
        & as_Line.Substring(48, 12).Trim.ToUpper & " " _
        & as_Line.Substring(60, 1).Trim.ToUpper
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Gross:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      lc_Amount = CDec(as_Line.Substring(61, 10)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(2) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Family Status:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(71, 1), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight * 2

    End With

    Print_MI_S = lr_Y
  End Function
  ''' <summary>
  ''' Lays out a North Carolina "N" record. Three label rows come first, then UI wage amounts
  ''' (11-digit cents at 28, 39 and 50) beside three 5-digit month counts at 13, 18 and 23. It ends
  ''' 7 line heights below ar_Y.
  ''' </summary>
  Private Shared Function Print_NC_N(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                        , ByVal ao_Font As System.Drawing.Font _
                                        , ByVal ao_Brush As System.Drawing.Brush _
                                        , ByVal as_Line As String _
                                        , ByVal ar_Col() As Single _
                                        , ByVal ar_Y As Single) As Single
    Dim lc_Amount As Decimal
    Dim lr_X As Single
    Dim lr_Y As Single
    Dim ll_LineHeight As Integer
    Dim ls_Temp As String
    Dim lr_Y2 As Single

    lr_Y = ar_Y

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)

    With PArgs.Graphics

      .DrawString("Record N", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("Account Number:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(1, 7), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Quarter/Year:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(8, 1) & "/" & as_Line.Substring(9, 4), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Remitter:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(61, 6), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      lr_Y2 = lr_Y
      .DrawString("UI Wages:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
      lc_Amount = CDec(as_Line.Substring(28, 11)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("UI Excess:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
      lc_Amount = CDec(as_Line.Substring(39, 11)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("UI Taxable:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
      lc_Amount = CDec(as_Line.Substring(50, 11)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

      ' This column steps before each draw rather than after, then adds two steps at the end. That
      ' puts it four lines below the grid top, one past the amount column's three.
      lr_Y = lr_Y2
      .DrawString("Month 1:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
      ls_Temp = CStr(CInt(as_Line.Substring(13, 5)))
      lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)

      lr_Y += ll_LineHeight
      .DrawString("Month 2:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
      ls_Temp = CStr(CInt(as_Line.Substring(18, 5)))
      lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)

      lr_Y += ll_LineHeight
      .DrawString("Month 3:", ao_Font, ao_Brush, ar_Col(13), lr_Y)
      ls_Temp = CStr(CInt(as_Line.Substring(23, 5)))
      lr_X = ar_Col(14) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight * 2

    End With

    Print_NC_N = lr_Y
  End Function
  ''' <summary>
  ''' Lays out a New Jersey "M" record. It shows identifiers, a 36-character name, street, and
  ''' city/state/zip (20, 2 and 9 chars at 86, 106 and 111). The single characters at 120 and 121
  ''' are shown as quarter/year. The count and wages are right-aligned to column 2, then EIN and the
  ''' 4-character value at 151. It ends 10 line heights below ar_Y.
  ''' </summary>
  Private Shared Function Print_NJ_M(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                        , ByVal ao_Font As System.Drawing.Font _
                                        , ByVal ao_Brush As System.Drawing.Brush _
                                        , ByVal as_Line As String _
                                        , ByVal ar_Col() As Single _
                                        , ByVal ar_Y As Single) As Single
    Dim lc_Amount As Decimal
    Dim lr_X As Single
    Dim lr_Y As Single
    Dim ll_LineHeight As Integer
    Dim ls_Temp As String

    lr_Y = ar_Y

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)

    With PArgs.Graphics

      .DrawString("Record M", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("TPID:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(1, 12), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Company Name:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(15, 36), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Street:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(51, 35), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("City/State/Post:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ls_Temp = as_Line.Substring(86, 20).Trim & " " & as_Line.Substring(106, 2) & " " & as_Line.Substring(111, 9)
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight


      .DrawString("Quarter/Year:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ' Only one character each is read for quarter and year, so the year shows as a single digit
      ' exactly as stored.
      .DrawString(as_Line.Substring(120, 1) & "/" & as_Line.Substring(121, 1), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight


      .DrawString("Employees:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ls_Temp = CStr(CInt(as_Line.Substring(122, 6)))
      lr_X = ar_Col(2) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight


      .DrawString("Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      lc_Amount = CDec(as_Line.Substring(128, 14)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(2) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight


      .DrawString("Federal EIN:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(142, 9), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Authorization:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(151, 4), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      ' The 4 characters at 151 are labeled Authorization; Generate builds the default New Jersey
      ' file name from a setting with the same name, but this value is read from the record
      ' itself.
      lr_Y += ll_LineHeight * 2

    End With

    Print_NJ_M = lr_Y
  End Function
  ''' <summary>
  ''' Lays out a New Jersey "B" record as SSN, a 30-character uppercased name, wages from a 12-digit
  ''' cent field at 40 right-aligned to column 2, and a raw 2-character weeks value at 52. It ends 5
  ''' line heights below ar_Y.
  ''' </summary>
  Private Shared Function Print_NJ_B(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                        , ByVal ao_Font As System.Drawing.Font _
                                        , ByVal ao_Brush As System.Drawing.Brush _
                                        , ByVal as_Line As String _
                                        , ByVal ar_Col() As Single _
                                        , ByVal ar_Y As Single) As Single
    Dim lc_Amount As Decimal
    Dim lr_X As Single
    Dim lr_Y As Single
    Dim ll_LineHeight As Integer
    Dim ls_Temp As String

    lr_Y = ar_Y

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)

    With PArgs.Graphics

      .DrawString("Record B", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("Social Security:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(1, 9), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Employee Name:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ls_Temp = as_Line.Substring(10, 30).Trim.ToUpper
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      lc_Amount = CDec(as_Line.Substring(40, 12)) / 100
      ls_Temp = Format(lc_Amount, "0.00")
      lr_X = ar_Col(2) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight


      .DrawString("Weeks:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(52, 2), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight * 2

    End With

    Print_NJ_B = lr_Y
  End Function
  ''' <summary>
  ''' Lays out New York's RU record as only the 7-digit count at offset 2, labeled as RS records
  ''' rather than RO. The final blank step is added after the With block; it ends 2 line heights
  ''' below ar_Y.
  ''' </summary>
  Private Shared Function Print_NY_RU(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                        , ByVal ao_Font As System.Drawing.Font _
                                        , ByVal ao_Brush As System.Drawing.Brush _
                                        , ByVal as_Line As String _
                                        , ByVal ar_Col() As Single _
                                        , ByVal ar_Y As Single) As Single
    Dim lr_X As Single
    Dim lr_Y As Single
    Dim ll_LineHeight As Integer
    Dim ls_Temp As String

    lr_Y = ar_Y

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)

    With PArgs.Graphics

      .DrawString("Record RU", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("Total RS Records:", ao_Font, ao_Brush, ar_Col(11), lr_Y)
      ls_Temp = CStr(CInt(as_Line.Substring(2, 7)))
      lr_X = ar_Col(12) - .MeasureString(ls_Temp, ao_Font).Width
      .DrawString(ls_Temp, ao_Font, ao_Brush, lr_X, lr_Y)
      lr_Y += ll_LineHeight

    End With

    lr_Y += ll_LineHeight

    Print_NY_RU = lr_Y
  End Function

  ''' <summary>
  ''' Lays out a Pennsylvania "B" record. It shows the 9 characters at 5, the 44-character name at
  ''' 146 and then the contact at 54, so the rows do not follow field order in the record. It ends 4
  ''' line heights below ar_Y.
  ''' </summary>
  Private Shared Function Print_PA_B(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                        , ByVal ao_Font As System.Drawing.Font _
                                        , ByVal ao_Brush As System.Drawing.Brush _
                                        , ByVal as_Line As String _
                                        , ByVal ar_Col() As Single _
                                        , ByVal ar_Y As Single) As Single
    Dim lr_Y As Single = ar_Y
    Dim ll_LineHeight As Integer
    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record B", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("PA Account:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(5, 9), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Organization:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(146, 44), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Contact:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(54, 30), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      lr_Y += ll_LineHeight

    End With
    Print_PA_B = lr_Y
  End Function
  ''' <summary>
  ''' Lays out a Pennsylvania "E" record with the ICESA "E" rows plus a 9-character UI account at
  ''' 175. It ends 7 line heights below ar_Y, so records must be at least 184 characters long.
  ''' </summary>
  Private Shared Function Print_PA_E(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                        , ByVal ao_Font As System.Drawing.Font _
                                        , ByVal ao_Brush As System.Drawing.Brush _
                                        , ByVal as_Line As String _
                                        , ByVal ar_Col() As Single _
                                        , ByVal ar_Y As Single) As Single
    Dim lr_Y As Single = ar_Y
    Dim ll_LineHeight As Integer
    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record E", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("Period:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(1, 4), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Federal EIN:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(5, 9), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Employer Name:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(23, 50), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Name Code:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(158, 1), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Type of Employment:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(159, 1), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight
      .DrawString("UI Account:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(175, 9), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight
      lr_Y += ll_LineHeight

    End With
    Print_PA_E = lr_Y
  End Function
  ''' <summary>
  ''' Lays out a Pennsylvania "S" record with the Alabama "S" layout, except that the last row is a
  ''' raw 2-character weeks value at 149 instead of the 10-character account at 140. It ends 7 line
  ''' heights below ar_Y.
  ''' </summary>
  Private Shared Function Print_PA_S(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                        , ByVal ao_Font As System.Drawing.Font _
                                        , ByVal ao_Brush As System.Drawing.Brush _
                                        , ByVal as_Line As String _
                                        , ByVal ar_Col() As Single _
                                        , ByVal ar_Y As Single) As Single
    Dim lr_Y As Single = ar_Y
    Dim ll_LineHeight As Integer
    Dim ls_Temp As String

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record S", ao_Font, ao_Brush, ar_Col(0), lr_Y)
      .DrawString("Social Security:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(1, 9), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Name:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(10, 27), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("State Code:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(123, 2), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight


      .DrawString("Period:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(127, 4), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight


      .DrawString("Total Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ls_Temp = Format(CDec(as_Line.Substring(131, 9)) / 100, "0.00")
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Weeks:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(as_Line.Substring(149, 2), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight
      lr_Y += ll_LineHeight
    End With
    Print_PA_S = lr_Y
  End Function
  ''' <summary>
  ''' Lays out a Pennsylvania "T" record as the 7-digit count at 1 and a 13-digit cent total read
  ''' far into the record at 261, so records must be at least 274 characters long. It ends 3 line
  ''' heights below ar_Y.
  ''' </summary>
  Private Shared Function Print_PA_T(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs _
                                       , ByVal ao_Font As System.Drawing.Font _
                                       , ByVal ao_Brush As System.Drawing.Brush _
                                       , ByVal as_Line As String _
                                       , ByVal ar_Col() As Single _
                                       , ByVal ar_Y As Single) As Single
    Dim lr_Y As Single = ar_Y
    Dim ll_LineHeight As Integer
    Dim ls_Temp As String

    ll_LineHeight = ao_Font.GetHeight(PArgs.Graphics)
    With PArgs.Graphics
      .DrawString("Record T", ao_Font, ao_Brush, ar_Col(0), lr_Y)

      .DrawString("Total Employees:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      .DrawString(CStr(CInt(as_Line.Substring(1, 7))), ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      .DrawString("Total Wages:", ao_Font, ao_Brush, ar_Col(1), lr_Y)
      ls_Temp = Format(CDec(as_Line.Substring(261, 13)) / 100, "0.00")
      .DrawString(ls_Temp, ao_Font, ao_Brush, ar_Col(2), lr_Y)
      lr_Y += ll_LineHeight

      lr_Y += ll_LineHeight
    End With
    Print_PA_T = lr_Y
  End Function
End Class
