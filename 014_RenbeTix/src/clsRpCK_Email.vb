' Emails an HTML summary of one payroll, Form 1099 or payment item to its payee and keeps the
' outcome for a printed results report. Generate loads the current item from go_RpController into
' the shared mo_CkItem. SendEmail then finds the payee address, builds the body with PayrollBody,
' Form1099Body or PaymentBody, sends it through System.Web.Mail and appends a ResultLine to the
' shared mo_RpDataAL. Reset empties that list before a run, and PrintPage later walks it by
' go_RpController.PrintIndex, drawing one report page per call. Because mo_CkItem is shared, each
' item needs Generate before its SendEmail, and optional check numbers are saved and advanced only
' after a successful send.
Imports System.Drawing.Printing
Imports Sp00 = RenbeTix.Support.cEnumB
Imports Sp0 = RenbeTix.Support.cEnum
Imports Sp = RenbeTix.Support.StringMore

''' <summary>
''' Every member is Shared, so the loaded item and the result list live once per process and carry
''' over from one call to the next rather than belonging to an instance.
''' </summary>
Public Class clsRpCK_Email

#Region "Structures"

  ''' <summary>
  ''' Pairs the loaded object with its family. CkData is typed Object, and SendEmail casts it back
  ''' to clsPy, clsPa or clsPmt using the same Family value that Generate switched on, so the two
  ''' switches must stay in step.
  ''' </summary>
  Private Structure CkItem
    Public CkData As Object
    Public Family As Sp00.CkFamily
  End Structure

  ''' <summary>
  ''' One report row per SendEmail call. Status holds one of the fixed strings set in SendEmail, and
  ''' the results dialog compares it literally to "Sent OK", so that text must change in both places
  ''' together.
  ''' </summary>
  Private Structure ResultLine
    Public Payee As String
    Public Address As String
    Public Status As String
  End Structure

#End Region
#Region "Local Data"

  ''' <summary>
  ''' The item most recently loaded by Generate. Because it is shared, each Generate replaces it,
  ''' and SendEmail always works on the last item loaded.
  ''' </summary>
  Private Shared mo_CkItem As CkItem
  ''' <summary>
  ''' ResultLine values in the order SendEmail was called. Reset clears the list and PrintPage reads
  ''' it by go_RpController.PrintIndex. A ResultLine is a structure, so Add stores a boxed copy and
  ''' later changes to the local variable do not reach the list.
  ''' </summary>
  Private Shared mo_RpDataAL As New ArrayList

#End Region
#Region "Methods"

  ''' <summary>
  ''' Empties the result list so that PrintPage reports only the sends of the current batch; call it
  ''' before the first Generate of a run.
  ''' </summary>
  Public Shared Sub Reset()
    mo_RpDataAL.Clear()
  End Sub
  ''' <summary>
  ''' Builds the object for go_RpController.IdItem that matches go_RpController.ItemFamily and
  ''' stores it in mo_CkItem; Payment and EFTPS both use clsPmt. For any other family only Family
  ''' changes and CkData keeps the previous object, so SendEmail then matches no case and records a
  ''' missing payee address.
  ''' </summary>
  Public Shared Sub Generate()

    '  Get data for the payment summary
    mo_CkItem.Family = go_RpController.ItemFamily

    Select Case mo_CkItem.Family
      Case Sp00.CkFamily.Payroll
        Dim lo_Py As New clsPy(go_RpController.IdItem, True)
        mo_CkItem.CkData = lo_Py

      Case Sp00.CkFamily.Form1099
        Dim lo_Pa As New clsPa(go_RpController.IdItem, True)
        mo_CkItem.CkData = lo_Pa

      Case Sp00.CkFamily.Payment, Sp00.CkFamily.EFTPS
        Dim lo_Pmt As New clsPmt(go_RpController.IdItem, True)
        mo_CkItem.CkData = lo_Pmt

    End Select

  End Sub
  ''' <summary>
  ''' Sends the summary for the item loaded by Generate and appends its ResultLine; when
  ''' ab_DisplayResults is True it also shows the outcome in a message box. Missing addresses are
  ''' checked before any send, and exceptions raised while building or sending the message are
  ''' caught and turned into a Failed status instead of reaching the caller.
  ''' </summary>
  Public Shared Sub SendEmail(ByVal ab_DisplayResults As Boolean)

    '  Send the email

    Dim lb_AssignNumbers As Boolean
    Dim li_AuthType As Sp00.EmailAuthentication
    Dim li_Port As Integer
    Dim lo_CoDpo As clsCoDpo
    Dim lo_Em As clsEm
    Dim lo_MM As Web.Mail.MailMessage
    Dim lo_Pa As clsPa
    Dim lo_Pmt As clsPmt
    Dim lo_Py As clsPy
    Dim lo_Rc As clsRc
    Dim ls_From As String
    Dim ls_PW As String
    Dim ls_Temp As String
    Dim ls_UN As String
    ' Payee and Address are filled by the family switch below, and Status is set on every path
    ' (the two address checks, success, or either Catch) before the row is stored.
    Dim lo_RD As New ResultLine

    '  Get the check numbering option
    lb_AssignNumbers = CBool(go_Company.GetSetting("Summary Options", "Assign Numbers Email", "0"))

    '  Get payee address
    Select Case mo_CkItem.Family
      ' The same family switch appears three times in this method. Each case here sets the object
      ' variable that the matching case in the later switches reads, so adding a family means
      ' adding it to all three switches.
      Case Sp00.CkFamily.Payroll
        lo_Py = CType(mo_CkItem.CkData, clsPy)
        ' For payroll the address comes from the clsEm looked up by the item's IdEm, and the payee
        ' name uses the company name format.
        lo_Em = New clsEm(lo_Py.IdEm, False)
        lo_RD.Payee = lo_Em.Name.FormattedAs(go_Company.NameFormat)
        lo_RD.Address = lo_Em.EMailAddress

      Case Sp00.CkFamily.Form1099
        lo_Pa = CType(mo_CkItem.CkData, clsPa)
        ' For Form 1099 the payee is the clsRc found by the item's IdRc.
        lo_Rc = New clsRc(lo_Pa.IdRc)
        lo_RD.Payee = lo_Rc.Name.FormattedAs(go_Company.NameFormat)
        lo_RD.Address = lo_Rc.EMailAddress

      Case Sp00.CkFamily.Payment, Sp00.CkFamily.EFTPS
        lo_Pmt = CType(mo_CkItem.CkData, clsPmt)
        ' Payment and EFTPS items take both the payee name and the address from the clsCoDpo named
        ' by IdCoDpo.
        lo_CoDpo = New clsCoDpo(lo_Pmt.IdCoDpo)
        lo_RD.Payee = lo_CoDpo.Payee
        lo_RD.Address = lo_CoDpo.EmailAddress

    End Select

    ' With an empty default, an unset From address is caught by the check below rather than by the
    ' mail library.
    ls_From = go_Company.GetSetting("Settings", "Email From Address", "")

    ' Trim turns a blank, whitespace-only or unset address into an empty string, so no send is
    ' attempted and no check number is assigned or advanced for this item.
    If Trim(lo_RD.Address).Length = 0 Then
      lo_RD.Status = "Failed: No Payee Address"

    ElseIf ls_From.Length = 0 Then
      lo_RD.Status = "Failed: No 'From' Address"

    Else

      ' Everything from building the message to saving the check number runs inside this Try. If
      ' SaveCheckNumber throws after a successful send, "Sent OK" is replaced by a Failed status
      ' and MiscIntA stays where it was.
      Try

        '  Create the message
        lo_MM = New Web.Mail.MailMessage
        lo_MM.From = ls_From

        ' An Encoding setting of 0, or any value outside 1 to 4, leaves the MailMessage default
        ' body encoding. A non-numeric value throws in CInt and ends as "Failed: Unknown".
        Select Case CInt(go_Program.GetSetting("Email", "Encoding", 0))
          Case 0
          Case 1 : lo_MM.BodyEncoding = System.Text.Encoding.ASCII
          Case 2 : lo_MM.BodyEncoding = System.Text.Encoding.Unicode
          Case 3 : lo_MM.BodyEncoding = System.Text.Encoding.UTF7
          Case 4 : lo_MM.BodyEncoding = System.Text.Encoding.UTF8
        End Select

        ' Always HTML, because each of the three body builders returns a complete HTML document.
        lo_MM.BodyFormat = Web.Mail.MailFormat.Html

        ' Second pass over the family. It reuses the objects loaded by the first pass, so To is
        ' the same address that was checked above.
        Select Case mo_CkItem.Family
          Case Sp00.CkFamily.Payroll
            If lb_AssignNumbers Then
              ' The check number is written before the send is attempted, but it is saved only
              ' after a successful send, which is also when MiscIntA moves.
              lo_Py.CheckNumber = go_RpController.MiscIntA
            End If
            lo_MM.To = lo_Em.EMailAddress
            lo_MM.Subject = "Payroll Summary " & Format(lo_Py.PayDate, go_Company.DateFormat)
            lo_MM.Body = PayrollBody(lo_Py, lo_Em)

          Case Sp00.CkFamily.Form1099
            If lb_AssignNumbers Then
              lo_Pa.CheckNumber = go_RpController.MiscIntA
            End If
            lo_MM.To = lo_Rc.EMailAddress
            lo_MM.Subject = "Form 1099 Summary " & Format(lo_Pa.PayDate, go_Company.DateFormat)
            lo_MM.Body = Form1099Body(lo_Pa, lo_Rc)

          Case Sp00.CkFamily.Payment, Sp00.CkFamily.EFTPS
            If lb_AssignNumbers Then
              lo_Pmt.CheckNumber = go_RpController.MiscIntA
            End If
            lo_MM.To = lo_CoDpo.EmailAddress
            lo_MM.Subject = "Payment Summary " & Format(lo_Pmt.DateOfPayment, go_Company.DateFormat)
            lo_MM.Body = PaymentBody(lo_Pmt, lo_CoDpo)

        End Select

        '  Send the message
        li_Port = 25 ' only set if non standard port

        ' A non-numeric Port setting is ignored and 25 stays in effect.
        ls_Temp = go_Program.GetSetting("Email", "Port", "25")
        If IsNumeric(ls_Temp) Then
          li_Port = CInt(ls_Temp)
        End If
        ' Only a non-default port is written, as a CDO configuration field that System.Web.Mail
        ' passes on to the underlying CDO message. For example, "587" adds the field with the
        ' value "587", while "25" or "abc" adds nothing.
        If li_Port <> 25 Then
          lo_MM.Fields.Add("http://schemas.microsoft.com/cdo/configuration/smtpserverport", CStr(li_Port))
        End If

        ' The numeric setting is cast to the enum. When it is not Anonymous, its integer value is
        ' passed unchanged as the smtpauthenticate field.
        li_AuthType = CType(CInt(go_Program.GetSetting("Email", "Authentication", 0)), Sp00.EmailAuthentication)
        If li_AuthType <> Sp00.EmailAuthentication.Anonymous Then
          ls_UN = go_Program.GetSetting("Email", "User Name", "")
          ls_PW = go_Program.GetSetting("Email", "Password", "")
          ' The credential fields are added only when both the user name and the password are
          ' non-empty. If either is blank, the message goes out without any authentication fields
          ' even though a non-anonymous type is configured.
          If ls_UN <> "" And ls_PW <> "" Then
            lo_MM.Fields.Add("http://schemas.microsoft.com/cdo/configuration/smtpauthenticate", CStr(li_AuthType))
            lo_MM.Fields.Add("http://schemas.microsoft.com/cdo/configuration/sendusername", ls_UN)
            lo_MM.Fields.Add("http://schemas.microsoft.com/cdo/configuration/sendpassword", ls_PW)
          End If
        End If
        ' SmtpServer is a shared property of SmtpMail, so this value applies to every later send
        ' in the process, not only to this message.
        Web.Mail.SmtpMail.SmtpServer = go_Program.GetSetting("Email", "SMTP Server", "")
        ' Send throws when it fails, so the status and numbering steps below run only after Send
        ' returns normally.
        Web.Mail.SmtpMail.Send(lo_MM)

        ' This exact text is what the results dialog checks to choose the Information icon.
        lo_RD.Status = "Sent OK"

        ' Numbers advance only here, after a successful send. Example: with MiscIntA at 1001 and
        ' stepping up, if A succeeds, B fails and C succeeds, then A is saved with 1001 and C with
        ' 1002, and MiscIntA ends at 1003. B's number was written to its object but never saved.
        If lb_AssignNumbers Then
          Select Case mo_CkItem.Family
            Case Sp00.CkFamily.Payroll : lo_Py.SaveCheckNumber()
            Case Sp00.CkFamily.Form1099 : lo_Pa.SaveCheckNumber()
            Case Sp00.CkFamily.Payment, Sp00.CkFamily.EFTPS : lo_Pmt.SaveCheckNumber()
          End Select
          ' When BitCheck reports option 2 on CkAct.Options, numbers run downward (500, 499, ...);
          ' otherwise they run upward.
          If Support.cGen.BitCheck(go_RpController.CkAct.Options, 2) Then
            ' reversing - Stepping down
            go_RpController.MiscIntA -= 1
          Else
            ' stepping up
            go_RpController.MiscIntA += 1
          End If
        End If


      Catch lo_HE As Web.HttpException
        ' HttpException is how SmtpMail.Send reports a failed delivery. Its full text is shown
        ' only when go_Program.TechSupport is on.
        lo_RD.Status = "Failed: HTTP Exception"
        If go_Program.TechSupport Then MessageBox.Show(lo_HE.ToString)

      Catch lo_E As Exception
        ' Any other exception, from the body builders, a setting conversion or a save, is recorded
        ' without detail.
        lo_RD.Status = "Failed: Unknown"

      End Try

    End If

    ' The row is stored on every path, including the two early address failures, so the printed
    ' report has one line per SendEmail call.
    mo_RpDataAL.Add(lo_RD)

    ' The icon depends on the exact status text: "Sent OK" shows Information, and any Failed
    ' status shows Error.
    If ab_DisplayResults Then
      ls_Temp = "Payee: " & lo_RD.Payee & vbCrLf
      ls_Temp &= "Address: " & lo_RD.Address & vbCrLf
      ls_Temp &= "Status: " & lo_RD.Status

      If lo_RD.Status = "Sent OK" Then
        MessageBox.Show(ls_Temp, "Email Summary", MessageBoxButtons.OK, MessageBoxIcon.Information)
      Else
        MessageBox.Show(ls_Temp, "Email Summary", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End If
    End If

  End Sub
  ''' <summary>
  ''' Builds the payroll body as a series of separate full-width tables: company, employee with
  ''' identity items, optional period dates, optional jobs, income, taxes and deductions, payments,
  ''' optional leave, memo and note. Which optional sections appear is read from the company's
  ''' Summary Options settings on every call, and the row data comes from clsRpCK_SummaryData.
  ''' </summary>
  Private Shared Function PayrollBody(ByVal ao_Py As clsPy, ByVal ao_Em As clsEm) As String

    '  Build the body text for the email

    Dim li_EmLoop As Integer
    Dim lo_Memo As String
    Dim lb_HasData(3) As Boolean
    Dim lb_HasHours As Boolean
    Dim lb_IncludeUOL As Boolean
    Dim li_AddressLoop As Integer
    Dim li_EachLine As Integer
    Dim li_ItemLoop As Integer
    Dim ll_Dedlines As ArrayList
    Dim ll_IncLines As ArrayList
    Dim ll_LvLines As ArrayList
    Dim ll_JobLines As ArrayList
    Dim ll_PayLines As ArrayList
    Dim ls_C15 As String
    Dim ls_C2 As String
    Dim ls_C3 As String
    Dim ls_C4 As String
    Dim ls_C7 As String
    Dim ls_C8 As String
    Dim ls_C9 As String
    Dim ls_C15R As String
    Dim ls_C20 As String
    Dim ls_C20R As String
    Dim ls_C40 As String
    Dim ls_C50 As String
    Dim ls_Q As String
    ' A single double-quote character, used to wrap each HTML attribute value in the tag strings
    ' below.
    Dim ls_Break As String = """"
    Dim ls_Eol As String
    Dim ls_TR As String
    Dim ls_Data(8) As String

    Dim lo_DedLine As clsRpCK_SummaryData.DedLine
    Dim lo_IncLine As clsRpCK_SummaryData.IncLine
    Dim lo_JobLine As clsRpCK_SummaryData.JobLine
    Dim lo_LvLine As clsRpCK_SummaryData.LvLine
    Dim lo_PayLine As clsRpCK_SummaryData.PayLine

    ' This setting only adds a carriage return after each tag group so the markup source is easier
    ' to read. HTML treats it as whitespace, so the content is the same either way.
    If CBool(go_Program.GetSetting("Email", "HTML Formatting", "1")) Then
      ls_Eol = vbCr
    Else
      ls_Eol = ""
    End If

    ' Opening tag reused for every section table. Each section closes with </TABLE> before the
    ' next ls_TR, so sections are laid out independently of one another.
    ls_TR = "<TABLE BORDER=" & ls_Break & "1" & ls_Break & " CELLPADDING=" & ls_Break & "0" & ls_Break & " CELLSPACING=" & ls_Break & "0" & ls_Break & " STYLE=" & ls_Break & "border-collapse: collapse; border-width: 0" & ls_Break & " BORDERCOLOR=" & ls_Break & "#111111" & ls_Break & " WIDTH=" & ls_Break & "100%" & ls_Break & " ID=" & ls_Break & " AutoNumber1" & ls_Break & ">" & ls_Eol

    ' The cell openers differ only in WIDTH and, for ls_C4, ls_C40 and ls_C9, ALIGN=right for
    ' numbers. Expanded, ls_Q reads <TD WIDTH="50%" STYLE="border-style: none; border-width:
    ' medium">.
    ls_Q = "<TD WIDTH=" & ls_Break & "50%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ls_C15 = "<TD WIDTH=" & ls_Break & "20%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ls_C15R = "<TD WIDTH=" & ls_Break & "20%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ls_C20 = "<TD WIDTH=" & ls_Break & "30%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ls_C20R = "<TD WIDTH=" & ls_Break & "30%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ls_C2 = "<TD WIDTH=" & ls_Break & "40%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ls_C3 = "<TD WIDTH=" & ls_Break & "12%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ls_C4 = "<TD WIDTH=" & ls_Break & "12%" & ls_Break & " ALIGN=" & ls_Break & "right" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ls_C50 = "<TD WIDTH=" & ls_Break & "30%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ls_C40 = "<TD WIDTH=" & ls_Break & "15%" & ls_Break & " ALIGN=" & ls_Break & "right" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ls_C7 = "<TD WIDTH=" & ls_Break & "10%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ls_C8 = "<TD WIDTH=" & ls_Break & "20%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ls_C9 = "<TD WIDTH=" & ls_Break & "10%" & ls_Break & " ALIGN=" & ls_Break & "right" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"

    ' The With block holds the only StringBuilder; each .Append below adds to that buffer, and the
    ' result is taken from it at the end.
    With New System.Text.StringBuilder

      .Append("<HTML>" & ls_Eol)
      .Append("<HEAD><TITLE>Payroll Summary</TITLE></HEAD>" & ls_Eol)
      .Append("<BODY>" & ls_Eol)

      .Append(ls_TR)

      '  Company name and address
      .Append("<TR>" & ls_Eol)
      ' CleanUp escapes &, <, > and double quotes so that a company name containing them cannot
      ' break the markup.
      .Append(ls_Q & CleanUp(go_Company.Name) & "</TD>" & ls_Eol)
      .Append("</TR>" & ls_Eol)

      ' One row per company address line. GetUpperBound(0) is -1 for an empty array, so in that
      ' case the loop writes no rows.
      ls_Data = go_Company.Address.Lines
      For li_ItemLoop = 0 To ls_Data.GetUpperBound(0)
        .Append("<TR>" & ls_Eol)
        .Append(ls_Q & CleanUp(ls_Data(li_ItemLoop)) & "</TD>" & ls_Eol)
        .Append("</TR>" & ls_Eol)
      Next
      .Append("</TABLE>" & ls_Eol)
      .Append("<BR>" & ls_Eol)
      .Append(ls_TR)

      '  Employee name and payroll dates
      .Append("<TR>" & ls_Eol)
      .Append(ls_Q & "<B>" & CleanUp(ao_Em.Name.FormattedAs(go_Company.NameFormat)) & "<B></TD>" & ls_Eol)
      .Append(ls_C15 & "Pay Date:</TD>" & ls_Eol)
      .Append(ls_C15 & Format(ao_Py.PayDate, go_Company.DateFormat) & "</TD>" & ls_Eol)
      .Append("</TR>" & ls_Eol)
      ' li_AddressLoop indexes the address lines and li_EmLoop counts rows written; both go up by
      ' one on each pass.
      li_AddressLoop = 0
      li_EmLoop = 0
      ls_Data = ao_Em.Address.Lines

      ' Employee address, number, and dept.
      For li_EachLine = 0 To 2
        ' Clears the flags that record which identity item has already been placed, so each item
        ' appears at most once.
        lb_HasData(li_EachLine) = False
      Next

      'Whle there's address lines left or less than three lines
      Do While li_AddressLoop <= ls_Data.GetUpperBound(0) Or li_EmLoop < 3
        ' The loop writes max(address lines, 3) rows. Five address lines give five rows; one
        ' address line gives three rows, the last two with a blank address cell.
        .Append("<TR>" & ls_Eol)

        If li_AddressLoop <= ls_Data.GetUpperBound(0) Then
          .Append(ls_Q & "<B>" & CleanUp(ls_Data(li_AddressLoop)) & "<B></TD>" & ls_Eol)
        Else
          .Append(ls_Q & " </TD>" & ls_Eol)
        End If

        'Finds a place to put it:
        'Order of preference: SS#, #, FEIN, Dept.
        Dim lb_IsFilled As Boolean = False

        ' Each row places at most one identity item: the first enabled item not yet shown.
        ' lb_IsFilled stops the later checks once this row has one. Example: with only employee
        ' number and department enabled, row 0 shows the employee number, row 1 the department,
        ' and row 2 neither.
        If Not lb_HasData(0) Then
          If CBool(go_Company.GetSetting("Summary Options", "Payroll Include SSAN", "0")) Then

            .Append(ls_C15 & "Social Security:</TD>" & ls_Eol)
            .Append(ls_C15 & ao_Em.SSAN & "</TD>" & ls_Eol)
            lb_HasData(0) = True
            lb_IsFilled = True
          End If
        End If

        If Not lb_IsFilled Then
          If Not lb_HasData(1) Then
            If CBool(go_Company.GetSetting("Summary Options", "Payroll Include Em Number", "0")) Then
              .Append(ls_C15 & "Employee Number:</TD>" & ls_Eol)
              .Append(ls_C15 & ao_Em.EmNumber & "</TD>" & ls_Eol)
              lb_HasData(1) = True
              lb_IsFilled = True
            End If
          End If
        End If

        If Not lb_IsFilled Then
          If Not lb_HasData(2) Then
            If CBool(go_Company.GetSetting("Summary Options", "Payroll Include Co FEIN", "0")) Then
              .Append(ls_C15 & "Company FEIN:</TD>" & ls_Eol)
              ' The FEIN shown is the company's Federal EIN setting, not an employee value.
              .Append(ls_C15 & go_Company.GetSetting("Federal", "EIN", "") & "</TD>" & ls_Eol)
              lb_HasData(2) = True
              lb_IsFilled = True
            End If
          End If
        End If

        If Not lb_IsFilled Then
          If Not lb_HasData(3) Then
            If CBool(go_Company.GetSetting("Summary Options", "Payroll Include Department", "0")) Then
              .Append(ls_C15 & "Department:</TD>" & ls_Eol)
              ' The department title comes from the pay item's IdDp through clsCoJob.GetTitle.
              .Append(ls_C15 & CleanUp(clsCoJob.GetTitle(ao_Py.IdDp, Sp0.JobType.Department)) & "</TD>" & ls_Eol)
              lb_HasData(3) = True
              lb_IsFilled = True
            End If
          End If
        End If

        '   clear out everything
        .Append(ls_C15R & " </TD>" & ls_Eol)
        .Append("</TR>" & ls_Eol)
        li_AddressLoop += 1
        li_EmLoop += 1
      Loop
      .Append("</TABLE>" & ls_Eol)
      .Append("<BR>" & ls_Eol)

      ' The period table is opened only when at least one of the two dates is enabled, so no empty
      ' table is written.
      If CBool(go_Company.GetSetting("Summary Options", "Payroll Include Beginning", "0")) _
      Or CBool(go_Company.GetSetting("Summary Options", "Payroll Include Ending", "0")) Then
        .Append(ls_TR)
        If CBool(go_Company.GetSetting("Summary Options", "Payroll Include Beginning", "0")) Then
          .Append("<TR>" & ls_Eol)
          .Append(ls_C20 & "Period Beginning:<B></TD>" & ls_Eol)
          .Append(ls_C20R & Format(ao_Py.BeginDate, go_Company.DateFormat) & "</TD>" & ls_Eol)
          .Append(ls_C2 & " <B></TD>" & ls_Eol)
          .Append("</TR>" & ls_Eol)
        End If
        If CBool(go_Company.GetSetting("Summary Options", "Payroll Include Ending", "0")) Then
          .Append("<TR>" & ls_Eol)
          .Append(ls_C20 & "Period Ending:</TD>" & ls_Eol)
          .Append(ls_C20R & Format(ao_Py.EndDate, go_Company.DateFormat) & "</TD>" & ls_Eol)
          .Append(ls_C2 & " </TD>" & ls_Eol)
          .Append("</TR>" & ls_Eol)
        End If
        .Append("</TABLE>" & ls_Eol)
        .Append("<BR>" & ls_Eol)
      End If

      '  Job Table
      If ao_Py.PayByJob Then
        ' Job detail appears only when the pay item is paid by job and the Include Job option is
        ' on.
        If CBool(go_Company.GetSetting("Summary Options", "Payroll Include Job", "0")) Then

          .Append(ls_TR)
          .Append("<TR>" & ls_Eol)
          .Append(ls_C3 & "<B><U>Job Code</U></B></TD>" & ls_Eol)
          .Append(ls_C3 & "<B><U>Class</U></B></TD>" & ls_Eol)
          .Append(ls_C3 & "<B><U>Category</U></B></TD>" & ls_Eol)
          .Append(ls_C3 & "<B><U>Income</U></B></TD>" & ls_Eol)

          ' A non-blank HoursMap becomes the hours column heading and switches to hours, rate and
          ' amount columns. When it is blank, the amount moves to the first numeric column and two
          ' empty cells keep every row at seven cells.
          lo_Memo = Trim(ao_Py.HoursMap)
          lb_HasHours = lo_Memo <> ""

          If lb_HasHours Then
            .Append(ls_C4 & "<B><U>" & lo_Memo & "</U></B></TD>" & ls_Eol)
            .Append(ls_C4 & "<B><U>Rate</U></B></TD>" & ls_Eol)
            .Append(ls_C4 & "<B><U>Amount</U></B></TD>" & ls_Eol)

          Else
            .Append(ls_C4 & "<B><U>Amount</U></B></TD>" & ls_Eol)
            .Append(ls_C4 & "</TD>" & ls_Eol)
            .Append(ls_C4 & "</TD>" & ls_Eol)
          End If

          .Append("</TR>" & ls_Eol)
          ' Rows are written in the order GetPyJobLines returns them; an empty list leaves only
          ' the heading row.
          ll_JobLines = clsRpCK_SummaryData.GetPyJobLines(ao_Py)
          For li_ItemLoop = 0 To ll_JobLines.Count - 1
            lo_JobLine = CType(ll_JobLines.Item(li_ItemLoop), clsRpCK_SummaryData.JobLine)
            .Append("<TR>" & ls_Eol)
            .Append(ls_C3 & CleanUp(lo_JobLine.J1Abbreviation) & "</TD>" & ls_Eol)
            .Append(ls_C3 & CleanUp(lo_JobLine.J2Abbreviation) & "</TD>" & ls_Eol)
            .Append(ls_C3 & CleanUp(lo_JobLine.J3Abbreviation) & "</TD>" & ls_Eol)
            .Append(ls_C3 & CleanUp(lo_JobLine.IncomeAbbreviation) & "</TD>" & ls_Eol)

            If lb_HasHours Then
              .Append(ls_C4 & lo_JobLine.Hours & "</TD>" & ls_Eol)
              .Append(ls_C4 & lo_JobLine.Rate & "</TD>" & ls_Eol)
              .Append(ls_C4 & lo_JobLine.Amount & "</TD>" & ls_Eol)

            Else
              .Append(ls_C4 & lo_JobLine.Amount & "</TD>" & ls_Eol)
              .Append(ls_C4 & "</TD>" & ls_Eol)
              .Append(ls_C4 & "</TD>" & ls_Eol)
            End If

            .Append("</TR>" & ls_Eol)
          Next
          .Append("</TABLE>" & ls_Eol)
          .Append("<BR>" & ls_Eol)
        End If
      End If

      '  Income Table
      .Append(ls_TR)
      .Append("<TR>")
      .Append(ls_C50 & "<B><U>Income</U></B></TD>" & ls_Eol)

      ' The income table uses the same HoursMap switch: hours, rate, amount and year-to-date when
      ' it is set, otherwise amount and year-to-date followed by two empty cells, so both layouts
      ' fill the same number of columns.
      lo_Memo = ao_Py.HoursMap
      lb_HasHours = lo_Memo <> ""

      If lb_HasHours Then
        .Append(ls_C40 & "<B><U>" & ao_Py.HoursMap & "</U></B></TD>" & ls_Eol)
        .Append(ls_C40 & "<B><U>Rate</U></B></TD>" & ls_Eol)
        .Append(ls_C40 & "<B><U>Amount</U></B></TD>" & ls_Eol)
        .Append(ls_C40 & "<B><U>Year-to-Date</U></B></TD>" & ls_Eol)

      Else
        .Append(ls_C40 & "<B><U>Amount</U></B></TD>" & ls_Eol)
        .Append(ls_C40 & "<B><U>Year-to-Date</U></B></TD>" & ls_Eol)
        .Append(ls_C40 & "</TD>" & ls_Eol)
        .Append(ls_C40 & "</TD>" & ls_Eol)
      End If
      .Append("</TR>" & ls_Eol)
      ' Rows are written in the order GetIncLines returns them; the title is written without
      ' passing through CleanUp.
      ll_IncLines = clsRpCK_SummaryData.GetIncLines(ao_Py)

      For li_ItemLoop = 0 To ll_IncLines.Count - 1
        lo_IncLine = CType(ll_IncLines.Item(li_ItemLoop), clsRpCK_SummaryData.IncLine)
        .Append("<TR>" & ls_Eol)
        .Append(ls_C50 & lo_IncLine.Title & "</TD>" & ls_Eol)

        If lb_HasHours Then
          .Append(ls_C40 & lo_IncLine.Hours & "</TD>" & ls_Eol)
          .Append(ls_C40 & lo_IncLine.Rate & "</TD>" & ls_Eol)
          .Append(ls_C40 & lo_IncLine.Amount & "</TD>" & ls_Eol)
          .Append(ls_C40 & lo_IncLine.AmountYTD & "</TD>" & ls_Eol)

        Else
          .Append(ls_C40 & lo_IncLine.Amount & "</TD>" & ls_Eol)
          .Append(ls_C40 & lo_IncLine.AmountYTD & "</TD>" & ls_Eol)
          .Append(ls_C40 & "</TD>" & ls_Eol)
          .Append(ls_C40 & "</TD>" & ls_Eol)
        End If

        .Append(ls_C7 & " </TD>" & ls_Eol)
        .Append("</TR>" & ls_Eol)
      Next
      .Append("</TABLE>" & ls_Eol)
      .Append("<BR>" & ls_Eol)

      '  Deductions/Taxes table
      .Append(ls_TR)
      .Append("<TR>" & ls_Eol)
      .Append(ls_C50 & "<B><U>Taxes and Deductions</U></B></TD>" & ls_Eol)
      .Append(ls_C40 & "<B><U>Amount</U></B></TD>" & ls_Eol)
      .Append(ls_C40 & "<B><U>Year-to-Date</U></B></TD>" & ls_Eol)
      .Append("</TR>" & ls_Eol)
      ' Deduction rows fill amount and year-to-date and pad the remaining columns with blank
      ' cells, using the same cell openers as the income table.
      ll_Dedlines = clsRpCK_SummaryData.GetDedLines(ao_Py)

      For li_ItemLoop = 0 To ll_Dedlines.Count - 1
        lo_DedLine = CType(ll_Dedlines.Item(li_ItemLoop), clsRpCK_SummaryData.DedLine)
        .Append("<TR>" & ls_Eol)
        .Append(ls_C50 & lo_DedLine.Title & "</TD>" & ls_Eol)
        .Append(ls_C40 & lo_DedLine.Amount & "</TD>" & ls_Eol)
        .Append(ls_C40 & lo_DedLine.AmountYTD & "</TD>" & ls_Eol)
        .Append(ls_C40 & " </TD>" & ls_Eol)
        .Append(ls_C40 & " </TD>" & ls_Eol)
        .Append(ls_C7 & " </TD>" & ls_Eol)
        .Append("</TR>" & ls_Eol)
      Next
      .Append("</TABLE>" & ls_Eol)
      .Append("<BR>" & ls_Eol)

      '  Payments table
      .Append(ls_TR)
      .Append("<TR>" & ls_Eol)
      .Append(ls_C50 & "<B><U>Payment</U></B></TD>" & ls_Eol)
      .Append(ls_C40 & "<B><U>Number</U></B></TD>" & ls_Eol)
      .Append(ls_C40 & "<B><U>Amount</U></B></TD>" & ls_Eol)
      .Append("</TR>" & ls_Eol)
      ' Each payment row shows title, number and amount from GetPyPayLines.
      ll_PayLines = clsRpCK_SummaryData.GetPyPayLines(ao_Py)

      For li_ItemLoop = 0 To ll_PayLines.Count - 1
        lo_PayLine = CType(ll_PayLines.Item(li_ItemLoop), clsRpCK_SummaryData.PayLine)
        .Append("<TR>" & ls_Eol)
        .Append(ls_C50 & lo_PayLine.Title & "</TD>" & ls_Eol)
        .Append(ls_C40 & lo_PayLine.Number & "</TD>" & ls_Eol)
        .Append(ls_C40 & lo_PayLine.Amount & "</TD>" & ls_Eol)
        .Append(ls_C40 & " </TD>" & ls_Eol)
        .Append(ls_C40 & " </TD>" & ls_Eol)
        .Append(ls_C7 & " </TD>" & ls_Eol)
        .Append("</TR>" & ls_Eol)
      Next
      .Append("</TABLE>" & ls_Eol)
      .Append("<BR>" & ls_Eol)

      '  Leave Table
      If CBool(go_Company.GetSetting("Summary Options", "Payroll Include Leave", "1")) Then
        lb_IncludeUOL = CBool(go_Company.GetSetting("Summary Options", "Payroll Include Use-or-Lose", "0"))
        ll_LvLines = clsRpCK_SummaryData.GetLvLines(ao_Py)

        If ll_LvLines.Count > 0 Then
          .Append(ls_TR)
          .Append("<TR>" & ls_Eol)
          .Append(ls_C8 & "<B><U>Leave</U></B></TD>" & ls_Eol)
          .Append(ls_C9 & "<B><U>Beginning</U></B></TD>" & ls_Eol)
          .Append(ls_C9 & "<B><U>Earned</U></B></TD>" & ls_Eol)
          .Append(ls_C9 & "<B><U>YTD</U></B></TD>" & ls_Eol)
          .Append(ls_C9 & "<B><U>Used</U></B></TD>" & ls_Eol)
          .Append(ls_C9 & "<B><U>YTD</U></B></TD>" & ls_Eol)
          .Append(ls_C9 & "<B><U>Balance</U></B></TD>" & ls_Eol)

          ' Without Use-or-Lose, the eighth column keeps a blank heading and blank cells so that
          ' every row has the same width.
          If lb_IncludeUOL Then
            .Append(ls_C9 & "<B><U>Use/Lose</U></B></TD>" & ls_Eol)
          Else
            .Append(ls_C9 & "<B><U> </U></B></TD>" & ls_Eol)
          End If

          .Append("</TR>" & ls_Eol)

          For li_ItemLoop = 0 To ll_LvLines.Count - 1
            lo_LvLine = CType(ll_LvLines.Item(li_ItemLoop), clsRpCK_SummaryData.LvLine)
            .Append("<TR>" & ls_Eol)
            .Append(ls_C8 & lo_LvLine.Title & "</TD>" & ls_Eol)
            .Append(ls_C9 & lo_LvLine.Beginning & "</TD>" & ls_Eol)
            .Append(ls_C9 & lo_LvLine.Earned & "</TD>" & ls_Eol)
            .Append(ls_C9 & lo_LvLine.EarnedYTD & "</TD>" & ls_Eol)
            .Append(ls_C9 & lo_LvLine.Used & "</TD>" & ls_Eol)
            .Append(ls_C9 & lo_LvLine.UsedYTD & "</TD>" & ls_Eol)
            .Append(ls_C9 & lo_LvLine.Balance & "</TD>" & ls_Eol)

            If lb_IncludeUOL Then
              .Append(ls_C9 & lo_LvLine.UseOrLose & "</TD>" & ls_Eol)
            Else
              .Append(ls_C9 & " </TD>" & ls_Eol)
            End If

            .Append("</TR>" & ls_Eol)
          Next
          .Append("</TABLE>" & ls_Eol)
          .Append("<BR>" & ls_Eol)
        End If
      End If

      '  Payroll Memo 
      If CBool(go_Company.GetSetting("Summary Options", "Payroll Include Memo", "0")) Then
        ' Memo options: 1 is the fixed Payroll Memo Text, 2 the employee's CkMemo, and 3 the
        ' formatted begin and end dates joined by " - ". An empty result leaves the section out.
        Select Case CInt(go_Company.GetSetting("Check Options", "Payroll Memo Option", "0"))
          Case 0 : lo_Memo = ""
          Case 1 : lo_Memo = CStr(go_Company.GetSetting("Check Options", "Payroll Memo Text", ""))
          Case 2 : lo_Memo = ao_Em.CkMemo
          Case 3 : lo_Memo = Format(ao_Py.BeginDate, go_Company.DateFormat) _
                           & " - " & Format(ao_Py.EndDate, go_Company.DateFormat)
        End Select
        If lo_Memo.Length > 0 Then
          .Append(ls_TR)
          .Append("<TR>" & ls_Eol)
          .Append(ls_Q & "<B><U>Memo</U></B></TD>" & ls_Eol)
          .Append("</TR>" & ls_Eol)
          .Append("<TR>" & ls_Eol)
          .Append(ls_Q & CleanUp(lo_Memo) & "</TD>" & ls_Eol)
          .Append("</TR>" & ls_Eol)
          .Append("</TABLE>" & ls_Eol)
          .Append("<BR>" & ls_Eol)
        End If
      End If

      '  Payroll Message
      If CBool(go_Company.GetSetting("Summary Options", "Payroll Include Message", "0")) Then
        ' Message options: 1 uses clsRpCK_Check.GetMessage for the payroll family, 2 the
        ' employee's Notes, and 3 the text from clsRpCK_Check.GetTextFromFile.
        Select Case CInt(go_Company.GetSetting("Check Options", "Payroll Message Option", "0"))
          Case 0 : lo_Memo = ""
          Case 1 : lo_Memo = clsRpCK_Check.GetMessage(Sp00.CkFamily.Payroll, 0)
          Case 2 : lo_Memo = ao_Em.Notes
          Case 3 : lo_Memo = clsRpCK_Check.GetTextFromFile(Sp00.CkFamily.Payroll, 0, "")
        End Select
        If lo_Memo.Length > 0 Then
          ' Escaping must come before the line-break replacement, or the inserted <br> tags would
          ' themselves be escaped into visible text. Example: "A & B", CRLF, "C" becomes "A &amp;
          ' B<br>C".
          lo_Memo = CleanUp(lo_Memo).Replace(vbCrLf, "<br>")
          .Append(ls_TR)
          .Append("<TR>" & ls_Eol)
          .Append(ls_Q & "<B><U>Note</U></B></TD>" & ls_Eol)
          .Append("</TR>" & ls_Eol)
          .Append("<TR>" & ls_Eol)
          .Append(ls_Q & lo_Memo & "</TD>" & ls_Eol)
          .Append("</TR>" & ls_Eol)
          .Append("</TABLE>" & ls_Eol)
          .Append("<BR>" & ls_Eol)
        End If
      End If

      .Append("</BODY>" & ls_Eol)
      .Append("</HTML>" & ls_Eol)

      ' Assigning to the function name sets the return value from the finished buffer.
      PayrollBody = .ToString
    End With

  End Function
  ''' <summary>
  ''' Builds the Form 1099 body with the same section pattern as PayrollBody. It uses the clsRc
  ''' recipient in place of the employee, compensation lines in place of income, and tax lines in
  ''' place of deductions, and it has no leave section. Options are read from the Form 1099 keys of
  ''' Summary Options and Check Options.
  ''' </summary>
  Private Shared Function Form1099Body(ByVal ao_Pa As clsPa, ByVal ao_Rc As clsRc) As String

    '  Build the body text for the email

    Dim li_EmLoop As Integer
    Dim lo_Memo As String
    Dim lb_HasData(3) As Boolean
    Dim lb_HasHours As Boolean
    Dim li_AddressLoop As Integer
    Dim li_EachLine As Integer
    Dim li_ItemLoop As Integer
    Dim ll_CmpLines As ArrayList
    Dim ll_JobLines As ArrayList
    Dim ll_PayLines As ArrayList
    Dim ll_TaxLines As ArrayList
    Dim ls_C1 As String
    Dim ls_C15 As String
    Dim ls_C2 As String
    Dim ls_C8 As String
    Dim ls_C9 As String
    Dim ls_C10 As String
    Dim ls_C20 As String
    Dim ls_C20R As String
    Dim ls_C30 As String
    Dim ls_C30R As String
    Dim ls_Q As String
    Dim ls_Break As String = """"
    Dim ls_Eol As String
    Dim ls_TR As String
    Dim ls_Data(8) As String

    Dim lo_JobLine As clsRpCK_SummaryData.JobLine
    Dim lo_CmpLine As clsRpCK_SummaryData.CmpLine
    Dim lo_PayLine As clsRpCK_SummaryData.PayLine
    Dim lo_TaxLine As clsRpCK_SummaryData.TaxLine

    If CBool(go_Program.GetSetting("Email", "HTML Formatting", "1")) Then
      ls_Eol = vbCr
    Else
      ls_Eol = ""
    End If

    ls_TR = "<TABLE BORDER=" & ls_Break & "1" & ls_Break & " CELLPADDING=" & ls_Break & "0" & ls_Break & " CELLSPACING=" & ls_Break & "0" & ls_Break & " STYLE=" & ls_Break & "border-collapse: collapse; border-width: 0" & ls_Break & " BORDERCOLOR=" & ls_Break & "#111111" & ls_Break & " WIDTH=" & ls_Break & "100%" & ls_Break & " ID=" & ls_Break & " AutoNumber1" & ls_Break & ">" & ls_Eol

    ls_Q = "<TD WIDTH=" & ls_Break & "50%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ' The cell openers follow the payroll builder's pattern; here ls_C9 and ls_C30R are the
    ' right-aligned numeric cells.
    ls_C15 = "<TD WIDTH=" & ls_Break & "15%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ls_C1 = "<TD WIDTH=" & ls_Break & "20%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ls_C20 = "<TD WIDTH=" & ls_Break & "30%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ls_C20R = "<TD WIDTH=" & ls_Break & "30%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ls_C2 = "<TD WIDTH=" & ls_Break & "40%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"

    ' 20071112 20070830(E3)
    '  Prev amounts were too narow 
    ls_C8 = "<TD WIDTH=" & ls_Break & "12%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ls_C9 = "<TD WIDTH=" & ls_Break & "12%" & ls_Break & " ALIGN=" & ls_Break & "right" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ls_C30 = "<TD WIDTH=" & ls_Break & "30%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ls_C30R = "<TD WIDTH=" & ls_Break & "15%" & ls_Break & " ALIGN=" & ls_Break & "right" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ls_C10 = "<TD WIDTH=" & ls_Break & "10%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"

    With New System.Text.StringBuilder

      .Append("<HTML>" & ls_Eol)
      .Append("<HEAD><TITLE>Payroll Summary</TITLE><HEAD>" & ls_Eol)
      .Append("<BODY>" & ls_Eol)

      .Append(ls_TR)

      '  Company name and address
      .Append("<TR>" & ls_Eol)
      .Append(ls_Q & CleanUp(go_Company.Name) & "</TD>" & ls_Eol)
      .Append("</TR>" & ls_Eol)

      ' One row per company address line, as in the payroll body.
      ls_Data = go_Company.Address.Lines
      For li_ItemLoop = 0 To ls_Data.GetUpperBound(0)
        .Append("<TR>" & ls_Eol)
        .Append(ls_Q & CleanUp(ls_Data(li_ItemLoop)) & "</TD>" & ls_Eol)
        .Append("</TR>" & ls_Eol)
      Next
      .Append("</TABLE>" & ls_Eol)
      .Append("<BR>" & ls_Eol)
      .Append(ls_TR)

      '  Recipient name and payment dates
      .Append("<TR>" & ls_Eol)
      .Append(ls_Q & "<B>" & CleanUp(ao_Rc.Name.FormattedAs(go_Company.NameFormat)) & "<B></TD>" & ls_Eol)
      .Append(ls_C15 & "Pay Date:</TD>" & ls_Eol)
      .Append(ls_C15 & Format(ao_Pa.PayDate, go_Company.DateFormat) & "</TD>" & ls_Eol)
      .Append("</TR>" & ls_Eol)
      li_AddressLoop = 0
      li_EmLoop = 0
      ' The recipient's address lines feed the same row-filling loop as the payroll body.
      ls_Data = ao_Rc.Address.Lines

      ' Recipient address, numbers, and dept.
      For li_EachLine = 0 To 2
        lb_HasData(li_EachLine) = False
      Next

      'Whle there's address lines left or less than three lines
      Do While li_AddressLoop <= ls_Data.GetUpperBound(0) Or li_EmLoop < 3
        ' Same row rule as the payroll body: max(address lines, 3) rows, each holding at most one
        ' identity item.
        .Append("<TR>" & ls_Eol)

        If li_AddressLoop <= ls_Data.GetUpperBound(0) Then
          .Append(ls_Q & "<B>" & CleanUp(ls_Data(li_AddressLoop)) & "<B></TD>" & ls_Eol)
        Else
          .Append(ls_Q & " </TD>" & ls_Eol)
        End If

        Dim lb_IsFilled As Boolean = False

        'Finds a place to put it:
        'Order of preference: Federal EIN, SS#, Co FEIN, Dept.
        If Not lb_HasData(0) Then
          ' lb_HasData slots 0 to 3 stand for recipient Federal EIN, recipient SSAN, company FEIN
          ' and department, in that order.
          If CBool(go_Company.GetSetting("Summary Options", "Form 1099 Include Federal EIN", "0")) Then
            .Append(ls_C15 & "Federal EIN:</TD>" & ls_Eol)
            .Append(ls_C15 & ao_Rc.FederalEIN & "</TD>" & ls_Eol)
            lb_HasData(0) = True
            lb_IsFilled = True
          End If
        End If

        If Not lb_IsFilled Then
          If Not lb_HasData(1) Then
            If CBool(go_Company.GetSetting("Summary Options", "Form 1099 Include SSAN", "0")) Then
              .Append(ls_C15 & "Social Security:</TD>" & ls_Eol)
              .Append(ls_C15 & ao_Rc.SSAN & "</TD>" & ls_Eol)
              lb_HasData(1) = True
              lb_IsFilled = True
            End If
          End If
        End If

        If Not lb_IsFilled Then
          If Not lb_HasData(2) Then
            If CBool(go_Company.GetSetting("Summary Options", "Form 1099 Include Co FEIN", "0")) Then
              .Append(ls_C15 & "Company FEIN:</TD>" & ls_Eol)
              .Append(ls_C15 & CStr(go_Company.GetSetting("Federal", "EIN", "")) & "</TD>" & ls_Eol)
              lb_HasData(2) = True
              lb_IsFilled = True
            End If
          End If
        End If

        If Not lb_IsFilled Then
          If Not lb_HasData(3) Then
            If CBool(go_Company.GetSetting("Summary Options", "Form 1099 Include Department", "0")) Then
              .Append(ls_C15 & "Department:</TD>" & ls_Eol)
              ' The department comes from the payment item's IdDp through clsCoJob.GetTitle.
              .Append(ls_C15 & CleanUp(clsCoJob.GetTitle(ao_Pa.IdDp, Sp0.JobType.Department)) & "</TD>" & ls_Eol)
              lb_HasData(3) = True
              lb_IsFilled = True
            End If
          End If
        End If

        '   clear out everything
        .Append(ls_C1 & " </TD>" & ls_Eol)
        .Append("</TR>" & ls_Eol)
        li_AddressLoop += 1
        li_EmLoop += 1
      Loop
      .Append("</TABLE>" & ls_Eol)
      .Append("<BR>" & ls_Eol)

      ' The period table is opened only when at least one date option is on.
      If CBool(go_Company.GetSetting("Summary Options", "Form 1099 Include Beginning", "0")) _
      Or CBool(go_Company.GetSetting("Summary Options", "Form 1099 Include Ending", "0")) Then
        .Append(ls_TR)
        If CBool(go_Company.GetSetting("Summary Options", "Form 1099 Include Beginning", "0")) Then
          .Append("<TR>" & ls_Eol)
          .Append(ls_C20 & "Period Beginning:<B></TD>" & ls_Eol)
          .Append(ls_C20R & Format(ao_Pa.BeginDate, go_Company.DateFormat) & "</TD>" & ls_Eol)
          .Append(ls_C2 & " <B></TD>" & ls_Eol)
          .Append("</TR>" & ls_Eol)
        End If
        If CBool(go_Company.GetSetting("Summary Options", "Form 1099 Include Ending", "0")) Then
          .Append("<TR>" & ls_Eol)
          .Append(ls_C20 & "Period Ending:</TD>" & ls_Eol)
          .Append(ls_C20R & Format(ao_Pa.EndDate, go_Company.DateFormat) & "</TD>" & ls_Eol)
          .Append(ls_C2 & " </TD>" & ls_Eol)
          .Append("</TR>" & ls_Eol)
        End If
        .Append("</TABLE>" & ls_Eol)
        .Append("<BR>" & ls_Eol)
      End If

      '  Job Table
      If ao_Pa.PayByJob Then
        ' Job detail requires both PayByJob on the item and the Form 1099 Include Job option.
        If CBool(go_Company.GetSetting("Summary Options", "Form 1099 Include Job", "0")) Then
          .Append(ls_TR)
          .Append("<TR>" & ls_Eol)
          .Append(ls_C8 & "<B><U>Job Code</U></B></TD>" & ls_Eol)
          .Append(ls_C8 & "<B><U>Class</U></B></TD>" & ls_Eol)
          .Append(ls_C8 & "<B><U>Category</U></B></TD>" & ls_Eol)
          .Append(ls_C8 & "<B><U>Income</U></B></TD>" & ls_Eol)

          ' The trimmed HoursMap chooses between the hours layout and the amount-only layout, with
          ' two empty cells keeping seven cells per row.
          lo_Memo = Trim(ao_Pa.HoursMap)
          lb_HasHours = lo_Memo <> ""

          If lb_HasHours Then
            .Append(ls_C9 & "<B><U>" & lo_Memo & "</U></B></TD>" & ls_Eol)
            .Append(ls_C9 & "<B><U>Rate</U></B></TD>" & ls_Eol)
            .Append(ls_C9 & "<B><U>Amount</U></B></TD>" & ls_Eol)

          Else
            .Append(ls_C9 & "<B><U>Amount</U></B></TD>" & ls_Eol)
            .Append(ls_C9 & "</TD>" & ls_Eol)
            .Append(ls_C9 & "</TD>" & ls_Eol)
          End If

          .Append("</TR>" & ls_Eol)
          ' Job rows for the clsPa come from GetPaJobLines, in the order returned.
          ll_JobLines = clsRpCK_SummaryData.GetPaJobLines(ao_Pa)
          For li_ItemLoop = 0 To ll_JobLines.Count - 1
            lo_JobLine = CType(ll_JobLines.Item(li_ItemLoop), clsRpCK_SummaryData.JobLine)
            .Append("<TR>" & ls_Eol)
            .Append(ls_C8 & CleanUp(lo_JobLine.J1Abbreviation) & "</TD>" & ls_Eol)
            .Append(ls_C8 & CleanUp(lo_JobLine.J2Abbreviation) & "</TD>" & ls_Eol)
            .Append(ls_C8 & CleanUp(lo_JobLine.J3Abbreviation) & "</TD>" & ls_Eol)
            .Append(ls_C8 & CleanUp(lo_JobLine.IncomeAbbreviation) & "</TD>" & ls_Eol)

            If lb_HasHours Then
              .Append(ls_C9 & lo_JobLine.Hours & "</TD>" & ls_Eol)
              .Append(ls_C9 & lo_JobLine.Rate & "</TD>" & ls_Eol)
              .Append(ls_C9 & lo_JobLine.Amount & "</TD>" & ls_Eol)

            Else
              .Append(ls_C9 & lo_JobLine.Amount & "</TD>" & ls_Eol)
              .Append(ls_C9 & "</TD>" & ls_Eol)
              .Append(ls_C9 & "</TD>" & ls_Eol)
            End If

            .Append("</TR>" & ls_Eol)
          Next
          .Append("</TABLE>" & ls_Eol)
          .Append("<BR>" & ls_Eol)
        End If
      End If


      '  Compensation Table
      .Append(ls_TR)
      .Append("<TR>" & ls_Eol)
      .Append(ls_C30 & "<B><U>Compensation</U></B></TD>" & ls_Eol)

      ' The HoursMap switch again picks hours, rate, amount and year-to-date, or amount and
      ' year-to-date plus two empty cells.
      lo_Memo = ao_Pa.HoursMap
      lb_HasHours = lo_Memo <> ""

      If lb_HasHours Then
        .Append(ls_C30R & "<B><U>" & ao_Pa.HoursMap & "</U></B></TD>" & ls_Eol)
        .Append(ls_C30R & "<B><U>Rate</U></B></TD>" & ls_Eol)
        .Append(ls_C30R & "<B><U>Amount</U></B></TD>" & ls_Eol)
        .Append(ls_C30R & "<B><U>Year-to-Date</U></B></TD>" & ls_Eol)

      Else
        .Append(ls_C30R & "<B><U>Amount</U></B></TD>" & ls_Eol)
        .Append(ls_C30R & "<B><U>Year-to-Date</U></B></TD>" & ls_Eol)
        .Append(ls_C30R & "</TD>" & ls_Eol)
        .Append(ls_C30R & "</TD>" & ls_Eol)
      End If
      .Append("</TR>" & ls_Eol)
      ' Compensation rows come from GetCmpLines; titles are written without passing through
      ' CleanUp.
      ll_CmpLines = clsRpCK_SummaryData.GetCmpLines(ao_Pa)

      For li_ItemLoop = 0 To ll_CmpLines.Count - 1
        lo_CmpLine = CType(ll_CmpLines.Item(li_ItemLoop), clsRpCK_SummaryData.CmpLine)
        .Append("<TR>" & ls_Eol)
        .Append(ls_C30 & lo_CmpLine.Title & "</TD>" & ls_Eol)

        If lb_HasHours Then
          .Append(ls_C30R & lo_CmpLine.Hours & "</TD>" & ls_Eol)
          .Append(ls_C30R & lo_CmpLine.Rate & "</TD>" & ls_Eol)
          .Append(ls_C30R & lo_CmpLine.Amount & "</TD>" & ls_Eol)
          .Append(ls_C30R & lo_CmpLine.AmountYTD & "</TD>" & ls_Eol)

        Else
          .Append(ls_C30R & lo_CmpLine.Amount & "</TD>" & ls_Eol)
          .Append(ls_C30R & lo_CmpLine.AmountYTD & "</TD>" & ls_Eol)
          .Append(ls_C30R & "</TD>" & ls_Eol)
          .Append(ls_C30R & "</TD>" & ls_Eol)
        End If

        .Append(ls_C10 & " </TD>" & ls_Eol)
        .Append("</TR>" & ls_Eol)
      Next
      .Append("</TABLE>" & ls_Eol)
      .Append("<BR>" & ls_Eol)

      '  Deductions/Taxes table
      ll_TaxLines = clsRpCK_SummaryData.GetTaxLines(ao_Pa)
      ' The tax table, heading included, is written only when GetTaxLines returns two or more
      ' lines; with zero or one line the section is left out.
      If ll_TaxLines.Count > 1 Then
        .Append(ls_TR)
        .Append("<TR>" & ls_Eol)
        .Append(ls_C30 & "<B><U>Taxes and Deductions</U></B></TD>" & ls_Eol)
        .Append(ls_C30R & "<B><U>Amount</U></B></TD>" & ls_Eol)
        .Append(ls_C30R & "<B><U>Year-to-Date</U></B></TD>" & ls_Eol)
        .Append("</TR>" & ls_Eol)

        For li_ItemLoop = 0 To ll_TaxLines.Count - 1
          lo_TaxLine = CType(ll_TaxLines.Item(li_ItemLoop), clsRpCK_SummaryData.TaxLine)
          .Append("<TR>" & ls_Eol)
          .Append(ls_C30 & lo_TaxLine.Title & "</TD>" & ls_Eol)
          .Append(ls_C30R & lo_TaxLine.Amount & "</TD>" & ls_Eol)
          .Append(ls_C30R & lo_TaxLine.AmountYTD & "</TD>" & ls_Eol)
          .Append(ls_C30R & " </TD>" & ls_Eol)
          .Append(ls_C30R & " </TD>" & ls_Eol)
          .Append(ls_C10 & " </TD>" & ls_Eol)
          .Append("</TR>" & ls_Eol)
        Next
        .Append("</TABLE>" & ls_Eol)
        .Append("<BR>" & ls_Eol)
      End If

      '  Payments table
      .Append(ls_TR)
      .Append("<TR>" & ls_Eol)
      .Append(ls_C30 & "<B><U>Payment</U></B></TD>" & ls_Eol)
      .Append(ls_C30R & "<B><U>Number</U></B></TD>" & ls_Eol)
      .Append(ls_C30R & "<B><U>Amount</U></B></TD>" & ls_Eol)
      .Append("</TR>" & ls_Eol)
      ' Payment rows come from GetPaPayLines and use the same columns as the payroll payments
      ' table.
      ll_PayLines = clsRpCK_SummaryData.GetPaPayLines(ao_Pa)

      For li_ItemLoop = 0 To ll_PayLines.Count - 1
        lo_PayLine = CType(ll_PayLines.Item(li_ItemLoop), clsRpCK_SummaryData.PayLine)
        .Append("<TR>" & ls_Eol)
        .Append(ls_C30 & lo_PayLine.Title & "</TD>" & ls_Eol)
        .Append(ls_C30R & lo_PayLine.Number & "</TD>" & ls_Eol)
        .Append(ls_C30R & lo_PayLine.Amount & "</TD>" & ls_Eol)
        .Append(ls_C30R & " </TD>" & ls_Eol)
        .Append(ls_C30R & " </TD>" & ls_Eol)
        .Append(ls_C10 & " </TD>" & ls_Eol)
        .Append("</TR>" & ls_Eol)
      Next
      .Append("</TABLE>" & ls_Eol)
      .Append("<BR>" & ls_Eol)

      '  1099 Memo 
      If CBool(go_Company.GetSetting("Summary Options", "Form 1099 Include Memo", "0")) Then
        ' Same memo options as payroll, read from the Form 1099 keys, with the recipient's CkMemo
        ' used for option 2.
        Select Case CInt(go_Company.GetSetting("Check Options", "Form 1099 Memo Option", "0"))
          Case 0 : lo_Memo = ""
          Case 1 : lo_Memo = CStr(go_Company.GetSetting("Check Options", "Form 1099 Memo Text", ""))
          Case 2 : lo_Memo = ao_Rc.CkMemo
          Case 3 : lo_Memo = Format(ao_Pa.BeginDate, go_Company.DateFormat) _
                            & " - " & Format(ao_Pa.EndDate, go_Company.DateFormat)
        End Select
        If lo_Memo.Length > 0 Then
          .Append(ls_TR)
          .Append("<TR>" & ls_Eol)
          .Append(ls_Q & "<B><U>Memo</U></B></TD>" & ls_Eol)
          .Append("</TR>" & ls_Eol)
          .Append("<TR>" & ls_Eol)
          .Append(ls_Q & CleanUp(lo_Memo) & "</TD>" & ls_Eol)
          .Append("</TR>" & ls_Eol)
          .Append("</TABLE>" & ls_Eol)
          .Append("<BR>" & ls_Eol)
        End If
      End If

      '  1099 Message
      If CBool(go_Company.GetSetting("Summary Options", "Form 1099 Include Message", "0")) Then
        ' Same message options as payroll: GetMessage and GetTextFromFile with the Form 1099
        ' family, or the recipient's Notes.
        Select Case CInt(go_Company.GetSetting("Check Options", "Form 1099 Message Option", "0"))
          Case 0 : lo_Memo = ""
          Case 1 : lo_Memo = clsRpCK_Check.GetMessage(Sp00.CkFamily.Form1099, 0)
          Case 2 : lo_Memo = ao_Rc.Notes
          Case 3 : lo_Memo = clsRpCK_Check.GetTextFromFile(Sp00.CkFamily.Form1099, 0, "")
        End Select
        If lo_Memo.Length > 0 Then
          ' Escape first, then turn CRLF into <br>, so the break tags survive.
          lo_Memo = CleanUp(lo_Memo).Replace(vbCrLf, "<br>")
          .Append(ls_TR)
          .Append("<TR>" & ls_Eol)
          .Append(ls_Q & "<B><U>Note</U></B></TD>" & ls_Eol)
          .Append("</TR>" & ls_Eol)
          .Append("<TR>" & ls_Eol)
          .Append(ls_Q & lo_Memo & "</TD>" & ls_Eol)
          .Append("</TR>" & ls_Eol)
          .Append("</TABLE>" & ls_Eol)
          .Append("<BR>" & ls_Eol)
        End If
      End If

      .Append("</BODY>" & ls_Eol)
      .Append("</HTML>" & ls_Eol)

      Form1099Body = .ToString

    End With

  End Function
  ''' <summary>
  ''' Builds the body for Payment and EFTPS items from the clsPmt and its clsCoDpo payee: company,
  ''' payee, date with one reference line, a titled list of lines, a total, and optional memo and
  ''' note. It uses an explicit StringBuilder instead of a With block but the same ls_TR and
  ''' cell-string pattern as the other builders.
  ''' </summary>
  Private Shared Function PaymentBody(ByVal ao_Pmt As clsPmt, ByVal ao_CoDpo As clsCoDpo) As String

    Dim li_EachLine As Integer
    Dim lo_Line As clsPmtLine
    Dim ls_Amount As String
    Dim ls_C007 As String
    Dim ls_C008 As String
    Dim ls_C020 As String
    Dim ls_C030 As String
    Dim ls_C33 As String
    Dim ls_C40 As String
    Dim ls_C80 As String
    Dim ls_Q As String
    Dim ls_TR As String
    Dim ls_Data(8) As String
    Dim ls_Eol As String
    Dim ls_Break As String = """"

    Dim lo_SB As System.Text.StringBuilder

    If CBool(go_Program.GetSetting("Email", "HTML Formatting", "1")) Then
      ls_Eol = vbCr
    Else
      ls_Eol = ""
    End If

    ' Table level
    ls_TR = "<TABLE BORDER=" & ls_Break & "1" & ls_Break & " CELLPADDING=" & ls_Break & "0" & ls_Break & " CELLSPACING=" & ls_Break & "0" & ls_Break & " STYLE=" & ls_Break & "border-collapse: collapse; border-width: 0" & ls_Break & " BORDERCOLOR=" & ls_Break & "#111111" & ls_Break & " WIDTH=" & ls_Break & "100%" & ls_Break & " ID=" & ls_Break & " AutoNumber1" & ls_Break & ">" & ls_Eol

    ' Line level
    ls_Q = "<TD WIDTH=" & ls_Break & "50%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ls_C020 = "<TD WIDTH=" & ls_Break & "20%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ls_C80 = "<TD WIDTH=" & ls_Break & "80%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"

    ls_C33 = "<TD WIDTH=" & ls_Break & "33%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"

    ' Line-item rows use ls_C007, ls_C030, ls_C008 and ls_C40, whose widths add to 100% (3 + 30 +
    ' 15 + 52), giving an indented title. The header and total rows use ls_C33 in place of the
    ' first two (33 + 15 + 52 = 100).
    ls_C007 = "<TD WIDTH=" & ls_Break & "3%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ls_C030 = "<TD WIDTH=" & ls_Break & "30%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ls_C008 = "<TD WIDTH=" & ls_Break & "15%" & ls_Break & " ALIGN=" & ls_Break & "right" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"
    ls_C40 = "<TD WIDTH=" & ls_Break & "52%" & ls_Break & " STYLE=" & ls_Break & "border-style: none; border-width: medium" & ls_Break & ">"

    lo_SB = New System.Text.StringBuilder

    lo_SB.Append("<HTML>" & ls_Eol)
    lo_SB.Append("<HEAD><TITLE>Payroll Summary</TITLE><HEAD>" & ls_Eol)
    lo_SB.Append("<BODY>" & ls_Eol)

    lo_SB.Append(ls_TR)

    '  Company name and address
    lo_SB.Append("<TR>" & ls_Eol)
    lo_SB.Append(ls_Q & CleanUp(go_Company.Name) & "</TD>" & ls_Eol)
    lo_SB.Append("</TR>" & ls_Eol)

    ls_Data = go_Company.Address.Lines
    For li_EachLine = 0 To ls_Data.GetUpperBound(0)
      lo_SB.Append("<TR>" & ls_Eol)
      lo_SB.Append(ls_Q & CleanUp(ls_Data(li_EachLine)) & "</TD>" & ls_Eol)
      lo_SB.Append("</TR>" & ls_Eol)
    Next
    lo_SB.Append("</TABLE>" & ls_Eol)
    lo_SB.Append("<BR>" & ls_Eol)

    ' Payee name and address
    lo_SB.Append(ls_TR)
    lo_SB.Append("<TR>" & ls_Eol)
    lo_SB.Append(ls_Q & "<B>" & CleanUp(ao_CoDpo.Payee) & "<B></TD>" & ls_Eol)
    lo_SB.Append("</TR>" & ls_Eol)

    ' Payee address lines are written in bold, one row each; an empty line array writes no rows.
    ls_Data = ao_CoDpo.Address.Lines
    For li_EachLine = 0 To ls_Data.GetUpperBound(0)
      lo_SB.Append("<TR>" & ls_Eol)
      lo_SB.Append(ls_Q & "<B>" & CleanUp(ls_Data(li_EachLine)) & "</B></TD>" & ls_Eol)
      lo_SB.Append("</TR>" & ls_Eol)
    Next
    lo_SB.Append("</TABLE>" & ls_Eol)
    lo_SB.Append("<BR>" & ls_Eol)

    lo_SB.Append(ls_TR)

    '  Date and check items
    lo_SB.Append("<TR>" & ls_Eol)
    lo_SB.Append(ls_C020 & "Date: </TD>" & ls_Eol)
    lo_SB.Append(ls_C80 & Format(ao_Pmt.DateOfPayment, go_Company.DateFormat) & "</TD>" & ls_Eol)
    lo_SB.Append("</TR>" & ls_Eol)

    ' Exactly one reference row is written: the direct deposit account if DD is active, otherwise
    ' the EFTPS number if EFTPS is active, otherwise the check number.
    If ao_Pmt.DDIsActive Then
      lo_SB.Append("<TR>" & ls_Eol)
      lo_SB.Append(ls_C020 & "Direct Deposit Acct: </TD>" & ls_Eol)
      lo_SB.Append(ls_C80 & ao_CoDpo.DDAccount & "</TD>" & ls_Eol)
      lo_SB.Append("</TR>" & ls_Eol)
    ElseIf ao_Pmt.EFTPSIsActive Then
      lo_SB.Append("<TR>" & ls_Eol)
      lo_SB.Append(ls_C020 & "EFTPS Reference: </TD>" & ls_Eol)
      lo_SB.Append(ls_C80 & ao_Pmt.EFTPSNumber & "</TD>" & ls_Eol)
      lo_SB.Append("</TR>" & ls_Eol)
    Else
      ' CheckNumber -1 is shown as "None" and -2 shows the EFTPSNumber text; any other value, such
      ' as 1042, is shown as its digits.
      Select Case ao_Pmt.CheckNumber
        Case -1 : ls_Amount = "None"
        Case -2 : ls_Amount = ao_Pmt.EFTPSNumber
        Case Else : ls_Amount = CStr(ao_Pmt.CheckNumber)
      End Select
      lo_SB.Append("<TR>" & ls_Eol)
      lo_SB.Append(ls_C020 & "Check Number: </TD>" & ls_Eol)
      lo_SB.Append(ls_C80 & ls_Amount & "</TD>" & ls_Eol)
      lo_SB.Append("</TR>" & ls_Eol)
    End If
    lo_SB.Append("</TABLE>" & ls_Eol)
    lo_SB.Append("<BR>" & ls_Eol)

    '   Start of line items
    '  Add a header
    lo_SB.Append(ls_TR)
    lo_SB.Append("<TR>" & ls_Eol)
    lo_SB.Append(ls_C33 & ao_Pmt.Title & "</TD>" & ls_Eol)
    lo_SB.Append(ls_C008 & "</TD>" & ls_Eol)
    lo_SB.Append(ls_C40 & "</TD>" & ls_Eol)
    lo_SB.Append("</TR>" & ls_Eol)
    lo_SB.Append("</TABLE>" & ls_Eol)

    lo_SB.Append(ls_TR)
    ' A line is listed when its Amount is nonzero or ReportIfZero is set. Format "0.00" shows 12.5
    ' as "12.50" and a reported zero as "0.00".
    For Each lo_Line In ao_Pmt.LineAL
      If lo_Line.Amount <> 0 Or lo_Line.ReportIfZero Then
        lo_SB.Append("<TR>" & ls_Eol)
        lo_SB.Append(ls_C007 & "</TD>" & ls_Eol)
        lo_SB.Append(ls_C030 & lo_Line.Title & "</TD>" & ls_Eol)
        lo_SB.Append(ls_C008 & Format(lo_Line.Amount, "0.00") & "</TD>" & ls_Eol)
        lo_SB.Append(ls_C40 & "</TD>" & ls_Eol)
        lo_SB.Append("</TR>" & ls_Eol)
      End If
    Next
    lo_SB.Append("</TABLE>" & ls_Eol)
    '   End

    ' Add a footer
    lo_SB.Append(ls_TR)
    lo_SB.Append("<TR>" & ls_Eol)
    lo_SB.Append(ls_C33 & "Total</TD>" & ls_Eol)
    ' The total shows PaymentAmount itself rather than a sum of the listed lines, so hidden zero
    ' lines do not change it.
    lo_SB.Append(ls_C008 & Format(ao_Pmt.PaymentAmount, "0.00") & "</TD>" & ls_Eol)
    lo_SB.Append(ls_C40 & "</TD>" & ls_Eol)
    lo_SB.Append("</TR>" & ls_Eol)
    lo_SB.Append("</TABLE>" & ls_Eol)
    lo_SB.Append("<BR>" & ls_Eol)


    '-- Payment memo 
    If CBool(go_Company.GetSetting("Summary Options", "Payment Include Memo", "0")) Then

      ' Memo options: 1 is the payee's CheckMemo, 2 the company Federal EIN, and 3 and 4 the
      ' account text from clsCoState.GetAccountUI for CheckMemoUI and CheckMemoWH. An empty result
      ' leaves the section out.
      Select Case ao_CoDpo.CheckMemoOption

        Case 0 : ls_Amount = ""
        Case 1 : ls_Amount = ao_CoDpo.CheckMemo
        Case 2 : ls_Amount = CStr(go_Company.GetSetting("Federal", "EIN", ""))
        Case 3 : ls_Amount = clsCoState.GetAccountUI(ao_CoDpo.CheckMemoUI)
        Case 4 : ls_Amount = clsCoState.GetAccountUI(ao_CoDpo.CheckMemoWH)

      End Select

      If ls_Amount.Length > 0 Then
        lo_SB.Append(ls_TR)
        lo_SB.Append("<TR>" & ls_Eol)
        lo_SB.Append(ls_C020 & "Memo: </TD>" & ls_Eol)
        lo_SB.Append(ls_C80 & CleanUp(ls_Amount) & "</TD>" & ls_Eol)
        lo_SB.Append("</TR>" & ls_Eol)
        lo_SB.Append("</TABLE>" & ls_Eol)
        lo_SB.Append("<BR>" & ls_Eol)
      End If

    End If

    '-- Payment message
    If CBool(go_Company.GetSetting("Summary Options", "Payment Include Message", "0")) Then

      ' Message option 1 picks the EFTPS message when the payee's TaxDed is Taxes and the Payment
      ' message otherwise, both keyed by the payee Id. Option 2 reads the payee's MsgFile.
      Select Case ao_CoDpo.MsgOption

        Case 0 : ls_Amount = ""
        Case 1
          If ao_CoDpo.TaxDed = Sp0.TaxDed.Taxes Then
            ls_Amount = clsRpCK_Check.GetMessage(Sp00.CkFamily.EFTPS, ao_CoDpo.Id)
          Else
            ls_Amount = clsRpCK_Check.GetMessage(Sp00.CkFamily.Payment, ao_CoDpo.Id)
          End If
        Case 2 : ls_Amount = clsRpCK_Check.GetTextFromFile(Sp00.CkFamily.Payment, ao_CoDpo.Id, ao_CoDpo.MsgFile)

      End Select

      If ls_Amount.Length > 0 Then
        ' Escaped before CRLF becomes <br>, as in the other builders.
        ls_Amount = CleanUp(ls_Amount).Replace(vbCrLf, "<br>")
        lo_SB.Append(ls_TR)
        lo_SB.Append("<TR>" & ls_Eol)
        lo_SB.Append(ls_Q & "<B><U>Note</U></B></TD>" & ls_Eol)
        lo_SB.Append("</TR>" & ls_Eol)
        lo_SB.Append("<TR>" & ls_Eol)
        lo_SB.Append(ls_Q & ls_Amount & "</TD>" & ls_Eol)
        lo_SB.Append("</TR>" & ls_Eol)
        lo_SB.Append("</TABLE>" & ls_Eol)
        lo_SB.Append("<BR>" & ls_Eol)
      End If
    End If

    '-- Done
    lo_SB.Append("</BODY>" & ls_Eol)
    lo_SB.Append("</HTML>" & ls_Eol)

    PaymentBody = lo_SB.ToString

  End Function
  ''' <summary>
  ''' Escapes the four HTML-special characters. &amp; must be replaced first so the &amp; inside
  ''' entities added by the later replacements is not escaped again. Example: A &amp; "B" &lt;C&gt;
  ''' becomes A &amp;amp; &amp;quot;B&amp;quot; &amp;lt;C&amp;gt;.
  ''' </summary>
  Private Shared Function CleanUp(ByVal as_Data As String) As String
    as_Data = as_Data.Replace("&", "&amp;")
    as_Data = as_Data.Replace("<", "&lt;")
    as_Data = as_Data.Replace(">", "&gt;")
    as_Data = as_Data.Replace(Chr(34), "&quot;")
    Return as_Data
  End Function
  ''' <summary>
  ''' Draws one page of the results report from mo_RpDataAL, starting at go_RpController.PrintIndex,
  ''' and sets HasMorePages to ask the print framework for another call. The controller keeps the
  ''' page count and, in MeasurePages mode, records each page's starting index so a later printing
  ''' pass can stop after ToPage.
  ''' </summary>
  Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)

    '  Format and print a page of the report

    Dim li_FontHt As Integer
    Dim lo_FontBody As Font
    Dim lo_FontBrush As Brush
    Dim lo_FontHead As Font
    Dim lo_Pen As Pen
    Dim lf_Left(2) As Single
    Dim lf_Scale As Single
    Dim lf_Top As Single
    Dim ls_Item As String
    Dim lo_Line As ResultLine

    '  Setup
    lo_FontHead = go_RpController.HeadingFont
    lo_FontBody = go_RpController.BodyFont
    lo_FontBrush = New SolidBrush(Color.Black)
    lo_Pen = New Pen(Color.Black)

    ' Get fontheight
    li_FontHt = CInt(lo_FontBody.GetHeight(PArgs.Graphics))

    '  Page scaling
    ' initial adjustment of scale is based on 750 
    lf_Scale = go_RpController.PageWidth / 750
    ' The scale is capped at 1, so wide pages keep 250-unit columns and narrow pages shrink them.
    ' Example: PageWidth 600 gives 0.8 and columns at PageLeft, +200 and +400; PageWidth 900 gives
    ' 1, with +250 and +500.
    If lf_Scale > 1 Then
      lf_Scale = 1
    End If
    lf_Left(0) = go_RpController.PageLeft
    lf_Left(1) = lf_Left(0) + (250 * lf_Scale)
    lf_Left(2) = lf_Left(1) + (250 * lf_Scale)

    '  Print the heading
    If go_RpController.PrintIndex <= (mo_RpDataAL.Count - 1) Then
      ' The heading and page bookkeeping run only while rows remain, so a call made after the last
      ' row draws nothing and requests no further page.
      go_RpController.PageNumber += 1
      If go_RpController.MeasurePages Then
        go_RpController.TotalPages += 1
        ' In measuring mode, the controller's indexer stores the PrintIndex at which this page
        ' begins, keyed by the new page number.
        go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
      End If
      lf_Top = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, Format(Date.Now, ""))

      ' Leave a blank line
      lf_Top += 10

      ' Column headings sit at the three scaled left positions used by the data rows below.
      PArgs.Graphics.DrawString("Payee", lo_FontHead, lo_FontBrush, lf_Left(0), lf_Top)
      PArgs.Graphics.DrawString("Email Address", lo_FontHead, lo_FontBrush, lf_Left(1), lf_Top)
      PArgs.Graphics.DrawString("Status", lo_FontHead, lo_FontBrush, lf_Left(2), lf_Top)
      ' The headings take one and a half body-font rows before the first data row.
      lf_Top += li_FontHt * 1.5
    End If

    '  Print the data
    PArgs.HasMorePages = False

    ' PrintIndex is kept on the controller, so each call resumes at the first row not yet drawn.
    Do While go_RpController.PrintIndex <= (mo_RpDataAL.Count - 1)
      lo_Line = CType(mo_RpDataAL.Item(go_RpController.PrintIndex), ResultLine)

      ls_Item = lo_Line.Payee
      PArgs.Graphics.DrawString(ls_Item, lo_FontBody, lo_FontBrush, lf_Left(0), lf_Top)

      ls_Item = lo_Line.Address
      PArgs.Graphics.DrawString(ls_Item, lo_FontBody, lo_FontBrush, lf_Left(1), lf_Top)

      ls_Item = lo_Line.Status
      PArgs.Graphics.DrawString(ls_Item, lo_FontBody, lo_FontBrush, lf_Left(2), lf_Top)
      lf_Top += li_FontHt
      go_RpController.PrintIndex += 1

      ' A page ends once the next row's top passes 75 units above PageBottom. The check runs after
      ' a row is drawn, so each page that starts with rows remaining draws at least one.
      If lf_Top > go_RpController.PageBottom - 75 Then
        If Not go_RpController.MeasurePages Then
          ' When printing for real, the stored index for ToPage marks where the last wanted page
          ' began. Once a page ends past that index, no further page is requested even if rows
          ' remain.
          If go_RpController.PrintIndex > go_RpController(go_RpController.ToPage) Then
            PArgs.HasMorePages = False
            Exit Do
          End If
        End If
        ' Otherwise another call is requested, and it continues at the current PrintIndex.
        PArgs.HasMorePages = True
        Exit Do
      End If
    Loop
    ' Only the brush and pen created in this method are disposed; the fonts come from
    ' go_RpController and are left to it.
    lo_FontBrush.Dispose()
    lo_Pen.Dispose()
  End Sub

#End Region

End Class
