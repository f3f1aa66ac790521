' Prints a one-record setup report for a 1099 payee, and resumes across printed pages. Generate
' loads the record into the shared field and stores the permission result on the global report
' controller. PrintPage is then called once per page, reads that field and draws the report. The
' left column (Family A) prints once, on the first page. The right column is a chain of stages
' (Families B to F) selected by the controller's PrintFamilyB value. PrintIndexA and PrintIndexB
' count the list items already printed, so a section cut off at the page bottom continues on the
' next call.
Option Strict On
Option Explicit On

Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cEnumB
Imports RenbeTix.Support.cGenB
Imports RenbeTix.Check
Imports RenbeTix.Common

Public Class clsRpOT_RcSetup
    ''' <summary>
    ''' Shared, so it holds one record at a time. It is set only by Generate, so Generate must run
    ''' before PrintPage, and every page of a print job reads this same instance.
    ''' </summary>
    Private Shared mo_Rc As clsRc

    ''' <summary>
    ''' Loads the record whose id the controller holds in IdItem. It then checks the current
    ''' permissions for AccountsPayable against that record's Group. It writes the result to
    ''' PermissionOK, which is the first thing PrintPage reads, so a denied user gets a heading plus
    ''' a no-permission notice instead of the report.
    ''' </summary>
    Public Shared Sub Generate()
        mo_Rc = New clsRc(go_RpController.IdItem)
        If Not clsCMain.IsPermissionGranted(go_Permissions, mo_Rc.Group, UserPermission.AccountsPayable) Then
            go_RpController.PermissionOK = False
            Exit Sub
        Else
            go_RpController.PermissionOK = True
        End If

    End Sub

    ''' <summary>
    ''' The controller's counters persist between calls. Together with HasMorePages they make each
    ''' call either print the next page or end the job, and no page-layout state is kept in this
    ''' method itself.
    ''' </summary>
    Public Shared Sub PrintPage(ByVal PArgs As System.Drawing.Printing.PrintPageEventArgs)
        ' Slots 4 and 5 are not in the sketch. Slot 4 sits inside the right column and is used
        ' only for the direct-deposit account number, and slot 5 is never assigned.
        Dim I_ColMargin(10), RowY, LineHeight, WRate As Single
        '     I_ColMargin( 0) -------------------------------------------------------------------****
        '     I_ColMargin( 1)       Segment Title               Segment Value                          
        '     I_ColMargin( 2)----------------------------------****
        '     I_ColMargin( 3)     Tittle     Text                    ----------------------------****
        '     I_ColMargin( 6)            Secondary Tittle                     ****
        '     I_ColMargin( 7)          Secondary Text                             ****
        '     I_ColMargin( 8)                                                        Tittle     ****
        '     I_ColMargin( 9)                                                                Value****
        '     I_ColMargin(10)----------------------------------------------------------------------****
        Dim A As Integer
        Dim StrX As String
        Dim I_Title, I_Text As Font
        Dim O_Brush As Brush
        Dim O_Tax As clsRcTax
        Dim O_Cmp As clsRcCmp
        Dim O_DD As clsRcDD
        Dim O_Ckact As cCkAct
        Dim O_Custom As clsCoCustom
        Dim O_Job As clsCoJob
        Dim O_State As clsSpStateTaxInfo

        ' On denial the page still gets the standard heading (with an empty subtitle) so the
        ' printout is not blank. The method returns before any counters are touched.
        If Not go_RpController.PermissionOK Then
            RowY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, "")
            clsRpSupport.NoPermission(PArgs, RowY)
            Exit Sub
        End If

        I_Title = go_RpController.HeadingFont
        I_Text = go_RpController.BodyFont
        O_Brush = Brushes.Black

        ' Layout units are fixed for a 750-wide page and shrink proportionally on narrower pages,
        ' but never grow. For example, a PageWidth of 600 gives WRate 0.8, while 900 gives 1.
        WRate = go_RpController.PageWidth / 750
        If WRate > 1 Then WRate = 1

        ' With WRate 1 and PageLeft 50, the positions are: slot 0 = 50, slot 1 = 65, slot 2 = 225,
        ' slot 3 = 395, slot 6 = 425, slot 7 = 440 and slot 4 = 540.
        I_ColMargin(0) = go_RpController.PageLeft
        I_ColMargin(1) = I_ColMargin(0) + 15 * WRate
        I_ColMargin(2) = I_ColMargin(1) + 160 * WRate
        I_ColMargin(3) = I_ColMargin(2) + 170 * WRate

        I_ColMargin(6) = I_ColMargin(3) + 30 * WRate
        I_ColMargin(7) = I_ColMargin(6) + 15 * WRate
        I_ColMargin(4) = I_ColMargin(7) + 100 * WRate

        ' Slot 8 is also measured from slot 7, not from slot 4. With the numbers above, slot 8 =
        ' 455, slot 9 = 600 and slot 10 = 800, and slot 10 is the right edge that amounts are
        ' right-aligned against.
        I_ColMargin(8) = I_ColMargin(7) + 15 * WRate
        I_ColMargin(9) = I_ColMargin(8) + 145 * WRate
        I_ColMargin(10) = I_ColMargin(9) + 200 * WRate

        ''''''''''''''''''''''''''''
        '   Heaf/Body of Report    '
        ''''''''''''''''''''''''''''
        go_RpController.PageNumber += 1
        ' During a measuring pass, each page's starting PrintIndex is recorded under its page
        ' number. The count in TotalPages then lets later printing know the page total.
        If go_RpController.MeasurePages Then
            go_RpController.TotalPages += 1
            go_RpController(go_RpController.TotalPages) = go_RpController.PrintIndex
        End If
        RowY = clsRpSupport.Heading(PArgs, go_RpController, go_Company.Name, go_RpController.Title, _
                            mo_Rc.Name.FormattedAs(go_Company.NameFormat))
        ' Both columns begin one title-line below the heading, so Family A and the first
        ' right-column stage start level with each other.
        LineHeight = RowY + I_Title.GetHeight(PArgs.Graphics)
        ' This is reset on every call. Only a section that overflows the page sets it back to
        ' True, so a call that finishes every stage ends the print job.
        PArgs.HasMorePages = False

        ''''''''''''''''''''''''''''
        '   Family A               '
        ''''''''''''''''''''''''''''
        If go_RpController.PrintFamilyA = 0 Then
            '   First Column
            RowY = LineHeight
            ' The left column starts with the long-form name in the title font. The address lines
            ' follow it, indented to slot 1.
            StrX = mo_Rc.Name.FormattedAs(cEnum.FormatName.LongName)
            PArgs.Graphics.DrawString(StrX, I_Title, O_Brush, I_ColMargin(0), RowY)
            ' One row per address line. An address whose Lines array is empty has an upper bound
            ' of -1, so the loop draws nothing.
            For A = 0 To mo_Rc.Address.Lines.GetUpperBound(0)
                RowY += I_Text.GetHeight(PArgs.Graphics)
                StrX = mo_Rc.Address.Lines(A)
                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(1), RowY)
            Next
            ' Double spacing separates the address block from the identity fields below it. Labels
            ' go at slot 0 and values at slot 2.
            RowY += I_Title.GetHeight(PArgs.Graphics) * 2
            StrX = "Id Number:"
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(0), RowY)
            StrX = CStr(mo_Rc.Id)
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(2), RowY)

            ' The user line appears only when the Program/Authorization setting reads 3. When the
            ' setting is absent, the default "0" hides the line.
            If CInt(go_Program.GetSetting("Program", "Authorization", "0")) = 3 Then
                RowY += I_Title.GetHeight(PArgs.Graphics)
                StrX = "User:"
                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(0), RowY)
                StrX = cUser.GetName(go_Program.Connection, mo_Rc.IdUser, go_Company.NameFormat)
                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(2), RowY)
            End If

            RowY += I_Title.GetHeight(PArgs.Graphics)
            StrX = "Type:"
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(0), RowY)
            ' Maps the four handled form types to their printed names.
            Select Case mo_Rc.FormType
                Case Form1099Type.Form1099MISC
                    StrX = "Form 1099-MISC"
                Case Form1099Type.Form1099DIV
                    StrX = "Form 1099-DIV"
                Case Form1099Type.Form1099INT
                    StrX = "Form 1099-INT"
                Case Form1099Type.Form1099R
                    StrX = "Form 1099-R"
            End Select
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(2), RowY)

            RowY += I_Title.GetHeight(PArgs.Graphics)
            StrX = "Status:"
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(0), RowY)
            StrX = cGenB.StatusAsString(mo_Rc.Status)
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(2), RowY)

            RowY += I_Text.GetHeight(PArgs.Graphics) * 2
            StrX = "Federal EIN:"
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(0), RowY)
            StrX = mo_Rc.FederalEIN
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(2), RowY)

            RowY += I_Text.GetHeight(PArgs.Graphics)
            StrX = "Social Security:"
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(0), RowY)
            StrX = mo_Rc.Ssan
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(2), RowY)

            RowY += I_Text.GetHeight(PArgs.Graphics)
            StrX = "Birth Date:"
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(0), RowY)
            ' A date equal to 1/1/1753 is printed as blank rather than formatted. The same test is
            ' used below for the start and termination dates.
            If mo_Rc.DateOfBirth = #1/1/1753# Then
                StrX = ""
            Else
                StrX = Format(mo_Rc.DateOfBirth, go_Company.DateFormat)
            End If
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(2), RowY)

            RowY += I_Text.GetHeight(PArgs.Graphics)
            StrX = "Sex:"
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(0), RowY)
            StrX = SexAsString(mo_Rc.Sex)
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(2), RowY)

            RowY += I_Text.GetHeight(PArgs.Graphics)
            StrX = "Race:"
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(0), RowY)
            StrX = mo_Rc.Race
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(2), RowY)

            RowY += I_Text.GetHeight(PArgs.Graphics) * 2
            StrX = "Home Telephone:"
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(0), RowY)
            StrX = mo_Rc.HomePhone
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(2), RowY)

            RowY += I_Text.GetHeight(PArgs.Graphics)
            StrX = "Spouse's Name:"
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(0), RowY)
            StrX = mo_Rc.SpouseName
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(2), RowY)

            RowY += I_Text.GetHeight(PArgs.Graphics)
            StrX = "Emergency Telephone:"
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(0), RowY)
            StrX = mo_Rc.EmergencyPhone
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(2), RowY)

            RowY += I_Text.GetHeight(PArgs.Graphics)
            StrX = "Contact Name:"
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(0), RowY)
            StrX = mo_Rc.ContactName
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(2), RowY)

            RowY += I_Text.GetHeight(PArgs.Graphics)
            StrX = "Mobile Telephone:"
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(0), RowY)
            StrX = mo_Rc.MobilePhone
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(2), RowY)

            RowY += I_Text.GetHeight(PArgs.Graphics)
            StrX = "Email Address:"
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(0), RowY)
            StrX = mo_Rc.EMailAddress
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(2), RowY)

            ' Printed only when the custom-record feature is on. The custom values are fetched on
            ' demand if the record has not loaded them yet, so Custom0 to Custom7 are populated
            ' before they are drawn.
            If go_Program.Feature(ProgramFeature.CoCustomRc) Then
                If Not mo_Rc.CustomAvailable Then mo_Rc.GetCustom()
                RowY += I_Text.GetHeight(PArgs.Graphics) * 2
                ' Slot 0 takes its label from the CustomField definition. Slots 1 to 7 take theirs
                ' from CustomComment at the same index.
                O_Custom = New clsCoCustom(EmRc.CustomField, 0)
                PArgs.Graphics.DrawString(O_Custom.Title & ":", I_Text, O_Brush, I_ColMargin(0), RowY)
                PArgs.Graphics.DrawString(mo_Rc.Custom0, I_Text, O_Brush, I_ColMargin(2), RowY)

                RowY += I_Text.GetHeight(PArgs.Graphics)
                O_Custom = New clsCoCustom(EmRc.CustomComment, 1)
                PArgs.Graphics.DrawString(O_Custom.Title & ":", I_Text, O_Brush, I_ColMargin(0), RowY)
                PArgs.Graphics.DrawString(mo_Rc.Custom1, I_Text, O_Brush, I_ColMargin(2), RowY)

                RowY += I_Text.GetHeight(PArgs.Graphics)
                O_Custom = New clsCoCustom(EmRc.CustomComment, 2)
                PArgs.Graphics.DrawString(O_Custom.Title & ":", I_Text, O_Brush, I_ColMargin(0), RowY)
                PArgs.Graphics.DrawString(mo_Rc.Custom2, I_Text, O_Brush, I_ColMargin(2), RowY)

                RowY += I_Text.GetHeight(PArgs.Graphics)
                O_Custom = New clsCoCustom(EmRc.CustomComment, 3)
                PArgs.Graphics.DrawString(O_Custom.Title & ":", I_Text, O_Brush, I_ColMargin(0), RowY)
                PArgs.Graphics.DrawString(mo_Rc.Custom3, I_Text, O_Brush, I_ColMargin(2), RowY)

                RowY += I_Text.GetHeight(PArgs.Graphics)
                O_Custom = New clsCoCustom(EmRc.CustomComment, 4)
                PArgs.Graphics.DrawString(O_Custom.Title & ":", I_Text, O_Brush, I_ColMargin(0), RowY)
                PArgs.Graphics.DrawString(mo_Rc.Custom4, I_Text, O_Brush, I_ColMargin(2), RowY)

                RowY += I_Text.GetHeight(PArgs.Graphics)
                O_Custom = New clsCoCustom(EmRc.CustomComment, 5)
                PArgs.Graphics.DrawString(O_Custom.Title & ":", I_Text, O_Brush, I_ColMargin(0), RowY)
                PArgs.Graphics.DrawString(mo_Rc.Custom5, I_Text, O_Brush, I_ColMargin(2), RowY)

                RowY += I_Text.GetHeight(PArgs.Graphics)
                O_Custom = New clsCoCustom(EmRc.CustomComment, 6)
                PArgs.Graphics.DrawString(O_Custom.Title & ":", I_Text, O_Brush, I_ColMargin(0), RowY)
                PArgs.Graphics.DrawString(mo_Rc.Custom6, I_Text, O_Brush, I_ColMargin(2), RowY)

                RowY += I_Text.GetHeight(PArgs.Graphics)
                O_Custom = New clsCoCustom(EmRc.CustomComment, 7)
                PArgs.Graphics.DrawString(O_Custom.Title & ":", I_Text, O_Brush, I_ColMargin(0), RowY)
                PArgs.Graphics.DrawString(mo_Rc.Custom7, I_Text, O_Brush, I_ColMargin(2), RowY)
            End If

            ' The department and job defaults are shown only when the clocking feature is on. Each
            ' id is resolved to a title through a clsCoJob of the matching JobType.
            If go_Program.Feature(ProgramFeature.ClockingInOut) Then
                RowY += I_Text.GetHeight(PArgs.Graphics) * 2
                StrX = "Default Department:"
                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(0), RowY)
                O_Job = New clsCoJob(mo_Rc.IdDp, JobType.Dp)
                StrX = O_Job.Title
                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(2), RowY)

                RowY += I_Text.GetHeight(PArgs.Graphics)
                StrX = "Pay by Job:"
                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(0), RowY)
                If mo_Rc.PayByJob Then
                    StrX = "Yes"
                Else
                    StrX = "No"
                End If
                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(2), RowY)

                RowY += I_Text.GetHeight(PArgs.Graphics)
                StrX = "Default Job Code:"
                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(0), RowY)
                O_Job = New clsCoJob(mo_Rc.IdJ1, JobType.J1)
                StrX = O_Job.Title
                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(2), RowY)

                RowY += I_Text.GetHeight(PArgs.Graphics)
                StrX = "Default Job Class:"
                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(0), RowY)
                O_Job = New clsCoJob(mo_Rc.IdJ2, JobType.J2)
                StrX = O_Job.Title
                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(2), RowY)

                RowY += I_Text.GetHeight(PArgs.Graphics)
                StrX = "Default Job Category:"
                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(0), RowY)
                O_Job = New clsCoJob(mo_Rc.IdJ3, JobType.J3)
                StrX = O_Job.Title
                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(2), RowY)
            End If

            ' Once past 0, Family A is skipped on every later page. Continuation pages therefore
            ' carry only right-column content under the heading.
            go_RpController.PrintFamilyA += 1
        End If

        ''''''''''''''''''''''''''''
        '   Family B               '
        ''''''''''''''''''''''''''''
        RowY = LineHeight
        ' Stage 0 of the right column holds the fixed payment fields. Labels go at slot 6 and
        ' values at slot 9, and the stage always prints in full on the first page.
        If go_RpController.PrintFamilyB = 0 Then
            RowY = LineHeight
            StrX = "Account Number:"
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(6), RowY)
            StrX = mo_Rc.Account
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(9), RowY)

            RowY += I_Text.GetHeight(PArgs.Graphics)
            StrX = "Pay From:"
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(6), RowY)
            ' The pay-from account is looked up on the company connection by IdCkAct, and only its
            ' title is shown.
            O_Ckact = New cCkAct(go_Company.Connection, mo_Rc.IdCkAct)
            StrX = O_Ckact.Title
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(9), RowY)

            RowY += I_Text.GetHeight(PArgs.Graphics)
            StrX = "Check Memo:"
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(6), RowY)
            StrX = mo_Rc.CkMemo
            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(9), RowY)

            ' The contract and termination block applies only to 1099-MISC records.
            If mo_Rc.FormType = Form1099Type.Form1099MISC Then
                RowY += I_Text.GetHeight(PArgs.Graphics) * 2
                StrX = "Contract Title:"
                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(6), RowY)
                StrX = mo_Rc.Contract
                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(9), RowY)

                RowY += I_Text.GetHeight(PArgs.Graphics)
                StrX = "Starting Date:"
                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(6), RowY)
                If mo_Rc.DateStart = #1/1/1753# Then
                    StrX = ""
                Else
                    StrX = Format(mo_Rc.DateStart, go_Company.DateFormat)
                End If
                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(9), RowY)

                RowY += I_Text.GetHeight(PArgs.Graphics)
                StrX = "Termination Date:"
                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(6), RowY)
                If mo_Rc.DateTerminated = #1/1/1753# Then
                    StrX = ""
                Else
                    StrX = Format(mo_Rc.DateTerminated, go_Company.DateFormat)
                End If
                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(9), RowY)

                RowY += I_Text.GetHeight(PArgs.Graphics)
                StrX = "Reason:"
                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(6), RowY)
                StrX = mo_Rc.TerminationReason
                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(9), RowY)
            End If

            ' The pay frequency line appears only for 1099-R records.
            If mo_Rc.FormType = Form1099Type.Form1099R Then
                RowY += I_Text.GetHeight(PArgs.Graphics) * 2
                StrX = "Pay Frequency"
                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(6), RowY)
                StrX = FrequencyAsString(mo_Rc.Frequency)
                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(9), RowY)
            End If
            go_RpController.PrintFamilyB += 1
        End If

        ''''''''''''''''''''''''''''
        '   Family C               '
        ''''''''''''''''''''''''''''
        If go_RpController.PrintFamilyB = 1 Then
            ' Stage 1 lists withholding status, and only for 1099-R records that have tax entries.
            ' Otherwise it falls straight through to the stage advance below.
            If mo_Rc.FormType = Form1099Type.Form1099R And mo_Rc.TaxAL.Count > 0 Then
                RowY += I_Text.GetHeight(PArgs.Graphics) * 2
                StrX = "Tax Status"
                PArgs.Graphics.DrawString(StrX, I_Title, O_Brush, I_ColMargin(6), RowY)

                A = 0
                With go_RpController
                    For Each O_Tax In mo_Rc.TaxAL
                        A += 1
                        ' A is the 1-based position in TaxAL. Items at or below PrintIndexB were
                        ' drawn on an earlier page and are skipped. For example, with PrintIndexB
                        ' = 2 this page starts at the third entry.
                        If .PrintIndexB >= A Then Continue For
                        If O_Tax.Anchor = TaxAnchor.Federal Then
                            RowY += I_Text.GetHeight(PArgs.Graphics)
                            StrX = "Federal"
                            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(7), RowY)
                            RowY += I_Text.GetHeight(PArgs.Graphics)
                            StrX = "Marital Status"
                            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(8), RowY)
                            ' A federal MaritalStatus of 1 prints Married, and any other value
                            ' prints Single.
                            If O_Tax.MaritalStatus = 1 Then
                                StrX = "Married"
                            Else
                                StrX = "Single"
                            End If
                            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(9), RowY)
                            RowY += I_Text.GetHeight(PArgs.Graphics)
                            StrX = "Exemptions"
                            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(8), RowY)
                            StrX = CStr(O_Tax.ExemptionsA)
                            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(9), RowY)
                        End If
                        If O_Tax.Anchor = TaxAnchor.State Then
                            RowY += I_Text.GetHeight(PArgs.Graphics)
                            O_State = New clsSpStateTaxInfo(O_Tax.TaxState)
                            StrX = O_State.StateName
                            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(7), RowY)
                            ' Which state rows appear, and their labels, come from the state's tax
                            ' info. When O_State reports no marital-status options, the status row
                            ' is omitted, and each exemption row appears only when its flag is
                            ' set.
                            If O_State.MaritalStatusCount > 0 Then
                                RowY += I_Text.GetHeight(PArgs.Graphics)
                                StrX = "Status"
                                ' For MD, the label reads County instead of Status, while the
                                ' value still comes from MaritalStatusText.
                                If O_Tax.TaxState = "MD" Then StrX = "County:"
                                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(8), RowY)
                                StrX = O_State.MaritalStatusText(O_Tax.MaritalStatus)
                                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(9), RowY)
                            End If
                            If O_State.IsExemptionsA Then
                                RowY += I_Text.GetHeight(PArgs.Graphics)
                                StrX = O_State.ExemptionsAText
                                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(8), RowY)
                                StrX = CStr(O_Tax.ExemptionsA)
                                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(9), RowY)
                            End If
                            If O_State.IsExemptionsB Then
                                RowY += I_Text.GetHeight(PArgs.Graphics)
                                StrX = O_State.ExemptionsBtext
                                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(8), RowY)
                                StrX = CStr(O_Tax.ExemptionsB)
                                PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(9), RowY)
                            End If
                        End If
                        ' The counter advances before the page-bottom test. The item just drawn is
                        ' therefore not repeated when the stage resumes on the next page.
                        .PrintIndexB += 1
                        ' The 75-unit margin below PageBottom is the overflow threshold. Returning
                        ' here leaves PrintFamilyB at 1, so the next call re-enters this stage and
                        ' skips the items already counted.
                        If RowY > .PageBottom - 75 Then
                            PArgs.HasMorePages = True
                            Exit Sub
                        End If
                    Next
                End With
            End If
            ' PrintIndexB is cleared because stage 4 reuses it to track its own progress through
            ' TaxAL.
            go_RpController.PrintFamilyB += 1
            go_RpController.PrintIndexB = 0
        End If
        ''''''''''''''''''''''''''''
        '   Family D               '
        ''''''''''''''''''''''''''''
        If go_RpController.PrintFamilyB = 2 Then
            ' The heading is drawn each time this stage is entered. If compensations run over a
            ' page, the heading repeats at the top of the continuation.
            RowY += I_Text.GetHeight(PArgs.Graphics) * 2
            StrX = "Compensations"
            PArgs.Graphics.DrawString(StrX, I_Title, O_Brush, I_ColMargin(6), RowY)

            A = 0
            With go_RpController
                For Each O_Cmp In mo_Rc.CmpAL
                    A += 1
                    ' The same resume scheme as stage 1, but with PrintIndexA over CmpAL.
                    If .PrintIndexA >= A Then Continue For
                    RowY += I_Text.GetHeight(PArgs.Graphics)
                    StrX = O_Cmp.Title
                    PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(7), RowY)

                    ' Flat amount, flat rate and unit compensations show Rate with 2 to 6
                    ' decimals: 12.5 becomes 12.50 and 0.0125 stays 0.0125. Every other
                    ' calculation shows Basis with exactly 2 decimals.
                    Select Case O_Cmp.Calculation
                        Case CmpCalculation.FlatAmount, CmpCalculation.FlatRate, CmpCalculation.Units
                            StrX = Format(O_Cmp.Rate, "0.00####")
                        Case Else
                            StrX = Format(O_Cmp.Basis, "0.00")
                    End Select
                    ' Right-aligns the amount by measuring the text and starting it that far left
                    ' of slot 10. A width of 40 with slot 10 at 800 draws it at 760.
                    Dim szf As SizeF = PArgs.Graphics.MeasureString(StrX, I_Text)
                    Dim W As Single = szf.Width
                    PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(10) - W, RowY)

                    .PrintIndexA += 1

                    ' The A < Count test stops the last item from triggering a new page that would
                    ' print only a repeated heading.
                    If RowY > .PageBottom - 75 AndAlso A < mo_Rc.CmpAL.Count Then
                        PArgs.HasMorePages = True
                        Exit Sub
                    End If
                Next
            End With

            go_RpController.PrintFamilyB += 1
            go_RpController.PrintIndexA = 0
        End If

        ''''''''''''''''''''''''''''
        '   Family E               '
        ''''''''''''''''''''''''''''
        If go_RpController.PrintFamilyB = 3 Then
            ' Stage 3 draws nothing for a record with no direct deposits, but still advances, so
            ' stage 4 can run on the same page.
            If mo_Rc.DDAL.Count > 0 Then
                RowY += I_Text.GetHeight(PArgs.Graphics) * 2
                StrX = "Direct Deposit"
                PArgs.Graphics.DrawString(StrX, I_Title, O_Brush, I_ColMargin(6), RowY)

                A = 0
                With go_RpController
                    For Each O_DD In mo_Rc.DDAL
                        A += 1
                        If .PrintIndexA >= A Then Continue For
                        RowY += I_Text.GetHeight(PArgs.Graphics)

                        StrX = O_DD.BankACH
                        PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(7), RowY)
                        StrX = O_DD.Account
                        ' The account number goes at slot 4, between the bank routing text at slot
                        ' 7 and the right-aligned amount.
                        PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(4), RowY)

                        ' A rate of -1 is shown as BALANCE, and any other rate is shown with two
                        ' decimals.
                        If O_DD.Rate = -1D Then
                            StrX = "BALANCE"
                        Else
                            StrX = Format(O_DD.Rate, "0.00")
                        End If
                        Dim szf As SizeF = PArgs.Graphics.MeasureString(StrX, I_Text)
                        Dim W As Single = szf.Width
                        PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(10) - W, RowY)

                        ' This stage shares PrintIndexA with stage 2. That works because stage 2
                        ' resets it to 0 before handing over.
                        .PrintIndexA += 1
                        If RowY > .PageBottom - 75 AndAlso A < mo_Rc.DDAL.Count Then
                            PArgs.HasMorePages = True
                            Exit Sub
                        End If
                    Next
                End With
                ' The stage advances and the item counter clears only after the whole list has
                ' been drawn on this page.
                go_RpController.PrintFamilyB += 1
                go_RpController.PrintIndexA = 0
            Else
                go_RpController.PrintFamilyB += 1
            End If
        End If

        ''''''''''''''''''''''''''''
        '   Family F               '
        ''''''''''''''''''''''''''''
        If go_RpController.PrintFamilyB = 4 Then
            ' The final stage lists every tax and deduction in TaxAL, whatever the form type. Its
            ' progress is tracked in PrintIndexB, which stage 1 left at 0.
            If mo_Rc.TaxAL.Count > 0 Then
                RowY += I_Text.GetHeight(PArgs.Graphics) * 2
                StrX = "Taxes and Deductions"
                PArgs.Graphics.DrawString(StrX, I_Title, O_Brush, I_ColMargin(6), RowY)

                A = 0
                With go_RpController
                    For Each O_Tax In mo_Rc.TaxAL
                        A += 1
                        ' An entry is drawn only if its 1-based position is past PrintIndexB. That
                        ' lets a continuation page pick up where the previous page stopped.
                        If .PrintIndexB < A Then
                            RowY += I_Text.GetHeight(PArgs.Graphics)
                            StrX = O_Tax.Title
                            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(7), RowY)

                            ' FICA entries show Basis with two decimals and flat-rate entries show
                            ' Rate with 2 to 6 decimals. All other calculations leave the amount
                            ' blank, and the blank is still measured and drawn at slot 10.
                            Select Case O_Tax.Calculation
                                Case TaxCalculation.FicaEmployee, TaxCalculation.FicaEmployer
                                    StrX = Format(O_Tax.Basis, "0.00")
                                Case TaxCalculation.FlatRate
                                    StrX = Format(O_Tax.Rate, "0.00####")
                                Case Else
                                    StrX = ""
                            End Select
                            Dim szf As SizeF = PArgs.Graphics.MeasureString(StrX, I_Text)
                            Dim W As Single = szf.Width
                            PArgs.Graphics.DrawString(StrX, I_Text, O_Brush, I_ColMargin(10) - W, RowY)

                            .PrintIndexB += 1
                        End If

                        ' The page-bottom test runs for skipped entries as well. RowY does not
                        ' change for them, though, so only a drawn entry can push the page over
                        ' the threshold.
                        If RowY > .PageBottom - 75 AndAlso A < mo_Rc.TaxAL.Count Then
                            PArgs.HasMorePages = True
                            Exit Sub
                        End If
                    Next
                End With
            End If
            ' After this the stage value is past every handled case, so later calls draw nothing
            ' in the right column. HasMorePages stays False and the print job ends.
            go_RpController.PrintFamilyB += 1
        End If
    End Sub
End Class
