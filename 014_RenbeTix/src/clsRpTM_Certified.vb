' Gathers a certified weekly payroll for one project and prints it on the WH-347 form layout.
' Generate reads the overtime settings. For each selected payroll it calls GenerateRow once, or
' once per job id for job-based work classes, turning employee, timesheet, income and deduction
' records into either a printed row or a problem-log entry. The results live in shared fields, so
' Generate must run before Generate_Final, which sets the page count, and before PrintPage.
' PrintPage is called once per page and uses the report controller's PrintIndex and PageNumber to
' print the problem log first, then form pages of eight rows each, then an optional certification
' page.
Imports RenbeTix.Support
Imports RenbeTix.Forms
Imports RenbeTix.Support.cEnumB

''' <summary>
''' Every member is Shared, so one report run at a time lives in the class fields; a second Generate
''' call replaces the data that PrintPage reads.
''' </summary>
Public Class clsRpTM_Certified

  ''' <summary>
  ''' One printed row of the form. It covers one payroll, or one payroll and one job id when the
  ''' project groups by job code, class or category.
  ''' </summary>
  Private Structure RpDataType
    Dim Name As String
    Dim Address As cAddress
    Dim SSAN As String
    Dim Sex As String
    Dim Race As String
    Dim Exemptions As Integer
    Dim WorkClass As String

    ''' <summary>
    ''' Hours for each day of the report week, with overtime and straight time kept apart.
    ''' GenerateRow sizes both arrays to indexes 0 to 6, counted as days after the project's
    ''' WeekBeginning.
    ''' </summary>
    Dim SHours() As Decimal
    Dim OHours() As Decimal
    ''' <summary>
    ''' For modes A to F these totals and rates come from the matching payroll incomes. For the
    ''' hourly modes they are summed and taken from the timesheets themselves.
    ''' </summary>
    Dim STotalHours As Decimal
    Dim OTotalHours As Decimal
    Dim SRate As Decimal
    Dim ORate As Decimal

    ''' <summary>
    ''' A GrossPayroll of -9999 is a marker that PrintPage checks; it leaves the payroll gross blank
    ''' so that only GrossProject shows.
    ''' </summary>
    Dim GrossProject As Decimal
    Dim GrossPayroll As Decimal
    Dim FICA As Decimal
    Dim FedWH As Decimal
    Dim Ded1 As Decimal
    Dim Ded2 As Decimal
    Dim Other As Decimal
    Dim TotalDed As Decimal
    Dim NetPay As Decimal

    ''' <summary>
    ''' Generate never adds a row with HasError set to the row list. Most ways of setting it also
    ''' add an RpErrorType to the problem log.
    ''' </summary>
    Dim HasError As Boolean
  End Structure

  ''' <summary>
  ''' One entry of the problem log printed ahead of the form pages. Name is the formatted employee
  ''' name, and Reason selects the message text in PrintPage.
  ''' </summary>
  Private Structure RpErrorType
    Dim Name As String
    Dim Reason As ppErrorCode
  End Structure

  ''' <summary>
  ''' Reasons a row is rejected. PrintPage turns each value into a sentence of the problem log.
  ''' </summary>
  Private Enum ppErrorCode
    InvalidTimesheetDate = 1
    InvalidIncome = 2
    NonHourlyIncome = 3
    MultipleSRates = 4
    MultipleORates = 5
  End Enum

  ''' <summary>
  ''' Shared run state written by Generate and read by Generate_Final and PrintPage. Generate has to
  ''' run first, or these fields hold nothing or an older run.
  ''' </summary>
  Private Shared mo_Project As clsCertifiedProject

  Private Shared mo_RpDataAL As ArrayList
  Private Shared mo_RpErrorAL As ArrayList
  ''' <summary>
  ''' Flags indexed by company deduction id, set for deductions that fell into the Other column of
  ''' any row. The certification page lists the titles of the flagged ids. Generate sizes the array
  ''' to indexes 0 to 280, and PrintPage scans 1 to 279.
  ''' </summary>
  Private Shared mb_RpDed() As Boolean
  ''' <summary>
  ''' Set once the whole problem log has been printed in the current pass, so later pages go
  ''' straight to the form. It is cleared when a pass starts at page number 0.
  ''' </summary>
  Private Shared mb_ErrorLogDone As Boolean

  ''' <summary>
  ''' The overtime option chosen in company settings, loaded by each Generate call. It decides how
  ''' GenerateRow splits hours of timesheet modes A to F into straight time and overtime.
  ''' </summary>
  Private Shared me_OTOption As TGeneral.ppTmOTOption
  ''' <summary>
  ''' Income ids that pick which payroll incomes supply the straight and overtime rates and totals
  ''' for modes A to F. Any other income with an amount makes those rows invalid.
  ''' </summary>
  Private Shared mi_IdCoInc_Regular As Integer
  Private Shared mi_IdCoInc_Overtime As Integer
  ''' <summary>
  ''' Thresholds in hours. mc_CutPayroll applies to the whole week and mc_CutDaily to one calendar
  ''' day; hours past them become overtime.
  ''' </summary>
  Private Shared mc_CutPayroll As Decimal
  Private Shared mc_CutDaily As Decimal

  ''' <summary>
  ''' Rebuilds the report data for a project. It checks permission, loads the overtime settings,
  ''' replaces the shared lists, then walks every selected list item and turns its payroll into one
  ''' or more rows through GenerateRow.
  ''' </summary>
  Public Shared Sub Generate(ByVal ao_Project As clsCertifiedProject)
    Dim li_PyCount As Integer
    Dim lo_Cm As OleDb.OleDbCommand
    Dim lo_Da As OleDb.OleDbDataAdapter
    Dim lo_Py As clsPy
    Dim lo_Dt As DataTable
    Dim lo_Dr As DataRow
    Dim lo_RpRowData As RpDataType

    ' PermissionOK is set on both branches because PrintPage reads it to decide between the form
    ' and a no-permission page. The early exit leaves the shared lists as they were.
    If go_Permissions.Checked(UserPermission.Certified) Then
      go_RpController.PermissionOK = True
    Else
      go_RpController.PermissionOK = False
      Exit Sub
    End If
    Cursor.Current = Cursors.WaitCursor

    ' -----------------------------------------------------------------------------
    ' Load Company settings.
    ' -----------------------------------------------------------------------------
    me_OTOption = CType(go_Company.GetSetting( _
                        "Timesheet", _
                        "Type-1 Overtime Option", _
                        0), TGeneral.ppTmOTOption)

    ' Each option reads its own settings keys. It passes the company's Regular or Overtime income
    ' id, or an hour count of 40, as the third GetSetting argument; the Both option passes 8 for
    ' its daily cut. Under None only the regular id is read, so mi_IdCoInc_Overtime keeps the
    ' value the shared field already held.
    Select Case me_OTOption
      Case TGeneral.ppTmOTOption.None
        mi_IdCoInc_Regular = CInt(go_Company.GetSetting("Timesheet", _
                                  "Type-1 OTNone Regular", _
                                  clsCoInc.GetId(cEnum.IncAnchor.Regular)))

      Case TGeneral.ppTmOTOption.Payroll
        mi_IdCoInc_Regular = CInt(go_Company.GetSetting("Timesheet", _
                                  "Type-1 OTPayroll Regular", _
                                  clsCoInc.GetId(cEnum.IncAnchor.Regular)))
        mi_IdCoInc_Overtime = CInt(go_Company.GetSetting("Timesheet", _
                                   "Type-1 OTPayroll Overtime", _
                                   clsCoInc.GetId(cEnum.IncAnchor.Overtime)))
        mc_CutPayroll = CDec(go_Company.GetSetting( _
                               "Timesheet", _
                               "Type-1 OTPayroll CutPayroll", _
                               "40"))
      Case TGeneral.ppTmOTOption.Daily
        mi_IdCoInc_Regular = CInt(go_Company.GetSetting("Timesheet", _
                                  "Type-1 OTDaily Regular", _
                                   clsCoInc.GetId(cEnum.IncAnchor.Regular)))
        mi_IdCoInc_Overtime = CInt(go_Company.GetSetting("Timesheet", _
                                   "Type-1 OTDaily Overtime", _
                                   clsCoInc.GetId(cEnum.IncAnchor.Overtime)))
        mc_CutDaily = CDec(go_Company.GetSetting( _
                             "Timesheet", _
                             "Type-1 OTDaily CutDaily", _
                             "40"))
      Case TGeneral.ppTmOTOption.Both
        mi_IdCoInc_Regular = CInt(go_Company.GetSetting("Timesheet", _
                                  "Type-1 OTBoth Regular", _
                                  clsCoInc.GetId(cEnum.IncAnchor.Regular)))
        mi_IdCoInc_Overtime = CInt(go_Company.GetSetting("Timesheet", _
                                   "Type-1 OTBoth Overtime", _
                                   clsCoInc.GetId(cEnum.IncAnchor.Overtime)))
        mc_CutPayroll = CDec(go_Company.GetSetting( _
                               "Timesheet", _
                               "Type-1 OTBoth CutPayroll", _
                               "40"))
        mc_CutDaily = CDec(go_Company.GetSetting( _
                             "Timesheet", _
                             "Type-1 OTBoth CutDaily", _
                             "8"))
    End Select

    ' The lists are replaced rather than cleared, so rows and errors from an earlier run do not
    ' mix with this one.
    mo_Project = ao_Project
    mo_RpDataAL = New ArrayList
    mo_RpErrorAL = New ArrayList
    ' ReDim without Preserve gives a fresh array of 281 flags, all False, for this run.
    ReDim mb_RpDed(280)

    ' -----------------------------------------------------------------------------
    ' Generate the data that will be printed by the Print procedure.
    ' -----------------------------------------------------------------------------
    li_PyCount = 0
    ' The progress bar counts list items, one step per payroll, not per printed row.
    fMain.ProgressStart("Generating Report Data:", go_RpController.Items.Count)

    lo_Cm = New OleDb.OleDbCommand
    lo_Cm.Connection = go_Company.Connection
    For Each lo_Item As cListItem In go_RpController.Items
      li_PyCount += 1
      fMain.ProgressUpdate(li_PyCount, "")
      ' IdAux of each selected item is the payroll id. The clsPy built from it supplies the
      ' employee id, incomes, deductions and pay totals that GenerateRow uses.
      lo_Py = New clsPy(lo_Item.IdAux, False)

      ' For job code, class or category grouping, a payroll yields one row per distinct job id it
      ' has in aPyJb, so one employee can fill several rows. Every other work class yields a
      ' single row with id 0, which GenerateRow does not use for those classes.
      Select Case mo_Project.WorkClass
        Case clsCertifiedProject.ppWorkClass.JobCode
          lo_Cm.CommandText = "SELECT DISTINCT IdJ1 FROM aPyJb WHERE IdPy = ?"
          ' The same command object is reused for every item, so its parameters are cleared before
          ' each query.
          lo_Cm.Parameters.Clear()
          lo_Cm.Parameters.AddWithValue("@IdPy", lo_Item.IdAux)
          lo_Da = New OleDb.OleDbDataAdapter
          lo_Da.SelectCommand = lo_Cm
          lo_Dt = New DataTable
          lo_Da.Fill(lo_Dt)
          For Each lo_Dr In lo_Dt.Rows
            ' GenerateRow already logs its own problems; here a rejected row is simply left out of
            ' the list.
            lo_RpRowData = GenerateRow(lo_Py, CInt(lo_Dr.Item("IdJ1")))
            If lo_RpRowData.HasError = False Then mo_RpDataAL.Add(lo_RpRowData)
          Next

        Case clsCertifiedProject.ppWorkClass.JobClass
          lo_Cm.CommandText = "SELECT DISTINCT IdJ2 FROM aPyJb WHERE IdPy = ?"
          lo_Cm.Parameters.Clear()
          lo_Cm.Parameters.AddWithValue("@IdPy", lo_Item.IdAux)
          lo_Da = New OleDb.OleDbDataAdapter
          lo_Da.SelectCommand = lo_Cm
          lo_Dt = New DataTable
          lo_Da.Fill(lo_Dt)
          For Each lo_Dr In lo_Dt.Rows
            lo_RpRowData = GenerateRow(lo_Py, CInt(lo_Dr.Item("IdJ2")))
            If lo_RpRowData.HasError = False Then mo_RpDataAL.Add(lo_RpRowData)
          Next

        Case clsCertifiedProject.ppWorkClass.JobCategory
          lo_Cm.CommandText = "SELECT DISTINCT IdJ3 FROM aPyJb WHERE IdPy = ?"
          lo_Cm.Parameters.Clear()
          lo_Cm.Parameters.AddWithValue("@IdPy", lo_Item.IdAux)
          lo_Da = New OleDb.OleDbDataAdapter
          lo_Da.SelectCommand = lo_Cm
          lo_Dt = New DataTable
          lo_Da.Fill(lo_Dt)
          For Each lo_Dr In lo_Dt.Rows
            lo_RpRowData = GenerateRow(lo_Py, CInt(lo_Dr.Item("IdJ3")))
            If lo_RpRowData.HasError = False Then mo_RpDataAL.Add(lo_RpRowData)
          Next

        Case Else
          lo_RpRowData = GenerateRow(lo_Py, 0)
          If lo_RpRowData.HasError = False Then mo_RpDataAL.Add(lo_RpRowData)
      End Select

    Next
    fMain.ProgressEnd()

    ' -----------------------------------------------------------------------------
    ' Return cursor.
    ' -----------------------------------------------------------------------------
    Cursor.Current = Cursors.Default


  End Sub

  ''' <summary>
  ''' Builds one form row for a payroll and job id. It reads the employee record, picks the
  ''' work-class text, loads the matching timesheets in punch-in order, spreads their hours over the
  ''' seven days as straight or overtime, sets rates and gross amounts, and sums deductions. On a
  ''' problem it logs an RpErrorType, sets HasError and returns at once with the row only partly
  ''' filled; Generate then discards it.
  ''' </summary>
  Private Shared Function GenerateRow(ByVal ao_Py As clsPy, _
                                      ByVal ai_IdWorkClass As Integer) As RpDataType
    Dim lb_HasCashIncome As Boolean = False
    Dim lo_Cm As New OleDb.OleDbCommand
    Dim lo_Da As OleDb.OleDbDataAdapter
    Dim lo_Rd As OleDb.OleDbDataReader
    Dim lo_RpRowData As RpDataType
    Dim lb_FICA As Boolean

    ' For the hourly modes these hold -99999 as a marker for "no rate seen yet". The first
    ' matching rate is taken, and a different rate later is logged as an error.
    Dim sc_StraightRate As Decimal
    Dim sc_OverTimeRate As Decimal
    ' ldc_GrossS is the running hour count of the current calendar day and ldc_GrossO that of the
    ' week. They are used only to split hours against the cut values; no gross amount is kept in
    ' them.
    Dim ldc_GrossS As Decimal
    Dim ldc_GrossO As Decimal

    Dim ldc_Hours As Decimal
    Dim ldc_Hours1 As Decimal
    Dim ldc_Hours2 As Decimal
    Dim lo_Ded As clsPyDed
    Dim lo_Inc As clsPyInc
    Dim lo_Dt As DataTable
    Dim lo_Dr As DataRow
    Dim lo_Tm As clsTm
    Dim lo_TmAL As ArrayList
    Dim lo_RpError As RpErrorType
    Dim ls_SQL As String
    Dim ls_Error As String

    Dim lb_CalculateOvertime As Boolean
    Dim lb_NoProjectTime As Boolean
    Dim me_Mode As TGeneral.ppTmMode
    Dim lo_DtThisDay As Date
    Dim lo_DtLastDay As Date
    Dim li_DayOfWeek As Integer
    Dim ldc_HoursOver As Decimal
    Dim ldc_HoursOver40 As Decimal

    lo_Cm.Connection = go_Company.Connection

    ' -----------------------------------------------------------------------------
    ' Initialize the error status.
    ' -----------------------------------------------------------------------------
    lo_RpRowData.HasError = False
    ' The structure starts with Nothing for Address and for both hour arrays, so they are created
    ' before any field is filled. The arrays get indexes 0 to 6, one per day of the report week.
    lo_RpRowData.Address = New cAddress()
    ReDim lo_RpRowData.SHours(6)
    ReDim lo_RpRowData.OHours(6)

    ' -----------------------------------------------------------------------------
    ' Load Employee-Address.
    ' -----------------------------------------------------------------------------
    lo_Cm.CommandText = "SELECT " & _
                          "SSAN, " & _
                          "Prefix, " & _
                          "FirstName, " & _
                          "MiddleName, " & _
                          "LastName, " & _
                          "Suffix, " & _
                          "Street1, " & _
                          "Street2, " & _
                          "City, " & _
                          "State, " & _
                          "PostalCode, " & _
                          "IncludeCountry, " & _
                          "Country, " & _
                          "Sex, " & _
                          "Race, " & _
                          "JobTitle " & _
                        "FROM " & _
                          "aEm WHERE Id = ?"
    lo_Cm.Parameters.AddWithValue("@Id", ao_Py.IdEm)
    ' Read is called without checking its result, so the payroll's employee id is expected to
    ' exist in aEm. The columns are converted with CStr and CBool directly.
    lo_Rd = lo_Cm.ExecuteReader()
    lo_Rd.Read()
    lo_RpRowData.Name = cGen.FormatName(go_Company.NameFormat, _
                                   CStr(lo_Rd.Item("FirstName")), _
                                   CStr(lo_Rd.Item("MiddleName")), _
                                   CStr(lo_Rd.Item("LastName")), _
                                   CStr(lo_Rd.Item("Prefix")), _
                                   CStr(lo_Rd.Item("Suffix")))
    lo_RpRowData.SSAN = CStr(lo_Rd.Item("SSAN"))
    lo_RpRowData.Address.Street1 = CStr(lo_Rd.Item("Street1"))
    lo_RpRowData.Address.Street2 = CStr(lo_Rd.Item("Street2"))
    lo_RpRowData.Address.City = CStr(lo_Rd.Item("City"))
    lo_RpRowData.Address.State = CStr(lo_Rd.Item("State"))
    lo_RpRowData.Address.PostalCode = CStr(lo_Rd.Item("PostalCode"))
    lo_RpRowData.Address.IncludeCountry = CBool(lo_Rd.Item("IncludeCountry"))
    lo_RpRowData.Address.Country = CStr(lo_Rd.Item("Country"))
    lo_RpRowData.Sex = CStr(lo_Rd.Item("Sex"))
    lo_RpRowData.Race = CStr(lo_Rd.Item("Race"))
    ' ls_Error only holds the job title here, until the work-class switch below can use it.
    ls_Error = CStr(lo_Rd.Item("JobTitle"))
    lo_Rd.Close()

    ' -----------------------------------------------------------------------------
    ' String WorkClass (except job code).
    ' -----------------------------------------------------------------------------
    Select Case mo_Project.WorkClass
      ' The row's work-class text follows the project's WorkClass setting. It is the employee's
      ' job title, one of eight employee custom fields, the payroll's department title, or the
      ' title of the job id passed in. A WorkClass value outside these cases leaves the text
      ' unset.
      Case clsCertifiedProject.ppWorkClass.JobTitle
        lo_RpRowData.WorkClass = ls_Error
      Case clsCertifiedProject.ppWorkClass.Custom0
        lo_RpRowData.WorkClass = clsEm.GetCustom(ao_Py.IdEm, 0)
      Case clsCertifiedProject.ppWorkClass.Custom1
        lo_RpRowData.WorkClass = clsEm.GetCustom(ao_Py.IdEm, 1)
      Case clsCertifiedProject.ppWorkClass.Custom2
        lo_RpRowData.WorkClass = clsEm.GetCustom(ao_Py.IdEm, 2)
      Case clsCertifiedProject.ppWorkClass.Custom3
        lo_RpRowData.WorkClass = clsEm.GetCustom(ao_Py.IdEm, 3)
      Case clsCertifiedProject.ppWorkClass.Custom4
        lo_RpRowData.WorkClass = clsEm.GetCustom(ao_Py.IdEm, 4)
      Case clsCertifiedProject.ppWorkClass.Custom5
        lo_RpRowData.WorkClass = clsEm.GetCustom(ao_Py.IdEm, 5)
      Case clsCertifiedProject.ppWorkClass.Custom6
        lo_RpRowData.WorkClass = clsEm.GetCustom(ao_Py.IdEm, 6)
      Case clsCertifiedProject.ppWorkClass.Custom7
        lo_RpRowData.WorkClass = clsEm.GetCustom(ao_Py.IdEm, 7)
      Case clsCertifiedProject.ppWorkClass.Department
        lo_RpRowData.WorkClass = clsCoJob.GetTitle(ao_Py.IdDp, _
                                                   cEnum.JobType.Department)
      Case clsCertifiedProject.ppWorkClass.JobCode
        lo_RpRowData.WorkClass = clsCoJob.GetTitle(ai_IdWorkClass, _
                                                   cEnum.JobType.JobCode)
      Case clsCertifiedProject.ppWorkClass.JobClass
        lo_RpRowData.WorkClass = clsCoJob.GetTitle(ai_IdWorkClass, _
                                                   cEnum.JobType.JobClass)
      Case clsCertifiedProject.ppWorkClass.JobCategory
        lo_RpRowData.WorkClass = clsCoJob.GetTitle(ai_IdWorkClass, _
                                                   cEnum.JobType.JobCategory)
    End Select

    ' -----------------------------------------------------------------------------
    ' Load List of Timesheets.
    ' -----------------------------------------------------------------------------
    ' First load Id for all timesheets.
    lo_Cm.Parameters.Clear()
    ' For job-based work classes, only timesheets with the same job id are loaded, so each row's
    ' hours cover just that job; otherwise all of the payroll's timesheets are read. Ordering by
    ' PunchIn matters, because the overtime splitting below assigns overtime to the later hours of
    ' a day or week.
    Select Case mo_Project.WorkClass
      Case clsCertifiedProject.ppWorkClass.JobCode
        ls_SQL = "SELECT Id FROM aTm WHERE IdPy = ? AND IdJ1 = ? ORDER BY PunchIn"
        lo_Cm.Parameters.AddWithValue("@IdPy", ao_Py.Id)
        lo_Cm.Parameters.AddWithValue("@IdJ", ai_IdWorkClass)
      Case clsCertifiedProject.ppWorkClass.JobClass
        ls_SQL = "SELECT Id FROM aTm WHERE IdPy = ? AND IdJ2 = ? ORDER BY PunchIn"
        lo_Cm.Parameters.AddWithValue("@IdPy", ao_Py.Id)
        lo_Cm.Parameters.AddWithValue("@IdJ", ai_IdWorkClass)
      Case clsCertifiedProject.ppWorkClass.JobCategory
        ls_SQL = "SELECT Id FROM aTm WHERE IdPy = ? AND IdJ3 = ? ORDER BY PunchIn"
        lo_Cm.Parameters.AddWithValue("@IdPy", ao_Py.Id)
        lo_Cm.Parameters.AddWithValue("@IdJ", ai_IdWorkClass)
      Case Else
        ls_SQL = "SELECT Id FROM aTm WHERE IdPy = ? ORDER BY PunchIn"
        lo_Cm.Parameters.AddWithValue("@IdPy", ao_Py.Id)
    End Select
    lo_TmAL = New ArrayList
    lo_Cm.CommandText = ls_SQL
    lo_Da = New OleDb.OleDbDataAdapter
    lo_Da.SelectCommand = lo_Cm
    lo_Dt = New DataTable
    lo_Da.Fill(lo_Dt)
    For Each lo_Dr In lo_Dt.Rows
      lo_Tm = New clsTm(CInt(lo_Dr.Item("Id")))
      ' me_Mode is overwritten on each pass, so it ends as the mode of the latest timesheet and
      ' stands for the whole row. With no timesheets it stays 0, which the gross step treats as
      ' its own case.
      me_Mode = lo_Tm.Mode
      lo_TmAL.Add(lo_Tm)
    Next

    '----------------------------------------------------------------------------------
    ' Determine mode.
    '----------------------------------------------------------------------------------
    Select Case me_Mode
      ' For modes A, B, C, E and F, rates and total hours come from the payroll incomes matching
      ' the configured regular and overtime ids; when several match, the later one replaces the
      ' earlier. Any other income with a non-zero amount is remembered, so the timesheet loop can
      ' reject the row.
      Case TGeneral.ppTmMode.A_Mode, _
           TGeneral.ppTmMode.B_Mode, _
           TGeneral.ppTmMode.C_Mode, _
           TGeneral.ppTmMode.E_Mode, _
           TGeneral.ppTmMode.F_Mode
        For Each lo_Inc In ao_Py.IncAL
          If lo_Inc.IdCoInc = mi_IdCoInc_Regular Then
            lo_RpRowData.SRate = lo_Inc.Rate
            lo_RpRowData.STotalHours = lo_Inc.Hours
          ElseIf lo_Inc.IdCoInc = mi_IdCoInc_Overtime Then
            lo_RpRowData.ORate = lo_Inc.Rate
            lo_RpRowData.OTotalHours = lo_Inc.Hours
          ElseIf lo_Inc.Amount <> 0 Then
            lb_HasCashIncome = True
          End If
        Next
      Case TGeneral.ppTmMode.DHourly_Mode, _
           TGeneral.ppTmMode.GHourly_Mode
        ' The hourly modes start with the "no rate yet" marker and collect their rates from the
        ' timesheets in the loop below.
        sc_OverTimeRate = -99999
        sc_StraightRate = -99999

      Case TGeneral.ppTmMode.H_Mode, _
           TGeneral.ppTmMode.I_Mode
        sc_OverTimeRate = -99999
        sc_StraightRate = -99999

      Case TGeneral.ppTmMode.JHourly_Mode
        sc_OverTimeRate = -99999
        sc_StraightRate = -99999
    End Select

    '----------------------------------------------------------------------------------
    ' Handle all Type-1 Timesheets.
    '----------------------------------------------------------------------------------
    ldc_GrossO = 0
    ' Starting value for the last-day marker. ldc_GrossS is reset to zero whenever a timesheet's
    ' punch-in date differs from it.
    lo_DtLastDay = New Date(1753, 1, 1)
    lb_NoProjectTime = True
    For Each lo_Tm In lo_TmAL
      ' DateDiff by day counts calendar-day boundaries from WeekBeginning, so 0 is the first day
      ' and 6 the seventh. Example: a week beginning on the 3rd and a punch-in on the 9th gives 6.
      ' Anything outside 0 to 6 is logged as InvalidTimesheetDate and ends the row.
      li_DayOfWeek = CInt(DateDiff(DateInterval.Day, mo_Project.WeekBeginning, lo_Tm.PunchIn))
      If (li_DayOfWeek < 0) Or (li_DayOfWeek > 6) Then
        lo_RpError = New RpErrorType
        lo_RpError.Name = lo_RpRowData.Name
        lo_RpError.Reason = ppErrorCode.InvalidTimesheetDate
        mo_RpErrorAL.Add(lo_RpError)
        lo_RpRowData.HasError = True
        Return lo_RpRowData
      End If
      Select Case lo_Tm.Mode
        Case TGeneral.ppTmMode.A_Mode, _
             TGeneral.ppTmMode.B_Mode, _
             TGeneral.ppTmMode.C_Mode, _
             TGeneral.ppTmMode.E_Mode, _
             TGeneral.ppTmMode.F_Mode

          ' Cash income found earlier rejects the row as soon as any timesheet of modes A to F is
          ' reached.
          If lb_HasCashIncome Then
            lo_RpError = New RpErrorType
            lo_RpError.Name = lo_RpRowData.Name
            lo_RpError.Reason = ppErrorCode.InvalidIncome
            mo_RpErrorAL.Add(lo_RpError)
            lo_RpRowData.HasError = True
            Return lo_RpRowData
          End If

          Select Case me_OTOption
            Case TGeneral.ppTmOTOption.None

              ' None: every hour of the timesheet is straight time.
              lo_RpRowData.SHours(li_DayOfWeek) += lo_Tm.Hours

            Case TGeneral.ppTmOTOption.Payroll

              ' Payroll: ldc_GrossO counts the week's hours so far. With a cut of 40, 36 hours
              ' already logged and a 6-hour timesheet, 42 exceeds 40 but 36 does not, so the split
              ' gives 6 - (40 - 36) = 2 overtime and 4 straight hours. With exactly 40 already
              ' logged, the split branch puts all of the new hours into overtime.
              If (ldc_GrossO + lo_Tm.Hours) <= mc_CutPayroll Then
                ' -----------------------------------------------------------------
                ' Timesheet record is straight-time.
                ' -----------------------------------------------------------------
                lo_RpRowData.SHours(li_DayOfWeek) += lo_Tm.Hours
              ElseIf ldc_GrossO > mc_CutPayroll Then
                ' -----------------------------------------------------------------
                ' Timesheet record is overtime.
                ' -----------------------------------------------------------------
                lo_RpRowData.OHours(li_DayOfWeek) += lo_Tm.Hours
              Else
                ' -----------------------------------------------------------------
                ' Timesheet record must be split.
                ' -----------------------------------------------------------------
                ldc_Hours = lo_Tm.Hours - (mc_CutPayroll - ldc_GrossO)
                lo_RpRowData.OHours(li_DayOfWeek) += ldc_Hours
                lo_RpRowData.SHours(li_DayOfWeek) += lo_Tm.Hours - ldc_Hours
              End If
              ' The week counter grows by the full hours whichever branch was taken, so later
              ' timesheets see the true running total.
              ldc_GrossO += lo_Tm.Hours

            Case TGeneral.ppTmOTOption.Daily

              ' Daily: ldc_GrossS restarts at zero each time the punch-in date changes, which
              ' relies on the timesheets arriving in PunchIn order. With a cut of 8, 6 hours
              ' earlier that day and a 4-hour timesheet, the split gives 4 - (8 - 6) = 2 overtime
              ' and 2 straight hours.
              lo_DtThisDay = CDate(lo_Tm.PunchIn.Date)
              If lo_DtThisDay <> lo_DtLastDay Then
                ldc_GrossS = 0
                lo_DtLastDay = CDate(lo_Tm.PunchIn.Date)
              End If
              If (ldc_GrossS + lo_Tm.Hours) <= mc_CutDaily Then
                ' -----------------------------------------------------------------
                ' Timesheet record is straight-time.
                ' -----------------------------------------------------------------
                lo_RpRowData.SHours(li_DayOfWeek) += lo_Tm.Hours
              ElseIf ldc_GrossS > mc_CutDaily Then
                ' -----------------------------------------------------------------
                ' Timesheet record is overtime.
                ' -----------------------------------------------------------------
                lo_RpRowData.OHours(li_DayOfWeek) += lo_Tm.Hours
              Else
                ' -----------------------------------------------------------------
                ' Timesheet record must be split.
                ' -----------------------------------------------------------------
                ldc_Hours = lo_Tm.Hours - (mc_CutDaily - ldc_GrossS)
                lo_RpRowData.OHours(li_DayOfWeek) += ldc_Hours
                lo_RpRowData.SHours(li_DayOfWeek) += lo_Tm.Hours - ldc_Hours
              End If
              ldc_GrossS += lo_Tm.Hours

            Case TGeneral.ppTmOTOption.Both
              ' -----------------------------------------------------------------
              ' (a) Timesheet record is straight-time
              '     or (b) is overtime by Payroll or Daily
              '     or (c) must be split.
              ' -----------------------------------------------------------------
              lo_DtThisDay = lo_Tm.PunchIn.Date
              ' Both: the daily counter resets on a new date exactly as in the Daily option, while
              ' ldc_GrossO keeps counting across the week.
              If lo_DtThisDay <> lo_DtLastDay Then
                ldc_GrossS = 0
                lo_DtLastDay = lo_Tm.PunchIn.Date
              End If
              ' Once the week is already past the weekly cut, every further hour is overtime,
              ' whatever the day's total.
              If ldc_GrossO > mc_CutPayroll Then
                ' -----------------------------------------------------------------
                ' Timesheet record is overtime.
                ' -----------------------------------------------------------------
                lo_RpRowData.OHours(li_DayOfWeek) += lo_Tm.Hours

              ElseIf (ldc_GrossO + lo_Tm.Hours) > mc_CutPayroll Then
                ' -----------------------------------------------------------------
                ' Timesheet record is split.
                ' -----------------------------------------------------------------
                ldc_HoursOver40 = (ldc_GrossO + lo_Tm.Hours) - mc_CutPayroll
                If (ldc_GrossS + lo_Tm.Hours) > mc_CutDaily Then
                  ldc_HoursOver = (ldc_GrossS + lo_Tm.Hours) - mc_CutDaily
                  ' The daily excess is capped at this timesheet's hours, because hours of the
                  ' same day already past the cut were handled by earlier timesheets.
                  If ldc_HoursOver > lo_Tm.Hours Then ldc_HoursOver = lo_Tm.Hours
                Else
                  ldc_HoursOver = 0
                End If
                If ldc_HoursOver40 > ldc_HoursOver Then
                  lo_RpRowData.OHours(li_DayOfWeek) += ldc_HoursOver40
                  lo_RpRowData.SHours(li_DayOfWeek) += lo_Tm.Hours - ldc_HoursOver40
                Else
                  lo_RpRowData.OHours(li_DayOfWeek) += ldc_HoursOver
                  lo_RpRowData.SHours(li_DayOfWeek) += lo_Tm.Hours - ldc_HoursOver
                End If
              Else
                ' -----------------------------------------------------------------
                ' Timesheet record is straight-time.
                ' -----------------------------------------------------------------
                If (ldc_GrossS + lo_Tm.Hours) > mc_CutDaily Then
                  ' This is "Daily" Overtime
                  ldc_HoursOver = (ldc_GrossS + lo_Tm.Hours) - mc_CutDaily
                  ' Below the weekly cut, only daily excess counts. With a daily cut of 8, 10
                  ' hours already that day and a 3-hour timesheet give an excess of 5, capped to
                  ' 3, so the whole timesheet is overtime.
                  If ldc_HoursOver > lo_Tm.Hours Then ldc_HoursOver = lo_Tm.Hours
                  lo_RpRowData.SHours(li_DayOfWeek) += lo_Tm.Hours - ldc_HoursOver
                  lo_RpRowData.OHours(li_DayOfWeek) += ldc_HoursOver
                Else
                  ' This is straight time
                  lo_RpRowData.SHours(li_DayOfWeek) += lo_Tm.Hours
                End If
              End If
              ' Both counters grow by the full hours after the split, keeping the day and week
              ' totals in step.
              ldc_GrossS += lo_Tm.Hours
              ldc_GrossO += lo_Tm.Hours
          End Select


        ' Hourly D and G modes: each timesheet's IncType says whether its hours are straight or
        ' overtime, and the hours also add to the row totals. The rate comes from the first
        ' payroll income with the timesheet's income id. An IncType not listed here adds nothing.
        Case TGeneral.ppTmMode.DHourly_Mode, _
             TGeneral.ppTmMode.GHourly_Mode
          Select Case lo_Tm.IncType
            Case TGeneral.ppTmIncType.Straight
              ' -----------------------------------------------------------------
              ' Timesheet record is straight-time.
              ' -----------------------------------------------------------------
              lo_RpRowData.SHours(li_DayOfWeek) += lo_Tm.Hours
              lo_RpRowData.STotalHours += lo_Tm.Hours
              For Each lo_Inc In ao_Py.IncAL
                If lo_Inc.IdCoInc = lo_Tm.IdCoInc Then
                  ' The first rate found becomes the row's straight rate; a later matching income
                  ' with a different rate logs MultipleSRates. If no income matches, the rate
                  ' stays as it was.
                  If sc_StraightRate = -99999 Then
                    lo_RpRowData.SRate = lo_Inc.Rate
                    sc_StraightRate = lo_Inc.Rate
                  Else
                    If lo_RpRowData.SRate <> lo_Inc.Rate Then
                      lo_RpError = New RpErrorType
                      lo_RpError.Name = lo_RpRowData.Name
                      lo_RpError.Reason = ppErrorCode.MultipleSRates
                      mo_RpErrorAL.Add(lo_RpError)
                      lo_RpRowData.HasError = True
                      Return lo_RpRowData
                    End If
                  End If
                  ' Only the first income with this id is considered; the loop stops there whether
                  ' or not the rate was new.
                  Exit For
                End If
              Next

            Case TGeneral.ppTmIncType.Overtime
              ' -----------------------------------------------------------------
              ' Timesheet record is overtime.
              ' -----------------------------------------------------------------
              lo_RpRowData.OHours(li_DayOfWeek) += lo_Tm.Hours
              lo_RpRowData.OTotalHours += lo_Tm.Hours
              For Each lo_Inc In ao_Py.IncAL
                If lo_Inc.IdCoInc = lo_Tm.IdCoInc Then
                  ' Same rule for overtime: the first rate is kept, and a different one later logs
                  ' MultipleORates.
                  If sc_OverTimeRate = -99999 Then
                    lo_RpRowData.ORate = lo_Inc.Rate
                    sc_OverTimeRate = lo_Inc.Rate
                  Else
                    If lo_RpRowData.ORate <> lo_Inc.Rate Then
                      lo_RpError = New RpErrorType
                      lo_RpError.Name = lo_RpRowData.Name
                      lo_RpError.Reason = ppErrorCode.MultipleORates
                      mo_RpErrorAL.Add(lo_RpError)
                      lo_RpRowData.HasError = True
                      Return lo_RpRowData
                    End If
                  End If
                  Exit For
                End If
              Next

            ' Hours from an income that does not count hours cannot be shown in the form's hour
            ' columns, so the row is rejected.
            Case TGeneral.ppTmIncType.NoCount
              lo_RpError = New RpErrorType
              lo_RpError.Name = lo_RpRowData.Name
              lo_RpError.Reason = ppErrorCode.NonHourlyIncome
              mo_RpErrorAL.Add(lo_RpError)
              lo_RpRowData.HasError = True
              Return lo_RpRowData
          End Select

        Case TGeneral.ppTmMode.H_Mode, _
             TGeneral.ppTmMode.I_Mode, _
             TGeneral.ppTmMode.JHourly_Mode
          Select Case mo_Project.Records
            Case clsCertifiedProject.ppRecords.All, _
                 clsCertifiedProject.ppRecords.Department
              lb_CalculateOvertime = True
              lb_NoProjectTime = False
              ' Clearing HasError undoes the flag that a skipped timesheet may have set earlier in
              ' the loop.
              lo_RpRowData.HasError = False
            Case clsCertifiedProject.ppRecords.JobCode
              If lo_Tm.IdJ1 = mo_Project.IdDpJb Then
                lb_CalculateOvertime = True
                lb_NoProjectTime = False
                lo_RpRowData.HasError = False
              Else
                lb_CalculateOvertime = False
              End If
            Case clsCertifiedProject.ppRecords.JobClass
              If lo_Tm.IdJ2 = mo_Project.IdDpJb Then
                lb_CalculateOvertime = True
                lb_NoProjectTime = False
                lo_RpRowData.HasError = False
              Else
                lb_CalculateOvertime = False
              End If
            Case clsCertifiedProject.ppRecords.JobCategory
              If lo_Tm.IdJ3 = mo_Project.IdDpJb Then
                lb_CalculateOvertime = True
                lb_NoProjectTime = False
                lo_RpRowData.HasError = False
              Else
                lb_CalculateOvertime = False
              End If
          End Select
          If lb_CalculateOvertime Then
            Select Case lo_Tm.IncType
              Case TGeneral.ppTmIncType.Straight
                ' -----------------------------------------------------------------
                ' Timesheet record is straight-time.
                ' -----------------------------------------------------------------
                lo_RpRowData.SHours(li_DayOfWeek) += lo_Tm.Hours
                lo_RpRowData.STotalHours += lo_Tm.Hours
                ' Counted hours take their rate from the timesheet itself, not from payroll
                ' incomes. The first rate is kept, and a different one logs MultipleSRates.
                If sc_StraightRate = -99999 Then
                  lo_RpRowData.SRate = lo_Tm.Rate
                  sc_StraightRate = lo_Tm.Rate
                Else
                  If lo_RpRowData.SRate <> lo_Tm.Rate Then
                    lo_RpError = New RpErrorType
                    lo_RpError.Name = lo_RpRowData.Name
                    lo_RpError.Reason = ppErrorCode.MultipleSRates
                    mo_RpErrorAL.Add(lo_RpError)
                    lo_RpRowData.HasError = True
                    Return lo_RpRowData
                  End If
                End If

              Case TGeneral.ppTmIncType.Overtime
                ' -----------------------------------------------------------------
                ' Timesheet record is overtime.
                ' -----------------------------------------------------------------
                lo_RpRowData.OHours(li_DayOfWeek) += lo_Tm.Hours
                lo_RpRowData.OTotalHours += lo_Tm.Hours
                ' Same rule for overtime: the first timesheet rate is kept, and a different one
                ' later logs MultipleORates.
                If sc_OverTimeRate = -99999 Then
                  lo_RpRowData.ORate = lo_Tm.Rate
                  sc_OverTimeRate = lo_Tm.Rate
                Else
                  If lo_RpRowData.ORate <> lo_Tm.Rate Then
                    lo_RpError = New RpErrorType
                    lo_RpError.Name = lo_RpRowData.Name
                    lo_RpError.Reason = ppErrorCode.MultipleORates
                    mo_RpErrorAL.Add(lo_RpError)
                    lo_RpRowData.HasError = True
                    Return lo_RpRowData
                  End If
                End If
              ' Any counted timesheet whose IncType is neither straight nor overtime rejects the
              ' row as non-hourly income.
              Case Else
                lo_RpError = New RpErrorType
                lo_RpError.Name = lo_RpRowData.Name
                lo_RpError.Reason = ppErrorCode.NonHourlyIncome
                mo_RpErrorAL.Add(lo_RpError)
                lo_RpRowData.HasError = True
                Return lo_RpRowData
            End Select
          Else
            ' A skipped timesheet flags the row only while no counted timesheet has been seen, so
            ' the row ends with HasError only when none of its timesheets counted. Generate drops
            ' such a row without any problem-log entry.
            lo_RpRowData.HasError = lb_NoProjectTime
          End If

        ' Piece, sales and other income modes have no hours to report, so any such timesheet
        ' rejects the row.
        Case TGeneral.ppTmMode.DPiece_Mode, _
             TGeneral.ppTmMode.DSales_Mode, _
             TGeneral.ppTmMode.DOther_Mode, _
             TGeneral.ppTmMode.GPiece_Mode, _
             TGeneral.ppTmMode.GSales_Mode, _
             TGeneral.ppTmMode.GOther_Mode
          lo_RpError = New RpErrorType
          lo_RpError.Name = lo_RpRowData.Name
          lo_RpError.Reason = ppErrorCode.NonHourlyIncome
          mo_RpErrorAL.Add(lo_RpError)
          lo_RpRowData.HasError = True
          Return lo_RpRowData
      End Select
    Next

    ' Gross amounts depend on the row's final mode. Mode 0, which me_Mode holds when no timesheet
    ' was loaded, prints the payroll gross with a project gross of 0.
    Select Case me_Mode
      Case CType(0, TGeneral.ppTmMode)

        lo_RpRowData.GrossPayroll = ao_Py.GrossPay
        lo_RpRowData.GrossProject = 0

      Case TGeneral.ppTmMode.A_Mode, _
           TGeneral.ppTmMode.B_Mode, _
           TGeneral.ppTmMode.C_Mode, _
           TGeneral.ppTmMode.E_Mode, _
           TGeneral.ppTmMode.F_Mode

        ' For modes A to F the whole payroll gross is printed as the project gross, and -9999
        ' hides the separate payroll gross.
        lo_RpRowData.GrossPayroll = -9999
        lo_RpRowData.GrossProject = ao_Py.GrossPay

      Case TGeneral.ppTmMode.DHourly_Mode, _
           TGeneral.ppTmMode.GHourly_Mode

        ' ---------------------------------------------------------------------------
        ' No way to accurately compute GrossProject with this Mode.
        ' ---------------------------------------------------------------------------
        lo_RpRowData.GrossPayroll = -9999
        ' The hourly D and G modes do the same, because the payroll gross is taken to be the
        ' project gross.
        lo_RpRowData.GrossProject = ao_Py.GrossPay

      Case TGeneral.ppTmMode.H_Mode, _
           TGeneral.ppTmMode.I_Mode, _
           TGeneral.ppTmMode.JHourly_Mode

        ldc_Hours1 = cGen.Round(lo_RpRowData.SRate * lo_RpRowData.STotalHours, cEnum.Round.Cents)
        ldc_Hours2 = cGen.Round(lo_RpRowData.ORate * lo_RpRowData.OTotalHours, cEnum.Round.Cents)
        lo_RpRowData.GrossProject = ldc_Hours1 + ldc_Hours2
        lo_RpRowData.GrossPayroll = ao_Py.GrossPay
        If lo_RpRowData.GrossPayroll = lo_RpRowData.GrossProject Then
          lo_RpRowData.GrossPayroll = -9999
        End If
    End Select


    ' Only deductions paid by the employee are summed. lb_FICA starts True for each one and is
    ' cleared once the deduction lands in a named column. If it is still True at the end, the
    ' amount goes to Other and its company deduction id is flagged for the certification page.
    For Each lo_Ded In ao_Py.DedAL
      If lo_Ded.Payer = cEnum.DedPayer.Employee Then
        lb_FICA = True
        ' The exemptions shown on the form come from the FederalWH deduction; with several, the
        ' last one wins, and with none, Exemptions stays 0.
        If lo_Ded.Anchor = cEnum.DedAnchor.FederalWH Then
          lo_RpRowData.Exemptions = lo_Ded.ExemptionsA
        End If
        Select Case lo_Ded.Anchor
          ' FICA and Medicare share one column, as do the three federal withholding anchors.
          Case cEnum.DedAnchor.FICA, _
               cEnum.DedAnchor.Medicare
            lo_RpRowData.FICA += lo_Ded.Amount
            lb_FICA = False
          Case cEnum.DedAnchor.FederalWH, _
               cEnum.DedAnchor.FederalWH2, _
               cEnum.DedAnchor.FederalWH3
            lo_RpRowData.FedWH += lo_Ded.Amount
            lb_FICA = False
          Case cEnum.DedAnchor.StateWH, _
               cEnum.DedAnchor.StateWH2, _
               cEnum.DedAnchor.StateWH3
            ' 1001 is the deduction-column setting that the form heading labels State W/H. When
            ' either column is set to it, all state withholding goes into that column.
            If mo_Project.IdCoDed_1 = 1001 Then
              lo_RpRowData.Ded1 += lo_Ded.Amount
              lb_FICA = False
            End If
            If mo_Project.IdCoDed_2 = 1001 Then
              lo_RpRowData.Ded2 += lo_Ded.Amount
              lb_FICA = False
            End If
        End Select
        ' A deduction whose IdHook equals a column's configured id is added to that column as
        ' well. These checks run after the anchor switch and apart from it.
        If lo_Ded.IdHook = mo_Project.IdCoDed_1 Then
          lo_RpRowData.Ded1 += lo_Ded.Amount
          lb_FICA = False
        End If
        If lo_Ded.IdHook = mo_Project.IdCoDed_2 Then
          lo_RpRowData.Ded2 += lo_Ded.Amount
          lb_FICA = False
        End If
        If lb_FICA Then
          lo_RpRowData.Other += lo_Ded.Amount
          ' mb_RpDed is indexed by IdCoDed, so the id has to lie within 0 to 280, the size set by
          ' Generate.
          mb_RpDed(lo_Ded.IdCoDed) = True
        End If
        ' TotalDed takes every employee deduction, whichever column it landed in.
        lo_RpRowData.TotalDed += lo_Ded.Amount
      End If
    Next

    ' NetPay is copied from the payroll, not recomputed from the gross and deductions on the row.
    lo_RpRowData.NetPay = ao_Py.NetPay
    Return lo_RpRowData

  End Function

  ''' <summary>
  ''' Reads the address columns of one aEm record by employee id. Read's result is not checked, so
  ''' the id is expected to exist.
  ''' </summary>
  Friend Shared Function GetAddress(ByVal ai_Id As Integer) As cAddress
    Dim lo_Cm As New OleDb.OleDbCommand
    Dim lo_Dr As OleDb.OleDbDataReader
    Dim lo_Address As New cAddress

    lo_Cm.Connection = go_Company.Connection
    lo_Cm.CommandText = "SELECT " & _
                          "Street1, " & _
                          "Street2, " & _
                          "City, " & _
                          "State, " & _
                          "PostalCode, " & _
                          "IncludeCountry, " & _
                          "Country " & _
                        "FROM " & _
                          "aEm WHERE Id = ?"
    lo_Cm.Parameters.AddWithValue("@Id", ai_Id)
    lo_Dr = lo_Cm.ExecuteReader()
    lo_Dr.Read()
    lo_Address.Street1 = CStr(lo_Dr.Item("Street1"))
    lo_Address.Street2 = CStr(lo_Dr.Item("Street2"))
    lo_Address.City = CStr(lo_Dr.Item("City"))
    lo_Address.State = CStr(lo_Dr.Item("State"))
    lo_Address.PostalCode = CStr(lo_Dr.Item("PostalCode"))
    lo_Address.IncludeCountry = CBool(lo_Dr.Item("IncludeCountry"))
    lo_Address.Country = CStr(lo_Dr.Item("Country"))
    lo_Dr.Close()
    Return lo_Address

  End Function

  ''' <summary>
  ''' Sets the page count after Generate: one form page per 8 rows, rounded up, and at least one
  ''' page even when no row survived. One certification page is added when the project asks for it.
  ''' Problem-log pages are not counted here; PrintPage adds them while measuring.
  ''' </summary>
  Public Shared Sub Generate_Final()

    Dim li_Page As Integer
    Dim li_Error As Integer

    li_Page = 0
    li_Error = mo_RpDataAL.Count
    ' Subtracting 8 until nothing is left rounds up. Example: 17 rows go 17, 9, 1, then -7, so 3
    ' passes and 3 pages.
    Do While li_Error > 0
      li_Error -= 8
      li_Page += 1
    Loop
    If li_Page = 0 Then
      go_RpController.TotalPages = 1
    Else
      go_RpController.TotalPages = li_Page
    End If
    If mo_Project.IncludeCertification Then
      go_RpController.TotalPages += 1
    End If

  End Sub

  ''' <summary>
  ''' Draws one page per call and resumes from the controller's PrintIndex and PageNumber. Page
  ''' order is problem-log pages while errors remain unprinted, then form pages of up to eight rows
  ''' each, then the certification page if the project asks for one. HasMorePages tells the printing
  ''' framework whether to call again.
  ''' </summary>
  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
    Dim li_Index As Integer
    Dim li_RpLineHgh As Integer

    Dim li_HeadingLineHeight As Integer
    Dim li_BodyLineHeight As Integer
    Dim li_RowHeight As Integer
    Dim li_RowIndex As Integer
    Dim ls_RpPrinterLine As String
    Dim llb_Brush As Brush

    Dim lo_HeadingFont As Font
    Dim lo_HeadingFont8 As Font
    Dim lo_HeadingFont85 As Font
    Dim lo_HeadingFont7 As Font
    Dim lo_HeadingFont10 As Font

    Dim lf_Ratio As Single
    Dim lo_FormPoint As Point
    Dim lf_Boxsize As Single
    Dim lo_RpPen As Pen

    Dim lf_X(8) As Single
    Dim lf_Y As Single
    Dim lf_XOverhang As Single
    Dim lo_RpRowData As RpDataType
    Dim lo_RpError As RpErrorType

    Dim lf_PrintX As Single
    Dim lf_PrintY As Single
    Dim lf_CenterX As Single
    Dim lf_RightX As Single

    ' Without permission only a heading and a no-permission notice are drawn, and HasMorePages is
    ' not set here.
    If Not go_RpController.PermissionOK Then
      lf_PrintY = clsRpSupport.Heading(PArgs, _
                          go_RpController, _
                          go_Company.Name, _
                          go_RpController.Title, _
                          go_RpController.DateString)
      clsRpSupport.NoPermission(PArgs, lf_PrintY)
      Exit Sub
    End If

    ' -----------------------------------------------------------------------------
    ' Initialize the fonts...need to do this every time because the 9pin printers
    ' dont clear their font when you call .Reset().
    ' -----------------------------------------------------------------------------
    lo_FormPoint = New Point(CInt(go_RpController.PageLeft), CInt(go_RpController.PageTop))
    lf_PrintX = lo_FormPoint.X
    lf_PrintY = lo_FormPoint.Y
    If (Not go_RpController.IsDisplayed) And _
       (go_RpController.FormOption = RpFormOption.Continuous) Then
      lf_PrintX += go_RpController.LeftRight
      lf_PrintY += go_RpController.UpDown
    End If

    ' Fonts use the body font's face at 6, 7, 7.5, 8 and 10 points and are disposed at the end of
    ' each call.
    lo_HeadingFont8 = New Font(go_RpController.BodyFont.Name, 6, FontStyle.Regular)
    lo_HeadingFont7 = New Font(go_RpController.BodyFont.Name, 7, FontStyle.Regular)
    lo_HeadingFont85 = New Font(go_RpController.BodyFont.Name, 7.5, FontStyle.Regular)
    lo_HeadingFont = New Font(go_RpController.BodyFont.Name, 8, FontStyle.Regular)
    lo_HeadingFont10 = New Font(go_RpController.BodyFont.Name, 10, FontStyle.Regular)
    llb_Brush = New SolidBrush(Color.Black)
    lo_RpPen = New Pen(Color.Black)

    ' Line heights are measured against this page's Graphics, so spacing follows the resolution of
    ' the printer or the preview.
    li_RowHeight = CInt(lo_HeadingFont85.GetHeight(PArgs.Graphics))
    li_HeadingLineHeight = CInt(lo_HeadingFont.GetHeight(PArgs.Graphics))
    li_RpLineHgh = CInt(go_RpController.HeadingFont.GetHeight(PArgs.Graphics))
    li_BodyLineHeight = CInt(go_RpController.BodyFont.GetHeight(PArgs.Graphics))
    ' -----------------------------------------------------------------------------
    ' Print problem log.
    ' -----------------------------------------------------------------------------
    If go_RpController.PageNumber = 0 Then mb_ErrorLogDone = False
    ' PageNumber 0 means a new pass is starting, so the log is printed again on each preview or
    ' print pass. The log pages appear only while errors exist and the log has not finished in
    ' this pass.
    If mo_RpErrorAL.Count > 0 AndAlso Not mb_ErrorLogDone Then
      ' Log columns are laid out for a width of 750 and shrunk on narrower pages; the ratio is
      ' capped at 1, so wide pages keep the base spacing. Example: a page width of 600 gives 0.8,
      ' placing the problem column 200 units from the left edge.
      lf_Ratio = go_RpController.PageWidth / 750
      If lf_Ratio > 1 Then lf_Ratio = 1
      lf_X(0) = go_RpController.PageLeft
      lf_X(1) = lf_X(0) + (150 * lf_Ratio)
      lf_X(2) = lf_X(0) + (250 * lf_Ratio)

      ' While measuring, each log page adds to the page total and records in FirstIndex the error
      ' index it starts with. A later print of a page range can then tell where each page begins.
      go_RpController.PageNumber += 1
      If go_RpController.MeasurePages Then
        go_RpController.TotalPages += 1
        go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
      End If

      lf_PrintY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "Problem Log")
      lf_PrintY += 10
      With PArgs.Graphics
        ' Project, pay date and week ending head only the first log page.
        If go_RpController.PageNumber = 1 Then
          .DrawString("Project:", go_RpController.HeadingFont, llb_Brush, lf_X(0), lf_PrintY)
          .DrawString(mo_Project.Title, go_RpController.HeadingFont, llb_Brush, lf_X(1), lf_PrintY)
          lf_PrintY += li_RpLineHgh
          .DrawString("Pay Date:", go_RpController.HeadingFont, llb_Brush, lf_X(0), lf_PrintY)
          .DrawString(Format(mo_Project.PayDate, go_Company.DateFormat), _
                      go_RpController.HeadingFont, llb_Brush, lf_X(1), lf_PrintY)
          lf_PrintY += li_RpLineHgh
          .DrawString("Week Ending:", go_RpController.HeadingFont, llb_Brush, lf_X(0), lf_PrintY)
          .DrawString(Format(mo_Project.WeekEnding, go_Company.DateFormat), _
                      go_RpController.HeadingFont, llb_Brush, lf_X(1), lf_PrintY)
          lf_PrintY += li_RpLineHgh * 2
        End If

        .DrawString("Name", go_RpController.HeadingFont, llb_Brush, lf_X(0), lf_PrintY)
        .DrawString("Problem", go_RpController.HeadingFont, llb_Brush, lf_X(2), lf_PrintY)
        lf_PrintY += li_RpLineHgh
        .DrawLine(lo_RpPen, lf_X(0), lf_PrintY, lf_X(0) + 200, lf_PrintY)
        .DrawLine(lo_RpPen, lf_X(2), lf_PrintY, lf_X(2) + 700, lf_PrintY)
        lf_PrintY += CSng(li_RpLineHgh / 3)
        ' Errors are drawn from PrintIndex onward, one line each, until the list ends or the y
        ' position passes 75 units above the page bottom. When printing a page range, passing the
        ' first index recorded for the last requested page ends the job instead of asking for
        ' another page.
        Do While go_RpController.PrintIndex <= (mo_RpErrorAL.Count - 1)
          lo_RpError = CType(mo_RpErrorAL.Item(go_RpController.PrintIndex), _
                             RpErrorType)
          .DrawString(lo_RpError.Name, go_RpController.BodyFont, llb_Brush, lf_X(0), lf_PrintY)
          Select Case lo_RpError.Reason
            Case ppErrorCode.InvalidTimesheetDate
              ls_RpPrinterLine = "Payroll record is based on timesheet data that doesn't fall between " & _
                                 Format(mo_Project.WeekBeginning, go_Company.DateFormat) & " and " & _
                                 Format(mo_Project.WeekEnding, go_Company.DateFormat)
            Case ppErrorCode.InvalidIncome
              ls_RpPrinterLine = "Payroll record contains income other than " & _
                                  clsCoInc.GetTitle(mi_IdCoInc_Regular) & _
                                              " or " & _
                                  clsCoInc.GetTitle(mi_IdCoInc_Overtime)
            Case ppErrorCode.MultipleSRates
              ls_RpPrinterLine = "Timesheet data includes multiple straight-time incomes with different pay rates."
            Case ppErrorCode.MultipleORates
              ls_RpPrinterLine = "Timesheet data includes multiple overtime incomes with different pay rates."
            Case ppErrorCode.NonHourlyIncome
              ls_RpPrinterLine = "Payroll record contains income other than hourly income."
          End Select
          .DrawString(ls_RpPrinterLine, go_RpController.BodyFont, llb_Brush, lf_X(2), lf_PrintY)
          lf_PrintY += li_BodyLineHeight

          go_RpController.PrintIndex += 1
          If lf_PrintY > (go_RpController.PageBottom - 75) Then
            If (Not go_RpController.MeasurePages) AndAlso _
               (go_RpController.PrintIndex > go_RpController.FirstIndex(go_RpController.ToPage)) Then
              PArgs.HasMorePages = False
              Exit Do
            Else
              PArgs.HasMorePages = True
              Exit Do
            End If
          End If
        Loop

      End With

      ' Once the whole log is printed, the form pages follow and count their rows from zero.
      If go_RpController.PrintIndex > (mo_RpErrorAL.Count - 1) Then
        mb_ErrorLogDone = True
        go_RpController.PrintIndex = 0
        PArgs.HasMorePages = True
      End If

      ' -----------------------------------------------------------------------------
      ' Pause.
      ' -----------------------------------------------------------------------------
    ElseIf (Not go_RpController.IsDisplayed) And _
           (go_RpController.FormOption = RpFormOption.Continuous) AndAlso _
           go_RpController.PagePause AndAlso _
           MessageBox.Show("Are you ready to print page number " & _
                           CStr(go_RpController.PageNumber + 1) & "?", _
                           "Print Form 941", _
                           MessageBoxButtons.YesNo, _
                           MessageBoxIcon.Question) = DialogResult.No Then
      ' Reached only when the prompt was shown and answered No. AndAlso shows the prompt only when
      ' printing continuous forms with PagePause on. Cancelling marks the controller as well as
      ' the event.
      go_RpController.PrintIsCanceled = True
      PArgs.Cancel = True
    Else
      ' HasMorePages starts as True and is narrowed below. A form page is printed while rows
      ' remain, or whenever no certification page is wanted; the latter also gives one empty form
      ' when there are no rows, matching the minimum of one page from Generate_Final.
      PArgs.HasMorePages = True
      If (Not mo_Project.IncludeCertification) Or _
         (go_RpController.PrintIndex <= mo_RpDataAL.Count - 1) Then
        ' -----------------------------------------------------------------------------
        ' Print Form WH-347.
        ' -----------------------------------------------------------------------------
        If go_RpController.IsDisplayed Or _
               go_RpController.FormOption = RpFormOption.OneTimeFull Or _
               go_RpController.FormOption = RpFormOption.OneTimeQuick Then
          ' The blank WH-347 form is drawn for display and for one-time forms; on continuous forms
          ' only the data is drawn.
          clsFormWH347.DrawFormWH347(PArgs.Graphics, lo_FormPoint)
        End If
        ' Data is drawn in every case except printing a OneTimeQuick form, which gets only the
        ' blank form; the branch for that case still steps PrintIndex forward.
        If go_RpController.IsDisplayed Or (go_RpController.FormOption <> RpFormOption.OneTimeQuick) Then
          With PArgs.Graphics
            ' -----------------------------------------------------------------------------
            ' Print Company data.
            ' -----------------------------------------------------------------------------
            If mo_Project.Contractor = clsCertifiedProject.ppProjectContractor.Contractor Then
              ' -----------------------------------------------------------------------------
              ' Select Contractor as Prime Contractor on form.
              ' -----------------------------------------------------------------------------
              .DrawString("X", lo_HeadingFont10, llb_Brush, lf_PrintX + 110, lf_PrintY + 84)
            ElseIf mo_Project.Contractor = clsCertifiedProject.ppProjectContractor.SubContractor Then
              ' -----------------------------------------------------------------------------
              ' Select Contractor as Sub-Contractor on form.
              ' -----------------------------------------------------------------------------
              .DrawString("X", lo_HeadingFont10, llb_Brush, lf_PrintX + 245, lf_PrintY + 84)
            End If
            .DrawString(go_Company.Name, lo_HeadingFont10, llb_Brush, lf_PrintX + 10, lf_PrintY + 100)
            .DrawString(go_Company.Address.Lines2(0), _
                        lo_HeadingFont10, llb_Brush, lf_PrintX + 570, lf_PrintY + 85)
            .DrawString(go_Company.Address.Lines2(1), _
                        lo_HeadingFont10, llb_Brush, lf_PrintX + 570, lf_PrintY + 100)
            ' The payroll number, followed by " Final" when the project marks this as its final
            ' payroll.
            ls_RpPrinterLine = CStr(mo_Project.LastPayroll)
            If mo_Project.FinalPayroll Then ls_RpPrinterLine &= " Final"
            .DrawString(ls_RpPrinterLine, lo_HeadingFont10, llb_Brush, lf_PrintX + 10, lf_PrintY + 140)
            ls_RpPrinterLine = Format(mo_Project.WeekEnding, go_Company.DateFormat)
            .DrawString(ls_RpPrinterLine, lo_HeadingFont10, llb_Brush, lf_PrintX + 275, lf_PrintY + 140)
            .DrawString(mo_Project.Title, lo_HeadingFont10, llb_Brush, lf_PrintX + 525, lf_PrintY + 129)
            .DrawString(mo_Project.Location, lo_HeadingFont10, llb_Brush, lf_PrintX + 525, lf_PrintY + 142)
            .DrawString(mo_Project.Contract, lo_HeadingFont10, llb_Brush, lf_PrintX + 835, lf_PrintY + 140)

            ' -----------------------------------------------------------------------------
            ' Print Timesheet Header.
            ' -----------------------------------------------------------------------------
            For li_Index = 0 To 6
              ' Day headings are the first two letters of each weekday's enum name and the day of
              ' the month, centered in 22-unit columns starting at x 382. A week beginning on
              ' Monday the 3rd puts "Mo" and "3" in the first column and "Su" and "9" in the last.
              ls_RpPrinterLine = mo_Project.WeekBeginning.AddDays(li_Index).DayOfWeek.ToString.Substring(0, 2)
              lf_CenterX = PArgs.Graphics.MeasureString(ls_RpPrinterLine, lo_HeadingFont8).Width / 2
              .DrawString(ls_RpPrinterLine, lo_HeadingFont8, llb_Brush, lf_PrintX - lf_CenterX + 382 + (li_Index * 22), lf_PrintY + 186)

              ls_RpPrinterLine = mo_Project.WeekBeginning.AddDays(li_Index).Day.ToString
              lf_CenterX = PArgs.Graphics.MeasureString(ls_RpPrinterLine, lo_HeadingFont8).Width / 2
              .DrawString(ls_RpPrinterLine, lo_HeadingFont8, llb_Brush, lf_PrintX - lf_CenterX + 382 + (li_Index * 22), lf_PrintY + 209)
            Next
            ' Headings for the two configurable deduction columns: blank when unset, State W/H for
            ' 1001, Local W/H for 1002, otherwise the deduction's abbreviation. GenerateRow fills
            ' a 1001 column from state withholding anchors; any other id is filled only through
            ' IdHook matching.
            If mo_Project.IdCoDed_1 = 0 Then
              ls_RpPrinterLine = ""
            ElseIf mo_Project.IdCoDed_1 = 1001 Then
              ls_RpPrinterLine = "State W/H"
            ElseIf mo_Project.IdCoDed_1 = 1002 Then
              ls_RpPrinterLine = "Local W/H"
            Else
              ls_RpPrinterLine = clsCoDed.GetAbbreviation(mo_Project.IdCoDed_1)
            End If
            lf_CenterX = PArgs.Graphics.MeasureString(ls_RpPrinterLine, lo_HeadingFont7).Width / 2
            .DrawString(ls_RpPrinterLine, lo_HeadingFont7, llb_Brush, lf_PrintX - lf_CenterX + 806, lf_PrintY + 222)

            If mo_Project.IdCoDed_2 = 0 Then
              ls_RpPrinterLine = ""
            ElseIf mo_Project.IdCoDed_2 = 1001 Then
              ls_RpPrinterLine = "State W/H"
            ElseIf mo_Project.IdCoDed_2 = 1002 Then
              ls_RpPrinterLine = "Local W/H"
            Else
              ls_RpPrinterLine = clsCoDed.GetAbbreviation(mo_Project.IdCoDed_2)
            End If
            lf_CenterX = PArgs.Graphics.MeasureString(ls_RpPrinterLine, lo_HeadingFont7).Width / 2
            .DrawString(ls_RpPrinterLine, lo_HeadingFont7, llb_Brush, lf_PrintX - lf_CenterX + 856, lf_PrintY + 222)

            ' -----------------------------------------------------------------------------
            ' Print Employee data.
            ' -----------------------------------------------------------------------------
            PArgs.HasMorePages = mo_Project.IncludeCertification
            li_RowIndex = 0
            Do While go_RpController.PrintIndex <= (mo_RpDataAL.Count - 1)
              li_RowIndex += 1
              ' Eight rows fit on one form page. The ninth pass exits without drawing or advancing
              ' PrintIndex, so that row starts the next page.
              If li_RowIndex > 8 Then
                PArgs.HasMorePages = True
                Exit Do
              End If
              lo_RpRowData = CType(mo_RpDataAL.Item(go_RpController.PrintIndex), RpDataType)

              ' -----------------------------------------------------------------------------
              ' Print Line 1.
              ' -----------------------------------------------------------------------------
              lf_Y = lf_PrintY + 183 + (li_RowIndex * 57)

              ' Each row sits 57 units below the one before; the first row's name is 240 units
              ' below the data origin and the second's 297. Name, two address lines and the SSAN
              ' line stack downward by the 7.5-point line height.
              .DrawString(lo_RpRowData.Name, lo_HeadingFont85, llb_Brush, _
                             lf_PrintX + 5, lf_Y)

              lf_Y += li_RowHeight

              .DrawString(lo_RpRowData.Address.Lines2(0), lo_HeadingFont85, llb_Brush, _
                          lf_PrintX + 5, lf_Y)
              lf_Y += li_RowHeight
              .DrawString(lo_RpRowData.Address.Lines2(1), lo_HeadingFont85, llb_Brush, _
                          lf_PrintX + 5, lf_Y)

              lf_Y += li_RowHeight
              ls_RpPrinterLine = lo_RpRowData.SSAN
              ' Sex and race are appended to the SSAN line only when the project asks for them.
              If mo_Project.IncludeSex Then
                ls_RpPrinterLine &= " " & cGenB.SexAsString(lo_RpRowData.Sex)
              End If
              If mo_Project.IncludeRace Then
                ls_RpPrinterLine &= " " & lo_RpRowData.Race
              End If
              .DrawString(ls_RpPrinterLine, lo_HeadingFont85, llb_Brush, _
                          lf_PrintX + 5, lf_Y)

              lf_Y = lf_PrintY + 190 + (li_RowIndex * 57)
              ' Exemptions are centered on x 234, and rows without a FederalWH deduction show 0.
              ls_RpPrinterLine = CStr(lo_RpRowData.Exemptions)
              lf_CenterX = PArgs.Graphics.MeasureString(ls_RpPrinterLine, lo_HeadingFont85).Width / 2
              .DrawString(ls_RpPrinterLine, lo_HeadingFont85, llb_Brush, _
                          lf_PrintX - lf_CenterX + 234, lf_Y)

              lf_Y = lf_PrintY + 190 + (li_RowIndex * 57)
              .DrawString(lo_RpRowData.WorkClass, lo_HeadingFont85, llb_Brush, _
                          lf_PrintX + 260, lf_Y)

              ' Overtime hours go on the upper line of the row and straight hours on the lower
              ' line of the same day column; days with zero hours stay blank. The "#0.0#" format
              ' shows one or two decimals, so 8 prints as 8.0 and 7.25 as 7.25.
              For li_Index = 0 To 6
                ' -----------------------------------------------------------------
                ' Hours Worked.
                ' -----------------------------------------------------------------
                If lo_RpRowData.OHours(li_Index) = 0 Then
                Else
                  lf_Y = lf_PrintY + 190 + (li_RowIndex * 57)
                  ls_RpPrinterLine = Format(lo_RpRowData.OHours(li_Index), "#0.0#")
                  lf_CenterX = PArgs.Graphics.MeasureString(ls_RpPrinterLine, lo_HeadingFont8).Width / 2
                  .DrawString(ls_RpPrinterLine, lo_HeadingFont8, llb_Brush, _
                              lf_PrintX - lf_CenterX + 382 + (li_Index * 22), lf_Y)
                End If

                If lo_RpRowData.SHours(li_Index) = 0 Then
                Else
                  lf_Y = lf_PrintY + 219 + (li_RowIndex * 57)
                  ls_RpPrinterLine = Format(lo_RpRowData.SHours(li_Index), "#0.0#")
                  lf_CenterX = PArgs.Graphics.MeasureString(ls_RpPrinterLine, lo_HeadingFont8).Width / 2
                  .DrawString(ls_RpPrinterLine, lo_HeadingFont8, llb_Brush, _
                              lf_PrintX - lf_CenterX + 382 + (li_Index * 22), lf_Y)
                End If
              Next

              ' Totals are right-aligned to x 565 and rates to x 615, on the same upper and lower
              ' lines. "0.00####" keeps two to six decimals, so a rate of 18.125 prints in full.
              If lo_RpRowData.OTotalHours = 0 Then
              Else
                lf_Y = lf_PrintY + 188 + (li_RowIndex * 57)
                ls_RpPrinterLine = Format(lo_RpRowData.OTotalHours, "0.00")
                lf_RightX = PArgs.Graphics.MeasureString(ls_RpPrinterLine, lo_HeadingFont85).Width
                .DrawString(ls_RpPrinterLine, lo_HeadingFont85, llb_Brush, _
                            lf_PrintX + 565 - lf_RightX, lf_Y)
              End If

              If lo_RpRowData.STotalHours = 0 Then
              Else
                lf_Y = lf_PrintY + 217 + (li_RowIndex * 57)
                ls_RpPrinterLine = Format(lo_RpRowData.STotalHours, "0.00")
                lf_RightX = PArgs.Graphics.MeasureString(ls_RpPrinterLine, lo_HeadingFont85).Width
                .DrawString(ls_RpPrinterLine, lo_HeadingFont85, llb_Brush, _
                            lf_PrintX + 565 - lf_RightX, lf_Y)
              End If
              ' -----------------------------------------------------------------
              ' Over Time and Straight Time Rates.
              ' -----------------------------------------------------------------
              If lo_RpRowData.ORate = 0 Then
              Else
                lf_Y = lf_PrintY + 188 + (li_RowIndex * 57)
                ls_RpPrinterLine = Format(lo_RpRowData.ORate, "0.00####")
                lf_RightX = PArgs.Graphics.MeasureString(ls_RpPrinterLine, lo_HeadingFont85).Width
                .DrawString(ls_RpPrinterLine, lo_HeadingFont85, llb_Brush, _
                            lf_PrintX + 615 - lf_RightX, lf_Y)

              End If

              If lo_RpRowData.SRate = 0 Then
              Else
                lf_Y = lf_PrintY + 217 + (li_RowIndex * 57)
                ls_RpPrinterLine = Format(lo_RpRowData.SRate, "0.00####")
                lf_RightX = PArgs.Graphics.MeasureString(ls_RpPrinterLine, lo_HeadingFont85).Width
                .DrawString(ls_RpPrinterLine, lo_HeadingFont85, llb_Brush, _
                            lf_PrintX + 615 - lf_RightX, lf_Y)
              End If

              ' -----------------------------------------------------------------
              ' Print Total Hours and Gross Pay.
              ' -----------------------------------------------------------------
              If li_RowIndex = 1 Then
                ' The project gross is left-aligned at x 622 and sits 3 units higher on the first
                ' row than on the others.
                lf_Y = lf_PrintY + 179 + (li_RowIndex * 57)
              Else
                lf_Y = lf_PrintY + 182 + (li_RowIndex * 57)
              End If
              .DrawString(Format(lo_RpRowData.GrossProject, "0.00"), lo_HeadingFont85, llb_Brush, _
                          lf_PrintX + 622, lf_Y)

              ' -9999 is the marker GenerateRow uses when the payroll gross should not be printed.
              If lo_RpRowData.GrossPayroll = -9999 Then
              Else
                lf_Y = lf_PrintY + 223 + (li_RowIndex * 57)
                ls_RpPrinterLine = Format(lo_RpRowData.GrossPayroll, "0.00")
                lf_RightX = PArgs.Graphics.MeasureString(ls_RpPrinterLine, lo_HeadingFont85).Width
                .DrawString(ls_RpPrinterLine, lo_HeadingFont85, llb_Brush, _
                            lf_PrintX + 681 - lf_RightX, lf_Y)
              End If

              ' -----------------------------------------------------------------
              ' Deductions.
              ' -----------------------------------------------------------------
              lf_Y = lf_PrintY + 190 + (li_RowIndex * 57)
              ' All deduction amounts share the upper line and are right-aligned to fixed column
              ' edges. The two configurable columns are skipped when the project has no deduction
              ' set for them.
              ls_RpPrinterLine = Format(lo_RpRowData.FICA, "0.00")
              lf_RightX = PArgs.Graphics.MeasureString(ls_RpPrinterLine, lo_HeadingFont85).Width
              .DrawString(ls_RpPrinterLine, lo_HeadingFont85, llb_Brush, _
                          lf_PrintX + 727 - lf_RightX, lf_Y)

              ls_RpPrinterLine = Format(lo_RpRowData.FedWH, "0.00")
              lf_RightX = PArgs.Graphics.MeasureString(ls_RpPrinterLine, lo_HeadingFont85).Width
              .DrawString(ls_RpPrinterLine, lo_HeadingFont85, llb_Brush, _
                          lf_PrintX + 777 - lf_RightX, lf_Y)

              If mo_Project.IdCoDed_1 = 0 Then
              Else
                ls_RpPrinterLine = Format(lo_RpRowData.Ded1, "0.00")
                lf_RightX = PArgs.Graphics.MeasureString(ls_RpPrinterLine, lo_HeadingFont85).Width
                .DrawString(ls_RpPrinterLine, lo_HeadingFont85, llb_Brush, _
                            lf_PrintX + 827 - lf_RightX, lf_Y)
              End If

              If mo_Project.IdCoDed_2 = 0 Then
              Else
                ls_RpPrinterLine = Format(lo_RpRowData.Ded2, "0.00")
                lf_RightX = PArgs.Graphics.MeasureString(ls_RpPrinterLine, lo_HeadingFont85).Width
                .DrawString(ls_RpPrinterLine, lo_HeadingFont85, llb_Brush, _
                            lf_PrintX + 877 - lf_RightX, lf_Y)
              End If

              ls_RpPrinterLine = Format(lo_RpRowData.Other, "0.00")
              lf_RightX = PArgs.Graphics.MeasureString(ls_RpPrinterLine, lo_HeadingFont85).Width
              .DrawString(ls_RpPrinterLine, lo_HeadingFont85, llb_Brush, _
                          lf_PrintX + 932 - lf_RightX, lf_Y)

              ls_RpPrinterLine = Format(lo_RpRowData.TotalDed, "0.00")
              lf_RightX = PArgs.Graphics.MeasureString(ls_RpPrinterLine, lo_HeadingFont85).Width
              .DrawString(ls_RpPrinterLine, lo_HeadingFont85, llb_Brush, _
                          lf_PrintX + 990 - lf_RightX, lf_Y)

              ls_RpPrinterLine = Format(lo_RpRowData.NetPay, "0.00")
              lf_RightX = PArgs.Graphics.MeasureString(ls_RpPrinterLine, lo_HeadingFont85).Width
              .DrawString(ls_RpPrinterLine, lo_HeadingFont85, llb_Brush, _
                          lf_PrintX + 1050 - lf_RightX, lf_Y)

              ' PrintIndex advances only after a row is drawn, so when the page ends it points at
              ' the next row to print.
              go_RpController.PrintIndex += 1
            Loop

          End With
        ElseIf go_RpController.FormOption = RpFormOption.OneTimeQuick Then
          ' OneTimeQuick printing draws no data. It still steps PrintIndex by up to eight rows and
          ' sets HasMorePages the same way, so paging keeps in step with the row list.
          PArgs.HasMorePages = mo_Project.IncludeCertification
          li_RowIndex = 0
          Do While go_RpController.PrintIndex <= (mo_RpDataAL.Count - 1)
            li_RowIndex += 1
            If li_RowIndex > 8 Then
              PArgs.HasMorePages = True
              Exit Do
            End If

            go_RpController.PrintIndex += 1
          Loop

        End If

        ' -----------------------------------------------------------------------------
        ' Print Certification Page.
        ' -----------------------------------------------------------------------------
      ElseIf mo_Project.IncludeCertification Then
        ' The certification page comes once every row is printed. Its blank page is drawn under
        ' the same display and form-option rules as the form pages.
        If go_RpController.IsDisplayed Or _
               go_RpController.FormOption = RpFormOption.OneTimeFull Or _
               go_RpController.FormOption = RpFormOption.OneTimeQuick Then
          clsFormWH347.DrawCertificationPage(PArgs.Graphics, lo_FormPoint)
        End If
        If go_RpController.IsDisplayed Or (go_RpController.FormOption <> RpFormOption.OneTimeQuick) Then
          With PArgs.Graphics
            ' Fills the certification page with the report date, signatory, company, project and
            ' the week range, each end written as ordinal day, month name and year.
            .DrawString(Format(mo_Project.DateOfReport, go_Company.DateFormat), _
                         lo_HeadingFont, llb_Brush, _
                         lf_PrintX + 40, lf_PrintY + 70)
            .DrawString(mo_Project.SignatoryName, lo_HeadingFont, llb_Brush, _
                        lf_PrintX + 20, lf_PrintY + 100)
            .DrawString(mo_Project.SignatoryTitle, lo_HeadingFont, llb_Brush, _
                        lf_PrintX + 280, lf_PrintY + 100)
            .DrawString(go_Company.Name, lo_HeadingFont, llb_Brush, _
                       lf_PrintX + 10, lf_PrintY + 180)
            .DrawString(mo_Project.Title, lo_HeadingFont, llb_Brush, _
                       lf_PrintX + 10, lf_PrintY + 212)
            .DrawString(Dayth(mo_Project.WeekBeginning), lo_HeadingFont, llb_Brush, _
                       lf_PrintX + 10, lf_PrintY + 245)
            .DrawString(cGenB.MonthsAsString(mo_Project.WeekBeginning.Month), lo_HeadingFont, llb_Brush, _
                        lf_PrintX + 90, lf_PrintY + 245)
            .DrawString(mo_Project.WeekBeginning.Year.ToString, lo_HeadingFont, llb_Brush, _
                       lf_PrintX + 185, lf_PrintY + 245)
            .DrawString(Dayth(mo_Project.WeekEnding), lo_HeadingFont, llb_Brush, _
                        lf_PrintX + 305, lf_PrintY + 245)
            .DrawString(cGenB.MonthsAsString(mo_Project.WeekEnding.Month), lo_HeadingFont, llb_Brush, _
                        lf_PrintX + 380, lf_PrintY + 245)
            .DrawString(mo_Project.WeekEnding.Year.ToString, lo_HeadingFont, llb_Brush, _
                       lf_PrintX + 470, lf_PrintY + 245)
            .DrawString(go_Company.Name, lo_HeadingFont, llb_Brush, _
                       lf_PrintX + 10, lf_PrintY + 306)
            ' lf_Boxsize holds the x and lf_XOverhang the y of the deduction list. Each flagged
            ' deduction moves down one line before drawing, so the first lands one line below y
            ' 380. After passing y 490 the list moves to a second column 230 units to the right
            ' and restarts at the top.
            lf_Boxsize = lf_PrintX + 20
            lf_XOverhang = lf_PrintY + 380
            If mo_Project.IncludeDedList Then
              ' Only ids 1 to 279 are scanned. They are the Other deductions flagged by
              ' GenerateRow across all rows of the run.
              For li_Index = 1 To 279
                If mb_RpDed(li_Index) Then
                  lf_XOverhang += li_HeadingLineHeight
                  .DrawString(clsCoDed.GetTitle(li_Index), lo_HeadingFont, llb_Brush, _
                               lf_Boxsize, lf_XOverhang)
                  If lf_XOverhang > (lf_PrintY + 490) Then
                    lf_Boxsize = lf_PrintX + 250
                    lf_XOverhang = lf_PrintY + 380
                  End If
                End If
              Next
            End If
            If mo_Project.FringeProgram Then
              .DrawString("X", lo_HeadingFont10, llb_Brush, lf_PrintX + 75, lf_PrintY + 683)
            End If

            ' The remaining items belong to the right half of the page, so the data origin moves
            ' 550 units right.
            lf_PrintX += 550
            If mo_Project.FringeCash Then
              .DrawString("X", lo_HeadingFont10, llb_Brush, lf_PrintX + 85, lf_PrintY + 106)
            End If
            .DrawString(mo_Project.SignatoryName, lo_HeadingFont, llb_Brush, _
                       lf_PrintX + 20, lf_PrintY + 675)
            .DrawString(mo_Project.SignatoryTitle, lo_HeadingFont, llb_Brush, _
                       lf_PrintX + 20, lf_PrintY + 688)

          End With
        End If
        ' The certification page ends the document, so no further page is requested.
        PArgs.HasMorePages = False
      End If
    End If


    ' Drawing objects are created per call and released here; the no-permission exit returns
    ' before any of them exist.
    lo_HeadingFont8.Dispose()
    lo_HeadingFont7.Dispose()
    lo_HeadingFont85.Dispose()
    lo_HeadingFont.Dispose()
    lo_HeadingFont10.Dispose()
    llb_Brush.Dispose()
    lo_RpPen.Dispose()

  End Sub

  ''' <summary>
  ''' Returns the day of the month with its English ordinal suffix, for example 1st, 2nd, 3rd, 11th,
  ''' 22nd and 31st. Days 11 to 13 fall in the "th" range, as do 4 to 20 and 24 to 30.
  ''' </summary>
  Private Shared Function Dayth(ByVal ad_Date As DateTime) As String
    Select Case ad_Date.Day
      Case 1 : Return "1st"
      Case 2 : Return "2nd"
      Case 3 : Return "3rd"
      Case 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20 : Return ad_Date.Day & "th"
      Case 21 : Return "21st"
      Case 22 : Return "22nd"
      Case 23 : Return "23rd"
      Case 24, 25, 26, 27, 28, 29, 30 : Return ad_Date.Day & "th"
      Case 31 : Return "31st"
    End Select
  End Function

End Class
