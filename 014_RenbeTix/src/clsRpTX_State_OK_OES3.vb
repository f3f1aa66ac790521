' Builds the Oklahoma OES-3 report as a shared XML document that may span several pages, then
' prints it page by page. Generate appends company ID, signatory, period and UI data, adds
' placeholder Disk, Interest, Penalty, DebitCredit and PayThisAmount nodes under UIData, appends a
' wage list, and then calls GenerateFinal. GenerateFinal overwrites those placeholders from saved
' settings and takes the page count from the GrandTotals/Pages node. PrintPage runs once per
' printed page, using the controller's PageNumber, which starts at 0, to pick the page and to
' decide whether more pages follow.
Imports System
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Xml
Imports RenbeTix.Support
Imports RenbeTix.TaxForms
Imports RenbeTix.TaxForms.FormSupport

Public Class clsRpTX_State_OK_OES3
''' <summary>
''' Shared by all three methods, and replaced on each Generate call.
''' </summary>
Private Shared doc As XmlDocument = New XmlDocument

Friend Shared Sub Generate()
'**************************************************************************************************
'
' Purpose: Creates an XML document and gets the data from the reports controller
'
'  Inputs:
'
'**************************************************************************************************
  Dim intQtr As Integer
  Dim xNew As XmlElement
  Dim xRoot As XmlElement
  Dim xBody As XmlNode
  Dim xDec As XmlDeclaration
  
  Cursor.Current = Cursors.WaitCursor
    
  intQtr = cGen.Quarter(go_RpController.DateEnd)
      
' *** Create xml report ***

  doc = New XmlDocument

  doc.LoadXml("<Form>" + _
              "<Title>Oklahoma OES-3</Title>" + _
              "</Form>")

' *** Add new declaration and Form elements ***        

  xDec = doc.CreateXmlDeclaration("1.0", vbNullString, vbNullString)
    
  xRoot = (doc.DocumentElement)
  doc.InsertBefore(xDec, xRoot)
        
' *** Add CompanyEIN ***

  xRoot.AppendChild(clsRpSupport.XML_CompanyID(doc, "OK"))

' *** Add Signatory ***
  
  xRoot.AppendChild(clsRpSupport.XML_Signatory(doc))

' *** Add the XML_ReportPeriod ***
  
  xRoot.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "OK"))
      
' *** Add the UI data ***

  xRoot.AppendChild(clsRpTX_State.XML_UIData(doc, "OK"))
  
  ' These placeholders must exist, because GenerateFinal writes to them through SelectSingleNode
  ' and would fail on a missing node.
  xBody = doc.SelectSingleNode("//UIData")
  xNew = doc.CreateElement("Disk")
  xNew.InnerText = "False"
  xBody.AppendChild(xNew)
  xNew = doc.CreateElement("Interest")
  xNew.InnerText = "0.00"
  xBody.AppendChild(xNew)
  xNew = doc.CreateElement("Penalty")
  xNew.InnerText = "0.00"
  xBody.AppendChild(xNew)
  xNew = doc.CreateElement("DebitCredit")
  xNew.InnerText = "0.00"
  xBody.AppendChild(xNew)
  xNew = doc.CreateElement("PayThisAmount")
  xNew.InnerText = "0.00"
  xBody.AppendChild(xNew)

  xRoot.AppendChild(clsRpTX_State.XML_UIWageList(doc, "OK", True))
      
' *** Finish up ***

  GenerateFinal()

End Sub

Friend Shared Sub GenerateFinal()
'**************************************************************************************************
'
' Purpose: Finishes the Tax Report in XML format
'
'  Inputs:
'
'**************************************************************************************************
  Dim sTag As String
  Dim curAdjustment As Decimal
  Dim curPayThisAmount As Decimal

  ' For a quarter value of 3 this gives "Qtr 3 ", so the keys become "Qtr 3 Interest", "Qtr 3
  ' Penalty", "Qtr 3 Debit" and "Qtr 3 Credit".
  sTag = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "
    
' *** Add the Disk option ***

  doc.SelectSingleNode("//UIData/Disk").InnerText = go_Company.GetSetting("Report:" & go_RpController.Tag, "Disk", "False")
    
' *** Load the saved values ***

  curPayThisAmount = CDec(doc.SelectSingleNode("//UIData/TaxDue").InnerText)
  ' Example: TaxDue 200.00, interest 3, penalty 2, debit 10 and credit 4 give DebitCredit 6.00 and
  ' PayThisAmount 211.00.
  curAdjustment = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sTag & "Interest", "0"))
  curPayThisAmount = System.Decimal.Add(curPayThisAmount, curAdjustment)
  doc.SelectSingleNode("//UIData/Interest").InnerText = Format(curAdjustment, "0.00")

  curAdjustment = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sTag & "Penalty", "0"))
  curPayThisAmount = System.Decimal.Add(curPayThisAmount, curAdjustment)
  doc.SelectSingleNode("//UIData/Penalty").InnerText = Format(curAdjustment, "0.00")

  curAdjustment = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sTag & "Debit", "0"))
  ' The credit is subtracted from the debit to store one signed net amount, so a larger credit
  ' gives a negative DebitCredit and lowers the total.
  curAdjustment = System.Decimal.Subtract(curAdjustment, CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sTag & "Credit", "0")))
  curPayThisAmount = System.Decimal.Add(curPayThisAmount, curAdjustment)
  doc.SelectSingleNode("//UIData/DebitCredit").InnerText = Format(curAdjustment, "0.00")

  doc.SelectSingleNode("//UIData/PayThisAmount").InnerText = Format(curPayThisAmount, "0.00")
    
' *** Setup for the printing ***
  
  go_RpController.TotalPages = CInt(doc.SelectSingleNode("//GrandTotals/Pages").InnerText)
  go_RpController.PageNumber = 0
  go_RpController.PrintIndex = 0

  Cursor.Current = Cursors.Default

End Sub

Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)
'**************************************************************************************************
'
' Purpose: Draws the form in the proper place on the page.
'
'  Inputs: PArgs
'
'**************************************************************************************************
  Dim intVOffset As Integer
  Dim intHOffset As Integer
  Dim intDataVOffset As Integer
  Dim intDataHOffset As Integer
  Dim sngCurrentY As Single
  Dim ffont As FormSupport.FormControlType

' *** Check for user cancel ***

  If go_RpController.IsDisplayed = False Then
    If go_RpController.PagePause = True Then
      ' When printing with PagePause on, the user confirms each page first; answering No flags the
      ' controller as canceled and cancels the print job.
      If System.Windows.Forms.MessageBox.Show("Are you ready to print page number " & CStr(go_RpController.PageNumber + 1) & "?", go_RpController.Title, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then
        go_RpController.PrintIsCanceled = True
        PArgs.Cancel = True
        Exit Sub
      End If
    End If
  End If

' *** Check for no permission to print report ***

  If go_RpController.PermissionOK = False Then
    ' Without permission only a notice is drawn, and HasMorePages stays at its default of False,
    ' so printing stops after this page.
    sngCurrentY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
    clsRpSupport.NoPermission(PArgs, sngCurrentY)
    Exit Sub
  End If

  intVOffset = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0"))
  intHOffset = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0"))
  intDataVOffset = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0"))
  intDataHOffset = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0"))

  ffont = New FormSupport.FormControlType

  With ffont
    .Surface = PArgs.Graphics
    .DataFont = go_RpController.BodyFont

    ' On screen the saved offsets are ignored, and both form and data sit 25 units up and left of
    ' the page margins.
    If go_RpController.IsDisplayed = True Then
      .PrintOption = FormSupport.PrintOption.PrintOff
      .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
      .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
    Else
      ' When printing, the saved form and data offsets are applied only for the laser form option.
      Select Case go_RpController.FormOption
        Case RpFormOption.rpfoLaser
          .PrintOption = FormSupport.PrintOption.PrintOff
          .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + intHOffset, CInt(go_RpController.PageTop) - 25 + intVOffset)
          .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + intDataHOffset, CInt(go_RpController.PageTop) - 25 + intDataVOffset)
      End Select
    End If
  End With

' *** Do the form and the data ***

    OK_OES3.Print(ffont, doc, go_RpController.PageNumber + 1, go_RpController.BodyFont)
    go_RpController.PageNumber += 1

  ' With TotalPages 3, the third call raises PageNumber to 3, which meets the total and ends the
  ' job.
  If go_RpController.PageNumber >= go_RpController.TotalPages Then
    PArgs.HasMorePages = False
  Else
    PArgs.HasMorePages = True
  End If

End Sub

End Class
