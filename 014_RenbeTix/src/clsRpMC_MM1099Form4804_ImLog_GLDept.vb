' Prints three reports, each from shared state that its Generate call fills before printing: a
' form filled from a fixed-width text file, a log of messages passed in by the caller, and a setup
' listing that pairs payroll items with breakout combinations and their accounts. In each class
' Generate must run before PrintPage, because PrintPage reads only the shared fields that Generate
' set. PrintPage is called once per page and sets HasMorePages. For the two paged reports it also
' advances the controller's PrintIndex, so the next call resumes at the first entry not yet
' printed. Page counts and the start index of each page are recorded only while the controller is
' measuring pages.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports System.Drawing
Imports System.Data.OleDb
Imports RenbeTix.Support

#Region " 1099 Form 4804 "

''' <summary>
''' Reads one text file into shared fields and draws them on a single form page; the file is read in
''' Generate, and PrintPage only draws.
''' </summary>
Public Class clsRpMC_MM1099Form4804

  '********************************************************************************************************************************************
  'Normal report public objects

  Private Shared mo_RpCtrl As clsRpController

  ''' <summary>
  ''' After a T line is parsed exactly one of the three check flags is True; all three stay False
  ''' when no T line is read.
  ''' </summary>
  Private Shared mb_CheckOriginal As Boolean
  Private Shared mb_CheckReplacement As Boolean
  Private Shared mb_CheckTest As Boolean
  Private Shared ms_Year As String
  Private Shared ms_TransmitterCode As String
  Private Shared ms_TransmitterName As String
  Private Shared ms_ContactCompany As String
  Private Shared ms_ContactAddress As String
  Private Shared ms_ContactCity As String
  Private Shared ms_ContactState As String
  Private Shared ms_ContactZip As String
  Private Shared ms_ContactPerson As String
  Private Shared ms_ContactTelephone As String
  Private Shared ms_ContactEmail As String
  ''' <summary>
  ''' Number of lines that start with B, printed as a count on the form.
  ''' </summary>
  Private Shared mi_BCount As Integer
  Private Shared ms_MediaNumber As String

  '********************************************************************************************************************************************
  'Public Subroutines

  Friend Shared Sub Generate(ByVal ao_RpCtrl As clsRpController)
    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

    ' PrintPage reads the body font and the page origin from this stored controller, so it must be
    ' set before printing starts.
    mo_RpCtrl = ao_RpCtrl
    mo_RpCtrl.PageNumber = 1
    mo_RpCtrl.TotalPages = 1

    ' Every field is reset so a second run never prints values from an earlier file; if no T line
    ' is found, the form prints blanks and a count of zero.
    mi_BCount = 0
    mb_CheckOriginal = False
    mb_CheckReplacement = False
    mb_CheckTest = False
    ms_Year = ""
    ms_TransmitterCode = ""
    ms_TransmitterName = ""
    ms_ContactCompany = ""
    ms_ContactAddress = ""
    ms_ContactCity = ""
    ms_ContactState = ""
    ms_ContactZip = ""
    ms_ContactPerson = ""
    ms_ContactTelephone = ""
    ms_ContactEmail = ""
    ms_MediaNumber = ""

    Dim lo_File As IO.StreamReader = Nothing
    Dim ls_FileName As String = ""
    ' With the defaults the path becomes A:\IRSTAX; the drive setting must end in a separator,
    ' because the two settings are joined without one.
    ls_FileName = go_Program.GetSetting("Form 1099 Mag Media", "Disk Drive", "A:\")
    ls_FileName = ls_FileName & go_Program.GetSetting("Form 1099 Mag Media", "File Name", "IRSTAX")
    Dim ls_Line, ls_Item As String

    Try
      lo_File = New IO.StreamReader(ls_FileName)
      ' Peek returns -1 at end of stream, so the loop reads every line; only the first character
      ' decides how a line is used, and lines starting with any other letter are ignored.
      Do While lo_File.Peek >= 0
        ls_Line = lo_File.ReadLine()
        ' An empty line makes Substring(0, 1) throw, which jumps to the Catch and ends reading
        ' with the fields parsed so far.
        Select Case ls_Line.Substring(0, 1)
          Case "B"
            mi_BCount = mi_BCount + 1
          ' The T line must be at least 416 characters long, because the last read, Substring(410,
          ' 6), ends at column 416; a shorter line throws, and the fields after that point keep
          ' their reset values. If several T lines appear, each one overwrites the fields set by
          ' the one before.
          Case "T"
            'A in 28  T = Test data; blank = Live data
            ls_Item = ls_Line.Substring(27, 1)
            If ls_Item = "T" Then
              mb_CheckTest = True
              mb_CheckOriginal = False
              mb_CheckReplacement = False
            Else
              mb_CheckTest = False
              'Note: Original has 2 blank spaces and 'G' for Replacement
              ls_Item = ls_Line.Substring(20, 2).Trim()
              If ls_Item = "" Then
                mb_CheckOriginal = True
                mb_CheckReplacement = False
              Else
                mb_CheckOriginal = False
                mb_CheckReplacement = True
              End If
            End If
            'Year
            ms_Year = ls_Line.Substring(1, 4)

            'Payer TCC
            ms_TransmitterCode = ls_Line.Substring(15, 5)

            'Company Name
            ms_TransmitterName = ls_Line.Substring(29, 40)

            'Company Name
            ms_ContactCompany = ls_Line.Substring(109, 40)
            'Address
            ms_ContactAddress = ls_Line.Substring(189, 40)
            'City
            ms_ContactCity = ls_Line.Substring(229, 40)
            'State
            ms_ContactState = ls_Line.Substring(269, 2)
            'Zip
            ms_ContactZip = ls_Line.Substring(271, 9)

            'Payer Contact
            ms_ContactPerson = ls_Line.Substring(303, 40)
            ' Telephone takes columns 344 to 358 and email 359 to 393; these fields keep their
            ' padding spaces, since only the replacement check is trimmed.
            ms_ContactTelephone = ls_Line.Substring(343, 15)
            ms_ContactEmail = ls_Line.Substring(358, 35)

            'Media Number
            ms_MediaNumber = ls_Line.Substring(410, 6)

        End Select
      Loop
      lo_File.Close()
    Catch ex As Exception
      '    or it could not find file to open
    Finally
      ' Finally closes the reader on a normal exit and after an exception; closing a StreamReader
      ' that is already closed has no effect.
      If lo_File IsNot Nothing Then lo_File.Close()
    End Try

    System.Windows.Forms.Cursor.Current = Cursors.Default
    Exit Sub
  End Sub
  ''' <summary>
  ''' Draws the single form page: the form image and the parsed values, each chosen by the display
  ''' mode and the form option.
  ''' </summary>
  Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)
    Dim lk_Font As Font
    Dim lb_Brush As Brush
    lk_Font = mo_RpCtrl.BodyFont
    lb_Brush = New SolidBrush(Color.Black)
    Dim lk_Point As Point
    lk_Point = New Point(CInt(mo_RpCtrl.PageLeft), CInt(mo_RpCtrl.PageTop))

    Dim lf_x As Single
    Dim lf_y As Single
    With lk_Point
      ' Text positions start 45 units right of and 20 units below the page origin; every field
      ' offset below is relative to this point.
      lf_x = .X + 45
      lf_y = .Y + 20
    End With
    ' In WithoutPageEject mode on paper the user's LeftRight and UpDown adjustments shift the
    ' text; the form image is not drawn in that mode, so only the text moves.
    If Not go_RpController.IsDisplayed And go_RpController.FormOption = cEnumB.RpFormOption.WithoutPageEject Then
      lf_x = lf_x + modMain.go_RpController.LeftRight
      lf_y = lf_y + modMain.go_RpController.UpDown
    End If
    ' The form image is drawn on screen and for the PageEject and Blank options; for
    ' WithoutPageEject on paper only the values are printed.
    If mo_RpCtrl.IsDisplayed Or _
      mo_RpCtrl.FormOption = cEnumB.RpFormOption.PageEject Or _
      mo_RpCtrl.FormOption = cEnumB.RpFormOption.Blank Then
      Forms.clsForm4804.DrawForm4804(PArgs.Graphics, lk_Point)
    End If

    ' Values are left out only when a Blank form is printed, so Blank gives an empty form on
    ' paper, while the screen always shows both.
    If go_RpController.IsDisplayed Or _
     Not (go_RpController.FormOption = cEnumB.RpFormOption.Blank) Then

      With PArgs.Graphics
        ' Original and Test share one row at y+163, at x+6 and x+20; Replacement sits below it at
        ' y+197.
        If mb_CheckOriginal Then .DrawString("X", lk_Font, lb_Brush, lf_x + 6, lf_y + 163)
        If mb_CheckTest Then .DrawString("X", lk_Font, lb_Brush, lf_x + 20, lf_y + 163)
        If mb_CheckReplacement Then .DrawString("X", lk_Font, lb_Brush, lf_x + 6, lf_y + 197)

        .DrawString(ms_Year, lk_Font, lb_Brush, lf_x + 400, lf_y + 190)
        .DrawString(ms_TransmitterCode, lk_Font, lb_Brush, lf_x + 20, lf_y + 260)
        .DrawString(ms_TransmitterName, lk_Font, lb_Brush, lf_x + 400, lf_y + 260)
        .DrawString(ms_ContactCompany, lk_Font, lb_Brush, lf_x + 150, lf_y + 340)
        .DrawString(ms_ContactAddress, lk_Font, lb_Brush, lf_x + 100, lf_y + 380)
        .DrawString(ms_ContactCity, lk_Font, lb_Brush, lf_x + 50, lf_y + 420)
        .DrawString(ms_ContactState, lk_Font, lb_Brush, lf_x + 440, lf_y + 420)
        .DrawString(ms_ContactZip, lk_Font, lb_Brush, lf_x + 580, lf_y + 420)
        .DrawString(ms_ContactPerson, lk_Font, lb_Brush, lf_x + 130, lf_y + 458)
        .DrawString(ms_ContactTelephone, lk_Font, lb_Brush, lf_x + 500, lf_y + 458)
        .DrawString(ms_ContactEmail, lk_Font, lb_Brush, lf_x + 130, lf_y + 496)
        .DrawString(CStr(mi_BCount), lk_Font, lb_Brush, lf_x + 80, lf_y + 620)
        .DrawString(ms_MediaNumber, lk_Font, lb_Brush, lf_x + 600, lf_y + 620)
      End With
    End If

    ' The form is always one page, which matches PageNumber and TotalPages both being set to 1 in
    ' Generate.
    PArgs.HasMorePages = False
    lb_Brush.Dispose()

  End Sub
End Class
#End Region


#Region " Im Log report "
''' <summary>
''' Holds a set of log messages handed in by the caller and prints them across as many pages as
''' needed, resuming from the controller's PrintIndex on each page.
''' </summary>
Public Class clsRpMC_ImLog

  'Generate an IM Log from a structure of the type below.

  Public Enum ImLogEntryType
    Blank
    Record
    Employee
    Summary
    Count
  End Enum

  ''' <summary>
  ''' One log line; which fields print depends on EntryType: RecNum is shown for Record and Count
  ''' entries, and SSAN only for Employee entries.
  ''' </summary>
  Public Structure ImLogMsgType
    Dim EntryType As clsRpMC_ImLog.ImLogEntryType
    Dim RecNum As Integer
    Dim SSAN As String
    Dim Verbiage As String
  End Structure

  ''' <summary>
  ''' When SimpleMsgOnly is True only SimpleMsg prints and MsgAL is not read; otherwise MsgAL must
  ''' hold ImLogMsgType values, since PrintPage casts each item to that structure.
  ''' </summary>
  Public Structure ImLogType
    Dim Identifier As cEnumB.ImIdentifier
    Dim SimpleMsgOnly As Boolean
    Dim SimpleMsg As String
    Dim MsgAL As ArrayList
  End Structure

  '********************************************************************************************************************************************
  'Normal report public objects

  Private Shared mu_ImLog As clsRpMC_ImLog.ImLogType

  '********************************************************************************************************************************************
  'Public Subroutines

  Public Shared Sub Generate(ByVal au_ImLog As clsRpMC_ImLog.ImLogType)

    ' The structure is copied, but MsgAL is an ArrayList reference, so changes the caller makes to
    ' that list later still show up when printing.
    mu_ImLog = au_ImLog
  End Sub
  Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)
    Dim i_LineHeight, i_TabHeight As Integer
    Dim lk_Font As Font      'Font for Body printing
    Dim lb_Brush As Brush
    Dim lk_HeadingFont As Font      'Font for Heading BOLD
    Dim pen1 As Pen

    Dim lf_X(0 To 8) As Single  'X value for text placement
    Dim lf_Y, lf_ScaleFactor As Single

    ' Without permission only the heading and the no-permission notice are drawn, and nothing from
    ' the log is printed.
    If Not go_RpController.PermissionOK Then
      lf_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, _
                                 go_RpController.Title, go_RpController.DateString)
      clsRpSupport.NoPermission(PArgs, lf_Y)
      Return
    End If

    lk_HeadingFont = go_RpController.HeadingFont
    lk_Font = go_RpController.BodyFont
    lb_Brush = New SolidBrush(Color.Black)
    pen1 = New Pen(Color.Black)

    i_TabHeight = CInt(lk_HeadingFont.GetHeight(PArgs.Graphics))
    i_LineHeight = CInt(lk_Font.GetHeight(PArgs.Graphics))

    'Allow a page width of up to 6" (750= 1/8"  i.e.)
    lf_ScaleFactor = go_RpController.PageWidth / (96 * 6)
    ' The scale shrinks tab offsets on pages narrower than 576 units (96 × 6) and never stretches
    ' them; for example, a PageWidth of 480 gives 0.833, which puts lf_X(1) 125 units right of the
    ' margin instead of 150.
    If lf_ScaleFactor > 1 Then lf_ScaleFactor = 1


    'Calculate positions for report lines

    'Define Tabs
    lf_X(0) = go_RpController.PageLeft
    lf_X(1) = lf_X(0) + 150 * lf_ScaleFactor
    lf_X(2) = lf_X(0) + 250 * lf_ScaleFactor
    lf_X(3) = lf_X(0) + 250 * lf_ScaleFactor

    ' PageNumber counts up once per printed page; while the controller is measuring, the
    ' PrintIndex at the start of this page is stored in the controller under the new page total.
    go_RpController.PageNumber += 1
    If go_RpController.MeasurePages Then
      go_RpController.TotalPages += 1
      go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
    End If

    lf_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, _
                                go_RpController.Title, go_RpController.DateString)
    lf_Y += 10          'Add some spacing

    PArgs.HasMorePages = False

    With PArgs.Graphics
      Dim lu_Log As clsRpMC_ImLog.ImLogMsgType

      ' A simple message prints on one line and leaves HasMorePages False, so it always fits on a
      ' single page.
      If mu_ImLog.SimpleMsgOnly Then
        .DrawString(mu_ImLog.SimpleMsg, lk_Font, lb_Brush, lf_X(0), lf_Y)

      Else


        ' PrintIndex persists between calls, so each page continues at the first entry not yet
        ' printed; an empty MsgAL prints only the heading.
        Do While go_RpController.PrintIndex <= mu_ImLog.MsgAL.Count - 1 'Loop until Page Full

          lu_Log = CType(mu_ImLog.MsgAL(go_RpController.PrintIndex), clsRpMC_ImLog.ImLogMsgType)


          Select Case lu_Log.EntryType

            ' Blank entries draw nothing and only add one line of space.
            Case clsRpMC_ImLog.ImLogEntryType.Blank
              lf_Y += i_LineHeight

            Case clsRpMC_ImLog.ImLogEntryType.Record
              .DrawString("Record No: " & lu_Log.RecNum, lk_Font, lb_Brush, lf_X(0), lf_Y)
              .DrawString(lu_Log.Verbiage, lk_Font, lb_Brush, lf_X(1), lf_Y)
              lf_Y += i_LineHeight

            Case clsRpMC_ImLog.ImLogEntryType.Employee
              .DrawString("Employee SSAN: " & lu_Log.SSAN, lk_Font, lb_Brush, lf_X(0), lf_Y)
              ' Employee verbiage starts at lf_X(3), 250 scaled units in, which is further right
              ' than Record verbiage at lf_X(1).
              .DrawString(lu_Log.Verbiage, lk_Font, lb_Brush, lf_X(3), lf_Y)
              lf_Y += i_LineHeight

            Case clsRpMC_ImLog.ImLogEntryType.Summary
              .DrawString(lu_Log.Verbiage, lk_Font, lb_Brush, lf_X(0), lf_Y)
              lf_Y += i_LineHeight

            Case clsRpMC_ImLog.ImLogEntryType.Count
              .DrawString(lu_Log.Verbiage, lk_Font, lb_Brush, lf_X(0), lf_Y)
              .DrawString(CStr(lu_Log.RecNum), lk_Font, lb_Brush, lf_X(2), lf_Y)
              lf_Y += i_LineHeight

          End Select

          ' The index moves on before the page-full test, so the entry just drawn is never printed
          ' again on the next page.
          go_RpController.PrintIndex += 1

          ' A new page is requested once y passes 75 units above PageBottom; for example, with
          ' PageBottom at 1000 the page ends after the first line that leaves y above 925.
          If lf_Y > go_RpController.PageBottom - 75 Then
            PArgs.HasMorePages = True
            Exit Do
          End If

        Loop
      End If
    End With
    lb_Brush.Dispose()
    pen1.Dispose()

  End Sub

End Class
#End Region


#Region " Setup "


''' <summary>
''' Builds a list of payroll setup lines, one per payroll item and per combination of active
''' breakout entries, each with its account, and prints the list as a table whose columns follow the
''' active breakout levels.
''' </summary>
Public Class clsRpMC_GLDept_Setup

  '*****************************************************************************
  Friend Structure GLLevelType
    ''' <summary>
    ''' Breakout records which kind of level the entry came from, so AddLine can send its Id to the
    ''' department or the job argument.
    ''' </summary>
    Dim Breakout As cEnumB.Breakout
    Dim Id As Integer
    Dim Title As String
  End Structure

  Friend Structure RpDataType
    Dim Item As String
    Dim Break0 As String
    Dim Break1 As String
    Dim Break2 As String
    Dim break3 As String
    Dim Type As String
    Dim Account As String
  End Structure
  ''' <summary>
  ''' Filled by Generate through AddLine and read by RecordCount and PrintPage; every Generate call
  ''' replaces it with a new list.
  ''' </summary>
  Private Shared mo_RpDataAL As ArrayList
  Private Shared mo_RpCtrl As clsRpController
  ''' <summary>
  ''' mi_Id, ms_Title, ms_Type, me_Category and me_Family are set by Generate before each BuildLine
  ''' call and read by AddLine, so they act as hidden parameters and must be assigned before that
  ''' call.
  ''' </summary>
  Private Shared mi_Id As Integer
  Private Shared ms_Title As String
  Private Shared ms_Type As String
  Private Shared me_Category As cEnumB.ExCategory
  Private Shared me_Family As cEnum.ExFamily

  ''' <summary>
  ''' Holds the active breakouts in BreakoutAL order, packed from index 0; unused trailing slots are
  ''' 0, which every later test treats as a level that is not in use.
  ''' </summary>
  Private Shared me_Level(0 To 3) As cEnumB.Breakout

  '*****************************************************************************
  Friend Shared Sub Generate(ByVal ao_RpCtrl As clsRpController)
    mo_RpCtrl = ao_RpCtrl
    mo_RpDataAL = New ArrayList

    ' With no breakouts configured nothing is built, and the newly created empty list makes
    ' RecordCount return 0.
    If modMain.go_RpController.BreakoutAL.Count = 0 Then
    Else
      System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

      'Initialization
      Dim lo_Ex As New clsEx(cEnumB.ExIdentifier.Department)
      Dim lo_RpBreak As clsRpBreakout
      Dim li_x As Integer = 0
      ' ReDim clears the array to zeros, so levels from an earlier run do not linger when fewer
      ' breakouts are active now.
      ReDim me_Level(3)
      For Each lo_RpBreak In go_RpController.BreakoutAL
        If lo_RpBreak.Status = cEnum.Status.Active Then
          me_Level(li_x) = lo_RpBreak.Breakout
          li_x += 1
        End If
      Next

      Dim lo_Cmd As New OleDbCommand
      lo_Cmd.Connection = go_Company.Connection
      Dim ls_SQL, ls_Table As String
      Dim lo_Reader As OleDbDataReader
      Dim ls_Title As String
      Dim li_Id As Integer
      Dim lr_GLLevel(0 To 3) As clsRpMC_GLDept_Setup.GLLevelType

      Dim lal_GLLevel(0 To 3) As ArrayList

      Dim li_LevelCount As Integer
      ' Each of the four slots gets a list, even an empty one, so BuildLine can test Count on
      ' every level without a null check.
      For li_LevelCount = 0 To 3
        Dim lal_RadioAL As ArrayList
        lal_RadioAL = New ArrayList
        lal_GLLevel(li_LevelCount) = lal_RadioAL
        If me_Level(li_LevelCount) <> 0 Then

          'Assign the ex table based on the enum value from breakout name
          Select Case me_Level(li_LevelCount)
            Case cEnumB.Breakout.Detail3 : ls_Table = "aDp"
            Case cEnumB.Breakout.Job1 : ls_Table = "aJ1"
            Case cEnumB.Breakout.Job2 : ls_Table = "aJ2"
            Case cEnumB.Breakout.Job3 : ls_Table = "aJ3"
          End Select

          ' Only Active entries are read, in ListPosition order, so the output rows follow that
          ' order.
          lo_Cmd.CommandText = "SELECT Id, Title FROM " & ls_Table & " WHERE Status = " & _
          cEnum.Status.Active & " ORDER BY ListPosition"
          lo_Reader = lo_Cmd.ExecuteReader

          Do While lo_Reader.Read
            ' The same structure variable is reused each time; Add boxes a copy of it, so each
            ' list item keeps its own Id and Title.
            lr_GLLevel(li_LevelCount).Breakout = CType(me_Level(li_LevelCount), cEnumB.Breakout)
            lr_GLLevel(li_LevelCount).Id = CInt(lo_Reader.Item("Id"))
            lr_GLLevel(li_LevelCount).Title = CStr(lo_Reader.Item("Title"))
            lal_GLLevel(li_LevelCount).Add(lr_GLLevel(li_LevelCount))
          Loop
          ' Closing the reader frees the shared command and connection for the next level's query.
          lo_Reader.Close()

        End If
        'Continue with the next breakout level.

      Next

      'Start the building.

      If CBool(lo_Ex.GetSetting("Include Payroll", "1")) Then


        '****************************************************************************************
        '         Payroll
        '****************************************************************************************
        Dim lo_DA As OleDbDataAdapter
        Dim lo_DT As DataTable
        Dim lo_Row As DataRow

        ' All payroll lines depend on the Include Payroll setting, which defaults to "1", so CBool
        ' makes it True unless it is set otherwise; the six progress steps cover the five payroll
        ' sections plus the final Finished update.
        fMain.ProgressStart("Generating Setup", 6)

        '****************************************************************************************
        '            Company Funded Contributions
        '****************************************************************************************
        fMain.ProgressUpdate(1, "")

        ' me_Category stays Expense for every payroll section; only ms_Type, me_Family, mi_Id and
        ' ms_Title change between sections.
        me_Category = cEnumB.ExCategory.Expense
        ms_Type = "Debit"
        me_Family = cEnum.ExFamily.Payroll

        ' Each active aCoInc row gives one debit line per breakout combination.
        lo_Cmd.CommandText = "SELECT Id, Title FROM " & "aCoInc" & " WHERE Status = " & _
          cEnum.Status.Active & " ORDER BY ListPosition"

        lo_DA = New OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd
        lo_DT = New DataTable
        lo_DA.Fill(lo_DT)
        For Each lo_Row In lo_DT.Rows
          mi_Id = CInt(lo_Row.Item("Id"))
          ms_Title = CStr(lo_Row.Item("Title"))
          BuildLine(lal_GLLevel)
        Next


        '****************************************************************************************
        '            Employee Funded Deductions
        '****************************************************************************************
        fMain.ProgressUpdate(2, "")

        ms_Type = "Debit"
        me_Family = cEnum.ExFamily.Human

        ' Only deductions whose Payer is the employee count here, unlike the Withheld section,
        ' which reads every active aCoDed row.
        lo_Cmd.CommandText = "SELECT Id, Title FROM " & "aCoDed" & " WHERE Status = " & _
          cEnum.Status.Active & " AND " & _
          "Payer = " & cEnumB.Payer.Employee & _
          " ORDER BY ListPosition"

        lo_DA = New OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd
        lo_DT = New DataTable
        lo_DA.Fill(lo_DT)
        For Each lo_Row In lo_DT.Rows
          mi_Id = CInt(lo_Row.Item("Id"))
          ms_Title = CStr(lo_Row.Item("Title"))
          BuildLine(lal_GLLevel)
        Next


        '****************************************************************************************
        '            Net Pay
        '****************************************************************************************
        fMain.ProgressUpdate(3, "")

        ms_Type = "Credit"
        me_Family = cEnum.ExFamily.Bank
        ' Net Pay has no table row, so it is built with a fixed Id of 1 and a literal title.
        mi_Id = 1
        ms_Title = "Net Pay"
        BuildLine(lal_GLLevel)


        '****************************************************************************************
        '            Withheld
        '****************************************************************************************
        fMain.ProgressUpdate(4, "")

        ms_Type = "Credit"
        me_Family = cEnum.ExFamily.Liabilities
        lo_Cmd.CommandText = "SELECT Id, Title FROM " & "aCoDed" & " WHERE Status = " & _
          cEnum.Status.Active & _
           " ORDER BY ListPosition"


        lo_DA = New OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd
        lo_DT = New DataTable
        lo_DA.Fill(lo_DT)

        For Each lo_Row In lo_DT.Rows
          mi_Id = CInt(lo_Row.Item("Id"))
          ms_Title = CStr(lo_Row.Item("Title"))
          BuildLine(lal_GLLevel)
        Next


        '****************************************************************************************
        '            Employer Payable
        '****************************************************************************************
        fMain.ProgressUpdate(5, "")

        ms_Type = "Credit"
        me_Family = cEnum.ExFamily.OtherLiabilities
        lo_Cmd.CommandText = "SELECT Id, Title, ReportCode FROM " & "aCoInc" & " WHERE Status = " & _
          cEnum.Status.Active & _
           " ORDER BY ListPosition"

        lo_DA = New OleDbDataAdapter
        lo_DA.SelectCommand = lo_Cmd
        lo_DT = New DataTable
        lo_DA.Fill(lo_DT)

        For Each lo_Row In lo_DT.Rows
          ' The And keeps only the Reimbursement bits, so a row passes whenever all of them are
          ' set in ReportCode, whatever other bits it carries.
          If (CInt(lo_Row.Item("ReportCode")) And cEnum.PayComp.Reimbursement) = _
            cEnum.PayComp.Reimbursement Then
            mi_Id = CInt(lo_Row.Item("Id"))
            ms_Title = CStr(lo_Row.Item("Title"))
            BuildLine(lal_GLLevel)
          End If
        Next

        '****************************************************************************************
        '      Finished
        fMain.ProgressUpdate(6, "")

        '****************************************************************************************
        Dim lr_Data As New RpDataType


        '****************************************************************************************
        '               Rounding
        '****************************************************************************************
        With lr_Data
          ' The two rounding lines are added once, not once per breakout combination; their
          ' breakout columns are blank and every Id is passed as 1.
          .Item = "Adjustment for Rounding"
          .Break0 = ""
          .Break1 = ""
          .Break2 = ""
          .break3 = ""
          .Type = "Debit"
          ' Rounding is the debit side here, and the credit line below uses RoundingOffset with
          ' the same Ids.
          .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Department, _
            cEnumB.ExCategory.Expense, _
            cEnum.ExFamily.Rounding, _
            1, 1, 1, 1, 1)
          mo_RpDataAL.Add(lr_Data)
        End With

        ' Starting from a new structure clears every field before the credit line is filled.
        lr_Data = New RpDataType
        With lr_Data
          .Item = "Adjustment for Rounding"
          .Break0 = ""
          .Break1 = ""
          .Break2 = ""
          .break3 = ""
          .Type = "Credit"
          .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Department, _
            cEnumB.ExCategory.Expense, _
            cEnum.ExFamily.RoundingOffset, _
            1, 1, 1, 1, 1)
          mo_RpDataAL.Add(lr_Data)
        End With

        fMain.ProgressEnd()

      End If

      System.Windows.Forms.Cursor.Current = Cursors.Default
    End If

  End Sub
  ''' <summary>
  ''' Produces the cross product of the level lists. For each level-0 entry it walks level 1, then
  ''' level 2, then level 3, and calls AddLine once per full combination; when a deeper list is
  ''' empty it adds the line at the current depth instead. For example, 3 departments and 2 Job1
  ''' entries with no further levels give 6 lines for the current item, while an empty level-0 list
  ''' gives none.
  ''' </summary>
  Private Shared Sub BuildLine(ByVal ao_LevelAL() As ArrayList)
    '*****************************************************************************
    Dim i0, i1, i2, i3 As Integer
    ' Slots for levels that are not reached keep their default value, with Id 0 and a Title of
    ' Nothing, and AddLine copies that into the break columns.
    Dim lr_LevelItem(0 To 3) As clsRpMC_GLDept_Setup.GLLevelType

    If ao_LevelAL(0).Count = 0 Then Return

    For i0 = 0 To ao_LevelAL(0).Count - 1
      lr_LevelItem(0) = CType(ao_LevelAL(0)(i0), clsRpMC_GLDept_Setup.GLLevelType)
      If ao_LevelAL(1).Count > 0 Then
        For i1 = 0 To ao_LevelAL(1).Count - 1
          lr_LevelItem(1) = CType(ao_LevelAL(1)(i1), clsRpMC_GLDept_Setup.GLLevelType)
          If ao_LevelAL(2).Count > 0 Then
            For i2 = 0 To ao_LevelAL(2).Count - 1
              lr_LevelItem(2) = CType(ao_LevelAL(2)(i2), clsRpMC_GLDept_Setup.GLLevelType)
              If ao_LevelAL(3).Count > 0 Then
                For i3 = 0 To ao_LevelAL(3).Count - 1
                  lr_LevelItem(3) = CType(ao_LevelAL(3)(i3), clsRpMC_GLDept_Setup.GLLevelType)
                  ' The same array is passed on every call; AddLine copies its values into a new
                  ' row straight away, so overwriting slots on the next pass doesn't change rows
                  ' already added.
                  AddLine(lr_LevelItem)
                Next
              Else
                AddLine(lr_LevelItem)
              End If
            Next
          Else
            AddLine(lr_LevelItem)
          End If
        Next
      Else
        AddLine(lr_LevelItem)
      End If
    Next

  End Sub

  ''' <summary>
  ''' Turns one combination into a report row, using the title, type, category, family and Id that
  ''' Generate set in the shared fields.
  ''' </summary>
  Private Shared Sub AddLine(ByVal au_LevelItem() As GLLevelType)
    '*****************************************************************************
    Dim li_Dept, li_Job1, li_Job2, li_Job3 As Integer
    ' Department and job Ids default to 1 for any dimension that is not among the active levels,
    ' the same 1s used for the rounding accounts.
    li_Dept = 1
    li_Job1 = 1
    li_Job2 = 1
    li_Job3 = 1

    Dim lr_Data As New RpDataType
    With lr_Data
      .Item = ms_Title
      .Break0 = au_LevelItem(0).Title
      .Break1 = au_LevelItem(1).Title
      .Break2 = au_LevelItem(2).Title
      .break3 = au_LevelItem(3).Title
      .Type = ms_Type

      Dim li_x As Integer
      ' Each active level's Id goes to the argument named by its Breakout kind, not by its
      ' position; for example, with levels Detail3 then Job1 and entries with Ids 4 and 7,
      ' GetAccount receives Dept 4, Job1 7, and 1 for Job2 and Job3.
      For li_x = 0 To 3
        If me_Level(li_x) <> 0 Then
          Select Case au_LevelItem(li_x).Breakout
            Case cEnumB.Breakout.Detail3 : li_Dept = CType(au_LevelItem(li_x).Id, Integer)
            Case cEnumB.Breakout.Job1 : li_Job1 = CType(au_LevelItem(li_x).Id, Integer)
            Case cEnumB.Breakout.Job2 : li_Job2 = CType(au_LevelItem(li_x).Id, Integer)
            Case cEnumB.Breakout.Job3 : li_Job3 = CType(au_LevelItem(li_x).Id, Integer)
          End Select
        End If
      Next


      .Account = clsExAccount.GetAccount(cEnumB.ExIdentifier.Department, _
      me_Category, me_Family, _
      mi_Id, li_Dept, li_Job1, li_Job2, li_Job3)

      mo_RpDataAL.Add(lr_Data)
    End With

  End Sub

  ''' <summary>
  ''' Valid only after Generate has created the list; it returns 0 when no breakouts are set or
  ''' payroll is excluded.
  ''' </summary>
  Friend Shared Function RecordCount() As Integer
    '*****************************************************************************
    RecordCount = mo_RpDataAL.Count
  End Function
  ''' <summary>
  ''' Prints the setup rows as a table, one row per line, continuing from PrintIndex on each call.
  ''' </summary>
  Friend Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)
    '*****************************************************************************
    Dim i_LineHeight, i_TabHeight, li_TabPage As Integer
    Dim lk_Font As Font      'Font for Body printing
    Dim lb_Brush As Brush
    Dim lk_HeadingFont As Font      'Font for Heading BOLD
    Dim pen1 As Pen
    Dim lu_Data As RpDataType

    Dim lf_X(0 To 8) As Single  'X value for text placement
    Dim lf_Y, lf_ScaleFactor As Single

    If Not mo_RpCtrl.PermissionOK Then
      lf_Y = clsRpSupport.Heading(PArgs, mo_RpCtrl, go_Company.Name, _
                                 mo_RpCtrl.Title, mo_RpCtrl.DateString)
      clsRpSupport.NoPermission(PArgs, lf_Y)
      Return
    End If


    lk_HeadingFont = mo_RpCtrl.HeadingFont
    lk_Font = mo_RpCtrl.BodyFont
    lb_Brush = New SolidBrush(Color.Black)
    pen1 = New Pen(Color.Black)

    i_TabHeight = CInt(lk_HeadingFont.GetHeight(PArgs.Graphics))
    i_LineHeight = CInt(lk_Font.GetHeight(PArgs.Graphics))

    'Allow a page width of up to 7.5" (750= 1/8"  i.e.)
    lf_ScaleFactor = mo_RpCtrl.PageWidth / 750
    ' Offsets are scaled down for pages narrower than 750 units and never enlarged; for example, a
    ' PageWidth of 600 gives 0.8.
    If lf_ScaleFactor > 1 Then lf_ScaleFactor = 1

    'Calculate positions for report lines

    'Define Tabs
    li_TabPage = 140
    ' More active levels mean narrower break columns: 140 units with one level, down to 110 with
    ' four, so that the wider table still fits.
    If me_Level(1) <> 0 Then li_TabPage = 130
    If me_Level(2) <> 0 Then li_TabPage = 120
    If me_Level(3) <> 0 Then li_TabPage = 110

    ' The first break column comes after an item column li_TabPage + 70 wide; each further active
    ' level adds li_TabPage, and unused levels collapse to zero width. For example, with two
    ' levels and scale 0.8, X1 = left + 160, X2 = X1 + 104, X3 = X2 + 104, and X4 and X5 both
    ' equal X3.
    lf_X(0) = mo_RpCtrl.PageLeft
    lf_X(1) = lf_X(0) + (li_TabPage + 70) * lf_ScaleFactor
    lf_X(2) = lf_X(1) + li_TabPage * lf_ScaleFactor

    If me_Level(1) <> 0 Then
      lf_X(3) = lf_X(2) + li_TabPage * lf_ScaleFactor
    Else
      lf_X(3) = lf_X(2)
    End If

    If me_Level(2) <> 0 Then
      lf_X(4) = lf_X(3) + li_TabPage * lf_ScaleFactor
    Else
      lf_X(4) = lf_X(3)
    End If

    If me_Level(3) <> 0 Then
      lf_X(5) = lf_X(4) + li_TabPage * lf_ScaleFactor
    Else
      lf_X(5) = lf_X(4)
    End If

    ' The account column starts 60 scaled units after the Type column.
    lf_X(6) = lf_X(5) + 60 * lf_ScaleFactor

    ' The same page bookkeeping as the log report: while measuring, the starting PrintIndex is
    ' stored under the new page total.
    mo_RpCtrl.PageNumber += 1
    If mo_RpCtrl.MeasurePages Then
      mo_RpCtrl.TotalPages += 1
      mo_RpCtrl(mo_RpCtrl.TotalPages) = mo_RpCtrl.PrintIndex
    End If

    ' The heading is passed an empty date string, unlike the log report.
    lf_Y = clsRpSupport.Heading(PArgs, mo_RpCtrl, go_Company.Name, _
                                mo_RpCtrl.Title, "")
    lf_Y += 10          'Add some spacing

    PArgs.HasMorePages = False
    With PArgs.Graphics
      ' Rows are taken from PrintIndex onward; the index advances before the page-full test, so no
      ' row repeats on the next page.
      Do While mo_RpCtrl.PrintIndex < mo_RpDataAL.Count ' Loop until Page Full
        lu_Data = CType(mo_RpDataAL(mo_RpCtrl.PrintIndex), RpDataType)

        .DrawString(lu_Data.Item, lk_Font, lb_Brush, lf_X(0), lf_Y)
        .DrawString(lu_Data.Break0, lk_Font, lb_Brush, lf_X(1), lf_Y)
        ' Break columns print only for active levels, so a row built without deeper levels shows
        ' nothing in those columns.
        If Not me_Level(1) = 0 Then .DrawString(lu_Data.Break1, lk_Font, lb_Brush, lf_X(2), lf_Y)
        If Not me_Level(2) = 0 Then .DrawString(lu_Data.Break2, lk_Font, lb_Brush, lf_X(3), lf_Y)
        If Not me_Level(3) = 0 Then .DrawString(lu_Data.break3, lk_Font, lb_Brush, lf_X(4), lf_Y)

        .DrawString(lu_Data.Type, lk_Font, lb_Brush, lf_X(5), lf_Y)
        .DrawString(lu_Data.Account, lk_Font, lb_Brush, lf_X(6), lf_Y)

        lf_Y += i_LineHeight


        mo_RpCtrl.PrintIndex += 1
        ' A new page starts once y passes 75 units above PageBottom.
        If lf_Y > mo_RpCtrl.PageBottom - 75 Then
          PArgs.HasMorePages = True
          Exit Do
        End If

      Loop


    End With
    lb_Brush.Dispose()
    pen1.Dispose()
  End Sub

End Class

#End Region
