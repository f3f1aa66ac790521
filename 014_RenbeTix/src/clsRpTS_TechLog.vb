Option Explicit On

Imports System.Web.Mail
Imports System.Drawing.Printing
Imports System.Text
Imports RenbeTix.Support

''' <summary>
''' Generate fills the shared line list that both PrintPage and SendEmail read, so it has to run
''' before either of them.
''' </summary>
Public Class clsRpTS_TechLog
  '  Generates &Print a summary of tech support log.
  Private Shared mo_RpDataAL As ArrayList
  '*********************************************
  '  Reads values into report data ArrayList. 
  '*********************************************
  Public Shared Sub Generate()
    mo_RpDataAL = clsSpLog.GetData()
  End Sub
  '*********************************************
  '  Produces 1 page of a multi page report.
  '*********************************************
  Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)

    ' Current line height.
    Dim fl_LineH As Integer

    ' Heading & body font.
    Dim fo_HeadFont As Font
    Dim fo_BodyFont As Font

    ' Brushes.
    Dim fo_Brush As Brush
    Dim fo_Pen As Pen

    ' Define column positions.
    Dim fla_CX(8) As Single

    Dim fl_Y As Single
    Dim fs_Text As String

    If Not go_RpController.PermissionOK Then
      ' No permission to view this report.
      fl_Y = clsRpSupport.Heading(PArgs, go_RpController, _
        go_Company.Name, go_RpController.Title, go_RpController.DateString)
      clsRpSupport.NoPermission(PArgs, fl_Y)
    Else

      ' Link to heading & body font.
      fo_HeadFont = go_RpController.HeadingFont
      fo_BodyFont = go_RpController.BodyFont

      ' Compute brushes.
      fo_Brush = New SolidBrush(Color.Black)
      fo_Pen = New Pen(Color.Black)

      ' Compute line height.
      fl_LineH = CType(fo_BodyFont.GetHeight(PArgs.Graphics), Int32)

      fla_CX(0) = go_RpController.PageLeft

      ' See if there is new page.
      If go_RpController.PrintIndex <= mo_RpDataAL.Count - 1 Then

        ' Page is greater than one, update page counters.
        go_RpController.PageNumber += 1
        ' In the measuring pass, the index of each page's first line is stored under its page
        ' number. The printing pass reads these entries to know where to stop.
        If go_RpController.MeasurePages Then
          go_RpController.TotalPages += 1
          go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
        End If

        ' Print heading.
        fl_Y = clsRpSupport.Heading(PArgs, go_RpController, _
          go_Company.Name, go_RpController.Title, go_RpController.DateString)

        ' The gap below the heading is 10 units plus a third of a line. For example, a 15-unit
        ' line gives 10 + 5 = 15.
        fl_Y += 5 * 2
        fl_Y += fl_LineH / 3

      End If

      ' The page counts as the last one unless it fills up below.
      PArgs.HasMorePages = False

      '---------------------------------
      ' Do while page is not complete.
      '---------------------------------
      Do While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1


        '-----------------------------------------------
        ' Print line, and increment/test current line.
        '-----------------------------------------------
        fs_Text = CType(mo_RpDataAL(go_RpController.PrintIndex), String)

        PArgs.Graphics.DrawString(fs_Text, fo_BodyFont, fo_Brush, _
          fla_CX(0), fl_Y)
        fl_Y += fl_LineH
        ' The index moves on before the end-of-page test, so the next page starts at the following
        ' line.
        go_RpController.PrintIndex += 1

        ' See if at end of page.
        If fl_Y > go_RpController.PageBottom - 5 * 15 Then
          ' At end of page.

          ' See if just measuring.
          If Not go_RpController.MeasurePages Then
            ' This is printing report & we have found all pages.
            If go_RpController.PrintIndex > go_RpController(go_RpController.ToPage) Then
              PArgs.HasMorePages = False
              Exit Do
            End If
          End If

          ' Get here, we need to prepare for next page.
          PArgs.HasMorePages = True
          Exit Do

        End If

      Loop

      fo_Brush.Dispose()
      fo_Pen.Dispose()

    End If

  End Sub
  ''' <summary>
  ''' This sends the generated lines as plain text. Every failure is caught and only shown in a
  ''' message box, never rethrown.
  ''' </summary>
  Public Shared Sub SendEmail()
    ' ************************************************************************
    '   DESC: Email tech support log to support.
    ' ************************************************************************

    Dim li_Line As Integer
    Dim le_Auth As cEnumB.EmailAuthentication

    ' Create an email message object
    Dim lo_Message As MailMessage


    ' Mail header fields.
    Dim ls_From As String

    ' Default server & port 
    Dim ls_Server As String
    Dim li_SMTPPort As Integer

    ' Default Authentication, User name & pwd.
    Dim ls_UserName As String
    Dim ls_Password As String

    Dim ls_Msg As String

    Try
      '--------------------------
      ' mail header fields.
      '--------------------------

      ' From Address
      ls_From = go_Company.GetSetting("Settings", "Email From Address", "")
      ' A blank or all-space setting falls back to the fixed sender address.
      If ls_From.Trim = "" Then
        ls_From = "N06@vendor.example"
      End If

      ' Create email obj.
      lo_Message = New MailMessage()

      ' Set header.
      lo_Message.From = ls_From
      '--------------------------
      ' mail body.
      '--------------------------
      ' Get level of mail body encoding.
      Select Case CType(go_Program.GetSetting("Email", _
          "Encoding", CStr(0)), Integer)
        Case 0 ' Default
          ' No action.

        Case 1 ' ASCII
          lo_Message.BodyEncoding = Encoding.ASCII

        Case 2 ' Unicode
          lo_Message.BodyEncoding = Encoding.Unicode

        Case 3 ' UTF7
          lo_Message.BodyEncoding = Encoding.UTF7

        Case 4 ' UTF8
          lo_Message.BodyEncoding = Encoding.UTF8

      End Select


      ' Body format.
      lo_Message.BodyFormat = MailFormat.Text

      '----------------------------
      ' Set email specific fields
      '----------------------------

      ' To address
      lo_Message.To = "testlogs@vendor.example"

      ' Subject.
      lo_Message.Subject = "Tech Support Log"

      ' Body & seriouisly it's text as far as we are concerned here.
      For li_Line = 0 To mo_RpDataAL.Count - 1
        ' Each line ends with CrLf, the last one included.
        lo_Message.Body += CType(mo_RpDataAL(li_Line), String) & ControlChars.CrLf
      Next

      '------------------------------
      ' Get port & set if not 25.
      ' Set up mail server.
      '
      li_SMTPPort = 25
      ' ls_Server holds the port text here for a short time. A non-numeric value leaves the port
      ' at 25.
      ls_Server = go_Program.GetSetting("Email", "Port", "25")
      If IsNumeric(ls_Server) Then
        li_SMTPPort = CType(ls_Server, Int32)
      End If

      ' The CDO port field is added only for a port other than 25.
      If li_SMTPPort <> 25 Then
        lo_Message.Fields.Add("http://schemas.microsoft.com/cdo/configuration/smtpserverport", CStr(li_SMTPPort))
      End If

      ' The number from the setting is cast to the enum, and that same number is sent as the
      ' smtpauthenticate value.
      le_Auth = CType(go_Program.GetSetting("Email", _
        "Authentication", CStr(0)), cEnumB.EmailAuthentication)


      If Not le_Auth = cEnumB.EmailAuthentication.None Then

        ls_UserName = go_Program.GetSetting("Email", _
          "User Name", "")
        ls_Password = go_Program.GetSetting("Email", _
          "Password", "")

        ' Credentials are added only when both the name and the password are non-empty. Otherwise
        ' the mail goes out without authentication even if authentication is configured.
        If Not ls_UserName = "" And Not ls_Password = "" Then
          lo_Message.Fields.Add("http://schemas.microsoft.com/cdo/configuration/smtpauthenticate", CStr(le_Auth))

          lo_Message.Fields.Add("http://schemas.microsoft.com/cdo/configuration/sendusername", ls_UserName)
          lo_Message.Fields.Add("http://schemas.microsoft.com/cdo/configuration/sendpassword", ls_Password)
        End If

      End If

      '--------------------------
      ' Send E-mail message.
      '--------------------------

      ' Set email server.
      SmtpMail.SmtpServer = go_Program.GetSetting("Email", "SMTP Server", "")

      ' Send it.
      SmtpMail.Send(lo_Message)
      ls_Msg = "Sent OK"

    Catch ex As System.Web.HttpException
      ls_Msg = "Failed: HTTP Exception"

    Catch ex As Exception
      ls_Msg = "Failed: Unknown"

    End Try

    MessageBox.Show(ls_Msg, "Email Tech Log", MessageBoxButtons.OK, MessageBoxIcon.Information)

  End Sub

End Class
