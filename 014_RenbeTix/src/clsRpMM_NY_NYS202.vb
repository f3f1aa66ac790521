' Builds and prints the New York NYS-202 form from the wage file named in program settings.
' Generate reads the file, counts employer (RE) and employee (RS) lines, and collects each
' employer's FEIN and name. It sorts the employers by FEIN and writes an XmlDocument with a Setup
' section and Page1, Page2 and later elements holding them. Generate stores the document and
' controller in shared fields that PrintPage reads, so it must run first. PrintPage then draws one
' page per call through NY_NYS202.Print until the stored page count is reached.
Imports RenbeTix.Support
Imports RenbeTix.TaxForms

Imports System.Xml
Imports System.IO
Imports System.Drawing.Printing

Public Class clsRpMM_NY_NYS202

   Private Shared mo_RpCtrl As clsRpController

   Private Structure EmployerType
      Implements IComparable
      Public FEIN As String
      Public Name As String
      ''' <summary>
      ''' Sorting relies on this comparison, which orders by FEIN as a culture-sensitive string, so
      ''' "12" sorts before "9"; the cast throws if Other is not an EmployerType.
      ''' </summary>
      Public Function CompareTo(ByVal Other As Object) As Integer Implements IComparable.CompareTo
         Dim Employer As EmployerType = CType(Other, EmployerType)
         Return Me.FEIN.CompareTo(Employer.FEIN)
      End Function
   End Structure

   Private Shared doc As New XmlDocument

   Friend Shared Sub Generate(ByVal ao_RpCtrl As clsRpController)

      mo_RpCtrl = ao_RpCtrl

      Dim FileName As String = go_Program.GetSetting("Mag Media Submitter", "Disk Drive", "A:\")
      ' With both defaults the path is A:\NYWRFED.RPT.
      FileName &= go_Program.GetSetting("Mag Media Submitter", "NY File Name", "NYWRFED.RPT")

      Dim RawString As String
      Dim Elem, ElemP As XmlElement
      Dim Employer As EmployerType
      Dim EmployerCount, EmployeeCount, PageNumber, BlockLine As Integer

      doc = New XmlDocument
      doc.LoadXml("<Form><Title>New York NYS-202</Title></Form>")
      Dim docNode As XmlDeclaration = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)
      Dim Root As XmlElement = doc.DocumentElement
      doc.InsertBefore(docNode, Root)
      Root.AppendChild(clsRpSupport.XML_Submitter(doc))

      ElemP = doc.CreateElement("Setup")
      Elem = doc.CreateElement("Quarter")
      Elem.InnerText = cGen.Quarter(go_RpController.DateEnd) + 1
      ElemP.AppendChild(Elem)
      Elem = doc.CreateElement("Year")
      Elem.InnerText = "2006"
      ElemP.AppendChild(Elem)
      Elem = doc.CreateElement("Media")
      Elem.InnerText = go_Program.GetSetting("Mag Media Submitter", "NY Media", "Disk")
      ElemP.AppendChild(Elem)
      Elem = doc.CreateElement("Test")
      Elem.InnerText = go_Program.GetSetting("Mag Media Submitter", "NY Test", "0")
      ElemP.AppendChild(Elem)
      ' EmployerCount, EmployeeCount and TotalPages start as 0 so they keep their place in Setup;
      ' Generate fills them in after the file is read and the pages are built.
      Elem = doc.CreateElement("EmployerCount")
      Elem.InnerText = "0"
      ElemP.AppendChild(Elem)
      Elem = doc.CreateElement("EmployeeCount")
      Elem.InnerText = "0"
      ElemP.AppendChild(Elem)
      Elem = doc.CreateElement("OperatingSystem")
      Elem.InnerText = cGenB.GetOSVersion
      ElemP.AppendChild(Elem)
      Elem = doc.CreateElement("TotalPages")
      Elem.InnerText = "0"
      ElemP.AppendChild(Elem)
      Root.AppendChild(ElemP)

      EmployerCount = 0
      EmployeeCount = 0
      Dim EmployerCol As New ArrayList

      Try
         Using URead As New StreamReader(FileName)
         While URead.Peek >= 0
            RawString = URead.ReadLine

            ' RE lines count employers, RS lines count employees, and other lines, blank or short
            ' ones too, are skipped. A short RE line gives only the characters it has.
            If RawString.StartsWith("RE") Then
               EmployerCount += 1
               Employer = New EmployerType
               With Employer
                  ' Name comes from columns 30 to 86 and FEIN from columns 8 to 16. Every RE line
                  ' adds an entry, so a repeated employer appears twice and is counted twice.
                  .Name = Mid(RawString, 30, 57).Trim
                  .FEIN = Mid(RawString, 8, 9).Trim
               End With
               EmployerCol.Add(Employer)

            ElseIf RawString.StartsWith("RS") Then

               EmployeeCount += 1

            End If

         End While
         End Using

      Catch ioe As IO.IOException
         System.Windows.Forms.MessageBox.Show("The magnetic media file could not be opened.", "Magnetic Media File", _
                        Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)

      Catch ex As Exception
         System.Windows.Forms.MessageBox.Show("The magnetic media file could not be read completely.", "Magnetic Media File", _
                        Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)

      End Try

      ' ArrayList.Sort calls EmployerType.CompareTo, so the pages list employers in FEIN order
      ' rather than file order.
      EmployerCol.Sort()
      PageNumber = 1
      BlockLine = 0
      Elem = doc.CreateElement("Page" & CStr(PageNumber))

      For Each Employer In EmployerCol

         ElemP = doc.CreateElement("Company")
         Dim N As XmlElement = doc.CreateElement("FEIN")
         N.InnerText = Employer.FEIN
         ElemP.AppendChild(N)
         N = doc.CreateElement("Name")
         N.InnerText = Employer.Name
         ElemP.AppendChild(N)

         Elem.AppendChild(ElemP)

         BlockLine += 1
         ' Here the test runs after adding: Page1 closes at 5 entries and later pages at 50. A
         ' fresh page opens at once, even when no employer follows.
         If PageNumber = 1 And BlockLine >= 5 Or BlockLine >= 50 Then
            Root.AppendChild(Elem)
            BlockLine = 0
            PageNumber += 1
            Elem = doc.CreateElement("Page" & CStr((PageNumber)))

         End If

      Next

      ' 5 employers close Page1 and open an empty Page2, so PageNumber falls back to 1. 55
      ' employers give Page1 with 5 and Page2 with 50. With no employers the empty Page1 is still
      ' appended, so one page prints.
      If BlockLine = 0 And PageNumber > 1 Then
         PageNumber -= 1
      Else
         Root.AppendChild(Elem)
      End If
      ' SelectSingleNode reaches the placeholders made above. The employee count covers every RS
      ' line in the file, not any one employer or page.
      doc.SelectSingleNode("//Setup/EmployerCount").InnerText = CStr(EmployerCount)
      doc.SelectSingleNode("//Setup/EmployeeCount").InnerText = CStr(EmployeeCount)
      ' TotalPages is the last page number appended, which includes the page still open when the
      ' loop ends unless that page is empty.
      doc.SelectSingleNode("//Setup/TotalPages").InnerText = CStr(PageNumber)

      ' Reset to 0 because PrintPage increments before printing, so its first call prints page 1.
      mo_RpCtrl.PageNumber = 0
      mo_RpCtrl.TotalPages = PageNumber

      'Debug only...
      Try
         doc.Save("C:\XMLSchemas\Instances\myNYS202.xml")
      Catch
      End Try

   End Sub

   ''' <summary>
   ''' Without permission it draws only a heading and a notice. Otherwise it sets offsets from the
   ''' report's settings, advances PageNumber, and passes the document, page and body font to
   ''' NY_NYS202.Print. It asks for more pages until TotalPages is reached.
   ''' </summary>
   Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)

      If Not mo_RpCtrl.PermissionOK Then

         Dim li_Ypos As Single = clsRpSupport.Heading(PArgs, mo_RpCtrl, go_Company.Name, mo_RpCtrl.Title, mo_RpCtrl.DateString)
         clsRpSupport.NoPermission(PArgs, li_Ypos)

      Else

         Dim FormUpDown As Integer
         Dim FormLeftRight As Integer
         Dim DataUpDown As Integer
         Dim DataLeftRight As Integer
         FormUpDown = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag, "Form Up/Down Offset", "0"))
         FormLeftRight = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag, "Form Left/Right Offset", "0"))
         DataUpDown = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag, "Data Up/Down Offset", "0"))
         DataLeftRight = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag, "Data Left/Right Offset", "0"))

         Dim FC As New FormSupport.FormControlType
         With FC
            .Surface = PArgs.Graphics
            .DataFont = mo_RpCtrl.BodyFont

            If mo_RpCtrl.IsDisplayed Then
               .PrintOption = FormSupport.PrintOption.Full
               .FormOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25, CInt(mo_RpCtrl.PageTop) - 25)
               .DataOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25, CInt(mo_RpCtrl.PageTop) - 25)
            Else
               Select Case mo_RpCtrl.FormOption
                  Case cEnumB.RpFormOption.Both
                     .PrintOption = FormSupport.PrintOption.Full
                     .FormOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25 + FormLeftRight, CInt(mo_RpCtrl.PageTop) - 25 + FormUpDown)
                     .DataOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25 + DataLeftRight, CInt(mo_RpCtrl.PageTop) - 25 + DataUpDown)
                  Case cEnumB.RpFormOption.Form
                     .PrintOption = FormSupport.PrintOption.FormOnly
                     .FormOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25 + FormLeftRight, CInt(mo_RpCtrl.PageTop) - 25 + FormUpDown)
                  Case cEnumB.RpFormOption.Data
                     .PrintOption = FormSupport.PrintOption.DataOnly
                     .DataOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25 + DataLeftRight, CInt(mo_RpCtrl.PageTop) - 25 + DataUpDown)
               End Select
            End If

         End With

         mo_RpCtrl.PageNumber += 1
         NY_NYS202.Print(FC, doc, mo_RpCtrl.PageNumber, mo_RpCtrl.BodyFont)

         If mo_RpCtrl.PageNumber >= mo_RpCtrl.TotalPages Then
            PArgs.HasMorePages = False
         Else
            PArgs.HasMorePages = True
         End If

      End If
   End Sub

End Class
