' Builds the Alabama transmittal form from a fixed-width wage file and then prints it one page at
' a time. Generate reads the file named by the submitter settings. It treats "E" records as
' employers and "S" records as their employees, and it sums counts and wages into an XmlDocument
' that holds Submitter, Setup totals and numbered Page elements of Company entries. The document
' and the report controller are kept in shared fields. PrintPage therefore only works after
' Generate has run. On each print callback it places form and data offsets, draws the next page
' from the document and reports whether more pages remain.
Option Strict Off
Option Explicit On
Imports System.Xml
Imports System.IO

Public Class clsRpMM_AL_XmitForm

  ''' <summary>
  ''' Running totals for one employer: the name comes from its "E" record, and the account, employee
  ''' count and gross come from the "S" records that follow it.
  ''' </summary>
  Private Structure EmployerType
    Dim Name As String
    Dim Account As String
    Dim EmCount As Integer
    Dim Gross As Decimal
  End Structure

  ''' <summary>
  ''' Set by Generate and read by PrintPage, which has no other way to reach the controller.
  ''' </summary>
  Private Shared mo_RpCtrl As clsRpController

  ''' <summary>
  ''' Replaced on each Generate call, so PrintPage always prints the most recently built form.
  ''' </summary>
  Private Shared doc As New XmlDocument()
  Friend Shared Sub Generate(ByVal ao_RpCtrl As clsRpController)
    mo_RpCtrl = ao_RpCtrl

    ' The two settings are joined with no separator added, so the drive value must carry its own
    ' trailing backslash, e.g. "A:\" + "ALAWAGES" gives "A:\ALAWAGES".
    Dim ls_Name As String = go_Program.GetSetting("Mag Media Submitter", "Disk Drive", "A:\") + _
        go_Program.GetSetting("Mag Media Submitter", "AL UI File Name", "ALAWAGES")

    doc = New XmlDocument()
    doc.LoadXml("<Form><Title>Alabama Transmittal Form</Title></Form>")

    Dim ls_Rec As String
    Dim lo_Em As EmployerType
    Dim ll_Trouble As Boolean

    Dim xd As XmlDeclaration = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)
    Dim root As XmlElement = doc.DocumentElement
    doc.InsertBefore(xd, root)

    root.AppendChild(clsRpSupport.XML_Submitter(doc))

    Dim lo_Setup As XmlElement = doc.CreateElement("Setup")
    Dim lo_Elem As XmlElement

    lo_Elem = doc.CreateElement("Test")
    lo_Elem.InnerText = go_Program.GetSetting("Mag Media Submitter", "AL Test", "0")
    lo_Setup.AppendChild(lo_Elem)

    lo_Elem = doc.CreateElement("EndingDate")
    lo_Elem.InnerText = Format$(go_RpController.DateEnd, go_Company.DateFormat)
    lo_Setup.AppendChild(lo_Elem)

    ' The three totals start as "0" and are overwritten once the file has been read.
    lo_Elem = doc.CreateElement("EmployerCount")
    lo_Elem.InnerText = "0"
    lo_Setup.AppendChild(lo_Elem)

    lo_Elem = doc.CreateElement("EmployeeCount")
    lo_Elem.InnerText = "0"
    lo_Setup.AppendChild(lo_Elem)

    lo_Elem = doc.CreateElement("TotalWages")
    lo_Elem.InnerText = "0"
    lo_Setup.AppendChild(lo_Elem)

    lo_Elem = doc.CreateElement("OperatingSystem")
    lo_Elem.InnerText = Support.cGenB.GetOSVersion()
    lo_Setup.AppendChild(lo_Elem)

    lo_Elem = doc.CreateElement("Account")
    lo_Elem.InnerText = go_Program.GetSetting("Mag Media Submitter", "AL Account", "")
    lo_Setup.AppendChild(lo_Elem)

    lo_Elem = doc.CreateElement("Computer")
    lo_Elem.InnerText = go_Program.GetSetting("Mag Media Submitter", "AL Computer", "")
    lo_Setup.AppendChild(lo_Elem)

    lo_Elem = doc.CreateElement("OperatingSystem")
    lo_Elem.InnerText = Support.cGenB.GetOSVersion()
    lo_Setup.AppendChild(lo_Elem)

    root.AppendChild(lo_Setup)

    Dim ll_EmployerCount As Integer = 0
    Dim ll_EmployeeCount As Integer = 0
    Dim lc_TotalWage As Decimal = 0

    Dim ll_Companies As New ArrayList()
    ' True while an employer has been started but not yet added to ll_Companies.
    ll_Trouble = False

    Dim loSR As IO.StreamReader = Nothing
    Try
      loSR = New IO.StreamReader(ls_Name)
      Do While loSR.Peek >= 0
        ls_Rec = loSR.ReadLine
        ' The first character selects the record type, and any other type is skipped. A line too
        ' short for a Substring call throws and ends reading through the general handler below.
        If ls_Rec.Substring(0, 1) = "E" Then
          ' A new "E" record closes the previous employer, so that employer is added only now that
          ' all of its "S" records are summed.
          If ll_Trouble Then
            ll_Companies.Add(lo_Em)
          End If

          ll_EmployerCount += 1

          lo_Em = New EmployerType
          ' Columns 24 to 73 of the record, trimmed.
          lo_Em.Name = ls_Rec.Substring(23, 50).Trim

          ll_Trouble = True

        ElseIf ls_Rec.Substring(0, 1) = "S" Then
          ' "S" records seen before any "E" still count toward the file totals, but the employer
          ' they fill is discarded when the first "E" arrives.
          ll_EmployeeCount += 1
          ' The nine characters hold cents, e.g. "000123456" becomes 1234.56.
          lc_TotalWage += CDec(ls_Rec.Substring(131, 9)) / 100
          ' Overwritten by every "S" record, so the employer keeps the account from its last
          ' employee.
          lo_Em.Account = ls_Rec.Substring(140, 10)
          lo_Em.EmCount += 1
          lo_Em.Gross += CDec(ls_Rec.Substring(131, 9)) / 100

        End If
      Loop

      ' Adds the final employer, which no later "E" record would flush.
      If ll_Trouble Then
        ll_Companies.Add(lo_Em)
      End If

      loSR.Close()

    Catch loE As IO.IOException
      MessageBox.Show("The magnetic media file could not be opened.", "Magnetic Media File", _
          MessageBoxButtons.OK, MessageBoxIcon.Warning)
    Catch loEx As Exception
      MessageBox.Show("The magnetic media file could not be read: " & loEx.Message, "Magnetic Media File", _
          MessageBoxButtons.OK, MessageBoxIcon.Warning)
    Finally
      If loSR IsNot Nothing Then
        loSR.Close()
      End If
    End Try

    ' The first page holds 4 companies and later pages hold 50 each, e.g. 60 companies give pages
    ' of 4, 50 and 6, so TotalPages is 3.
    Dim ll_Page As Integer = 1
    Dim ll_C As Integer = 0
    Dim lo_Page As XmlElement = doc.CreateElement("Page" & CStr(ll_Page))

    For Each lo_Em In ll_Companies
      If (ll_Page = 1 And (ll_C >= 4)) Or ll_C >= 50 Then
        root.AppendChild(lo_Page)
        ll_C = 0
        ll_Page += 1
        lo_Page = doc.CreateElement("Page" & CStr(ll_Page))
      End If

      lo_Elem = doc.CreateElement("Company")

      Dim lo_Sub As XmlElement

      lo_Sub = doc.CreateElement("Name")
      lo_Sub.InnerText = lo_Em.Name
      lo_Elem.AppendChild(lo_Sub)

      lo_Sub = doc.CreateElement("Account")
      lo_Sub.InnerText = lo_Em.Account
      lo_Elem.AppendChild(lo_Sub)

      lo_Sub = doc.CreateElement("EmCount")
      lo_Sub.InnerText = CStr(lo_Em.EmCount)
      lo_Elem.AppendChild(lo_Sub)

      lo_Sub = doc.CreateElement("Gross")
      lo_Sub.InnerText = Format$(lo_Em.Gross, "0.00")
      lo_Elem.AppendChild(lo_Sub)

      lo_Page.AppendChild(lo_Elem)

      ll_C += 1

    Next lo_Em

    ' The current page is always appended, so an empty file still yields one empty Page1 and a
    ' page count of 1.
    root.AppendChild(lo_Page)

    doc.SelectSingleNode("//Setup/EmployerCount").InnerText = CStr(ll_EmployerCount)
    doc.SelectSingleNode("//Setup/EmployeeCount").InnerText = CStr(ll_EmployeeCount)
    ' CStr follows the current culture and fixes no decimal places, unlike the "0.00" format used
    ' for each company's Gross.
    doc.SelectSingleNode("//Setup/TotalWages").InnerText = CStr(lc_TotalWage)

    ' PrintPage increments PageNumber before drawing, so starting at 0 makes its first call print
    ' page 1.
    mo_RpCtrl.PageNumber = 0
    mo_RpCtrl.TotalPages = ll_Page

    ' Writes a copy of the document to a fixed path, and any failure is swallowed so it never
    ' stops the report.
    Try
      doc.Save("C:\XMLSchemas\Instances\myALXmitForm.xml")
    Catch
    End Try

  End Sub
  ''' <summary>
  ''' Handles one print callback. Generate must already have set mo_RpCtrl, doc and TotalPages.
  ''' </summary>
  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
    ' Without permission a heading and notice are drawn. HasMorePages keeps its default of False,
    ' so printing stops after this page.
    If mo_RpCtrl.PermissionOK = False Then
      Dim ldec_Next As Single
      ldec_Next = clsRpSupport.Heading(PArgs, mo_RpCtrl, go_Company.Name, mo_RpCtrl.Title, mo_RpCtrl.DateString)
      Call clsRpSupport.NoPermission(PArgs, ldec_Next)
      Exit Sub
    End If

    ' Declare and Setup Printing Data Offsets & Types
    Dim li_OffsetUDForm As Integer
    Dim li_OffsetLRForm As Integer
    Dim li_OffsetUDData As Integer
    Dim li_OffsetLRData As Integer
    Dim li_FormShading As Integer

    ' Adjustments are stored per report tag, and a value that is not numeric makes CInt throw.
    li_OffsetUDForm = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag(), _
                      "Form Up/Down Offset", "0"))

    li_OffsetLRForm = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag(), _
                      "Form Left/Right Offset", "0"))

    li_OffsetUDData = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag(), _
                      "Data Up/Down Offset", "0"))

    li_OffsetLRData = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag(), _
                      "Data Left/Right Offset", "0"))

    li_FormShading = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag(), _
                      "Form Relative Shade", "100"))

    Dim lo_FormControl As New TaxForms.FormSupport.FormControlType
    lo_FormControl.Surface = PArgs.Graphics

    lo_FormControl.DataFont = mo_RpCtrl.BodyFont

    ' On screen the user adjustments are ignored, both layers sit 25 units inside the page margins
    ' and shading is full.
    If mo_RpCtrl.IsDisplayed Then
      lo_FormControl.PrintOption = RenbeTix.TaxForms.FormSupport.PrintOption.CustomPrint
      lo_FormControl.FormOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25, _
                                            CInt(mo_RpCtrl.PageTop) - 25)
      lo_FormControl.DataOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25, _
                                            CInt(mo_RpCtrl.PageTop) - 25)
      lo_FormControl.RelativeShade = 100
    Else
      Select Case mo_RpCtrl.FormOption
        Case cEnumB.RpFormOption.FormAndData
          lo_FormControl.PrintOption = RenbeTix.TaxForms.FormSupport.PrintOption.CustomPrint
          ' E.g. PageLeft 100 with a form left/right offset of 10 gives an X of 85.
          lo_FormControl.FormOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25 + li_OffsetLRForm, _
                                                CInt(mo_RpCtrl.PageTop) - 25 + li_OffsetUDForm)
          lo_FormControl.DataOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25 + li_OffsetLRData, _
                                                CInt(mo_RpCtrl.PageTop) - 25 + li_OffsetUDData)
          lo_FormControl.RelativeShade = li_FormShading

        Case cEnumB.RpFormOption.Form
          lo_FormControl.PrintOption = RenbeTix.TaxForms.FormSupport.PrintOption.Form
          lo_FormControl.FormOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25 + li_OffsetLRForm, _
                                                CInt(mo_RpCtrl.PageTop) - 25 + li_OffsetUDForm)
          lo_FormControl.RelativeShade = li_FormShading

        Case cEnumB.RpFormOption.Data
          ' Only DataOffset is set here, so FormOffset and RelativeShade keep the values the new
          ' FormControlType starts with.
          lo_FormControl.PrintOption = RenbeTix.TaxForms.FormSupport.PrintOption.DataOnly
          lo_FormControl.DataOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25 + li_OffsetLRData, _
                                                CInt(mo_RpCtrl.PageTop) - 25 + li_OffsetUDData)
      End Select
    End If

    mo_RpCtrl.PageNumber += 1

    TaxForms.AL_XmitForm.Print(lo_FormControl, doc, mo_RpCtrl.PageNumber, mo_RpCtrl.BodyFont)

    ' With TotalPages 3, pages 1 and 2 request another page and page 3 ends the job.
    If mo_RpCtrl.PageNumber >= mo_RpCtrl.TotalPages Then
      PArgs.HasMorePages = False
    Else
      PArgs.HasMorePages = True
    End If

  End Sub

End Class
