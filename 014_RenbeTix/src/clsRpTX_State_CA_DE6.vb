' Builds the California DE 6 quarterly wage report as an XML document and prints it page by page.
' Generate checks the state-tax report permission and writes the header and empty Options nodes.
' It then splits the employee list into Page1, Page2 and later elements of up to seven employees,
' each with page subtotals, and adds grand totals, per-month employee counts and the page count on
' the controller. GenerateFinal fills the Options nodes from quarter-prefixed settings, so it
' needs the document Generate built. PrintPage draws one page per print callback from the shared
' doc, optionally pausing before each page.
Imports dNet = DzNetApi.DzNetApi
Imports RenbeTix.Support

Public Class clsRpTX_State_CA_DE6

#Region " Report Specific Code"

  ''' <summary>
  ''' Holds the document from Generate through every PrintPage call, and is reset at the start of
  ''' each Generate.
  ''' </summary>
  Private Shared doc As New Xml.XmlDocument

  Friend Shared Sub Generate()

    Dim lo_E As Xml.XmlElement
    Dim lo_P As Xml.XmlElement
    Dim lo_X As Xml.XmlElement
    Dim li_Pd1 As Integer
    Dim li_Pd2 As Integer
    Dim li_Pd3 As Integer
    Dim lb_New As Boolean
    Dim lb_Emp As Boolean
    Dim lc_EmList As ArrayList
    Dim lc_EmItem As clsRpTX_State.EmItemType
    Dim lx_UI As clsRpTX_State.RpWageListDataType
    Dim lx_UIWages As Decimal
    Dim lx_WHWages As Decimal
    Dim lx_WHTax As Decimal
    Dim lx_TotalUIWages As Decimal
    Dim lx_TotalWHWages As Decimal
    Dim lx_TotalWHTax As Decimal
    Dim li_Employees As Integer

    Dim li_Qtr As Integer = cGen.Quarter(go_RpController.DateEnd) + 1   ' cGen.Quarter counts the quarters from 0

    Dim li_Mo1 As Integer = 0
    Dim li_Mo2 As Integer = 0
    Dim li_Mo3 As Integer = 0

    ' Month numbers of the quarter's three months within the year: quarter 2 gives 4, 5 and 6.
    ' These are passed to cGen.BitCheck together with each employee's MonthlyEmployment.
    li_Pd1 = (li_Qtr * 3) - 2
    li_Pd2 = (li_Qtr * 3) - 1
    li_Pd3 = (li_Qtr * 3)

    ' Without permission the document is never built and TotalPages is not set here. PrintPage
    ' then prints only the no-permission heading, and the setup button is disabled.
    If go_Permissions.Checked(cEnumB.UserPermission.ReportsTaxState) Then
      go_RpController.PermissionOK = True
    Else
      go_RpController.EnableSetupButton = False
      go_RpController.PermissionOK = False
      Exit Sub
    End If

    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

    doc = New Xml.XmlDocument
    doc.LoadXml("<Form><Title>California DE 6</Title></Form>")

    Dim lo_D As Xml.XmlDeclaration
    Dim lo_RN As Xml.XmlElement


    lo_D = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)
    lo_RN = doc.DocumentElement
    doc.InsertBefore(lo_D, lo_RN)

    'Build header
    lo_RN.AppendChild(clsRpSupport.XML_CompanyID(doc, "CA"))
    lo_RN.AppendChild(clsRpSupport.XML_Preparer(doc))
    lo_RN.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "CA"))

    'Build options
    lo_E = doc.CreateElement("Options")

    lo_X = doc.CreateElement("ExemptReligious")
    lo_E.AppendChild(lo_X)

    lo_X = doc.CreateElement("ExemptStockHolder")
    lo_E.AppendChild(lo_X)

    lo_X = doc.CreateElement("ExemptSickPay")
    lo_E.AppendChild(lo_X)

    lo_X = doc.CreateElement("VoluntaryDI")
    lo_E.AppendChild(lo_X)

    lo_X = doc.CreateElement("NoPayroll")
    lo_E.AppendChild(lo_X)

    lo_X = doc.CreateElement("Final")
    lo_E.AppendChild(lo_X)

    lo_X = doc.CreateElement("FinalDate")
    lo_E.AppendChild(lo_X)

    lo_RN.AppendChild(lo_E)

    'Get employee list
    lc_EmList = clsRpTX_State.GetEmList()

    Dim lx_UIID As Integer = clsCoDed.GetId(cEnum.DedAnchor.UnemploymentIns, "CA")
    Dim lx_WHID As Integer = clsCoDed.GetId(cEnum.DedAnchor.WHold_CA, "CA")

    Dim li_PageCt As Integer = 0

    ' lb_New means the next employee starts a new page; lb_Emp means the open page holds content
    ' not yet appended to the root.
    lb_New = True
    lb_Emp = False

    ' An empty employee list still yields one page (Page1) with zero subtotals, because lb_Emp is
    ' set so the last-page block below closes it.
    If lc_EmList.Count = 0 Then
      li_PageCt += 1
      lo_P = doc.CreateElement("Page" & li_PageCt)
      lb_Emp = True
    End If

    For Each lc_EmItem In lc_EmList

      ' Starting a page resets only the page counter and page subtotals; the grand totals and
      ' monthly counts keep accumulating across pages.
      If lb_New = True Then
        li_PageCt += 1
        li_Employees = 0
        lx_UIWages = 0D
        lx_WHWages = 0D
        lx_WHTax = 0D
        lo_P = doc.CreateElement("Page" & li_PageCt)
        lb_New = False
      End If

      ' The monthly counts cover every employee in the list, not each page. In quarter 2, an
      ' employee flagged in months 4 and 5 adds one to Month1 and one to Month2.
      If cGen.BitCheck(lc_EmItem.MonthlyEmployment, li_Pd1) Then
        li_Mo1 += 1
      End If

      If cGen.BitCheck(lc_EmItem.MonthlyEmployment, li_Pd2) Then
        li_Mo2 += 1
      End If

      If cGen.BitCheck(lc_EmItem.MonthlyEmployment, li_Pd3) Then
        li_Mo3 += 1
      End If

      lo_E = doc.CreateElement("Employee")
      lo_X = doc.CreateElement("SSAN")
      lo_X.InnerText = lc_EmItem.SSAN
      lo_E.AppendChild(lo_X)

      lo_X = doc.CreateElement("FirstName")
      lo_X.InnerText = lc_EmItem.FirstName
      lo_E.AppendChild(lo_X)

      lo_X = doc.CreateElement("MiddleName")
      lo_X.InnerText = lc_EmItem.MiddleName
      lo_E.AppendChild(lo_X)

      lo_X = doc.CreateElement("LastName")
      lo_X.InnerText = lc_EmItem.LastName
      lo_E.AppendChild(lo_X)

      ' One lookup per employee supplies subject UI wages, withholding-subject wages and withheld
      ' tax. Each value is written, formatted, to the employee node and added to both the page and
      ' the grand totals.
      lx_UI = clsRpTX_State.GetWageListData(lx_UIID, lc_EmItem.IdEm, True, lx_WHID, 0, 0, 0)

      lo_X = doc.CreateElement("UIWages")
      lo_X.InnerText = Format(lx_UI.SubjectWages, "#,##0.00")
      lo_E.AppendChild(lo_X)

      lx_UIWages += lx_UI.SubjectWages
      lx_TotalUIWages += lx_UI.SubjectWages

      lo_X = doc.CreateElement("WHWages")
      lo_X.InnerText = Format(lx_UI.WHPot, "#,##0.00")
      lo_E.AppendChild(lo_X)

      lx_WHWages += lx_UI.WHPot
      lx_TotalWHWages += lx_UI.WHPot

      lo_X = doc.CreateElement("WHTax")
      lo_X.InnerText = Format(lx_UI.WHAmount, "#,##0.00")
      lo_E.AppendChild(lo_X)

      lx_WHTax += lx_UI.WHAmount
      lx_TotalWHTax += lx_UI.WHAmount

      lo_P.AppendChild(lo_E)
      lb_Emp = True

      'Print if page is full
      li_Employees += 1
      ' Seven employees fill a page, so its subtotals are appended after the employee nodes and
      ' the page is attached to the root. With 15 employees this closes Page1 and Page2 here and
      ' Page3 after the loop. With exactly 14 the loop closes both and lb_Emp is False, so no
      ' empty third page is made.
      If li_Employees >= 7 Then

        lo_X = doc.CreateElement("UIWages")
        lo_X.InnerText = Format(lx_UIWages, "#,##0.00")
        lo_P.AppendChild(lo_X)

        lo_X = doc.CreateElement("WHWages")
        lo_X.InnerText = Format(lx_WHWages, "#,##0.00")
        lo_P.AppendChild(lo_X)

        lo_X = doc.CreateElement("WHTax")
        lo_X.InnerText = Format(lx_WHTax, "#,##0.00")
        lo_P.AppendChild(lo_X)

        lo_RN.AppendChild(lo_P)

        lb_Emp = False
        lb_New = True

      End If

    Next lc_EmItem

    'Print last page
    If lb_Emp Then
      lo_X = doc.CreateElement("UIWages")
      lo_X.InnerText = Format(lx_UIWages, "#,##0.00")
      lo_P.AppendChild(lo_X)

      lo_X = doc.CreateElement("WHWages")
      lo_X.InnerText = Format(lx_WHWages, "#,##0.00")
      lo_P.AppendChild(lo_X)

      lo_X = doc.CreateElement("WHTax")
      lo_X.InnerText = Format(lx_WHTax, "#,##0.00")
      lo_P.AppendChild(lo_X)

      lo_RN.AppendChild(lo_P)

    End If

    lo_E = doc.CreateElement("GrandTotals")

    lo_X = doc.CreateElement("Pages")
    ' Same count as the TotalPages set below; PrintPage stops once PageNumber reaches it.
    lo_X.InnerText = li_PageCt
    lo_E.AppendChild(lo_X)

    lo_X = doc.CreateElement("UIWages")
    lo_X.InnerText = Format(lx_TotalUIWages, "#,##0.00")
    lo_E.AppendChild(lo_X)

    lo_X = doc.CreateElement("WHWages")
    lo_X.InnerText = Format(lx_TotalWHWages, "#,##0.00")
    lo_E.AppendChild(lo_X)

    lo_X = doc.CreateElement("WHTax")
    lo_X.InnerText = Format(lx_TotalWHTax, "#,##0.00")
    lo_E.AppendChild(lo_X)

    lo_RN.AppendChild(lo_E)

    lo_E = doc.CreateElement("NumberOfEmployees")

    lo_X = doc.CreateElement("Month1")
    lo_X.InnerText = li_Mo1
    lo_E.AppendChild(lo_X)

    lo_X = doc.CreateElement("Month2")
    lo_X.InnerText = li_Mo2
    lo_E.AppendChild(lo_X)

    lo_X = doc.CreateElement("Month3")
    lo_X.InnerText = li_Mo3
    lo_E.AppendChild(lo_X)

    lo_RN.AppendChild(lo_E)

    go_RpController.TotalPages = li_PageCt

    GenerateFinal()

  End Sub

  Friend Shared Sub GenerateFinal()

    Dim ls_State As String = "TX_" & go_RpController.State & "_StateUI"
    Dim ls_Temp As String
    Dim li_Quarter As Integer = cGen.Quarter(go_RpController.DateEnd)
    ' Setting names are prefixed with the quarter, e.g. "Qtr 1 Final" when cGen.Quarter returns 1.
    ' This uses the value without the +1 applied in Generate.
    Dim ls_right As String = "Qtr " & li_Quarter & " "

    ls_Temp = go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_right & "Exemption: Religious", "0")
    doc.SelectSingleNode("//Options/ExemptReligious").InnerText = ls_Temp

    ls_Temp = go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_right & "Exemption: Stock Holder", "0")
    doc.SelectSingleNode("//Options/ExemptStockHolder").InnerText = ls_Temp

    ls_Temp = go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_right & "Exemption: Sick Pay", "0")
    doc.SelectSingleNode("//Options/ExemptSickPay").InnerText = ls_Temp

    ls_Temp = go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_right & "Voluntary DI", "0")
    doc.SelectSingleNode("//Options/VoluntaryDI").InnerText = ls_Temp

    ls_Temp = go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_right & "No Payroll", "0")
    doc.SelectSingleNode("//Options/NoPayroll").InnerText = ls_Temp

    ls_Temp = go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_right & "Final", "0")
    doc.SelectSingleNode("//Options/Final").InnerText = ls_Temp

    ' An unset final date falls back to 1 January 1753 and is written as 1753-01-01.
    ls_Temp = Format(CDate(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_right & "Final Date", #1/1/1753#)), "yyyy-MM-dd")
    doc.SelectSingleNode("//Options/FinalDate").InnerText = ls_Temp

    ' Restarts paging; TotalPages was already set by Generate.
    go_RpController.PageNumber = 0
    System.Windows.Forms.Cursor.Current = Cursors.Default

  End Sub

  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

    ' The pause prompt applies only to real printing. Answering No cancels the whole job and
    ' records the cancel on the controller.
    If Not go_RpController.IsDisplayed AndAlso go_RpController.PagePause Then
      If MessageBox.Show("Are you ready to print page number " & go_RpController.PageNumber + 1 & "?", go_RpController.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
        go_RpController.PrintIsCanceled = True
        PArgs.Cancel = True
        Exit Sub
      End If
    End If

    Dim lf_FY As Single

    ' Without permission, each call prints the heading and notice and returns without setting
    ' HasMorePages. That flag stays at its default False, so one page results.
    If Not go_RpController.PermissionOK Then
      lf_FY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
      clsRpSupport.NoPermission(PArgs, lf_FY)
      Exit Sub
    End If

    Dim li_FormYOffset As Integer = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0"))
    Dim li_FormXOffset As Integer = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0"))
    Dim li_DataYOffset As Integer = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0"))
    Dim li_DataXOffset As Integer = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0"))

    Dim lo_FC As New TaxForms.FormSupport.FormControlType

    lo_FC.Surface = PArgs.Graphics

    lo_FC.DataFont = go_RpController.BodyFont


    ' Display mode uses the preprinted layout shifted 25 units up and left and ignores the stored
    ' offsets.
    If go_RpController.IsDisplayed Then
      lo_FC.PrintOption = TaxForms.FormSupport.PrintOption.PreprintedForm
      lo_FC.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
      lo_FC.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
    Else

      ' Three form options are handled; any other FormOption value leaves PrintOption and both
      ' offsets unset by this method. Preprinted paper applies both offset pairs, while the
      ' blank-paper options apply only the data offset.
      Select Case go_RpController.FormOption
        Case cEnumB.RpFormOption.PreprintedForm
          lo_FC.PrintOption = TaxForms.FormSupport.PrintOption.PreprintedForm
          lo_FC.FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + li_FormXOffset, CInt(go_RpController.PageTop) - 25 + li_FormYOffset)
          lo_FC.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + li_DataXOffset, CInt(go_RpController.PageTop) - 25 + li_DataYOffset)
        Case cEnumB.RpFormOption.BlankPaperWithForm
          lo_FC.PrintOption = TaxForms.FormSupport.PrintOption.BlankPaperWithForm
          lo_FC.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + li_DataXOffset, CInt(go_RpController.PageTop) - 25 + li_DataYOffset)
        Case cEnumB.RpFormOption.PlainPaper
          lo_FC.PrintOption = TaxForms.FormSupport.PrintOption.BlankPaperWithoutForm
          lo_FC.DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + li_DataXOffset, CInt(go_RpController.PageTop) - 25 + li_DataYOffset)
      End Select

    End If

    ' The page is passed as a 1-based number, so PageNumber 0 requests page 1.
    TaxForms.CA_DE6.Print(lo_FC, doc, go_RpController.PageNumber + 1)

    go_RpController.PageNumber += 1

    ' With TotalPages 3, the third call leaves PageNumber at 3 and ends the job.
    If go_RpController.PageNumber >= go_RpController.TotalPages Then
      PArgs.HasMorePages = False
    Else
      PArgs.HasMorePages = True
    End If

  End Sub

#End Region

End Class
