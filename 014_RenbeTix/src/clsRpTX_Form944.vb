' Builds an annual employer federal tax return (form 944) as an XML document from payroll totals,
' then prints it from that document. Generate sums four quarters of payroll addup data into
' mu_Data and the twelve monthly liability slots, queries deposits, and then calls GenerateFinal.
' GenerateFinal copies the raw totals into their final counterparts, rebuilds the shared
' XmlDocument from a header section and an IRS944 section, and sets the page count. PrintPage
' draws page one, page two and an optional voucher from that document, one page per call.
' GetSetting is the single lookup for every option, and AdjustLiability shifts the final monthly
' figures while the IRS944 section is being built.
Imports System.Xml
Imports RenbeTix.Support

Public Class clsRpTX_Form944

  ''' <summary>
  ''' Year totals gathered by Generate. The Holder fields are raw sums: GenerateFinal copies
  ''' HolderForTotalWages into TotalWages, and Build_IRS944 subtracts the tips from
  ''' HolderForSSWagesAndTips to get the wage-only social security figure.
  ''' </summary>
  Friend Structure Form944DataType
    Dim NumberOfEmployees As Integer
    Dim HolderForTotalWages As Decimal
    Dim TotalWages As Decimal
    Dim TotalIncomeTaxWithheld As Decimal
    Dim HolderForSSWagesAndTips As Decimal
    ''' <summary>
    ''' Summed from each quarter's TotalTips, and also subtracted from HolderForSSWagesAndTips, so
    ''' Build_IRS944 treats that total as including tips.
    ''' </summary>
    Dim TaxableSocialSecurityTips As Decimal
    Dim TaxableMedicareWagesTips As Decimal
    ''' <summary>
    ''' Summed from each quarter's TotalSickPay; this class only accumulates it.
    ''' </summary>
    Dim HolderForSickPayAmount As Decimal
    ''' <summary>
    ''' Sum of the Amount of three anchors: advance earned income credit, credit adjustment and
    ''' backup withholding rows. Build_IRS944 subtracts it in the fractions-of-cents figure and
    ''' writes it negated.
    ''' </summary>
    Dim AdvanceEarnedIncomeCreditPymts As Decimal

    ' Totals
    Dim TotalDepositsForYear As Decimal
  End Structure

  ''' <summary>
  ''' Set by GenerateFinal from the Include Voucher option. PrintPage reads it to decide whether
  ''' page two is followed by the voucher page.
  ''' </summary>
  Private Shared mb_IncludeVoucher As Boolean
  ''' <summary>
  ''' Shared totals for the current run. Generate replaces it with a fresh structure, so no figures
  ''' carry over from an earlier run.
  ''' </summary>
  Friend Shared mu_Data As Form944DataType

  ' Monthly Liabilty
  Public Shared mc_Monthly() As Decimal
  ''' <summary>
  ''' Twelve monthly liabilities and their year sum. mc_Monthly and mc_Annual hold the raw payroll
  ''' figures. The Final copies start equal to them in GenerateFinal and then take the adjustments
  ''' applied by AdjustLiability, so rebuilding through GenerateFinal alone discards earlier
  ''' adjustments.
  ''' </summary>
  Public Shared mc_MonthlyFinal() As Decimal
  Public Shared mc_Annual As Decimal
  Public Shared mc_AnnualFinal As Decimal

  ''' <summary>
  ''' Combined percentage rates. mc_SSRateCE adds the taxable-wage social security row rate to the
  ''' social security tax row rate, and mc_MedRateCE does the same for Medicare. mc_CombinedRateC
  ''' adds the two wage-row rates. Build_IRS944 divides them by 100, so 12.4 means 12.4 percent.
  ''' </summary>
  Public Shared mc_SSRateCE As Decimal
  Public Shared mc_MedRateCE As Decimal
  Public Shared mc_CombinedRateC As Decimal

  ''' <summary>
  ''' The return being built. GenerateFinal replaces it on each run and PrintPage hands it to the
  ''' page printers, so GenerateFinal must run before any page is printed.
  ''' </summary>
  Private Shared doc As New XmlDocument

  ''' <summary>
  ''' Maps an option name to its stored value, supplying the default shown when nothing is stored.
  ''' An unknown name leaves ls_Return unassigned, so the function returns Nothing, which compares
  ''' equal to an empty string in VB.
  ''' </summary>
  Friend Shared Function GetSetting(ByVal as_Setting As String) As String
    Dim ls_Return As String

    Select Case as_Setting
      Case "Overpayment Option"
        ' Build_IRS944 compares this against "Apply to Next Return"; any other value turns an
        ' overpayment into a refund claim.
        ls_Return = go_Company.GetSettingYear("Report:TX_Form944", "Overpayment Option", "Apply to Next Return")

      Case "Print Designee"
        ls_Return = go_Company.GetSetting("Report:TX_Form944", "Print Designee", "Yes")
      Case "Designee Name"
        ' When the company's Use Common flag is set, designee details come from the program-wide
        ' store instead of the company store. The flag is reread on every call, and the paid
        ' preparer fields below follow the same pattern under their own section.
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
        ls_Return = go_Company.GetSetting("Report:TX_Form944", "Print Preparer", "Yes")
      Case "Preparer Name"
        If CBool(go_Company.GetSetting("Paid Preparer", "Use Common", "0")) Then
          ls_Return = go_Program.GetSetting("Paid Preparer", "Name", "")
        Else
          ls_Return = go_Company.GetSetting("Paid Preparer", "Name", "")
        End If
      Case "Preparer Self Employed"
        If CBool(go_Company.GetSetting("Paid Preparer", "Use Common", "0")) Then
          ls_Return = go_Program.GetSetting("Paid Preparer", "Self Employed", "0")
        Else
          ls_Return = go_Company.GetSetting("Paid Preparer", "Self Employed", "0")
        End If
      Case "Preparer EIN"
        If CBool(go_Company.GetSetting("Paid Preparer", "Use Common", "0")) Then
          ls_Return = go_Program.GetSetting("Paid Preparer", "Preparer EIN", "")
        Else
          ls_Return = go_Company.GetSetting("Paid Preparer", "Preparer EIN", "")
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
      Case "Preparer Firm EIN"
        If CBool(go_Company.GetSetting("Paid Preparer", "Use Common", "0")) Then
          ls_Return = go_Program.GetSetting("Paid Preparer", "Firm EIN", "")
        Else
          ls_Return = go_Company.GetSetting("Paid Preparer", "Firm EIN", "")
        End If
      Case "Preparer SSN"
        If CBool(go_Company.GetSetting("Paid Preparer", "Use Common", "0")) Then
          ls_Return = go_Program.GetSetting("Paid Preparer", "SSN", "")
        Else
          ls_Return = go_Company.GetSetting("Paid Preparer", "SSN", "")
        End If

      Case "AdjWithholding"
        ls_Return = go_Company.GetSettingYear("Report:TX_Form944", "AdjWithholding", "0")
      Case "AdjWithholding Date"
        ' The 1/1/1753 default marks an unset date. Build_IRS944 replaces that exact value with
        ' the report start date before applying the adjustment.
        ls_Return = go_Company.GetSettingYear("Report:TX_Form944", "AdjWithholding Date", CStr(#1/1/1753#))
      Case "AdjSSMed"
        ls_Return = go_Company.GetSettingYear("Report:TX_Form944", "AdjSSMed", "0")
      Case "AdjSSMed Date"
        ls_Return = go_Company.GetSettingYear("Report:TX_Form944", "AdjSSMed Date", CStr(#1/1/1753#))
      Case "AdjSpcIncomeTax"
        ls_Return = go_Company.GetSettingYear("Report:TX_Form944", "AdjSpcIncomeTax", "0")
      Case "AdjSpcIncomeTax Date"
        ls_Return = go_Company.GetSettingYear("Report:TX_Form944", "AdjSpcIncomeTax Date", CStr(#1/1/1753#))
      Case "AdjSpcSSMed"
        ls_Return = go_Company.GetSettingYear("Report:TX_Form944", "AdjSpcSSMed", "0")
      Case "AdjSpcSSMed Date"
        ls_Return = go_Company.GetSettingYear("Report:TX_Form944", "AdjSpcSSMed Date", CStr(#1/1/1753#))

      Case "Deposit State"
        ' Defaults to the state in the company's own address when no deposit state was saved.
        ls_Return = go_Company.GetSettingYear("Report:TX_Form944", "Deposit State", go_Company.Address.State)

      Case "Business Closed"
        ' Only the exact text "Yes" adds the final-return elements; any other value, including the
        ' "No" default, leaves them out.
        ls_Return = go_Company.GetSettingYear("Report:TX_Form944", "Business Closed", "No")
      Case "Final Date"
        ls_Return = go_Company.GetSettingYear("Report:TX_Form944", "Final Date", CStr(#1/1/1753#))

      Case "Not Subject to SS"
        ls_Return = go_Company.GetSettingYear("Report:TX_Form944", "Not Subject to SS", "No")

      Case "Include Voucher"
        ls_Return = go_Company.GetSetting("Report:TX_Form944", "Include Voucher", "No")
      Case "Fill-in Voucher"
        ls_Return = go_Company.GetSetting("Report:TX_Form944", "Fill-in Voucher", "No")
      Case "Balance on Voucher"
        ls_Return = go_Company.GetSetting("Report:TX_Form944", "Balance on Voucher", "No")

      Case "Form Up/Down Offset"
        ' Offsets are returned as text and converted with CInt in PrintPage, so a stored value
        ' that is not numeric makes printing throw.
        ls_Return = go_Company.GetSetting("Report:TX_Form944", "Form Up/Down Offset", "0")
      Case "Form Left/Right Offset"
        ls_Return = go_Company.GetSetting("Report:TX_Form944", "Form Left/Right Offset", "0")
      Case "Form Relative Shade"
        ' Relative shade defaults to 100, the same value PrintPage uses for on-screen display.
        ls_Return = go_Company.GetSetting("Report:TX_Form944", "Form Relative Shade", "100")

      Case "Data Up/Down Offset"
        ls_Return = go_Company.GetSetting("Report:TX_Form944", "Data Up/Down Offset", "0")
      Case "Data Left/Right Offset"
        ls_Return = go_Company.GetSetting("Report:TX_Form944", "Data Left/Right Offset", "0")
    End Select

    Return ls_Return
  End Function

  ''' <summary>
  ''' Collects the year's payroll figures. Each of the four quarters is summed separately through
  ''' clsRpTax.PyAddup. Its deduction rows are sorted by anchor into mu_Data, and its daily
  ''' liabilities are folded into the monthly slots. It ends by calling GenerateFinal, so the XML is
  ''' rebuilt from fresh totals.
  ''' </summary>
  Friend Shared Sub Generate()
    Dim lu_D941 As clsRpTax.PyAddupType
    Dim ldt_FirstDate As Date
    Dim ldt_FinalDate As Date
    Dim li_Q As Integer
    Dim li_M As Integer
    Dim li_D As Integer
    Dim lc_SSRate As Decimal
    Dim lc_SSTaxRate As Decimal
    Dim lc_MedRate As Decimal
    Dim lc_MedTaxRate As Decimal

    ' ReDim without Preserve clears all twelve slots (indexes 0 to 11) to zero before the
    ' additions below.
    ReDim mc_Monthly(11)
    ReDim mc_MonthlyFinal(11)
    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

    mc_Annual = 0
    mc_AnnualFinal = 0

    'Report Totals
    mu_Data = New Form944DataType

    For li_Q = 0 To 3
      ' Quarter dates come from cGenB using a zero-based quarter index.
      ldt_FirstDate = cGenB.FirstDateOfQuarter(li_Q)
      ldt_FinalDate = cGenB.LastDateOfQuarter(li_Q)
      lu_D941 = clsRpTax.PyAddup(ldt_FirstDate, ldt_FinalDate, True, False)

      ' Rows are matched by anchor, not by position. Each rate taken from a row overwrites the
      ' previous one, so the rates kept are those of the last matching row found across all four
      ' quarters.
      For li_D = 0 To lu_D941.DedData.GetUpperBound(0)
        Select Case lu_D941.DedData(li_D).Anchor
          Case cEnum.DedAnchor.Taxable_wks_fed_wh, _
                cEnum.DedAnchor.Taxable_wks_state_wh, _
                cEnum.DedAnchor.Taxable_wks_local_wh

            ' Additional withholding rows add nothing to the wage total, while the withholding and
            ' fixed rate rows do. The withheld amounts of all three are summed.
            If Not (lu_D941.DedData(li_D).Anchor = cEnum.DedAnchor.Taxable_wks_state_wh) Then
              mu_Data.HolderForTotalWages += lu_D941.DedData(li_D).Pot
            End If
            mu_Data.TotalIncomeTaxWithheld += lu_D941.DedData(li_D).Amount

          Case cEnum.DedAnchor.Taxable_wks_SS_e
            mu_Data.HolderForSSWagesAndTips += lu_D941.DedData(li_D).Pot
            lc_SSRate = lu_D941.DedData(li_D).Rate
          Case cEnum.DedAnchor.SocialS_tax_e
            lc_SSTaxRate = lu_D941.DedData(li_D).Rate
          Case cEnum.DedAnchor.Taxable_wks_medi_e
            mu_Data.TaxableMedicareWagesTips += lu_D941.DedData(li_D).Pot
            lc_MedRate = lu_D941.DedData(li_D).Rate
          Case cEnum.DedAnchor.Medi_tax_e
            lc_MedTaxRate = lu_D941.DedData(li_D).Rate

            ' ***** Advanced Earned Income Credit Payments
            '     Adjustments To Federal Tax                un
            '     Backup Withholding                        un
            '     UnSpecifyIED                              un
          Case cEnum.DedAnchor.FIT_Advance_Earned_Income_Credit_Passed_To_Employee, _
                cEnum.DedAnchor.FIT_Credit_Adjustment, _
                cEnum.DedAnchor.FIT_withHolding_backup
            mu_Data.AdvanceEarnedIncomeCreditPymts += lu_D941.DedData(li_D).Amount
        End Select
      Next

      mu_Data.TaxableSocialSecurityTips += lu_D941.TotalTips
      mu_Data.HolderForSickPayAmount += lu_D941.TotalSickPay

      For li_M = 0 To 2
        For li_D = 1 To 31
          ' The slot index is the quarter times three plus the month within the quarter; for
          ' example, quarter 2 and month 1 give slot 7. Days 1 to 31 are summed whether or not the
          ' month has that many days, so Daily941 must hold zeros for days that do not exist.
          mc_Monthly((li_Q * 3) + li_M) += lu_D941.Daily941(li_M, li_D)
        Next
        ' The annual figure is built from the monthly slots, so at this point it equals their sum.
        mc_Annual += mc_Monthly((li_Q * 3) + li_M)
      Next
    Next

    ' Rates are combined only after all quarters are read, using the last values seen. If a row
    ' never appears, its rate stays zero and the matching tax comes out zero.
    mc_SSRateCE = lc_SSRate + lc_SSTaxRate
    mc_MedRateCE = lc_MedRate + lc_MedTaxRate
    mc_CombinedRateC = lc_SSRate + lc_MedRate

    Dim lco_Command As OleDb.OleDbCommand
    lco_Command = New OleDb.OleDbCommand
    lco_Command.Connection = go_Company.Connection
    ' Sums ApplyAmount of payments with the entity payment status that are tied to deposits
    ' anchored to the 941 liability type. The enum values are concatenated into the text as
    ' integers.
    lco_Command.CommandText = "SELECT SUM(aPmt.ApplyAmount) AS Total FROM aCoDpo INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo WHERE aPmt.Status = " & _
      CInt(cEnumB.PmtStatus.Entity_Pmt) & _
      " AND aCoDpo.Anchor = " & CInt(cEnum.TaxLiabAnchor.F_941)

    ' SUM returns NULL when no row matches, and that is mapped to zero. Otherwise the query is
    ' executed a second time to read the value.
    If IsDBNull(lco_Command.ExecuteScalar) Then
      mu_Data.TotalDepositsForYear = 0
    Else
      mu_Data.TotalDepositsForYear = CDec(lco_Command.ExecuteScalar)
    End If

    GenerateFinal()
  End Sub

  ''' <summary>
  ''' Produces the printable return from the totals in mu_Data and the monthly arrays. It resets the
  ''' final figures to the raw ones, then builds a fresh document: declaration, root attributes,
  ''' ContentLocation, header and IRS944 section. It then sets the controller to two pages, or three
  ''' with the voucher. Calling it again without Generate rebuilds from the same raw totals.
  ''' </summary>
  Friend Shared Sub GenerateFinal()
    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

    ' Cleared first so a previous run's voucher choice cannot carry into this one.
    mb_IncludeVoucher = False

    mu_Data.TotalWages = mu_Data.HolderForTotalWages

    ' Requires Generate to have sized mc_MonthlyFinal and mc_Monthly to twelve slots.
    For li_M As Integer = 0 To 11
      mc_MonthlyFinal(li_M) = mc_Monthly(li_M)
    Next
    mc_AnnualFinal = mc_Annual

    ' Build XML
    doc = New XmlDocument

    ' The root is created by parsing a literal, and the namespace attributes are then set on it as
    ' ordinary attributes.
    doc.LoadXml("<ReturnData></ReturnData>")

    doc.DocumentElement.SetAttribute("xmlns", "http://www.irs.gov/efile")
    doc.DocumentElement.SetAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
    doc.DocumentElement.SetAttribute("xsi:schemaLocation", "http//www.irs.gov/efile ..\94x\ReturnData944.xsd")

    Dim nodeDeclaration As XmlDeclaration
    Dim lxi_ContentLocation As XmlElement

    ' create a new declaration, add it to the document
    nodeDeclaration = doc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
    ' The declaration must come before the root element, so it is inserted ahead of
    ' DocumentElement rather than appended.
    doc.InsertBefore(nodeDeclaration, doc.DocumentElement)

    lxi_ContentLocation = doc.CreateElement("ContentLocation")
    lxi_ContentLocation.InnerText = "999999RetData20020617T093101"
    doc.DocumentElement.AppendChild(lxi_ContentLocation)

    ' The header is appended before the IRS944 section, so this call order fixes the order of the
    ' two sections under ReturnData.
    Build_ReturnHeader94x()

    Build_IRS944()

    go_RpController.TotalPages = 2

    ' Only the exact text "Yes" enables the voucher. TotalPages and mb_IncludeVoucher must agree,
    ' so that PrintPage stops after page two when no voucher is wanted.
    If GetSetting("Include Voucher") = "Yes" Then
      go_RpController.TotalPages = 3
      mb_IncludeVoucher = True
    End If

    ' Print the first page, by default
    go_RpController.PrintAll = True
    ' Page numbers are zero-based: 0 is page one, 1 is page two and 2 is the voucher.
    go_RpController.PageNumber = 0
    System.Windows.Forms.Cursor.Current = Cursors.Default

  End Sub

  ''' <summary>
  ''' Draws one page per call from the shared document. It picks page one, page two or the voucher
  ''' by the controller's page number and then advances that number. Placement, and whether the
  ''' form, the data or both are drawn, depend on whether output goes to the screen or to a printer.
  ''' </summary>
  Friend Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
    Dim li_OnForm As Integer
    Dim li_OnData As Integer
    Dim li_ColF As Integer
    Dim li_ColD As Integer
    Dim li_Shade As Integer
    Dim lo_941 As TaxForms.FormSupport.FormControlType

    ' Without permission, only the heading and a notice are drawn. HasMorePages keeps its default
    ' of False, so printing ends.
    If Not go_RpController.PermissionOK Then
      clsRpSupport.NoPermission(PArgs, clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString))
      Exit Sub
    End If

    ' All five values are read up front, and CInt throws if any stored value is not numeric.
    li_OnForm = CInt(GetSetting("Form Up/Down Offset"))
    li_ColF = CInt(GetSetting("Form Left/Right Offset"))
    li_OnData = CInt(GetSetting("Data Up/Down Offset"))
    li_ColD = CInt(GetSetting("Data Left/Right Offset"))
    li_Shade = CInt(GetSetting("Form Relative Shade"))

    lo_941 = New TaxForms.FormSupport.FormControlType
    lo_941.Surface = PArgs.Graphics
    lo_941.DataFont = go_RpController.BodyFont

    ' On screen, the user offsets and shade are ignored: both layers are drawn at the page margins
    ' less 25, with full shade.
    If go_RpController.IsDisplayed Then
      lo_941.PrintOption = TaxForms.FormSupport.PrintOption.FormAndData
      lo_941.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
      lo_941.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
      lo_941.RelativeShade = 100

    Else
      ' For a printer, the form layer uses the form offsets and the data layer the data offsets,
      ' each added to the margins less 25. For example, a page left of 100 with a data left/right
      ' offset of 5 puts the data at x = 80. The data-only modes draw no form, so no shade is set
      ' and the data scale is fixed at 100 by 100.
      Select Case go_RpController.FormOption
        Case cEnumB.RpFormOption.rp_fo_Both
          lo_941.PrintOption = TaxForms.FormSupport.PrintOption.FormAndData
          lo_941.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + li_ColF, CInt(go_RpController.PageTop) - 25 + li_OnForm)
          lo_941.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + li_ColD, CInt(go_RpController.PageTop) - 25 + li_OnData)
          lo_941.RelativeShade = li_Shade
        Case cEnumB.RpFormOption.rp_fo_Form_Only
          lo_941.PrintOption = TaxForms.FormSupport.PrintOption.FormOnly
          lo_941.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + li_ColF, CInt(go_RpController.PageTop) - 25 + li_OnForm)
          lo_941.RelativeShade = li_Shade
        Case cEnumB.RpFormOption.rp_fo_Data_Only
          lo_941.PrintOption = TaxForms.FormSupport.PrintOption.DataOnly
          lo_941.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + li_ColD, CInt(go_RpController.PageTop) - 25 + li_OnData)
          lo_941.DataScale = New System.Drawing.Size(100, 100)
        Case cEnumB.RpFormOption.rp_fo_Data_on_Plain
          lo_941.PrintOption = TaxForms.FormSupport.PrintOption.DataOnPlain
          lo_941.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + li_ColD, CInt(go_RpController.PageTop) - 25 + li_OnData)
          lo_941.DataScale = New System.Drawing.Size(100, 100)
      End Select
    End If

    ' The voucher options are passed as two flags, and their meaning is left to the form printer.
    lo_941.Option1 = (GetSetting("Fill-in Voucher") = "Yes")
    lo_941.Option2 = (GetSetting("Balance on Voucher") = "Yes")

    If Not go_RpController.IsDisplayed Then
      ' With page pause on, the user confirms each printed page. Answering No flags the controller
      ' as cancelled and cancels the print job before anything is drawn.
      If go_RpController.PagePause Then
        If MessageBox.Show("Are you ready to print page number " & CStr(go_RpController.PageNumber + 1) & "?", "Print Form 941", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
          go_RpController.PrintIsCanceled = True
          PArgs.Cancel = True
          Exit Sub
        End If
      End If
    End If

    ' These are three separate If blocks rather than ElseIf, but each tests the page number before
    ' it is advanced, so only one page is drawn per call.
    If go_RpController.PageNumber = 0 Then
      TaxForms.US_Form944.Print_Page1(lo_941, doc)
      PArgs.HasMorePages = True
    End If

    If go_RpController.PageNumber = 1 Then
      TaxForms.US_Form944.Print_Page2(lo_941, doc)
      ' Page two asks for another page only when the voucher is included.
      PArgs.HasMorePages = mb_IncludeVoucher
    End If

    If go_RpController.PageNumber = 2 Then
      TaxForms.US_Form944.Print_Voucher(lo_941, doc)
      PArgs.HasMorePages = False
    End If

    ' Advanced after drawing, so the next call, or the next job after a pause, picks up the
    ' following page.
    go_RpController.PageNumber += 1

    ' If we are not printing the form to the display, or we are printing on plain paper (data only option), then we are printing in one pass
    ' to multiple successive sheets of paper.  This condition allows us to print more than one page at a time with the variable: Multi-Page
    ' One-Pass set to True if we are printing to the Printer Device, and the Page Print Option is set to Forms and Data or Form Only
    If Not go_RpController.IsDisplayed And go_RpController.PagePause Then PArgs.HasMorePages = False


  End Sub

  ''' <summary>
  ''' Shows the setup dialog modally and returns True only when it was closed with OK.
  ''' </summary>
  Friend Shared Function Setup() As Boolean
    Dim lfrm_Setup As New frmRpTX_Form944_Setup

    lfrm_Setup.ShowDialog()

    If lfrm_Setup.DialogResult = System.Windows.Forms.DialogResult.OK Then
      Setup = True
    Else
      Setup = False
    End If
  End Function

  ' Reset the report options to "default" values.
  Friend Shared Sub ReSet()
    ' Set the printer to print ALL the output.  If set to false, only a single
    ' page will be sent to the printer.
    go_RpController.PrintAll = True

    ' Set the smallest page number to print to the printer.
    ' Set this higher to start printer at later page (start printing at Page 3)
    go_RpController.PageNumber = 0

    ' Always set this property to the total number of pages to be printed, given
    ' the current option settings.  Set this to zero if the actual number of pages
    ' is unknown, but PrintAll is True.  The printer will simply keep printing until
    ' there are no more pages left.
    go_RpController.TotalPages = 2
  End Sub

  ''' <summary>
  ''' Builds the ReturnHeader94x element and appends it to the root. Child order follows the append
  ''' order: postmark, period end, optional preparer firm, return type, business, optional preparer,
  ''' signer and optional designee. Print Preparer controls both preparer parts together.
  ''' </summary>
  Friend Shared Sub Build_ReturnHeader94x()
    Dim lxi_ReturnHeader94x As XmlElement
    Dim lxi_Element As XmlElement

    lxi_ReturnHeader94x = doc.CreateElement("ReturnHeader94x")
    lxi_ReturnHeader94x.SetAttribute("documentId", "1RetDID")
    lxi_Element = doc.CreateElement("ElectronicPostmark")
    lxi_Element.InnerText = cGenB.TimeStamp()
    lxi_ReturnHeader94x.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("TaxPeriodEndDate")
    ' The period end is the controller's end date, written as yyyy-MM-dd.
    lxi_Element.InnerText = Format(go_RpController.DateEnd, "yyyy-MM-dd")
    lxi_ReturnHeader94x.AppendChild(lxi_Element)
    If GetSetting("Print Preparer") = "Yes" Then
      lxi_ReturnHeader94x.AppendChild(Build_ReturnHeader94x_PreparerFirm())
    End If
    lxi_Element = doc.CreateElement("ReturnType")
    lxi_Element.InnerText = "944"
    lxi_ReturnHeader94x.AppendChild(lxi_Element)
    lxi_ReturnHeader94x.AppendChild(Build_ReturnHeader94x_Business())
    If GetSetting("Print Preparer") = "Yes" Then
      lxi_ReturnHeader94x.AppendChild(Build_ReturnHeader94x_Preparer())
    End If
    lxi_ReturnHeader94x.AppendChild(Build_ReturnHeader94x_ReturnSigner())
    If GetSetting("Print Designee") = "Yes" Then
      lxi_ReturnHeader94x.AppendChild(Build_ReturnHeader94x_ThirdPartyAuthorization())
    End If
    doc.DocumentElement.AppendChild(lxi_ReturnHeader94x)
  End Sub

  ''' <summary>
  ''' Returns the Business element for the header, filled from company settings and the company
  ''' address.
  ''' </summary>
  Friend Shared Function Build_ReturnHeader94x_Business() As XmlElement
    Dim lxi_Business As XmlElement
    Dim lxi_Element As XmlElement
    Dim ls_Work As String
    Dim ls_Addendum As String

    lxi_Business = doc.CreateElement("Business")

    lxi_Element = doc.CreateElement("EIN")
    ' The EIN and ZIP code are passed through FilterString with the hyphen and space characters,
    ' so both are written without those separators.
    ls_Work = cGen.FilterString(go_Company.GetSetting("Federal", "EIN", ""), "- ")
    lxi_Element.InnerText = ls_Work
    lxi_Business.AppendChild(lxi_Element)
    ' With Use Legal Name, the legal name goes in BusinessName1 and the company name moves to
    ' BusinessName2. Otherwise BusinessName2 is written empty but is still present.
    If CBool(go_Company.GetSetting("Identification", "Use Legal Name", "0")) Then
      ls_Work = go_Company.GetSetting("Identification", "Legal Name", "")
      ls_Addendum = go_Company.Name
    Else
      ls_Work = go_Company.Name
      ls_Addendum = ""
    End If
    lxi_Element = doc.CreateElement("BusinessName1")
    lxi_Element.InnerText = ls_Work
    lxi_Business.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("BusinessName2")
    lxi_Element.InnerText = ls_Addendum
    lxi_Business.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("Address1")
    lxi_Element.InnerText = go_Company.Address.Street1
    lxi_Business.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("Address2")
    lxi_Element.InnerText = go_Company.Address.Street2
    lxi_Business.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("City")
    lxi_Element.InnerText = go_Company.Address.City
    lxi_Business.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("State")
    lxi_Element.InnerText = go_Company.Address.State
    lxi_Business.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("ZIPCode")
    lxi_Element.InnerText = cGen.FilterString(go_Company.Address.PostalCode, "- ")
    lxi_Business.AppendChild(lxi_Element)

    Return lxi_Business
  End Function

  ''' <summary>
  ''' All preparer firm details come through GetSetting, so they follow the Use Common choice
  ''' between the program and company stores.
  ''' </summary>
  Friend Shared Function Build_ReturnHeader94x_PreparerFirm() As XmlElement
    Dim lxi_PreparerFirm As XmlElement
    Dim lxi_Element As XmlElement

    lxi_PreparerFirm = doc.CreateElement("PreparerFirm")
    lxi_Element = doc.CreateElement("EIN")
    lxi_Element.InnerText = cGen.FilterString(GetSetting("Preparer Firm EIN"), "- ")
    lxi_PreparerFirm.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("BusinessName1")
    lxi_Element.InnerText = GetSetting("Preparer Firm")
    lxi_PreparerFirm.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("Address1")
    lxi_Element.InnerText = GetSetting("Preparer Street1")
    lxi_PreparerFirm.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("Address2")
    lxi_Element.InnerText = GetSetting("Preparer Street2")
    lxi_PreparerFirm.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("City")
    lxi_Element.InnerText = GetSetting("Preparer City")
    lxi_PreparerFirm.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("State")
    lxi_Element.InnerText = GetSetting("Preparer State")
    lxi_PreparerFirm.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("ZIPCode")
    lxi_Element.InnerText = cGen.FilterString(GetSetting("Preparer PostalCode"), "- ")
    lxi_PreparerFirm.AppendChild(lxi_Element)

    Return lxi_PreparerFirm
  End Function

  Friend Shared Function Build_ReturnHeader94x_Preparer() As XmlElement
    Dim lxi_Preparer As XmlElement
    Dim lxi_Element As XmlElement

    lxi_Preparer = doc.CreateElement("Preparer")
    lxi_Element = doc.CreateElement("Name")
    lxi_Element.InnerText = GetSetting("Preparer Name")
    lxi_Preparer.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("EIN")
    lxi_Element.InnerText = cGen.FilterString(GetSetting("Preparer EIN"), "- ")
    lxi_Preparer.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("SSN")
    lxi_Element.InnerText = cGen.FilterString(GetSetting("Preparer SSN"), "- ")
    lxi_Preparer.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("Phone")
    ' Telephone numbers are also stripped of parentheses, unlike the EIN and SSN just above.
    lxi_Element.InnerText = cGen.FilterString(GetSetting("Preparer Telephone"), "()- ")
    lxi_Preparer.AppendChild(lxi_Element)
    ' SelfEmployed is written as X only when the stored value converts to True; otherwise the
    ' element is left out. CBool throws on text such as "No" that is neither numeric nor
    ' True/False.
    If CBool(GetSetting("Preparer Self Employed")) Then
      lxi_Element = doc.CreateElement("SelfEmployed")
      lxi_Element.InnerText = "X"
      lxi_Preparer.AppendChild(lxi_Element)
    End If

    Return lxi_Preparer
  End Function

  Friend Shared Function Build_ReturnHeader94x_ReturnSigner() As XmlElement
    Dim lxi_ReturnSigner As XmlElement
    Dim lxi_Element As XmlElement
    Dim ls_String As String

    lxi_ReturnSigner = doc.CreateElement("ReturnSigner")
    lxi_Element = doc.CreateElement("Name")
    lxi_Element.InnerText = go_Company.GetSetting("Signatory", "Name", "")
    lxi_ReturnSigner.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("Title")
    lxi_Element.InnerText = go_Company.GetSetting("Signatory", "Title", "")
    lxi_ReturnSigner.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("Phone")
    ' The signer's phone is filtered the same way as the preparer's, dropping parentheses, hyphens
    ' and spaces.
    ls_String = cGen.FilterString(go_Company.GetSetting("Signatory", "Telephone", ""), "()- ")
    lxi_Element.InnerText = ls_String
    lxi_ReturnSigner.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("Signature")
    lxi_Element.InnerText = "0123456789"
    lxi_ReturnSigner.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("DateSigned")
    ' DateSigned is the moment the document is built, not a date taken from the report settings.
    lxi_Element.InnerText = Format(Now(), "yyyy-MM-dd")
    lxi_ReturnSigner.AppendChild(lxi_Element)

    Return lxi_ReturnSigner
  End Function

  Friend Shared Function Build_ReturnHeader94x_ThirdPartyAuthorization() As XmlElement
    Dim lxi_ThirdPartyAuthorization As XmlElement
    Dim lxi_Element As XmlElement

    lxi_ThirdPartyAuthorization = doc.CreateElement("ThirdPartyAuthorization")
    ' AuthorizeThirdParty is always X here, because the whole element is added only when Print
    ' Designee is "Yes".
    lxi_Element = doc.CreateElement("AuthorizeThirdParty")
    lxi_Element.InnerText = "X"
    lxi_ThirdPartyAuthorization.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("DesigneeName")
    lxi_Element.InnerText = GetSetting("Designee Name")
    lxi_ThirdPartyAuthorization.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("DesigneePhone")
    lxi_Element.InnerText = cGen.FilterString(GetSetting("Designee Telephone"), "()- ")
    lxi_ThirdPartyAuthorization.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("DPIN")
    lxi_Element.InnerText = GetSetting("Designee PIN")
    lxi_ThirdPartyAuthorization.AppendChild(lxi_Element)

    Return lxi_ThirdPartyAuthorization
  End Function

  ''' <summary>
  ''' Builds the IRS944 element in this order: deposit state, final-return data, wages and
  ''' withholding, social security and Medicare lines, totals before adjustments, the
  ''' fractions-of-cents difference, four optional adjustments, totals, balance or overpayment, and
  ''' the twelve monthly liabilities. Amounts use the format +0.00;-0.00, so 12.5 becomes +12.50, -3
  ''' becomes -3.00 and zero becomes +0.00.
  ''' </summary>
  Friend Shared Sub Build_IRS944()
    Dim lxi_IRS943 As XmlElement
    Dim lxi_Element As XmlElement
    Dim lxi_Overpayment As XmlElement
    Dim lc_Work As Decimal
    Dim lc_Liability As Decimal
    Dim lc_Pmts As Decimal
    Dim lc_Total As Decimal
    Dim lc_AJWH As Decimal
    Dim lc_ASML As Decimal
    Dim lc_ASCR As Decimal
    Dim lc_ASSM As Decimal
    Dim lc_TaxableSS As Decimal
    Dim lc_SSMedTax As Decimal
    Dim lc_TaxableSSTips As Decimal
    Dim lc_TaxableMedi As Decimal
    Dim ldt_Work As Date
    Dim ls_String As String

    lxi_IRS943 = doc.CreateElement("IRS944")
    lxi_IRS943.SetAttribute("documentId", "2RetDID")

    ' DepositStateCode
    ls_String = GetSetting("Deposit State")

    lxi_Element = doc.CreateElement("DepositStateCode")
    lxi_Element.InnerText = ls_String
    lxi_IRS943.AppendChild(lxi_Element)

    ' Final
    If GetSetting("Business Closed") = "Yes" Then
      lxi_Element = doc.CreateElement("FinalReturn")
      lxi_Element.InnerText = "X"
      lxi_IRS943.AppendChild(lxi_Element)
      ' The setup stores the final date month first (MM/dd/yyyy), so it is read back in that form.
      ldt_Work = Date.ParseExact(GetSetting("Final Date"), "MM/dd/yyyy", System.Globalization.CultureInfo.CurrentCulture)
      lxi_Element = doc.CreateElement("DateFinalWagesPaid")
      lxi_Element.InnerText = Format(ldt_Work, "yyyy-MM-dd")
      lxi_IRS943.AppendChild(lxi_Element)
    End If

    ' TotalWages
    lxi_Element = doc.CreateElement("TotalWages")
    lxi_Element.InnerText = Format(mu_Data.TotalWages, "+0.00;-0.00")
    lxi_IRS943.AppendChild(lxi_Element)

    ' TotalIncomeTaxWithheld
    lxi_Element = doc.CreateElement("TotalIncomeTaxWithheld")
    lxi_Element.InnerText = Format(mu_Data.TotalIncomeTaxWithheld, "+0.00;-0.00")
    lxi_IRS943.AppendChild(lxi_Element)

    ' TaxableSocialSecurityWages
    ' TaxOnSocialSecurityWages
    ' TaxableSocialSecurityTips
    ' TaxOnSocialSecurityTips
    ' TaxableMedicareWagesTips
    ' TaxOnMedicareWagesTips
    ' TotalSocialSecurityMedTaxes

    If GetSetting("Not Subject to SS") = "Yes" Then
      ' With Not Subject to SS set to "Yes", only the flag is written and the social security and
      ' Medicare tax is taken as zero, so the lines in the Else branch are omitted.
      lxi_Element = doc.CreateElement("WagesNotSubjToSSMedicareTaxes")
      lxi_Element.InnerText = "X"
      lxi_IRS943.AppendChild(lxi_Element)
      ' No SS or Med taxes due
      lc_SSMedTax = 0
    Else
      ' Social security wages exclude tips, because the addup total includes them. For example,
      ' 10000 in wages and tips with 2000 in tips gives 8000, and at a combined rate of 12.4 the
      ' tax is 992.00. A negative difference is clamped to zero.
      lc_TaxableSS = mu_Data.HolderForSSWagesAndTips - mu_Data.TaxableSocialSecurityTips
      If lc_TaxableSS < 0 Then lc_TaxableSS = 0

      lxi_Element = doc.CreateElement("TaxableSocialSecurityWages")
      lxi_Element.InnerText = Format(lc_TaxableSS, "+0.00;-0.00")
      lxi_IRS943.AppendChild(lxi_Element)
      ' From here on, lc_TaxableSS is reused to hold the tax, so the total below adds taxes, not
      ' wages. Each tax is rounded separately with cGen.Round in Nearest mode before summing.
      lc_TaxableSS = cGen.Round(lc_TaxableSS * (mc_SSRateCE / 100), cEnum.Round.Nearest)
      lxi_Element = doc.CreateElement("TaxOnSocialSecurityWages")
      lxi_Element.InnerText = Format(lc_TaxableSS, "+0.00;-0.00")
      lxi_IRS943.AppendChild(lxi_Element)
      lxi_Element = doc.CreateElement("TaxableSocialSecurityTips")
      lxi_Element.InnerText = Format(mu_Data.TaxableSocialSecurityTips, "+0.00;-0.00")
      lxi_IRS943.AppendChild(lxi_Element)
      lc_TaxableSSTips = cGen.Round(mu_Data.TaxableSocialSecurityTips * (mc_SSRateCE / 100), cEnum.Round.Nearest)
      lxi_Element = doc.CreateElement("TaxOnSocialSecurityTips")
      lxi_Element.InnerText = Format(lc_TaxableSSTips, "+0.00;-0.00")
      lxi_IRS943.AppendChild(lxi_Element)
      lxi_Element = doc.CreateElement("TaxableMedicareWagesTips")
      lxi_Element.InnerText = Format(mu_Data.TaxableMedicareWagesTips, "+0.00;-0.00")
      lxi_IRS943.AppendChild(lxi_Element)
      lc_TaxableMedi = cGen.Round(mu_Data.TaxableMedicareWagesTips * (mc_MedRateCE / 100), cEnum.Round.Nearest)
      lxi_Element = doc.CreateElement("TaxOnMedicareWagesTips")
      lxi_Element.InnerText = Format(lc_TaxableMedi, "+0.00;-0.00")
      lxi_IRS943.AppendChild(lxi_Element)
      ' Total SS and Med taxes due
      lc_SSMedTax = lc_TaxableSS + lc_TaxableSSTips + lc_TaxableMedi
      lxi_Element = doc.CreateElement("TotalSocialSecurityMedTaxes")
      lxi_Element.InnerText = Format(lc_SSMedTax, "+0.00;-0.00")
      lxi_IRS943.AppendChild(lxi_Element)
    End If

    ' TotalTaxesBeforeAdjustmentsAmt
    lc_Total = mu_Data.TotalIncomeTaxWithheld + lc_SSMedTax
    lxi_Element = doc.CreateElement("TotalTaxesBeforeAdjustmentsAmt")
    lxi_Element.InnerText = Format(lc_Total, "+0.00;-0.00")
    lxi_IRS943.AppendChild(lxi_Element)

    ' FractionsOfCentsAdjustment
    lc_Work = mc_Annual
    ' The fractions-of-cents figure is the amount by which the raw annual liability exceeds the
    ' computed tax, after the credit payments are also subtracted. For example, a liability of
    ' 10000.03, computed tax of 10000.00 and no credit payments give +0.03. lc_Liability keeps
    ' this value for TotalAdjustmentsAmount.
    lc_Work = lc_Work - lc_Total
    lc_Work = lc_Work - mu_Data.AdvanceEarnedIncomeCreditPymts
    lc_Liability = lc_Work

    lxi_Element = doc.CreateElement("FractionsOfCentsAdjustment")
    lxi_Element.InnerText = Format(lc_Liability, "+0.00;-0.00")
    lxi_IRS943.AppendChild(lxi_Element)

    ' WithheldIncomeTaxAdjustment
    ls_String = GetSetting("AdjWithholding")
    ' A stored value that is not numeric counts as no adjustment. A zero amount writes nothing and
    ' leaves the monthly figures alone. The three adjustments below follow the same steps.
    If IsNumeric(ls_String) Then
      lc_Work = CDec(ls_String)
    Else
      lc_Work = 0
    End If
    If lc_Work <> 0 Then
      ' The unset default date is replaced by the report start date, so an undated adjustment
      ' lands in the month of the start date.
      ldt_Work = CDate(GetSetting("AdjWithholding Date"))
      If ldt_Work = #1/1/1753# Then
        ldt_Work = go_RpController.DateStart
      End If
      ' AdjustLiability runs before the monthly elements are written at the end of this method, so
      ' the Month and TotalAnnualLiability lines include every adjustment.
      AdjustLiability(lc_Work, ldt_Work)
      lc_AJWH = lc_Work
      lxi_Element = doc.CreateElement("WithheldIncomeTaxAdjustment")
      lxi_Element.InnerText = Format(lc_AJWH, "+0.00;-0.00")
      lxi_IRS943.AppendChild(lxi_Element)
    End If

    ' PriorYearAdjSSMedicareTaxes
    ls_String = GetSetting("AdjSSMed")
    If IsNumeric(ls_String) Then
      lc_Work = CDec(ls_String)
    Else
      lc_Work = 0
    End If
    If lc_Work <> 0 Then
      ldt_Work = CDate(GetSetting("AdjSSMed Date"))
      If ldt_Work = #1/1/1753# Then
        ldt_Work = go_RpController.DateStart
      End If
      AdjustLiability(lc_Work, ldt_Work)
      lc_ASML = lc_Work
      lxi_Element = doc.CreateElement("PriorYearAdjSSMedicareTaxes")
      lxi_Element.InnerText = Format(lc_ASML, "+0.00;-0.00")
      lxi_IRS943.AppendChild(lxi_Element)
    End If

    ' SpecialAdditionsFederalIncomeTax
    ls_String = GetSetting("AdjSpcIncomeTax")
    If IsNumeric(ls_String) Then
      lc_Work = CDec(ls_String)
    Else
      lc_Work = 0
    End If
    If lc_Work <> 0 Then
      ldt_Work = CDate(GetSetting("AdjSpcIncomeTax Date"))
      If ldt_Work = #1/1/1753# Then
        ldt_Work = go_RpController.DateStart
      End If
      AdjustLiability(lc_Work, ldt_Work)
      lc_ASCR = lc_Work
      lxi_Element = doc.CreateElement("SpecialAdditionsFederalIncomeTax")
      lxi_Element.InnerText = Format(lc_ASCR, "+0.00;-0.00")
      lxi_IRS943.AppendChild(lxi_Element)
    End If

    ' SpecialAdditionsSocialSecurityMedicare
    ls_String = GetSetting("AdjSpcSSMed")
    If IsNumeric(ls_String) Then
      lc_Work = CDec(ls_String)
    Else
      lc_Work = 0
    End If
    If lc_Work <> 0 Then
      ldt_Work = CDate(GetSetting("AdjSpcSSMed Date"))
      If ldt_Work = #1/1/1753# Then
        ldt_Work = go_RpController.DateStart
      End If
      AdjustLiability(lc_Work, ldt_Work)
      lc_ASSM = lc_Work
      lxi_Element = doc.CreateElement("SpecialAdditionsSocialSecurityMedicare")
      lxi_Element.InnerText = Format(lc_ASSM, "+0.00;-0.00")
      lxi_IRS943.AppendChild(lxi_Element)
    End If

    ' TotalAdjustmentsAmount
    lc_Pmts = lc_Liability + lc_AJWH + lc_ASML + lc_ASCR + lc_ASSM
    lxi_Element = doc.CreateElement("TotalAdjustmentsAmount")
    lxi_Element.InnerText = Format(lc_Pmts, "+0.00;-0.00")
    lxi_IRS943.AppendChild(lxi_Element)

    ' TotalTax
    lc_Work = lc_Total + lc_Pmts
    lxi_Element = doc.CreateElement("TotalTax")
    lxi_Element.InnerText = Format(lc_Work, "+0.00;-0.00")
    lxi_IRS943.AppendChild(lxi_Element)

    ' AdvanceEarnedIncomeCreditPymts
    lxi_Element = doc.CreateElement("AdvanceEarnedIncomeCreditPymts")
    ' Written negated, so positive credit payments appear as a negative amount.
    lxi_Element.InnerText = Format(-mu_Data.AdvanceEarnedIncomeCreditPymts, "+0.00;-0.00")
    lxi_IRS943.AppendChild(lxi_Element)

    ' NetTaxes
    lc_Total = lc_Work + mu_Data.AdvanceEarnedIncomeCreditPymts
    lxi_Element = doc.CreateElement("NetTaxes")
    lxi_Element.InnerText = Format(lc_Total, "+0.00;-0.00")
    lxi_IRS943.AppendChild(lxi_Element)

    ' TotalDepositsForYear
    lxi_Element = doc.CreateElement("TotalDepositsForYear")
    lxi_Element.InnerText = Format(mu_Data.TotalDepositsForYear, "+0.00;-0.00")
    lxi_IRS943.AppendChild(lxi_Element)

    ' BalanceDue or Overpayment
    lc_Work = lc_Total - mu_Data.TotalDepositsForYear
    If lc_Work >= 0 Then
      lc_Pmts = lc_Work
      lc_Total = 0
      lxi_Element = doc.CreateElement("BalanceDue")
      lxi_Element.InnerText = Format(lc_Pmts, "+0.00;-0.00")
      lxi_IRS943.AppendChild(lxi_Element)
    Else
      lc_Pmts = 0
      lc_Total = -lc_Work
      lxi_Overpayment = doc.CreateElement("Overpayment")
      lxi_Element = doc.CreateElement("Amount")
      lxi_Element.InnerText = Format(lc_Total, "+0.00;-0.00")
      lxi_Overpayment.AppendChild(lxi_Element)
      ' The overpayment gets CreditElect for the exact text "Apply to Next Return" and Refund for
      ' anything else.
      If GetSetting("Overpayment Option") = "Apply to Next Return" Then
        lxi_Element = doc.CreateElement("CreditElect")
        lxi_Element.InnerText = "X"
        lxi_Overpayment.AppendChild(lxi_Element)
      Else
        lxi_Element = doc.CreateElement("Refund")
        lxi_Element.InnerText = "X"
        lxi_Overpayment.AppendChild(lxi_Element)
      End If
      lxi_IRS943.AppendChild(lxi_Overpayment)
    End If

    ' Monthly Totals
    lxi_Element = doc.CreateElement("Month1Liability")
    ' The monthly lines use the Final arrays, which now include the adjustments, rather than the
    ' raw mc_Monthly values.
    lxi_Element.InnerText = Format(mc_MonthlyFinal(0), "+0.00;-0.00")
    lxi_IRS943.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("Month2Liability")
    lxi_Element.InnerText = Format(mc_MonthlyFinal(1), "+0.00;-0.00")
    lxi_IRS943.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("Month3Liability")
    lxi_Element.InnerText = Format(mc_MonthlyFinal(2), "+0.00;-0.00")
    lxi_IRS943.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("Month4Liability")
    lxi_Element.InnerText = Format(mc_MonthlyFinal(3), "+0.00;-0.00")
    lxi_IRS943.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("Month5Liability")
    lxi_Element.InnerText = Format(mc_MonthlyFinal(4), "+0.00;-0.00")
    lxi_IRS943.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("Month6Liability")
    lxi_Element.InnerText = Format(mc_MonthlyFinal(5), "+0.00;-0.00")
    lxi_IRS943.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("Month7Liability")
    lxi_Element.InnerText = Format(mc_MonthlyFinal(6), "+0.00;-0.00")
    lxi_IRS943.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("Month8Liability")
    lxi_Element.InnerText = Format(mc_MonthlyFinal(7), "+0.00;-0.00")
    lxi_IRS943.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("Month9Liability")
    lxi_Element.InnerText = Format(mc_MonthlyFinal(8), "+0.00;-0.00")
    lxi_IRS943.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("Month10Liability")
    lxi_Element.InnerText = Format(mc_MonthlyFinal(9), "+0.00;-0.00")
    lxi_IRS943.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("Month11Liability")
    lxi_Element.InnerText = Format(mc_MonthlyFinal(10), "+0.00;-0.00")
    lxi_IRS943.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("Month12Liability")
    lxi_Element.InnerText = Format(mc_MonthlyFinal(11), "+0.00;-0.00")
    lxi_IRS943.AppendChild(lxi_Element)
    lxi_Element = doc.CreateElement("TotalAnnualLiability")
    lxi_Element.InnerText = Format(mc_AnnualFinal, "+0.00;-0.00")
    lxi_IRS943.AppendChild(lxi_Element)

    doc.DocumentElement.AppendChild(lxi_IRS943)
  End Sub

  ''' <summary>
  ''' Moves an adjustment into the final monthly liabilities. A positive amount is added to the
  ''' month of ad_Date (index month minus one) and to the annual total. A negative amount is taken
  ''' from that month onward, emptying positive months in turn until it is used up. Months that are
  ''' zero or negative are skipped, and any part left after the twelfth month is not applied
  ''' anywhere. For example, -300 dated in month 3, with months 3, 4 and 5 at 100, 0 and 500, leaves
  ''' 0, 0 and 300 and lowers the annual figure by 300.
  ''' </summary>
  Private Shared Sub AdjustLiability(ByVal ac_Amount As Decimal, ByVal ad_Date As Date)
    Dim lc_Amount As Decimal
    Dim li_First As Integer
    Dim li_Work As Integer
    Dim li_Q As Integer
    Dim li_M As Integer

    li_First = ad_Date.Month - 1
    li_Q = cGen.Quarter(ad_Date)

    If ac_Amount > 0 Then
      mc_MonthlyFinal(li_First) += ac_Amount
      mc_AnnualFinal += ac_Amount
    Else
      lc_Amount = -ac_Amount
      ' Save the original first month
      li_Work = li_First
      For li_M = li_Work To 11
        If mc_MonthlyFinal(li_M) > 0 Then
          ' Once the amount reaches zero, later positive months still pass both tests but have
          ' zero subtracted, so the loop runs to the end without changing them.
          If mc_MonthlyFinal(li_M) > lc_Amount Then
            mc_MonthlyFinal(li_M) -= lc_Amount
            mc_AnnualFinal -= lc_Amount
            lc_Amount = 0
          Else
            lc_Amount -= mc_MonthlyFinal(li_M)
            mc_AnnualFinal -= mc_MonthlyFinal(li_M)
            mc_MonthlyFinal(li_M) = 0
          End If
        End If
      Next
    End If

  End Sub

End Class
