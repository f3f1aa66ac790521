' Builds and prints two state transmittal forms, one for North Carolina and one for Maryland, from
' a magnetic media wage file named in program settings. Each class's Generate reads that file line
' by line and builds an XmlDocument holding a title, the submitter block, a Setup section and the
' data taken from the file. Generate keeps that document and the report controller in shared
' fields. PrintPage then runs once per printed page and reads those fields, so Generate must run
' first. PrintPage works out form and data offsets, hands the document and page number to
' NC_XmitForm.Print or MD_XmitForm.Print, and stops paging at the page count Generate stored on
' the controller.
Imports RenbeTix.Support
Imports RenbeTix.TaxForms

Imports System.Xml
Imports System.IO
Imports System.Drawing.Printing

''' <summary>
''' Lays out the transmittal listing every account number from the wage file, in file order, on
''' as many sheets as the numbers need.
''' </summary>
Public Class clsRpMM_NC_XmitForm

   ''' <summary>
   ''' Controller handed to Generate and read by every PrintPage call; it is Nothing until Generate
   ''' has run, since only Generate assigns it.
   ''' </summary>
   Private Shared mo_RpCtrl As clsRpController
   ''' <summary>
   ''' Form data built by Generate; each Generate replaces it with a fresh document, and PrintPage
   ''' passes it to NC_XmitForm.Print for every sheet.
   ''' </summary>
   Private Shared doc As New XmlDocument

   Friend Shared Sub Generate(ByVal ao_RpCtrl As clsRpController)

      mo_RpCtrl = ao_RpCtrl

      ' The drive and file name settings are joined as they stand, so with both defaults the path
      ' is A:\W2REPORT.
      Dim FileName As String = go_Program.GetSetting("Mag Media Submitter", "Disk Drive", "A:\")
      FileName &= go_Program.GetSetting("Mag Media Submitter", "NC UI File Name", "W2REPORT")


      Dim RawString As String
      Dim Elem, ElemP As XmlElement

      doc = New XmlDocument
      doc.LoadXml("<Form><Title>North Carolina Transmittal Form</Title></Form>")
      ' InsertBefore places the declaration ahead of the Form element that LoadXml made the root,
      ' where an XML declaration has to stand.
      Dim docNode As XmlDeclaration = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)
      Dim Root As XmlElement = doc.DocumentElement
      doc.InsertBefore(docNode, Root)
      Root.AppendChild(clsRpSupport.XML_Submitter(doc))

      ElemP = doc.CreateElement("Setup")
      Elem = doc.CreateElement("RemitterNumber")
      Elem.InnerText = go_Program.GetSetting("Mag Media Submitter", "NC Remitter", "999996")
      ElemP.AppendChild(Elem)
      Elem = doc.CreateElement("Quarter")
      ' Quarter holds one more than the value cGen.Quarter gives for the end date of
      ' go_RpController; the sum becomes text by implicit conversion.
      Elem.InnerText = cGen.Quarter(go_RpController.DateEnd) + 1
      ElemP.AppendChild(Elem)
      Elem = doc.CreateElement("Year")
      Elem.InnerText = "2006"
      ElemP.AppendChild(Elem)
      Root.AppendChild(ElemP)

      ElemP = doc.CreateElement("AccountNumbers")
      ' If the file cannot be opened the user is warned, and a missing file counts here because
      ' FileNotFoundException is an IOException. The AccountNumbers element is still appended with
      ' no numbers, giving one blank sheet.
      Try
         Using URead As New StreamReader(FileName)
         ' Peek returns -1 only at end of stream, so the last line is read even without a trailing
         ' newline.
         While URead.Peek >= 0
            RawString = URead.ReadLine
            ' Only lines starting with N are read, and the account number is characters 2 through
            ' 8. A shorter line gives only the characters it has.
            If RawString.StartsWith("N") Then
               Elem = doc.CreateElement("Number")
               Elem.InnerText = Mid(RawString, 2, 7).Trim
               ElemP.AppendChild(Elem)
            End If
         End While

         End Using
      Catch ioe As IO.IOException
         System.Windows.Forms.MessageBox.Show("The magnetic media file could not be opened.", "Magnetic Media File", _
                                Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)

      Catch ex As Exception
      End Try
      ' AccountNumbers is appended whether or not the read succeeded, so NC_XmitForm.Print finds
      ' the element even when reading failed.
      Root.AppendChild(ElemP)

      ' PrintPage increments PageNumber before printing, so starting at 0 makes its first call
      ' print sheet 1.
      mo_RpCtrl.PageNumber = 0
      ' One sheet for each NumbersPerSheet account numbers, and at least one.
      mo_RpCtrl.TotalPages = Math.Max(1, CInt(Math.Ceiling(ElemP.ChildNodes.Count / NC_XmitForm.NumbersPerSheet)))

   End Sub

   ''' <summary>
   ''' Called once per page by the print or preview loop. Without permission it draws only the
   ''' heading and a notice, does not advance PageNumber and leaves HasMorePages at its default
   ''' False, so output stops after that page.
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
         ' The four offsets are stored per report in company settings under "Report:" plus the
         ' controller's Tag; a missing value counts as 0, and CInt throws if a stored value is not
         ' numeric.
         FormUpDown = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag, "Form Up/Down Offset", "0"))
         FormLeftRight = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag, "Form Left/Right Offset", "0"))
         DataUpDown = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag, "Data Up/Down Offset", "0"))
         DataLeftRight = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag, "Data Left/Right Offset", "0"))

         Dim FC As New FormSupport.FormControlType
         With FC
            .Surface = PArgs.Graphics
            .DataFont = mo_RpCtrl.BodyFont

            ' On screen, form and data share the page origin less 25, with no user offsets. On
            ' paper the user offsets shift each part, so PageLeft 100 with Form Left/Right 10
            ' gives a form X of 85.
            If mo_RpCtrl.IsDisplayed Then
               .PrintOption = FormSupport.PrintOption.Full
               .FormOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25, CInt(mo_RpCtrl.PageTop) - 25)
               .DataOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25, CInt(mo_RpCtrl.PageTop) - 25)
            Else
               ' Only the offset for the part being printed is set here: FormOnly leaves
               ' DataOffset and DataOnly leaves FormOffset as FC already has them.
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

         ' The counter advances before Print, so the page number passed is 1-based.
         mo_RpCtrl.PageNumber += 1
         NC_XmitForm.Print(FC, doc, mo_RpCtrl.PageNumber)

         ' With TotalPages 3, calls print pages 1, 2 and 3, and the third sets HasMorePages False.
         If mo_RpCtrl.PageNumber >= mo_RpCtrl.TotalPages Then
            PArgs.HasMorePages = False
         Else
            PArgs.HasMorePages = True
         End If

      End If
   End Sub

End Class

''' <summary>
''' Builds the Maryland transmittal. It holds one Company entry with name and account for each
''' employer in the wage file, in file order, split into Page1, Page2 and later elements; the first
''' holds up to 6 entries and each later one up to 50.
''' </summary>
Public Class clsRpMM_MD_XmitForm

   Private Shared mo_RpCtrl As clsRpController

   ''' <summary>
   ''' One employer gathered from the file, with Name from its RE line and Account from the RS line
   ''' after it. Being a Structure, each Add to the list stores a copy, so reassigning Employer
   ''' afterwards leaves stored entries unchanged.
   ''' </summary>
   Private Structure EmployerType
      Public Name As String
      Public Account As String
   End Structure

   Private Shared doc As New XmlDocument

   Friend Shared Sub Generate(ByVal ao_RpCtrl As clsRpController)

      mo_RpCtrl = ao_RpCtrl

      Dim FileName As String = go_Program.GetSetting("Mag Media Submitter", "Disk Drive", "A:\")
      ' With both defaults the path is A:\UIWAGES.txt.
      FileName &= go_Program.GetSetting("Mag Media Submitter", "MD UI File Name", "UIWAGES.txt")

      Dim RawString As String
      Dim Elem, ElemP As XmlElement
      Dim Employer As EmployerType
      Dim FoundEmployer As Boolean = False
      Dim PageNumber, BlockLine As Integer

      doc = New XmlDocument
      doc.LoadXml("<Form><Title>Maryland Transmittal Form</Title></Form>")
      Dim docNode As XmlDeclaration = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)
      Dim Root As XmlElement = doc.DocumentElement
      doc.InsertBefore(docNode, Root)
      Root.AppendChild(clsRpSupport.XML_Submitter(doc))

      ElemP = doc.CreateElement("Setup")
      Elem = doc.CreateElement("Corrected")
      Elem.InnerText = go_Program.GetSetting("Mag Media Submitter", "MD Corrected", "0")
      ElemP.AppendChild(Elem)
      Elem = doc.CreateElement("YearAndQuarter")
      ' + binds tighter than &, so the quarter is incremented before joining; a Quarter result of
      ' 2 gives 2006/3.
      Elem.InnerText = "2006/" & cGen.Quarter(go_RpController.DateEnd) + 1
      ElemP.AppendChild(Elem)
      Elem = doc.CreateElement("Account")
      Elem.InnerText = go_Program.GetSetting("Mag Media Submitter", "MD Account", "")
      ElemP.AppendChild(Elem)
      Root.AppendChild(ElemP)

      Dim EmployerCol As New ArrayList
      FoundEmployer = False
      Try
         Using URead As New StreamReader(FileName)
         While URead.Peek >= 0
            RawString = URead.ReadLine

            ' An RE line closes the employer being built, if there is one, and starts a new one
            ' named from columns 24 to 73.
            If RawString.StartsWith("RE") Then
               'New employer...save old and start new employer.
               If FoundEmployer Then
                  EmployerCol.Add(Employer)
               End If

               Employer = New EmployerType
               With Employer
                  .Name = Mid(RawString, 24, 50).Trim
               End With
               FoundEmployer = True

            ElseIf RawString.StartsWith("RS") Then
               ' Sets the current employer's account from columns 248 to 267, and a later RS line
               ' overwrites it. A line too short to reach column 248 gives an empty account, since
               ' Mid returns an empty string past the end. An RS line before the first RE is lost
               ' when that RE replaces Employer.
               Employer.Account = Mid(RawString, 248, 20).Trim

            End If

         End While
         ' The last employer has no following RE line to add it, so it is added once the loop
         ' ends.
         If FoundEmployer Then
            EmployerCol.Add(Employer)
         End If
         End Using

      Catch ioe As IO.IOException
         System.Windows.Forms.MessageBox.Show("The magnetic media file could not be opened.", "Magnetic Media File", _
                     Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)

      Catch ex As Exception
         System.Windows.Forms.MessageBox.Show("The magnetic media file could not be read." & vbCrLf & ex.Message, "Magnetic Media File", _
                     Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)

      End Try

      PageNumber = 1
      BlockLine = 0
      Elem = doc.CreateElement("Page" & CStr(PageNumber))
      For Each Employer In EmployerCol

         ' And binds tighter than Or, so a page closes when Page1 already has 6 entries or any
         ' page has 50. The test runs before adding, so a new page opens only when another
         ' employer follows. For example, 7 employers give Page1 with 6 and Page2 with 1, and no
         ' employers give one empty Page1.
         If PageNumber = 1 And BlockLine >= 6 Or BlockLine >= 50 Then
            Root.AppendChild(Elem)
            BlockLine = 0
            PageNumber += 1
            Elem = doc.CreateElement("Page" & CStr((PageNumber)))

         End If

         ElemP = doc.CreateElement("Company")
         Dim N As XmlElement = doc.CreateElement("Name")
         N.InnerText = Employer.Name
         ElemP.AppendChild(N)
         N = doc.CreateElement("Account")
         N.InnerText = Employer.Account
         ElemP.AppendChild(N)

         Elem.AppendChild(ElemP)

         BlockLine += 1

      Next
      ' The page still in progress is appended after the loop; it is empty only when the list is.
      Root.AppendChild(Elem)

      mo_RpCtrl.PageNumber = 0
      ' PageNumber here equals the number of Page elements appended, which PrintPage uses to stop.
      mo_RpCtrl.TotalPages = PageNumber

      'Debug only...
      Try
         doc.Save("C:\XMLSchemas\Instances\myMDXmitForm.xml")
      Catch
      End Try


   End Sub

   ''' <summary>
   ''' Draws one page per call, in the same way as the North Carolina printer, but also applies a
   ''' form shade setting and passes the body font to MD_XmitForm.Print.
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
         Dim RelativeShade As Integer
         FormUpDown = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag, "Form Up/Down Offset", "0"))
         FormLeftRight = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag, "Form Left/Right Offset", "0"))
         DataUpDown = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag, "Data Up/Down Offset", "0"))
         DataLeftRight = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag, "Data Left/Right Offset", "0"))
         ' Form Relative Shade defaults to 100 and applies when the form is printed. The screen
         ' uses 100 regardless, and DataOnly leaves the shade unset.
         RelativeShade = CInt(go_Company.GetSetting("Report:" & mo_RpCtrl.Tag, "Form Relative Shade", "100"))

         Dim FC As New FormSupport.FormControlType
         With FC
            .Surface = PArgs.Graphics
            .DataFont = mo_RpCtrl.BodyFont

            If mo_RpCtrl.IsDisplayed Then
               .PrintOption = FormSupport.PrintOption.Full
               .FormOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25, CInt(mo_RpCtrl.PageTop) - 25)
               .DataOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25, CInt(mo_RpCtrl.PageTop) - 25)
               .RelativeShade = 100
            Else
               Select Case mo_RpCtrl.FormOption
                  Case cEnumB.RpFormOption.Both
                     .PrintOption = FormSupport.PrintOption.Full
                     .FormOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25 + FormLeftRight, CInt(mo_RpCtrl.PageTop) - 25 + FormUpDown)
                     .DataOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25 + DataLeftRight, CInt(mo_RpCtrl.PageTop) - 25 + DataUpDown)
                     .RelativeShade = RelativeShade
                  Case cEnumB.RpFormOption.Form
                     .PrintOption = FormSupport.PrintOption.FormOnly
                     .FormOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25 + FormLeftRight, CInt(mo_RpCtrl.PageTop) - 25 + FormUpDown)
                     .RelativeShade = RelativeShade
                  Case cEnumB.RpFormOption.Data
                     .PrintOption = FormSupport.PrintOption.DataOnly
                     .DataOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25 + DataLeftRight, CInt(mo_RpCtrl.PageTop) - 25 + DataUpDown)
               End Select
            End If

         End With

         mo_RpCtrl.PageNumber += 1
         MD_XmitForm.Print(FC, doc, mo_RpCtrl.PageNumber, mo_RpCtrl.BodyFont)

         If mo_RpCtrl.PageNumber >= mo_RpCtrl.TotalPages Then
            PArgs.HasMorePages = False
         Else
            PArgs.HasMorePages = True
         End If

      End If
   End Sub

End Class
