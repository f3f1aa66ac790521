Imports System.Xml
Imports System.Drawing.Printing
Imports RenbeTix.Support
Imports RenbeTix.Print


''' <summary>
''' Base for every report. A child builds bo_RpXML and sets bi_TotalPages before calling Display or
''' PrintOnPaper. All page drawing goes through PrintPage, which picks the cPr class that matches
''' be_Identifier.
''' </summary>
Friend MustInherit Class cRxBase
#Region "Properties and Variables"
  Protected WithEvents bf_Display As frmRxDisplay
  'Report identifiers
  Protected bi_Id As Integer
  Protected be_Identifier As cEnumR.RpIdentifier
  ''' <summary>
  ''' bs_State and bi_IdRef are part of the aRpSetting lookup key, so the same Section and Key can
  ''' hold a different value for each state and reference.
  ''' </summary>
  Protected bs_Title As String, bs_State As String = "**"
  'For read only on data processing form. >0 Only 1099-INT and 1099-DIV.
  Protected bi_IdRef As Integer = 0
  ''' <summary>
  ''' When True, the print button reads "Print..." and all four margins are written as 25 instead of
  ''' the layout values.
  ''' </summary>
  Protected bb_IsForm As Boolean = False
  'Keeps track of the help topic tied to this report.
  Protected bs_HelpTopic As String = "RpReports"
  'True = Running on a live database. False = Running on a sample database.
  Protected bb_HasPermission As Boolean
  'The XmlDocument, PrintDocument, and display flags.
  Protected bo_RpXML As XmlDocument
  Protected bo_RpDOC As New PrintDocument
  Protected bb_IsDisplayed As Boolean
  Protected bb_Form_Generate, bb_Form_PrintLabelData, bb_Form_PrintOtherData As Boolean
  'Dates used by the report.
  Protected be_AllowableDates As cEnumB.RpAllowableDates
  Protected be_DefaultDates As cEnumB.RpDefaultDates
  Protected bd_DateStart, bd_DateEnd As Date
  Protected bs_DateString As String
  ''' <summary>
  ''' The Quarter used in the settings key stays 5 until Base_GetPeriod or the Quarter property sets
  ''' it, so settings read earlier are stored under Quarter 5.
  ''' </summary>
  Protected bi_Quarter As Integer = 5
  'Page control.
  Private bb_PagePause As Boolean = False
  ''' <summary>
  ''' Read once when the object is built, so a later change to the user setting does not reach a
  ''' report that already exists.
  ''' </summary>
  Private bb_ShowPrintDialog As Boolean = gu_Core.User.Setting_ShowPrinterDialog
  Private bi_PageCurrent, bi_PageStart, bi_PageEnd As Integer
  Protected bi_TotalPages As Integer
  'Offset control.
  Protected br_OffsetX_Data As Single = 0, br_OffsetY_Data As Single = 0, br_OffsetX_Form As Single = 0, br_OffsetY_Form As Single = 0
  'Layout control
  Protected bb_UseMiniLayoutForm As Boolean = False
  Protected bo_Layout As cRxLayout
  'User controled options for the display
  Protected bb_ShowSetupButton As Boolean = False
  Protected bb_ShowFileButton As Boolean = False
  ''' <summary>cReportBase is an abstract reports building class.</summary>
  Protected Sub New()
    ' Hooked up once here, so every Print call and every preview render draws through PrintPage.
    AddHandler Me.bo_RpDOC.PrintPage, AddressOf Me.PrintPage
  End Sub
  Protected bu_Addup As clsRpTax.PyAddupType
#End Region
#Region "Methods - Inheritence"
  ''' <summary>Returns the title of the report from the child class.</summary>
  ''' <param name="ae_RpIdentifier">The identifier of the report calling this function.</param>
  Public Shared Function GetTitle(ByVal ae_RpIdentifier As cEnumR.RpIdentifier) As String
    ' There is no Case Else, so an identifier not listed returns Nothing.
    Select Case ae_RpIdentifier
      Case cEnumR.RpIdentifier.TX_ME_941C1 : GetTitle = cRxTX_ME_941C1.GetTitle_FromChild
      Case cEnumR.RpIdentifier.RM_Billing : GetTitle = cRxRM_Billing.GetTitle_FromChild
    End Select
  End Function
  ''' <summary>Returns the permission requirments from the child class.</summary>
  ''' <param name="ae_RpIdentifier">The identifier of the report calling this function.</param>
  Public Shared Function HasPermission(ByVal ae_RpIdentifier As cEnumR.RpIdentifier) As Boolean
    ' There is no Case Else, so an identifier not listed returns False.
    Select Case ae_RpIdentifier
      Case cEnumR.RpIdentifier.TX_ME_941C1 : HasPermission = cRxTX_ME_941C1.HasPermission_FromChild
      Case cEnumR.RpIdentifier.RM_Billing : HasPermission = cRxRM_Billing.HasPermission_FromChild
    End Select
  End Function
#End Region
#Region "Methods - Main Control"
  ''' <summary>Null stores and loads the current layout for this report.</summary>
  Protected Sub GetLayout()
    ' The layout is always loaded with state "**" and reference 0, whatever bs_State and bi_IdRef
    ' hold.
    bo_Layout = New cRxLayout(be_Identifier, "**", 0)
    With bo_RpDOC.PrinterSettings
      Dim lo_PaperSize As PaperSize
      ' Exit For leaves the loop variable on the matching size. If nothing matches, the printer's
      ' default size stays.
      For Each lo_PaperSize In .PaperSizes
        If lo_PaperSize.Kind = bo_Layout.PaperSizeKind Then Exit For
      Next
      Dim lo_PaperSource As PaperSource
      ' The source must match both kind and name. If nothing matches, the printer's default source
      ' stays.
      For Each lo_PaperSource In .PaperSources
        If CInt(lo_PaperSource.Kind) = bo_Layout.PaperSourceKind AndAlso lo_PaperSource.SourceName = bo_Layout.PaperSourceName Then Exit For
      Next
      Dim lo_PageSettings As New PageSettings
      If lo_PaperSize IsNot Nothing AndAlso lo_PaperSize.Kind = bo_Layout.PaperSizeKind Then lo_PageSettings.PaperSize = lo_PaperSize
      If lo_PaperSource IsNot Nothing AndAlso CInt(lo_PaperSource.Kind) = bo_Layout.PaperSourceKind AndAlso lo_PaperSource.SourceName = bo_Layout.PaperSourceName Then lo_PageSettings.PaperSource = lo_PaperSource
      lo_PageSettings.Landscape = bo_Layout.Landscape
      bo_RpDOC.DefaultPageSettings = lo_PageSettings
    End With
  End Sub
  Public Sub EditLayout()
    ' Both forms open modeless as MDI children, so this returns before the user finishes editing.
    If bb_UseMiniLayoutForm Then
      Dim lf_Mini As New frmRxLayoutMod_Mini(bo_Layout)
      lf_Mini.txtRpTitle.Text = bs_Title
      lf_Mini.MdiParent = gu_Core.fPrimary
      lf_Mini.Show()
    Else
      Dim lf_Layout As New frmRxLayoutMod(bo_Layout)
      lf_Layout.txtRpTitle.Text = bs_Title
      lf_Layout.MdiParent = gu_Core.fPrimary
      lf_Layout.Show()
    End If
  End Sub
  ''' <summary>Sets up and displays the new report.</summary>
  Protected Sub Display()
    ' Left position of the first optional button. Each shown button takes the next 100-pixel slot.
    ' With both shown, File sits at 204 and Setup at 304.
    Dim li_Start As Integer = 204
    bb_IsDisplayed = True
    ' A preview always starts at page 1 over the whole report, with all offsets at zero.
    bi_PageStart = 1
    bi_PageEnd = bi_TotalPages
    bi_PageCurrent = 1
    br_OffsetX_Data = 0
    br_OffsetY_Data = 0
    br_OffsetX_Form = 0
    br_OffsetY_Form = 0
    ' bf_Display is WithEvents, so assigning the new form here moves the ShowHelp handler to it.
    bf_Display = New frmRxDisplay
    bf_Display.MdiParent = gu_Core.fPrimary
    bf_Display.ppv.Document = bo_RpDOC
    ' One row per page stacks every page vertically in the preview.
    bf_Display.ppv.Rows = bi_TotalPages
    If bb_IsForm Or bb_ShowPrintDialog Then bf_Display.btnPrint.Text = "Print..."
    Dim li_Count As Integer = 0
    bf_Display.btnFile.Visible = bb_ShowFileButton
    If bb_ShowFileButton Then bf_Display.btnFile.Left = li_Start + (li_Count * 100) : li_Count += 1
    bf_Display.btnSetup.Visible = bb_ShowSetupButton
    If bb_ShowSetupButton Then bf_Display.btnSetup.Left = li_Start + (li_Count * 100) : li_Count += 1
    bf_Display.Show()
  End Sub
  ''' <summary>Prints the information on this report.</summary>
  Protected Sub PrintOnPaper()
    ' PrintPage passes this flag to the child printers, so they know the output is going to paper.
    ' It is set back to True after printing so later preview renders draw as screen output.
    bb_IsDisplayed = False
    bi_PageStart = 1
    bi_PageEnd = bi_TotalPages
    bi_PageCurrent = 1
    bo_RpDOC.PrinterSettings.PrinterName = "HP LaserJet 6P"
    'Force a new print dialog?
    If bb_ShowPrintDialog Then
      Dim lf_Print As New PrintDialog
      lf_Print.PrinterSettings = bo_RpDOC.PrinterSettings
      ' The dialog opens preset to the whole report. Only an OK copies the chosen range and
      ' printer back.
      lf_Print.PrinterSettings.FromPage = 1
      lf_Print.PrinterSettings.ToPage = bi_TotalPages
      lf_Print.AllowSomePages = True
      lf_Print.AllowSelection = False
      lf_Print.PrintToFile = False
      lf_Print.Document = bo_RpDOC
      If lf_Print.ShowDialog = DialogResult.OK Then
        bi_PageStart = lf_Print.PrinterSettings.FromPage
        bi_PageEnd = lf_Print.PrinterSettings.ToPage
        bi_PageCurrent = lf_Print.PrinterSettings.FromPage
        bo_RpDOC.PrinterSettings.PrinterName = lf_Print.PrinterSettings.PrinterName
      Else
        ' Cancel prints nothing.
        bb_IsDisplayed = True
        Exit Sub
      End If
    End If
    bo_RpDOC.PrinterSettings.FromPage = bi_PageStart
    bo_RpDOC.PrinterSettings.ToPage = bi_PageEnd
    ' CShort throws an OverflowException when Copies is above 32767.
    bo_RpDOC.PrinterSettings.Copies = CShort(bo_Layout.Copies)
    'I'm not sure if these shorter print methods still print page by page so, I'll leave this code.
    'Do page by page printing?
    If bb_PagePause Then
      Dim li_Page As Integer
      ' Each Print call gives exactly one page, because PrintPage ends the job after one page when
      ' pausing on paper. bi_PageCurrent has already moved on, so the prompt shows the next page
      ' number.
      For li_Page = bi_PageStart To bi_PageEnd
        If MessageBox.Show("Are you ready to print page " & bi_PageCurrent & "?", " Print Report", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
          bo_RpDOC.Print()
        Else
          Exit For
        End If
      Next
      'Do a normal print job.
    Else
      bo_RpDOC.Print()
    End If
    bb_IsDisplayed = True
  End Sub
#End Region
#Region "Methods - Print"
  ''' <summary>Does the report</summary>
  ''' <param name="sender"></param>
  ''' <param name="PArgs">This holds the graphics object and other print page settings.</param>
  Public Sub PrintPage(ByVal sender As Object, ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
    ' A new argument set is built for each page, so the child printers always see the current page
    ' number and offsets.
    Dim lr_PrBase As New cPrBase.PrArgsType
    'Load the parameters argument class up with what all the child classes will need.
    lr_PrBase.Graphics = PArgs.Graphics
    lr_PrBase.RpXML = bo_RpXML
    lr_PrBase.Page = bi_PageCurrent
    lr_PrBase.IsDisplayed = bb_IsDisplayed
    lr_PrBase.Form_Generate = bb_Form_Generate
    lr_PrBase.Form_PrintLabelData = bb_Form_PrintLabelData
    lr_PrBase.Form_PrintOtherData = bb_Form_PrintOtherData
    lr_PrBase.OffsetX_Data = br_OffsetX_Data
    lr_PrBase.OffsetY_Data = br_OffsetY_Data
    lr_PrBase.OffsetX_Form = br_OffsetX_Form
    lr_PrBase.OffsetY_Form = br_OffsetY_Form
    'Permission denied message.
    If bb_HasPermission = False Then
      Dim lo_Print As New cPrMC_NoPermission(lr_PrBase)
      lo_Print.Print()
      PArgs.HasMorePages = False
    Else
      'This does the main print action.
      Select Case be_Identifier
        ' An identifier not listed draws a blank page but still counts toward the page range.
        Case cEnumR.RpIdentifier.MC_Preview : Dim lo_Print As New cPrMC_Preview(lr_PrBase) : lo_Print.Print()
        Case cEnumR.RpIdentifier.PD_PayDates : Dim lo_Print As New cPrPD_PayDates(lr_PrBase) : lo_Print.Print()
        Case cEnumR.RpIdentifier.PD_Totals : Dim lo_Print As New cPrPD_Totals(lr_PrBase) : lo_Print.Print()
        Case cEnumR.RpIdentifier.RM_PyProcess : Dim lo_Print As New cPrRM_PyProcess(lr_PrBase) : lo_Print.Print()
        Case cEnumR.RpIdentifier.RM_Billing : Dim lo_Print As New cPrRM_Billing(lr_PrBase) : lo_Print.Print()
        Case cEnumR.RpIdentifier.TX_ME_941C1 : Dim lo_Print As New cPrTX_ME_941C1(lr_PrBase) : lo_Print.Print()
      End Select
      'Tells it how many pages to print.
      bi_PageCurrent += 1
      ' bi_PageCurrent now holds the next page. The job stops once it passes bi_PageEnd, which for
      ' a preview is bi_TotalPages.
      If bi_PageCurrent > bi_PageEnd Then PArgs.HasMorePages = False Else PArgs.HasMorePages = True
      ' On paper with page pause on, each job prints a single page, and PrintOnPaper's loop starts
      ' the next one.
      If bb_PagePause And bb_IsDisplayed = False Then PArgs.HasMorePages = False
    End If
  End Sub
#End Region
#Region "Methods - Settings"
  ''' <summary>Returns a setting for the current report specified by the report Identifier, Section, and Key.</summary>
  ''' <param name="as_Section">The General Key Value section that we are getting the setting from. (TX, NJ, ect.)</param>
  ''' <param name="as_Key">The Key needed to find the setting in question.</param>
  Protected Function GetSetting(ByVal as_Section As String, ByVal as_Key As String, ByVal as_DefaultValue As String) As String
    Try
      ' Identifier, State, IdRef, Quarter, Section and Key together identify one setting. Text
      ' parts have their apostrophes doubled.
      gu_Core.Co.Cmd.CommandText = "SELECT Value FROM aRpSetting WHERE Identifier = " & be_Identifier _
        & " AND State = '" & Replace(bs_State, "'", "''") & "' AND IdRef = " & bi_IdRef & " AND Quarter = " & bi_Quarter _
        & " AND [Section] = '" & Replace(as_Section, "'", "''") & "' AND [Key] = '" & Replace(as_Key, "'", "''") & "'"
      Dim ls_Value As String
      ls_Value = CStr(gu_Core.Co.Cmd.ExecuteScalar)
      ' No row gives Nothing and falls back to the default. A stored empty string comes back as
      ' "", not as the default.
      If ls_Value Is Nothing Then Return as_DefaultValue
      If ls_Value = "" Then Return ""
      Return ls_Value
    Catch ex As Exception
      ' Any failure, including a NULL Value that CStr cannot convert, returns the default.
      Return as_DefaultValue
    End Try
  End Function
  ''' <summary>Returns a setting for the current report specified by the report Identifier, Section, and Key.</summary>
  ''' <param name="ae_Identifier">The identifier of the report.</param>
  ''' <param name="as_Section">The General Key Value section that we are getting the setting from. (TX, NJ, ect.)</param>
  ''' <param name="as_Key">The Key needed to find the setting in question.</param>
  Public Shared Function GetSetting(ByVal ae_Identifier As cEnumR.RpIdentifier, ByVal as_State As String, ByVal ai_IdRef As Integer, ByVal ai_Quarter As Integer _
    , ByVal as_Section As String, ByVal as_Key As String, ByVal as_DefaultValue As String) As String
    ' Same lookup as the instance version, with the key parts passed in by the caller.
    Try
      gu_Core.Co.Cmd.CommandText = "SELECT Value FROM aRpSetting WHERE Identifier = " & ae_Identifier _
        & " AND State = '" & Replace(as_State, "'", "''") & "' AND IdRef = " & ai_IdRef & " AND Quarter = " & ai_Quarter _
        & " AND [Section] = '" & Replace(as_Section, "'", "''") & "' AND [Key] = '" & Replace(as_Key, "'", "''") & "'"
      Dim ls_Value As String
      ls_Value = CStr(gu_Core.Co.Cmd.ExecuteScalar)
      If ls_Value Is Nothing Then Return as_DefaultValue
      If ls_Value = "" Then Return ""
      Return ls_Value
    Catch ex As Exception
      Return as_DefaultValue
    End Try
  End Function
  ''' <summary>Saves a setting for the current report specified by the report Identifier, Section, and Key.</summary>
  ''' <param name="as_Section">The General Key Value section that you are storing the setting in. (TX, NJ, ect.)</param>
  ''' <param name="as_Key">The Key needed to find the setting in question.</param>
  ''' <param name="as_Value">The value that will be stored with the Section and the Key.</param>
  Protected Sub SaveSetting(ByVal as_Section As String, ByVal as_Key As String, ByVal as_Value As String)
    ' Writes through the shared command, so its CommandText is replaced by each call.
    Dim ls_Value As String = as_Value
    ' Only a value that contains an apostrophe goes through cGen.DblApostrophe.
    If ls_Value.IndexOf("'") <> -1 Then ls_Value = cGen.DblApostrophe(as_Value)
    gu_Core.Co.Cmd.CommandText = "SELECT Id FROM aRpSetting WHERE Identifier = " & be_Identifier _
      & " AND State = '" & Replace(bs_State, "'", "''") & "' AND IdRef = " & bi_IdRef & " AND Quarter = " & bi_Quarter _
      & " AND [Section] = '" & Replace(as_Section, "'", "''") & "' AND [Key] = '" & Replace(as_Key, "'", "''") & "'"
    ' CInt of Nothing is 0, so a missing row leads to an INSERT, and a found Id leads to an UPDATE
    ' of Value only.
    Dim li_Id As Integer = CInt(gu_Core.Co.Cmd.ExecuteScalar)
    If li_Id > 0 Then
      gu_Core.Co.Cmd.CommandText = "UPDATE aRpSetting SET [Value] = '" & ls_Value & "' WHERE Id =" & li_Id
    Else
      gu_Core.Co.Cmd.CommandText = "INSERT INTO aRpSetting (Identifier, State, IdRef, Quarter, [Section], [Key], [Value]) VALUES (" _
        & be_Identifier & ", '" & Replace(bs_State, "'", "''") & "', " & bi_IdRef & ", " & bi_Quarter _
        & ", '" & Replace(as_Section, "'", "''") & "', '" & Replace(as_Key, "'", "''") & "', '" & ls_Value & "')"
    End If
    gu_Core.Co.Cmd.ExecuteNonQuery()
  End Sub
  ''' <summary>Saves a setting for the current report specified by the report Identifier, Section, and Key.</summary>
  ''' <param name="ae_Identifier">The identifier of the report.</param>
  ''' <param name="as_Section">The General Key Value section that you are storing the setting in. (TX, NJ, ect.)</param>
  ''' <param name="as_Key">The Key needed to find the setting in question.</param>
  ''' <param name="as_Value">The value that will be stored with the Section and the Key.</param>
  Public Shared Sub SaveSetting(ByVal ae_Identifier As cEnumR.RpIdentifier, ByVal as_State As String, ByVal ai_IdRef As Integer, ByVal ai_Quarter As Integer _
    , ByVal as_Section As String, ByVal as_Key As String, ByVal as_Value As String)
    ' Same rules as the instance SaveSetting, with the key parts passed in by the caller.
    Dim ls_Value As String = as_Value
    If ls_Value.IndexOf("'") <> -1 Then ls_Value = cGen.DblApostrophe(as_Value)
    gu_Core.Co.Cmd.CommandText = "SELECT Id FROM aRpSetting WHERE Identifier = " & ae_Identifier _
      & " AND State = '" & Replace(as_State, "'", "''") & "' AND IdRef = " & ai_IdRef & " AND Quarter = " & ai_Quarter _
      & " AND [Section] = '" & Replace(as_Section, "'", "''") & "' AND [Key] = '" & Replace(as_Key, "'", "''") & "'"
    ' A missing row gives 0 here, which leads to an INSERT.
    Dim li_Id As Integer = CInt(gu_Core.Co.Cmd.ExecuteScalar)
    If li_Id > 0 Then
      gu_Core.Co.Cmd.CommandText = "UPDATE aRpSetting SET [Value] = '" & ls_Value & "' WHERE Id =" & li_Id
    Else
      gu_Core.Co.Cmd.CommandText = "INSERT INTO aRpSetting (Identifier, State, IdRef, Quarter, [Section], [Key], [Value]) VALUES (" _
        & ae_Identifier & ", '" & Replace(as_State, "'", "''") & "', " & ai_IdRef & ", " & ai_Quarter _
        & ", '" & Replace(as_Section, "'", "''") & "', '" & Replace(as_Key, "'", "''") & "', '" & ls_Value & "')"
    End If
    gu_Core.Co.Cmd.ExecuteNonQuery()
  End Sub
#End Region
#Region "Methods - Display Events"
  ''' <summary>Display the help screen for this report.</summary>
  Private Sub ShowHelp() Handles bf_Display.ClichHelp
    cGenB.ShowHelpTopic(gu_Core.fPrimary, bs_HelpTopic)
  End Sub
#End Region
#Region "Methods - Base_XML Report Data"
  ''' <summary>Write the core XML to the drive for analasys. This only saves data.</summary>
  Protected Sub Base_WriteCoreXML(ByVal as_FileName As String)
    ' Passing Nothing as the encoding makes XmlTextWriter write UTF-8.
    Dim lo_XmlWriter As New XmlTextWriter(as_FileName, Nothing)
    Try
      lo_XmlWriter.WriteStartDocument()
      ' bo_RpXML must already hold a ReportData element. Otherwise SelectSingleNode returns Nothing
      ' and WriteTo fails.
      bo_RpXML.SelectSingleNode("//ReportData").WriteTo(lo_XmlWriter)
    Finally
      lo_XmlWriter.Close()
    End Try
  End Sub
  ''' <summary>Write the complete XML document for this report to the drive for testing.</summary>
  Protected Sub Base_WriteAllXML()

    'This line saves the report to the hard drive as an XML file for testing.  Make sure to change the file name.
    Try
      ' Save failures are swallowed, so report generation goes on if the folder is missing.
      bo_RpXML.Save("C:\XMLSchemas\Instances\Rp.xml")
    Catch
    End Try

  End Sub
  ''' <summary>Calls the frmRxDates form to get the correct report date range from the user.</summary>
  Protected Function Base_GetPeriod() As DialogResult
    ' Only an OK updates the dates, the date string and the quarter. Cancel leaves them as they
    ' were.
    Dim lf_Period As New frmRxDates(be_Identifier, be_AllowableDates, be_DefaultDates)
    lf_Period.lblTitle.Text = bs_Title
    If lf_Period.ShowDialog = DialogResult.OK Then
      bd_DateStart = lf_Period.DateStart
      bd_DateEnd = lf_Period.DateEnd
      bs_DateString = lf_Period.DateString
      ' This quarter feeds the settings key. The ReportPeriod Quarter element writes this same
      ' value plus 1.
      bi_Quarter = cGen.Quarter(lf_Period.DateEnd)
      Return DialogResult.OK
    Else
      Return DialogResult.Cancel
    End If
  End Function
#End Region
#Region "Methods - Base_XML Pre Data Generation"
  ''' <summary>This is the XML declaration line that must be first in the XML Document.</summary>
  Protected Sub Base_XML_Declaration()
    ' Replaces any earlier document, so this must run before every other Base_XML step.
    bo_RpXML = New XmlDocument
    bo_RpXML.LoadXml("<Report>" _
      & "<Identifier>" & be_Identifier & "</Identifier>" _
      & "</Report>")
    ' Setting xmlns as an attribute does not move existing or later elements into that namespace.
    ' Unprefixed XPath such as //ReportData still finds them.
    bo_RpXML.DocumentElement.SetAttribute("xmlns", "http://www.renbetix.com")
    Dim lo_Declaration As XmlDeclaration = bo_RpXML.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
    Dim lo_Base_RpXML_Root As XmlElement = bo_RpXML.DocumentElement
    ' Inserted before the root so the declaration is the first node of the document.
    bo_RpXML.InsertBefore(lo_Declaration, lo_Base_RpXML_Root)
    Dim lo_Base_RpXML_Child As XmlElement = bo_RpXML.CreateElement("Title")
    lo_Base_RpXML_Child.InnerText = bs_Title
    lo_Base_RpXML_Root.AppendChild(lo_Base_RpXML_Child)
    lo_Base_RpXML_Child = bo_RpXML.CreateElement("Permission")
    ' Written as "True" or "False" from Boolean.ToString.
    lo_Base_RpXML_Child.InnerText = bb_HasPermission.ToString
    lo_Base_RpXML_Root.AppendChild(lo_Base_RpXML_Child)
  End Sub
  ''' <summary>Add the printing com pany information to the xml.</summary>
  Protected Sub Base_XML_Company()
    Dim lo_Base_RpXML_Company As XmlElement = bo_RpXML.CreateElement("Company")
    Dim lo_Base_RpXML_CompanyName As XmlElement = bo_RpXML.CreateElement("Name")
    lo_Base_RpXML_CompanyName.InnerText = gu_Core.Co.Name
    lo_Base_RpXML_Company.AppendChild(lo_Base_RpXML_CompanyName)
    bo_RpXML.DocumentElement.AppendChild(lo_Base_RpXML_Company)
  End Sub
  ''' <summary>Outputs the report period (From and To dates or year and quarter.</summary>
  Protected Sub Base_XML_ReportPeriod()
    Dim ld_Date As XmlElement = bo_RpXML.CreateElement("ReportPeriod")
    Dim lo_Date As XmlElement = bo_RpXML.CreateElement("Year")
    lo_Date.InnerText = "2006"
    ld_Date.AppendChild(lo_Date)
    lo_Date = bo_RpXML.CreateElement("Quarter")
    ' One more than cGen.Quarter of the end date, unlike bi_Quarter, which stores the value
    ' without the 1 added.
    lo_Date.InnerText = CStr(cGen.Quarter(bd_DateEnd) + 1)
    ld_Date.AppendChild(lo_Date)
    lo_Date = bo_RpXML.CreateElement("DateStart")
    ' The fixed yyyy-MM-dd format keeps the dates independent of the user's culture.
    lo_Date.InnerText = Format(bd_DateStart, "yyyy-MM-dd")
    ld_Date.AppendChild(lo_Date)
    lo_Date = bo_RpXML.CreateElement("DateEnd")
    lo_Date.InnerText = Format(bd_DateEnd, "yyyy-MM-dd")
    ld_Date.AppendChild(lo_Date)
    lo_Date = bo_RpXML.CreateElement("Display")
    lo_Date.InnerText = bs_DateString
    ld_Date.AppendChild(lo_Date)
    bo_RpXML.DocumentElement.AppendChild(ld_Date)
  End Sub
  ''' <summary>Write the report layout to the XML.</summary>
  Protected Sub Base_XML_Layout()
    Dim lo_Layout As XmlElement = bo_RpXML.CreateElement("Layout")
    Dim lo_Element As XmlElement = bo_RpXML.CreateElement("TitleStyle")
    ' Enums and font styles are written as their integer values.
    lo_Element.InnerText = CStr(CInt(bo_Layout.TitleStyle))
    lo_Layout.AppendChild(lo_Element)
    lo_Element = bo_RpXML.CreateElement("IncludePageNumber")
    lo_Element.InnerText = CStr(bo_Layout.IncludePageNumber)
    lo_Layout.AppendChild(lo_Element)
    lo_Element = bo_RpXML.CreateElement("IncludeDateStamp")
    lo_Element.InnerText = CStr(bo_Layout.IncludeDateStamp)
    lo_Layout.AppendChild(lo_Element)
    lo_Element = bo_RpXML.CreateElement("DateFormat")
    lo_Element.InnerText = bo_Layout.DateFormat
    lo_Layout.AppendChild(lo_Element)
    lo_Element = bo_RpXML.CreateElement("PaperSize")
    lo_Element.InnerText = CStr(CInt(bo_Layout.PaperSizeKind))
    lo_Layout.AppendChild(lo_Element)
    lo_Element = bo_RpXML.CreateElement("Landscape")
    lo_Element.InnerText = bo_Layout.Landscape.ToString
    lo_Layout.AppendChild(lo_Element)
    lo_Element = bo_RpXML.CreateElement("FontName_Title")
    lo_Element.InnerText = bo_Layout.TitleFont.Name
    lo_Layout.AppendChild(lo_Element)
    lo_Element = bo_RpXML.CreateElement("FontSize_Title")
    lo_Element.InnerText = CStr(bo_Layout.TitleFont.Size)
    lo_Layout.AppendChild(lo_Element)
    lo_Element = bo_RpXML.CreateElement("FontStyle_Title")
    lo_Element.InnerText = CStr(CInt(bo_Layout.TitleFont.Style))
    lo_Layout.AppendChild(lo_Element)
    lo_Element = bo_RpXML.CreateElement("FontName_Heading")
    lo_Element.InnerText = bo_Layout.HeadingFont.Name
    lo_Layout.AppendChild(lo_Element)
    lo_Element = bo_RpXML.CreateElement("FontSize_Heading")
    lo_Element.InnerText = bo_Layout.HeadingFont.Size.ToString
    lo_Layout.AppendChild(lo_Element)
    lo_Element = bo_RpXML.CreateElement("FontStyle_Heading")
    lo_Element.InnerText = CStr(CInt(bo_Layout.HeadingFont.Style))
    lo_Layout.AppendChild(lo_Element)
    lo_Element = bo_RpXML.CreateElement("FontName_Body")
    lo_Element.InnerText = bo_Layout.BodyFont.Name
    lo_Layout.AppendChild(lo_Element)
    lo_Element = bo_RpXML.CreateElement("FontSize_Body")
    lo_Element.InnerText = bo_Layout.BodyFont.Size.ToString
    lo_Layout.AppendChild(lo_Element)
    lo_Element = bo_RpXML.CreateElement("FontStyle_Body")
    lo_Element.InnerText = CStr(CInt(bo_Layout.BodyFont.Style))
    lo_Layout.AppendChild(lo_Element)
    lo_Element = bo_RpXML.CreateElement("LeftMargin")
    ' Forms ignore the layout margins and use 25 on every side.
    lo_Element.InnerText = If(bb_IsForm, "25", CStr(bo_Layout.LeftMargin))
    lo_Layout.AppendChild(lo_Element)
    lo_Element = bo_RpXML.CreateElement("RightMargin")
    lo_Element.InnerText = If(bb_IsForm, "25", CStr(bo_Layout.RightMargin))
    lo_Layout.AppendChild(lo_Element)
    lo_Element = bo_RpXML.CreateElement("TopMargin")
    lo_Element.InnerText = If(bb_IsForm, "25", CStr(bo_Layout.TopMargin))
    lo_Layout.AppendChild(lo_Element)
    lo_Element = bo_RpXML.CreateElement("BottomMargin")
    lo_Element.InnerText = If(bb_IsForm, "25", CStr(bo_Layout.BottomMargin))
    lo_Layout.AppendChild(lo_Element)
    lo_Element = bo_RpXML.CreateElement("PageHeight")
    lo_Element.InnerText = CStr(bo_Layout.PageHeight)
    lo_Layout.AppendChild(lo_Element)
    lo_Element = bo_RpXML.CreateElement("PageWidth")
    lo_Element.InnerText = CStr(bo_Layout.PageWidth)
    lo_Layout.AppendChild(lo_Element)
    bo_RpXML.DocumentElement.AppendChild(lo_Layout)
  End Sub
#End Region
#Region "Methods - Base_XML Post Heading Generation"
  ''' <summary>Generates a Permission denied report.</summary>
  Protected Sub GenerateNoPermission()
    ' The no-permission report has no period section and is always one page.
    Base_XML_Declaration()
    Base_XML_Layout()
    Base_XML_Company()
    Base_WriteAllXML()
    bi_TotalPages = 1
  End Sub
#End Region
#Region "Properties"
  ''' <summary>
  ''' Lets a caller set the quarter without Base_GetPeriod. It changes which settings GetSetting and
  ''' SaveSetting read and write.
  ''' </summary>
  Public WriteOnly Property Quarter() As Integer
    Set(ByVal Value As Integer)
      bi_Quarter = Value
    End Set
  End Property
  ''' <summary>
  ''' Lets a caller set the period text written to ReportPeriod/Display without Base_GetPeriod.
  ''' </summary>
  Public WriteOnly Property DateString() As String
    Set(ByVal Value As String)
      bs_DateString = Value
    End Set
  End Property
#End Region
End Class
