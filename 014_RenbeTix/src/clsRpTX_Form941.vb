' Builds the quarterly federal Form 941 return as an XML document from payroll totals and
' per-quarter settings, then prints it page by page from that document. Generate must run first:
' it takes the quarter from the report start date, counts employees, and totals wages,
' withholding, tax bases and rates from the payroll summary. It also fills the daily and monthly
' liability arrays and reads the deposits total. GenerateFinal then copies those liabilities into
' the Final arrays, builds the header, the 941 body and, when needed, Schedule B into the shared
' document, and saves it. PrintPage reads only that document and the shared flags, and since all
' state is Shared only one return is in progress at a time.
#Region " Imports "

Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.Compatibility
Imports System.Math
Imports System.Xml
Imports System.Web.HttpServerUtility
Imports RenbeTix.Support


#End Region


''' <summary>
''' Every member is Shared, so the class acts as a module holding the state of the one return being
''' prepared.
''' </summary>
Public Class clsRpTX_Form941

#Region " Declarations "

  ''' <summary>
  ''' Set by Build_IRS941 for a semiweekly depositor with net taxes above 2500. GenerateFinal reads
  ''' it for the page count, and PrintPage reads it to choose what page 2 shows.
  ''' </summary>
  Private Shared mb_IncludeScheduleB As Boolean
  ''' <summary>
  ''' Set in GenerateFinal from the "Include Voucher" setting; the voucher is always the last
  ''' printed page.
  ''' </summary>
  Private Shared mb_IncludeVoucher As Boolean

  ''' <summary>
  ''' Quarter number taken from the report start date in Generate. It is the key prefix for nearly
  ''' every per-quarter setting read afterwards.
  ''' </summary>
  Private Shared mi_Quarter As Integer

  ''' <summary>
  ''' Totals gathered by Generate, with TotalWages filled in later by GenerateFinal; Build_IRS941
  ''' reads it to write the return lines.
  ''' </summary>
  Friend Shared mu_Data As Form941DataType

  ''' <summary>
  ''' The Holder fields keep raw totals that are adjusted later. HolderForTotalWages lacks sick pay,
  ''' HolderForSSWagesAndTips still includes tips, and HolderForSickPayAmount feeds both the wage
  ''' total and the sick pay adjustment.
  ''' </summary>
  Friend Structure Form941DataType
    Public NumberOfEmployees As Integer
    Public HolderForTotalWages As Decimal
    Public TotalWages As Decimal
    Public TotalIncomeTaxWithheld As Decimal
    Public HolderForSSWagesAndTips As Decimal
    Public TaxableSocialSecurityTips As Decimal
    Public TaxableMedicareWagesTips As Decimal
    Public HolderForSickPayAmount As Decimal
    Public AdvanceEarnedIncomeCreditPymts As Decimal
    Public TotalDepositsOverpaymentForQtr As Decimal
  End Structure

  ''' <summary>
  ''' Daily liability by month of quarter (0 to 2) and day (1 to 31); day column 0 is allocated but
  ''' never summed or printed. AdjustLiability changes only the Final copy, so the payroll figures
  ''' here stay as Generate left them.
  ''' </summary>
  Public Shared mc_Daily(,) As Decimal
  Public Shared mc_DailyFinal(,) As Decimal
  ''' <summary>
  ''' Monthly and quarter sums of the daily figures. The Final versions, after adjustments, are what
  ''' the monthly depositor lines and Schedule B print.
  ''' </summary>
  Public Shared mc_Monthly() As Decimal
  Public Shared mc_MonthlyFinal() As Decimal
  Public Shared mc_Quarter As Decimal
  Public Shared mc_QuarterFinal As Decimal
  ''' <summary>
  ''' Rates are percentages as stored on the deduction entries and are divided by 100 where used.
  ''' SSRateCE and MedRateCE add the employer and employee rates for the tax on wages and tips.
  ''' CombinedRateC adds the two employer rates for the sick pay adjustment.
  ''' </summary>
  Public Shared mc_SSRateCE As Decimal
  Public Shared mc_MedRateCE As Decimal
  Public Shared mc_CombinedRateC As Decimal

#End Region

#Region " App Settings "

  ''' <summary>
  ''' Returns one named report setting as text. Per-quarter values are read by year under a key
  ''' prefixed with the quarter, and the company-wide "Default ..." setting is passed as the default
  ''' argument. For example, quarter 3 reads "Qtr 3 Deposit Schedule" with "Default Deposit
  ''' Schedule" behind it. Designee and preparer details come from the program-wide store when that
  ''' section's "Use Common" flag is set, and otherwise from the company. A name that matches no
  ''' case leaves the result as Nothing.
  ''' </summary>
  Friend Shared Function GetSetting( _
        ByVal ai_Quarter As Integer, _
        ByVal as_Setting As String) As String

    Dim ls_Return As String
    Dim ls_QPrefix As String
    Dim ls_Value As String

    ' The trailing space is part of the key: quarter 2 gives "Qtr 2 ", so keys read "Qtr 2
    ' AdjTips". Callers passing quarter 0 build "Qtr 0 ", which matters only for the cases that
    ' use the prefix.
    ls_QPrefix = "Qtr " & ai_Quarter & " "

    Select Case as_Setting

      Case "Day 12 Employees"
        ls_Value = go_Company.GetSettingYear("Report:TX_Form941", _
            ls_QPrefix & "Day 12 Employees", "0")
        ' A stored value that is not numeric falls back to "0", so callers can convert the result
        ' without checking it.
        If IsNumeric(ls_Value) Then
          ls_Return = ls_Value
        Else
          ls_Return = "0"
        End If

      Case "Deposit Schedule"
        ls_Value = go_Company.GetSetting("Report:TX_Form941", _
            "Default Deposit Schedule", "Monthly")
        ls_Return = go_Company.GetSettingYear("Report:TX_Form941", _
            ls_QPrefix & "Deposit Schedule", ls_Value)

      Case "Overpayment Option"
        ls_Value = go_Company.GetSetting("Report:TX_Form941", _
            "Default Overpayment Option", "Apply to Next Return")
        ls_Return = go_Company.GetSettingYear("Report:TX_Form941", _
            ls_QPrefix & "Overpayment Option", ls_Value)

      Case "Include Voucher"
        ls_Value = go_Company.GetSetting("Report:TX_Form941", _
            "Default Include Voucher", "No")
        ls_Return = go_Company.GetSettingYear("Report:TX_Form941", _
            ls_QPrefix & "Include Voucher", ls_Value)

      Case "Fill-in Voucher"
        ls_Value = go_Company.GetSetting("Report:TX_Form941", _
            "Default Fill-in Voucher", "No")
        ls_Return = go_Company.GetSettingYear("Report:TX_Form941", _
            ls_QPrefix & "Fill-in Voucher", ls_Value)

      Case "Balance on Voucher"
        ls_Value = go_Company.GetSetting("Report:TX_Form941", _
            "Default Balance on Voucher", "No")
        ls_Return = go_Company.GetSettingYear("Report:TX_Form941", _
            ls_QPrefix & "Balance on Voucher", ls_Value)

      Case "Print Designee"
        ls_Value = go_Company.GetSetting("Report:TX_Form941", _
            "Default Print Designee", "Yes")
        ls_Return = go_Company.GetSettingYear("Report:TX_Form941", _
            ls_QPrefix & "Print Designee", ls_Value)

      Case "Designee Name"
        ' CBool on the stored text; the "0" default selects the company's own designee unless the
        ' common flag was saved as true.
        If CBool(go_Company.GetSetting("3rd Party Designee", "Use Common", "0")) Then
          ls_Return = go_Program.GetSetting("3rd Party Designee", "Name", "")
        Else
          ls_Return = go_Company.GetSetting("3rd Party Designee", "Name", "")
        End If

      Case "Designee Telephone"
        If CBool(go_Company.GetSetting("3rd Party Designee", "Use Common", "0")) Then
          ls_Return = go_Program.GetSetting("3rd Party Designee", "Telephone", "")
        Else
          ls_Return = go_Company.GetSetting("3rd Party Designee", "Telephone", "")
        End If

      Case "Designee PIN"
        If CBool(go_Company.GetSetting("3rd Party Designee", "Use Common", "0")) Then
          ls_Return = go_Program.GetSetting("3rd Party Designee", "PIN", "")
        Else
          ls_Return = go_Company.GetSetting("3rd Party Designee", "PIN", "")
        End If

      Case "Print Preparer"
        ls_Value = go_Company.GetSetting("Report:TX_Form941", _
            "Default Print Preparer", "Yes")
        ls_Return = go_Company.GetSettingYear("Report:TX_Form941", _
            ls_QPrefix & "Print Preparer", ls_Value)

      Case "Preparer Name"
        If CBool(go_Company.GetSetting("Paid Preparer", "Use Common", "0")) Then
          ls_Return = go_Program.GetSetting("Paid Preparer", "Name", "")
        Else
          ls_Return = go_Company.GetSetting("Paid Preparer", "Name", "")
        End If

      Case "Preparer Firm"
        If CBool(go_Company.GetSetting("Paid Preparer", "Use Common", "0")) Then
          ls_Return = go_Program.GetSetting("Paid Preparer", "Firm", "")
        Else
          ls_Return = go_Company.GetSetting("Paid Preparer", "Firm", "")
        End If

      Case "Preparer Street1"
        If CBool(go_Company.GetSetting("Paid Preparer", "Use Common", "0")) Then
          ls_Return = go_Program.GetSetting("Paid Preparer", "Street1", "")
        Else
          ls_Return = go_Company.GetSetting("Paid Preparer", "Street1", "")
        End If

      Case "Preparer Street2"
        If CBool(go_Company.GetSetting("Paid Preparer", "Use Common", "0")) Then
          ls_Return = go_Program.GetSetting("Paid Preparer", "Street2", "")
        Else
          ls_Return = go_Company.GetSetting("Paid Preparer", "Street2", "")
        End If

      Case "Preparer City"
        If CBool(go_Company.GetSetting("Paid Preparer", "Use Common", "0")) Then
          ls_Return = go_Program.GetSetting("Paid Preparer", "City", "")
        Else
          ls_Return = go_Company.GetSetting("Paid Preparer", "City", "")
        End If

      Case "Preparer State"
        If CBool(go_Company.GetSetting("Paid Preparer", "Use Common", "0")) Then
          ls_Return = go_Program.GetSetting("Paid Preparer", "State", "")
        Else
          ls_Return = go_Company.GetSetting("Paid Preparer", "State", "")
        End If

      Case "Preparer PostalCode"
        If CBool(go_Company.GetSetting("Paid Preparer", "Use Common", "0")) Then
          ls_Return = go_Program.GetSetting("Paid Preparer", "PostalCode", "")
        Else
          ls_Return = go_Company.GetSetting("Paid Preparer", "PostalCode", "")
        End If

      Case "Preparer Telephone"
        If CBool(go_Company.GetSetting("Paid Preparer", "Use Common", "0")) Then
          ls_Return = go_Program.GetSetting("Paid Preparer", "Telephone", "")
        Else
          ls_Return = go_Company.GetSetting("Paid Preparer", "Telephone", "")
        End If

      Case "Preparer EIN"
        If CBool(go_Company.GetSetting("Paid Preparer", "Use Common", "0")) Then
          ls_Return = go_Program.GetSetting("Paid Preparer", "Preparer EIN", "")
        Else
          ls_Return = go_Company.GetSetting("Paid Preparer", "Preparer EIN", "")
        End If

      Case "Preparer SSN"
        If CBool(go_Company.GetSetting("Paid Preparer", "Use Common", "0")) Then
          ls_Return = go_Program.GetSetting("Paid Preparer", "SSN", "")
        Else
          ls_Return = go_Company.GetSetting("Paid Preparer", "SSN", "")
        End If

      Case "Preparer Self Employed"
        If CBool(go_Company.GetSetting("Paid Preparer", "Use Common", "0")) Then
          ls_Return = go_Program.GetSetting("Paid Preparer", "Self Employed", "0")
        Else
          ls_Return = go_Company.GetSetting("Paid Preparer", "Self Employed", "0")
        End If

      Case "AdjTips"
        ls_Return = go_Company.GetSettingYear("Report:TX_Form941", _
            ls_QPrefix & "AdjTips", "0")

      Case "AdjTips Date"
        ' Date settings default to #1/1/1753#. Build_IRS941 treats a value equal to that date as
        ' unset and uses the report start date instead.
        ls_Return = go_Company.GetSettingYear("Report:TX_Form941", _
            ls_QPrefix & "AdjTips Date", #1/1/1753#)

      Case "AdjWithholding"
        ls_Return = go_Company.GetSettingYear("Report:TX_Form941", _
            ls_QPrefix & "AdjWithholding", "0")

      Case "AdjWithholding Date"
        ls_Return = go_Company.GetSettingYear("Report:TX_Form941", _
            ls_QPrefix & "AdjWithholding Date", #1/1/1753#)

      Case "AdjSSMed"
        ls_Return = go_Company.GetSettingYear("Report:TX_Form941", _
            ls_QPrefix & "AdjSSMed", "0")

      Case "AdjSSMed Date"
        ls_Return = go_Company.GetSettingYear("Report:TX_Form941", _
            ls_QPrefix & "AdjSSMed Date", #1/1/1753#)

      Case "AdjSpcIncomeTax"
        ls_Return = go_Company.GetSettingYear("Report:TX_Form941", _
            ls_QPrefix & "AdjSpcIncomeTax", "0")

      Case "AdjSpcIncomeTax Date"
        ls_Return = go_Company.GetSettingYear("Report:TX_Form941", _
            ls_QPrefix & "AdjSpcIncomeTax Date", #1/1/1753#)

      Case "AdjSpcSSMed"
        ls_Return = go_Company.GetSettingYear("Report:TX_Form941", _
            ls_QPrefix & "AdjSpcSSMed", "0")

      Case "AdjSpcSSMed Date"
        ls_Return = go_Company.GetSettingYear("Report:TX_Form941", _
            ls_QPrefix & "AdjSpcSSMed Date", #1/1/1753#)

      Case "Deposit State"
        ls_Return = go_Company.GetSettingYear("Report:TX_Form941", _
            ls_QPrefix & "Deposit State", go_Company.Address.State)

      Case "Business Closed"
        ls_Return = go_Company.GetSettingYear("Report:TX_Form941", _
            ls_QPrefix & "Business Closed", "No")

      Case "Final Date"
        ls_Return = go_Company.GetSettingYear("Report:TX_Form941", _
            ls_QPrefix & "Final Date", #1/1/1753#)

      Case "Seasonal"
        ls_Return = go_Company.GetSettingYear("Report:TX_Form941", _
            ls_QPrefix & "Seasonal", "No")

      Case "Not Subject to SS"
        ls_Return = go_Company.GetSettingYear("Report:TX_Form941", _
            ls_QPrefix & "Not Subject to SS", "No")

      Case "Include Sick Pay"
        ' No quarter prefix here, so one sick pay choice covers every quarter of the year.
        ls_Return = go_Company.GetSettingYear("Report:TX_Form941", _
            "Include Sick Pay", "Yes")

      Case "Form Up/Down Offset"
        ' Alignment and shade settings ignore both the quarter and the year, which is why
        ' PrintPage passes 0 for the quarter.
        ls_Return = go_Company.GetSetting("Report:TX_Form941", _
            "Form Up/Down Offset", "0")

      Case "Form Left/Right Offset"
        ls_Return = go_Company.GetSetting("Report:TX_Form941", _
            "Form Left/Right Offset", "0")

      Case "Form Relative Shade"
        ls_Return = go_Company.GetSetting("Report:TX_Form941", _
            "Form Relative Shade", "100")

      Case "Data Up/Down Offset"
        ls_Return = go_Company.GetSetting("Report:TX_Form941", _
            "Data Up/Down Offset", "0")

      Case "Data Left/Right Offset"
        ls_Return = go_Company.GetSetting("Report:TX_Form941", _
            "Data Left/Right Offset", "0")

    End Select


    Return ls_Return

  End Function

#End Region

#Region " Set Defaults "

  ''' <summary>
  ''' Returns the report controller to the first page of a two-page print with all pages selected.
  ''' GenerateFinal raises TotalPages when the voucher or Schedule B is added.
  ''' </summary>
  Friend Shared Sub ReSet()

    'preset defaults for controller here...
    go_RpController.PrintAll = True
    go_RpController.PageNumber = 0
    go_RpController.TotalPages = 2

  End Sub

#End Region

#Region " Generate "

  ''' <summary>
  ''' Collects the raw quarter figures that GenerateFinal and Build_IRS941 turn into the return. It
  ''' must run before them because it sets mi_Quarter and re-creates mu_Data. It also re-allocates
  ''' all four liability arrays and zeroes the quarter totals, so adjustments from an earlier run
  ''' are discarded.
  ''' </summary>
  Friend Shared Sub Generate()

    Dim lo_Cmd As OleDbCommand
    Dim li_Counter As Integer
    Dim li_ToDay As Integer
    Dim lc_SocialSecurityRate As Decimal
    Dim lc_MedicareRate As Decimal
    Dim lc_SSRateEE As Decimal
    Dim lc_MedRateEE As Decimal
    Dim lu_FormData As clsRpTax.PyAddupType

    ' Bounds 2 and 31 give months 0 to 2 and days 0 to 31. The loops use only days 1 to 31,
    ' matching the day-of-month index AdjustLiability writes to.
    ReDim mc_Daily(2, 31)
    ReDim mc_DailyFinal(2, 31)
    ReDim mc_Monthly(2)
    ReDim mc_MonthlyFinal(2)

    Cursor.Current = Cursors.WaitCursor

    mc_Quarter = 0D
    mc_QuarterFinal = 0D

    ' A fresh structure keeps totals from an earlier run from accumulating through the += lines
    ' below.
    mu_Data = New Form941DataType()

    mi_Quarter = cGen.Quarter(go_RpController.DateStart)
    mu_Data.NumberOfEmployees = GetNumberOfEmployees()

    ' PyAddup summarizes payroll for the report dates. Each DedData entry carries an Anchor naming
    ' its kind, plus Pot, Amount and Rate values.
    lu_FormData = clsRpTax.PyAddup(go_RpController.DateStart, go_RpController.DateEnd, True, False)
    For li_Counter = 0 To lu_FormData.DedData.GetUpperBound(0)
      ' Anchors not listed here are ignored. Totals are summed over all matching entries, but each
      ' rate is overwritten, so the last matching entry's rate wins.
      Select Case lu_FormData.DedData(li_Counter).Anchor
        Case cEnum.DedAnchor.IncomeTaxWithheld, _
             cEnum.DedAnchor.CumulativeIncomeTaxSick, _
             cEnum.DedAnchor.IncomeTaxWithheldExempt
          ' Additional withholding counts toward tax withheld, but its base (the same wages) is kept out.
          ' Sick pay wages are added separately in GenerateFinal when "Include Sick Pay" is Yes.
          If lu_FormData.DedData(li_Counter).Anchor <> cEnum.DedAnchor.CumulativeIncomeTaxSick Then
            mu_Data.HolderForTotalWages += lu_FormData.DedData(li_Counter).Pot
          End If
          mu_Data.TotalIncomeTaxWithheld += lu_FormData.DedData(li_Counter).Amount
        Case cEnum.DedAnchor.SocialSecurityEmployer
          mu_Data.HolderForSSWagesAndTips += lu_FormData.DedData(li_Counter).Pot
          lc_SocialSecurityRate = lu_FormData.DedData(li_Counter).Rate
        Case cEnum.DedAnchor.SocialSecurityEmployee
          lc_SSRateEE = lu_FormData.DedData(li_Counter).Rate
        Case cEnum.DedAnchor.MedicareEmployer
          mu_Data.TaxableMedicareWagesTips += lu_FormData.DedData(li_Counter).Pot
          lc_MedicareRate = lu_FormData.DedData(li_Counter).Rate
        Case cEnum.DedAnchor.MedicareEmployee
          lc_MedRateEE = lu_FormData.DedData(li_Counter).Rate
        Case cEnum.DedAnchor.IncomeTaxRefundableCredit, _
             cEnum.DedAnchor.IncomeTaxRefundableCreditOther, _
             cEnum.DedAnchor.IncomeTaxRefundableCreditOver65
          mu_Data.AdvanceEarnedIncomeCreditPymts += lu_FormData.DedData(li_Counter).Amount
      End Select
    Next

    ' Example: employer and employee social security rates of 6.2 each give mc_SSRateCE 12.4.
    ' Medicare rates of 1.45 each give mc_MedRateCE 2.9, and mc_CombinedRateC is 6.2 + 1.45 =
    ' 7.65.
    mc_SSRateCE = lc_SocialSecurityRate + lc_SSRateEE
    mc_MedRateCE = lc_MedicareRate + lc_MedRateEE
    mc_CombinedRateC = lc_SocialSecurityRate + lc_MedicareRate


    ' Tips also remain inside HolderForSSWagesAndTips; Build_IRS941 subtracts them to get the wage
    ' line.
    mu_Data.TaxableSocialSecurityTips = lu_FormData.TotalTips
    mu_Data.HolderForSickPayAmount = lu_FormData.TotalSickPay
    ' mc_Daily now refers to the payroll summary's daily array in place of the one allocated
    ' above. The monthly and quarter sums below are taken from that same array.
    mc_Daily = lu_FormData.Daily941

    ' Example: liabilities of 100 on day 5 and 250 on day 20 of month 0 give mc_Monthly(0) = 350,
    ' and the same 350 is added into mc_Quarter.
    For li_Counter = 0 To 2
      For li_ToDay = 1 To 31
        mc_Monthly(li_Counter) += lu_FormData.Daily941(li_Counter, li_ToDay)
        mc_Quarter += lu_FormData.Daily941(li_Counter, li_ToDay)
      Next
    Next

    lo_Cmd = New OleDbCommand
    lo_Cmd.Connection = go_Company.Connection
    ' Sums applied payment amounts with Status 1, joined to deposit records with Anchor 1, whose
    ' QuarterApply equals the quarter number.
    lo_Cmd.CommandText = "SELECT SUM(aPmt.ApplyAmount) AS Total" & _
        " FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo" & _
        " WHERE aPmt.Status = 1" & _
        " AND aCoDpo.Anchor = 1" & _
        " AND aPmt.QuarterApply = " & CStr(mi_Quarter)
    ' SUM over no matching rows yields NULL, which becomes a zero deposit total. Otherwise the
    ' query runs a second time to read the value.
    If IsDBNull(lo_Cmd.ExecuteScalar) Then
      mu_Data.TotalDepositsOverpaymentForQtr = 0D
    Else
      mu_Data.TotalDepositsOverpaymentForQtr = CType(lo_Cmd.ExecuteScalar, Decimal)
    End If

  End Sub

#End Region

#Region " GenerateFinal "

  ''' <summary>
  ''' Turns Generate's figures into the finished XML return and sets the page count. It can be rerun
  ''' after settings change because it starts again from Generate's unadjusted liabilities. Order
  ''' matters: Build_IRS941 applies the liability adjustments and decides on Schedule B, so it must
  ''' follow the copies below and precede Build_IRS941ScheduleB.
  ''' </summary>
  Friend Shared Sub GenerateFinal()
    Dim li_Counter As Integer
    Dim li_ToDay As Integer

    Cursor.Current = Cursors.WaitCursor

    mb_IncludeVoucher = False

    ' Two pages for the return, plus one for the voucher and one more for Schedule B further down.
    ' PrintPage uses the same two flags to choose pages 2 and 3.
    go_RpController.TotalPages = 2
    ' has voucher...
    If GetSetting(mi_Quarter, "Include Voucher") = "Yes" Then
      mb_IncludeVoucher = True
      go_RpController.TotalPages += 1
    End If

    ' includes sick pay...
    mu_Data.TotalWages = mu_Data.HolderForTotalWages
    ' TotalWages is reset from the holder just above on every run, so rerunning never adds sick
    ' pay twice.
    If GetSetting(mi_Quarter, "Include Sick Pay") = "Yes" Then
      mu_Data.TotalWages += mu_Data.HolderForSickPayAmount
    End If

    ' adjust liabilities...
    For li_Counter = 0 To 2
      ' Fresh copies of Generate's liabilities. AdjustLiability changes only these Final arrays,
      ' so the payroll-based figures stay intact for the next run.
      mc_MonthlyFinal(li_Counter) = mc_Monthly(li_Counter)
      For li_ToDay = 1 To 31
        mc_DailyFinal(li_Counter, li_ToDay) = mc_Daily(li_Counter, li_ToDay)
      Next
    Next
    mc_QuarterFinal = mc_Quarter

    ' A new document on each run replaces the one PrintPage reads, and every Build_ routine
    ' appends to this shared field.
    doc = New XmlDocument
    doc.LoadXml("<ReturnData></ReturnData>")

    doc.DocumentElement.SetAttribute("xmlns", "http://www.irs.gov/efile")
    doc.DocumentElement.SetAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
    doc.DocumentElement.SetAttribute("xsi:schemaLocation", "http//www.irs.gov/efile ..\94x\ReturnData941.xsd")

    ' Inserting the declaration before the root makes it the first node of the saved file.
    Dim xmlDecl As XmlDeclaration = doc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
    doc.InsertBefore(xmlDecl, doc.DocumentElement)

    Dim elmRoot As XmlElement = doc.CreateElement("ContentLocation")
    elmRoot.InnerText = "999999RetData20020617T093101"

    doc.DocumentElement.AppendChild(elmRoot)

    Build_ReturnHeader94x()

    Build_IRS941()

    ' mb_IncludeScheduleB was just set by Build_IRS941 from the deposit schedule and the net
    ' taxes.
    If mb_IncludeScheduleB Then
      Build_IRS941ScheduleB()
      go_RpController.TotalPages += 1
    End If

    ' Any failure to write the file is ignored; the in-memory document used for printing is
    ' unaffected.
    Try
      doc.Save("C:\XMLSchemas\Instances\US_Form941.xml")
    Catch
    End Try

    ' Printing restarts at page 0 with all pages selected.
    go_RpController.PrintAll = True
    go_RpController.PageNumber = 0

    Cursor.Current = Cursors.Default

  End Sub

#End Region

#Region " Setup "

  ''' <summary>
  ''' Shows the setup dialog for the quarter of the report end date. Returns True only when the
  ''' dialog closes with OK.
  ''' </summary>
  Friend Shared Function Setup() As Boolean

    Dim lo_Setup As frmRpTX_Form941_Setup = New frmRpTX_Form941_Setup(cGen.Quarter(go_RpController.DateEnd))

    lo_Setup.ShowDialog()

    If lo_Setup.DialogResult = DialogResult.OK Then
      Return True
    Else
      Return False
    End If

  End Function

#End Region

#Region " Print "

  ''' <summary>
  ''' The shared document built by GenerateFinal, filled by the Build_ routines and handed to the
  ''' TaxForms print calls.
  ''' </summary>
  Private Shared doc As New XmlDocument()

  ''' <summary>
  ''' Draws one page per call, chosen by the controller's PageNumber, then advances PageNumber. Page
  ''' 0 is the first page and page 1 the second; page 2 is Schedule B if included, else the voucher;
  ''' page 3 is the voucher when Schedule B came first. Example: with both included, calls draw
  ''' pages 0 to 3 and HasMorePages turns False after page 3. With neither, it turns False after
  ''' page 1.
  ''' </summary>
  Friend Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)

    Dim li_OffsetY As Integer
    Dim li_OffsetX As Integer
    Dim li_OffsetYB As Integer
    Dim li_OffsetXB As Integer
    Dim li_Shade As Integer

    ' Without permission, only the standard heading and the no-permission notice are drawn, and
    ' the page counter is not advanced.
    If Not go_RpController.PermissionOK Then
      Dim lf_AmtY As Single
      lf_AmtY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
      clsRpSupport.NoPermission(PArgs, lf_AmtY)
      Exit Sub
    End If

    ' Offsets and shade come from settings that ignore the quarter, hence quarter 0; each must
    ' convert to a whole number.
    li_OffsetY = CInt(GetSetting(0, "Form Up/Down Offset"))
    li_OffsetX = CInt(GetSetting(0, "Form Left/Right Offset"))
    li_OffsetYB = CInt(GetSetting(0, "Data Up/Down Offset"))
    li_OffsetXB = CInt(GetSetting(0, "Data Left/Right Offset"))
    li_Shade = CInt(GetSetting(0, "Form Relative Shade"))

    Dim lo_Form As New TaxForms.FormSupport.FormControlType

    lo_Form.Surface = PArgs.Graphics

    lo_Form.DataFont = go_RpController.BodyFont

    ' On screen, form and data are drawn together at the page margins less 25, at full scale and
    ' shade, ignoring the stored print offsets.
    If go_RpController.IsDisplayed Then
      lo_Form.PrintOption = TaxForms.FormSupport.PrintOption.Both
      lo_Form.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
      lo_Form.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
      lo_Form.FormScale = New Size(100, 100)
      lo_Form.DataScale = New Size(100, 100)
      lo_Form.RelativeShade = 100
    Else
      ' On paper, form and data take separate stored offsets so the data can be shifted against a
      ' preprinted form. DataOnly and Void set no form offset or shade, and Void uses the Blank
      ' print option with the data offset.
      Select Case go_RpController.FormOption
        Case cEnumB.RpFormOption.Both
          lo_Form.PrintOption = TaxForms.FormSupport.PrintOption.Both
          lo_Form.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + li_OffsetX, CInt(go_RpController.PageTop) - 25 + li_OffsetY)
          lo_Form.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + li_OffsetXB, CInt(go_RpController.PageTop) - 25 + li_OffsetYB)
          lo_Form.FormScale = New Size(100, 100)
          lo_Form.DataScale = New Size(100, 100)
          lo_Form.RelativeShade = li_Shade
        Case cEnumB.RpFormOption.FormOnly
          lo_Form.PrintOption = TaxForms.FormSupport.PrintOption.FormOnly
          lo_Form.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + li_OffsetX, CInt(go_RpController.PageTop) - 25 + li_OffsetY)
          lo_Form.FormScale = New Size(100, 100)
          lo_Form.RelativeShade = li_Shade
        Case cEnumB.RpFormOption.DataOnly
          lo_Form.PrintOption = TaxForms.FormSupport.PrintOption.DataOnly
          lo_Form.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + li_OffsetXB, CInt(go_RpController.PageTop) - 25 + li_OffsetYB)
          lo_Form.DataScale = New Size(100, 100)
        Case cEnumB.RpFormOption.Void
          lo_Form.PrintOption = TaxForms.FormSupport.PrintOption.Blank
          lo_Form.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + li_OffsetXB, CInt(go_RpController.PageTop) - 25 + li_OffsetYB)
          lo_Form.DataScale = New Size(100, 100)
      End Select
    End If

    ' The two voucher settings are passed through as Option1 and Option2 on every page.
    lo_Form.Option1 = (GetSetting(mi_Quarter, "Fill-in Voucher") = "Yes")
    lo_Form.Option2 = (GetSetting(mi_Quarter, "Balance on Voucher") = "Yes")

    ' With pause on, the user confirms each printed page. Answering No cancels the job and marks
    ' the controller canceled without advancing the page.
    If Not go_RpController.IsDisplayed AndAlso go_RpController.PagePause Then
      Dim li_Result As Integer
      Dim ls_Message As String
      ls_Message = "Are you ready to print page number " & _
          CStr(go_RpController.PageNumber + 1) & "?"
      li_Result = MessageBox.Show(ls_Message, "Print Form 941", _
         MessageBoxButtons.YesNo, MessageBoxIcon.Question)
      If li_Result = DialogResult.No Then
        go_RpController.PrintIsCanceled = True
        PArgs.Cancel = True
        Exit Sub
      End If
    End If

    If go_RpController.PageNumber = 0 Then
      TaxForms.US_Form941.Print_Page1(lo_Form, doc)
      PArgs.HasMorePages = True
    End If

    If go_RpController.PageNumber = 1 Then
      TaxForms.US_Form941.Print_Page2(lo_Form, doc)
      ' The second page is the last unless Schedule B or the voucher follows.
      PArgs.HasMorePages = mb_IncludeScheduleB Or mb_IncludeVoucher
    End If

    If go_RpController.PageNumber = 2 Then
      If mb_IncludeScheduleB Then
        TaxForms.US_Form941.Print_ScheduleB(lo_Form, doc)
        ' After Schedule B, a voucher still remains for page 3 when one is included.
        PArgs.HasMorePages = mb_IncludeVoucher
      Else
        TaxForms.US_Form941.Print_Voucher(lo_Form, doc)
        PArgs.HasMorePages = False
      End If
    End If

    ' A page 3 exists only when Schedule B took page 2, so the voucher moves here.
    If go_RpController.PageNumber = 3 AndAlso mb_IncludeVoucher Then
      TaxForms.US_Form941.Print_Voucher(lo_Form, doc)
      PArgs.HasMorePages = False
    End If

    go_RpController.PageNumber += 1

    ' With pause on, each print call stops after one page. The already advanced PageNumber makes
    ' the next call continue with the following page.
    If Not go_RpController.IsDisplayed And go_RpController.PagePause Then
      PArgs.HasMorePages = False
      ' user can print ONLY when screen shows the data
    End If

  End Sub

#End Region

#Region " Build "

  ''' <summary>
  ''' Appends the ReturnHeader94x section, with children in the order they are appended. The
  ''' preparer firm sits between TaxPeriodEndDate and ReturnType, and the preparer person follows
  ''' Business; both appear only when "Print Preparer" is Yes. The designee block is added last,
  ''' only when "Print Designee" is Yes.
  ''' </summary>
  Friend Shared Sub Build_ReturnHeader94x()

    Dim elm As XmlElement

    Dim elmRoot As XmlElement = doc.CreateElement("ReturnHeader94x")
    elmRoot.SetAttribute("documentId", "1RetDID")

    elm = doc.CreateElement("ElectronicPostmark")
    elm.InnerText = cGenB.TimeStamp()
    elmRoot.AppendChild(elm)

    elm = doc.CreateElement("TaxPeriodEndDate")
    ' The period end is the report end date, written as year-month-day.
    elm.InnerText = Format(go_RpController.DateEnd, "yyyy-MM-dd")
    elmRoot.AppendChild(elm)
    If GetSetting(mi_Quarter, "Print Preparer") = "Yes" Then
      elmRoot.AppendChild(Build_ReturnHeader94x_PreparerFirm)
    End If

    elm = doc.CreateElement("ReturnType")
    elm.InnerText = "941"
    elmRoot.AppendChild(elm)

    elmRoot.AppendChild(Build_ReturnHeader94x_Business)
    If GetSetting(mi_Quarter, "Print Preparer") = "Yes" Then
      elmRoot.AppendChild(Build_ReturnHeader94x_Preparer)
    End If
    elmRoot.AppendChild(Build_ReturnHeader94x_ReturnSigner)
    If GetSetting(mi_Quarter, "Print Designee") = "Yes" Then
      elmRoot.AppendChild(Build_ReturnHeader94x_ThirdPartyAuthorization)
    End If

    doc.DocumentElement.AppendChild(elmRoot)

  End Sub

  ''' <summary>
  ''' Builds the Business element from company settings. BusinessName2 is always present and is
  ''' empty unless the legal name is used.
  ''' </summary>
  Friend Shared Function Build_ReturnHeader94x_Business() As XmlElement

    Dim elmRoot As XmlElement
    Dim elm As XmlElement

    elmRoot = doc.CreateElement("Business")

    elm = doc.CreateElement("EIN")
    Dim ls_EIN As String
    ' The EIN text passes through FilterString with a dash and a space before being written.
    ls_EIN = cGen.FilterString(go_Company.GetSetting("Federal", "EIN", ""), "- ")
    elm.InnerText = ls_EIN
    elmRoot.AppendChild(elm)

    Dim ls_Name1, ls_Name2 As String
    ' With "Use Legal Name" set, the legal name goes first and the company's usual name becomes
    ' the second line. Otherwise only the usual name is written.
    If CBool(go_Company.GetSetting("Identification", "Use Legal Name", "0")) Then
      ls_Name1 = go_Company.GetSetting("Identification", "Legal Name", "")
      ls_Name2 = go_Company.Name
    Else
      ls_Name1 = go_Company.Name
      ls_Name2 = ""
    End If

    elm = doc.CreateElement("BusinessName1")
    elm.InnerText = ls_Name1
    elmRoot.AppendChild(elm)

    elm = doc.CreateElement("BusinessName2")
    elm.InnerText = ls_Name2
    elmRoot.AppendChild(elm)

    elm = doc.CreateElement("Address1")
    elm.InnerText = go_Company.Address.Street1
    elmRoot.AppendChild(elm)

    elm = doc.CreateElement("Address2")
    elm.InnerText = go_Company.Address.Street2
    elmRoot.AppendChild(elm)

    elm = doc.CreateElement("City")
    elm.InnerText = go_Company.Address.City
    elmRoot.AppendChild(elm)

    elm = doc.CreateElement("State")
    elm.InnerText = go_Company.Address.State
    elmRoot.AppendChild(elm)

    elm = doc.CreateElement("ZIPCode")
    elm.InnerText = cGen.FilterString(go_Company.Address.PostalCode, "- ")
    elmRoot.AppendChild(elm)

    Return elmRoot

  End Function

  ''' <summary>
  ''' Preparer settings ignore the quarter, so 0 is passed. EIN and ZIP go through FilterString with
  ''' a dash and a space, like the business fields.
  ''' </summary>
  Friend Shared Function Build_ReturnHeader94x_PreparerFirm() As XmlElement

    Dim elmRoot As XmlElement
    Dim elm As XmlElement

    elmRoot = doc.CreateElement("PreparerFirm")

    elm = doc.CreateElement("EIN")
    elm.InnerText = cGen.FilterString(GetSetting(0, "Preparer EIN"), "- ")
    elmRoot.AppendChild(elm)

    elm = doc.CreateElement("BusinessName1")
    elm.InnerText = GetSetting(0, "Preparer Firm")
    elmRoot.AppendChild(elm)

    elm = doc.CreateElement("Address1")
    elm.InnerText = GetSetting(0, "Preparer Street1")
    elmRoot.AppendChild(elm)

    elm = doc.CreateElement("Address2")
    elm.InnerText = GetSetting(0, "Preparer Street2")
    elmRoot.AppendChild(elm)

    elm = doc.CreateElement("City")
    elm.InnerText = GetSetting(0, "Preparer City")
    elmRoot.AppendChild(elm)

    elm = doc.CreateElement("State")
    elm.InnerText = GetSetting(0, "Preparer State")
    elmRoot.AppendChild(elm)

    elm = doc.CreateElement("ZIPCode")
    elm.InnerText = cGen.FilterString(GetSetting(0, "Preparer PostalCode"), "- ")
    elmRoot.AppendChild(elm)

    Return elmRoot

  End Function

  ''' <summary>
  ''' SelfEmployed appears only when the stored flag converts to True; the "0" default leaves it
  ''' out.
  ''' </summary>
  Friend Shared Function Build_ReturnHeader94x_Preparer() As XmlElement

    Dim elmRoot As XmlElement
    Dim elm As XmlElement

    elmRoot = doc.CreateElement("Preparer")

    elm = doc.CreateElement("Name")
    elm.InnerText = GetSetting(0, "Preparer Name")
    elmRoot.AppendChild(elm)

    elm = doc.CreateElement("SSN")
    elm.InnerText = cGen.FilterString(GetSetting(0, "Preparer SSN"), "- ")
    elmRoot.AppendChild(elm)

    elm = doc.CreateElement("Phone")
    elm.InnerText = cGen.FilterString(GetSetting(0, "Preparer Telephone"), "()- ")
    elmRoot.AppendChild(elm)

    If CBool(GetSetting(0, "Preparer Self Employed")) Then
      elm = doc.CreateElement("SelfEmployed")
      elm.InnerText = "X"
      elmRoot.AppendChild(elm)
    End If

    Return elmRoot

  End Function

  ''' <summary>
  ''' Signer details come from the company's Signatory section. DateSigned is the day the return is
  ''' built, not the period end.
  ''' </summary>
  Friend Shared Function Build_ReturnHeader94x_ReturnSigner() As XmlElement

    Dim elmRoot As XmlElement
    Dim elm As XmlElement

    elmRoot = doc.CreateElement("ReturnSigner")

    elm = doc.CreateElement("Name")
    elm.InnerText = go_Company.GetSetting("Signatory", "Name", "")
    elmRoot.AppendChild(elm)

    elm = doc.CreateElement("Title")
    elm.InnerText = go_Company.GetSetting("Signatory", "Title", "")
    elmRoot.AppendChild(elm)

    elm = doc.CreateElement("Phone")
    Dim ls_Phone As String
    ls_Phone = cGen.FilterString(go_Company.GetSetting("Signatory", "Telephone", ""), "()- ")
    elm.InnerText = ls_Phone
    elmRoot.AppendChild(elm)

    elm = doc.CreateElement("Signature")
    elm.InnerText = "0123456789"
    elmRoot.AppendChild(elm)

    elm = doc.CreateElement("DateSigned")
    elm.InnerText = Format(Now(), "yyyy-MM-dd")
    elmRoot.AppendChild(elm)

    Return elmRoot

  End Function

  ''' <summary>
  ''' Only called when "Print Designee" is Yes, so AuthorizeThirdParty is always marked X when the
  ''' element exists.
  ''' </summary>
  Friend Shared Function Build_ReturnHeader94x_ThirdPartyAuthorization() As XmlElement

    Dim elmRoot As XmlElement
    Dim elm As XmlElement

    elmRoot = doc.CreateElement("ThirdPartyAuthorization")

    elm = doc.CreateElement("AuthorizeThirdParty")
    elm.InnerText = "X"
    elmRoot.AppendChild(elm)

    elm = doc.CreateElement("DesigneeName")
    elm.InnerText = GetSetting(mi_Quarter, "Designee Name")
    elmRoot.AppendChild(elm)

    elm = doc.CreateElement("DesigneePhone")
    elm.InnerText = cGen.FilterString(GetSetting(mi_Quarter, "Designee Telephone"), "()- ")
    elmRoot.AppendChild(elm)

    elm = doc.CreateElement("DPIN")
    elm.InnerText = GetSetting(mi_Quarter, "Designee PIN")
    elmRoot.AppendChild(elm)

    Return elmRoot

  End Function


  ''' <summary>
  ''' Builds the IRS941 body and applies every entered liability adjustment to the Final arrays. The
  ''' fractions-of-cents line absorbs every difference between the computed taxes and the recorded
  ''' liability. As a result, NetTaxes works out to mc_Quarter plus the withholding, prior-quarter
  ''' and special-additions adjustments. It also sets mb_IncludeScheduleB, so it must run after
  ''' GenerateFinal copies the liabilities and before Build_IRS941ScheduleB.
  ''' </summary>
  Friend Shared Sub Build_IRS941()

    Dim elmRoot As XmlElement = doc.CreateElement("IRS941")
    elmRoot.SetAttribute("documentId", "2RetDID")

    Dim elm As XmlElement

    Dim ls_State As String

    Dim lc_NetTaxes As Decimal
    Dim lc_BalanceDue As Decimal
    Dim lc_Overpayment As Decimal

    ' header start...
    ls_State = GetSetting(mi_Quarter, "Deposit State")

    elm = doc.CreateElement("DepositStateCode")
    elm.InnerText = ls_State
    elmRoot.AppendChild(elm)

    If GetSetting(mi_Quarter, "Business Closed") = "Yes" Then
      elm = doc.CreateElement("FinalReturn")
      elm.InnerText = "X"
      elmRoot.AppendChild(elm)

      Dim ld_FinalDate As Date
      ' ParseExact accepts only MM/dd/yyyy text and throws on anything else.
      ld_FinalDate = Date.ParseExact(GetSetting(mi_Quarter, "Final Date"), "MM/dd/yyyy", System.Globalization.CultureInfo.CurrentCulture)

      elm = doc.CreateElement("DateFinalWagesPaid")
      elm.InnerText = Format(ld_FinalDate, "yyyy-MM-dd")
      elmRoot.AppendChild(elm)
    End If

    If GetSetting(mi_Quarter, "Seasonal") = "Yes" Then
      elm = doc.CreateElement("SeasonalEmployer")
      elm.InnerText = "X"
      elmRoot.AppendChild(elm)
    End If

    elm = doc.CreateElement("NumberOfEmployees")
    elm.InnerText = mu_Data.NumberOfEmployees.ToString
    elmRoot.AppendChild(elm)

    elm = doc.CreateElement("TotalWages")
    elm.InnerText = Format(mu_Data.TotalWages, "+0.00;-0.00")
    elmRoot.AppendChild(elm)

    elm = doc.CreateElement("TotalIncomeTaxWithheld")
    elm.InnerText = Format(mu_Data.TotalIncomeTaxWithheld, "+0.00;-0.00")
    elmRoot.AppendChild(elm)

    ' header end...

    ' lines start...

    Dim lc_SSWages As Decimal
    Dim lc_SSTaxOnWages As Decimal
    Dim lc_SSTaxOnTips As Decimal
    Dim lc_MedTaxOnWages As Decimal
    Dim lc_SSMedTotalTaxes As Decimal
    Dim lc_SSMedTotalTaxes2 As Decimal
    Dim lc_TotalTaxes As Decimal

    ' Exempt filers get only the flag: the taxable lines are left out and social security and
    ' Medicare tax counts as zero.
    If GetSetting(mi_Quarter, "Not Subject to SS") = "Yes" Then
      elm = doc.CreateElement("WagesNotSubjToSSMedicareTaxes")
      elm.InnerText = "X"
      elmRoot.AppendChild(elm)
      lc_SSMedTotalTaxes = 0D
    Else

      ' The base still includes tips, and the floor at zero keeps tips larger than the base from
      ' giving negative wages. Example: a base of 10,000 with tips of 1,200 gives 8,800; at a
      ' combined rate of 12.4 the tax is 1,091.20.
      lc_SSWages = mu_Data.HolderForSSWagesAndTips - mu_Data.TaxableSocialSecurityTips
      If lc_SSWages < 0D Then
        lc_SSWages = 0D
      End If
      elm = doc.CreateElement("TaxableSocialSecurityWages")
      elm.InnerText = Format(lc_SSWages, "+0.00;-0.00")
      elmRoot.AppendChild(elm)

      lc_SSTaxOnWages = cGen.Round((lc_SSWages * (mc_SSRateCE / 100D)), cEnum.Round.Cent)
      elm = doc.CreateElement("TaxOnSocialSecurityWages")
      elm.InnerText = Format(lc_SSTaxOnWages, "+0.00;-0.00")
      elmRoot.AppendChild(elm)

      elm = doc.CreateElement("TaxableSocialSecurityTips")
      elm.InnerText = Format(mu_Data.TaxableSocialSecurityTips, "+0.00;-0.00")
      elmRoot.AppendChild(elm)

      ' Tips are taxed at the same combined social security rate as wages, rounded to the cent
      ' separately.
      lc_SSTaxOnTips = cGen.Round((mu_Data.TaxableSocialSecurityTips * (mc_SSRateCE / 100D)), cEnum.Round.Cent)
      elm = doc.CreateElement("TaxOnSocialSecurityTips")
      elm.InnerText = Format(lc_SSTaxOnTips, "+0.00;-0.00")
      elmRoot.AppendChild(elm)

      elm = doc.CreateElement("TaxableMedicareWagesTips")
      elm.InnerText = Format(mu_Data.TaxableMedicareWagesTips, "+0.00;-0.00")
      elmRoot.AppendChild(elm)

      ' Medicare uses the base from the Medicare employer entries, which already includes tips, at
      ' the combined Medicare rate, rounded to the cent.
      lc_MedTaxOnWages = cGen.Round((mu_Data.TaxableMedicareWagesTips * (mc_MedRateCE / 100D)), cEnum.Round.Cent)
      elm = doc.CreateElement("TaxOnMedicareWagesTips")
      elm.InnerText = Format(lc_MedTaxOnWages, "+0.00;-0.00")
      elmRoot.AppendChild(elm)

      lc_SSMedTotalTaxes = lc_SSTaxOnWages + lc_SSTaxOnTips + lc_MedTaxOnWages
      elm = doc.CreateElement("TotalSocialSecurityMedTaxes")
      elm.InnerText = Format(lc_SSMedTotalTaxes, "+0.00;-0.00")
      elmRoot.AppendChild(elm)

    End If

    ' Withholding plus social security and Medicare taxes, the figure the adjustments start from.
    lc_SSMedTotalTaxes2 = mu_Data.TotalIncomeTaxWithheld + lc_SSMedTotalTaxes
    elm = doc.CreateElement("TotalTaxesBeforeAdjustmentsAmt")
    elm.InnerText = Format(lc_SSMedTotalTaxes2, "+0.00;-0.00")
    elmRoot.AppendChild(elm)

    Dim lc_Fractions As Decimal
    Dim lc_FractionsOfCentsAdjustment As Decimal
    Dim lc_SickPayAdjustment As Decimal
    Dim lc_TipsGroupTermLifeInsAdjAmount As Decimal
    Dim lc_WithheldIncomeTaxAdjustment As Decimal
    Dim lc_PriorQrtAdjSSMedicareTaxes As Decimal
    Dim lc_SpecialAdditionsFederalIncomeTax As Decimal
    Dim lc_SpecialAdditionsSocialSecurityMedicare As Decimal
    Dim lc_TotalAdjustmentsAmount As Decimal

    ' Sick pay is charged at the employer rates only and entered as a negative. Example: sick pay
    ' of 1,000 at mc_CombinedRateC 7.65 gives 76.50, written as -76.50.
    If mu_Data.HolderForSickPayAmount <> 0D Then
      lc_SickPayAdjustment = cGen.Round((mu_Data.HolderForSickPayAmount * (mc_CombinedRateC / 100D)), cEnum.Round.Cent)
    Else
      lc_SickPayAdjustment = 0D
    End If
    lc_SickPayAdjustment = -lc_SickPayAdjustment

    ' ls_State is reused from here on as scratch text for each adjustment setting.
    ls_State = GetSetting(mi_Quarter, "AdjTips")
    If IsNumeric(ls_State) Then
      lc_TipsGroupTermLifeInsAdjAmount = CType(ls_State, Decimal)
    Else
      lc_TipsGroupTermLifeInsAdjAmount = 0D
    End If

    ' The fractions line is whatever makes the return agree with the recorded liability. Example:
    ' mc_Quarter 4,923.51, taxes before adjustments 5,000.00, no advance credit, sick pay -76.50
    ' and no tips adjustment give 4,923.51 - 5,000.00 + 76.50 = 0.01.
    lc_Fractions = mc_Quarter
    lc_Fractions -= lc_SSMedTotalTaxes2
    lc_Fractions -= mu_Data.AdvanceEarnedIncomeCreditPymts
    lc_Fractions -= lc_SickPayAdjustment
    lc_Fractions -= lc_TipsGroupTermLifeInsAdjAmount

    lc_FractionsOfCentsAdjustment = lc_Fractions

    elm = doc.CreateElement("FractionsOfCentsAdjustment")
    elm.InnerText = Format(lc_FractionsOfCentsAdjustment, "+0.00;-0.00")
    elmRoot.AppendChild(elm)

    If lc_SickPayAdjustment <> 0D Then
      elm = doc.CreateElement("SickPayAdjustment")
      elm.InnerText = Format(lc_SickPayAdjustment, "+0.00;-0.00")
      elmRoot.AppendChild(elm)
    End If

    ' The tips adjustment also moves the Final liability, placed on its stored date or on the
    ' start date when that date is unset.
    If lc_TipsGroupTermLifeInsAdjAmount <> 0D Then
      Dim ld_Date As Date
      ld_Date = GetSetting(mi_Quarter, "AdjTips Date")
      If ld_Date = #1/1/1753# Then
        ld_Date = go_RpController.DateStart
      End If
      AdjustLiability(lc_TipsGroupTermLifeInsAdjAmount, ld_Date)
      elm = doc.CreateElement("TipsGroupTermLifeInsAdjAmount")
      elm.InnerText = Format(lc_TipsGroupTermLifeInsAdjAmount, "+0.00;-0.00")
      elmRoot.AppendChild(elm)
    End If

    ' lc_Fractions now holds each remaining adjustment in turn. A non-numeric setting counts as
    ' zero, and a zero adjustment writes no element and leaves the liabilities alone.
    ls_State = GetSetting(mi_Quarter, "AdjWithholding")
    If IsNumeric(ls_State) Then
      lc_Fractions = ls_State
    Else
      lc_Fractions = 0D
    End If
    If lc_Fractions <> 0D Then
      Dim ld_Date As Date
      ld_Date = GetSetting(mi_Quarter, "AdjWithholding Date")
      If ld_Date = #1/1/1753# Then
        ld_Date = go_RpController.DateStart
      End If
      AdjustLiability(lc_Fractions, ld_Date)

      lc_WithheldIncomeTaxAdjustment = lc_Fractions

      elm = doc.CreateElement("WithheldIncomeTaxAdjustment")
      elm.InnerText = Format(lc_WithheldIncomeTaxAdjustment, "+0.00;-0.00")
      elmRoot.AppendChild(elm)

    End If

    ls_State = GetSetting(mi_Quarter, "AdjSSMed")
    If IsNumeric(ls_State) Then
      lc_Fractions = ls_State
    Else
      lc_Fractions = 0D
    End If
    If lc_Fractions <> 0D Then
      Dim ld_Date As Date
      ld_Date = GetSetting(mi_Quarter, "AdjSSMed Date")
      If ld_Date = #1/1/1753# Then
        ld_Date = go_RpController.DateStart
      End If
      AdjustLiability(lc_Fractions, ld_Date)

      lc_PriorQrtAdjSSMedicareTaxes = lc_Fractions

      elm = doc.CreateElement("PriorQrtAdjSSMedicareTaxes")
      elm.InnerText = Format(lc_PriorQrtAdjSSMedicareTaxes, "+0.00;-0.00")
      elmRoot.AppendChild(elm)
    End If

    ls_State = GetSetting(mi_Quarter, "AdjSpcIncomeTax")
    If IsNumeric(ls_State) Then
      lc_Fractions = ls_State
    Else
      lc_Fractions = 0D
    End If
    If lc_Fractions <> 0D Then
      Dim ld_Date As Date
      ld_Date = GetSetting(mi_Quarter, "AdjSpcIncomeTax Date")
      If ld_Date = #1/1/1753# Then
        ld_Date = go_RpController.DateStart
      End If
      AdjustLiability(lc_Fractions, ld_Date)

      lc_SpecialAdditionsFederalIncomeTax = lc_Fractions

      elm = doc.CreateElement("SpecialAdditionsFederalIncomeTax")
      elm.InnerText = Format(lc_SpecialAdditionsFederalIncomeTax, "+0.00;-0.00")
      elmRoot.AppendChild(elm)
    End If

    ls_State = GetSetting(mi_Quarter, "AdjSpcSSMed")
    If IsNumeric(ls_State) Then
      lc_Fractions = ls_State
    Else
      lc_Fractions = 0D
    End If
    If lc_Fractions <> 0D Then
      Dim ld_Date As Date
      ld_Date = GetSetting(mi_Quarter, "AdjSpcSSMed Date")
      If ld_Date = #1/1/1753# Then
        ld_Date = go_RpController.DateStart
      End If
      AdjustLiability(lc_Fractions, ld_Date)

      lc_SpecialAdditionsSocialSecurityMedicare = lc_Fractions

      elm = doc.CreateElement("SpecialAdditionsSocialSecurityMedicare")
      elm.InnerText = Format(lc_SpecialAdditionsSocialSecurityMedicare, "+0.00;-0.00")
      elmRoot.AppendChild(elm)
    End If

    ' Adjustments not entered stay at their zero default. In the example above, 0.01 - 76.50 =
    ' -76.49, so TotalTax is 5,000.00 - 76.49 = 4,923.51.
    lc_TotalAdjustmentsAmount = lc_FractionsOfCentsAdjustment + lc_SickPayAdjustment + _
                                           lc_TipsGroupTermLifeInsAdjAmount + _
                                           lc_WithheldIncomeTaxAdjustment + _
                                           lc_PriorQrtAdjSSMedicareTaxes + _
                                           lc_SpecialAdditionsFederalIncomeTax + _
                                           lc_SpecialAdditionsSocialSecurityMedicare

    elm = doc.CreateElement("TotalAdjustmentsAmount")
    elm.InnerText = Format(lc_TotalAdjustmentsAmount, "+0.00;-0.00")
    elmRoot.AppendChild(elm)

    lc_TotalTaxes = lc_SSMedTotalTaxes2 + lc_TotalAdjustmentsAmount

    elm = doc.CreateElement("TotalTax")
    elm.InnerText = Format(lc_TotalTaxes, "+0.00;-0.00")
    elmRoot.AppendChild(elm)

    ' Written as a negative, yet added back into NetTaxes below. Because the fractions line
    ' already subtracted it, the two cancel and NetTaxes matches the adjusted liability.
    elm = doc.CreateElement("AdvanceEarnedIncomeCreditPymts")
    elm.InnerText = Format(-mu_Data.AdvanceEarnedIncomeCreditPymts, "+0.00;-0.00")
    elmRoot.AppendChild(elm)

    lc_NetTaxes = lc_TotalTaxes + mu_Data.AdvanceEarnedIncomeCreditPymts

    elm = doc.CreateElement("NetTaxes")
    elm.InnerText = Format(lc_NetTaxes, "+0.00;-0.00")
    elmRoot.AppendChild(elm)

    elm = doc.CreateElement("TotalDepositsOverpaymentForQtr")
    elm.InnerText = Format(mu_Data.TotalDepositsOverpaymentForQtr, "+0.00;-0.00")
    elmRoot.AppendChild(elm)

    Dim ldc_Tmp As Decimal
    ' A difference of exactly zero is written as a balance due of 0.00, not an overpayment.
    ldc_Tmp = lc_NetTaxes - mu_Data.TotalDepositsOverpaymentForQtr

    If ldc_Tmp >= 0D Then
      lc_BalanceDue = ldc_Tmp
      lc_Overpayment = 0D
      elm = doc.CreateElement("BalanceDue")
      elm.InnerText = Format(lc_BalanceDue, "+0.00;-0.00")
      elmRoot.AppendChild(elm)
    Else
      lc_BalanceDue = 0D
      lc_Overpayment = -ldc_Tmp
      Dim elmOver As XmlElement
      elmOver = doc.CreateElement("Overpayment")

      elm = doc.CreateElement("Amount")
      elm.InnerText = Format(lc_Overpayment, "+0.00;-0.00")
      elmOver.AppendChild(elm)

      ' Any option other than exactly "Apply to Next Return" is written as a refund.
      If GetSetting(mi_Quarter, "Overpayment Option") = "Apply to Next Return" Then
        elm = doc.CreateElement("CreditElect")
        elm.InnerText = "X"
        elmOver.AppendChild(elm)
      Else
        elm = doc.CreateElement("Refund")
        elm.InnerText = "X"
        elmOver.AppendChild(elm)
      End If
      elmRoot.AppendChild(elmOver)
    End If

    ' Reset on every build so a Schedule B decision from an earlier run is not carried over.
    mb_IncludeScheduleB = False

    ' Semiweekly depositors with net taxes above 2500 get Schedule B in place of monthly lines.
    ' Monthly depositors list month totals from the Final arrays, which already include the
    ' adjustments made above.
    If GetSetting(mi_Quarter, "Deposit Schedule") = "Semiweekly" Then
      elm = doc.CreateElement("SemiweeklyScheduleDepositor")
      elm.InnerText = "X"
      elmRoot.AppendChild(elm)
      If lc_NetTaxes > 2500D Then
        mb_IncludeScheduleB = True
      End If
    Else
      elm = doc.CreateElement("MonthlyScheduleDepositor")
      elm.InnerText = "X"
      elmRoot.AppendChild(elm)

      elm = doc.CreateElement("Month1Liability")
      elm.InnerText = Format(mc_MonthlyFinal(0), "+0.00;-0.00")
      elmRoot.AppendChild(elm)

      elm = doc.CreateElement("Month2Liability")
      elm.InnerText = Format(mc_MonthlyFinal(1), "+0.00;-0.00")
      elmRoot.AppendChild(elm)

      elm = doc.CreateElement("Month3Liability")
      elm.InnerText = Format(mc_MonthlyFinal(2), "+0.00;-0.00")
      elmRoot.AppendChild(elm)

      elm = doc.CreateElement("TotalQuarterLiability")
      elm.InnerText = Format(mc_QuarterFinal, "+0.00;-0.00")
      elmRoot.AppendChild(elm)

    End If

    doc.DocumentElement.AppendChild(elmRoot)

  End Sub

  ''' <summary>
  ''' For each month, lists only days with a nonzero adjusted liability, with liabilityDay holding
  ''' the day number. A month with no such days gets no MonthNLiabilities element but still gets its
  ''' TotalMonthNLiability. Example: month 0 with 350 on day 5 only gives one LiabilityAmount with
  ''' liabilityDay 5, then TotalMonth1Liability 350.
  ''' </summary>
  Friend Shared Sub Build_IRS941ScheduleB()

    Dim elmRoot As XmlElement = doc.CreateElement("IRS941ScheduleB")
    elmRoot.SetAttribute("documentId", "3RetDID")

    Dim lb_HasData As Boolean
    Dim li_Day As Integer

    Dim elm As XmlElement
    Dim elmLiab As XmlElement

    For li_Counter As Integer = 0 To 2  ' months

      ' check if data exists
      lb_HasData = False
      ' This first scan only decides whether the month element is needed at all.
      For li_Day = 1 To 31
        If (mc_DailyFinal(li_Counter, li_Day) <> 0D) Then
          lb_HasData = True
          Exit For
        End If
      Next

      ' month liability start...
      If lb_HasData Then
        elm = doc.CreateElement("Month" & CStr(li_Counter + 1) & "Liabilities")
        For li_Day = 1 To 31
          If mc_DailyFinal(li_Counter, li_Day) <> 0D Then
            elmLiab = doc.CreateElement("LiabilityAmount")
            elmLiab.SetAttribute("liabilityDay", CStr(li_Day))
            elmLiab.InnerText = Format(mc_DailyFinal(li_Counter, li_Day), "+0.00;-0.00")
            elm.AppendChild(elmLiab)
          End If
        Next
        elmRoot.AppendChild(elm)
      End If

      elmLiab = doc.CreateElement("TotalMonth" & CStr(li_Counter + 1) & "Liability")
      elmLiab.InnerText = Format(mc_MonthlyFinal(li_Counter), "+0.00;-0.00")
      elmRoot.AppendChild(elmLiab)
      ' month liability end...

    Next

    elm = doc.CreateElement("TotalQuarterLiability")
    elm.InnerText = Format(mc_QuarterFinal, "+0.00;-0.00")
    elmRoot.AppendChild(elm)

    doc.DocumentElement.AppendChild(elmRoot)

  End Sub


#End Region


#Region " Local Functions  "

  ''' <summary>
  ''' Applies one adjustment to the Final liability arrays. A positive amount is added to its date's
  ''' day, month and quarter total. A negative amount is taken from positive days, starting on its
  ''' date and moving forward through the quarter, emptying each day before the next; any part left
  ''' at the quarter's end is dropped. Example: -400 dated day 10 of month 0, with 300 on day 15 and
  ''' 500 on day 31, clears day 15 and leaves 400 on day 31.
  ''' </summary>
  Private Shared Sub AdjustLiability(ByVal ac_Amount As Decimal, ByVal ad_Date As Date)

    Dim li_StartMonth As Integer
    Dim li_Counter As Integer
    Dim li_Day As Integer
    Dim li_StartDay As Integer
    Dim lc_Amount As Decimal

    ' MonthInQuarter gives the month's row in the liability arrays, and the date's day is used
    ' directly as the column.
    li_StartMonth = cGenB.MonthInQuarter(ad_Date.Month)

    If ac_Amount > 0D Then
      mc_DailyFinal(li_StartMonth, ad_Date.Day) += ac_Amount
      mc_MonthlyFinal(li_StartMonth) += ac_Amount
      mc_QuarterFinal += ac_Amount
    Else
      lc_Amount = -ac_Amount
      For li_Counter = li_StartMonth To 2  ' months

        ' Only the starting month begins at the adjustment's day; later months start at day 1.
        If li_Counter = li_StartMonth Then
          li_StartDay = ad_Date.Day
        Else
          li_StartDay = 1
        End If

        For li_Day = li_StartDay To 31  ' days

          ' Days at zero or below are skipped, so a reduction never pushes a day negative.
          If mc_DailyFinal(li_Counter, li_Day) > 0D Then

            ' Once the amount reaches zero, the remaining iterations subtract nothing.
            If mc_DailyFinal(li_Counter, li_Day) > lc_Amount Then

              mc_DailyFinal(li_Counter, li_Day) -= lc_Amount
              mc_MonthlyFinal(li_Counter) -= lc_Amount
              mc_QuarterFinal -= lc_Amount
              lc_Amount = 0D

            Else

              mc_MonthlyFinal(li_Counter) -= mc_DailyFinal(li_Counter, li_Day)
              mc_QuarterFinal -= mc_DailyFinal(li_Counter, li_Day)
              lc_Amount -= mc_DailyFinal(li_Counter, li_Day)
              mc_DailyFinal(li_Counter, li_Day) = 0D

            End If

          End If

        Next li_Day

      Next li_Counter

    End If


  End Sub

  ''' <summary>
  ''' Counts employees paid in the quarter whose monthly employment flags mark the quarter's last
  ''' month. It first reads distinct employee Ids from pay records with Status 1 dated within the
  ''' quarter. It then fetches each employee's MonthlyEmployment text and checks it with BitCheck
  ''' for that month number.
  ''' </summary>
  Private Shared Function GetNumberOfEmployees() As Integer

    Dim lo_Cmd As OleDbCommand
    Dim lo_Da As OleDbDataAdapter
    Dim lo_Row As DataRow
    Dim lo_Table As DataTable
    Dim li_Count As Integer
    Dim ls_Months As String
    Dim li_MonthNum As Integer

    li_MonthNum = cGenB.LastMonthOfQuarter(mi_Quarter)

    lo_Cmd = New OleDbCommand
    lo_Cmd.Connection = go_Company.Connection
    ' DTCHAR surrounds each quarter boundary date in the SQL text.
    lo_Cmd.CommandText = "SELECT DISTINCT IdEm FROM aPy" & _
        " WHERE Status = 1" & _
        " AND aPy.PayDate BETWEEN " & DTCHAR & cGenB.FirstDateOfQuarter(mi_Quarter) & DTCHAR & _
        " AND " & DTCHAR & cGenB.LastDateOfQuarter(mi_Quarter) & DTCHAR

    lo_Da = New OleDbDataAdapter
    lo_Da.SelectCommand = lo_Cmd
    lo_Table = New DataTable
    lo_Da.Fill(lo_Table)
    li_Count = 0
    ' One extra query per employee. The same command is reused with new text each pass, after the
    ' adapter has already filled the table.
    For Each lo_Row In lo_Table.Rows
      lo_Cmd.CommandText = "SELECT MonthlyEmployment FROM aEm WHERE Id = " & _
          CStr(lo_Row("IdEm"))
      ls_Months = CType(lo_Cmd.ExecuteScalar, String)
      If cGen.BitCheck(ls_Months, li_MonthNum) Then
        li_Count += 1
      End If
    Next lo_Row

    Return li_Count

  End Function


#End Region

End Class
