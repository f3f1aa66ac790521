' Prints a summary sheet for one payroll pay, one 1099 payment or one deposit payment, drawing
' each page with GDI+ when a print page event fires. Generate loads the item named by
' go_RpController.IdItem into the shared mo_CkItem, and PrintPage then dispatches on its family to
' PrintPayroll, PrintForm1099 or PrintPayment, so Generate has to run before the first page is
' requested. The payroll and 1099 sheets are laid out as numbered stages (header, jobs, incomes or
' compensations, taxes and deductions, payments, leave, memo, note), and
' go_RpController.PrintFamilyA and PrintIndexA record the current stage and the next row so that a
' later call resumes where the previous page ran out. Rows come from clsRpCK_SummaryData getters
' into the shared ArrayList fields, and company settings under "Summary Options" and "Check
' Options" turn sections and layout variants on and off. PrintPayment uses PrintIndexA
' differently, as a word position inside its closing note.
Imports RenbeTix.clsRpSupport
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cGen
Imports RenbeTix.Support._clsPaperAttributes
Imports RenbeTix.Support.cDatabase

Imports RenbeTix.PayType
Imports RenbeTix.Support.cEnum
''' <summary>
''' All state in this class is Shared, so only one summary item can be in progress at a time; a
''' second call to Generate replaces the object that the next PrintPage call draws.
''' </summary>
Public Class clsRpCK_Summary

  ''' <summary>
  ''' Pairs the loaded business object with its family. The three print methods cast CkData back to
  ''' clsPy, clsPa or clsPmt based on Family, so the object stored here has to match the family or
  ''' that cast fails.
  ''' </summary>
  Private Structure CkItem
    Public CkData As Object
    Public Family As CkFamily
  End Structure
  ''' <summary>
  ''' Written by Generate and read by PrintPage and the print methods it calls.
  ''' </summary>
  Private Shared mo_CkItem As CkItem
  ''' <summary>
  ''' Each list is reassigned from a clsRpCK_SummaryData getter every time its stage is reached, so
  ''' the empty ArrayList created here is replaced before it is read. Items are cast to the matching
  ''' clsRpCK_SummaryData structure, for example IncLine for incomes.
  ''' </summary>
  Private Shared mo_IncLineAL As New ArrayList
  Private Shared mo_DedLineAL As New ArrayList
  Private Shared mo_CmpLineAL As New ArrayList
  Private Shared mo_TaxLineAL As New ArrayList
  Private Shared mo_PayLineAL As New ArrayList
  Private Shared mo_LvLineAL As New ArrayList
  Private Shared mo_JobLineAL As New ArrayList

  ''' <summary>
  ''' Reads the family and the item id from go_RpController and builds the matching object. CkPM1
  ''' and CkPM2 both load a clsPmt. For a family outside these cases nothing is loaded, and
  ''' PrintPage also matches none of its cases, so no page content is drawn.
  ''' </summary>
  Public Shared Sub Generate()
    Dim mc_Gross As Decimal
    mo_CkItem.Family = go_RpController.ItemFamily
    Select Case mo_CkItem.Family
      Case CkFamily.CkPY
        Dim lo_Py As New clsPy(go_RpController.IdItem, True)
        mc_Gross = lo_Py.NetPay - lo_Py.DDAmount
        mo_CkItem.CkData = lo_Py
      Case CkFamily.CkPA
        Dim lo_Pa As New clsPa(go_RpController.IdItem, True)
        mc_Gross = lo_Pa.NetPay - lo_Pa.DDAmount
        mo_CkItem.CkData = lo_Pa
      Case CkFamily.CkPM1, CkFamily.CkPM2
        Dim lo_Pmt As New clsPmt(go_RpController.IdItem, True)
        mc_Gross = lo_Pmt.PaymentAmount
        mo_CkItem.CkData = lo_Pmt
    End Select

  End Sub

  ''' <summary>
  ''' Called once per page. Each print method sets PArgs.HasMorePages to True when its content
  ''' overflows, and the print loop then calls again; the resume position lives in go_RpController
  ''' rather than in this class.
  ''' </summary>
  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
    Select Case mo_CkItem.Family
      Case CkFamily.CkPY
        PrintPayroll(PArgs)
      Case CkFamily.CkPA
        PrintForm1099(PArgs)
      Case CkFamily.CkPM1, CkFamily.CkPM2
        PrintPayment(PArgs)
    End Select
  End Sub

  ''' <summary>
  ''' Each call draws one page of a payroll summary. The stage blocks below are tested in sequence
  ''' against PrintFamilyA, so a stage that finishes advances the counter and lets the next stage
  ''' start on the same page, while a stage that overflows leaves the counter unchanged and makes
  ''' every later test fail. Within a row stage, PrintIndexA is the index of the first row not yet
  ''' drawn, and rows below it are skipped on the next page.
  ''' </summary>
  Private Shared Sub PrintPayroll(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
    Dim ms_Address(8) As String
    Dim ma_x(26) As Single
    Dim mo_HF As System.Drawing.Font = go_RpController.HeadingFont
    Dim mo_BF As System.Drawing.Font = go_RpController.BodyFont
    Dim mo_BB As New System.Drawing.SolidBrush(System.Drawing.Color.Black)
    Dim mo_BP As New System.Drawing.Pen(System.Drawing.Color.Black)
    ' Heading-font line height converted to Integer; it separates each section's heading text from
    ' the rule drawn under it.
    Dim mi_Height As Integer = mo_HF.GetHeight(PArgs.Graphics)
    ' Scales the column offsets down for pages narrower than 750 units and caps at 1 so wider
    ' pages keep the base layout. Example: PageWidth 600 gives 0.8, putting ma_x(1) at PageLeft +
    ' 320 and ma_x(2) at PageLeft + 440; PageWidth 900 gives 1.2, which is capped to 1.
    Dim mf_PageZoomFactor As Single = go_RpController.PageWidth / 750
    If mf_PageZoomFactor > 1 Then mf_PageZoomFactor = 1
    ' ma_x holds x-positions grouped by section: 1 to 3 for the header details, 4 to 7 for the
    ' amount columns of incomes, taxes and payments, 10 to 16 for the leave columns and 20 to 25
    ' for the job rows.
    ma_x(0) = go_RpController.PageLeft
    ma_x(1) = ma_x(0) + 400 * mf_PageZoomFactor 'Left Column Right Margin
    ma_x(2) = ma_x(1) + 150 * mf_PageZoomFactor 'Middle Column Right Margin
    ma_x(3) = ma_x(0) + 150 * mf_PageZoomFactor

    ' Entries 4 to 7 are right edges: each value is drawn at the edge minus its measured width. At
    ' zoom 1, ma_x(4) is PageLeft + 320, so a value 45 units wide starts at PageLeft + 275 and
    ' ends on the edge.
    ma_x(4) = ma_x(0) + 320 * mf_PageZoomFactor
    ma_x(5) = ma_x(4) + 120 * mf_PageZoomFactor
    ma_x(6) = ma_x(5) + 120 * mf_PageZoomFactor
    ma_x(7) = ma_x(6) + 120 * mf_PageZoomFactor

    ' Leave columns are right edges spaced 80 apart from PageLeft + 240; at zoom 1 the Balance
    ' edge ma_x(15) is PageLeft + 640 and the optional Use/Lose edge ma_x(16) is PageLeft + 720.
    ma_x(10) = ma_x(0) + 240 * mf_PageZoomFactor
    ma_x(11) = ma_x(10) + 80 * mf_PageZoomFactor
    ma_x(12) = ma_x(11) + 80 * mf_PageZoomFactor
    ma_x(13) = ma_x(12) + 80 * mf_PageZoomFactor
    ma_x(14) = ma_x(13) + 80 * mf_PageZoomFactor
    ma_x(15) = ma_x(14) + 80 * mf_PageZoomFactor
    ma_x(16) = ma_x(15) + 80 * mf_PageZoomFactor

    ' Job rows use 20 to 22 as left edges for Class, Category and Income, and 23 to 25 as right
    ' edges for hours, rate and amount; 23 sits 180 past the Income column to leave room for its
    ' text.
    ma_x(20) = ma_x(0) + 100 * mf_PageZoomFactor
    ma_x(21) = ma_x(20) + 100 * mf_PageZoomFactor
    ma_x(22) = ma_x(21) + 100 * mf_PageZoomFactor
    ma_x(23) = ma_x(22) + 180 * mf_PageZoomFactor
    ma_x(24) = ma_x(23) + 100 * mf_PageZoomFactor
    ma_x(25) = ma_x(24) + 100 * mf_PageZoomFactor

    Dim mo_DedLine As clsRpCK_SummaryData.DedLine
    Dim mo_IncLine As clsRpCK_SummaryData.IncLine
    Dim mo_JobLine As clsRpCK_SummaryData.JobLine
    Dim mo_LvLine As clsRpCK_SummaryData.LvLine
    Dim mo_PayLine As clsRpCK_SummaryData.PayLine

    Dim mi_X As Integer
    Dim mi_I As Integer
    Dim mf_X As Single
    Dim mf_SpaceRight As Single
    Dim ms_Text As String
    Dim mb_AllPrintedForPage As Boolean
    Dim mb_ShowHours As Boolean
    Dim mb_UseOrLose As Boolean

    Dim mi_Incr As Integer
    Dim mf_XLeft As Single
    Dim mf_YTop As Single
    Dim mf_YAddrTop As Single
    Dim mf_YBottom As Single
    Dim ms_SingleSpace As String = vbCrLf
    Dim ms_DoubleSpace As String = vbCrLf & " "
    Dim ms_Line As String
    Dim mo_Cursor As Data.OleDb.OleDbCommand
    Dim mi_LK As Integer
    Dim mi_Length As Integer
    Dim ms_Line2() As String
    Dim mv_SizeF As Drawing.SizeF
    Dim mi_J As Integer
    Dim mi_K As Integer

    ' Both counters rise once per call, that is once for every page drawn.
    go_RpController.PageNumber += 1
    go_RpController.TotalPages += 1

    ' The cast relies on Generate having stored a clsPy for the CkPY family. The employee is
    ' loaded on every page because any stage may need the name, memo or notes.
    Dim lo_Py As clsPy = mo_CkItem.CkData
    Dim lo_Em As New clsEm(lo_Py.IdEm, False)

    ' Starts as False so that only an overflow further down asks for another page; when it stays
    ' False the print loop ends.
    PArgs.HasMorePages = False
    mo_Cursor = New Data.OleDb.OleDbCommand
    mo_Cursor.Connection = go_Company.Connection
    '-------------------------------------------------------------------------------------------
    mf_YTop = go_RpController.PageTop
    ' Stage 0 is the header block and runs only on the first page of the pay; continuation pages
    ' start at PageTop with no heading or address.
    If go_RpController.PrintFamilyA = 0 Then 'Selecting all lines from begining
      ' When IsDisplayed is False and "Assign Numbers" is on, the pay takes
      ' go_RpController.MiscIntA as its check number and saves it, then MiscIntA moves to the next
      ' number, downward when the CheckDescending bit is set in CkAct.Options. Example: MiscIntA
      ' 1050 ascending gives this pay 1050 and leaves 1051 for the next item. Sitting inside stage
      ' 0, this assigns one number per pay however many pages it takes.
      If Not go_RpController.IsDisplayed AndAlso go_Company.GetSetting("Summary Options", "Assign Numbers", "0") Then
        lo_Py.CheckNumber = go_RpController.MiscIntA
        lo_Py.SaveCheckNumber()
        If BitCheck(go_RpController.CkAct.Options, CkActOp.CheckDescending) Then
          go_RpController.MiscIntA -= 1
        Else
          go_RpController.MiscIntA += 1
        End If
      End If
      ' Envelope layout: the company block starts at PageTop plus the Up/Down Offset and PageLeft
      ' plus the Left/Right Offset, and the employee block sits 200 units lower and 40 further
      ' right, both offsets read from company settings as whole numbers.
      If go_Company.GetSetting("Summary Options", "Format for Envelope", "0") Then
        mi_Incr = go_Company.GetSetting("Summary Options", "Up/Down Offset", "0")
        mi_X = go_Company.GetSetting("Summary Options", "Left/Right Offset", "0")
        mf_YTop = go_RpController.PageTop + mi_Incr
        mf_XLeft = ma_x(0) + mi_X

        'print company name and address
        PArgs.Graphics.DrawString(go_Company.Name, mo_BF, mo_BB, mf_XLeft, mf_YTop)
        ms_Address = go_Company.Address.Lines
        For mi_I = 0 To ms_Address.GetUpperBound(0)
          mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
          PArgs.Graphics.DrawString(ms_Address(mi_I), mo_BF, mo_BB, mf_XLeft, mf_YTop)
        Next

        'prints employee name and address.
        mf_YTop = go_RpController.PageTop + mi_Incr + 200
        ' Records where the employee block starts so the pay date column at ma_x(1) lines up with
        ' its first line; mf_YBottom then records where the block ends.
        mf_YAddrTop = mf_YTop
        mf_XLeft = ma_x(0) + mi_X + 40 ' Move right for window envelope
        PArgs.Graphics.DrawString(lo_Em.Name.FormattedAs(go_Company.NameFormat), mo_HF, mo_BB, mf_XLeft, mf_YTop)
        ms_Address = lo_Em.Address.Lines
        For mi_I = 0 To ms_Address.GetUpperBound(0)
          mf_YTop += mo_HF.GetHeight(PArgs.Graphics)
          PArgs.Graphics.DrawString(ms_Address(mi_I), mo_HF, mo_BB, mf_XLeft, mf_YTop)
        Next
        mf_YBottom = mf_YTop
      Else
        ' The value returned by Heading is taken as the y position just below the heading it
        ' draws, and 10 more units separate it from the address.
        mf_YTop = Heading(PArgs, go_RpController, go_Company.Name, "Payroll Summary", "")

        mf_YTop += 10
        mf_YAddrTop = mf_YTop
        mf_XLeft = ma_x(0)
        'prints employee name and address.
        PArgs.Graphics.DrawString(lo_Em.Name.FormattedAs(go_Company.NameFormat), mo_HF, mo_BB, mf_XLeft, mf_YTop)
        ms_Address = lo_Em.Address.Lines
        For mi_I = 0 To ms_Address.GetUpperBound(0)
          mf_YTop += mo_HF.GetHeight(PArgs.Graphics)
          PArgs.Graphics.DrawString(ms_Address(mi_I), mo_HF, mo_BB, mf_XLeft, mf_YTop)
        Next
        mf_YBottom = mf_YTop
      End If

      ' The detail column restarts at the top of the address block; each optional line advances
      ' one body line only when it is drawn, so the lines stay packed without gaps.
      mf_YTop = mf_YAddrTop
      mf_XLeft = ma_x(1)
      'prints pay date and social security number
      PArgs.Graphics.DrawString("Pay Date:", mo_BF, mo_BB, mf_XLeft, mf_YTop)
      mf_XLeft = ma_x(2)
      PArgs.Graphics.DrawString(Format(lo_Py.PayDate, go_Company.DateFormat), mo_BF, mo_BB, mf_XLeft, mf_YTop)

      If go_Company.GetSetting("Summary Options", "Payroll Include SSAN", "0") Then
        mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
        mf_XLeft = ma_x(1)
        PArgs.Graphics.DrawString("Social Security:", mo_BF, mo_BB, mf_XLeft, mf_YTop)
        mf_XLeft = ma_x(2)
        PArgs.Graphics.DrawString(lo_Em.SSAN, mo_BF, mo_BB, mf_XLeft, mf_YTop)
      End If

      If go_Company.GetSetting("Summary Options", "Payroll Include Em Number", "0") Then
        mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
        mf_XLeft = ma_x(1)
        PArgs.Graphics.DrawString("Employee Number:", mo_BF, mo_BB, mf_XLeft, mf_YTop)
        mf_XLeft = ma_x(2)
        PArgs.Graphics.DrawString(lo_Em.EmNumber, mo_BF, mo_BB, mf_XLeft, mf_YTop)
      End If

      If go_Company.GetSetting("Summary Options", "Payroll Include Co FEIN", "0") Then
        mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
        mf_XLeft = ma_x(1)
        PArgs.Graphics.DrawString("Company FEIN:", mo_BF, mo_BB, mf_XLeft, mf_YTop)
        mf_XLeft = ma_x(2)
        PArgs.Graphics.DrawString(go_Company.GetSetting("Federal", "EIN", ""), mo_BF, mo_BB, mf_XLeft, mf_YTop)
      End If

      If go_Company.GetSetting("Summary Options", "Payroll Include Department", "0") Then
        mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
        mf_XLeft = ma_x(1)
        PArgs.Graphics.DrawString("Department:", mo_BF, mo_BB, mf_XLeft, mf_YTop)
        mf_XLeft = ma_x(2)
        PArgs.Graphics.DrawString(clsCoJob.GetTitle(lo_Py.IdDp, JobType.Department), mo_BF, mo_BB, mf_XLeft, mf_YTop)
      End If

      ' The body resumes below whichever is longer, the address block or the detail column, and
      ' then skips three heading lines in envelope layout or two otherwise.
      If mf_YTop < mf_YBottom Then mf_YTop = mf_YBottom
      If go_Company.GetSetting("Summary Options", "Format for Envelope", "0") Then
        mf_YTop += mo_HF.GetHeight(PArgs.Graphics) * 3
      Else
        mf_YTop += mo_HF.GetHeight(PArgs.Graphics) * 2
      End If

      If go_Company.GetSetting("Summary Options", "Payroll Include Beginning", "0") Then
        mf_XLeft = ma_x(0)
        PArgs.Graphics.DrawString("Period Beginning:", mo_BF, mo_BB, mf_XLeft, mf_YTop)
        mf_XLeft = ma_x(3)
        PArgs.Graphics.DrawString(Format(lo_Py.BeginDate, go_Company.DateFormat), mo_BF, mo_BB, mf_XLeft, mf_YTop)
        mf_YTop = mf_YTop + mo_BF.GetHeight(PArgs.Graphics)
      End If

      If go_Company.GetSetting("Summary Options", "Payroll Include Ending", "0") Then
        mf_XLeft = ma_x(0)
        PArgs.Graphics.DrawString("Period Ending:", mo_BF, mo_BB, mf_XLeft, mf_YTop)
        mf_XLeft = ma_x(3)
        PArgs.Graphics.DrawString(Format(lo_Py.EndDate, go_Company.DateFormat), mo_BF, mo_BB, mf_XLeft, mf_YTop)
        mf_YTop = mf_YTop + mo_BF.GetHeight(PArgs.Graphics)
      End If

      ' Stage 0 has no overflow check and always completes on the page where it starts, handing
      ' over to stage 1 with one heading line of space.
      go_RpController.PrintFamilyA += 1
      mf_YTop += mo_HF.GetHeight(PArgs.Graphics)
    End If

    ' Job rows print only when the pay is by job and "Payroll Include Job" is on; otherwise the
    ' stage advances at once so the incomes stage can start on this same page.
    If go_RpController.PrintFamilyA = 1 Then 'Print information about employee jobs committed to the pay.
      If lo_Py.PayByJob AndAlso go_Company.GetSetting("Summary Options", "Payroll Include Job", "0") Then

        '//  Print headings
        ms_Text = "Job Code"
        PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, ma_x(0), mf_YTop)
        ms_Text = "Class"
        PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, ma_x(20), mf_YTop)
        ms_Text = "Category"
        PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, ma_x(21), mf_YTop)
        ms_Text = "Income"
        PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, ma_x(22), mf_YTop)
        ' HoursMap serves as the hours column heading. When it is empty, the hours and rate
        ' columns are left out and the amount column moves into the hours position at ma_x(23).
        ms_Text = lo_Py.HoursMap
        mb_ShowHours = ms_Text <> ""
        If mb_ShowHours Then
          mf_XLeft = ma_x(23)
          mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
          mf_XLeft = mf_XLeft - mv_SizeF.Width
          PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)

          ms_Text = "Rate"
          mf_XLeft = ma_x(24)
          mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
          mf_XLeft = mf_XLeft - mv_SizeF.Width
          PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)

          ms_Text = "Amount"
          mf_XLeft = ma_x(25)
          mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
          mf_XLeft = mf_XLeft - mv_SizeF.Width
          PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)
        Else
          ms_Text = "Amount"
          mf_XLeft = ma_x(23)
          mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
          mf_XLeft = mf_XLeft - mv_SizeF.Width
          PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)
        End If

        '//  Lines under headings
        mf_YTop += mi_Height
        ' The rule lengths of 70 are fixed units and do not scale with the zoom factor, unlike the
        ' column positions they start from.
        PArgs.Graphics.DrawLine(mo_BP, ma_x(0), mf_YTop, ma_x(0) + 70, mf_YTop)
        PArgs.Graphics.DrawLine(mo_BP, ma_x(20), mf_YTop, ma_x(20) + 70, mf_YTop)
        PArgs.Graphics.DrawLine(mo_BP, ma_x(21), mf_YTop, ma_x(21) + 70, mf_YTop)
        PArgs.Graphics.DrawLine(mo_BP, ma_x(22), mf_YTop, ma_x(22) + 70, mf_YTop)
        If mb_ShowHours Then
          PArgs.Graphics.DrawLine(mo_BP, ma_x(23) - 70, mf_YTop, ma_x(23), mf_YTop)
          PArgs.Graphics.DrawLine(mo_BP, ma_x(24) - 70, mf_YTop, ma_x(24), mf_YTop)
          PArgs.Graphics.DrawLine(mo_BP, ma_x(25) - 70, mf_YTop, ma_x(25), mf_YTop)
        Else
          PArgs.Graphics.DrawLine(mo_BP, ma_x(23) - 70, mf_YTop, ma_x(23), mf_YTop)
        End If
        '//  Get lines to print
        mf_YTop += CSng(mo_BF.GetHeight(PArgs.Graphics) * 0.3)
        mb_AllPrintedForPage = True
        ' The rows are fetched again on every page that reaches this stage; resuming works because
        ' PrintIndexA is a position in this list, so the getter has to return the same rows in the
        ' same order each time.
        mo_JobLineAL = clsRpCK_SummaryData.GetPyJobLines(lo_Py)
        For mi_I = 0 To mo_JobLineAL.Count - 1
          ' Rows below PrintIndexA were drawn on an earlier page. The counter rises after each
          ' drawn row, so it always names the next row to draw.
          If go_RpController.PrintIndexA <= mi_I Then
            mo_JobLine = mo_JobLineAL(mi_I)

            PArgs.Graphics.DrawString(mo_JobLine.J1Abbreviation, mo_BF, mo_BB, ma_x(0), mf_YTop)
            PArgs.Graphics.DrawString(mo_JobLine.J2Abbreviation, mo_BF, mo_BB, ma_x(20), mf_YTop)
            PArgs.Graphics.DrawString(mo_JobLine.J3Abbreviation, mo_BF, mo_BB, ma_x(21), mf_YTop)
            PArgs.Graphics.DrawString(mo_JobLine.IncomeAbbreviation, mo_BF, mo_BB, ma_x(22), mf_YTop)

            '//  Set hours/rate/amount for right justify
            If mb_ShowHours Then
              ms_Text = mo_JobLine.Hours
              mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
              mf_X = mv_SizeF.Width
              PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(23) - mf_X, mf_YTop)

              ms_Text = mo_JobLine.Rate
              mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
              mf_X = mv_SizeF.Width
              PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(24) - mf_X, mf_YTop)

              ms_Text = mo_JobLine.Amount
              mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
              mf_X = mv_SizeF.Width
              PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(25) - mf_X, mf_YTop)
            Else
              ms_Text = mo_JobLine.Amount
              mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
              mf_X = mv_SizeF.Width
              PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(23) - mf_X, mf_YTop)
            End If

            mf_YTop += mo_BF.GetHeight(PArgs.Graphics)

            go_RpController.PrintIndexA += 1
            ' The check runs after the row is drawn, so the row whose step crosses PageBottom - 75
            ' stays on this page. Example: PageBottom 1000 and a 15-unit body line; a row drawn at
            ' 920 moves y to 935, which is past 925, so the loop stops and the next row waits for
            ' the next page.
            If mf_YTop > go_RpController.PageBottom - 75 Then
              PArgs.HasMorePages = True
              mb_AllPrintedForPage = False
              Exit For
            End If
          End If
        Next
        ' Only when every row fit does the stage advance and PrintIndexA return to 0 for the next
        ' stage's list; an empty list counts as fitting. On a continuation page the stage heading
        ' is drawn again because the heading code runs each time the stage is entered.
        If mb_AllPrintedForPage Then
          mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
          go_RpController.PrintFamilyA += 1
          go_RpController.PrintIndexA = 0
        End If
      Else
        go_RpController.PrintFamilyA += 1
      End If
    End If

    ' Same heading, rule and resumable row pattern as the job stage: four right-aligned columns at
    ' ma_x(4) to ma_x(7) when hours are shown, otherwise Amount and Year-to-Date at ma_x(4) and
    ' ma_x(5).
    If go_RpController.PrintFamilyA = 2 Then 'Print incomes
      ms_Text = "Incomes"
      PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, ma_x(0), mf_YTop)

      '//  Print headings and get column offsets to right justify
      ms_Text = lo_Py.HoursMap
      mb_ShowHours = ms_Text <> ""
      If mb_ShowHours Then
        mf_XLeft = ma_x(4)
        mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
        mf_XLeft = mf_XLeft - mv_SizeF.Width
        PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)

        ms_Text = "Rate"
        mf_XLeft = ma_x(5)
        mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
        mf_XLeft = mf_XLeft - mv_SizeF.Width
        PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)

        ms_Text = "Amount"
        mf_XLeft = ma_x(6)
        mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
        mf_XLeft = mf_XLeft - mv_SizeF.Width
        PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)

        ms_Text = "Year-to-Date"
        mf_XLeft = ma_x(7)
        mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
        mf_XLeft = mf_XLeft - mv_SizeF.Width
        PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)
      Else
        ms_Text = "Amount"
        mf_XLeft = ma_x(4)
        mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
        mf_XLeft = mf_XLeft - mv_SizeF.Width
        PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)

        ms_Text = "Year-to-Date"
        mf_XLeft = ma_x(5)
        mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
        mf_XLeft = mf_XLeft - mv_SizeF.Width
        PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)
      End If

      '//  Lines under headings
      mf_YTop += mi_Height
      ' The title rule is 200 units and each column rule 90 units, ending on the column's right
      ' edge; neither length is scaled.
      PArgs.Graphics.DrawLine(mo_BP, ma_x(0), mf_YTop, ma_x(0) + 200, mf_YTop)

      If mb_ShowHours Then
        PArgs.Graphics.DrawLine(mo_BP, ma_x(4) - 90, mf_YTop, ma_x(4), mf_YTop)
        PArgs.Graphics.DrawLine(mo_BP, ma_x(5) - 90, mf_YTop, ma_x(5), mf_YTop)
        PArgs.Graphics.DrawLine(mo_BP, ma_x(6) - 90, mf_YTop, ma_x(6), mf_YTop)
        PArgs.Graphics.DrawLine(mo_BP, ma_x(7) - 90, mf_YTop, ma_x(7), mf_YTop)
      Else
        PArgs.Graphics.DrawLine(mo_BP, ma_x(4) - 90, mf_YTop, ma_x(4), mf_YTop)
        PArgs.Graphics.DrawLine(mo_BP, ma_x(5) - 90, mf_YTop, ma_x(5), mf_YTop)
      End If

      mf_YTop += CSng(mo_BF.GetHeight(PArgs.Graphics) * 0.3)
      mb_AllPrintedForPage = True
      ' Incomes for the pay; each IncLine supplies the title, hours, rate, amount and year-to-date
      ' text already formatted.
      mo_IncLineAL = clsRpCK_SummaryData.GetIncLines(lo_Py)
      For mi_I = 0 To mo_IncLineAL.Count - 1
        If go_RpController.PrintIndexA <= mi_I Then
          mo_IncLine = mo_IncLineAL(mi_I)
          PArgs.Graphics.DrawString(mo_IncLine.Title, mo_BF, mo_BB, ma_x(0), mf_YTop)
          If mb_ShowHours Then
            ms_Text = mo_IncLine.Hours
            mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
            mf_X = mv_SizeF.Width
            PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(4) - mf_X, mf_YTop)

            ms_Text = mo_IncLine.Rate
            mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
            mf_X = mv_SizeF.Width
            PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(5) - mf_X, mf_YTop)

            ms_Text = mo_IncLine.Amount
            mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
            mf_X = mv_SizeF.Width
            PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(6) - mf_X, mf_YTop)

            ms_Text = mo_IncLine.AmountYTD
            mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
            mf_X = mv_SizeF.Width
            PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(7) - mf_X, mf_YTop)
          Else
            ms_Text = mo_IncLine.Amount
            mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
            mf_X = mv_SizeF.Width
            PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(4) - mf_X, mf_YTop)

            ms_Text = mo_IncLine.AmountYTD
            mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
            mf_X = mv_SizeF.Width
            PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(5) - mf_X, mf_YTop)
          End If

          mf_YTop += mo_BF.GetHeight(PArgs.Graphics)

          go_RpController.PrintIndexA += 1
          If mf_YTop > go_RpController.PageBottom - 75 Then
            PArgs.HasMorePages = True
            mb_AllPrintedForPage = False
            Exit For
          End If
        End If
      Next

      If mb_AllPrintedForPage Then
        mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
        go_RpController.PrintFamilyA += 1
        go_RpController.PrintIndexA = 0
      End If

    End If


    ' Taxes and deductions always have two columns, Amount at ma_x(4) and Year-to-Date at ma_x(5);
    ' the heading is drawn even when GetDedLines returns no rows.
    If go_RpController.PrintFamilyA = 3 Then 'Print taxes and deductions
      ms_Text = "Taxes and Deductions"
      PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, ma_x(0), mf_YTop)
      ms_Text = "Amount"
      mf_XLeft = ma_x(4)
      mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
      mf_XLeft = mf_XLeft - mv_SizeF.Width
      PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)
      ms_Text = "Year-to-Date"
      mf_XLeft = ma_x(5)
      mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
      mf_XLeft = mf_XLeft - mv_SizeF.Width
      PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)

      '//  Lines under headings
      mf_YTop += mi_Height
      PArgs.Graphics.DrawLine(mo_BP, ma_x(0), mf_YTop, ma_x(0) + 200, mf_YTop)
      PArgs.Graphics.DrawLine(mo_BP, ma_x(4) - 90, mf_YTop, ma_x(4), mf_YTop)
      PArgs.Graphics.DrawLine(mo_BP, ma_x(5) - 90, mf_YTop, ma_x(5), mf_YTop)

      mf_YTop += CSng(mo_BF.GetHeight(PArgs.Graphics) * 0.3)
      mb_AllPrintedForPage = True
      mo_DedLineAL = clsRpCK_SummaryData.GetDedLines(lo_Py)
      For mi_I = 0 To mo_DedLineAL.Count - 1
        If go_RpController.PrintIndexA <= mi_I Then
          mo_DedLine = mo_DedLineAL(mi_I)
          PArgs.Graphics.DrawString(mo_DedLine.Title, mo_BF, mo_BB, ma_x(0), mf_YTop)

          ms_Text = mo_DedLine.Amount
          mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
          mf_X = mv_SizeF.Width
          PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(4) - mf_X, mf_YTop)

          ms_Text = mo_DedLine.AmountYTD
          mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
          mf_X = mv_SizeF.Width
          PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(5) - mf_X, mf_YTop)

          mf_YTop += mo_BF.GetHeight(PArgs.Graphics)

          go_RpController.PrintIndexA += 1
          If mf_YTop > go_RpController.PageBottom - 75 Then
            PArgs.HasMorePages = True
            mb_AllPrintedForPage = False
            Exit For
          End If
        End If
      Next

      If mb_AllPrintedForPage Then
        mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
        go_RpController.PrintFamilyA += 1
        go_RpController.PrintIndexA = 0
      End If
    End If

    ' Payments show a Number column at ma_x(4) and an Amount column at ma_x(5), both
    ' right-aligned, with titles at the left margin.
    If go_RpController.PrintFamilyA = 4 Then 'Print payments
      ms_Text = "Payments"
      PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, ma_x(0), mf_YTop)
      ms_Text = "Number"
      mf_XLeft = ma_x(4)
      mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
      mf_XLeft = mf_XLeft - mv_SizeF.Width
      PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)
      ms_Text = "Amount"
      mf_XLeft = ma_x(5)
      mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
      mf_XLeft = mf_XLeft - mv_SizeF.Width
      PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)

      '//  Lines under headings
      mf_YTop += mi_Height
      PArgs.Graphics.DrawLine(mo_BP, ma_x(0), mf_YTop, ma_x(0) + 200, mf_YTop)
      PArgs.Graphics.DrawLine(mo_BP, ma_x(4) - 90, mf_YTop, ma_x(4), mf_YTop)
      PArgs.Graphics.DrawLine(mo_BP, ma_x(5) - 90, mf_YTop, ma_x(5), mf_YTop)

      mf_YTop += CSng(mo_BF.GetHeight(PArgs.Graphics) * 0.3)
      mb_AllPrintedForPage = True
      mo_PayLineAL = clsRpCK_SummaryData.GetPyPayLines(lo_Py)
      For mi_I = 0 To mo_PayLineAL.Count - 1
        If go_RpController.PrintIndexA <= mi_I Then
          mo_PayLine = mo_PayLineAL(mi_I)
          PArgs.Graphics.DrawString(mo_PayLine.Title, mo_BF, mo_BB, ma_x(0), mf_YTop)

          ms_Text = mo_PayLine.Number
          mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
          mf_X = mv_SizeF.Width
          PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(4) - mf_X, mf_YTop)

          ms_Text = mo_PayLine.Amount
          mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
          mf_X = mv_SizeF.Width
          PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(5) - mf_X, mf_YTop)

          mf_YTop += mo_BF.GetHeight(PArgs.Graphics)

          go_RpController.PrintIndexA += 1
          If mf_YTop > go_RpController.PageBottom - 75 Then
            PArgs.HasMorePages = True
            mb_AllPrintedForPage = False
            Exit For
          End If
        End If
      Next

      If mb_AllPrintedForPage Then
        mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
        go_RpController.PrintFamilyA += 1
        go_RpController.PrintIndexA = 0
      End If
    End If

    ' "Payroll Include Leave" defaults to "1", unlike the other options here, so leave prints
    ' unless the setting turns it off; the heading and rows appear only when GetLvLines returns at
    ' least one row.
    If go_RpController.PrintFamilyA = 5 Then 'Print leave
      If go_Company.GetSetting("Summary Options", "Payroll Include Leave", "1") Then
        mo_LvLineAL = clsRpCK_SummaryData.GetLvLines(lo_Py)
        ' Adds the Use/Lose heading, rule and value at ma_x(16) only when this setting is on.
        mb_UseOrLose = go_Company.GetSetting("Summary Options", "Payroll Include Use-or-Lose", "0")
        If mo_LvLineAL.Count > 0 Then
          ms_Text = "Leave"
          PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, ma_x(0), mf_YTop)
          ms_Text = "Begin"
          mf_XLeft = ma_x(10)
          mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
          mf_XLeft = mf_XLeft - mv_SizeF.Width
          PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)
          ms_Text = "Earned"
          mf_XLeft = ma_x(11)
          mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
          mf_XLeft = mf_XLeft - mv_SizeF.Width
          PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)
          ms_Text = "YTD"
          mf_XLeft = ma_x(12)
          mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
          mf_XLeft = mf_XLeft - mv_SizeF.Width
          PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)
          ms_Text = "Used"
          mf_XLeft = ma_x(13)
          mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
          mf_XLeft = mf_XLeft - mv_SizeF.Width
          PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)
          ms_Text = "YTD"
          mf_XLeft = ma_x(14)
          mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
          mf_XLeft = mf_XLeft - mv_SizeF.Width
          PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)
          ms_Text = "Balance"
          mf_XLeft = ma_x(15)
          mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
          mf_XLeft = mf_XLeft - mv_SizeF.Width
          PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)
          If mb_UseOrLose Then
            ms_Text = "Use/Lose"
            mf_XLeft = ma_x(16)
            mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
            mf_XLeft = mf_XLeft - mv_SizeF.Width
            PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)
          End If

          '//  Lines under headings
          mf_YTop += mi_Height
          PArgs.Graphics.DrawLine(mo_BP, ma_x(0), mf_YTop, ma_x(0) + 150, mf_YTop)
          ' Draws the 70-unit rules under the six fixed leave columns, ma_x(10) through ma_x(15).
          For mi_LK = 10 To 15
            PArgs.Graphics.DrawLine(mo_BP, ma_x(mi_LK) - 70, mf_YTop, ma_x(mi_LK), mf_YTop)
          Next
          If mb_UseOrLose Then
            PArgs.Graphics.DrawLine(mo_BP, ma_x(16) - 70, mf_YTop, ma_x(16), mf_YTop)
          End If

          mf_YTop += CSng(mo_BF.GetHeight(PArgs.Graphics) * 0.3)
          mb_AllPrintedForPage = True

          For mi_I = 0 To mo_LvLineAL.Count - 1
            If go_RpController.PrintIndexA <= mi_I Then
              mo_LvLine = mo_LvLineAL(mi_I)
              PArgs.Graphics.DrawString(mo_LvLine.Title, mo_BF, mo_BB, ma_x(0), mf_YTop)

              ms_Text = mo_LvLine.Beginning
              mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
              mf_X = mv_SizeF.Width
              PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(10) - mf_X, mf_YTop)

              ms_Text = mo_LvLine.Earned
              mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
              mf_X = mv_SizeF.Width
              PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(11) - mf_X, mf_YTop)

              ms_Text = mo_LvLine.EarnedYTD
              mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
              mf_X = mv_SizeF.Width
              PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(12) - mf_X, mf_YTop)

              ms_Text = mo_LvLine.Used
              mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
              mf_X = mv_SizeF.Width
              PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(13) - mf_X, mf_YTop)

              ms_Text = mo_LvLine.UsedYTD
              mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
              mf_X = mv_SizeF.Width
              PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(14) - mf_X, mf_YTop)

              ms_Text = mo_LvLine.Balance
              mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
              mf_X = mv_SizeF.Width
              PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(15) - mf_X, mf_YTop)

              If mb_UseOrLose Then
                ms_Text = mo_LvLine.UseOrLose
                mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
                mf_X = mv_SizeF.Width
                PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(16) - mf_X, mf_YTop)
              End If

              mf_YTop += mo_BF.GetHeight(PArgs.Graphics)

              go_RpController.PrintIndexA += 1
              If mf_YTop > go_RpController.PageBottom - 75 Then
                PArgs.HasMorePages = True
                mb_AllPrintedForPage = False
                Exit For
              End If
            End If
          Next
          ' The extra line of space is added only when the last leave row fit on this page.
          If mb_AllPrintedForPage Then mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
        End If
      End If
      ' The flag tested here is set only inside the leave block; when leave is off or has no rows,
      ' it keeps whatever value the stages already run in this call gave it.
      If mb_AllPrintedForPage Then
        go_RpController.PrintFamilyA += 1
        go_RpController.PrintIndexA = 0
      End If
    End If

    ' The memo stage advances PrintFamilyA before drawing, so the memo prints at most once. If it
    ' pushes past PageBottom - 75, the method disposes its brush, pen and command itself and
    ' returns, and the next page begins at the note stage.
    If go_RpController.PrintFamilyA = 6 Then 'Print memo
      go_RpController.PrintFamilyA += 1
      go_RpController.PrintIndexA = 0
      If go_Company.GetSetting("Summary Options", "Payroll Include Memo", "0") Then
        ' The memo source comes from "Payroll Memo Option" as an Integer matched against CkMemo:
        ' no memo, fixed text from settings, the employee's own check memo, or the pay period
        ' written as begin date, " - ", end date in the company date format.
        Select Case CInt(go_Company.GetSetting("Check Options", "Payroll Memo Option", "0"))
          Case cEnum.CkMemo.None
            ms_Text = ""
          Case cEnum.CkMemo.User
            ms_Text = go_Company.GetSetting("Check Options", "Payroll Memo Text", "")
          Case cEnum.CkMemo.PerEm   'employees memo
            ms_Text = lo_Em.CkMemo
          Case CkMemo.PrdReported   'period reported
            ms_Text = Format(lo_Py.BeginDate, go_Company.DateFormat) & " - " & Format(lo_Py.EndDate, go_Company.DateFormat)
        End Select
        ' The memo is drawn as a single string without wrapping and followed by two body lines of
        ' space.
        If ms_Text.Length > 0 Then
          PArgs.Graphics.DrawString("Memo", mo_HF, mo_BB, ma_x(0), mf_YTop)
          mf_YTop += mi_Height
          PArgs.Graphics.DrawLine(mo_BP, ma_x(0), mf_YTop, ma_x(0) + 200, mf_YTop)
          mf_YTop += CSng(mo_BF.GetHeight(PArgs.Graphics) * 0.3)
          PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(0), mf_YTop)
          mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
          mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
          If mf_YTop > go_RpController.PageBottom - 75 Then
            PArgs.HasMorePages = True
            mo_BB.Dispose() : mo_BP.Dispose() : mo_Cursor.Dispose()
            Exit Sub
          End If
        End If
      End If
    End If

    ' The note is the last payroll stage and PrintFamilyA is not advanced here, so once the words
    ' all fit, HasMorePages stays False and printing ends. Its text is a stored message, the
    ' employee's notes, or text read from a file, as chosen by "Payroll Message Option".
    If go_RpController.PrintFamilyA = 7 Then 'Print other messagewords
      If go_Company.GetSetting("Summary Options", "Payroll Include Message", "0") Then
        Select Case CInt(go_Company.GetSetting("Check Options", "Payroll Message Option", "0"))
          Case CkMsg.None
            ms_Text = ""
          Case CkMsg.User
            ms_Text = clsRpCK_Check.GetMessage(CkFamily.CkPY, 0)
          Case CkMsg.PerEm
            ms_Text = lo_Em.Notes
          Case CkMsg.TextFile
            ms_Text = clsRpCK_Check.GetTextFromFile(CkFamily.CkPY, 0, "")
        End Select
        If ms_Text.Length > 0 Then
          ms_SingleSpace = vbCrLf
          ms_DoubleSpace = vbCrLf & " "
          PArgs.Graphics.DrawString("Note", mo_HF, mo_BB, ma_x(0), mf_YTop)
          mf_YTop += mi_Height
          PArgs.Graphics.DrawLine(mo_BP, ma_x(0), mf_YTop, ma_x(0) + 200, mf_YTop)
          mf_YTop += CSng(mo_BF.GetHeight(PArgs.Graphics) * 0.3)
          ' Adding a space after every line break lets Split, which divides on spaces, leave each
          ' break attached to the end of a word. Example: "Paid" & vbCrLf & "Thanks" becomes
          ' "Paid" & vbCrLf & " Thanks", which splits into "Paid" & vbCrLf and "Thanks"; the first
          ' word then marks a forced line end.
          ms_Text = Replace(ms_Text, ms_SingleSpace, ms_DoubleSpace)
          ms_Line2 = Split(ms_Text)
          ' The wrap width is a fixed 750 units, not scaled by the zoom factor, and each wrapped
          ' line advances by the body font height converted to Integer.
          mi_Length = 750
          mi_K = mo_BF.GetHeight(PArgs.Graphics)
          mb_AllPrintedForPage = True
          For mi_J = 0 To UBound(ms_Line2)
            ' PrintIndexA counts words already handled, so on a continuation page the words before
            ' it are skipped and wrapping resumes from the first unhandled word.
            If go_RpController.PrintIndexA <= mi_J Then
              If mi_J = 0 Then
                ms_Line = ms_Line2(0) & " "
              Else
                ' Measures the current line with the next word added; if that exceeds 750 units,
                ' the current line is drawn first and the word starts a new line. Example: "Thank
                ' you for " at 700 units plus "working" measuring 760 draws "Thank you for " and
                ' leaves "working " as the new line.
                mv_SizeF = PArgs.Graphics.MeasureString(ms_Line & ms_Line2(mi_J), mo_BF)
                mf_SpaceRight = mv_SizeF.Width
                If mf_SpaceRight > mi_Length Then
                  PArgs.Graphics.DrawString(ms_Line, mo_BF, mo_BB, ma_x(0), mf_YTop)
                  mf_YTop += mi_K
                  ms_Line = ""
                End If
                ms_Line = ms_Line & ms_Line2(mi_J) & " "
              End If
              ' A word ending with a line break draws the line it completes and starts an empty
              ' one, so breaks in the source text survive wrapping.
              If (Right(ms_Line2(mi_J), 2)) = ms_SingleSpace Then
                PArgs.Graphics.DrawString(ms_Line, mo_BF, mo_BB, ma_x(0), mf_YTop)
                mf_YTop += mi_K
                ms_Line = ""
              End If
              go_RpController.PrintIndexA += 1
            End If
            If mf_YTop > go_RpController.PageBottom - 75 Then
              PArgs.HasMorePages = True
              mb_AllPrintedForPage = False
              ' When ms_Line still holds a word, stepping back one makes the next page start with
              ' the word handled last. In the width-wrap case that word is the only thing left in
              ' ms_Line and has not yet been drawn.
              If ms_Line <> "" Then go_RpController.PrintIndexA -= 1
              Exit For
            End If
          Next
          ' Draws the unfinished last line after the loop; when the text ended on a line break it
          ' is empty.
          If mb_AllPrintedForPage Then PArgs.Graphics.DrawString(ms_Line, mo_BF, mo_BB, ma_x(0), mf_YTop)
        End If
      End If

    End If

    ' Disposes the brush, pen and command created in this call; the fonts come from
    ' go_RpController and are left alone.
    mo_BB.Dispose() : mo_BP.Dispose() : mo_Cursor.Dispose()
  End Sub

  ''' <summary>
  ''' Draws one page of a 1099 payment summary using the same staged, resumable layout as
  ''' PrintPayroll, but for a clsPa and its recipient and with "Form 1099" setting keys. The stages
  ''' are 0 header, 1 jobs, 2 compensations, 3 taxes and deductions, 4 payments, 5 memo and 6 note;
  ''' there is no leave stage.
  ''' </summary>
  Private Shared Sub PrintForm1099(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
    Dim ms_Text As String
    Dim mo_Cursor As Data.OleDb.OleDbCommand
    Dim mi_I As Integer
    Dim mb_AllPrintedForPage As Boolean
    Dim mb_ShowHours As Boolean
    Dim mi_Height As Integer
    Dim mo_HF As System.Drawing.Font = go_RpController.HeadingFont
    Dim mo_BF As System.Drawing.Font = go_RpController.BodyFont
    Dim mo_BB As New System.Drawing.SolidBrush(System.Drawing.Color.Black)
    Dim mo_BP As New System.Drawing.Pen(System.Drawing.Color.Black)
    ' Heading-font line height converted to Integer, used between each heading and its rule.
    mi_Height = mo_HF.GetHeight(PArgs.Graphics)
    Dim mi_X As Integer
    Dim ma_x(26) As Single
    Dim mf_X As Single
    Dim mf_XLeft As Single
    Dim mf_YTop As Single
    Dim mf_YAddrTop As Single
    Dim mf_YBottom As Single
    Dim mf_SpaceRight As Single
    Dim mv_SizeF As Drawing.SizeF
    Dim ms_SingleSpace As String
    Dim ms_DoubleSpace As String
    Dim ms_Address(8) As String
    Dim ms_Line As String
    Dim ms_Line2() As String
    Dim mi_Length As Integer
    ' Holds the envelope Up/Down Offset read from settings.
    Dim mi_HH As Integer
    Dim mi_K As Integer

    ' Same width-based zoom and column table as PrintPayroll, so both summaries line up alike; at
    ' PageWidth 600 the factor is 0.8 and at 900 it is capped to 1.
    Dim mf_PageZoomFactor As Single = go_RpController.PageWidth / 750
    If mf_PageZoomFactor > 1 Then mf_PageZoomFactor = 1
    ma_x(0) = go_RpController.PageLeft
    ma_x(1) = ma_x(0) + 400 * mf_PageZoomFactor 'Left Column Right Margin
    ma_x(2) = ma_x(1) + 150 * mf_PageZoomFactor 'Middle Column Right Margin
    ma_x(3) = ma_x(0) + 150 * mf_PageZoomFactor

    ma_x(4) = ma_x(0) + 320 * mf_PageZoomFactor
    ma_x(5) = ma_x(4) + 120 * mf_PageZoomFactor
    ma_x(6) = ma_x(5) + 120 * mf_PageZoomFactor
    ma_x(7) = ma_x(6) + 120 * mf_PageZoomFactor

    ma_x(10) = ma_x(0) + 240 * mf_PageZoomFactor
    ma_x(11) = ma_x(10) + 80 * mf_PageZoomFactor
    ma_x(12) = ma_x(11) + 80 * mf_PageZoomFactor
    ma_x(13) = ma_x(12) + 80 * mf_PageZoomFactor
    ma_x(14) = ma_x(13) + 80 * mf_PageZoomFactor
    ma_x(15) = ma_x(14) + 80 * mf_PageZoomFactor
    ma_x(16) = ma_x(15) + 80 * mf_PageZoomFactor

    ma_x(20) = ma_x(0) + 100 * mf_PageZoomFactor
    ma_x(21) = ma_x(20) + 100 * mf_PageZoomFactor
    ma_x(22) = ma_x(21) + 100 * mf_PageZoomFactor
    ma_x(23) = ma_x(22) + 180 * mf_PageZoomFactor
    ma_x(24) = ma_x(23) + 100 * mf_PageZoomFactor
    ma_x(25) = ma_x(24) + 100 * mf_PageZoomFactor
    Dim mo_CmpLine As clsRpCK_SummaryData.CmpLine
    Dim mo_JobLine As clsRpCK_SummaryData.JobLine
    Dim mo_PayLine As clsRpCK_SummaryData.PayLine
    Dim mo_TaxLine As clsRpCK_SummaryData.TaxLine

    go_RpController.PageNumber += 1
    go_RpController.TotalPages += 1

    ' The cast relies on Generate having stored a clsPa for the CkPA family; the recipient is
    ' loaded from the payment's IdRc on every page.
    Dim lo_Pa As clsPa = mo_CkItem.CkData
    Dim lo_Rc As New clsRc(lo_Pa.IdRc)

    ' Starts as False so that only an overflow below asks for another page.
    PArgs.HasMorePages = False

    mo_Cursor = New Data.OleDb.OleDbCommand
    mo_Cursor.Connection = go_Company.Connection
    '-------------------------------------------------------------------------------------------
    mf_YTop = go_RpController.PageTop
    ' Header stage, first page only: check numbering, the address blocks, the detail column and
    ' the optional period dates, following the same layout rules as the payroll header.
    If go_RpController.PrintFamilyA = 0 Then 'Selecting all lines from begining
      ' Assigns MiscIntA as the check number once per payment when IsDisplayed is False and
      ' "Assign Numbers" is on, then steps MiscIntA down for CheckDescending or up otherwise.
      If Not go_RpController.IsDisplayed AndAlso go_Company.GetSetting("Summary Options", "Assign Numbers", "0") Then
        lo_Pa.CheckNumber = go_RpController.MiscIntA
        lo_Pa.SaveCheckNumber()
        If BitCheck(go_RpController.CkAct.Options, CkActOp.CheckDescending) Then
          go_RpController.MiscIntA -= 1
        Else
          go_RpController.MiscIntA += 1
        End If
      End If
      If go_Company.GetSetting("Summary Options", "Format for Envelope", "0") Then
        mi_HH = go_Company.GetSetting("Summary Options", "Up/Down Offset", "0")
        mi_X = go_Company.GetSetting("Summary Options", "Left/Right Offset", "0")
        mf_YTop = go_RpController.PageTop + mi_HH
        mf_XLeft = ma_x(0) + mi_X

        'print company name and address
        PArgs.Graphics.DrawString(go_Company.Name, mo_BF, mo_BB, mf_XLeft, mf_YTop)
        ms_Address = go_Company.Address.Lines
        For mi_I = 0 To ms_Address.GetUpperBound(0)
          mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
          PArgs.Graphics.DrawString(ms_Address(mi_I), mo_BF, mo_BB, mf_XLeft, mf_YTop)
        Next

        'prints recipient name and address.
        mf_YTop = go_RpController.PageTop + mi_HH + 200
        ' Records where the recipient block starts so the detail column at ma_x(1) lines up with
        ' it, and mf_YBottom records where it ends.
        mf_YAddrTop = mf_YTop
        mf_XLeft = ma_x(0) + mi_X + 40 ' Move right for window envelope
        PArgs.Graphics.DrawString(lo_Rc.Name.FormattedAs(go_Company.NameFormat), mo_HF, mo_BB, mf_XLeft, mf_YTop)
        ms_Address = lo_Rc.Address.Lines
        For mi_I = 0 To ms_Address.GetUpperBound(0)
          mf_YTop += mo_HF.GetHeight(PArgs.Graphics)
          PArgs.Graphics.DrawString(ms_Address(mi_I), mo_HF, mo_BB, mf_XLeft, mf_YTop)
        Next
        mf_YBottom = mf_YTop
      Else
        mf_YTop = Heading(PArgs, go_RpController, go_Company.Name, "Payroll Summary", "")

        mf_YTop += 10
        mf_YAddrTop = mf_YTop
        mf_XLeft = ma_x(0)
        'prints recipient name and address.
        PArgs.Graphics.DrawString(lo_Rc.Name.FormattedAs(go_Company.NameFormat), mo_HF, mo_BB, mf_XLeft, mf_YTop)
        ms_Address = lo_Rc.Address.Lines
        For mi_I = 0 To ms_Address.GetUpperBound(0)
          mf_YTop += mo_HF.GetHeight(PArgs.Graphics)
          PArgs.Graphics.DrawString(ms_Address(mi_I), mo_HF, mo_BB, mf_XLeft, mf_YTop)
        Next
        mf_YBottom = mf_YTop
      End If

      mf_YTop = mf_YAddrTop
      mf_XLeft = ma_x(1)
      'prints pay date and social security number
      PArgs.Graphics.DrawString("Pay Date:", mo_BF, mo_BB, mf_XLeft, mf_YTop)
      mf_XLeft = ma_x(2)
      PArgs.Graphics.DrawString(Format(lo_Pa.PayDate, go_Company.DateFormat), mo_BF, mo_BB, mf_XLeft, mf_YTop)

      ' The 1099 detail column offers the recipient's social security number and Federal EIN, the
      ' company FEIN and the department, each advancing one body line only when drawn.
      If go_Company.GetSetting("Summary Options", "Form 1099 Include SSAN", "0") Then
        mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
        mf_XLeft = ma_x(1)
        PArgs.Graphics.DrawString("Social Security:", mo_BF, mo_BB, mf_XLeft, mf_YTop)
        mf_XLeft = ma_x(2)
        PArgs.Graphics.DrawString(lo_Rc.SSAN, mo_BF, mo_BB, mf_XLeft, mf_YTop)
      End If


      If go_Company.GetSetting("Summary Options", "Form 1099 Include Federal EIN", "0") Then
        mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
        mf_XLeft = ma_x(1)
        PArgs.Graphics.DrawString("Federal EIN:", mo_BF, mo_BB, mf_XLeft, mf_YTop)
        mf_XLeft = ma_x(2)
        PArgs.Graphics.DrawString(lo_Rc.FederalEIN, mo_BF, mo_BB, mf_XLeft, mf_YTop)
      End If

      If go_Company.GetSetting("Summary Options", "Form 1099 Include Co FEIN", "0") Then
        mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
        mf_XLeft = ma_x(1)
        PArgs.Graphics.DrawString("Company FEIN:", mo_BF, mo_BB, mf_XLeft, mf_YTop)
        mf_XLeft = ma_x(2)
        PArgs.Graphics.DrawString(go_Company.GetSetting("Federal", "EIN", ""), mo_BF, mo_BB, mf_XLeft, mf_YTop)
      End If

      If go_Company.GetSetting("Summary Options", "Form 1099 Include Department", "0") Then
        mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
        mf_XLeft = ma_x(1)
        PArgs.Graphics.DrawString("Department:", mo_BF, mo_BB, mf_XLeft, mf_YTop)
        mf_XLeft = ma_x(2)
        PArgs.Graphics.DrawString(clsCoJob.GetTitle(lo_Pa.IdDp, JobType.Department), mo_BF, mo_BB, mf_XLeft, mf_YTop)
      End If


      ' The body resumes below the longer of the address block and the detail column, with three
      ' heading lines of gap for envelopes and two otherwise.
      If mf_YTop < mf_YBottom Then mf_YTop = mf_YBottom
      If go_Company.GetSetting("Summary Options", "Format for Envelope", "0") Then
        mf_YTop += mo_HF.GetHeight(PArgs.Graphics) * 3
      Else
        mf_YTop += mo_HF.GetHeight(PArgs.Graphics) * 2
      End If

      If go_Company.GetSetting("Summary Options", "Form 1099 Include Beginning", "0") Then
        mf_XLeft = ma_x(0)
        PArgs.Graphics.DrawString("Period Beginning:", mo_BF, mo_BB, mf_XLeft, mf_YTop)
        mf_XLeft = ma_x(3)
        PArgs.Graphics.DrawString(Format(lo_Pa.BeginDate, go_Company.DateFormat), mo_BF, mo_BB, mf_XLeft, mf_YTop)
        mf_YTop = mf_YTop + mo_BF.GetHeight(PArgs.Graphics)
      End If

      If go_Company.GetSetting("Summary Options", "Form 1099 Include Ending", "0") Then
        mf_XLeft = ma_x(0)
        PArgs.Graphics.DrawString("Period Ending:", mo_BF, mo_BB, mf_XLeft, mf_YTop)
        mf_XLeft = ma_x(3)
        PArgs.Graphics.DrawString(Format(lo_Pa.EndDate, go_Company.DateFormat), mo_BF, mo_BB, mf_XLeft, mf_YTop)
        mf_YTop = mf_YTop + mo_BF.GetHeight(PArgs.Graphics)
      End If

      ' Stage 0 completes on the page where it starts and hands over to the job stage with one
      ' heading line of space.
      go_RpController.PrintFamilyA += 1
      mf_YTop += mo_HF.GetHeight(PArgs.Graphics)
    End If

    If go_RpController.PrintFamilyA = 1 Then 'Print information about jobs committed to the payment.
      ' Job rows print only when the payment is by job and "Form 1099 Include Job" is on;
      ' otherwise the stage advances at once.
      If lo_Pa.PayByJob AndAlso go_Company.GetSetting("Summary Options", "Form 1099 Include Job", "0") Then

        '//  Print headings
        ms_Text = "Job Code"
        PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, ma_x(0), mf_YTop)
        ms_Text = "Class"
        PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, ma_x(20), mf_YTop)
        ms_Text = "Category"
        PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, ma_x(21), mf_YTop)
        ms_Text = "Income"
        PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, ma_x(22), mf_YTop)
        ' An empty HoursMap hides the hours and rate columns and moves the amount column to
        ' ma_x(23).
        ms_Text = lo_Pa.HoursMap
        mb_ShowHours = ms_Text <> ""
        If mb_ShowHours Then
          mf_XLeft = ma_x(23)
          mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
          mf_XLeft = mf_XLeft - mv_SizeF.Width
          PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)

          ms_Text = "Rate"
          mf_XLeft = ma_x(24)
          mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
          mf_XLeft = mf_XLeft - mv_SizeF.Width
          PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)

          ms_Text = "Amount"
          mf_XLeft = ma_x(25)
          mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
          mf_XLeft = mf_XLeft - mv_SizeF.Width
          PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)
        Else
          ms_Text = "Amount"
          mf_XLeft = ma_x(23)
          mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
          mf_XLeft = mf_XLeft - mv_SizeF.Width
          PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)
        End If

        '//  Lines under headings
        mf_YTop += mi_Height
        PArgs.Graphics.DrawLine(mo_BP, ma_x(0), mf_YTop, ma_x(0) + 70, mf_YTop)
        PArgs.Graphics.DrawLine(mo_BP, ma_x(20), mf_YTop, ma_x(20) + 70, mf_YTop)
        PArgs.Graphics.DrawLine(mo_BP, ma_x(21), mf_YTop, ma_x(21) + 70, mf_YTop)
        PArgs.Graphics.DrawLine(mo_BP, ma_x(22), mf_YTop, ma_x(22) + 70, mf_YTop)
        If mb_ShowHours Then
          PArgs.Graphics.DrawLine(mo_BP, ma_x(23) - 70, mf_YTop, ma_x(23), mf_YTop)
          PArgs.Graphics.DrawLine(mo_BP, ma_x(24) - 70, mf_YTop, ma_x(24), mf_YTop)
          PArgs.Graphics.DrawLine(mo_BP, ma_x(25) - 70, mf_YTop, ma_x(25), mf_YTop)
        Else
          PArgs.Graphics.DrawLine(mo_BP, ma_x(23) - 70, mf_YTop, ma_x(23), mf_YTop)
        End If
        '//  Get lines to print
        mf_YTop += CSng(mo_BF.GetHeight(PArgs.Graphics) * 0.3)
        mb_AllPrintedForPage = True
        ' Rows are fetched again on every page that reaches this stage, and PrintIndexA indexes
        ' into this list to resume.
        mo_JobLineAL = clsRpCK_SummaryData.GetPaJobLines(lo_Pa)
        For mi_I = 0 To mo_JobLineAL.Count - 1
          If go_RpController.PrintIndexA <= mi_I Then
            mo_JobLine = mo_JobLineAL(mi_I)

            PArgs.Graphics.DrawString(mo_JobLine.J1Abbreviation, mo_BF, mo_BB, ma_x(0), mf_YTop)
            PArgs.Graphics.DrawString(mo_JobLine.J2Abbreviation, mo_BF, mo_BB, ma_x(20), mf_YTop)
            PArgs.Graphics.DrawString(mo_JobLine.J3Abbreviation, mo_BF, mo_BB, ma_x(21), mf_YTop)
            PArgs.Graphics.DrawString(mo_JobLine.IncomeAbbreviation, mo_BF, mo_BB, ma_x(22), mf_YTop)

            '//  Set hours/rate/amount for right justify
            If mb_ShowHours Then
              ms_Text = mo_JobLine.Hours
              mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
              mf_X = mv_SizeF.Width
              PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(23) - mf_X, mf_YTop)

              ms_Text = mo_JobLine.Rate
              mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
              mf_X = mv_SizeF.Width
              PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(24) - mf_X, mf_YTop)

              ms_Text = mo_JobLine.Amount
              mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
              mf_X = mv_SizeF.Width
              PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(25) - mf_X, mf_YTop)
            Else
              ms_Text = mo_JobLine.Amount
              mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
              mf_X = mv_SizeF.Width
              PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(23) - mf_X, mf_YTop)
            End If

            mf_YTop += mo_BF.GetHeight(PArgs.Graphics)

            go_RpController.PrintIndexA += 1
            ' The row is drawn before the check, so the row that crosses PageBottom - 75 stays on
            ' this page and the loop stops before the next one.
            If mf_YTop > go_RpController.PageBottom - 75 Then
              PArgs.HasMorePages = True
              mb_AllPrintedForPage = False
              Exit For
            End If
          End If
        Next
        ' Advances to the next stage and resets PrintIndexA only when every row fit; an empty list
        ' counts as fitting.
        If mb_AllPrintedForPage Then
          mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
          go_RpController.PrintFamilyA += 1
          go_RpController.PrintIndexA = 0
        End If
      Else
        go_RpController.PrintFamilyA += 1
      End If
    End If

    ' Compensations follow the incomes layout: four right-aligned columns when HoursMap is set,
    ' otherwise Amount and Year-to-Date only.
    If go_RpController.PrintFamilyA = 2 Then 'Print compensations
      ms_Text = "Compensations"
      PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, ma_x(0), mf_YTop)

      '//  Print headings and get column offsets to right justify
      ms_Text = lo_Pa.HoursMap
      mb_ShowHours = ms_Text <> ""
      If mb_ShowHours Then
        mf_XLeft = ma_x(4)
        mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
        mf_XLeft = mf_XLeft - mv_SizeF.Width
        PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)

        ms_Text = "Rate"
        mf_XLeft = ma_x(5)
        mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
        mf_XLeft = mf_XLeft - mv_SizeF.Width
        PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)

        ms_Text = "Amount"
        mf_XLeft = ma_x(6)
        mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
        mf_XLeft = mf_XLeft - mv_SizeF.Width
        PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)

        ms_Text = "Year-to-Date"
        mf_XLeft = ma_x(7)
        mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
        mf_XLeft = mf_XLeft - mv_SizeF.Width
        PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)
      Else
        ms_Text = "Amount"
        mf_XLeft = ma_x(4)
        mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
        mf_XLeft = mf_XLeft - mv_SizeF.Width
        PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)

        ms_Text = "Year-to-Date"
        mf_XLeft = ma_x(5)
        mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
        mf_XLeft = mf_XLeft - mv_SizeF.Width
        PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)
      End If

      '//  Lines under headings
      mf_YTop += mi_Height
      PArgs.Graphics.DrawLine(mo_BP, ma_x(0), mf_YTop, ma_x(0) + 200, mf_YTop)

      If mb_ShowHours Then
        PArgs.Graphics.DrawLine(mo_BP, ma_x(4) - 90, mf_YTop, ma_x(4), mf_YTop)
        PArgs.Graphics.DrawLine(mo_BP, ma_x(5) - 90, mf_YTop, ma_x(5), mf_YTop)
        PArgs.Graphics.DrawLine(mo_BP, ma_x(6) - 90, mf_YTop, ma_x(6), mf_YTop)
        PArgs.Graphics.DrawLine(mo_BP, ma_x(7) - 90, mf_YTop, ma_x(7), mf_YTop)
      Else
        PArgs.Graphics.DrawLine(mo_BP, ma_x(4) - 90, mf_YTop, ma_x(4), mf_YTop)
        PArgs.Graphics.DrawLine(mo_BP, ma_x(5) - 90, mf_YTop, ma_x(5), mf_YTop)
      End If

      mf_YTop += CSng(mo_BF.GetHeight(PArgs.Graphics) * 0.3)
      mb_AllPrintedForPage = True
      ' Compensation rows for the payment, each with title, hours, rate, amount and year-to-date
      ' text.
      mo_CmpLineAL = clsRpCK_SummaryData.GetCmpLines(lo_Pa)
      For mi_I = 0 To mo_CmpLineAL.Count - 1
        If go_RpController.PrintIndexA <= mi_I Then
          mo_CmpLine = mo_CmpLineAL(mi_I)
          PArgs.Graphics.DrawString(mo_CmpLine.Title, mo_BF, mo_BB, ma_x(0), mf_YTop)
          If mb_ShowHours Then
            ms_Text = mo_CmpLine.Hours
            mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
            mf_X = mv_SizeF.Width
            PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(4) - mf_X, mf_YTop)

            ms_Text = mo_CmpLine.Rate
            mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
            mf_X = mv_SizeF.Width
            PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(5) - mf_X, mf_YTop)

            ms_Text = mo_CmpLine.Amount
            mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
            mf_X = mv_SizeF.Width
            PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(6) - mf_X, mf_YTop)

            ms_Text = mo_CmpLine.AmountYTD
            mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
            mf_X = mv_SizeF.Width
            PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(7) - mf_X, mf_YTop)
          Else
            ms_Text = mo_CmpLine.Amount
            mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
            mf_X = mv_SizeF.Width
            PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(4) - mf_X, mf_YTop)

            ms_Text = mo_CmpLine.AmountYTD
            mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
            mf_X = mv_SizeF.Width
            PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(5) - mf_X, mf_YTop)
          End If

          mf_YTop += mo_BF.GetHeight(PArgs.Graphics)

          go_RpController.PrintIndexA += 1

          If mf_YTop > go_RpController.PageBottom - 75 Then
            PArgs.HasMorePages = True
            mb_AllPrintedForPage = False
            Exit For
          End If
        End If
      Next

      If mb_AllPrintedForPage Then
        mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
        go_RpController.PrintFamilyA += 1
        go_RpController.PrintIndexA = 0
      End If

    End If

    If go_RpController.PrintFamilyA = 3 Then 'Print taxes and deductions
      ' This whole stage, heading included, is skipped when the payment's TaxYTDAL is empty,
      ' although the rows printed come from GetTaxLines.
      If lo_Pa.TaxYTDAL.Count > 0 Then
        ms_Text = "Taxes and Deductions"
        PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, ma_x(0), mf_YTop)
        ms_Text = "Amount"
        mf_XLeft = ma_x(4)
        mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
        mf_XLeft = mf_XLeft - mv_SizeF.Width
        PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)
        ms_Text = "Year-to-Date"
        mf_XLeft = ma_x(5)
        mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
        mf_XLeft = mf_XLeft - mv_SizeF.Width
        PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)

        '//  Lines under headings
        mf_YTop += mi_Height
        PArgs.Graphics.DrawLine(mo_BP, ma_x(0), mf_YTop, ma_x(0) + 200, mf_YTop)
        PArgs.Graphics.DrawLine(mo_BP, ma_x(4) - 90, mf_YTop, ma_x(4), mf_YTop)
        PArgs.Graphics.DrawLine(mo_BP, ma_x(5) - 90, mf_YTop, ma_x(5), mf_YTop)

        mf_YTop += CSng(mo_BF.GetHeight(PArgs.Graphics) * 0.3)
        mb_AllPrintedForPage = True
        ' Tax rows resume from PrintIndexA on continuation pages, like the other row stages.
        mo_TaxLineAL = clsRpCK_SummaryData.GetTaxLines(lo_Pa)
        For mi_I = 0 To mo_TaxLineAL.Count - 1
          If go_RpController.PrintIndexA <= mi_I Then
            mo_TaxLine = mo_TaxLineAL(mi_I)
            PArgs.Graphics.DrawString(mo_TaxLine.Title, mo_BF, mo_BB, ma_x(0), mf_YTop)

            ms_Text = mo_TaxLine.Amount
            mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
            mf_X = mv_SizeF.Width
            PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(4) - mf_X, mf_YTop)

            ms_Text = mo_TaxLine.AmountYTD
            mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
            mf_X = mv_SizeF.Width
            PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(5) - mf_X, mf_YTop)

            mf_YTop += mo_BF.GetHeight(PArgs.Graphics)

            go_RpController.PrintIndexA += 1
            If mf_YTop > go_RpController.PageBottom - 75 Then
              PArgs.HasMorePages = True
              mb_AllPrintedForPage = False
              Exit For
            End If
          End If
        Next

        If mb_AllPrintedForPage Then
          mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
          go_RpController.PrintFamilyA += 1
          go_RpController.PrintIndexA = 0
        End If
      Else
        go_RpController.PrintFamilyA += 1
      End If
    End If

    If go_RpController.PrintFamilyA = 4 Then 'Print payments
      ms_Text = "Payments"
      PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, ma_x(0), mf_YTop)
      ms_Text = "Number"
      mf_XLeft = ma_x(4)
      mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
      mf_XLeft = mf_XLeft - mv_SizeF.Width
      PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)
      ms_Text = "Amount"
      mf_XLeft = ma_x(5)
      mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_HF)
      mf_XLeft = mf_XLeft - mv_SizeF.Width
      PArgs.Graphics.DrawString(ms_Text, mo_HF, mo_BB, mf_XLeft, mf_YTop)

      '//  Lines under headings
      mf_YTop += mi_Height
      PArgs.Graphics.DrawLine(mo_BP, ma_x(0), mf_YTop, ma_x(0) + 200, mf_YTop)
      PArgs.Graphics.DrawLine(mo_BP, ma_x(4) - 90, mf_YTop, ma_x(4), mf_YTop)
      PArgs.Graphics.DrawLine(mo_BP, ma_x(5) - 90, mf_YTop, ma_x(5), mf_YTop)

      mf_YTop += CSng(mo_BF.GetHeight(PArgs.Graphics) * 0.3)
      mb_AllPrintedForPage = True
      ' Payment rows for the 1099 payment, shown with a number and an amount column.
      mo_PayLineAL = clsRpCK_SummaryData.GetPaPayLines(lo_Pa)
      For mi_I = 0 To mo_PayLineAL.Count - 1
        If go_RpController.PrintIndexA <= mi_I Then
          mo_PayLine = mo_PayLineAL(mi_I)
          PArgs.Graphics.DrawString(mo_PayLine.Title, mo_BF, mo_BB, ma_x(0), mf_YTop)

          ms_Text = mo_PayLine.Number
          mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
          mf_X = mv_SizeF.Width
          PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(4) - mf_X, mf_YTop)

          ms_Text = mo_PayLine.Amount
          mv_SizeF = PArgs.Graphics.MeasureString(ms_Text, mo_BF)
          mf_X = mv_SizeF.Width
          PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(5) - mf_X, mf_YTop)

          mf_YTop += mo_BF.GetHeight(PArgs.Graphics)

          go_RpController.PrintIndexA += 1
          If mf_YTop > go_RpController.PageBottom - 75 Then
            PArgs.HasMorePages = True
            mb_AllPrintedForPage = False
            Exit For
          End If
        End If
      Next

      If mb_AllPrintedForPage Then
        mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
        go_RpController.PrintFamilyA += 1
        go_RpController.PrintIndexA = 0
      End If
    End If

    ' The memo stage advances before drawing so it prints at most once; the per-person option uses
    ' the recipient's check memo. Overflow returns early after disposing the brush, pen and
    ' command, and the next page starts at the note stage.
    If go_RpController.PrintFamilyA = 5 Then 'Print memo
      go_RpController.PrintFamilyA += 1
      go_RpController.PrintIndexA = 0
      If go_Company.GetSetting("Summary Options", "Form 1099 Include Memo", "0") Then
        Select Case CInt(go_Company.GetSetting("Check Options", "Form 1099 Memo Option", "0"))
          Case cEnum.CkMemo.None
            ms_Text = ""
          Case cEnum.CkMemo.User
            ms_Text = go_Company.GetSetting("Check Options", "Form 1099 Memo Text", "")
          Case cEnum.CkMemo.PerEm   'recipients memo
            ms_Text = lo_Rc.CkMemo
          Case CkMemo.PrdReported   'period reported
            ms_Text = Format(lo_Pa.BeginDate, go_Company.DateFormat) & " - " & Format(lo_Pa.EndDate, go_Company.DateFormat)
        End Select
        If ms_Text.Length > 0 Then
          PArgs.Graphics.DrawString("Memo", mo_HF, mo_BB, ma_x(0), mf_YTop)
          mf_YTop += mi_Height
          PArgs.Graphics.DrawLine(mo_BP, ma_x(0), mf_YTop, ma_x(0) + 200, mf_YTop)
          mf_YTop += CSng(mo_BF.GetHeight(PArgs.Graphics) * 0.3)
          PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(0), mf_YTop)
          mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
          mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
          If mf_YTop > go_RpController.PageBottom - 75 Then
            PArgs.HasMorePages = True
            mo_BB.Dispose() : mo_BP.Dispose() : mo_Cursor.Dispose()
            Exit Sub
          End If
        End If
      End If
    End If

    ' The final 1099 stage, word-wrapped and resumable like the payroll note, with text from a
    ' stored message, the recipient's notes or a text file, chosen by "Form 1099 Message Option".
    If go_RpController.PrintFamilyA = 6 Then 'Print other messagewords
      If go_Company.GetSetting("Summary Options", "Form 1099 Include Message", "0") Then
        Select Case CInt(go_Company.GetSetting("Check Options", "Form 1099 Message Option", "0"))
          Case CkMsg.None
            ms_Text = ""
          Case CkMsg.User
            ms_Text = clsRpCK_Check.GetMessage(CkFamily.CkPA, 0)
          Case CkMsg.PerEm
            ms_Text = lo_Rc.Notes
          Case CkMsg.TextFile
            ms_Text = clsRpCK_Check.GetTextFromFile(CkFamily.CkPA, 0, "")
        End Select
        If ms_Text.Length > 0 Then
          ms_SingleSpace = vbCrLf
          ms_DoubleSpace = vbCrLf & " "
          mb_AllPrintedForPage = True
          PArgs.Graphics.DrawString("Note", mo_HF, mo_BB, ma_x(0), mf_YTop)
          mf_YTop += mi_Height
          PArgs.Graphics.DrawLine(mo_BP, ma_x(0), mf_YTop, ma_x(0) + 200, mf_YTop)
          mf_YTop += CSng(mo_BF.GetHeight(PArgs.Graphics) * 0.3)
          ' Attaches each line break to the end of a word so that Split on spaces keeps it, and a
          ' word ending in a break forces a line end below.
          ms_Text = Replace(ms_Text, ms_SingleSpace, ms_DoubleSpace)
          ms_Line2 = Split(ms_Text)
          mi_Length = 750
          mi_K = mo_BF.GetHeight(PArgs.Graphics)
          mb_AllPrintedForPage = True
          ' PrintIndexA counts words handled; lines wrap when the current line plus the next word
          ' would measure more than 750 units.
          For mi_I = 0 To UBound(ms_Line2)
            If go_RpController.PrintIndexA <= mi_I Then
              If mi_I = 0 Then
                ms_Line = ms_Line2(0) & " "
              Else
                mv_SizeF = PArgs.Graphics.MeasureString(ms_Line & ms_Line2(mi_I), mo_BF)
                mf_SpaceRight = mv_SizeF.Width
                If mf_SpaceRight > mi_Length Then
                  PArgs.Graphics.DrawString(ms_Line, mo_BF, mo_BB, ma_x(0), mf_YTop)
                  mf_YTop += mi_K
                  ms_Line = ""
                End If
                ms_Line = ms_Line & ms_Line2(mi_I) & " "
              End If
              If (Right(ms_Line2(mi_I), 2)) = ms_SingleSpace Then
                PArgs.Graphics.DrawString(ms_Line, mo_BF, mo_BB, ma_x(0), mf_YTop)
                mf_YTop += mi_K
                ms_Line = ""
              End If
              go_RpController.PrintIndexA += 1
            End If
            ' When the page overflows and ms_Line still holds a word, this steps back one word so
            ' the next page begins with the word handled last.
            If mf_YTop > go_RpController.PageBottom - 75 Then
              PArgs.HasMorePages = True
              mb_AllPrintedForPage = False
              If ms_Line <> "" Then go_RpController.PrintIndexA -= 1
              Exit For
            End If
          Next
          If mb_AllPrintedForPage Then PArgs.Graphics.DrawString(ms_Line, mo_BF, mo_BB, ma_x(0), mf_YTop)
        End If
      End If

    End If

    ' Disposes the objects created in this call; the fonts belong to go_RpController.
    mo_BB.Dispose() : mo_BP.Dispose() : mo_Cursor.Dispose()
  End Sub

  ''' <summary>
  ''' Draws a deposit payment summary. PrintIndexA = 0 marks the first page, which carries the
  ''' header, date, payment method, line items, total and memo; any later page only draws a heading,
  ''' or starts at a fixed y of 75 for envelopes, and continues the note from word PrintIndexA.
  ''' </summary>
  Private Shared Sub PrintPayment(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
    Dim mi_I As Integer
    Dim mo_BF As System.Drawing.Font = go_RpController.BodyFont
    Dim mo_BB As New System.Drawing.SolidBrush(System.Drawing.Color.Black)
    Dim mo_HF As System.Drawing.Font = go_RpController.HeadingFont
    Dim mo_BP As New System.Drawing.Pen(System.Drawing.Color.Black)
    Dim mo_Line As clsPmtLine
    ' Column positions: 0 the left margin, 1 the value column 150 units right, 2 the line item
    ' titles indented 25, and 3 the right edge for amounts 300 beyond that. At zoom 1 amounts end
    ' at PageLeft + 325.
    Dim ma_x(10) As Single
    Dim mf_X As Single
    Dim mf_XLeft As Single
    Dim mf_YTop As Single
    Dim mf_AddressBottom As Single
    Dim mf_AddressTop As Single
    Dim ms_Address(8) As String
    Dim mf_PageZoomFactor As Single = go_RpController.PageWidth / 750
    If mf_PageZoomFactor > 1 Then mf_PageZoomFactor = 1

    ma_x(0) = go_RpController.PageLeft
    ma_x(1) = ma_x(0) + 150 * mf_PageZoomFactor
    ma_x(2) = ma_x(0) + 25 * mf_PageZoomFactor
    ma_x(3) = ma_x(2) + 300 * mf_PageZoomFactor

    ' The cast relies on Generate having stored a clsPmt for CkPM1 or CkPM2; the deposit record it
    ' refers to supplies the payee, address, title and message options.
    Dim lo_Pm As clsPmt = mo_CkItem.CkData
    Dim lo_Dpo As New clsCoDpo(lo_Pm.IdCoDpo)
    Dim ms_Text As String

    go_RpController.PageNumber += 1
    go_RpController.TotalPages += 1
    '-------------------------------------------------------------------------------------------
    If go_RpController.PrintIndexA = 0 AndAlso Not go_RpController.IsDisplayed AndAlso go_Company.GetSetting("Summary Options", "Assign Numbers", "0") Then
      lo_Pm.CheckNumber = go_RpController.MiscIntA
      lo_Pm.SaveCheckNumber()
      If BitCheck(go_RpController.CkAct.Options, CkActOp.CheckDescending) Then
        go_RpController.MiscIntA -= 1
      Else
        go_RpController.MiscIntA += 1
      End If
    End If
    If go_RpController.PrintIndexA = 0 Then
      'if printing for window envelopes, lines are moved by the offsets.
      If go_Company.GetSetting("Summary Options", "Format for Envelope", "0") Then
        ' Envelope offsets: company block at PageTop plus the Up/Down Offset, payee block 200
        ' units lower and 40 further right.
        Dim mi_Addmore As Integer = go_Company.GetSetting("Summary Options", "Up/Down Offset", "0")
        Dim mi_X As Integer = go_Company.GetSetting("Summary Options", "Left/Right Offset", "0")
        mf_YTop = go_RpController.PageTop + mi_Addmore
        mf_XLeft = ma_x(0) + mi_X
        'print company name and address
        PArgs.Graphics.DrawString(go_Company.Name, mo_BF, mo_BB, mf_XLeft, mf_YTop)
        ms_Address = go_Company.Address.Lines
        For mi_I = 0 To ms_Address.GetUpperBound(0)
          mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
          PArgs.Graphics.DrawString(ms_Address(mi_I), mo_BF, mo_BB, mf_XLeft, mf_YTop)
        Next
        mf_YTop = go_RpController.PageTop + mi_Addmore + 200
        mf_AddressTop = mf_YTop
        mf_XLeft = ma_x(0) + mi_X + 40  ' Move right for window envelope
        'prints payee name and address.
        PArgs.Graphics.DrawString(lo_Dpo.Payee, mo_HF, mo_BB, mf_XLeft, mf_YTop)
        ms_Address = lo_Dpo.Address.Lines
        For mi_I = 0 To ms_Address.GetUpperBound(0)
          mf_YTop += mo_HF.GetHeight(PArgs.Graphics)
          PArgs.Graphics.DrawString(ms_Address(mi_I), mo_HF, mo_BB, mf_XLeft, mf_YTop)
        Next
        mf_AddressBottom = mf_YTop
      Else
        'prints payee name and address.
        mf_YTop = Heading(PArgs, go_RpController, go_Company.Name, "Payment Summary", "")
        mf_YTop += 10
        mf_AddressTop = mf_YTop
        mf_XLeft = ma_x(0)
        PArgs.Graphics.DrawString(lo_Dpo.Payee, mo_HF, mo_BB, mf_XLeft, mf_YTop)
        ms_Address = lo_Dpo.Address.Lines
        For mi_I = 0 To ms_Address.GetUpperBound(0)
          mf_YTop += mo_HF.GetHeight(PArgs.Graphics)
          PArgs.Graphics.DrawString(ms_Address(mi_I), mo_HF, mo_BB, mf_XLeft, mf_YTop)
        Next
        mf_AddressBottom = mf_YTop
      End If

      ' Unlike the payroll and 1099 headers, the details start below the address block instead of
      ' beside it.
      mf_YTop = mf_AddressBottom
      mf_YTop += mo_HF.GetHeight(PArgs.Graphics) * 2
      PArgs.Graphics.DrawString("Date:", mo_BF, mo_BB, ma_x(0), mf_YTop)
      PArgs.Graphics.DrawString(Format(lo_Pm.DateOfPayment, go_Company.DateFormat), mo_BF, mo_BB, ma_x(1), mf_YTop)

      mf_YTop += mo_HF.GetHeight(PArgs.Graphics)
      ' Direct deposit is tested first, then EFTPS; otherwise the check number line shows "None"
      ' for CheckNumber.None, the EFTPS number for CheckNumber.EFTPS, and the number itself for
      ' any other value.
      If lo_Pm.DDIsActive Then
        PArgs.Graphics.DrawString("Direct Deposit Account:", mo_BF, mo_BB, ma_x(0), mf_YTop)
        PArgs.Graphics.DrawString(lo_Dpo.DDAccount, mo_BF, mo_BB, ma_x(1), mf_YTop)
      ElseIf lo_Pm.EFTPSIsActive Then
        PArgs.Graphics.DrawString("EFTPS Reference:", mo_BF, mo_BB, ma_x(0), mf_YTop)
        PArgs.Graphics.DrawString(lo_Pm.EFTPSNumber, mo_BF, mo_BB, ma_x(1), mf_YTop)
      Else
        If lo_Pm.CheckNumber = CheckNumber.None Then
          ms_Text = "None"
        ElseIf lo_Pm.CheckNumber = CheckNumber.EFTPS Then
          ms_Text = lo_Pm.EFTPSNumber
        Else
          ms_Text = CStr(lo_Pm.CheckNumber)
        End If
        PArgs.Graphics.DrawString("Check Number:", mo_BF, mo_BB, ma_x(0), mf_YTop)
        PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(1), mf_YTop)
      End If

      mf_YTop += mo_HF.GetHeight(PArgs.Graphics) * 2
      PArgs.Graphics.DrawString(lo_Dpo.Title, mo_BF, mo_BB, ma_x(0), mf_YTop)
      ' A line prints when its amount is nonzero or it is flagged ReportIfZero; refund lines get
      ' "(Not in total)" just right of the amount column.
      For Each mo_Line In lo_Pm.LineAL
        If mo_Line.Amount <> 0 Or mo_Line.ReportIfZero Then
          mf_YTop += mo_HF.GetHeight(PArgs.Graphics)
          PArgs.Graphics.DrawString(mo_Line.Title, mo_BF, mo_BB, ma_x(2), mf_YTop)
          ' "0.00" gives two decimals without a thousands separator; 1234.5 prints as "1234.50",
          ' right-aligned on ma_x(3).
          ms_Text = Format(mo_Line.Amount, "0.00")
          mf_X = PArgs.Graphics.MeasureString(ms_Text, mo_BF).Width
          PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(3) - mf_X, mf_YTop)
          If mo_Line.IsRefund Then
            PArgs.Graphics.DrawString("(Not in total)", mo_BF, mo_BB, ma_x(3) + 10, mf_YTop)
          End If
        End If
      Next

      mf_YTop += mo_HF.GetHeight(PArgs.Graphics)
      PArgs.Graphics.DrawString("Total Payment:", mo_BF, mo_BB, ma_x(0), mf_YTop)
      ' The total is the payment's PaymentAmount as stored, not a sum of the lines drawn above.
      ms_Text = Format(lo_Pm.PaymentAmount, "0.00")
      mf_X = PArgs.Graphics.MeasureString(ms_Text, mo_BF).Width
      PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(3) - mf_X, mf_YTop)
      ' The memo source is the deposit's CheckMemoOption: fixed memo text, the company federal
      ' EIN, or an account from clsCoState.GetAccountUI using CheckMemoUI or CheckMemoWH. Two body
      ' lines of space are added whenever the memo option is on, even if the text is empty.
      If go_Company.GetSetting("Summary Options", "Payment Include Memo", "0") Then
        Select Case lo_Dpo.CheckMemoOption
          Case cEnum.CkMemo.None
            ms_Text = ""
          Case cEnum.CkMemo.User
            ms_Text = lo_Dpo.CheckMemo
          Case cEnum.CkMemo.PerEm
            ms_Text = go_Company.GetSetting("Federal", "EIN", "")
          Case cEnum.CkMemo.Grand
            ms_Text = clsCoState.GetAccountUI(lo_Dpo.CheckMemoUI)
          Case cEnum.CkMemo.EIN
            ms_Text = clsCoState.GetAccountUI(lo_Dpo.CheckMemoWH)
        End Select
        If ms_Text.Length > 0 Then
          mf_YTop += mo_HF.GetHeight(PArgs.Graphics) * 2
          PArgs.Graphics.DrawString("Memo:", mo_BF, mo_BB, ma_x(0), mf_YTop)
          PArgs.Graphics.DrawString(ms_Text, mo_BF, mo_BB, ma_x(1), mf_YTop)
        End If
        mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
        mf_YTop += mo_BF.GetHeight(PArgs.Graphics)
      End If
    Else
      ' Continuation pages: envelope layout starts at a fixed y of 75 rather than PageTop;
      ' otherwise the heading is drawn again with 10 units below it.
      If go_Company.GetSetting("Summary Options", "Format for Envelope", "0") Then
        mf_YTop = 75
      Else
        mf_YTop = Heading(PArgs, go_RpController, go_Company.Name, "Payment Summary", "")
        mf_YTop += 10
      End If
    End If

    ' The note runs on every page and resumes from word PrintIndexA. Its text comes from the
    ' deposit's MsgOption: a stored message keyed by CkPM1 when the deposit is for taxes and CkPM2
    ' otherwise, or text read from the deposit's MsgFile.
    If go_Company.GetSetting("Summary Options", "Payment Include Message", "0") Then
      Dim ms_SingleSpace As String
      Dim ms_DoubleSpace As String
      Select Case lo_Dpo.MsgOption
        Case CkMsg.None
          ms_Text = ""
        Case CkMsg.User
          If lo_Dpo.TaxDed = TaxDed.Taxes Then
            ms_Text = clsRpCK_Check.GetMessage(CkFamily.CkPM1, lo_Dpo.Id)
          Else
            ms_Text = clsRpCK_Check.GetMessage(CkFamily.CkPM2, lo_Dpo.Id)
          End If
        Case CkMsg.PerEm
          ms_Text = clsRpCK_Check.GetTextFromFile(CkFamily.CkPM2, lo_Dpo.Id, lo_Dpo.MsgFile)
      End Select
      If ms_Text.Length > 0 Then
        ms_SingleSpace = vbCrLf
        ms_DoubleSpace = vbCrLf & " "
        Dim mb_AllPrintedForPage As Boolean = True
        PArgs.Graphics.DrawString("Note", mo_HF, mo_BB, ma_x(0), mf_YTop)
        mf_YTop += CSng(mo_HF.GetHeight(PArgs.Graphics))
        PArgs.Graphics.DrawLine(mo_BP, ma_x(0), mf_YTop, ma_x(0) + 200, mf_YTop)
        mf_YTop += CSng(mo_BF.GetHeight(PArgs.Graphics) * 0.3)
        ' Appending a space to each line break lets Split on spaces keep the break at the end of a
        ' word, which then forces a line end.
        ms_Text = Replace(ms_Text, ms_SingleSpace, ms_DoubleSpace)
        Dim ms_Line2() As String = Split(ms_Text)
        Dim msng_Length As Single
        Dim mi_Length As Integer = 750
        ' Here the line step is the body font height, converted to Integer, unlike the heading
        ' height that the same name holds in the other two methods.
        Dim mi_Height As Integer = mo_BF.GetHeight(PArgs.Graphics)
        Dim ms_Line As String
        For mi_I = 0 To UBound(ms_Line2)
          If go_RpController.PrintIndexA <= mi_I Then
            If mi_I = 0 Then
              ms_Line = ms_Line2(0) & " "
            Else
              msng_Length = PArgs.Graphics.MeasureString(ms_Line & ms_Line2(mi_I), mo_BF).Width
              ' When the current line plus the next word measures over 750 units, the current line
              ' is drawn and the word starts a new one.
              If msng_Length > mi_Length Then
                PArgs.Graphics.DrawString(ms_Line, mo_BF, mo_BB, ma_x(0), mf_YTop)
                mf_YTop += mi_Height
                ms_Line = ""
              End If
              ms_Line = ms_Line & ms_Line2(mi_I) & " "
            End If
            If (Right(ms_Line2(mi_I), 2)) = ms_SingleSpace Then
              PArgs.Graphics.DrawString(ms_Line, mo_BF, mo_BB, ma_x(0), mf_YTop)
              mf_YTop += mi_Height
              ms_Line = ""
            End If
            ' Counting words in PrintIndexA also makes it nonzero after the first page, which is
            ' what sends later pages into the shorter header branch above.
            go_RpController.PrintIndexA += 1
          End If
          If mf_YTop > go_RpController.PageBottom - 75 Then
            PArgs.HasMorePages = True
            mb_AllPrintedForPage = False
            ' When ms_Line still holds a word, this steps back so the next page starts with the
            ' last word handled. In the width-wrap case that word is still undrawn in ms_Line.
            If ms_Line <> "" Then go_RpController.PrintIndexA -= 1
            Exit For
          End If
        Next
        ' Draws the last unfinished line once all words have been handled.
        If mb_AllPrintedForPage Then PArgs.Graphics.DrawString(ms_Line, mo_BF, mo_BB, ma_x(0), mf_YTop)
      End If
    End If

    ' Disposes the brush and pen created in this call.
    mo_BB.Dispose() : mo_BP.Dispose()
  End Sub

End Class
