' Produces the Georgia transmittal XML from the wage file and its auxiliary lookup file, then
' draws it one page per print event. Generate walks the wage file once. Each line starting with N
' opens a new employer record, and every other line adds to that employer's line count and wage
' total. Those totals are written when the next N line or the end of the file arrives. Generate
' fills the shared doc and controller fields that PrintPage reads, so it must run first.
Imports Microsoft.VisualBasic
Imports System.IO
Imports System.Console
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.Magnetic_Media
Imports RenbeTix.Data.Company.Settings

''' <summary>
''' Builds the Georgia transmittal XML from UIWAGES.TXT, with names and FEINs looked up in
''' UIWAGES.AUX, then prints one page of it per PrintPage call.
''' </summary>
Public Class clsRpMM_GA_XmitForm

  ''' <summary>
  ''' Stored by Generate and used by PrintPage for settings, page numbers and the page count.
  ''' </summary>
  Private Shared mo_RpCtrl As clsRpController


#Region " Generate Report "


  ''' <summary>
  ''' Rebuilt by each Generate call; PrintPage passes it with the page number to the form printer.
  ''' </summary>
  Private Shared doc As New System.Xml.XmlDocument()

  Friend Shared Sub Generate(ByVal ao_RpCtrl As clsRpController)
    mo_RpCtrl = ao_RpCtrl

    ' b_FirstPage is used below as the flag for whether the auxiliary lookup found the account.
    Dim b_FirstPage As Boolean
    Dim b_ETTFound As Boolean
    Dim d_WagesTotal As Decimal
    Dim i_NRecords As Integer
    Dim i_Employers As Integer
    Dim i_Records As Integer
    ' i_ERecords counts wage lines for the current employer, i_NRecords counts employers on the
    ' current page, and i_Records counts every line read.
    Dim i_ERecords As Integer
    Dim i_Page As Integer
    Dim io_RS As StreamReader = Nothing
    Dim io_ET As StreamReader = Nothing
    Dim s_Line As String
    Dim s_Account As String
    Dim s_State As String
    Dim s_Path As String

    s_Path = go_Program.Persisted.JETCommonFolder & "\UIWAGES.TXT"
    s_State = go_Program.Persisted.JETCommonFolder & "\UIWAGES.AUX"

    doc = New System.Xml.XmlDocument()
    'Add a root node.
    doc.LoadXml("<Form>" & _
      "<Title>Georgia Transmittal Form</Title>" & _
      "</Form>")
    Dim xmlnode As System.Xml.XmlNode
    Dim xmldecl As System.Xml.XmlDeclaration
    xmldecl = doc.CreateXmlDeclaration("1.0", Nothing, Nothing)

    'Add the new node to the document.
    Dim root As System.Xml.XmlElement = doc.DocumentElement
    doc.InsertBefore(xmldecl, root)

    root.AppendChild(clsRpSupport.XML_Submitter(doc))

    Dim el_Media As System.Xml.XmlElement
    el_Media = doc.CreateElement("Media")

    Dim s_Setting As String

    s_Setting = go_Program.GetSetting("Mag Media Submitter", "GA UI Media", "Floppy")

    Dim el As System.Xml.XmlElement
    el = doc.CreateElement("Type")
    el.InnerText = s_Setting
    el_Media.AppendChild(el)

    ' CBool turns the stored setting into Yes or No: 0 gives No and any nonzero number gives Yes.
    ' Text that is neither a number nor a Boolean makes CBool throw.
    If CBool(go_Program.GetSetting("Mag Media Submitter", "GA UI Test", "0")) Then
      s_Setting = "Yes"
    Else
      s_Setting = "No"
    End If

    el = doc.CreateElement("Test")
    el.InnerText = s_Setting
    el_Media.AppendChild(el)

    root.AppendChild(el_Media)

    i_Employers = 0
    i_Records = 0
    i_NRecords = 0
    b_ETTFound = False
    i_Page = 1

    Dim el_Page As System.Xml.XmlElement = doc.CreateElement("Page" & CStr(i_Page))

    Try
      io_ET = New StreamReader(s_Path)
      While io_ET.Peek >= 0
        s_Line = io_ET.ReadLine
        ' An empty line throws here, and the Catch below passes the error on.
        If s_Line.Substring(0, 1) = "N" Then
          ' Closes the previous employer before starting the next one. Records is the wage-line
          ' count plus one for the N line itself, so an N line followed by three wage lines gives
          ' 4. Wage lines read before the first N line are not reset and count toward the first
          ' employer.
          If b_ETTFound = True Then
            el = doc.CreateElement("Records")
            el.InnerText = CStr((i_ERecords + 1))
            el_Media.AppendChild(el)
            el = doc.CreateElement("Wages")
            el.InnerText = Format(d_WagesTotal, "0.00")
            el_Media.AppendChild(el)
            el_Page.AppendChild(el_Media)
            i_ERecords = 0
            d_WagesTotal = 0
          End If
          ' The previous employer has just been added to el_Page, so a break moves only the new
          ' employer. Page 1 takes 20 employers and later pages take 51. With 75 employers the
          ' pages hold 20, 51 and 4, and i_Page ends at 3.
          If (i_Page = 1 And i_NRecords >= 20) Or i_NRecords > 50 Then
            root.AppendChild(el_Page)
            i_Page += 1
            i_NRecords = 0
            el_Page = doc.CreateElement("Page" & CStr(i_Page))
          End If
          b_ETTFound = True
          i_Employers += 1
          i_Records += 1
          i_NRecords += 1
          s_Account = s_Line.Substring(1, 8).Trim
          el_Media = doc.CreateElement("NRecord")
          el = doc.CreateElement("Account")
          el.InnerText = s_Account
          el_Media.AppendChild(el)

          ' The auxiliary file is reopened for every employer and read from the top. The first
          ' line whose first eight characters equal the account supplies the name and FEIN, both
          ' copied untrimmed. With no match, both are set to Unknown.
          io_RS = New StreamReader(s_State)
          b_FirstPage = False
          Do While io_RS.Peek >= 0
            s_Line = io_RS.ReadLine
            If s_Line.Substring(0, 8) = s_Account Then
              'Employer Name
              el = doc.CreateElement("Name")
              el.InnerText = s_Line.Substring(8, 30)
              el_Media.AppendChild(el)
              'Fein
              el = doc.CreateElement("FEIN")
              el.InnerText = s_Line.Substring(39, 10)
              el_Media.AppendChild(el)
              b_FirstPage = True
              Exit Do
            End If
          Loop
          io_RS.Close()
          If b_FirstPage = False Then
            el = doc.CreateElement("Name")
            el.InnerText = "Unknown"
            el_Media.AppendChild(el)
            el = doc.CreateElement("FEIN")
            el.InnerText = "Unknown"
            el_Media.AppendChild(el)
          End If

        Else
          i_Records += 1
          i_ERecords += 1
          ' Wages are read as cents from a nine-character field, so 000012345 adds 123.45.
          d_WagesTotal += CDec(s_Line.Substring(37, 9)) / 100  ' W_WAGES
        End If
      End While
      'last employer
      If b_ETTFound = True Then
        el = doc.CreateElement("Records")
        el.InnerText = CStr((i_ERecords + 1))
        el_Media.AppendChild(el)
        el = doc.CreateElement("Wages")
        el.InnerText = Format(d_WagesTotal, "0.00")
        el_Media.AppendChild(el)
        el_Page.AppendChild(el_Media)
      End If
      ' The last page is appended even when no employer was read, so an empty wage file still
      ' yields one page.
      root.AppendChild(el_Page)

      ' The summary counts N lines as employers and every line read as a record.
      el_Media = doc.CreateElement("Summary")
      el = doc.CreateElement("TotalEmployers")
      el.InnerText = CStr(i_Employers)
      el_Media.AppendChild(el)
      el = doc.CreateElement("TotalRecords")
      el.InnerText = CStr(i_Records)
      el_Media.AppendChild(el)
      root.AppendChild(el_Media)
    Catch e As Exception
      ' A missing file or a line too short to read stops the form: the caller sees the error.
      Throw
    Finally
      If io_RS IsNot Nothing Then io_RS.Close()
      If io_ET IsNot Nothing Then io_ET.Close()
    End Try

    ' i_Page equals the number of Page elements appended, and PrintPage stops once the page number
    ' reaches it.
    mo_RpCtrl.TotalPages = i_Page
    ' A failed save of the disk copy is ignored.
    Try
      doc.Save("C:\XMLSchemas\Instances\GA_XmitForm.xml")
    Catch
    End Try


  End Sub


#End Region


#Region " Print Page "

  ''' <summary>
  ''' Draws one page of the transmittal. Without permission only the heading and a notice are drawn.
  ''' </summary>
  Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)

    Dim i_Tab As Integer
    Dim i_Line As Integer
    Dim i_TabD As Integer
    Dim i_LineD As Integer
    Dim i_Shade As Integer
    If mo_RpCtrl.PermissionOK = False Then
      Dim f_Margin As Single = clsRpSupport.Heading(PArgs, mo_RpCtrl, go_Company.Name, mo_RpCtrl.Title, mo_RpCtrl.DateString)
      clsRpSupport.NoPermission(PArgs, f_Margin)
      Exit Sub
    End If
    Dim s_Section As String = "Report:" & mo_RpCtrl.Tag

    'Get Up/Down, Left/Right, Shading
    i_Line = go_Company.GetSetting(s_Section, "Form Up/Down Offset", "0")
    i_Tab = go_Company.GetSetting(s_Section, "Form Left/Right Offset", "0")
    i_LineD = go_Company.GetSetting(s_Section, "Data Up/Down Offset", "0")
    i_TabD = go_Company.GetSetting(s_Section, "Data Left/Right Offset", "0")
    ' Relative shade defaults to 100. It takes this setting only in Full and Partial print, is
    ' fixed at 100 on screen, and is left unset for Data printing.
    i_Shade = go_Company.GetSetting(s_Section, "Form Relative Shade", "100")

    ' Get form printing option global flags
    Dim FormHelper As New RenbeTix.TaxForms.FormSupport.FormControlType
    With FormHelper
      .Surface = PArgs.Graphics
      .DataFont = mo_RpCtrl.BodyFont

      If mo_RpCtrl.IsDisplayed Then
        .PrintOption = TaxForms.FormSupport.PrintOption.Image
        .FormOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25, CInt(mo_RpCtrl.PageTop) - 25)
        .DataOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25, CInt(mo_RpCtrl.PageTop) - 25)
        .RelativeShade = 100
      Else

        ' Full applies both offsets, Partial only the form offset and Data only the data offset.
        ' All start 25 units up and left of the page margins, as on screen.
        Select Case mo_RpCtrl.FormOption
          Case RpFormOption.Full
            .PrintOption = TaxForms.FormSupport.PrintOption.Image
            .FormOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25 + i_Tab, CInt(mo_RpCtrl.PageTop) - 25 + i_Line)
            .DataOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25 + i_TabD, CInt(mo_RpCtrl.PageTop) - 25 + i_LineD)
            .RelativeShade = i_Shade

          Case RpFormOption.Partial
            .PrintOption = TaxForms.FormSupport.PrintOption.Outline
            .FormOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25 + i_Tab, CInt(mo_RpCtrl.PageTop) - 25 + i_Line)
            .RelativeShade = i_Shade

          Case RpFormOption.Data
            .PrintOption = TaxForms.FormSupport.PrintOption.Data
            .DataOffset = New Point(CInt(mo_RpCtrl.PageLeft) - 25 + i_TabD, CInt(mo_RpCtrl.PageTop) - 25 + i_LineD)
        End Select
      End If
    End With

    ' Auto Increment Page
    mo_RpCtrl.PageNumber += 1

    ' PageNumber is raised before this call, and HasMorePages stays true until it reaches
    ' TotalPages. Starting from 0 with TotalPages 3, the third call ends printing.
    TaxForms.GA_XmitForm.Print(FormHelper, doc, mo_RpCtrl.PageNumber, mo_RpCtrl.BodyFont)

    ' No More Pages ?
    If mo_RpCtrl.PageNumber >= mo_RpCtrl.TotalPages Then
      PArgs.HasMorePages = False
    Else
      PArgs.HasMorePages = True
    End If

  End Sub

#End Region

End Class
