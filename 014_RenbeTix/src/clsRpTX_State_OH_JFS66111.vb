' Builds the one-page Ohio JFS-66111 report as an XML document kept in a shared field, and later
' draws it on a page. Generate fills the document with company ID, signatory, report period,
' employee count, UI data and UI adjustment sections from the support classes, then calls
' GenerateFinal. GenerateFinal fills in the adjustment amounts from saved settings for the year
' and resets the controller's page counters. PrintPage draws whatever document the last Generate
' left, so Generate must run before printing.
Imports System
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Xml
Imports RenbeTix.Support
Imports RenbeTix.TaxForms
Imports RenbeTix.TaxForms.FormSupport

Public Class clsRpTX_State_OH_JFS66111
''' <summary>
''' Shared by all three methods, and each Generate call replaces it with a fresh document.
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
  Dim xRoot As XmlElement
  Dim xDec As XmlDeclaration
  
  Cursor.Current = Cursors.WaitCursor
    
  intQtr = cGen.Quarter(go_RpController.DateEnd)
      
' *** Create xml report ***

  doc = New XmlDocument

  ' The root holds only a Title at first, and each section below is appended to it in order.
  doc.LoadXml("<Form>" + _
              "<Title>Ohio JFS-66111</Title>" + _
              "</Form>")

' *** Add new declaration and Form elements ***        

  xDec = doc.CreateXmlDeclaration("1.0", vbNullString, vbNullString)
    
  xRoot = doc.DocumentElement
  ' Inserting before the root makes the declaration the document's first node.
  doc.InsertBefore(xDec, xRoot)
        
' *** Add CompanyEIN ***

  xRoot.AppendChild(clsRpSupport.XML_CompanyID(doc, "OH"))

' *** Add Signatory ***
  
  xRoot.AppendChild(clsRpSupport.XML_Signatory(doc))

' *** Add the XML_ReportPeriod ***
  
  xRoot.AppendChild(clsRpTX_State.XML_ReportPeriod(doc, "OH"))
    
' *** Add the XML_UINumberOfEmployees ***
  
  xRoot.AppendChild(clsRpTX_State.XML_UINumberOfEmployees(doc, "OH"))

' *** Add the UI Data ***
  
  xRoot.AppendChild(clsRpTX_State.XML_UIData(doc, "OH"))

' *** Add the UI Adjustments ***
  
  xRoot.AppendChild(clsRpTX_State.XML_UIAdjustments(doc, "OH"))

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

  ' For a quarter value of 2 this gives "Qtr 2 ", so the settings read below are "Qtr 2
  ' Forfeiture" and "Qtr 2 Interest".
  sTag = "Qtr " & cGen.Quarter(go_RpController.DateEnd) & " "
    
' *** Load the saved values ***

  curPayThisAmount = CDec(doc.SelectSingleNode("//UIData/TaxDue").InnerText)
  ' An unsaved setting defaults to "0" and adds nothing. For example, TaxDue 100.00 with
  ' forfeiture 5 and interest 1.25 gives AmountDue 106.25.
  curAdjustment = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sTag & "Forfeiture", "0"))
  doc.SelectSingleNode("//UIAdjustments/Forfeiture").InnerText = Format(curAdjustment, "0.00")
  curPayThisAmount = System.Decimal.Add(curPayThisAmount, curAdjustment)
  
  curAdjustment = CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, sTag & "Interest", "0"))
  doc.SelectSingleNode("//UIAdjustments/Interest").InnerText = Format(curAdjustment, "0.00")
  curPayThisAmount = System.Decimal.Add(curPayThisAmount, curAdjustment)
  doc.SelectSingleNode("//UIAdjustments/AmountDue").InnerText = Format(curPayThisAmount, "0.00")
    
' *** Setup for the printing ***
  
  go_RpController.TotalPages = 1
  ' The form always fits on one page, so PrintPage ends the job after a single call.
  go_RpController.PageNumber = 1
  go_RpController.PrintIndex = 1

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

' *** Check for no permission to print report ***

  If go_RpController.PermissionOK = False Then
    ' Without permission a heading and notice are drawn instead of the form, and HasMorePages
    ' keeps its default of False.
    sngCurrentY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
    clsRpSupport.NoPermission(PArgs, sngCurrentY)
    Exit Sub
  End If

  ' Each offset defaults to 0 when not saved, and CInt throws on non-numeric text.
  intVOffset = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Up/Down Offset", "0"))
  intHOffset = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Form Left/Right Offset", "0"))
  intDataVOffset = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Up/Down Offset", "0"))
  intDataHOffset = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Data Left/Right Offset", "0"))

  ffont = New FormSupport.FormControlType

  With ffont
    .Surface = PArgs.Graphics
    .DataFont = go_RpController.BodyFont

    ' On screen the saved offsets are ignored. With PageLeft 100 the form X is 75, and when
    ' printing with a Form Left/Right Offset of 10 it becomes 85.
    If go_RpController.IsDisplayed = True Then
      .PrintOption = FormSupport.PrintOption.PrintOff
      .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
      .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25, CInt(go_RpController.PageTop) - 25)
    Else
      .PrintOption = FormSupport.PrintOption.PrintOff
      .FormOffset = New Point(CInt(go_RpController.PageLeft) - 25 + intHOffset, CInt(go_RpController.PageTop) - 25 + intVOffset)
      .DataOffset = New Point(CInt(go_RpController.PageLeft) - 25 + intDataHOffset, CInt(go_RpController.PageTop) - 25 + intDataVOffset)
    End If
  End With

' *** Do the form and the data ***

    OH_JFS66111.Print(ffont, doc, go_RpController.BodyFont)

  PArgs.HasMorePages = False

End Sub

End Class
