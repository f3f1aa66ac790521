Imports System.Drawing.Printing
Imports RenbeTix.Support

''' <summary>
''' Invoices sent by e-mail: Generate loads the invoice go_RpController.IdItem names, SendEmail mails it to
''' the company's invoice recipients from the service bureau's sender address (the SMTP server is the
''' program's Email setting) and records one result line, and PrintPage lists the results
''' ("Email Invoice Results").
''' </summary>
Public Class clsRpInv_Email

    Private Structure ResultLine
        Public Invoice As String
        Public Address As String
        Public Status As String
    End Structure

    ''' <summary>
    ''' The invoice loaded by Generate and the results collected until Reset.
    ''' </summary>
    Private Shared mo_Inv As clsInv
    Private Shared mo_RpDataAL As New ArrayList

    Public Shared Sub Reset()
        mo_RpDataAL.Clear()
    End Sub

    Public Shared Sub Generate()
        mo_Inv = New clsInv(go_Company.Connection, go_RpController.IdItem)
    End Sub

    ''' <summary>
    ''' Mails the invoice loaded by Generate. The subject follows the company's subject choice (message,
    ''' date, number), the body holds the header file (when chosen), the invoice lines, the memo, the terms
    ''' and the deposit reminders of frmPayDp (when the company uses them).
    ''' </summary>
    Public Shared Sub SendEmail(ByVal ab_DisplayResults As Boolean)
        Dim lo_CoOptions As New clsCoInOptions(go_Company.Connection)
        Dim lo_DefOptSerBur As New clsDefOptSerBur(go_Program.Connection)
        Dim lo_RD As ResultLine
        Dim lo_MM As Web.Mail.MailMessage
        Dim lo_To As New ArrayList
        Dim ls_Date As String = Format(mo_Inv.InvoiceDate, go_Company.DateFormat)
        Dim ls_Num As String = mo_Inv.InvoiceNumber & mo_Inv.AddSuffix
        Dim ls_Body As New System.Text.StringBuilder
        Dim lo_Line As clsRpInv.ItemLine
        Dim li_Item As Integer

        If lo_CoOptions.IncCoEmail Then lo_To.Add(go_Company.GetSetting("Settings", "Email From Address", "").Trim)
        If lo_CoOptions.EMail1.Trim <> "" Then lo_To.Add(lo_CoOptions.EMail1.Trim)
        If lo_CoOptions.EMail2.Trim <> "" Then lo_To.Add(lo_CoOptions.EMail2.Trim)

        lo_RD.Invoice = ls_Num & " " & ls_Date
        lo_RD.Address = String.Join("; ", CType(lo_To.ToArray(GetType(String)), String()))

        If lo_To.Count = 0 Then
            lo_RD.Status = "Failed: No Recipient Address"
        ElseIf lo_DefOptSerBur.FromEMail.Trim = "" Then
            lo_RD.Status = "Failed: No 'From' Address"
        Else
            Try
                lo_MM = New Web.Mail.MailMessage
                lo_MM.From = lo_DefOptSerBur.FromEMail.Trim
                lo_MM.To = lo_RD.Address
                Select Case lo_CoOptions.ESubject
                    Case 1 : lo_MM.Subject = lo_CoOptions.ESubMsg
                    Case 2 : lo_MM.Subject = lo_CoOptions.ESubMsg & " " & ls_Date
                    Case 3 : lo_MM.Subject = lo_CoOptions.ESubMsg & " " & ls_Num
                    Case 5 : lo_MM.Subject = ls_Num & " " & ls_Date
                    Case Else : lo_MM.Subject = lo_CoOptions.ESubMsg & " " & ls_Num & " " & ls_Date
                End Select

                If lo_CoOptions.UseEHFile And lo_CoOptions.EHFile.Trim <> "" Then
                    ls_Body.Append(System.IO.File.ReadAllText(lo_CoOptions.EHFile)).Append(vbCrLf).Append(vbCrLf)
                End If
                ls_Body.Append(go_Company.Name).Append(vbCrLf)
                ls_Body.Append("Invoice No. ").Append(ls_Num).Append("   Date ").Append(ls_Date).Append(vbCrLf)
                ls_Body.Append("Period ").Append(Format(mo_Inv.InvBeginDate, go_Company.DateFormat)).Append(" - ") _
                    .Append(Format(mo_Inv.InvEndDate, go_Company.DateFormat)).Append(vbCrLf).Append(vbCrLf)
                For Each lo_Line In clsRpInv.GetInvLines(mo_Inv)
                    If lo_Line.SubTotal <> "" Then
                        ls_Body.Append("Sub Total: ").Append(lo_Line.SubTotal)
                    ElseIf lo_Line.Credit <> "" Then
                        ls_Body.Append("Credit: ").Append(lo_Line.Credit)
                    ElseIf lo_Line.Total <> "" Then
                        ls_Body.Append("Total: ").Append(lo_Line.Total)
                    Else
                        ls_Body.Append(lo_Line.Title)
                        If mo_Inv.ShowRateQtyCol Then ls_Body.Append("  ").Append(lo_Line.Qty).Append(" x ").Append(lo_Line.Rate)
                        ls_Body.Append("  ").Append(lo_Line.Amount)
                    End If
                    ls_Body.Append(vbCrLf)
                Next
                If mo_Inv.IncludeMemo And mo_Inv.InvMemo.Trim <> "" Then ls_Body.Append(vbCrLf).Append(mo_Inv.InvMemo).Append(vbCrLf)
                If mo_Inv.IncludeTerms And mo_Inv.InvTerms.Trim <> "" Then ls_Body.Append("Terms: ").Append(mo_Inv.InvTerms).Append(vbCrLf)
                If lo_CoOptions.UseDPD And go_PayDp IsNot Nothing Then
                    ls_Body.Append(vbCrLf).Append(lo_CoOptions.DPDNote).Append(vbCrLf)
                    For li_Item = 1 To 12
                        If CallByName(go_PayDp, "UsePayItem" & li_Item, CallType.Get) Then
                            ls_Body.Append(lo_CoOptions.DPDSymbol).Append(" ").Append(CallByName(go_PayDp, "PayItem" & li_Item, CallType.Get)).Append(vbCrLf)
                        End If
                    Next
                End If
                lo_MM.BodyFormat = Web.Mail.MailFormat.Text
                lo_MM.Body = ls_Body.ToString

                Web.Mail.SmtpMail.SmtpServer = go_Program.GetSetting("Email", "SMTP Server", "")
                Web.Mail.SmtpMail.Send(lo_MM)
                lo_RD.Status = "Sent OK"
            Catch lo_E As Exception
                lo_RD.Status = "Failed: " & lo_E.Message
            End Try
        End If

        mo_RpDataAL.Add(lo_RD)

        If ab_DisplayResults Then
            MessageBox.Show("Invoice: " & lo_RD.Invoice & vbCrLf & "Address: " & lo_RD.Address & vbCrLf & "Status: " & lo_RD.Status, _
                "Email Summary", MessageBoxButtons.OK, _
                IIf(lo_RD.Status = "Sent OK", MessageBoxIcon.Information, MessageBoxIcon.Error))
        End If
    End Sub

    ''' <summary>
    ''' Lists the results from go_RpController.PrintIndex on until the page bottom.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As PrintPageEventArgs)
        Dim lf_PrintFont As Font = go_RpController.BodyFont
        Dim lf_HeadingFont As Font = go_RpController.HeadingFont
        Dim lb_Brush As Brush = Brushes.Black
        Dim li_FontHgt As Integer = CInt(lf_PrintFont.GetHeight(PArgs.Graphics))
        Dim X(2) As Single
        Dim Y As Single
        Dim lo_RD As ResultLine

        X(0) = go_RpController.PageLeft
        X(1) = X(0) + 200
        X(2) = X(0) + 480

        go_RpController.PageNumber = go_RpController.PageNumber + 1
        If go_RpController.MeasurePages Then
            go_RpController.TotalPages = go_RpController.TotalPages + 1
            go_RpController.FirstIndex(go_RpController.TotalPages) = go_RpController.PrintIndex
        End If
        Y = clsRpInvCont.Heading(PArgs, go_Company.Name, go_RpController.Title, Format(Date.Now, go_Company.DateFormat)) + 10
        PArgs.Graphics.DrawString("Invoice", lf_HeadingFont, lb_Brush, X(0), Y)
        PArgs.Graphics.DrawString("Address", lf_HeadingFont, lb_Brush, X(1), Y)
        PArgs.Graphics.DrawString("Status", lf_HeadingFont, lb_Brush, X(2), Y)
        Y = Y + CSng(li_FontHgt * 1.5)

        PArgs.HasMorePages = False
        Do While go_RpController.PrintIndex <= mo_RpDataAL.Count - 1
            lo_RD = CType(mo_RpDataAL.Item(go_RpController.PrintIndex), ResultLine)
            PArgs.Graphics.DrawString(lo_RD.Invoice, lf_PrintFont, lb_Brush, X(0), Y)
            PArgs.Graphics.DrawString(lo_RD.Address, lf_PrintFont, lb_Brush, X(1), Y)
            PArgs.Graphics.DrawString(lo_RD.Status, lf_PrintFont, lb_Brush, X(2), Y)
            Y = Y + li_FontHgt
            go_RpController.PrintIndex = go_RpController.PrintIndex + 1
            If Y > go_RpController.PageBottom - 75 And go_RpController.PrintIndex <= mo_RpDataAL.Count - 1 Then
                PArgs.HasMorePages = True
                Exit Do
            End If
        Loop
    End Sub

End Class
