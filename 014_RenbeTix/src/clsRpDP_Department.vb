' Builds a payroll-style summary report and then prints it or writes it to a delimited text file.
' Generate reads clsPy records and Generate_1099 reads clsPa records, in both cases for the
' controller's date range. Each record is merged into one row per distinct combination of the
' chosen breakout values, such as department, employee or recipient, and job levels. The rows are
' sorted and finished with a grand total, or with a subtotal after each change of the first
' breakout. PrintPage and SendToFile_Text then read the shared row list, so one of the Generate
' methods must run first.
#Region " Imports "
Imports System.Drawing.Printing
Imports System.IO
Imports RenbeTix.Support
#End Region

''' <summary>
''' All state is Shared, so there is only one report per process. Calling Generate or Generate_1099
''' replaces the row list that PrintPage and SendToFile_Text read.
''' </summary>
Public Class clsRpDP_Department

#Region " Declarations "
  ''' <summary>
  ''' One report row. It holds the breakout identity, the display titles and one SmItemType cell per
  ''' report item. Total and subtotal rows set IsTotal or IsSubtotal and carry only cell amounts,
  ''' with no identity or Position.
  ''' </summary>
  Private Structure RowDataType
    Implements IComparable
    Dim IsTotal As Boolean
    Dim IsSubtotal As Boolean
    ''' <summary>
    ''' Holds an employee id on the Generate path and a recipient id on the Generate_1099 path, so
    ''' the matching, grouping and printing code can share one field.
    ''' </summary>
    Dim IdEmRc As Integer
    Dim Name As String
    Dim IdDp As Integer
    Dim DpTitle As String
    Dim IdJ1 As Integer
    Dim J1Title As String
    Dim IdJ2 As Integer
    Dim J2Title As String
    Dim IdJ3 As Integer
    Dim J3Title As String
    ''' <summary>
    ''' Sort key with one slot per breakout level, filled in BreakoutAL order. Slots beyond the
    ''' number of breakouts stay 0. Rows with no job use -1, so they sort ahead of real job
    ''' positions at that level.
    ''' </summary>
    Dim Position() As Integer
    ''' <summary>
    ''' Cells in the same order as go_RpController.RpItemAL. The total arrays in Generate and the
    ''' cells built by RowTotal line up by this index.
    ''' </summary>
    Dim SmItemAL As ArrayList
    ''' <summary>
    ''' Compares the five Position slots lexicographically. For example, (2,7,0,0,0) sorts before
    ''' (2,9,0,0,0) because the first slot ties and the second decides. Position must be allocated,
    ''' which is true for detail rows only, so sorting happens before any total row is added.
    ''' </summary>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo

      Dim lo_RowData As RowDataType = CType(obj, RowDataType)
      Dim li_Result As Integer

      li_Result = Position(0).CompareTo(lo_RowData.Position(0))
      If li_Result = 0 Then
        li_Result = Position(1).CompareTo(lo_RowData.Position(1))
        If li_Result = 0 Then
          li_Result = Position(2).CompareTo(lo_RowData.Position(2))
          If li_Result = 0 Then
            li_Result = Position(3).CompareTo(lo_RowData.Position(3))
            If li_Result = 0 Then
              li_Result = Position(4).CompareTo(lo_RowData.Position(4))
            Else
              Return li_Result
            End If
          Else
            Return li_Result
          End If
        Else
          Return li_Result
        End If
      Else
        Return li_Result
      End If

      Return li_Result

    End Function
  End Structure
  ''' <summary>
  ''' One accumulating cell of a row. Family and IdItem select which source amounts UpdateRow adds
  ''' into Amount, and LinNumber/ColNumber place the cell in the printed and exported grid.
  ''' </summary>
  Private Structure SmItemType
    Dim IsInUse As Boolean
    Dim Family As Integer
    Dim IdItem As Integer
    ''' <summary>
    ''' Line within a row (0 to 2 in the export loops) and column index (0 to 11). PrintPage uses
    ''' both for placement, and SendToFile_Text uses them for field order.
    ''' </summary>
    Dim LinNumber As Integer
    Dim ColNumber As Integer
    Dim Amount As Decimal
  End Structure
  ''' <summary>
  ''' Captured when a report is generated so that each page heading shows the same title.
  ''' </summary>
  Private Shared ms_RpTitle As String
  ''' <summary>
  ''' Report rows in final order, including subtotal and total rows. PrintPage walks this list
  ''' through go_RpController.PrintIndex.
  ''' </summary>
  Private Shared mo_RowDataAL As New ArrayList
  ''' <summary>
  ''' Counts detail rows printed since the last total. PrintPage prints a subtotal or total block
  ''' only when this count is above 1.
  ''' </summary>
  Private Shared mi_LineCount As Integer
#End Region

#Region " Generate (PyHead) "
  ''' <summary>
  ''' Gathers clsPy records for the date range into breakout rows. It uses one of three matchers
  ''' depending on how many jobs a record has, sorts the rows, and then appends a grand total or
  ''' interleaves subtotals.
  ''' </summary>
  Public Shared Sub Generate()

    ms_RpTitle = go_RpController.Title
    mi_LineCount = 0

    ' Without the Checks permission the report is flagged so that PrintPage prints only the
    ' heading and a no-permission notice. The row list is not rebuilt here.
    If Not go_Permissions.Checked(cEnumB.UserPermission.Checks) Then
      go_RpController.EnableFileButton = False
      go_RpController.PermissionOK = False
      Exit Sub
    Else
      go_RpController.PermissionOK = True
    End If

    Dim lb_IncludeJobs As Boolean
    Dim ldt_Py As DataTable
    Dim loDA As OleDb.OleDbDataAdapter
    Dim lo_PyCmd As OleDb.OleDbCommand
    Dim lo_Py As clsPy
    Dim lo_PyR As DataRow
    Dim lo_Breakout As cEnumB.Breakout
    Dim lo_BreakoutR As clsRpBreakout
    Dim li_Counter As Integer
    Dim ldec_Total(36) As Decimal
    Dim lo_RowData As RowDataType
    Dim lo_SmItem As SmItemType

    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

    ' The item and breakout lists must be filled before anything else, because every row's cells
    ' and identity come from them.
    go_RpController.FillRpItems(True)
    go_RpController.FillBreakout()
    mo_RowDataAL = New ArrayList

    ' With no breakouts there is nothing to group by. The report becomes a single total row with
    ' an empty cell list, and no records are read.
    If go_RpController.BreakoutAL.Count = 0 Then
      lo_RowData = New RowDataType
      lo_RowData.IsTotal = True
      lo_RowData.SmItemAL = New ArrayList
      mo_RowDataAL.Add(lo_RowData)
      System.Windows.Forms.Cursor.Current = Cursors.Default
      Return
    Else
      ' Only the first, outermost breakout decides where subtotals break in the grouped report.
      lo_Breakout = CType(go_RpController.BreakoutAL.Item(0), clsRpBreakout).Breakout
    End If

    'Check for jobs (only need to include in the most detailed level of job break)
    lb_IncludeJobs = False
    ' Job data is loaded only if some breakout is a job level. Otherwise every record goes through
    ' NoJobSearch, which ignores jobs.
    For Each lo_BreakoutR In go_RpController.BreakoutAL
      Select Case lo_BreakoutR.Breakout
        Case cEnumB.Breakout.JobCode, cEnumB.Breakout.JobClass, cEnumB.Breakout.JobCategory
          lb_IncludeJobs = True
          Exit For
      End Select
    Next

    lo_PyCmd = New OleDb.OleDbCommand
    lo_PyCmd.Connection = go_Company.Connection
    ' Selects ids of rows with Status 1 whose PayDate lies within the controller's DateStart and
    ' DateEnd. The OleDb placeholders are positional, so the two parameters must be added in this
    ' order.
    lo_PyCmd.CommandText = "SELECT Id FROM aPy WHERE aPy.Status = 1" _
          & " AND PayDate BETWEEN ? AND ? "
    lo_PyCmd.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = go_RpController.DateStart
    lo_PyCmd.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = go_RpController.DateEnd
    loDA = New OleDb.OleDbDataAdapter
    loDA.SelectCommand = lo_PyCmd
    ldt_Py = New DataTable
    loDA.Fill(ldt_Py)
    ' The progress maximum equals the number of ids found, and each loop pass advances it by one.
    modMain.fMain.ProgressStart("Generating Report", ldt_Py.Rows.Count)
    li_Counter = 0

    For Each lo_PyR In ldt_Py.Rows

      li_Counter += 1
      modMain.fMain.ProgressUpdate(li_Counter, "")
      ' Each id is loaded into its own clsPy object with the False flag, and the object supplies
      ' the incomes, deductions and leave lists used by UpdateRow.
      lo_Py = New clsPy(CType(lo_PyR.Item("Id"), Integer), False)

      ' Records paid by job with several jobs are split across job rows. A record with exactly one
      ' job is matched on that job's ids. A record with no jobs, or not paid by job, falls into
      ' the no-job row for each job level.
      If lb_IncludeJobs Then
        If lo_Py.PayByJob Then
          lo_Py.LoadJobs(False)
          If lo_Py.JbAL.Count > 1 Then
            MultiJobSearch(lo_Py)
          ElseIf lo_Py.JbAL.Count = 0 Then
            NoJobSearch(lo_Py)
          Else
            OneJobSearch(lo_Py)
          End If
        Else
          NoJobSearch(lo_Py)
        End If
      Else
        NoJobSearch(lo_Py)
      End If

    Next

    ' The sort orders detail rows by Position, so rows that share the first breakout become
    ' adjacent. The grouped pass below depends on this.
    mo_RowDataAL.Sort()

    ' Cumulative Report
    If go_RpController.MiscIntA = 0 And go_RpController.MiscIntB = 0 Then

      ' Cumulative mode: sums every row's cells by index into ldec_Total. Index i of the array
      ' matches RpItemAL(i) in RowTotal.
      For Each lo_RowData In mo_RowDataAL
        For li_Counter = 0 To lo_RowData.SmItemAL.Count - 1
          lo_SmItem = lo_RowData.SmItemAL(li_Counter)
          ldec_Total(li_Counter) += lo_SmItem.Amount
        Next
      Next
      ' The grand total goes after all sorted rows, and PrintPage stops at it.
      mo_RowDataAL.Add(RowTotal(ldec_Total))
      modMain.fMain.ProgressEnd()
      System.Windows.Forms.Cursor.Current = Cursors.Default

    Else ' Grouped Report

      Dim lo_GroupedRowDataAL As New ArrayList
      Dim li_GroupedBreakoutN As Integer = 0
      Dim li_BreakoutN As Integer

      ' Grouped mode: rebuilds the list with a subtotal row inserted whenever the first breakout's
      ' id changes.
      For Each lo_RowData In mo_RowDataAL
        Select Case lo_Breakout
          Case cEnumB.Breakout.Department : li_BreakoutN = lo_RowData.IdDp
          Case cEnumB.Breakout.Employee : li_BreakoutN = lo_RowData.IdEmRc
          Case cEnumB.Breakout.JobCode : li_BreakoutN = lo_RowData.IdJ1
          Case cEnumB.Breakout.JobClass : li_BreakoutN = lo_RowData.IdJ2
          Case cEnumB.Breakout.JobCategory : li_BreakoutN = lo_RowData.IdJ3
        End Select
        ' For example, with department ids 3,3,5 in sorted order: row 1 changes the key from 0 to
        ' 3 and no subtotal is emitted. Row 2 adds to the totals. Row 3 changes the key to 5, so a
        ' subtotal of the two rows for 3 is added, the totals are cleared, and row 3 starts the
        ' new group.
        If li_BreakoutN <> li_GroupedBreakoutN Then
          'New break, add a total row to the array_list
          If li_GroupedBreakoutN <> 0 Then
            lo_GroupedRowDataAL.Add(RowTotal(ldec_Total))
          End If
          ' Clears the running sums before the new group starts accumulating.
          System.Array.Clear(ldec_Total, 0, 36) 'Clear last totals
          li_GroupedBreakoutN = li_BreakoutN
        End If
        lo_GroupedRowDataAL.Add(lo_RowData)
        For li_Counter = 0 To lo_RowData.SmItemAL.Count - 1
          lo_SmItem = lo_RowData.SmItemAL(li_Counter)
          ldec_Total(li_Counter) += lo_SmItem.Amount
        Next
      Next
      ' The last group has no following key change, so its subtotal is added here.
      lo_GroupedRowDataAL.Add(RowTotal(ldec_Total))
      ' The grouped list replaces the sorted list and becomes what PrintPage and the export read.
      mo_RowDataAL = lo_GroupedRowDataAL
      modMain.fMain.ProgressEnd()
      System.Windows.Forms.Cursor.Current = Cursors.Default

    End If

  End Sub
#End Region

  ''' <summary>
  ''' Turns an array of summed amounts into a row whose cells copy the layout of
  ''' go_RpController.RpItemAL. Entry i of the array becomes the Amount of item i.
  ''' </summary>
  Private Shared Function RowTotal(ByVal ac_Total() As Decimal) As RowDataType

    Dim lo_RowData As RowDataType
    Dim lo_RpItem As clsRpItem
    Dim lo_SmItem As SmItemType
    Dim li_Counter As Integer

    ' Marks the row IsTotal when MiscIntB is 0 and IsSubtotal otherwise. PrintPage stops at
    ' IsTotal rows but continues past IsSubtotal rows.
    If go_RpController.MiscIntB = 0 Then 'Cumulative
      lo_RowData.IsTotal = True
    Else 'Grouped 
      lo_RowData.IsSubtotal = True
    End If

    ' One cell per report item, in RpItemAL order, so the index positions match those used when
    ' the totals were summed.
    lo_RowData.SmItemAL = New ArrayList
    For li_Counter = 0 To go_RpController.RpItemAL.Count - 1
      lo_RpItem = CType(go_RpController.RpItemAL(li_Counter), clsRpItem)
      lo_SmItem = New SmItemType
      lo_SmItem.IsInUse = False
      lo_SmItem.Family = lo_RpItem.Family
      lo_SmItem.IdItem = lo_RpItem.IdItem
      lo_SmItem.LinNumber = lo_RpItem.LinNumber
      lo_SmItem.ColNumber = lo_RpItem.ColNumber
      lo_SmItem.Amount = ac_Total(li_Counter)
      lo_RowData.SmItemAL.Add(lo_SmItem)
    Next

    Return lo_RowData

  End Function

  ''' <summary>
  ''' Adds one clsPy record, without job detail, to the row whose breakout ids match, or creates
  ''' that row. For job-level breakouts the match is the row with job id 1.
  ''' </summary>
  Private Shared Sub NoJobSearch(ByVal ao_Py As clsPy)

    Dim lb_Use As Boolean
    Dim lo_BreakoutR As clsRpBreakout
    Dim li_Loop As Integer
    Dim lo_SmItem As SmItemType
    Dim lo_RpItem As clsRpItem
    Dim lo_RowData As RowDataType

    ' lo_RowData is a copy of the stored structure, but its SmItemAL refers to the same ArrayList,
    ' so UpdateRow changes to the cells reach the stored row.
    For Each lo_RowData In mo_RowDataAL
      lb_Use = True
      For Each lo_BreakoutR In go_RpController.BreakoutAL
        Select Case lo_BreakoutR.Breakout
          ' Each breakout level in turn must match. The first mismatch rejects the row and moves
          ' on to the next candidate.
          Case cEnumB.Breakout.Employee : If ao_Py.IdEm <> lo_RowData.IdEmRc Then lb_Use = False : Exit For
          Case cEnumB.Breakout.Department : If ao_Py.IdDp <> lo_RowData.IdDp Then lb_Use = False : Exit For
          ' Job-level breakouts have no job to compare here, so only rows created as no-job rows,
          ' with job id 1, qualify.
          Case cEnumB.Breakout.JobCode : If lo_RowData.IdJ1 <> 1 Then lb_Use = False : Exit For
          Case cEnumB.Breakout.JobClass : If lo_RowData.IdJ2 <> 1 Then lb_Use = False : Exit For
          Case cEnumB.Breakout.JobCategory : If lo_RowData.IdJ3 <> 1 Then lb_Use = False : Exit For
        End Select
      Next
      ' At most one row can match, because rows are created only when no match exists, so the
      ' search stops at the first hit.
      If lb_Use Then
        UpdateRow(lo_RowData, ao_Py)
        Exit For
      End If
    Next

    'Add a row if the payment not found in the existing rows
    If Not lb_Use Then
      ' lb_Use is still False when no row matched. It is also False when the list is empty,
      ' because the variable starts as False and the loop never runs, so the first record always
      ' creates a row.
      lo_RowData = New RowDataType
      lo_RowData.IsTotal = False
      ' Five slots, one per possible breakout level, indexed by li_Loop in BreakoutAL order so
      ' that CompareTo compares levels outermost first.
      lo_RowData.Position = New Integer(4) {}
      li_Loop = 0
      For Each lo_BreakoutR In go_RpController.BreakoutAL
        Select Case lo_BreakoutR.Breakout
          Case cEnumB.Breakout.Department
            lo_RowData.IdDp = ao_Py.IdDp
            lo_RowData.DpTitle = clsCoJob.GetTitle(ao_Py.IdDp, cEnum.JobType.Department)
            ' Takes the sort position from the department's stored position rather than its id, so
            ' rows print in that configured order.
            lo_RowData.Position(li_Loop) = clsCoJob.GetPosition(lo_RowData.IdDp, cEnum.JobType.Department)
          Case cEnumB.Breakout.Employee
            lo_RowData.IdEmRc = ao_Py.IdEm
            lo_RowData.Name = clsEm.GetName(ao_Py.IdEm, go_Company.NameFormat)
            lo_RowData.Position(li_Loop) = clsEm.GetPosition(lo_RowData.IdEmRc)
          Case cEnumB.Breakout.JobCode
            lo_RowData.IdJ1 = 1 '<No Job>
            lo_RowData.J1Title = "<No Job Code>"
            ' -1 makes the no-job row sort before any job row at this level.
            lo_RowData.Position(li_Loop) = -1
          Case cEnumB.Breakout.JobClass
            lo_RowData.IdJ2 = 1
            lo_RowData.J2Title = "<No Job Class>"
            lo_RowData.Position(li_Loop) = -1
          Case cEnumB.Breakout.JobCategory
            lo_RowData.IdJ3 = 1
            lo_RowData.J3Title = "<No Job Category>"
            lo_RowData.Position(li_Loop) = -1
        End Select
        li_Loop += 1
      Next
      ' Every new row starts with zero-amount cells shaped like RpItemAL, and UpdateRow then adds
      ' the record's amounts.
      lo_RowData.SmItemAL = New ArrayList
      For Each lo_RpItem In go_RpController.RpItemAL
        lo_SmItem = New SmItemType
        lo_SmItem.IsInUse = False
        lo_SmItem.Family = lo_RpItem.Family
        lo_SmItem.IdItem = lo_RpItem.IdItem
        lo_SmItem.LinNumber = lo_RpItem.LinNumber
        lo_SmItem.ColNumber = lo_RpItem.ColNumber
        lo_RowData.SmItemAL.Add(lo_SmItem)
      Next
      ' The row is filled before it is added. Because it is a structure, later changes to the
      ' local copy's scalar fields would not reach the list.
      UpdateRow(lo_RowData, ao_Py)
      'Add the row to the collection
      mo_RowDataAL.Add(lo_RowData)
    End If

  End Sub

  ''' <summary>
  ''' Same as NoJobSearch, but the record's single job supplies the job-level ids and titles, and
  ''' all amounts go to that one row unprorated.
  ''' </summary>
  Private Shared Sub OneJobSearch(ByVal ao_Py As clsPy)

    ' The caller guarantees JbAL has exactly one entry.
    Dim lo_PyJb As clsPyJb = CType(ao_Py.JbAL.Item(0), clsPyJb)
    Dim lb_Use As Boolean
    Dim lo_BreakoutR As clsRpBreakout
    Dim li_Loop As Integer
    Dim lo_SmItem As SmItemType
    Dim lo_RpItem As clsRpItem
    Dim lo_RowData As RowDataType

    For Each lo_RowData In mo_RowDataAL
      lb_Use = True
      For Each lo_BreakoutR In go_RpController.BreakoutAL
        Select Case lo_BreakoutR.Breakout
          Case cEnumB.Breakout.Employee : If ao_Py.IdEm <> lo_RowData.IdEmRc Then lb_Use = False : Exit For
          Case cEnumB.Breakout.Department : If ao_Py.IdDp <> lo_RowData.IdDp Then lb_Use = False : Exit For
          ' Job levels compare the row's stored ids with the job's ids, so rows for different jobs
          ' stay separate.
          Case cEnumB.Breakout.JobCode : If lo_RowData.IdJ1 <> lo_PyJb.IdJ1 Then lb_Use = False : Exit For
          Case cEnumB.Breakout.JobClass : If lo_RowData.IdJ2 <> lo_PyJb.IdJ2 Then lb_Use = False : Exit For
          Case cEnumB.Breakout.JobCategory : If lo_RowData.IdJ3 <> lo_PyJb.IdJ3 Then lb_Use = False : Exit For
        End Select
      Next
      If lb_Use Then
        UpdateRow(lo_RowData, ao_Py)
        Exit For
      End If
    Next

    'Add a row if the payment not found in the existing rows
    If Not lb_Use Then
      lo_RowData = New RowDataType
      lo_RowData.IsTotal = False
      lo_RowData.Position = New Integer(4) {}
      li_Loop = 0
      For Each lo_BreakoutR In go_RpController.BreakoutAL
        Select Case lo_BreakoutR.Breakout
          Case cEnumB.Breakout.Department
            lo_RowData.IdDp = ao_Py.IdDp
            lo_RowData.DpTitle = clsCoJob.GetTitle(ao_Py.IdDp, cEnum.JobType.Department)
            lo_RowData.Position(li_Loop) = clsCoJob.GetPosition(lo_RowData.IdDp, cEnum.JobType.Department)
          Case cEnumB.Breakout.Employee
            lo_RowData.IdEmRc = ao_Py.IdEm
            lo_RowData.Name = clsEm.GetName(ao_Py.IdEm, go_Company.NameFormat)
            lo_RowData.Position(li_Loop) = clsEm.GetPosition(lo_RowData.IdEmRc)
          Case cEnumB.Breakout.JobCode
            lo_RowData.IdJ1 = lo_PyJb.IdJ1
            lo_RowData.J1Title = clsCoJob.GetTitle(lo_RowData.IdJ1, cEnum.JobType.JobCode)
            lo_RowData.Position(li_Loop) = clsCoJob.GetPosition(lo_RowData.IdJ1, cEnum.JobType.JobCode)
          Case cEnumB.Breakout.JobClass
            lo_RowData.IdJ2 = lo_PyJb.IdJ2
            lo_RowData.J2Title = clsCoJob.GetTitle(lo_RowData.IdJ2, cEnum.JobType.JobClass)
            lo_RowData.Position(li_Loop) = clsCoJob.GetPosition(lo_RowData.IdJ2, cEnum.JobType.JobClass)
          Case cEnumB.Breakout.JobCategory
            lo_RowData.IdJ3 = lo_PyJb.IdJ3
            lo_RowData.J3Title = clsCoJob.GetTitle(lo_RowData.IdJ3, cEnum.JobType.JobCategory)
            lo_RowData.Position(li_Loop) = clsCoJob.GetPosition(lo_RowData.IdJ3, cEnum.JobType.JobCategory)
        End Select
        li_Loop += 1
      Next
      lo_RowData.SmItemAL = New ArrayList
      For Each lo_RpItem In go_RpController.RpItemAL
        lo_SmItem = New SmItemType
        lo_SmItem.IsInUse = False
        lo_SmItem.Family = lo_RpItem.Family
        lo_SmItem.IdItem = lo_RpItem.IdItem
        lo_SmItem.LinNumber = lo_RpItem.LinNumber
        lo_SmItem.ColNumber = lo_RpItem.ColNumber
        lo_RowData.SmItemAL.Add(lo_SmItem)
      Next
      UpdateRow(lo_RowData, ao_Py)
      'Add the row to the collection
      mo_RowDataAL.Add(lo_RowData)
    End If

  End Sub

  ''' <summary>
  ''' Adds one clsPy record's full amounts into each cell of the row, choosing the source list and
  ''' filter by the cell's Family and, for Ytd cells, by IdItem.
  ''' </summary>
  Private Shared Sub UpdateRow(ByRef au_RowData As RowDataType, ByRef ao_Py As clsPy)

    Dim li_Loop As Integer
    Dim lo_SmItem As SmItemType
    Dim lo_PyIncR As clsPyInc
    Dim lo_PyDedR As clsPyDed
    Dim lo_PyLvR As clsPyLv

    For li_Loop = 0 To au_RowData.SmItemAL.Count - 1

      ' SmItemType is a structure, so this is a copy. The change is stored back at the end of the
      ' loop.
      lo_SmItem = CType(au_RowData.SmItemAL.Item(li_Loop), SmItemType)
      Select Case lo_SmItem.Family

        Case cEnumB.RpItemFamily.PyInc

          ' Income cells take the Amount of only the first income whose IdCoInc equals the cell's
          ' IdItem.
          For Each lo_PyIncR In ao_Py.IncAL
            If lo_PyIncR.IdCoInc = lo_SmItem.IdItem Then
              lo_SmItem.Amount += lo_PyIncR.Amount
              Exit For
            End If
          Next

        Case cEnumB.RpItemFamily.PyIncH

          For Each lo_PyIncR In ao_Py.IncAL
            If lo_PyIncR.IdCoInc = lo_SmItem.IdItem Then
              lo_SmItem.Amount += lo_PyIncR.Hours
              Exit For
            End If
          Next

        ' Employee and employer deduction cells share this branch and add every deduction whose
        ' IdHook matches, not only the first.
        Case cEnumB.RpItemFamily.PyDedEe, cEnumB.RpItemFamily.PyDedEr

          For Each lo_PyDedR In ao_Py.DedAL
            If lo_PyDedR.IdHook = lo_SmItem.IdItem Then
              lo_SmItem.Amount += lo_PyDedR.Amount
            End If
          Next

        Case cEnumB.RpItemFamily.PyLvEarn

          For Each lo_PyLvR In ao_Py.LvAL
            ' Leave amounts count only when both the leave id and the UseEarn kind match.
            ' PyLvOffset below uses the Taken kind instead of Paid.
            If lo_PyLvR.IdCoLv = lo_SmItem.IdItem And lo_PyLvR.UseEarn = cEnum.LvUseEarn.Paid Then
              lo_SmItem.Amount += lo_PyLvR.Amount
            End If
          Next

        Case cEnumB.RpItemFamily.PyLvOffset

          For Each lo_PyLvR In ao_Py.LvAL
            If lo_PyLvR.IdCoLv = lo_SmItem.IdItem And lo_PyLvR.UseEarn = cEnum.LvUseEarn.Taken Then
              lo_SmItem.Amount += lo_PyLvR.Amount
            End If
          Next

        ' Ytd cells are summary items. IdItem selects which summary to compute from the record's
        ' lists.
        Case cEnumB.RpItemFamily.Ytd
          Select Case lo_SmItem.IdItem

            Case cEnumB.YtdItem.Earnings
              For Each lo_PyIncR In ao_Py.IncAL
                lo_SmItem.Amount += lo_PyIncR.Amount
              Next
            Case cEnumB.YtdItem.Gross
              For Each lo_PyIncR In ao_Py.IncAL
                ' Adds every income except those whose ReportCode has all Fringe bits set.
                If (lo_PyIncR.ReportCode And cEnumB.PyIncRc.Fringe) <> cEnumB.PyIncRc.Fringe Then
                  lo_SmItem.Amount += lo_PyIncR.Amount
                End If
              Next
            Case cEnumB.YtdItem.TaxGross
              For Each lo_PyIncR In ao_Py.IncAL
                ' Adds every income except those whose ReportCode has all Gross bits set.
                If (lo_PyIncR.ReportCode And cEnumB.PyIncRc.Gross) <> cEnumB.PyIncRc.Gross Then
                  lo_SmItem.Amount += lo_PyIncR.Amount
                End If
              Next
            Case cEnumB.YtdItem.Hrs_WH
              For Each lo_PyIncR In ao_Py.IncAL
                ' Hours are summed only for incomes with one of the two WageHour calculations.
                ' Flat and Piece hours go to their own cells.
                If lo_PyIncR.Calculation = cEnum.IncCalculation.WageHourRate Or lo_PyIncR.Calculation = cEnum.IncCalculation.WageHourSalary Then
                  lo_SmItem.Amount += lo_PyIncR.Hours
                End If
              Next
            Case cEnumB.YtdItem.Hrs_Flat
              For Each lo_PyIncR In ao_Py.IncAL
                If lo_PyIncR.Calculation = cEnum.IncCalculation.Flat Then
                  lo_SmItem.Amount += lo_PyIncR.Hours
                End If
              Next
            Case cEnumB.YtdItem.Hrs_Piece
              For Each lo_PyIncR In ao_Py.IncAL
                If lo_PyIncR.Calculation = cEnum.IncCalculation.Piece Then
                  lo_SmItem.Amount += lo_PyIncR.Hours
                End If
              Next
            Case cEnumB.YtdItem.SSTaxGross
              For Each lo_PyDedR In ao_Py.DedAL
                ' Sums deductions by their TaxDed classification only, with no check on payer.
                If lo_PyDedR.TaxDed = cEnum.TaxDed.ER Then
                  lo_SmItem.Amount += lo_PyDedR.Amount
                End If
              Next
            Case cEnumB.YtdItem.MedTaxGross
              For Each lo_PyDedR In ao_Py.DedAL
                If lo_PyDedR.TaxDed = cEnum.TaxDed.AlwaysTax Then
                  lo_SmItem.Amount += lo_PyDedR.Amount
                End If
              Next
            Case cEnumB.YtdItem.Deductions
              For Each lo_PyDedR In ao_Py.DedAL
                lo_SmItem.Amount += lo_PyDedR.Amount
              Next
            Case cEnumB.YtdItem.DedEr_AlwaysTax
              For Each lo_PyDedR In ao_Py.DedAL
                ' Narrows the ER TaxDed deductions to those paid by the Employee. DedAft_AlwaysTax
                ' below takes the Employer ones.
                If lo_PyDedR.TaxDed = cEnum.TaxDed.ER AndAlso lo_PyDedR.Payer = cEnum.DedPayer.Employee Then
                  lo_SmItem.Amount += lo_PyDedR.Amount
                End If
              Next
            Case cEnumB.YtdItem.DedAft_AlwaysTax
              For Each lo_PyDedR In ao_Py.DedAL
                If lo_PyDedR.TaxDed = cEnum.TaxDed.ER AndAlso lo_PyDedR.Payer = cEnum.DedPayer.Employer Then
                  lo_SmItem.Amount += lo_PyDedR.Amount
                End If
              Next
            Case cEnumB.YtdItem.NetPay
              ' Net pay comes from the record itself, not from a sum over its lists.
              lo_SmItem.Amount += ao_Py.NetPay
            Case cEnumB.YtdItem.LvPaid
              For Each lo_PyLvR In ao_Py.LvAL
                If lo_PyLvR.UseEarn = cEnum.LvUseEarn.Paid Then
                  lo_SmItem.Amount += lo_PyLvR.Amount
                End If
              Next
            Case cEnumB.YtdItem.LvTaken
              For Each lo_PyLvR In ao_Py.LvAL
                If lo_PyLvR.UseEarn = cEnum.LvUseEarn.Taken Then
                  lo_SmItem.Amount += lo_PyLvR.Amount
                End If
              Next
          End Select

      End Select

      ' Writes the modified cell copy back into the shared ArrayList. Without this step the added
      ' amounts would be lost.
      au_RowData.SmItemAL.Item(li_Loop) = lo_SmItem

    Next

  End Sub

  ''' <summary>
  ''' Splits a clsPy record that has several jobs across one row per job. Each job's own incomes go
  ''' in directly, and record-level deductions, leave and net pay are scaled by that job's share of
  ''' total income.
  ''' </summary>
  Private Shared Sub MultiJobSearch(ByVal ao_Py As clsPy)

    Dim ldec_TotalPyInc As Decimal = 0
    Dim lo_PyIncR As clsPyInc
    Dim li_JbLoop As Integer
    Dim lo_PyJb As clsPyJb
    Dim lb_Use As Boolean
    Dim lo_BreakoutR As clsRpBreakout
    Dim li_Loop As Integer
    Dim lo_SmItem As SmItemType
    Dim lo_RpItem As clsRpItem
    Dim lo_RowData As RowDataType

    'Calculate total amounts (gross) (used to prorate)
    For Each lo_PyIncR In ao_Py.IncAL
      ' Total income over the whole record is the denominator of each job's share in UpdateJobRow.
      ldec_TotalPyInc += lo_PyIncR.Amount
    Next

    'Loop through each pyjb row
    For li_JbLoop = 0 To ao_Py.JbAL.Count - 1
      ' Each job is matched or created separately, so one record can update several rows.
      lo_PyJb = CType(ao_Py.JbAL.Item(li_JbLoop), clsPyJb)

      'Search for a row with a breakout matching this one
      For Each lo_RowData In mo_RowDataAL

        ' lb_Use is reset for each candidate row. After the search it is False only if every row
        ' rejected this job or the list was empty.
        lb_Use = True
        For Each lo_BreakoutR In go_RpController.BreakoutAL
          Select Case lo_BreakoutR.Breakout
            Case cEnumB.Breakout.Employee : If ao_Py.IdEm <> lo_RowData.IdEmRc Then lb_Use = False : Exit For
            Case cEnumB.Breakout.Department : If ao_Py.IdDp <> lo_RowData.IdDp Then lb_Use = False : Exit For
            Case cEnumB.Breakout.JobCode : If lo_RowData.IdJ1 <> lo_PyJb.IdJ1 Then lb_Use = False : Exit For
            Case cEnumB.Breakout.JobClass : If lo_RowData.IdJ2 <> lo_PyJb.IdJ2 Then lb_Use = False : Exit For
            Case cEnumB.Breakout.JobCategory : If lo_RowData.IdJ3 <> lo_PyJb.IdJ3 Then lb_Use = False : Exit For
          End Select
        Next
        If lb_Use Then
          ' The match passes the record's total income so UpdateJobRow can compute this job's
          ' share.
          UpdateJobRow(lo_RowData, ao_Py, ldec_TotalPyInc, lo_PyJb)
          Exit For
        End If
      Next

      'Add a row if the payment not found in the existing rows
      If Not lb_Use Then
        ' A new row for this job, built from the job's own ids and titles at the job levels.
        lo_RowData = New RowDataType
        lo_RowData.IsTotal = False
        lo_RowData.Position = New Integer(4) {}
        li_Loop = 0
        For Each lo_BreakoutR In go_RpController.BreakoutAL
          Select Case lo_BreakoutR.Breakout
            Case cEnumB.Breakout.Department
              lo_RowData.IdDp = ao_Py.IdDp
              lo_RowData.DpTitle = clsCoJob.GetTitle(ao_Py.IdDp, cEnum.JobType.Department)
              lo_RowData.Position(li_Loop) = clsCoJob.GetPosition(lo_RowData.IdDp, cEnum.JobType.Department)
            Case cEnumB.Breakout.Employee
              lo_RowData.IdEmRc = ao_Py.IdEm
              lo_RowData.Name = clsEm.GetName(ao_Py.IdEm, go_Company.NameFormat)
              lo_RowData.Position(li_Loop) = clsEm.GetPosition(lo_RowData.IdEmRc)
            Case cEnumB.Breakout.JobCode
              lo_RowData.IdJ1 = lo_PyJb.IdJ1
              lo_RowData.J1Title = clsCoJob.GetTitle(lo_RowData.IdJ1, cEnum.JobType.JobCode)
              lo_RowData.Position(li_Loop) = clsCoJob.GetPosition(lo_RowData.IdJ1, cEnum.JobType.JobCode)
            Case cEnumB.Breakout.JobClass
              lo_RowData.IdJ2 = lo_PyJb.IdJ2
              lo_RowData.J2Title = clsCoJob.GetTitle(lo_RowData.IdJ2, cEnum.JobType.JobClass)
              lo_RowData.Position(li_Loop) = clsCoJob.GetPosition(lo_RowData.IdJ2, cEnum.JobType.JobClass)
            Case cEnumB.Breakout.JobCategory
              lo_RowData.IdJ3 = lo_PyJb.IdJ3
              lo_RowData.J3Title = clsCoJob.GetTitle(lo_RowData.IdJ3, cEnum.JobType.JobCategory)
              lo_RowData.Position(li_Loop) = clsCoJob.GetPosition(lo_RowData.IdJ3, cEnum.JobType.JobCategory)
          End Select
          li_Loop += 1
        Next
        lo_RowData.SmItemAL = New ArrayList
        For Each lo_RpItem In go_RpController.RpItemAL
          lo_SmItem = New SmItemType
          lo_SmItem.IsInUse = False
          lo_SmItem.Family = lo_RpItem.Family
          lo_SmItem.IdItem = lo_RpItem.IdItem
          lo_SmItem.LinNumber = lo_RpItem.LinNumber
          lo_SmItem.ColNumber = lo_RpItem.ColNumber
          lo_RowData.SmItemAL.Add(lo_SmItem)
        Next
        ' Filled with this job's amounts before being added, for the same structure-copy reason as
        ' in NoJobSearch.
        UpdateJobRow(lo_RowData, ao_Py, ldec_TotalPyInc, lo_PyJb)
        'Add the row to the collection
        mo_RowDataAL.Add(lo_RowData)
      End If

    Next

  End Sub

  ''' <summary>
  ''' Adds one job's portion of a clsPy record into a row. Income and hours come from the job's own
  ''' income list, and record-level amounts are multiplied by the job's share and rounded.
  ''' </summary>
  Private Shared Sub UpdateJobRow(ByRef au_RowData As RowDataType, ByRef ao_Py As clsPy, ByVal ac_TotalPyInc As Decimal, ByVal ao_PyJb As clsPyJb)

    Dim li_Loop As Integer
    Dim ldec_Prorate As Decimal
    Dim ldec_JbVar As Decimal = 0
    Dim lo_SmItem As SmItemType
    Dim lo_PyJbIncR As clsPyJbInc
    Dim lo_PyDedR As clsPyDed
    Dim lo_PyLvR As clsPyLv

    For Each lo_PyJbIncR In ao_PyJb.JbIncAL
      ' Sums this job's income amounts to give the numerator of the share.
      ldec_JbVar += lo_PyJbIncR.Amount
    Next

    ' When the record's total income is 0 the share is 0. This avoids division by zero and means
    ' prorated amounts add nothing.
    If ac_TotalPyInc = 0 Then
      ldec_Prorate = 0
    Else
      ' For example, job income 250 against total income 1000 gives 0.25, so a deduction of 80
      ' adds 20 to this row.
      ldec_Prorate = ldec_JbVar / ac_TotalPyInc
    End If

    For li_Loop = 0 To au_RowData.SmItemAL.Count - 1

      lo_SmItem = CType(au_RowData.SmItemAL.Item(li_Loop), SmItemType)
      Select Case lo_SmItem.Family

        Case cEnumB.RpItemFamily.PyInc

          ' Job income cells use the job's own figures directly, so they need no proration.
          For Each lo_PyJbIncR In ao_PyJb.JbIncAL
            If lo_PyJbIncR.IdCoInc = lo_SmItem.IdItem Then
              lo_SmItem.Amount += lo_PyJbIncR.Amount
              Exit For
            End If
          Next

        Case cEnumB.RpItemFamily.PyIncH

          For Each lo_PyJbIncR In ao_PyJb.JbIncAL
            If lo_PyJbIncR.IdCoInc = lo_SmItem.IdItem Then
              lo_SmItem.Amount += lo_PyJbIncR.Hours
              Exit For
            End If
          Next

        Case cEnumB.RpItemFamily.PyDedEe, cEnumB.RpItemFamily.PyDedEr

          For Each lo_PyDedR In ao_Py.DedAL
            If lo_PyDedR.IdHook = lo_SmItem.IdItem Then
              ' Each deduction is rounded separately with cGen.Round in Normal mode after scaling.
              ' The job rows of one record may therefore not add back exactly to the unsplit
              ' amount.
              lo_SmItem.Amount += cGen.Round(lo_PyDedR.Amount * ldec_Prorate, cEnum.Round.Normal)
            End If
          Next

        Case cEnumB.RpItemFamily.PyLvEarn

          For Each lo_PyLvR In ao_Py.LvAL
            If lo_PyLvR.IdCoLv = lo_SmItem.IdItem And lo_PyLvR.UseEarn = cEnum.LvUseEarn.Paid Then
              lo_SmItem.Amount += cGen.Round(lo_PyLvR.Amount * ldec_Prorate, cEnum.Round.Normal)
            End If
          Next

        Case cEnumB.RpItemFamily.PyLvOffset

          For Each lo_PyLvR In ao_Py.LvAL
            If lo_PyLvR.IdCoLv = lo_SmItem.IdItem And lo_PyLvR.UseEarn = cEnum.LvUseEarn.Taken Then
              lo_SmItem.Amount += cGen.Round(lo_PyLvR.Amount * ldec_Prorate, cEnum.Round.Normal)
            End If
          Next

        Case cEnumB.RpItemFamily.Ytd
          Select Case lo_SmItem.IdItem

            Case cEnumB.YtdItem.Earnings
              For Each lo_PyJbIncR In ao_PyJb.JbIncAL
                lo_SmItem.Amount += lo_PyJbIncR.Amount
              Next
            Case cEnumB.YtdItem.Gross
              For Each lo_PyJbIncR In ao_PyJb.JbIncAL
                If (lo_PyJbIncR.ReportCode And cEnumB.PyIncRc.Fringe) <> cEnumB.PyIncRc.Fringe Then
                  lo_SmItem.Amount += lo_PyJbIncR.Amount
                End If
              Next
            Case cEnumB.YtdItem.TaxGross
              For Each lo_PyJbIncR In ao_PyJb.JbIncAL
                If (lo_PyJbIncR.ReportCode And cEnumB.PyIncRc.Gross) <> cEnumB.PyIncRc.Gross Then
                  lo_SmItem.Amount += lo_PyJbIncR.Amount
                End If
              Next
            Case cEnumB.YtdItem.Hrs_WH
              For Each lo_PyJbIncR In ao_PyJb.JbIncAL
                If lo_PyJbIncR.Calculation = cEnum.IncCalculation.WageHourRate Or lo_PyJbIncR.Calculation = cEnum.IncCalculation.WageHourSalary Then
                  lo_SmItem.Amount += lo_PyJbIncR.Hours
                End If
              Next
            Case cEnumB.YtdItem.Hrs_Flat
              For Each lo_PyJbIncR In ao_PyJb.JbIncAL
                If lo_PyJbIncR.Calculation = cEnum.IncCalculation.Flat Then
                  lo_SmItem.Amount += lo_PyJbIncR.Hours
                End If
              Next
            Case cEnumB.YtdItem.Hrs_Piece
              For Each lo_PyJbIncR In ao_PyJb.JbIncAL
                If lo_PyJbIncR.Calculation = cEnum.IncCalculation.Piece Then
                  lo_SmItem.Amount += lo_PyJbIncR.Hours
                End If
              Next
            Case cEnumB.YtdItem.SSTaxGross
              For Each lo_PyDedR In ao_Py.DedAL
                If lo_PyDedR.TaxDed = cEnum.TaxDed.ER Then
                  lo_SmItem.Amount += cGen.Round(lo_PyDedR.Amount * ldec_Prorate, cEnum.Round.Normal)
                End If
              Next
            Case cEnumB.YtdItem.MedTaxGross
              For Each lo_PyDedR In ao_Py.DedAL
                If lo_PyDedR.TaxDed = cEnum.TaxDed.AlwaysTax Then
                  lo_SmItem.Amount += cGen.Round(lo_PyDedR.Amount * ldec_Prorate, cEnum.Round.Normal)
                End If
              Next
            Case cEnumB.YtdItem.Deductions
              For Each lo_PyDedR In ao_Py.DedAL
                lo_SmItem.Amount += cGen.Round(lo_PyDedR.Amount * ldec_Prorate, cEnum.Round.Normal)
              Next
            Case cEnumB.YtdItem.DedEr_AlwaysTax
              For Each lo_PyDedR In ao_Py.DedAL
                If lo_PyDedR.TaxDed = cEnum.TaxDed.ER AndAlso lo_PyDedR.Payer = cEnum.DedPayer.Employee Then
                  lo_SmItem.Amount += cGen.Round(lo_PyDedR.Amount * ldec_Prorate, cEnum.Round.Normal)
                End If
              Next
            Case cEnumB.YtdItem.DedAft_AlwaysTax
              For Each lo_PyDedR In ao_Py.DedAL
                If lo_PyDedR.TaxDed = cEnum.TaxDed.ER AndAlso lo_PyDedR.Payer = cEnum.DedPayer.Employer Then
                  lo_SmItem.Amount += cGen.Round(lo_PyDedR.Amount * ldec_Prorate, cEnum.Round.Normal)
                End If
              Next
            Case cEnumB.YtdItem.NetPay
              ' Net pay is scaled by the same share as the deductions.
              lo_SmItem.Amount += cGen.Round(ao_Py.NetPay * ldec_Prorate, cEnum.Round.Normal)
            Case cEnumB.YtdItem.LvPaid
              For Each lo_PyLvR In ao_Py.LvAL
                If lo_PyLvR.UseEarn = cEnum.LvUseEarn.Paid Then
                  lo_SmItem.Amount += cGen.Round(lo_PyLvR.Amount * ldec_Prorate, cEnum.Round.Normal)
                End If
              Next
            Case cEnumB.YtdItem.LvTaken
              For Each lo_PyLvR In ao_Py.LvAL
                If lo_PyLvR.UseEarn = cEnum.LvUseEarn.Taken Then
                  lo_SmItem.Amount += cGen.Round(lo_PyLvR.Amount * ldec_Prorate, cEnum.Round.Normal)
                End If
              Next
          End Select

      End Select

      ' Stores the updated cell copy back into the row's shared list.
      au_RowData.SmItemAL.Item(li_Loop) = lo_SmItem

    Next

  End Sub

#Region " Generate (Pa) "
  ''' <summary>
  ''' Builds the same kind of report from clsPa records, using the Recipient breakout and the
  ''' PaCmp/PaTax item families. It follows the same flow as Generate: permission check, query,
  ''' per-record job dispatch, sort, then totals or subtotals.
  ''' </summary>
  Public Shared Sub Generate_1099()

    ' Two permissions are checked in turn, UseForms1099 and then Checks. Failing either flags the
    ' report for the no-permission page.
    If Not go_Permissions.Checked(cEnumB.UserPermission.UseForms1099) Then
      go_RpController.EnableFileButton = False
      go_RpController.PermissionOK = False
      Exit Sub
    Else
      go_RpController.PermissionOK = True
    End If

    ms_RpTitle = go_RpController.Title
    mi_LineCount = 0
    If Not go_Permissions.Checked(cEnumB.UserPermission.Checks) Then
      go_RpController.EnableFileButton = False
      go_RpController.PermissionOK = False
      ' On the second failed check the row list is also reset, so no rows from an earlier report
      ' remain.
      mo_RowDataAL = New ArrayList
      Exit Sub
    Else
      go_RpController.PermissionOK = True
    End If
    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

    Dim lb_IncludeJobs As Boolean
    Dim ldt_Py As DataTable
    Dim loDA As OleDb.OleDbDataAdapter
    Dim lo_PyCmd As OleDb.OleDbCommand
    Dim lo_Pa As clsPa
    Dim lo_PyR As DataRow
    Dim lo_Breakout As cEnumB.Breakout
    Dim lo_BreakoutR As clsRpBreakout
    Dim li_Counter As Integer
    Dim ldec_Total(36) As Decimal
    Dim lo_RowData As RowDataType
    Dim lo_SmItem As SmItemType

    'Determine the sort
    go_RpController.FillRpItems(True)
    ' Items and breakouts are filled first because each new row takes its cells and identity from
    ' them.
    go_RpController.FillBreakout()
    mo_RowDataAL = New ArrayList

    If go_RpController.BreakoutAL.Count = 0 Then
      lo_RowData = New RowDataType
      lo_RowData.IsTotal = True
      lo_RowData.SmItemAL = New ArrayList
      mo_RowDataAL.Add(lo_RowData)
      System.Windows.Forms.Cursor.Current = Cursors.Default
      Return
    Else
      lo_Breakout = CType(go_RpController.BreakoutAL.Item(0), clsRpBreakout).Breakout
    End If

    'Check for jobs (only need to include in the most detailed level of job break)
    lb_IncludeJobs = False
    For Each lo_BreakoutR In go_RpController.BreakoutAL
      Select Case lo_BreakoutR.Breakout
        Case cEnumB.Breakout.JobCode, cEnumB.Breakout.JobClass, cEnumB.Breakout.JobCategory
          lb_IncludeJobs = True
          Exit For
      End Select
    Next

    lo_PyCmd = New OleDb.OleDbCommand
    lo_PyCmd.Connection = go_Company.Connection
    ' Same date-range and Status 1 filter as Generate, applied to the aPa table. The two
    ' positional parameters must keep this order.
    lo_PyCmd.CommandText = "SELECT Id FROM aPa WHERE aPa.Status = 1" _
          & " AND PayDate BETWEEN ? AND ? "
    lo_PyCmd.Parameters.Add("@DateStart", OleDb.OleDbType.Date).Value = go_RpController.DateStart
    lo_PyCmd.Parameters.Add("@DateEnd", OleDb.OleDbType.Date).Value = go_RpController.DateEnd
    loDA = New OleDb.OleDbDataAdapter
    loDA.SelectCommand = lo_PyCmd
    ldt_Py = New DataTable
    loDA.Fill(ldt_Py)
    modMain.fMain.ProgressStart("Generating Report", ldt_Py.Rows.Count)
    li_Counter = 0

    For Each lo_PyR In ldt_Py.Rows

      li_Counter += 1
      modMain.fMain.ProgressUpdate(li_Counter, "")
      ' Each id is loaded into a clsPa object whose CmpAL, TaxAL and JbAL lists feed the _1099
      ' update methods.
      lo_Pa = New clsPa(CType(lo_PyR.Item("Id"), Integer), False)

      ' Uses the same job-count dispatch as Generate, with the _1099 matchers.
      If lb_IncludeJobs Then
        If lo_Pa.PayByJob Then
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
        End If
      Else
        NoJobSearch_1099(lo_Pa)
      End If

    Next

    ' Sorting by Position groups rows by the first breakout before totals are computed.
    mo_RowDataAL.Sort()
    ' The progress display ends here, before the totals pass rather than after it.
    modMain.fMain.ProgressEnd()

    ' Cumulative Report
    If go_RpController.MiscIntA = 0 Then

      ' Cumulative mode is chosen here by MiscIntA alone. The row that RowTotal builds is still
      ' marked total or subtotal according to MiscIntB.
      For Each lo_RowData In mo_RowDataAL
        For li_Counter = 0 To lo_RowData.SmItemAL.Count - 1
          lo_SmItem = lo_RowData.SmItemAL(li_Counter)
          ldec_Total(li_Counter) += lo_SmItem.Amount
        Next
      Next
      mo_RowDataAL.Add(RowTotal(ldec_Total))
      System.Windows.Forms.Cursor.Current = Cursors.Default

    Else ' Grouped Report

      Dim lo_GroupedRowDataAL As New ArrayList
      Dim li_GroupedBreakoutN As Integer = 0
      Dim li_BreakoutN As Integer

      ' Grouped mode inserts a subtotal whenever the first breakout's id changes, as in Generate.
      For Each lo_RowData In mo_RowDataAL
        Select Case lo_Breakout
          Case cEnumB.Breakout.Department : li_BreakoutN = lo_RowData.IdDp
          ' On this path IdEmRc holds the recipient id.
          Case cEnumB.Breakout.Recipient : li_BreakoutN = lo_RowData.IdEmRc
          Case cEnumB.Breakout.JobCode : li_BreakoutN = lo_RowData.IdJ1
          Case cEnumB.Breakout.JobClass : li_BreakoutN = lo_RowData.IdJ2
          Case cEnumB.Breakout.JobCategory : li_BreakoutN = lo_RowData.IdJ3
        End Select
        If li_BreakoutN <> li_GroupedBreakoutN Then
          'New break, add a total row to the array_list
          If li_GroupedBreakoutN <> 0 Then
            lo_GroupedRowDataAL.Add(RowTotal(ldec_Total))
          End If
          System.Array.Clear(ldec_Total, 0, 36) 'Clear last totals
          li_GroupedBreakoutN = li_BreakoutN
        End If
        lo_GroupedRowDataAL.Add(lo_RowData)
        For li_Counter = 0 To lo_RowData.SmItemAL.Count - 1
          lo_SmItem = lo_RowData.SmItemAL(li_Counter)
          ldec_Total(li_Counter) += lo_SmItem.Amount
        Next
      Next
      lo_GroupedRowDataAL.Add(RowTotal(ldec_Total))
      mo_RowDataAL = lo_GroupedRowDataAL
      System.Windows.Forms.Cursor.Current = Cursors.Default

    End If

  End Sub

  ''' <summary>
  ''' Adds a clsPa record without job detail to the matching row or a new row. At job levels it
  ''' matches the row with job id 1, as in NoJobSearch.
  ''' </summary>
  Private Shared Sub NoJobSearch_1099(ByVal ao_Pa As clsPa)

    Dim lb_Use As Boolean
    Dim lo_BreakoutR As clsRpBreakout
    Dim li_Loop As Integer
    Dim lo_SmItem As SmItemType
    Dim lo_RpItem As clsRpItem
    Dim lo_RowData As RowDataType

    For Each lo_RowData In mo_RowDataAL
      lb_Use = True
      For Each lo_BreakoutR In go_RpController.BreakoutAL
        Select Case lo_BreakoutR.Breakout
          ' Recipient breakouts compare the record's IdRc with the row's IdEmRc.
          Case cEnumB.Breakout.Recipient : If ao_Pa.IdRc <> lo_RowData.IdEmRc Then lb_Use = False : Exit For
          Case cEnumB.Breakout.Department : If ao_Pa.IdDp <> lo_RowData.IdDp Then lb_Use = False : Exit For
          Case cEnumB.Breakout.JobCode : If lo_RowData.IdJ1 <> 1 Then lb_Use = False : Exit For
          Case cEnumB.Breakout.JobClass : If lo_RowData.IdJ2 <> 1 Then lb_Use = False : Exit For
          Case cEnumB.Breakout.JobCategory : If lo_RowData.IdJ3 <> 1 Then lb_Use = False : Exit For
        End Select
      Next
      If lb_Use Then
        UpdateRow_1099(lo_RowData, ao_Pa)
        Exit For
      End If
    Next

    'Add a row if the payment not found in the existing rows
    If Not lb_Use Then
      lo_RowData = New RowDataType
      lo_RowData.IsTotal = False
      lo_RowData.Position = New Integer(4) {}
      li_Loop = 0
      For Each lo_BreakoutR In go_RpController.BreakoutAL
        Select Case lo_BreakoutR.Breakout
          Case cEnumB.Breakout.Department
            lo_RowData.IdDp = ao_Pa.IdDp
            lo_RowData.DpTitle = clsCoJob.GetTitle(ao_Pa.IdDp, cEnum.JobType.Department)
            lo_RowData.Position(li_Loop) = clsCoJob.GetPosition(lo_RowData.IdDp, cEnum.JobType.Department)
          Case cEnumB.Breakout.Recipient
            ' The recipient's name and position come from clsRc instead of clsEm.
            lo_RowData.IdEmRc = ao_Pa.IdRc
            lo_RowData.Name = clsRc.GetName(ao_Pa.IdRc, go_Company.NameFormat)
            lo_RowData.Position(li_Loop) = clsRc.GetPosition(lo_RowData.IdEmRc)
          Case cEnumB.Breakout.JobCode
            lo_RowData.IdJ1 = 1 '<No Job>
            lo_RowData.J1Title = "<No Job Code>"
            lo_RowData.Position(li_Loop) = -1
          Case cEnumB.Breakout.JobClass
            lo_RowData.IdJ2 = 1
            lo_RowData.J2Title = "<No Job Class>"
            lo_RowData.Position(li_Loop) = -1
          Case cEnumB.Breakout.JobCategory
            lo_RowData.IdJ3 = 1
            lo_RowData.J3Title = "<No Job Category>"
            lo_RowData.Position(li_Loop) = -1
        End Select
        li_Loop += 1
      Next
      lo_RowData.SmItemAL = New ArrayList
      For Each lo_RpItem In go_RpController.RpItemAL
        lo_SmItem = New SmItemType
        lo_SmItem.IsInUse = False
        lo_SmItem.Family = lo_RpItem.Family
        lo_SmItem.IdItem = lo_RpItem.IdItem
        lo_SmItem.LinNumber = lo_RpItem.LinNumber
        lo_SmItem.ColNumber = lo_RpItem.ColNumber
        lo_RowData.SmItemAL.Add(lo_SmItem)
      Next
      UpdateRow_1099(lo_RowData, ao_Pa)
      'Add the row to the collection
      mo_RowDataAL.Add(lo_RowData)
    End If

  End Sub

  ''' <summary>
  ''' Handles a clsPa record with exactly one job, using that job's ids for the job-level match and
  ''' for the titles of a new row.
  ''' </summary>
  Private Shared Sub OneJobSearch_1099(ByVal ao_Pa As clsPa)

    Dim lo_PaJb As clsPaJb = CType(ao_Pa.JbAL.Item(0), clsPaJb)
    Dim lb_Use As Boolean
    Dim lo_BreakoutR As clsRpBreakout
    Dim li_Loop As Integer
    Dim lo_SmItem As SmItemType
    Dim lo_RpItem As clsRpItem
    Dim lo_RowData As RowDataType

    For Each lo_RowData In mo_RowDataAL
      lb_Use = True
      For Each lo_BreakoutR In go_RpController.BreakoutAL
        Select Case lo_BreakoutR.Breakout
          Case cEnumB.Breakout.Recipient : If ao_Pa.IdRc <> lo_RowData.IdEmRc Then lb_Use = False : Exit For
          Case cEnumB.Breakout.Department : If ao_Pa.IdDp <> lo_RowData.IdDp Then lb_Use = False : Exit For
          Case cEnumB.Breakout.JobCode : If lo_RowData.IdJ1 <> lo_PaJb.IdJ1 Then lb_Use = False : Exit For
          Case cEnumB.Breakout.JobClass : If lo_RowData.IdJ2 <> lo_PaJb.IdJ2 Then lb_Use = False : Exit For
          Case cEnumB.Breakout.JobCategory : If lo_RowData.IdJ3 <> lo_PaJb.IdJ3 Then lb_Use = False : Exit For
        End Select
      Next
      If lb_Use Then
        UpdateRow_1099(lo_RowData, ao_Pa)
        Exit For
      End If
    Next

    'Add a row if the payment not found in the existing rows
    If Not lb_Use Then
      lo_RowData = New RowDataType
      lo_RowData.IsTotal = False
      lo_RowData.Position = New Integer(4) {}
      li_Loop = 0
      For Each lo_BreakoutR In go_RpController.BreakoutAL
        Select Case lo_BreakoutR.Breakout
          Case cEnumB.Breakout.Department
            lo_RowData.IdDp = ao_Pa.IdDp
            lo_RowData.DpTitle = clsCoJob.GetTitle(ao_Pa.IdDp, cEnum.JobType.Department)
            lo_RowData.Position(li_Loop) = clsCoJob.GetPosition(lo_RowData.IdDp, cEnum.JobType.Department)
          Case cEnumB.Breakout.Recipient
            lo_RowData.IdEmRc = ao_Pa.IdRc
            lo_RowData.Name = clsRc.GetName(ao_Pa.IdRc, go_Company.NameFormat)
            lo_RowData.Position(li_Loop) = clsRc.GetPosition(lo_RowData.IdEmRc)
          Case cEnumB.Breakout.JobCode
            lo_RowData.IdJ1 = lo_PaJb.IdJ1
            lo_RowData.J1Title = clsCoJob.GetTitle(lo_RowData.IdJ1, cEnum.JobType.JobCode)
            lo_RowData.Position(li_Loop) = clsCoJob.GetPosition(lo_RowData.IdJ1, cEnum.JobType.JobCode)
          Case cEnumB.Breakout.JobClass
            lo_RowData.IdJ2 = lo_PaJb.IdJ2
            lo_RowData.J2Title = clsCoJob.GetTitle(lo_RowData.IdJ2, cEnum.JobType.JobClass)
            lo_RowData.Position(li_Loop) = clsCoJob.GetPosition(lo_RowData.IdJ2, cEnum.JobType.JobClass)
          Case cEnumB.Breakout.JobCategory
            lo_RowData.IdJ3 = lo_PaJb.IdJ3
            lo_RowData.J3Title = clsCoJob.GetTitle(lo_RowData.IdJ3, cEnum.JobType.JobCategory)
            lo_RowData.Position(li_Loop) = clsCoJob.GetPosition(lo_RowData.IdJ3, cEnum.JobType.JobCategory)
        End Select
        li_Loop += 1
      Next
      lo_RowData.SmItemAL = New ArrayList
      For Each lo_RpItem In go_RpController.RpItemAL
        lo_SmItem = New SmItemType
        lo_SmItem.IsInUse = False
        lo_SmItem.Family = lo_RpItem.Family
        lo_SmItem.IdItem = lo_RpItem.IdItem
        lo_SmItem.LinNumber = lo_RpItem.LinNumber
        lo_SmItem.ColNumber = lo_RpItem.ColNumber
        lo_RowData.SmItemAL.Add(lo_SmItem)
      Next
      UpdateRow_1099(lo_RowData, ao_Pa)
      'Add the row to the collection
      mo_RowDataAL.Add(lo_RowData)
    End If

  End Sub

  ''' <summary>
  ''' Adds one clsPa record's full amounts into each cell, choosing among CmpAL and TaxAL by the
  ''' cell's Family and, for Ytd cells, by IdItem.
  ''' </summary>
  Private Shared Sub UpdateRow_1099(ByRef au_RowData As RowDataType, ByRef ao_Pa As clsPa)

    Dim li_Loop As Integer
    Dim lo_SmItem As SmItemType
    Dim lo_PaCmpR As clsPaCmp
    Dim lo_PaTaxR As clsPaTax

    For li_Loop = 0 To au_RowData.SmItemAL.Count - 1

      lo_SmItem = CType(au_RowData.SmItemAL.Item(li_Loop), SmItemType)
      Select Case lo_SmItem.Family

        Case cEnumB.RpItemFamily.PaCmp

          ' Takes only the first component whose IdCoCmp matches the cell's IdItem. PaCmpH below
          ' takes that component's hours instead.
          For Each lo_PaCmpR In ao_Pa.CmpAL
            If lo_PaCmpR.IdCoCmp = lo_SmItem.IdItem Then
              lo_SmItem.Amount += lo_PaCmpR.Amount
              Exit For
            End If
          Next

        Case cEnumB.RpItemFamily.PaCmpH

          For Each lo_PaCmpR In ao_Pa.CmpAL
            If lo_PaCmpR.IdCoCmp = lo_SmItem.IdItem Then
              lo_SmItem.Amount += lo_PaCmpR.Hours
              Exit For
            End If
          Next

        ' Box cells hold a box number in IdItem and add every component and every tax entry whose
        ' Box matches.
        Case cEnumB.RpItemFamily.PaBox

          For Each lo_PaCmpR In ao_Pa.CmpAL
            If lo_PaCmpR.Box = lo_SmItem.IdItem Then
              lo_SmItem.Amount += lo_PaCmpR.Amount
            End If
          Next
          For Each lo_PaTaxR In ao_Pa.TaxAL
            If lo_PaTaxR.Box = lo_SmItem.IdItem Then
              lo_SmItem.Amount += lo_PaTaxR.Amount
            End If
          Next

        ' Both tax families add every tax entry whose IdHook matches the cell.
        Case cEnumB.RpItemFamily.PaTaxEe, cEnumB.RpItemFamily.PaTaxEr

          For Each lo_PaTaxR In ao_Pa.TaxAL
            If lo_PaTaxR.IdHook = lo_SmItem.IdItem Then
              lo_SmItem.Amount += lo_PaTaxR.Amount
            End If
          Next

        Case cEnumB.RpItemFamily.Ytd

          Select Case lo_SmItem.IdItem

            ' Adds all component amounts regardless of form type.
            Case cEnumB.YtdItem.Nonemployee_Comp
              For Each lo_PaCmpR In ao_Pa.CmpAL
                lo_SmItem.Amount += lo_PaCmpR.Amount
              Next
            Case cEnumB.YtdItem.Contractor_Comp
              ' These summary cells count the components only when FormType equals the form type
              ' paired with that cell. Otherwise they add nothing for this record.
              If ao_Pa.FormType = cEnum.Form1099Type.Form1099M Then
                For Each lo_PaCmpR In ao_Pa.CmpAL
                  lo_SmItem.Amount += lo_PaCmpR.Amount
                Next
              End If
            Case cEnumB.YtdItem.OtherIncome
              If ao_Pa.FormType = cEnum.Form1099Type.Form1099MISC Then
                For Each lo_PaCmpR In ao_Pa.CmpAL
                  lo_SmItem.Amount += lo_PaCmpR.Amount
                Next
              End If
            Case cEnumB.YtdItem.Federal_Withheld
              If ao_Pa.FormType = cEnum.Form1099Type.Form1099DivINT Then
                For Each lo_PaCmpR In ao_Pa.CmpAL
                  lo_SmItem.Amount += lo_PaCmpR.Amount
                Next
              End If
            Case cEnumB.YtdItem.MedCompSelfEmp
              If ao_Pa.FormType = cEnum.Form1099Type.Form1099NEC Then
                For Each lo_PaCmpR In ao_Pa.CmpAL
                  lo_SmItem.Amount += lo_PaCmpR.Amount
                Next
              End If
            ' The hour summaries reuse the Hrs_ item ids but filter components by CmpCalculation.
            Case cEnumB.YtdItem.Hrs_WH
              For Each lo_PaCmpR In ao_Pa.CmpAL
                If lo_PaCmpR.Calculation = cEnum.CmpCalculation.NonemployeeComp Then
                  lo_SmItem.Amount += lo_PaCmpR.Hours
                End If
              Next
            Case cEnumB.YtdItem.Hrs_Flat
              For Each lo_PaCmpR In ao_Pa.CmpAL
                If lo_PaCmpR.Calculation = cEnum.CmpCalculation.Contractor Then
                  lo_SmItem.Amount += lo_PaCmpR.Hours
                End If
              Next
            Case cEnumB.YtdItem.Hrs_Piece
              For Each lo_PaCmpR In ao_Pa.CmpAL
                If lo_PaCmpR.Calculation = cEnum.CmpCalculation.MedCompSelfEmp Then
                  lo_SmItem.Amount += lo_PaCmpR.Hours
                End If
              Next
            Case cEnumB.YtdItem.SSTaxGross
              For Each lo_PaTaxR In ao_Pa.TaxAL
                If lo_PaTaxR.TaxDed = cEnum.TaxDed.ER Then
                  lo_SmItem.Amount += lo_PaTaxR.Amount
                End If
              Next
            Case cEnumB.YtdItem.MedTaxGross
              For Each lo_PaTaxR In ao_Pa.TaxAL
                If lo_PaTaxR.TaxDed = cEnum.TaxDed.AlwaysTax Then
                  lo_SmItem.Amount += lo_PaTaxR.Amount
                End If
              Next
            Case cEnumB.YtdItem.Deductions
              For Each lo_PaTaxR In ao_Pa.TaxAL
                lo_SmItem.Amount += lo_PaTaxR.Amount
              Next
            Case cEnumB.YtdItem.NetPay
              lo_SmItem.Amount += ao_Pa.NetPay
          End Select

      End Select

      ' Stores the modified cell copy back into the row's shared list.
      au_RowData.SmItemAL(li_Loop) = lo_SmItem

    Next

  End Sub

  ''' <summary>
  ''' Splits a clsPa record with several jobs across job rows. Each job's share is its component
  ''' total divided by the record's component total.
  ''' </summary>
  Private Shared Sub MultiJobSearch_1099(ByVal ao_Pa As clsPa)

    Dim ldec_TotalPyInc As Decimal = 0
    Dim lo_PaCmp As clsPaCmp
    Dim li_JbLoop As Integer
    Dim lo_PaJb As clsPaJb
    Dim lb_Use As Boolean
    Dim lo_BreakoutR As clsRpBreakout
    Dim li_Loop As Integer
    Dim lo_SmItem As SmItemType
    Dim lo_RpItem As clsRpItem
    Dim lo_RowData As RowDataType

    'Calculate total amounts (gross) (used to prorate)
    For Each lo_PaCmp In ao_Pa.CmpAL
      ' Total component amount of the whole record is the denominator for each job's share.
      ldec_TotalPyInc += lo_PaCmp.Amount
    Next

    'Loop through each pyjb row
    For li_JbLoop = 0 To ao_Pa.JbAL.Count - 1
      lo_PaJb = CType(ao_Pa.JbAL.Item(li_JbLoop), clsPaJb)

      'Search for a row with a breakout matching this one
      For Each lo_RowData In mo_RowDataAL

        ' Reset for each candidate row, so a False value after the loop means no row matched this
        ' job.
        lb_Use = True
        For Each lo_BreakoutR In go_RpController.BreakoutAL
          Select Case lo_BreakoutR.Breakout
            Case cEnumB.Breakout.Recipient : If ao_Pa.IdRc <> lo_RowData.IdEmRc Then lb_Use = False : Exit For
            Case cEnumB.Breakout.Department : If ao_Pa.IdDp <> lo_RowData.IdDp Then lb_Use = False : Exit For
            Case cEnumB.Breakout.JobCode : If lo_RowData.IdJ1 <> lo_PaJb.IdJ1 Then lb_Use = False : Exit For
            Case cEnumB.Breakout.JobClass : If lo_RowData.IdJ2 <> lo_PaJb.IdJ2 Then lb_Use = False : Exit For
            Case cEnumB.Breakout.JobCategory : If lo_RowData.IdJ3 <> lo_PaJb.IdJ3 Then lb_Use = False : Exit For
          End Select
        Next
        If lb_Use Then
          UpdateJobRow_1099(lo_RowData, ao_Pa, ldec_TotalPyInc, lo_PaJb)
          Exit For
        End If
      Next

      'Add a row if the payment not found in the existing rows
      If Not lb_Use Then
        lo_RowData = New RowDataType
        lo_RowData.IsTotal = False
        lo_RowData.Position = New Integer(4) {}
        li_Loop = 0
        For Each lo_BreakoutR In go_RpController.BreakoutAL
          Select Case lo_BreakoutR.Breakout
            Case cEnumB.Breakout.Department
              lo_RowData.IdDp = ao_Pa.IdDp
              lo_RowData.DpTitle = clsCoJob.GetTitle(ao_Pa.IdDp, cEnum.JobType.Department)
              lo_RowData.Position(li_Loop) = clsCoJob.GetPosition(lo_RowData.IdDp, cEnum.JobType.Department)
            Case cEnumB.Breakout.Recipient
              lo_RowData.IdEmRc = ao_Pa.IdRc
              lo_RowData.Name = clsRc.GetName(ao_Pa.IdRc, go_Company.NameFormat)
              lo_RowData.Position(li_Loop) = clsRc.GetPosition(lo_RowData.IdEmRc)
            Case cEnumB.Breakout.JobCode
              lo_RowData.IdJ1 = lo_PaJb.IdJ1
              lo_RowData.J1Title = clsCoJob.GetTitle(lo_RowData.IdJ1, cEnum.JobType.JobCode)
              lo_RowData.Position(li_Loop) = clsCoJob.GetPosition(lo_RowData.IdJ1, cEnum.JobType.JobCode)
            Case cEnumB.Breakout.JobClass
              lo_RowData.IdJ2 = lo_PaJb.IdJ2
              lo_RowData.J2Title = clsCoJob.GetTitle(lo_RowData.IdJ2, cEnum.JobType.JobClass)
              lo_RowData.Position(li_Loop) = clsCoJob.GetPosition(lo_RowData.IdJ2, cEnum.JobType.JobClass)
            Case cEnumB.Breakout.JobCategory
              lo_RowData.IdJ3 = lo_PaJb.IdJ3
              lo_RowData.J3Title = clsCoJob.GetTitle(lo_RowData.IdJ3, cEnum.JobType.JobCategory)
              lo_RowData.Position(li_Loop) = clsCoJob.GetPosition(lo_RowData.IdJ3, cEnum.JobType.JobCategory)
          End Select
          li_Loop += 1
        Next
        lo_RowData.SmItemAL = New ArrayList
        For Each lo_RpItem In go_RpController.RpItemAL
          lo_SmItem = New SmItemType
          lo_SmItem.IsInUse = False
          lo_SmItem.Family = lo_RpItem.Family
          lo_SmItem.IdItem = lo_RpItem.IdItem
          lo_SmItem.LinNumber = lo_RpItem.LinNumber
          lo_SmItem.ColNumber = lo_RpItem.ColNumber
          lo_RowData.SmItemAL.Add(lo_SmItem)
        Next
        UpdateJobRow_1099(lo_RowData, ao_Pa, ldec_TotalPyInc, lo_PaJb)
        'Add the row to the collection
        mo_RowDataAL.Add(lo_RowData)
      End If

    Next

  End Sub

  ''' <summary>
  ''' Adds one job's portion of a clsPa record. The job's own components go in directly, and
  ''' record-level tax amounts and net pay are scaled by the job's share and rounded.
  ''' </summary>
  Private Shared Sub UpdateJobRow_1099(ByRef au_RowData As RowDataType, ByRef ao_Pa As clsPa, ByVal ac_TotalPaCmp As Decimal, ByVal ao_PaJb As clsPaJb)

    Dim li_Loop As Integer
    Dim ldec_Prorate As Decimal
    Dim ldec_JbVar As Decimal = 0

    Dim lo_SmItem As SmItemType
    Dim lo_PaTaxR As clsPaTax
    Dim lo_PaJbCmpR As clsPaJbCmp

    For Each lo_PaJbCmpR In ao_PaJb.JbCmpAL
      ldec_JbVar += lo_PaJbCmpR.Amount
    Next

    If ac_TotalPaCmp = 0 Then
      ldec_Prorate = 0
    Else
      ' For example, a job with components of 300 out of a record total of 1200 gets 0.25, so a
      ' tax of 40 adds 10.
      ldec_Prorate = ldec_JbVar / ac_TotalPaCmp
    End If

    For li_Loop = 0 To au_RowData.SmItemAL.Count - 1

      lo_SmItem = CType(au_RowData.SmItemAL.Item(li_Loop), SmItemType)
      Select Case lo_SmItem.Family

        Case cEnumB.RpItemFamily.PaCmp

          ' Job component cells take only the first matching component of this job.
          For Each lo_PaJbCmpR In ao_PaJb.JbCmpAL
            If lo_PaJbCmpR.IdCoCmp = lo_SmItem.IdItem Then
              lo_SmItem.Amount += lo_PaJbCmpR.Amount
              Exit For
            End If
          Next

        Case cEnumB.RpItemFamily.PaBox

          For Each lo_PaJbCmpR In ao_PaJb.JbCmpAL
            If lo_PaJbCmpR.Box = lo_SmItem.IdItem Then
              lo_SmItem.Amount += lo_PaJbCmpR.Amount
            End If
          Next
          ' Box cells add the job's matching components in full and the record's matching taxes
          ' scaled by the share.
          For Each lo_PaTaxR In ao_Pa.TaxAL
            If lo_PaTaxR.Box = lo_SmItem.IdItem Then
              lo_SmItem.Amount += cGen.Round(lo_PaTaxR.Amount * ldec_Prorate, cEnum.Round.Normal)
            End If
          Next

        Case cEnumB.RpItemFamily.PaCmpH

          For Each lo_PaJbCmpR In ao_PaJb.JbCmpAL
            If lo_PaJbCmpR.IdCoCmp = lo_SmItem.IdItem Then
              lo_SmItem.Amount += lo_PaJbCmpR.Hours
              Exit For
            End If
          Next

        Case cEnumB.RpItemFamily.PaTaxEe, cEnumB.RpItemFamily.PaTaxEr

          For Each lo_PaTaxR In ao_Pa.TaxAL
            If lo_PaTaxR.IdHook = lo_SmItem.IdItem Then
              lo_SmItem.Amount += cGen.Round(lo_PaTaxR.Amount * ldec_Prorate, cEnum.Round.Normal)
            End If
          Next

        Case cEnumB.RpItemFamily.Ytd

          Select Case lo_SmItem.IdItem

            Case cEnumB.YtdItem.Nonemployee_Comp
              For Each lo_PaJbCmpR In ao_PaJb.JbCmpAL
                lo_SmItem.Amount += lo_PaJbCmpR.Amount
              Next
            Case cEnumB.YtdItem.Contractor_Comp
              If ao_Pa.FormType = cEnum.Form1099Type.Form1099M Then
                For Each lo_PaJbCmpR In ao_PaJb.JbCmpAL
                  lo_SmItem.Amount += lo_PaJbCmpR.Amount
                Next
              End If
            Case cEnumB.YtdItem.OtherIncome
              If ao_Pa.FormType = cEnum.Form1099Type.Form1099MISC Then
                For Each lo_PaJbCmpR In ao_PaJb.JbCmpAL
                  lo_SmItem.Amount += lo_PaJbCmpR.Amount
                Next
              End If
            Case cEnumB.YtdItem.Federal_Withheld
              If ao_Pa.FormType = cEnum.Form1099Type.Form1099DivINT Then
                For Each lo_PaJbCmpR In ao_PaJb.JbCmpAL
                  lo_SmItem.Amount += lo_PaJbCmpR.Amount
                Next
              End If
            Case cEnumB.YtdItem.MedCompSelfEmp
              If ao_Pa.FormType = cEnum.Form1099Type.Form1099NEC Then
                For Each lo_PaJbCmpR In ao_PaJb.JbCmpAL
                  lo_SmItem.Amount += lo_PaJbCmpR.Amount
                Next
              End If
            Case cEnumB.YtdItem.Hrs_WH
              For Each lo_PaJbCmpR In ao_PaJb.JbCmpAL
                If lo_PaJbCmpR.Calculation = cEnum.CmpCalculation.NonemployeeComp Then
                  lo_SmItem.Amount += lo_PaJbCmpR.Hours
                End If
              Next
            Case cEnumB.YtdItem.Hrs_Flat
              For Each lo_PaJbCmpR In ao_PaJb.JbCmpAL
                If lo_PaJbCmpR.Calculation = cEnum.CmpCalculation.Contractor Then
                  lo_SmItem.Amount += lo_PaJbCmpR.Hours
                End If
              Next
            Case cEnumB.YtdItem.Hrs_Piece
              For Each lo_PaJbCmpR In ao_PaJb.JbCmpAL
                If lo_PaJbCmpR.Calculation = cEnum.CmpCalculation.MedCompSelfEmp Then
                  lo_SmItem.Amount += lo_PaJbCmpR.Hours
                End If
              Next
            Case cEnumB.YtdItem.SSTaxGross
              For Each lo_PaTaxR In ao_Pa.TaxAL
                If lo_PaTaxR.TaxDed = cEnum.TaxDed.ER Then
                  lo_SmItem.Amount += cGen.Round(lo_PaTaxR.Amount * ldec_Prorate, cEnum.Round.Normal)
                End If
              Next
            Case cEnumB.YtdItem.MedTaxGross
              For Each lo_PaTaxR In ao_Pa.TaxAL
                If lo_PaTaxR.TaxDed = cEnum.TaxDed.AlwaysTax Then
                  lo_SmItem.Amount += cGen.Round(lo_PaTaxR.Amount * ldec_Prorate, cEnum.Round.Normal)
                End If
              Next
            Case cEnumB.YtdItem.Deductions
              For Each lo_PaTaxR In ao_Pa.TaxAL
                lo_SmItem.Amount += cGen.Round(lo_PaTaxR.Amount * ldec_Prorate, cEnum.Round.Normal)
              Next
            Case cEnumB.YtdItem.NetPay
              lo_SmItem.Amount += cGen.Round(ao_Pa.NetPay * ldec_Prorate, cEnum.Round.Normal)

          End Select

      End Select

      ' Writes the updated cell copy back, as in the other update methods.
      au_RowData.SmItemAL(li_Loop) = lo_SmItem

    Next

  End Sub
#End Region

#Region " PrintPage "
  ''' <summary>
  ''' Draws one page of the generated rows. It continues from go_RpController.PrintIndex and sets
  ''' HasMorePages. It also supports a measuring pass that records each page's first row index in
  ''' FirstIndex.
  ''' </summary>
  Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)

    Dim lf_Y As Single
    Dim lf_X As Single
    Dim lf_Xa As Single
    Dim lf_Y0 As Single
    Dim li_LineHead As Integer
    Dim li_LineBody As Integer
    Dim lb_Output(11) As Boolean
    Dim li_Column As Integer
    Dim lf_ColPositn(15) As Single
    Dim lf_OffsetY As Single
    Dim lo_BoldFont As Font
    Dim lo_BodyFont As Font
    Dim lo_Brush As Brush
    Dim lo_Pen As Pen
    Dim ls_Text As String
    Dim li_Breakout As Integer
    Dim li_RowIdEm As Integer
    Dim li_RowIdDp As Integer
    Dim li_RowIdJ1 As Integer
    Dim li_RowIdJ2 As Integer
    Dim li_RowIdJ3 As Integer
    Dim lo_BreakoutR As clsRpBreakout
    Dim lo_RowData As RowDataType
    Dim lo_SmItem As SmItemType
    Dim lo_RpItem As clsRpItem
    Dim lo_SizeF As System.Drawing.SizeF

    ' When generation was refused for lack of permission, the page shows only the heading and the
    ' notice.
    If Not go_RpController.PermissionOK Then
      lf_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, ms_RpTitle, go_RpController.DateString)
      clsRpSupport.NoPermission(PArgs, lf_Y)
      Return
    End If

    lo_BoldFont = go_RpController.HeadingFont
    lo_BodyFont = go_RpController.BodyFont
    lo_Brush = Brushes.Black
    lo_Pen = Pens.Black
    ' Line heights are truncated to whole units when stored in the Integer variables.
    li_LineHead = lo_BoldFont.GetHeight(PArgs.Graphics)
    li_LineBody = lo_BodyFont.GetHeight(PArgs.Graphics)

    ' Despite its name, lf_OffsetY is the column width. For example, a page width of 780 with 12
    ' columns per page gives 60, so column 0 ends at PageLeft+60 and column 1 at PageLeft+120.
    ' Each column position is the right edge that text is aligned to.
    lf_OffsetY = go_RpController.PageWidth / (go_RpController.ColumnsPerPage + 1)
    lf_ColPositn(0) = go_RpController.PageLeft + lf_OffsetY
    lf_ColPositn(1) = lf_ColPositn(0) + lf_OffsetY
    lf_ColPositn(2) = lf_ColPositn(1) + lf_OffsetY
    lf_ColPositn(3) = lf_ColPositn(2) + lf_OffsetY
    lf_ColPositn(4) = lf_ColPositn(3) + lf_OffsetY
    lf_ColPositn(5) = lf_ColPositn(4) + lf_OffsetY
    lf_ColPositn(6) = lf_ColPositn(5) + lf_OffsetY
    lf_ColPositn(7) = lf_ColPositn(6) + lf_OffsetY
    lf_ColPositn(8) = lf_ColPositn(7) + lf_OffsetY
    lf_ColPositn(9) = lf_ColPositn(8) + lf_OffsetY
    lf_ColPositn(10) = lf_ColPositn(9) + lf_OffsetY
    lf_ColPositn(11) = lf_ColPositn(10) + lf_OffsetY
    ' Slot 15 holds the left margin, where breakout headings and total labels start.
    lf_ColPositn(15) = go_RpController.PageLeft

    ' A heading is drawn only if rows remain. Each drawn page increments the page number.
    If go_RpController.PrintIndex <= (mo_RowDataAL.Count - 1) Then
      go_RpController.PageNumber += 1
      ' On the measuring pass the page count grows and the row index where this page starts is
      ' stored.
      If go_RpController.MeasurePages Then
        go_RpController.TotalPages += 1
        go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
      End If

      lf_Y = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, ms_RpTitle, go_RpController.DateString)

      'Display Header Items/Boxes if display is on
      lf_Y0 = lf_Y + 10
      ' Column headers are drawn right-aligned at the item's column and stacked by the item's line
      ' number.
      For Each lo_RpItem In go_RpController.RpItemAL
        If Not lo_RpItem.Family = cEnumB.RpItemFamily.[Nothing] Then
          ' Marks columns holding real items so that only those columns get a rule under the
          ' header.
          lb_Output(lo_RpItem.ColNumber) = True
        End If
        'Set the left position
        ls_Text = lo_RpItem.Abbreviation
        lo_SizeF = PArgs.Graphics.MeasureString(ls_Text, lo_BoldFont)
        ' Subtracting the measured width right-aligns the text against the column edge.
        lf_Xa = lf_ColPositn(lo_RpItem.ColNumber) - lo_SizeF.Width
        lf_Y = lf_Y0 + (li_LineHead * lo_RpItem.LinNumber)
        PArgs.Graphics.DrawString(ls_Text, lo_BoldFont, lo_Brush, lf_Xa, lf_Y)
      Next

      'Draw the solid lines
      lf_Y = lf_Y0 + (li_LineHead * (go_RpController.LinesPerRow + 1))
      ' The rule sits one line below the last header line. It spans 80% of a column width and ends
      ' at the column's right edge.
      For li_Column = 0 To go_RpController.ColumnsPerPage
        If lb_Output(li_Column) Then
          PArgs.Graphics.DrawLine(lo_Pen, lf_ColPositn(li_Column) - CType((lf_OffsetY * 0.8), Single), lf_Y, lf_ColPositn(li_Column), lf_Y)
        End If
      Next
      ' Adds half a body line of space before the first row.
      lf_Y = lf_Y + (li_LineBody * 0.5) 'Leave a line portion
    End If

    'Now display the rows
    PArgs.HasMorePages = False
    ' Prints rows until the list ends, a total row is reached or the page fills.
    Do While go_RpController.PrintIndex <= (mo_RowDataAL.Count - 1)

      'Get the row data
      lo_RowData = CType(mo_RowDataAL.Item(go_RpController.PrintIndex), RowDataType)
      lf_Xa = lf_ColPositn(15)

      ' Total and subtotal rows print as a labeled block. A total row also ends the loop.
      If lo_RowData.IsTotal Or lo_RowData.IsSubtotal Then
        ' A total block is printed only when more than one detail row has appeared since the last
        ' total, because a single row's totals would repeat it.
        If mi_LineCount > 1 Then
          'Display the heading row for the totals
          If lo_RowData.IsTotal Then
            ls_Text = "Totals"
          Else
            ls_Text = "  Subtotals"
          End If
          PArgs.Graphics.DrawString(ls_Text, lo_BodyFont, lo_Brush, lf_Xa, lf_Y)
          lf_Y += li_LineBody
          For Each lo_SmItem In lo_RowData.SmItemAL
            ' Cells with IdItem 0 print blank rather than 0.00.
            If lo_SmItem.IdItem = 0 Then
              ls_Text = ""
            Else
              ls_Text = Format(lo_SmItem.Amount, "0.00")
            End If
            lf_X = lf_ColPositn(lo_SmItem.ColNumber)
            lo_SizeF = PArgs.Graphics.MeasureString(ls_Text, lo_BodyFont)
            lf_Xa = lf_X - lo_SizeF.Width
            PArgs.Graphics.DrawString(ls_Text, lo_BodyFont, lo_Brush, lf_Xa, (lf_Y + (lo_BodyFont.GetHeight(PArgs.Graphics) * lo_SmItem.LinNumber)))
          Next
          ' Leaves LinesPerRow plus 1.7 lines, the same spacing as detail rows.
          lf_Y += li_LineBody * (go_RpController.LinesPerRow + 1.7)
        End If
        ' The detail count resets after every total or subtotal row, printed or not.
        mi_LineCount = 0
        ' Only the grand total ends the page loop. HasMorePages is set only if rows follow it.
        If lo_RowData.IsTotal Then
          go_RpController.PrintIndex += 1
          If go_RpController.PrintIndex <= (mo_RowDataAL.Count - 1) Then PArgs.HasMorePages = True
          Exit Do
        End If
      Else
        ' li_RowNum counts the heading lines printed for this row and feeds the indent.
        Dim li_RowNum As Integer = 0

        'Display totals if break level changes
        'Losing Breaks
        Dim li_SkipTotalThru As Integer = 0
        ' Counts how many leading breakout levels still match the previously printed row. The
        ' li_RowId values are locals that start at 0 on every call, so every page reprints all
        ' headings for its first row.
        For Each lo_BreakoutR In go_RpController.BreakoutAL
          Select Case lo_BreakoutR.Breakout
            Case cEnumB.Breakout.Employee, cEnumB.Breakout.Recipient
              If li_RowIdEm = lo_RowData.IdEmRc Then
                li_SkipTotalThru += 1
              Else
                Exit For
              End If
            Case cEnumB.Breakout.Department
              If li_RowIdDp = lo_RowData.IdDp Then
                li_SkipTotalThru += 1
              Else
                Exit For
              End If
            Case cEnumB.Breakout.JobCode
              If li_RowIdJ1 = lo_RowData.IdJ1 Then
                li_SkipTotalThru += 1
              Else
                Exit For
              End If
            Case cEnumB.Breakout.JobClass
              If li_RowIdJ2 = lo_RowData.IdJ2 Then
                li_SkipTotalThru += 1
              Else
                Exit For
              End If
            Case cEnumB.Breakout.JobCategory
              If li_RowIdJ3 = lo_RowData.IdJ3 Then
                li_SkipTotalThru += 1
              Else
                Exit For
              End If
          End Select
        Next
        'Gaining Breaks
        For li_Breakout = li_SkipTotalThru To go_RpController.BreakoutAL.Count - 1
          lo_BreakoutR = CType(go_RpController.BreakoutAL.Item(li_Breakout), clsRpBreakout)
          ' The indent is two spaces per breakout level. For example, with breakouts Department
          ' then Employee, a new employee in the same department gives a skip count of 1, so the
          ' name is drawn after 2 spaces.
          ls_Text = New String(" "c, (((li_SkipTotalThru + li_RowNum) * 2)))
          Select Case lo_BreakoutR.Breakout
            Case cEnumB.Breakout.Employee, cEnumB.Breakout.Recipient
              PArgs.Graphics.DrawString((ls_Text & lo_RowData.Name), lo_BodyFont, lo_Brush, lf_Xa, lf_Y)
              li_RowIdEm = lo_RowData.IdEmRc
              lf_Y += li_LineBody
            Case cEnumB.Breakout.Department
              PArgs.Graphics.DrawString((ls_Text & lo_RowData.DpTitle), lo_BodyFont, lo_Brush, lf_Xa, lf_Y)
              li_RowIdDp = lo_RowData.IdDp
              lf_Y += li_LineBody
            Case cEnumB.Breakout.JobCode
              PArgs.Graphics.DrawString((ls_Text & lo_RowData.J1Title), lo_BodyFont, lo_Brush, lf_Xa, lf_Y)
              li_RowIdJ1 = lo_RowData.IdJ1
              lf_Y += li_LineBody
            Case cEnumB.Breakout.JobClass
              PArgs.Graphics.DrawString((ls_Text & lo_RowData.J2Title), lo_BodyFont, lo_Brush, lf_Xa, lf_Y)
              li_RowIdJ2 = lo_RowData.IdJ2
              lf_Y += li_LineBody
            Case cEnumB.Breakout.JobCategory
              PArgs.Graphics.DrawString((ls_Text & lo_RowData.J3Title), lo_BodyFont, lo_Brush, lf_Xa, lf_Y)
              li_RowIdJ3 = lo_RowData.IdJ3
              lf_Y += li_LineBody
          End Select
          li_RowNum += 1
        Next

        ' Each cell is right-aligned at its column and offset down by its line number within the
        ' row.
        For Each lo_SmItem In lo_RowData.SmItemAL
          If lo_SmItem.IdItem = 0 Then
            ls_Text = ""
          Else
            ls_Text = Format(lo_SmItem.Amount, "0.00")
          End If
          lf_X = lf_ColPositn(lo_SmItem.ColNumber)
          lo_SizeF = PArgs.Graphics.MeasureString(ls_Text, lo_BodyFont)
          lf_Xa = lf_X - lo_SizeF.Width
          PArgs.Graphics.DrawString(ls_Text, lo_BodyFont, lo_Brush, lf_Xa, (lf_Y + (lo_BodyFont.GetHeight(PArgs.Graphics) * lo_SmItem.LinNumber)))
        Next
        ' Moves down by the row's LinesPerRow lines plus 1.7 lines of spacing.
        lf_Y += li_LineBody * (go_RpController.LinesPerRow + 1.7)
        mi_LineCount += 1

      End If

      ' The index advances before the page-full check so that the next page starts at the
      ' following row.
      go_RpController.PrintIndex += 1
      ' The page is full once the y position passes 110 units above the bottom margin.
      If lf_Y > (go_RpController.PageBottom - 110) Then
        If Not go_RpController.MeasurePages Then
          ' On a real print pass, printing stops once the index passes the first row of page
          ' ToPage, which limits output to the requested page range.
          If go_RpController.PrintIndex > go_RpController.FirstIndex(go_RpController.ToPage) Then
            PArgs.HasMorePages = False
            Return
          End If
        End If
        PArgs.HasMorePages = True
        Return
      End If
    Loop

  End Sub
#End Region

  ''' <summary>
  ''' Opens the file-output dialog modally.
  ''' </summary>
  Public Shared Sub SendToFile()
    Dim lo_FileForm As frmRpToFile = New frmRpToFile
    lo_FileForm.ShowDialog()
  End Sub

#Region " SendToFile_Text "
  ''' <summary>
  ''' Writes the generated rows to the file set in the clsRpFile settings for this report. Each row
  ''' becomes one delimited line: breakout texts first, then item amounts in column-then-line order.
  ''' </summary>
  Public Shared Sub SendToFile_Text()
    Dim ls_Text As String
    Dim ls_Delimiter As String
    Dim ls_Quote As String
    Dim lb_Comma As Boolean
    Dim lo_BreakoutR As clsRpBreakout
    Dim lo_SmItem As SmItemType
    Dim lo_RpItem As clsRpItem
    Dim lo_RowData As RowDataType
    Dim lo_RpFile As clsRpFile
    Dim lo_Stream As StreamWriter
    Dim li_LinNumber As Integer
    Dim li_ColNumber As Integer
    Dim li_Counter As Integer

    lo_RpFile = New clsRpFile(go_RpController.Identifier)

    ' When quoting is on, every field is wrapped in double quotes. Embedded quotes are not
    ' escaped.
    If lo_RpFile.OptionQuotes Then ls_Quote = """" Else ls_Quote = ""
    Select Case lo_RpFile.Delimiter
      Case cEnumB.RpDelimiter.Tab : ls_Delimiter = Chr(9)
      Case cEnumB.RpDelimiter.Comma : ls_Delimiter = ","
      Case cEnumB.RpDelimiter.Semicolon : ls_Delimiter = ";"
      Case cEnumB.RpDelimiter.Space : ls_Delimiter = " "
      Case Else : ls_Delimiter = ""
    End Select
    ' Opens the target path with StreamWriter's default behavior, which replaces any existing
    ' file.
    lo_Stream = New StreamWriter(lo_RpFile.FileSpec)

    'Save Report Items as Column Headings at the top of the File
    If lo_RpFile.OptionHeading Then
      lb_Comma = False
      For Each lo_BreakoutR In go_RpController.BreakoutAL
        Select Case lo_BreakoutR.Breakout
          Case cEnumB.Breakout.Employee
            ls_Text = "Employee"
          Case cEnumB.Breakout.Recipient
            ls_Text = "Recipient"
          Case cEnumB.Breakout.Department
            ls_Text = "Department"
          Case cEnumB.Breakout.JobCode
            ls_Text = "Job Code"
          Case cEnumB.Breakout.JobClass
            ls_Text = "Job Class"
          Case cEnumB.Breakout.JobCategory
            ls_Text = "Job Category"
        End Select
        If lb_Comma Then
          lo_Stream.Write(ls_Delimiter)
        Else
          lb_Comma = True
        End If
        lo_Stream.Write(ls_Quote)
        lo_Stream.Write(ls_Text)
        lo_Stream.Write(ls_Quote)
      Next
      For li_ColNumber = 0 To 11
        For li_LinNumber = 0 To 2
          For Each lo_RpItem In go_RpController.RpItemAL
            If lo_RpItem.LinNumber = li_LinNumber And lo_RpItem.ColNumber = li_ColNumber Then
              If lo_RpItem.Family <> cEnumB.RpItemFamily.[Nothing] Then
                If lb_Comma Then
                  lo_Stream.Write(ls_Delimiter)
                Else
                  lb_Comma = True
                End If
                lo_Stream.Write(ls_Quote)
                lo_Stream.Write(lo_RpItem.Abbreviation)
                lo_Stream.Write(ls_Quote)
              End If
            End If
          Next
        Next
      Next
      ' Ends the heading line.
      lo_Stream.WriteLine("")
    End If

    ' Walks the same row list that PrintPage uses, in order, so subtotals stay next to their
    ' groups.
    For li_Counter = 0 To (mo_RowDataAL.Count - 1)
      lo_RowData = CType(mo_RowDataAL.Item(li_Counter), RowDataType)

      'Do not save total lines unless the totals option is set
      If lo_RpFile.OptionTotals Or (Not lo_RowData.IsTotal And Not lo_RowData.IsSubtotal) Then
        'Save each row on a single line starting with the breakout columns, then each report item in its column
        lb_Comma = False
        For Each lo_BreakoutR In go_RpController.BreakoutAL
          ' On total rows the breakout whose Index is 1 carries the Totals or Subtotals label.
          ' Other breakout fields keep the row's empty titles.
          If lo_RowData.IsTotal And lo_BreakoutR.Index = 1 Then
            ls_Text = "Totals"
          ElseIf lo_RowData.IsSubtotal And lo_BreakoutR.Index = 1 Then
            ls_Text = "Subtotals"
          Else
            Select Case lo_BreakoutR.Breakout
              Case cEnumB.Breakout.Employee, cEnumB.Breakout.Recipient
                ls_Text = lo_RowData.Name
              Case cEnumB.Breakout.Department
                ls_Text = lo_RowData.DpTitle
              Case cEnumB.Breakout.JobCode
                ls_Text = lo_RowData.J1Title
              Case cEnumB.Breakout.JobClass
                ls_Text = lo_RowData.J2Title
              Case cEnumB.Breakout.JobCategory
                ls_Text = lo_RowData.J3Title
            End Select
          End If
          If lb_Comma Then
            lo_Stream.Write(ls_Delimiter)
          Else
            lb_Comma = True
          End If
          lo_Stream.Write(ls_Quote)
          lo_Stream.Write(ls_Text)
          lo_Stream.Write(ls_Quote)
        Next
        ' Uses the same ordering as the heading. Cells whose Family is Nothing are skipped in both
        ' places, which keeps the field counts aligned.
        For li_ColNumber = 0 To 11
          For li_LinNumber = 0 To 2
            For Each lo_SmItem In lo_RowData.SmItemAL
              If lo_SmItem.LinNumber = li_LinNumber And lo_SmItem.ColNumber = li_ColNumber Then
                ' Unlike the printed page, a cell with IdItem 0 is written as its formatted amount
                ' rather than left blank.
                ls_Text = Format(lo_SmItem.Amount, "0.00")
                If lo_SmItem.Family <> cEnumB.RpItemFamily.[Nothing] Then
                  If lb_Comma Then
                    lo_Stream.Write(ls_Delimiter)
                  Else
                    lb_Comma = True
                  End If
                  lo_Stream.Write(ls_Quote)
                  lo_Stream.Write(ls_Text)
                  lo_Stream.Write(ls_Quote)
                End If
              End If
            Next
          Next
        Next
        lo_Stream.WriteLine("")
      End If
    Next li_Counter
    ' Closing the writer flushes buffered output to the file before the confirmation is shown.
    lo_Stream.Close()

    ls_Text = "The report file has been created successfully."
    MessageBox.Show(ls_Text, "Report to File", MessageBoxButtons.OK, MessageBoxIcon.Information)

  End Sub
#End Region

End Class
