' Builds and shows the Maine 941/C1 quarterly form, which covers state income tax withholding and
' unemployment contributions. Process checks permission and asks for the period. Generate then
' fills the shared report XML (bo_RpXML) with company, period, employee-count, withholding,
' deposit and UI data. GenerateFinal runs last and rewrites only the derived nodes: TestData,
' IncomeTaxDeposits and IncomeTaxDue. Those nodes come from the saved Setup settings. The setup
' dialog can change those settings, after which GenerateFinal runs again on the existing XML
' without requerying.
Imports System.Xml
Imports RenbeTix.Support

Friend Class cRxTX_ME_941C1
  Inherits cRxBase_StateUI

#Region " Declares "

  Private Shared ms_Title As String = "ME Form 941/C1 Combined Filing for Income Tax Withholding & Unemployment Contributions"
  ''' <summary>
  ''' The permission is read once, when the type is first used, and is shared by every instance and
  ''' by HasPermission_FromChild.
  ''' </summary>
  Private Shared mb_HasPermission As Boolean = gu_Core.Permissions.Checked(cEnumB.UserPermission.CoReportTaxFederal941C1)

#End Region

#Region " Methods: Public "
  Public Sub New()
    be_Identifier = cEnumR.RpIdentifier.TX_ME_941C1
    bs_Title = ms_Title
    bs_State = "ME"
    bb_IsForm = True
    bb_HasPermission = mb_HasPermission
    be_AllowableDates = cEnumB.RpAllowableDates.QUARTERLY_ONLY
    be_DefaultDates = cEnumB.RpDefaultDates.SAME_AS_LAST_REPORT
    bb_ShowFileButton = False
    bb_ShowSetupButton = True
    bb_UseMiniLayoutForm = True

    Me.GetLayout()

    ' The Courier font applies only to the default layout, so a layout the user has saved keeps
    ' its own font.
    If bo_Layout.IsDefault = True Then
      bo_Layout.BodyFont = New Font("Courier New", 11.5, FontStyle.Regular)
    End If
  End Sub

  Public Shared Function GetTitle_FromChild() As String
    Return ms_Title
  End Function

  Public Shared Function HasPermission_FromChild() As Boolean
    Return mb_HasPermission
  End Function

  Public Sub Setup()
    If Me.Base_GetPeriod() = Windows.Forms.DialogResult.OK Then
      With New frmRxTX_XX_Setup(Me.be_Identifier, Me.bi_Quarter, Me.bs_DateString)
        .ShowDialog()
      End With
    End If
  End Sub

  ''' <summary>
  ''' After OK, only GenerateFinal runs and not Generate, so the new Semiweekly and Test Data
  ''' settings are applied to the figures already in the XML.
  ''' </summary>
  Private Sub Setup_Redisplay() Handles bf_Display.ClickSetup
    With New frmRxTX_XX_Setup(Me.be_Identifier, Me.bi_Quarter, Me.bs_DateString)
      If .ShowDialog() = Windows.Forms.DialogResult.OK Then
        bf_Display.Close()
        GenerateFinal()
        Display()
      End If
    End With
  End Sub

  Public Sub Process()
    If bb_HasPermission = False Then
      GenerateNoPermission()
      Display()
    Else
      If Me.Base_GetPeriod() = DialogResult.OK Then
        Generate()
        GenerateFinal()
        Display()
      Else
        ' If the period prompt is cancelled, nothing is generated and the form is taken off the
        ' stack.
        gu_Core.FormStack.Pop()
      End If
    End If
  End Sub

  Public Sub Generate()
    Dim li_DeductionChildId_Withholding As Integer = clsCoDed.GetId(cEnum.DedAnchor.IncomeTax, "ME")
    Dim li_DeductionChildId_StateDisability As Integer = clsCoDed.GetId(cEnum.DedAnchor.StateDisability, "ME")
    Dim li_DeductionChildId_UI As Integer = clsCoDed.GetId(cEnum.DedAnchor.StateUI, "ME")

    Dim lo_Xml As XmlElement
    Dim lo_Element As XmlElement
    Dim lo_Amount As Decimal

    ' Pay totals for the chosen date range, keyed by deduction id, are read later for the
    ' withholding amount.
    bu_Addup = clsRpTax.PyAddup(bd_DateStart, bd_DateEnd, False, True)

    '-------------
    ' Employees
    '-------------
    Base_StateUI_FillEmList()

    '-------------
    ' XML
    '-------------
    Base_XML_Declaration()

    '-------------
    ' XML Test Data
    '-------------
    lo_Element = bo_RpXML.CreateElement("TestData")
    lo_Element.InnerText = "False"
    bo_RpXML.DocumentElement.AppendChild(lo_Element)

    '-------------
    ' XML
    '-------------
    Base_XML_Layout()
    Base_Form_XML_Company()
    Base_XML_ReportPeriod()

    '--------------------------------------------------------------------------
    ' Part One
    '--------------------------------------------------------------------------
    lo_Xml = bo_RpXML.CreateElement("IncomeTax")

    '------------------
    'Number of Employees
    '------------------
    lo_Element = bo_RpXML.CreateElement("Employees")
    ' Counts distinct employees who have posted pay dated inside the period and carry at least one
    ' of the three Maine deductions. An employee with withholding and UI in the same pay counts
    ' once. Dates are sent in invariant yyyy-MM-dd HH:mm:ss form between DTCHAR delimiters.
    gu_Core.Co.Cmd.CommandText = "SELECT COUNT(*) AS Total FROM " & _
       "(SELECT DISTINCT IdEm FROM aPy " & _
       "INNER JOIN aPyDed ON aPy.Id = aPyDed.IdPy " & _
       "WHERE aPy.Status = " & CStr(cEnumShort.eStatus.Posted) & _
       " AND PayDate BETWEEN " & DTCHAR & bd_DateStart.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & DTCHAR & " AND " & DTCHAR & bd_DateEnd.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & DTCHAR & _
       " AND (aPyDed.IdCoDed = " & CStr(li_DeductionChildId_Withholding) & " OR aPyDed.IdCoDed = " & CStr(li_DeductionChildId_StateDisability) & " OR aPyDed.IdCoDed = " & CStr(li_DeductionChildId_UI) & ")) "
    lo_Element.InnerText = CStr(gu_Core.Co.Cmd.ExecuteScalar())
    lo_Xml.AppendChild(lo_Element)

    '------------------
    'Witholding Tax
    '------------------
    lo_Amount = bu_Addup.DedData(li_DeductionChildId_Withholding).Amount
    lo_Element = bo_RpXML.CreateElement("IncomeTaxWithheld")
    lo_Element.InnerText = Format(lo_Amount, "0.00")
    lo_Xml.AppendChild(lo_Element)

    '------------------
    'Tax Deposit
    '------------------
    'Sum of ApplyAmount for this quarter
    gu_Core.Co.Cmd.CommandText = "SELECT SUM(ApplyAmount) AS Amount FROM aCoDpo " & _
                                  "INNER JOIN aPmt ON aCoDpo.Id = aPmt.IdCoDpo " & _
                                  "WHERE aCoDpo.Anchor = " & CStr(cEnum.PymtAnchor.StateTax) & " AND TaxState = " & "'ME'" & " AND aPmt.Status = " & CStr(cEnumShort.eStatus.Posted) & _
                                   " AND aPmt.QuarterApply = " & CStr(bi_Quarter)
    ' SUM over no matching rows returns DBNull, which becomes 0.
    If IsDBNull(gu_Core.Co.Cmd.ExecuteScalar()) Then
      lo_Amount = 0D
    Else
      lo_Amount = CDec(gu_Core.Co.Cmd.ExecuteScalar())
    End If
    ' The deposit total is held here and copied into IncomeTaxDeposits by GenerateFinal only when
    ' Semiweekly is set.
    lo_Element = bo_RpXML.CreateElement("IncomeTaxDeposits_Holder")
    lo_Element.InnerText = Format(lo_Amount, "0.00")
    lo_Xml.AppendChild(lo_Element)

    ' These placeholders must exist, because GenerateFinal writes their InnerText through
    ' SelectSingleNode.
    lo_Element = bo_RpXML.CreateElement("IncomeTaxDeposits")
    lo_Element.InnerText = "0.00"
    lo_Xml.AppendChild(lo_Element)

    '------------------
    'Tax Due
    '------------------
    lo_Element = bo_RpXML.CreateElement("IncomeTaxDue")
    lo_Element.InnerText = "0.00"
    lo_Xml.AppendChild(lo_Element)

    bo_RpXML.DocumentElement.AppendChild(lo_Xml)

    '--------------------------------------------------------------------------
    ' Part Two
    '--------------------------------------------------------------------------
    Base_StateUI_XML_NumberOfEmployees()
    Base_StateUI_XML_UIData()

    '--------------------------------------------------------------------------
    ' Page 1
    '--------------------------------------------------------------------------
    lo_Xml = bo_RpXML.CreateElement("Page1")
    lo_Element = bo_RpXML.CreateElement("PageType")
    lo_Element.InnerText = "Form941C1"
    lo_Xml.AppendChild(lo_Element)
    bo_RpXML.DocumentElement.AppendChild(lo_Xml)
    Me.bi_TotalPages = 1

    '-------------
    ' Generate final
    '-------------
    Me.GenerateFinal()

  End Sub

  Public Sub GenerateFinal()
    ' The stored setting string is converted to Boolean and written back as the text True or
    ' False.
    bo_RpXML.SelectSingleNode("//TestData").InnerText = CStr(CBool(Me.GetSetting("Setup", "Test Data", "0")))

    Dim ldec_WithholdingTax As Decimal
    ldec_WithholdingTax = CDec(bo_RpXML.SelectSingleNode("//IncomeTax/IncomeTaxWithheld").InnerText)
    ' For example, with withheld 1200.00 and held deposits 900.00, Semiweekly on gives deposits
    ' 900.00 and due 300.00. With it off, the result is deposits 0.00 and due 1200.00.
    If cRxBase.GetSetting(cEnumR.RpIdentifier.TX_ME_941C1, "ME", 0, bi_Quarter, "Setup", "Semiweekly", "0") Then
      ldec_WithholdingTax = CDec(bo_RpXML.SelectSingleNode("//IncomeTax/IncomeTaxDeposits_Holder").InnerText)
    Else
      ldec_WithholdingTax = 0D
    End If

    bo_RpXML.SelectSingleNode("//IncomeTax/IncomeTaxDeposits").InnerText = Format(ldec_WithholdingTax, "0.00")

    ' Due is withheld minus the deposits just chosen, so it goes negative when the held deposits
    ' exceed the amount withheld.
    ldec_WithholdingTax = CDec(bo_RpXML.SelectSingleNode("//IncomeTax/IncomeTaxWithheld").InnerText) - ldec_WithholdingTax
    bo_RpXML.SelectSingleNode("//IncomeTax/IncomeTaxDue").InnerText = Format(ldec_WithholdingTax, "0.00")

  End Sub

#End Region

End Class
