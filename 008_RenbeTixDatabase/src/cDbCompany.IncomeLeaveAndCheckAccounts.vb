' Seeds a new company database with default income types, leave types and check accounts, using
' OLE DB data adapters on a connection the caller passes in. Each fill method loads its table,
' builds new DataRows, and saves them with one Update whose INSERT statements come from an
' OleDbCommandBuilder bound to the adapter. FillCoInc_Standard adds one aCoInc row per call for
' the anchor given. Its IdCoLv values are fixed numbers from 1 to 4, matching the order in which
' FillLvType adds its four aCoLv rows. Find_IdCoLv reads an aCoLv Id back by anchor, and unlike
' the adapter calls it needs the connection to be open already.
Imports System.Data.OleDb
Imports RenbeTix.Support

Partial Public Class cDbCompany

  ''' <summary>
  ''' Adds exactly one income row to aCoInc, chosen by ae_Anchor, and saves it at once. It has no
  ''' Try block, so a failure in Fill or Update reaches the caller without the message box the other
  ''' fill methods show. Calling it twice with the same anchor inserts two rows, because nothing
  ''' here checks for an existing one.
  ''' </summary>
  Private Shared Sub FillCoInc_Standard(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.IncAnchor)
    Dim Ol_CmdB As OleDbCommandBuilder, Ol_Dr As DataRow, Ol_Da As OleDbDataAdapter
    Dim Ol_Dt As DataTable, Ii_Pattern As Integer, Ii_PatternBase As Integer

    ' The pattern is built by adding distinct powers of two, so each addition sets one separate
    ' bit and the sum equals their bitwise OR: 1+2+4+16+65536+32+64+128+256+1024+2048 gives 69111
    ' for Ii_PatternBase.
    Ii_PatternBase = 1
    Ii_PatternBase = Ii_PatternBase + 2 + 4
    Ii_PatternBase = Ii_PatternBase + 16 + 65536
    Ii_PatternBase = Ii_PatternBase + 32 + 64
    Ii_PatternBase = Ii_PatternBase + 128 + 256
    Ii_PatternBase = Ii_PatternBase + 1024 + 2048
    ' Ii_Pattern adds the 4096 and 8192 bits, giving 81399. Wage and leave-pay rows get this full
    ' mask, Fringe Benefits and Life Ins get the 69111 base without those two bits, and the
    ' remaining rows use DedPatternType.None or a literal.
    Ii_Pattern = Ii_PatternBase + 4096 + 8192

    Ol_Da = New OleDbDataAdapter
    ' SELECT * loads every existing aCoInc row, though only the schema is needed to shape the new
    ' row. Update later sends only rows whose state is Added, so the loaded rows are not written
    ' back.
    Ol_Da.SelectCommand = New OleDbCommand("SELECT * FROM aCoInc", ao_CNN)

    ' The builder must exist before Update runs, since it supplies the INSERT command the adapter
    ' uses for the new row. The variable itself is never read.
    Ol_CmdB = New OleDbCommandBuilder(Ol_Da)

    Ol_Dt = New DataTable
    Ol_Da.Fill(Ol_Dt)

    ' NewRow only creates a detached row shaped like aCoInc; the row joins the table at Rows.Add
    ' after the Select Case.
    Ol_Dr = Ol_Dt.NewRow

    ' An anchor with no Case below leaves the row holding only column defaults, and that row is
    ' still added and passed to Update.
    Select Case ae_Anchor

      Case cEnum.IncAnchor.RegularHourlyWages
        ' IdCoLv is a fixed number, not looked up with Find_IdCoLv. It is 1 here and in the other
        ' non-leave rows, and 2, 3 and 4 for Vacation, Sick and Personal Pay, the order in which
        ' FillLvType adds its rows after No Leave Type.
        Ol_Dr("IdCoLv") = 1
        Ol_Dr("Status") = cEnum.Status.Active
        Ol_Dr("SId") = 0
        Ol_Dr("RecordType") = cEnum.RecordType.Income
        Ol_Dr("Title") = "Regular Hourly Wages"
        Ol_Dr("Abbreviation") = "Rg Wages"
        ' ListPosition and Anchor both take the enum's numeric value, so these income types are
        ' ordered by their IncAnchor values, not by the order of calls.
        Ol_Dr("ListPosition") = cEnum.IncAnchor.RegularHourlyWages
        Ol_Dr("Anchor") = cEnum.IncAnchor.RegularHourlyWages
        Ol_Dr("SAnchor") = cEnum_Solvino.ppIncAnchor.RegularHourlyWages
        ' Flags is a 70-character string of 'F'; only the Reimbursements row uses '0' characters
        ' instead.
        Ol_Dr("Flags") = New String("F"c, 70)
        Ol_Dr("Pattern") = Ii_Pattern
        Ol_Dr("Calculation") = cEnum.IncCalculation.Rate
        ' 5.15 is the regular hourly rate. The overtime and double-time rows use 1.5 and 2 times
        ' it: 7.725 and 10.30.
        Ol_Dr("Rate") = 5.15D
        Ol_Dr("Basis") = 0
        Ol_Dr("W2Code") = " "
        Ol_Dr("ReportCode") = cEnum.ReportCode.NotOnW2

      Case cEnum.IncAnchor.OvertimeHourlyWages
        Ol_Dr("IdCoLv") = 1
        Ol_Dr("Status") = cEnum.Status.Active
        Ol_Dr("SId") = 0
        Ol_Dr("RecordType") = cEnum.RecordType.Income
        Ol_Dr("Title") = "Overtime Hourly Wages"
        Ol_Dr("Abbreviation") = "Ot Wages"
        Ol_Dr("ListPosition") = cEnum.IncAnchor.OvertimeHourlyWages
        Ol_Dr("Anchor") = cEnum.IncAnchor.OvertimeHourlyWages
        Ol_Dr("SAnchor") = cEnum_Solvino.ppIncAnchor.OvertimeHourlyWages
        Ol_Dr("Flags") = New String("F"c, 70)
        Ol_Dr("Pattern") = Ii_Pattern
        Ol_Dr("Calculation") = cEnum.IncCalculation.Rate
        ' 7.7250000000000005 is 1.5 × 5.15 written as a Double literal with no D suffix, while the
        ' other fixed rates are Decimal literals.
        Ol_Dr("Rate") = 7.7250000000000005
        Ol_Dr("Basis") = 0
        Ol_Dr("W2Code") = " "
        Ol_Dr("ReportCode") = cEnum.ReportCode.OtherEarningsNontaxable

      Case cEnum.IncAnchor.DoubleTimeHourlyWages
        Ol_Dr("IdCoLv") = 1
        Ol_Dr("Status") = cEnum.Status.Active
        Ol_Dr("SId") = 0
        Ol_Dr("RecordType") = cEnum.RecordType.Income
        Ol_Dr("Title") = "Double Time Hourly Wages"
        Ol_Dr("Abbreviation") = "Dt Wages"
        Ol_Dr("ListPosition") = cEnum.IncAnchor.DoubleTimeHourlyWages
        Ol_Dr("Anchor") = cEnum.IncAnchor.DoubleTimeHourlyWages
        Ol_Dr("SAnchor") = cEnum_Solvino.ppIncAnchor.DoubleTimeHourlyWages
        Ol_Dr("Flags") = New String("F"c, 70)
        Ol_Dr("Pattern") = Ii_Pattern
        Ol_Dr("Calculation") = cEnum.IncCalculation.Rate
        Ol_Dr("Rate") = 10.30D
        Ol_Dr("Basis") = 0
        Ol_Dr("W2Code") = " "
        Ol_Dr("ReportCode") = cEnum.ReportCode.OtherEarningsNontaxable

      Case cEnum.IncAnchor.PieceWork
        Ol_Dr("IdCoLv") = 1
        Ol_Dr("Status") = cEnum.Status.Active
        Ol_Dr("SId") = 0
        Ol_Dr("RecordType") = cEnum.RecordType.Income
        Ol_Dr("Title") = "Piece Work"
        Ol_Dr("Abbreviation") = "Pc Work"
        Ol_Dr("ListPosition") = cEnum.IncAnchor.PieceWork
        Ol_Dr("Anchor") = cEnum.IncAnchor.PieceWork
        Ol_Dr("SAnchor") = cEnum_Solvino.ppIncAnchor.PieceWork
        Ol_Dr("Flags") = New String("F"c, 70)
        Ol_Dr("Pattern") = Ii_Pattern
        ' Rate stays 0 here and in the salary and manual rows; only the hourly wage rows and
        ' leave-pay rows start with a nonzero rate.
        Ol_Dr("Calculation") = cEnum.IncCalculation.PieceRate
        Ol_Dr("Rate") = 0
        Ol_Dr("Basis") = 0
        Ol_Dr("W2Code") = " "
        Ol_Dr("ReportCode") = cEnum.ReportCode.NotOnW2

      Case cEnum.IncAnchor.Salary
        Ol_Dr("IdCoLv") = 1
        Ol_Dr("Status") = cEnum.Status.Active
        Ol_Dr("SId") = 0
        Ol_Dr("RecordType") = cEnum.RecordType.Income
        Ol_Dr("Title") = "Salary"
        Ol_Dr("Abbreviation") = "Salary"
        Ol_Dr("ListPosition") = cEnum.IncAnchor.Salary
        Ol_Dr("Anchor") = cEnum.IncAnchor.Salary
        Ol_Dr("SAnchor") = cEnum_Solvino.ppIncAnchor.Salary
        Ol_Dr("Flags") = New String("F"c, 70)
        Ol_Dr("Pattern") = Ii_Pattern
        Ol_Dr("Calculation") = cEnum.IncCalculation.SalaryPerLastRateInPayrollPeriod
        Ol_Dr("Rate") = 0
        Ol_Dr("Basis") = 0
        Ol_Dr("W2Code") = " "
        Ol_Dr("ReportCode") = cEnum.ReportCode.NotOnW2

      Case cEnum.IncAnchor.Tips
        Ol_Dr("IdCoLv") = 1
        Ol_Dr("Status") = cEnum.Status.Active
        Ol_Dr("SId") = 0
        Ol_Dr("RecordType") = cEnum.RecordType.Income
        Ol_Dr("Title") = "Tips"
        Ol_Dr("Abbreviation") = "Tips"
        Ol_Dr("ListPosition") = cEnum.IncAnchor.Tips
        Ol_Dr("Anchor") = cEnum.IncAnchor.Tips
        Ol_Dr("SAnchor") = cEnum_Solvino.ppIncAnchor.Tips
        Ol_Dr("Flags") = New String("F"c, 70)
        Ol_Dr("Pattern") = Ii_Pattern
        Ol_Dr("Calculation") = cEnum.IncCalculation.AlwaysManual
        Ol_Dr("Rate") = 0
        Ol_Dr("Basis") = 0
        Ol_Dr("W2Code") = " "
        Ol_Dr("ReportCode") = cEnum.ReportCode.TipsReportedOnPaystub

      Case cEnum.IncAnchor.Bonus
        Ol_Dr("IdCoLv") = 1
        Ol_Dr("Status") = cEnum.Status.Active
        Ol_Dr("SId") = 0
        Ol_Dr("RecordType") = cEnum.RecordType.Income
        Ol_Dr("Title") = "Bonus"
        Ol_Dr("Abbreviation") = "Bonus"
        Ol_Dr("ListPosition") = cEnum.IncAnchor.Bonus
        Ol_Dr("Anchor") = cEnum.IncAnchor.Bonus
        Ol_Dr("SAnchor") = cEnum_Solvino.ppIncAnchor.Bonus
        Ol_Dr("Flags") = New String("F"c, 70)
        Ol_Dr("Pattern") = Ii_Pattern
        Ol_Dr("Calculation") = cEnum.IncCalculation.AlwaysManual
        Ol_Dr("Rate") = 0
        Ol_Dr("Basis") = 0
        Ol_Dr("W2Code") = " "
        Ol_Dr("ReportCode") = cEnum.ReportCode.NotOnW2

      Case cEnum.IncAnchor.Commission
        Ol_Dr("IdCoLv") = 1
        Ol_Dr("Status") = cEnum.Status.Active
        Ol_Dr("SId") = 0
        Ol_Dr("RecordType") = cEnum.RecordType.Income
        Ol_Dr("Title") = "Commission"
        Ol_Dr("Abbreviation") = "Commissn"
        Ol_Dr("ListPosition") = cEnum.IncAnchor.Commission
        Ol_Dr("Anchor") = cEnum.IncAnchor.Commission
        Ol_Dr("SAnchor") = cEnum_Solvino.ppIncAnchor.Commission
        Ol_Dr("Flags") = New String("F"c, 70)
        Ol_Dr("Pattern") = Ii_Pattern
        Ol_Dr("Calculation") = cEnum.IncCalculation.AlwaysManual
        Ol_Dr("Rate") = 0
        Ol_Dr("Basis") = 0
        Ol_Dr("W2Code") = " "
        Ol_Dr("ReportCode") = cEnum.ReportCode.NotOnW2

      Case cEnum.IncAnchor.Reimbursements
        Ol_Dr("IdCoLv") = 1
        Ol_Dr("Status") = cEnum.Status.Active
        Ol_Dr("SId") = 0
        Ol_Dr("RecordType") = cEnum.RecordType.Income
        Ol_Dr("Title") = "Non-Taxed Reimbursements"
        Ol_Dr("Abbreviation") = "Reimbrs"
        Ol_Dr("ListPosition") = cEnum.IncAnchor.Reimbursements
        Ol_Dr("Anchor") = cEnum.IncAnchor.Reimbursements
        Ol_Dr("SAnchor") = cEnum_Solvino.ppIncAnchor.Reimbursements
        Ol_Dr("Flags") = New String("0"c, 70)
        ' Reimbursements is the only row with '0'-filled Flags, and it takes DedPatternType.None
        ' instead of a computed mask.
        Ol_Dr("Pattern") = cEnumB.DedPatternType.None
        Ol_Dr("Calculation") = cEnum.IncCalculation.AlwaysManual
        Ol_Dr("Rate") = 0
        Ol_Dr("Basis") = 0
        Ol_Dr("W2Code") = " "
        Ol_Dr("ReportCode") = cEnum.ReportCode.NonqualifiedPlans_SectionH

      Case cEnum.IncAnchor.FringeBenefits
        Ol_Dr("IdCoLv") = 1
        Ol_Dr("Status") = cEnum.Status.Active
        Ol_Dr("SId") = 0
        Ol_Dr("RecordType") = cEnum.RecordType.Income
        Ol_Dr("Title") = "Fringe Benefits"
        Ol_Dr("Abbreviation") = "Benefits"
        Ol_Dr("ListPosition") = cEnum.IncAnchor.FringeBenefits
        Ol_Dr("Anchor") = cEnum.IncAnchor.FringeBenefits
        Ol_Dr("SAnchor") = cEnum_Solvino.ppIncAnchor.FringeBenefits
        Ol_Dr("Flags") = New String("F"c, 70)
        ' Fringe Benefits uses the base mask, 69111, which lacks the 4096 and 8192 bits the wage
        ' rows carry.
        Ol_Dr("Pattern") = Ii_PatternBase
        Ol_Dr("Calculation") = cEnum.IncCalculation.AlwaysManual
        Ol_Dr("Rate") = 0
        Ol_Dr("Basis") = 0
        Ol_Dr("W2Code") = " "
        ' The two ReportCode values are added, so the stored code is the sum of both enum values.
        ' Both Third Party Sick Pay rows combine codes the same way.
        Ol_Dr("ReportCode") = cEnum.ReportCode.FringeBenefitsIncludedInBox1 + cEnum.ReportCode.NonqualifiedPlans_SectionD

      Case cEnum.IncAnchor.MealsFurnished
        Ol_Dr("IdCoLv") = 1
        Ol_Dr("Status") = cEnum.Status.Active
        Ol_Dr("SId") = 0
        Ol_Dr("RecordType") = cEnum.RecordType.Income
        Ol_Dr("Title") = "Meals Furnished"
        Ol_Dr("Abbreviation") = "Meals"
        Ol_Dr("ListPosition") = cEnum.IncAnchor.MealsFurnished
        Ol_Dr("Anchor") = cEnum.IncAnchor.MealsFurnished
        Ol_Dr("SAnchor") = cEnum_Solvino.ppIncAnchor.MealsFurnished
        Ol_Dr("Flags") = New String("F"c, 70)
        Ol_Dr("Pattern") = cEnumB.DedPatternType.None
        Ol_Dr("Calculation") = cEnum.IncCalculation.AlwaysManual
        Ol_Dr("Rate") = 0
        Ol_Dr("Basis") = 0
        Ol_Dr("W2Code") = " "
        Ol_Dr("ReportCode") = cEnum.ReportCode.FringeBenefitsIncludedInBox1

      Case cEnum.IncAnchor.ThirdPartySickPay
        Ol_Dr("IdCoLv") = 1
        Ol_Dr("Status") = cEnum.Status.Active
        Ol_Dr("SId") = 0
        Ol_Dr("RecordType") = cEnum.RecordType.Income
        Ol_Dr("Title") = "Third Party Sick Pay"
        Ol_Dr("Abbreviation") = "Sick Pay"
        Ol_Dr("ListPosition") = cEnum.IncAnchor.ThirdPartySickPay
        Ol_Dr("Anchor") = cEnum.IncAnchor.ThirdPartySickPay
        Ol_Dr("SAnchor") = cEnum_Solvino.ppIncAnchor.ThirdPartySickPay
        Ol_Dr("Flags") = New String("F"c, 70)
        ' Third Party Sick Pay takes the literal pattern 162 rather than either computed mask,
        ' while the No Tax variant below uses DedPatternType.None.
        Ol_Dr("Pattern") = 162
        Ol_Dr("Calculation") = cEnum.IncCalculation.AlwaysManual
        Ol_Dr("Rate") = 0
        Ol_Dr("Basis") = 0
        Ol_Dr("W2Code") = " "
        Ol_Dr("ReportCode") = cEnum.ReportCode.FringeBenefitsIncludedInBox1 + cEnum.ReportCode.Statutory_ThirdPartySickPay

      Case cEnum.IncAnchor.ThirdPartySickPayNoTax
        Ol_Dr("IdCoLv") = 1
        Ol_Dr("Status") = cEnum.Status.Active
        Ol_Dr("SId") = 0
        Ol_Dr("RecordType") = cEnum.RecordType.Income
        Ol_Dr("Title") = "Third Party Sick Pay No Tax"
        Ol_Dr("Abbreviation") = "Sick Pay"
        Ol_Dr("ListPosition") = cEnum.IncAnchor.ThirdPartySickPayNoTax
        Ol_Dr("Anchor") = cEnum.IncAnchor.ThirdPartySickPayNoTax
        Ol_Dr("SAnchor") = cEnum_Solvino.ppIncAnchor.ThirdPartySickPayNoTax
        Ol_Dr("Flags") = New String("F"c, 70)
        Ol_Dr("Pattern") = cEnumB.DedPatternType.None
        Ol_Dr("Calculation") = cEnum.IncCalculation.AlwaysManual
        Ol_Dr("Rate") = 0
        Ol_Dr("Basis") = 0
        ' W2Code is a single character. This row uses "J" and Life Ins uses "C"; every other row
        ' stores a space.
        Ol_Dr("W2Code") = "J"
        Ol_Dr("ReportCode") = cEnum.ReportCode.FringeBenefitsIncludedInBox1 + cEnum.ReportCode.Statutory_ThirdPartySickPay

      Case cEnum.IncAnchor.LifeInsOver50000
        Ol_Dr("IdCoLv") = 1
        Ol_Dr("Status") = cEnum.Status.Active
        Ol_Dr("SId") = 0
        Ol_Dr("RecordType") = cEnum.RecordType.Income
        Ol_Dr("Title") = "Life Ins Over $50,000"
        Ol_Dr("Abbreviation") = "Life Ins"
        Ol_Dr("ListPosition") = cEnum.IncAnchor.LifeInsOver50000
        Ol_Dr("Anchor") = cEnum.IncAnchor.LifeInsOver50000
        Ol_Dr("SAnchor") = cEnum_Solvino.ppIncAnchor.LifeInsOver50000
        Ol_Dr("Flags") = New String("F"c, 70)
        Ol_Dr("Pattern") = Ii_PatternBase
        Ol_Dr("Calculation") = cEnum.IncCalculation.AlwaysManual
        Ol_Dr("Rate") = 0
        Ol_Dr("Basis") = 0
        Ol_Dr("W2Code") = "C"
        Ol_Dr("ReportCode") = cEnum.ReportCode.FringeBenefitsIncludedInBox1

      Case cEnum.IncAnchor.VacationPay
        ' Leave-pay rows use IdCoLv 2, 3 and 4 and set SAnchor to ppIncAnchor.None, while every
        ' other row maps to its own ppIncAnchor value.
        Ol_Dr("IdCoLv") = 2
        Ol_Dr("Status") = cEnum.Status.Active
        Ol_Dr("SId") = 0
        Ol_Dr("RecordType") = cEnum.RecordType.Income
        Ol_Dr("Title") = "Vacation Pay"
        Ol_Dr("Abbreviation") = "Vacation"
        Ol_Dr("ListPosition") = cEnum.IncAnchor.VacationPay
        Ol_Dr("Anchor") = cEnum.IncAnchor.VacationPay
        Ol_Dr("SAnchor") = cEnum_Solvino.ppIncAnchor.None
        Ol_Dr("Flags") = New String("F"c, 70)
        Ol_Dr("Pattern") = Ii_Pattern
        ' Vacation, Sick and Personal Pay share Lv_Earn_PayAtCurrentLvRate and the same 5.15 rate
        ' as regular wages.
        Ol_Dr("Calculation") = cEnum.IncCalculation.Lv_Earn_PayAtCurrentLvRate
        Ol_Dr("Rate") = 5.15D
        Ol_Dr("Basis") = 0
        Ol_Dr("W2Code") = " "
        Ol_Dr("ReportCode") = cEnum.ReportCode.NotOnW2

      Case cEnum.IncAnchor.SickPay
        Ol_Dr("IdCoLv") = 3
        Ol_Dr("Status") = cEnum.Status.Active
        Ol_Dr("SId") = 0
        Ol_Dr("RecordType") = cEnum.RecordType.Income
        Ol_Dr("Title") = "Sick Pay"
        Ol_Dr("Abbreviation") = "Sick"
        Ol_Dr("ListPosition") = cEnum.IncAnchor.SickPay
        Ol_Dr("Anchor") = cEnum.IncAnchor.SickPay
        Ol_Dr("SAnchor") = cEnum_Solvino.ppIncAnchor.None
        Ol_Dr("Flags") = New String("F"c, 70)
        Ol_Dr("Pattern") = Ii_Pattern
        Ol_Dr("Calculation") = cEnum.IncCalculation.Lv_Earn_PayAtCurrentLvRate
        Ol_Dr("Rate") = 5.15D
        Ol_Dr("Basis") = 0
        Ol_Dr("W2Code") = " "
        Ol_Dr("ReportCode") = cEnum.ReportCode.NotOnW2

      Case cEnum.IncAnchor.PersonalPay
        Ol_Dr("IdCoLv") = 4
        Ol_Dr("Status") = cEnum.Status.Active
        Ol_Dr("SId") = 0
        Ol_Dr("RecordType") = cEnum.RecordType.Income
        Ol_Dr("Title") = "Personal Pay"
        Ol_Dr("Abbreviation") = "Personal"
        Ol_Dr("ListPosition") = cEnum.IncAnchor.PersonalPay
        Ol_Dr("Anchor") = cEnum.IncAnchor.PersonalPay
        Ol_Dr("SAnchor") = cEnum_Solvino.ppIncAnchor.None
        Ol_Dr("Flags") = New String("F"c, 70)
        Ol_Dr("Pattern") = Ii_Pattern
        Ol_Dr("Calculation") = cEnum.IncCalculation.Lv_Earn_PayAtCurrentLvRate
        Ol_Dr("Rate") = 5.15D
        Ol_Dr("Basis") = 0
        Ol_Dr("W2Code") = " "
        Ol_Dr("ReportCode") = cEnum.ReportCode.NotOnW2

    End Select

    ' Rows.Add marks the row as Added, which is what makes the following Update issue an INSERT
    ' for it.
    Ol_Dt.Rows.Add(Ol_Dr)

    ' If the connection was closed, the adapter opens it for the INSERT and closes it afterwards.
    Ol_Da.Update(Ol_Dt)

    ' Setting the locals to Nothing only drops references. The connection belongs to the caller
    ' and is left as it was.
    Ol_Da = Nothing
    Ol_CmdB = Nothing
    Ol_Dt = Nothing
    Ol_Dr = Nothing

  End Sub

  ''' <summary>
  ''' Adds the four default leave types to aCoLv in one Update, with ListPosition 1 to 4. Any error
  ''' is shown in a message box and then rethrown, so the caller does not carry on.
  ''' </summary>
  Private Shared Sub FillLvType(ByRef ao_CNN As OleDbConnection)
    Dim Ol_CmdB As OleDbCommandBuilder, Ol_Dr As DataRow, Ol_Da As OleDbDataAdapter
    Dim Ol_Dt As DataTable, Ii_ListPos As Integer

    ' Ii_ListPos is incremented before each row, so the four rows get ListPosition 1, 2, 3 and 4
    ' in the order they are built.
    Ii_ListPos = 0

    Try
      Ol_Da = New OleDbDataAdapter
      Ol_Da.SelectCommand = New OleDbCommand("SELECT * FROM aCoLv", ao_CNN)
      Ol_CmdB = New OleDbCommandBuilder(Ol_Da)

      Ol_Dt = New DataTable
      ' The existing aCoLv rows are loaded for the schema only. They stay Unchanged, so Update
      ' does not write them.
      Ol_Da.Fill(Ol_Dt)

      Ii_ListPos += 1
      Ol_Dr = Ol_Dt.NewRow
      ' The No Leave Type row differs from the three rows after it: RecordType Leave, Anchor None,
      ' hour-based calculations and OvertimeFlag False.
      Ol_Dr("Status") = cEnum.Status.Active
      Ol_Dr("RecordType") = cEnum.RecordType.Leave
      Ol_Dr("Title") = "No Leave Type"
      Ol_Dr("ShortTitle") = "None"
      Ol_Dr("Abbreviation") = "Non"
      Ol_Dr("ListPosition") = Ii_ListPos
      Ol_Dr("Anchor") = cEnum.LvAnchor.None
      ' SAnchor is the string "0" in every leave row, whereas aCoInc rows get an enum value for
      ' SAnchor.
      Ol_Dr("SAnchor") = "0"
      Ol_Dr("EarnCalculation") = cEnum.LvEarnCalculation.HoursAtRate
      Ol_Dr("UseCalculation") = cEnum.LvUseCalculation.Hours

      Ol_Dr("OvertimeFlag") = False
      Ol_Dt.Rows.Add(Ol_Dr)

      Ii_ListPos += 1
      Ol_Dr = Ol_Dt.NewRow
      Ol_Dr("Status") = cEnum.Status.Active
      Ol_Dr("RecordType") = cEnum.RecordType.Lv_Earned_Sick_or_Vac
      Ol_Dr("Title") = "Vacation Leave"
      Ol_Dr("ShortTitle") = "Vacation"
      Ol_Dr("Abbreviation") = "Vac"
      Ol_Dr("ListPosition") = Ii_ListPos
      Ol_Dr("Anchor") = cEnum.LvAnchor.Vacation
      Ol_Dr("SAnchor") = "0"
      ' Vacation, Sick and Personal share RecordType Lv_Earned_Sick_or_Vac, Hours_to_Dollars for
      ' both earning and use, and OvertimeFlag True. They differ only in titles and Anchor.
      Ol_Dr("EarnCalculation") = cEnum.LvEarnCalculation.Hours_to_Dollars
      Ol_Dr("UseCalculation") = cEnum.LvUseCalculation.Hours_to_Dollars

      Ol_Dr("OvertimeFlag") = True
      Ol_Dt.Rows.Add(Ol_Dr)

      Ii_ListPos += 1
      Ol_Dr = Ol_Dt.NewRow
      Ol_Dr("Status") = cEnum.Status.Active
      Ol_Dr("RecordType") = cEnum.RecordType.Lv_Earned_Sick_or_Vac
      Ol_Dr("Title") = "Sick Leave"
      Ol_Dr("ShortTitle") = "Sick"
      Ol_Dr("Abbreviation") = "Sic"
      Ol_Dr("ListPosition") = Ii_ListPos
      Ol_Dr("Anchor") = cEnum.LvAnchor.Sick
      Ol_Dr("SAnchor") = "0"
      Ol_Dr("EarnCalculation") = cEnum.LvEarnCalculation.Hours_to_Dollars
      Ol_Dr("UseCalculation") = cEnum.LvUseCalculation.Hours_to_Dollars

      Ol_Dr("OvertimeFlag") = True
      Ol_Dt.Rows.Add(Ol_Dr)

      Ii_ListPos += 1
      Ol_Dr = Ol_Dt.NewRow
      Ol_Dr("Status") = cEnum.Status.Active
      Ol_Dr("RecordType") = cEnum.RecordType.Lv_Earned_Sick_or_Vac
      Ol_Dr("Title") = "Personal Leave"
      Ol_Dr("ShortTitle") = "Personal"
      Ol_Dr("Abbreviation") = "Prs"
      Ol_Dr("ListPosition") = Ii_ListPos
      Ol_Dr("Anchor") = cEnum.LvAnchor.Personal
      Ol_Dr("SAnchor") = "0"
      Ol_Dr("EarnCalculation") = cEnum.LvEarnCalculation.Hours_to_Dollars
      Ol_Dr("UseCalculation") = cEnum.LvUseCalculation.Hours_to_Dollars

      Ol_Dr("OvertimeFlag") = True
      Ol_Dt.Rows.Add(Ol_Dr)

      ' Update inserts the four rows one by one with no transaction here, so if one insert fails,
      ' the rows already sent stay in the table.
      Ol_Da.Update(Ol_Dt)

    Catch Ex As Exception
      ' Ex.ToString includes the stack trace. The bare Throw then rethrows the same exception with
      ' its original trace once the box closes.
      MsgBox(Ex.ToString)
      Throw

    End Try

  End Sub

  ''' <summary>
  ''' Returns the Id of the aCoLv row whose Anchor equals ae_Anchor; for example, LvAnchor.Vacation
  ''' gives the Id of the Vacation Leave row.
  ''' </summary>
  Private Shared Function Find_IdCoLv(ByRef ao_CNN As OleDbConnection, ByVal ae_Anchor As cEnum.LvAnchor) As Integer

    Dim Ol_Cmd As OleDbCommand
    Dim Ls_SQL As String

    Ls_SQL = "SELECT Id FROM aCoLv "
    ' The enum is turned into its integer text, so the SQL holds only digits; a value of 2 yields
    ' "WHERE Anchor =2", and no space is needed after the equals sign.
    Ls_SQL &= "WHERE Anchor =" & CStr(CInt(ae_Anchor))

    Ol_Cmd = New OleDbCommand(Ls_SQL, ao_CNN)
    ' ExecuteScalar needs an open connection and returns the first column of the first row. With
    ' no matching row it returns Nothing, which CInt turns into 0, while a DBNull Id makes CInt
    ' throw. If several rows match, the Id comes from whichever row the database returns first.
    Return CInt(Ol_Cmd.ExecuteScalar)

  End Function

  ''' <summary>
  ''' Adds two check account rows to aCkAct: a "&lt;None&gt;" placeholder at ListPosition 0 and the
  ''' payroll checking account at ListPosition 1. Errors are shown in a message box and then
  ''' rethrown.
  ''' </summary>
  Private Shared Sub FillCkAct(ByRef ao_CNN As OleDbConnection)
    Dim Ol_Da As OleDbDataAdapter, Ol_CmdB As OleDbCommandBuilder
    Dim Ol_Cmd As OleDbCommand, Ol_Dt As DataTable, Ol_Dr As DataRow
    Dim Ls_Options As String, Ii_ListPos As Integer

    ' Ii_ListPos is used only for the payroll row, which gets 1; the placeholder's ListPosition is
    ' the literal 0.
    Ii_ListPos = 0

    Try
      Ol_Cmd = New OleDbCommand

      Ol_Cmd.Connection = ao_CNN
      ' TOP 1 fetches at most one existing row, since the table is loaded only for its columns.
      ' That row stays Unchanged and is not rewritten.
      Ol_Cmd.CommandText = "SELECT TOP 1 * FROM aCkAct"

      Ol_Da = New OleDbDataAdapter
      Ol_Da.SelectCommand = Ol_Cmd
      Ol_CmdB = New OleDbCommandBuilder(Ol_Da)

      Ol_Dt = New DataTable
      Ol_Da.Fill(Ol_Dt)

      ' The placeholder sets fewer columns than the payroll account row. Its signature, MICR and
      ' heading font fields are copied from the payroll account row below.
      Ol_Dr = Ol_Dt.NewRow
      Ol_Dr("Status") = cEnum.Status.Active
      Ol_Dr("SId") = 0
      Ol_Dr("RecordType") = cEnum.RecordType.Actual
      Ol_Dr("Title") = "<None>"
      Ol_Dr("ListPosition") = 0
      ' BankACH and Account are empty strings rather than nulls in both rows.
      Ol_Dr("BankACH") = ""
      Ol_Dr("Account") = ""
      Ol_Dr("IdCkStyle") = 0
      Ol_Dr("TransactionCode") = cEnum.DDTransactionCode.Checking_NoPrenoteCreditCheck
      Ol_Dr("LastCheckNumber") = 0
      ' Options starts as the four-character string "0000", and cGen.BitSet is applied for
      ' PrtTransitNumber and PrtOnUsNumber. Both rows get the same result.
      Ls_Options = "0000"
      Ls_Options = cGen.BitSet(Ls_Options, cEnumB.CkActOptions.PrtTransitNumber)
      Ls_Options = cGen.BitSet(Ls_Options, cEnumB.CkActOptions.PrtOnUsNumber)
      Ol_Dr("Options") = Ls_Options
      ' Besides RecordType, Title and ListPosition, InRegister is the only field both rows set to
      ' different values: 0 for the placeholder and 1 for the payroll account.
      Ol_Dr("InRegister") = 0
      Ol_Dr("Balance") = 0
      Ol_Dr("PrinterName") = ""
      Ol_Dr("FontName") = "Courier New"
      Ol_Dr("FontSize") = 10
      Ol_Dr("FontStyle") = 0
      Ol_Dr("UpDown") = 0
      Ol_Dr("LeftRight") = 0
      Ol_Dt.Rows.Add(Ol_Dr)

      Ii_ListPos += 1
      Ol_Dr = Ol_Dt.NewRow
      Ol_Dr("Status") = cEnum.Status.Active
      Ol_Dr("SId") = 0
      Ol_Dr("RecordType") = cEnum.RecordType.Payroll_Check_Acct
      Ol_Dr("Title") = "Payroll Checking Account"
      Ol_Dr("ListPosition") = Ii_ListPos
      Ol_Dr("BankACH") = ""
      Ol_Dr("Account") = ""
      Ol_Dr("IdCkStyle") = 0
      Ol_Dr("TransactionCode") = cEnum.DDTransactionCode.Checking_NoPrenoteCreditCheck
      Ol_Dr("LastCheckNumber") = 0
      Ls_Options = "0000"
      Ls_Options = cGen.BitSet(Ls_Options, cEnumB.CkActOptions.PrtTransitNumber)
      Ls_Options = cGen.BitSet(Ls_Options, cEnumB.CkActOptions.PrtOnUsNumber)
      Ol_Dr("Options") = Ls_Options
      Ol_Dr("InRegister") = 1
      Ol_Dr("Balance") = 0
      Ol_Dr("PrinterName") = ""
      Ol_Dr("FontName") = "Courier New"
      Ol_Dr("FontSize") = 10
      Ol_Dr("FontStyle") = 0
      Ol_Dr("UpDown") = 0
      Ol_Dr("LeftRight") = 0
      ' Signature is explicitly DBNull here, so the copy loop leaves the placeholder's Signature
      ' null as well; the X, Y and zoom values are copied.
      Ol_Dr("Signature") = DBNull.Value
      Ol_Dr("SignatureX") = 0
      Ol_Dr("SignatureY") = 0
      Ol_Dr("SignatureZoom") = 100
      Ol_Dr("MICRBankName") = ""
      Ol_Dr("MICRBankStreet1") = ""
      Ol_Dr("MICRBankStreet2") = ""
      Ol_Dr("MICRBankCity") = ""
      Ol_Dr("MICRBankState") = ""
      Ol_Dr("MICRBankPostalCode") = ""
      Ol_Dr("MICRBankIncludeCountry") = 0
      Ol_Dr("MICRBankCountry") = ""
      Ol_Dr("MICRABAFraction") = ""
      Ol_Dr("MICRSignatureLines") = 1
      Ol_Dr("MICROnUsCheckNo") = 0
      Ol_Dr("MICROnUsCheckNoOption") = 0
      Ol_Dr("MICROnUsPosition") = 31
      Ol_Dr("CoNmFontName") = "Arial"
      Ol_Dr("CoNmFontSize") = 12
      Ol_Dr("CoNmFontStyle") = 1
      Ol_Dr("CoAdFontName") = "Arial"
      Ol_Dr("CoAdFontSize") = 10
      Ol_Dr("CoAdFontStyle") = 0
      Ol_Dr("BkAdFontName") = "Arial"
      Ol_Dr("BkAdFontSize") = 10
      Ol_Dr("BkAdFontStyle") = 0
      Ol_Dr("LblsFontName") = "Arial"
      Ol_Dr("LblsFontSize") = 10
      Ol_Dr("LblsFontStyle") = 0
      Ol_Dr("PaperSourceKind") = 15
      Ol_Dr("PaperSourceName") = ""
      ' cCkAct reads these columns of any account as non-null.
      Dim Ol_None As DataRow = Ol_Dt.Rows(Ol_Dt.Rows.Count - 1)
      For Each Ol_Col As DataColumn In Ol_Dt.Columns
        ' Only DBNull cells are filled, so values the placeholder set itself, such as Title and
        ' InRegister, are kept. Columns that are null in both rows stay null.
        If IsDBNull(Ol_None(Ol_Col)) Then Ol_None(Ol_Col) = Ol_Dr(Ol_Col)
      Next
      ' The payroll row is added only after the copy, so it cannot be the last row when Ol_None is
      ' picked.
      Ol_Dt.Rows.Add(Ol_Dr)

      ' Both new rows go to the database in this one Update. If the connection was closed, the
      ' adapter opens it for the inserts and closes it afterwards.
      Ol_Da.Update(Ol_Dt)

    Catch Ex As Exception
      MsgBox(Ex.ToString)
      Throw

    End Try

  End Sub

End Class
