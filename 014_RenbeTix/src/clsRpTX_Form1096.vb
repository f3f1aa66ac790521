''' <summary>
''' Builds and prints a Form 1096 summary of the company's 1099 forms. Generate must run first: it
''' checks permission, reads filer details from company settings, then walks the primary 1099 list
''' for the chosen form type, counting forms and adding up qualifying box amounts and federal tax
''' withheld into the shared mu_RpData. PrintPage reads only that shared structure and the report
''' controller. It either prints a labelled listing (when displayed or reconciling) or places the
''' values at fixed offsets on a printed form. Both use go_RpController.PermissionOK, so a denied
''' Generate leaves PrintPage printing only a no-permission notice.
''' </summary>
Public Class clsRpTX_Form1096

    ''' <summary>
    ''' Holds one Form 1096 worth of filer details and totals. It is filled by Generate and read by
    ''' PrintPage.
    ''' </summary>
    Private Structure RpDataType
        Dim Name As String
        Dim Address As Support.cAddress
        Dim Contact As String
        Dim Telephone As String
        Dim FAX As String
        Dim Email As String
        Dim FederalEIN As String
        Dim SSAN As String

        Dim NumberOfForms As Integer
        Dim FedTax As Decimal
        Dim Amount As Decimal
        Dim FormType As Support.cEnum.Form1099Type
    End Structure
    ''' <summary>
    ''' Shared between Generate and PrintPage. It is reset at the start of each Generate, so totals
    ''' from an earlier run never carry over.
    ''' </summary>
    Private Shared mu_RpData As RpDataType

    Public Shared Sub Generate()
        Dim Command As New OleDb.OleDbCommand
        Dim Adapter As OleDb.OleDbDataAdapter
        Dim Table As DataTable
        Dim Row As DataRow
        Dim Values As ArrayList
        Dim Increment As Integer
        Dim Value As clsRpTX_Form1099.F1099ListType
        Dim Pa As clsPa
        Dim Cmp As clsPaCmp
        Dim Tax As clsPaTax
        Dim sType As String

        ' Without the permission, the setup button is disabled and PermissionOK is cleared.
        ' PrintPage then shows only a no-permission page and mu_RpData is left as it was.
        If Not go_Permissions.Checked(Support.cEnumB.UserPermission.CO_RpTX_Form1096) Then
            go_RpController.EnableSetupButton = False
            go_RpController.PermissionOK = False
            Exit Sub
        Else
            go_RpController.PermissionOK = True
        End If

        'Initialize
        mu_RpData = New RpDataType
        mu_RpData.Name = go_Company.Name
        'Company name, use legal name if specified
        If go_Company.GetSetting("Identification", "Use Legal Name", "0") Then
            mu_RpData.Name = go_Company.GetSetting("Identification", "Legal Name", "")
        Else
            mu_RpData.Name = go_Company.Name
        End If
        mu_RpData.Address = go_Company.Address
        mu_RpData.Contact = go_Company.GetSetting("Contact", "Name", "")
        mu_RpData.Telephone = go_Company.GetSetting("Contact", "Telephone", "")
        mu_RpData.FAX = go_Company.GetSetting("Contact", "Fax", "")
        mu_RpData.Email = go_Company.GetSetting("Contact", "Email", "")
        ' When "Use SSAN" is on, the value stored under the EIN setting is shown as the social
        ' security number and the EIN field is left blank. Only one of the two is ever filled.
        If go_Company.GetSetting("Federal", "Use SSAN", "0") Then
            mu_RpData.FederalEIN = ""
            mu_RpData.SSAN = go_Company.GetSetting("Federal", "EIN", "")
        Else
            mu_RpData.FederalEIN = go_Company.GetSetting("Federal", "EIN", "")
            mu_RpData.SSAN = ""
        End If
        'Form type
        sType = go_Company.GetSetting("Report:Form 1096", "Type Selection", "MISC")
        ' This uses the same setting and codes that the selection form saves. An unrecognised code
        ' leaves FormType at the default value it got from the reset above.
        If sType = "MISC" Then
            mu_RpData.FormType = Support.cEnum.Form1099Type.MISC
        ElseIf sType = "DIV" Then
            mu_RpData.FormType = Support.cEnum.Form1099Type.DIV
        ElseIf sType = "INT" Then
            mu_RpData.FormType = Support.cEnum.Form1099Type.INT
        ElseIf sType = "R" Then
            mu_RpData.FormType = Support.cEnum.Form1099Type.R
        End If

        'Primary 1099 list, determine number of forms
        Values = clsRpTX_Form1099.GetList(mu_RpData.FormType)
        'Data
        Command.Connection = go_Company.Connection
        ' The progress bar counts every list entry, primary or not, so it reaches Values.Count
        ' even though only primary entries are totalled.
        fMain.ProgressStart("Generating Form 1096", Values.Count)
        Increment = 0
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
        For Each Value In Values
            Increment += 1
            fMain.ProgressUpdate(Increment, "")
            ' Only primary entries count as forms and add to the totals. For example, a list of
            ' five entries with three primary ones gives NumberOfForms = 3.
            If Value.IsPrimary Then
                mu_RpData.NumberOfForms += 1

                'Active Pa's that make up this 1099
                Command.CommandText = "SELECT Id FROM aPa WHERE IdRc = ? AND Status = ?"
                Command.Parameters.Clear()
                Command.Parameters.AddWithValue("IdRc", Value.IdRc)
                Command.Parameters.AddWithValue("Status", CInt(Support.cEnum.PaStatus.Active))
                Adapter = New OleDb.OleDbDataAdapter()
                Adapter.SelectCommand = Command
                Table = New DataTable()
                Adapter.Fill(Table)
                For Each Row In Table.Rows
                    Pa = New clsPa(CInt(Row("Id")), False)

                    ' Only the boxes listed for the selected form type add to Amount, and any
                    ' other box on the component is ignored. For example, under MISC a BxMISC8
                    ' amount is skipped, while BxMISC7 amounts add in.
                    For Each Cmp In Pa.CmpAL
                        Select Case mu_RpData.FormType
                            Case Support.cEnum.Form1099Type.MISC
                                Select Case Cmp.Box
                                    Case Support.cEnum.Form1099Box.BxMISC1, _
                                         Support.cEnum.Form1099Box.BxMISC2, _
                                         Support.cEnum.Form1099Box.BxMISC3, _
                                         Support.cEnum.Form1099Box.BxMISC4, _
                                         Support.cEnum.Form1099Box.BxMISC5, _
                                         Support.cEnum.Form1099Box.BxMISC6, _
                                         Support.cEnum.Form1099Box.BxMISC7, _
                                         Support.cEnum.Form1099Box.BxMISC9, _
                                         Support.cEnum.Form1099Box.BxMISC10, _
                                         Support.cEnum.Form1099Box.BxMISC11, _
                                         Support.cEnum.Form1099Box.BxMISC13
                                        mu_RpData.Amount += Cmp.Amount
                                End Select

                            Case Support.cEnum.Form1099Type.DIV
                                Select Case Cmp.Box
                                    Case Support.cEnum.Form1099Box.BxDIV1a, _
                                         Support.cEnum.Form1099Box.BxDIV1b, _
                                         Support.cEnum.Form1099Box.BxDIV2, _
                                         Support.cEnum.Form1099Box.BxDIV3, _
                                         Support.cEnum.Form1099Box.BxDIV4, _
                                         Support.cEnum.Form1099Box.BxDIV5, _
                                         Support.cEnum.Form1099Box.BxDIV6, _
                                         Support.cEnum.Form1099Box.BxDIV7
                                        mu_RpData.Amount += Cmp.Amount
                                End Select

                            Case Support.cEnum.Form1099Type.INT
                                Select Case Cmp.Box
                                    Case Support.cEnum.Form1099Box.BxINT1, _
                                         Support.cEnum.Form1099Box.BxINT3
                                        mu_RpData.Amount += Cmp.Amount
                                End Select

                            Case Support.cEnum.Form1099Type.R
                                Select Case Cmp.Box
                                    Case Support.cEnum.Form1099Box.BxR1
                                        mu_RpData.Amount += Cmp.Amount
                                End Select
                        End Select
                    Next

                    'Federal tax withheld
                    For Each Tax In Pa.TaxAL
                        If Tax.Box = Support.cEnum.Form1099Box.BxFedTax Then mu_RpData.FedTax += Tax.Amount
                    Next

                Next

            End If
        Next
        ' Ends the progress display and restores the cursor after the loop has finished.
        fMain.ProgressEnd()
        System.Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
    End Sub

    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        Dim i As Integer
        Dim Temp As String
        Dim cxPosition(2) As Single
        Dim cyPosition As Single
        Dim cxLine As Single
        Dim Font As Drawing.Font
        Dim Brush As Drawing.Brush
        Dim Size As Drawing.SizeF
        Dim y As Single
        Dim x As Single
        Dim xLeft As Single
        Dim yTop As Single

        ' Generate cleared PermissionOK, so only the heading and a no-permission notice are
        ' printed, and mu_RpData is never shown.
        If Not go_RpController.PermissionOK Then
            cyPosition = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, go_RpController.DateString)
            clsRpSupport.NoPermission(PArgs, cyPosition)
            Exit Sub
        End If

        With go_RpController
            'Assign
            Font = .BodyFont
            Brush = Drawing.Brushes.Black
            cxPosition(0) = .PageLeft
            ' Values are printed 200 units to the right of their labels in the listing layout.
            cxPosition(1) = cxPosition(0) + 200

            cxLine = Font.GetHeight(PArgs.Graphics)

            'Print
            PArgs.HasMorePages = False
            .PageNumber += 1
            .TotalPages += 1

            ' Display and reconciliation show a labelled listing with the program year in the
            ' heading. Any other form option goes to the positioned layout below.
            If (.IsDisplayed) Or (.FormOption = Support.cEnumB.RpFormOption.Reconciliation) Then
                cyPosition = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, .Title, go_Program.Year)
                cyPosition = cyPosition + cxLine

                'Filer's name
                PArgs.Graphics.DrawString("FILER'S name:", Font, Brush, cxPosition(0), cyPosition)
                PArgs.Graphics.DrawString(mu_RpData.Name, Font, Brush, cxPosition(1), cyPosition)
                cyPosition = cyPosition + cxLine
                'Address lines
                For i = 0 To mu_RpData.Address.Lines.GetUpperBound(0)
                    PArgs.Graphics.DrawString(mu_RpData.Address.Lines(i), Font, Brush, cxPosition(1), cyPosition)
                    cyPosition = cyPosition + cxLine
                Next
                cyPosition = cyPosition + cxLine

                'Contact
                PArgs.Graphics.DrawString("Person to contact:", Font, Brush, cxPosition(0), cyPosition)
                PArgs.Graphics.DrawString(mu_RpData.Contact, Font, Brush, cxPosition(1), cyPosition)
                cyPosition = cyPosition + cxLine
                'Telephone
                PArgs.Graphics.DrawString("Telephone number:", Font, Brush, cxPosition(0), cyPosition)
                PArgs.Graphics.DrawString(mu_RpData.Telephone, Font, Brush, cxPosition(1), cyPosition)
                cyPosition = cyPosition + cxLine
                'Email
                PArgs.Graphics.DrawString("Email address:", Font, Brush, cxPosition(0), cyPosition)
                PArgs.Graphics.DrawString(mu_RpData.Email, Font, Brush, cxPosition(1), cyPosition)
                cyPosition = cyPosition + cxLine
                'FAX
                PArgs.Graphics.DrawString("FAX number:", Font, Brush, cxPosition(0), cyPosition)
                PArgs.Graphics.DrawString(mu_RpData.FAX, Font, Brush, cxPosition(1), cyPosition)
                cyPosition = cyPosition + cxLine + cxLine

                'EIN
                PArgs.Graphics.DrawString("1. Employer Id number:", Font, Brush, cxPosition(0), cyPosition)
                PArgs.Graphics.DrawString(mu_RpData.FederalEIN, Font, Brush, cxPosition(1), cyPosition)
                cyPosition = cyPosition + cxLine
                'SSAN
                PArgs.Graphics.DrawString("2. Social security number:", Font, Brush, cxPosition(0), cyPosition)
                PArgs.Graphics.DrawString(mu_RpData.SSAN, Font, Brush, cxPosition(1), cyPosition)
                cyPosition = cyPosition + cxLine
                'Number of forms
                PArgs.Graphics.DrawString("3. Total number of forms:", Font, Brush, cxPosition(0), cyPosition)
                PArgs.Graphics.DrawString(CStr(mu_RpData.NumberOfForms), Font, Brush, cxPosition(1), cyPosition)
                cyPosition = cyPosition + cxLine
                'FED tax
                PArgs.Graphics.DrawString("4. Federal income tax:", Font, Brush, cxPosition(0), cyPosition)
                PArgs.Graphics.DrawString(Format(mu_RpData.FedTax, "0.00"), Font, Brush, cxPosition(1), cyPosition)
                cyPosition = cyPosition + cxLine
                'Amount
                PArgs.Graphics.DrawString("5. Total amount reported:", Font, Brush, cxPosition(0), cyPosition)
                PArgs.Graphics.DrawString(Format(mu_RpData.Amount, "0.00"), Font, Brush, cxPosition(1), cyPosition)
                cyPosition = cyPosition + cxLine + cxLine
                'Type of form
                PArgs.Graphics.DrawString("Type of form:", Font, Brush, cxPosition(0), cyPosition)
                PArgs.Graphics.DrawString("Form 1099-" & Support.cGenB.Form1099TypeAsString(mu_RpData.FormType), Font, Brush, cxPosition(1), cyPosition)
                cyPosition = cyPosition + cxLine
            Else
                ' Every positioned field is measured from this origin: a 25-unit margin plus the
                ' controller's LeftRight and UpDown offsets, so changing those offsets shifts the
                ' whole form.
                xLeft = 25 + .LeftRight
                yTop = 25 + .UpDown

                'Form 
                If .FormOption = Support.cEnumB.RpFormOption.Blank Then
                    'Name
                    PArgs.Graphics.DrawString(mu_RpData.Name, Font, Brush, xLeft + 50, yTop + 130)
                    'Street address
                    PArgs.Graphics.DrawString(mu_RpData.Address.Lines2(0), Font, Brush, xLeft + 50, yTop + 176)
                    PArgs.Graphics.DrawString(mu_RpData.Address.Lines2(1), Font, Brush, xLeft + 50, yTop + 215)
                End If
                'Person to contact
                PArgs.Graphics.DrawString(mu_RpData.Contact, Font, Brush, xLeft + 25, yTop + 248)
                'Telephone number
                Temp = mu_RpData.Telephone
                Temp = Temp.Replace("(", "")
                i = Temp.IndexOf(")")
                Temp = Temp.Replace(")", "")
                If i = 3 Then
                    PArgs.Graphics.DrawString(Temp.Substring(0, i), Font, Brush, xLeft + 300, yTop + 248)
                    PArgs.Graphics.DrawString(Temp.Substring(i), Font, Brush, xLeft + 328, yTop + 248)
                Else
                    PArgs.Graphics.DrawString(Temp, Font, Brush, xLeft + 300, yTop + 248)
                End If
                'Email address
                PArgs.Graphics.DrawString(mu_RpData.Email, Font, Brush, xLeft + 25, yTop + 281)
                'FAX Machine
                Temp = mu_RpData.FAX
                Temp = Temp.Replace("(", "")
                i = Temp.IndexOf(")")
                Temp = Temp.Replace(")", "")
                If i = 3 Then
                    PArgs.Graphics.DrawString(Temp.Substring(0, i), Font, Brush, xLeft + 300, yTop + 281)
                    PArgs.Graphics.DrawString(Temp.Substring(i), Font, Brush, xLeft + 328, yTop + 281)
                Else
                    PArgs.Graphics.DrawString(Temp, Font, Brush, xLeft + 300, yTop + 281)
                End If
                'FEDERAL ID
                If go_RpController.FormOption = Support.cEnumB.RpFormOption.Blank Then
                    PArgs.Graphics.DrawString(mu_RpData.FederalEIN, Font, Brush, xLeft + 25, yTop + 314)
                    'Social security number (NOT ON FORM)
                    'Company may choose to report their Federal Id in their social security number which makes the place of that number irrelevant and impossible to predict.
                    PArgs.Graphics.DrawString(mu_RpData.SSAN, Font, Brush, xLeft + 160, yTop + 314)
                End If
                'NUMBER OF FORMS BEING FILED 
                Temp = CStr(mu_RpData.NumberOfForms)
                ' y is the right edge here, not a vertical position. Subtracting the measured text
                ' width right-aligns the value: a string 30 units wide ending at xLeft + 405
                ' starts at xLeft + 375.
                y = xLeft + 405
                Size = PArgs.Graphics.MeasureString(Temp, Font)
                x = y - Size.Width
                PArgs.Graphics.DrawString(Temp, Font, Brush, x, yTop + 314)
                'FEDERAL TAX WITHHELD
                Temp = Format(mu_RpData.FedTax, "0.00")
                ' The federal tax is right-aligned to xLeft + 545, using the same method as the
                ' form count.
                y = xLeft + 545
                Size = PArgs.Graphics.MeasureString(Temp, Font)
                x = y - Size.Width
                PArgs.Graphics.DrawString(Temp, Font, Brush, x, yTop + 314)
                'TOTAL OF REPORTED AMOUNTS  
                Temp = Format(mu_RpData.Amount, "0.00")
                ' The total reported amount is right-aligned to xLeft + 720, using the same method
                ' as the form count.
                y = xLeft + 720
                Size = PArgs.Graphics.MeasureString(Temp, Font)
                x = y - Size.Width
                PArgs.Graphics.DrawString(Temp, Font, Brush, x, yTop + 314)
                'Form 1099-TYPE
                Select Case mu_RpData.FormType
                    Case Support.cEnum.Form1099Type.MISC
                        x = xLeft + 33
                        cyPosition = yTop + 453
                    Case Support.cEnum.Form1099Type.DIV
                        x = xLeft + 505
                        cyPosition = yTop + 387
                    Case Support.cEnum.Form1099Type.INT
                        x = xLeft + 661
                        cyPosition = yTop + 387
                    Case Support.cEnum.Form1099Type.R
                        x = xLeft + 245
                        cyPosition = yTop + 453
                End Select
                PArgs.Graphics.DrawString("X", Font, Brush, x, cyPosition)

            End If
        End With
    End Sub
End Class
