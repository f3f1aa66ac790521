' Shows a tip dialog that starts on the tip for the current week of the year, with Next and
' Previous buttons cycling through tips 1 to 52 and wrapping at each end. The week number in
' mi_Week is the only navigation state. Show_Tip reads it along with the edition given to the
' constructor, fills the label and link, and stores a help topic key in ms_Topic; the link's click
' handler later passes that key to cGenB.ShowHelpTopic. On any close, the checkbox state is
' returned as DialogResult Yes or No.
Imports RenbeTix.Support

Public Class frmTipOfWeek
    ''' <summary>
    ''' Upper bound for navigation: Next wraps from this value to 1, and Previous wraps from 1 to
    ''' this value. Week 52 has no Case of its own in Show_Tip and is shown through Case Else.
    ''' </summary>
    Private Const TOPWEEK As Integer = 52
    Private Const BOTTOMWEEK As Integer = 1

    ''' <summary>
    ''' Set from the current date when the form is created. With VB's default DatePart settings,
    ''' week 1 is the week containing January 1, so late-December dates can give 53. Show_Tip sends
    ''' any such value to Case Else, the same tip as week 52.
    ''' </summary>
    Private mi_Week As Integer = DatePart(DateInterval.WeekOfYear, Date.Now)
    ''' <summary>
    ''' Help topic key for the tip on screen. Show_Tip writes it and lnk_LinkClicked reads it, so it
    ''' always matches the last tip drawn.
    ''' </summary>
    Private ms_Topic As String = ""
    ''' <summary>
    ''' Set once in the constructor and never changed. It chooses between two alternative tips in
    ''' weeks 6, 8, 17, 18 and 19.
    ''' </summary>
    Private me_Edition As Support.cEnum.ProgramEdition

    ''' <summary>
    ''' ab_Checked sets the checkbox's starting state, which the Closing handler later turns into
    ''' the DialogResult. ae_Edition selects the edition-specific tips.
    ''' </summary>
    Public Sub New(ByVal ab_Checked As Boolean, ByVal ae_Edition As RenbeTix.Support.cEnum.ProgramEdition)

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        chk.Checked = ab_Checked
        ' Stored before Load fires, so the first call to Show_Tip already sees the right edition.
        me_Edition = ae_Edition

    End Sub
    ''' <summary>
    ''' Load fires after the constructor has finished, so the week and edition are both set when the
    ''' first tip is drawn.
    ''' </summary>
    Private Sub frmTips_Load(ByVal sender As Object, _
                             ByVal e As System.EventArgs) _
                       Handles MyBase.Load

        Call Show_Tip()

    End Sub
    ''' <summary>
    ''' Maps mi_Week to tip text, a link caption and a help topic key, then updates the controls.
    ''' Every branch assigns s_Tip, and Case Else catches 52 and any value outside 1 to 51, so s_Tip
    ''' is always set before it is displayed.
    ''' </summary>
    Private Sub Show_Tip()

        Dim s_Tip As String
        Dim s_Link As String = ""
        ' Starts empty on each call. Every branch below then sets it, and where it stays empty the
        ' link caption is empty too, so the link is hidden and this key cannot be clicked.
        ms_Topic = ""

        ' Each Case is one week number. Weeks 6, 8, 17, 18 and 19 contain a nested Select on the
        ' edition, so two users looking at the same week can see different tips.
        Select Case mi_Week

            Case 1
                s_Tip = "When adding a new company the program will " & _
                        "supply a default file name, but you can " & _
                        "specify a file name that identifies the company.  " & _
                        "For 'Acme Manufacuring, Inc.' you can use " & _
                        "'Acme' as the file name."
                s_Link = "Add a New Company"
                ms_Topic = "CoNew"

            Case 2
                s_Tip = "You can export data to the Internal Revenue " & _
                        "Service (IRS) Electronic Federal Tax Payment " & _
                        "System (EFTPS) for tax deposits."
                s_Link = "Making a Tax Deposit Using EFTPS"
                ms_Topic = "PmtEFTPS"

            Case 3
                s_Tip = "You can create user-define summary " & _
                        "reports with column headings for incomes and " & _
                        "deductions appropriate for your company."
                s_Link = "Summary Report Setup"
                ms_Topic = "RpSM_Setup"

            Case 4
                s_Tip = "If you enter payroll data with the wrong " & _
                        "pay date you may be able to correct " & _
                        "the problem with the Change a Pay Date " & _
                        "utility."
                s_Link = "Change a Pay Date"
                ms_Topic = "UtPyChangeDate"

            Case 5
                s_Tip = "If you add a new company in the middle " & _
                        "of the year, you should enter year-to-date " & _
                        "data before entering new payroll records."
                s_Link = "Year-To-Date Data"
                ms_Topic = "FAQYearToDate"

            Case 6
                ' Only the Service edition gets the invoicing tip; every other edition, including
                ' any added later, falls to the leave report tip.
                Select Case me_Edition
                    Case cEnum.ProgramEdition.Service
                        s_Tip = "You can generate invoices based on " & _
                                "payroll data. This is primarily for " & _
                                "use by payroll service bureaus."
                        s_Link = "Invoicing"
                        ms_Topic = "Invoicing"

                    Case Else
                        s_Tip = "Leave Reports summarize each type " & _
                                "of leave for all employees and provide " & _
                                "specific details about each type of " & _
                                "leave for one employee"
                        s_Link = "Leave Reports"
                        ms_Topic = "RpLV"

                End Select

            Case 7
                s_Tip = "The General Ledger Report " & _
                        "lists all of the " & _
                        "payroll elements along " & _
                        "with the credit or " & _
                        "debit amount for " & _
                        "each one and an " & _
                        "optional " & _
                        "account number that " & _
                        "can be assigned by " & _
                        "the user."
                s_Link = "General Ledger Report"
                ms_Topic = "RpPD_Ledger"

            Case 8
                Select Case me_Edition
                    ' Personal_Plus and Personal share the employee archive tip; all other
                    ' editions get the plain-paper summary tip.
                    Case cEnum.ProgramEdition.Personal_Plus, cEnum.ProgramEdition.Personal
                        s_Tip = "Employees with no active payroll records " & _
                                "can be placed in the archive to keep " & _
                                "the employee count within limits. "
                        s_Link = "Employee Status"
                        ms_Topic = "EmMod_Status"
                    Case Else
                        s_Tip = "Plain paper summaries will provide " & _
                                "employees paid using direct deposit with " & _
                                "a summary of the amount deposited in each " & _
                                "account."
                        s_Link = "Plain-Paper Summaries"
                        ms_Topic = "CkSummaries"
                End Select
            Case 9
                s_Tip = "There is a standard list of income, tax, and " & _
                        "deduction types but can also create incomes, " & _
                        "taxes, or deductions unique to your " & _
                        "business."
                s_Link = "Employee Setup"
                ms_Topic = "EmMod"

            Case 10
                s_Tip = "Tax deposits should be entered even if the " & _
                        "check is not generated by the program. The " & _
                        "information is used in many tax reports."
                s_Link = "Tax Deposits & Deduction Payments"
                ms_Topic = "PmtDeposits"

            Case 11
                s_Tip = "Many common check styles are already designed " & _
                        "and available. You can, however, use the " & _
                        "check editor to create a new check style " & _
                        "to match non-standard checks."
                s_Link = "Check Editor"
                ms_Topic = "CkEditor"

            Case 12
                s_Tip = "Before entering new payroll data, verify " & _
                        "that you are using the correct pay date " & _
                        "and period beginning and ending dates. " & _
                        "Once verified lock the dates in until " & _
                        "all the data is entered."
                s_Link = "Payroll Dates"
                ms_Topic = "PySel"
            Case 13
                s_Tip = "You can use employee group to select a subset " & _
                        "of employees for many actions such as " & _
                        "entering payroll data and printing checks."
                s_Link = "Employee Groups"
                ms_Topic = "EmGroups"
            Case 14
                s_Tip = "Backup your data! Use the backup utility even " & _
                        "if additional automatic backups are scheduled " & _
                        "on your system."
                s_Link = "Backup Company Data"
                ms_Topic = "UtBackup"
            Case 15
                s_Tip = "Many reports can be sent to a text file " & _
                        "and can be opened in another application or " & _
                        "forwarded as an attachment to an email."
                s_Link = "Sending a Report to a File"
                ms_Topic = "RpFile"
            Case 16
                s_Tip = "Forms W-2 can be printed at any time " & _
                        "and as often as needed. You can view Forms W-2 " & _
                        "throughout the year to verify their accuracy."
                s_Link = "Form W-2"
                ms_Topic = "RpTX_FormW2"
            Case 17
                Select Case me_Edition
                    ' Same edition split as week 8: the two Personal editions get one tip and
                    ' everything else gets the Form W-2 electronic filing tip.
                    Case cEnum.ProgramEdition.Personal_Plus, cEnum.ProgramEdition.Personal
                        s_Tip = "Employee and company notes can be printed " & _
                                "out in a report format and can also be " & _
                                "transferred from year to year creating " & _
                                "an unbroken audit trail."
                        ' Both values are empty here, so the check after the Select hides the See
                        ' Also label and the link for this tip.
                        s_Link = ""
                        ms_Topic = ""
                    Case Else
                        s_Tip = "You can file Forms W-2 electronically. " & _
                                "The magnetic media file format complies with " & _
                                "the Social Security Administration’s " & _
                                "Magnetic Media Reporting and Electronic " & _
                                "Filing specifications."
                        s_Link = "Magnetic Media Reporting"
                        ms_Topic = "MMOverview"
                End Select
            Case 18
                Select Case me_Edition
                    Case cEnum.ProgramEdition.Personal_Plus, cEnum.ProgramEdition.Personal
                        s_Tip = "You can enter your own title to identify " & _
                                "the purpose of all user-defined reports."
                        s_Link = "Report Setup"
                        ' Reuses the topic key from week 3 but with a different link caption; a
                        ' caption and a key are not tied one to one.
                        ms_Topic = "RpSM_Setup"
                    Case Else
                        s_Tip = "You can automatically transmit and process " & _
                                "direct deposit data over the internet."
                        s_Link = "Transmitting Direct Deposit Data Via the Internet"
                        ms_Topic = "DDIntercept"
                End Select

            Case 19
                Select Case me_Edition
                    ' Personal editions get the employee setup tip here; all other editions get
                    ' the departments tip.
                    Case cEnum.ProgramEdition.Personal_Plus, cEnum.ProgramEdition.Personal
                        s_Tip = "When changing an employee's income, leave, " & _
                                "tax, or deduction setup the change " & _
                                "can be applied to the current employee or " & _
                                "all employees at once."
                        s_Link = "Employee Setup"
                        ms_Topic = "EmIncMod"
                    Case Else
                        s_Tip = "Departments provide a simple way to divide " & _
                                "the company into smaller units for " & _
                                "reporting purposes."
                        s_Link = "Departments & Job Costing Overview"
                        ms_Topic = "DpDepartments"
                End Select

            Case 20
                s_Tip = "You can send plain paper summaries to employees " & _
                        "using email."
                s_Link = "Emailing Plain-Paper Summaries"
                ms_Topic = "CkSummaryEmail"

            Case 21
                s_Tip = "Checks can be reprinted without affecting the " & _
                        "payroll data stored in the system."
                s_Link = "Check Printing"
                ms_Topic = "CkSel"

            Case 22
                s_Tip = "Specifying a default employee eliminates the " & _
                        "need to repeatedly enter common information."
                s_Link = "Default Employee"
                ms_Topic = "EmDefault"

            Case 23
                s_Tip = "You can go directly to your prefered export " & _
                        "by selecting the option to ‘always use the last " & _
                        "export’ in User Settings."
                s_Link = "User Settings"
                ms_Topic = "SysUserSettings"

            Case 24
                s_Tip = "Updates downloaded from the RenbeTix website are " & _
                        "the full version of the program and can be " & _
                        "used to install the software in case of a " & _
                        "computer crash or loss of a CD"
                s_Link = "Software Updates"
                ms_Topic = "FAQUpdate"

            Case 25
                s_Tip = "A wage base of zero is NOT the same as no wage " & _
                        "base at all.  If there is no wage base (all " & _
                        "wages are taxable), then the wage base should " & _
                        "be listed as NONE."
                s_Link = "Company Setup"
                ms_Topic = "CoMod_State"

            Case 26
                s_Tip = "Dependent Care is not the same as Child Support. " & _
                        "Child Support deductions are not normally exempt " & _
                        "from taxes. Dependent Care is a exempt from most " & _
                        "taxes and reported on Form W-2."
                s_Link = "Deductions"
                ms_Topic = "CoMod_DedList"

            Case 27
                s_Tip = "There is no connection between an employee’s " & _
                        "address and any state taxes. State taxes are " & _
                        "based on the taxes added to the employee’s " & _
                        "tax list."
                s_Link = "Employee Setup"
                ms_Topic = "EmMod_Address"

            Case 28
                s_Tip = "Payroll data must be entered in chronological order " & _
                        "for wage base and cutoff limitations to be applied " & _
                        "correcly. Data entered out of order can sometimes be " & _
                        "corrected using the Repair Records utility."
                s_Link = "Repair Records Entered Out of Order"
                ms_Topic = "UtPyRepair"

            Case 29
                s_Tip = "Use a set of at least three backup disks, cycling " & _
                        "through the set as backups are made."
                ' Weeks 14, 29 and 30 all link to the same backup topic, so a topic key can appear
                ' under several week numbers.
                s_Link = "Backup Company Data"
                ms_Topic = "UtBackup"

            Case 30
                s_Tip = "Always backup the data before attempting to " & _
                        "correct or modify previously entered payroll records."
                s_Link = "Backup Company Data"
                ms_Topic = "UtBackup"

            Case 31
                s_Tip = "Changes to an employee setup, including the " & _
                        "configuration of incomes, leave, taxes, and " & _
                        "deductions will have no affect on payroll data " & _
                        "already entered."
                s_Link = "Modifying Payroll"
                ms_Topic = "PySelExisting"

            Case 32
                s_Tip = "The Subject Wages Summary report can be a useful " & _
                        "tool when attempting to reconcile quarterly reports."
                s_Link = "Subject Wages Summary Report"
                ms_Topic = "RpTX_SubjectWages"

            Case 33
                s_Tip = "A deduction cut-off is used if the withholding " & _
                        "should be stopped when a particular amount is " & _
                        "reached."
                s_Link = "Modifying a Deduction in the Employee Setup"
                ms_Topic = "EmDedMod"

            Case 34
                s_Tip = "Creating custom deposit types allows deduction " & _
                        "payments to be made from within RenbeTix Payroll Plus."
                s_Link = "Add a Company Deposit Type"
                ms_Topic = "CoDpoMod"

            Case 35
                s_Tip = "You can automatically have the signature printed " & _
                        "on checks."
                s_Link = "Checking Account Setup"
                ms_Topic = "CkActMod_Advanced"

            Case 36
                s_Tip = "Incomes, taxes, and deductions can be reported in the " & _
                         "'Other' box on Form W-2 by checking the option in the " & _
                         "company level setup."
                s_Link = "Company Setup"
                ms_Topic = "CoIncMod"

            Case 37
                s_Tip = "The Social Security and Medicare Recap report can be a " & _
                        "useful tool when analyzing problems with Form 941."
                s_Link = "Social Security & Medicare Recap Report"
                ms_Topic = "RpTX_FICARecap"

            Case 38
                s_Tip = "Remind your employees to submit any changes to their " & _
                        "address and other pertinent information prior to year-end " & _
                        "processing."
                s_Link = "Employee Setup"
                ms_Topic = "EmMod_Address"

            Case 39
                s_Tip = "New Form W-5s are required before December 31st for the " & _
                        "coming year. If you have not received one by December 31st " & _
                        "Advanced Earned Income Credit should be discontinued until " & _
                        "one is received."
                s_Link = "Employee Setup - Tax List"
                ms_Topic = "EmMod_Tax"

            Case 40
                s_Tip = "You can create stacks of specific multiple reports " & _
                        "and print them all at one time."
                s_Link = "Report Stack"
                ms_Topic = "RpStack"

            Case 41
                s_Tip = "You can add the same report to a report stack " & _
                        "more than once to get multiple copies."
                s_Link = "Report Stack Setup"
                ms_Topic = "RpStack_Setup"

            Case 42
                s_Tip = "You can reduce the font size to get more columns " & _
                        "to fit on a page with user-defined reports"
                s_Link = "Report Layout"
                ms_Topic = "RpLayout"

            Case 43
                s_Tip = "You can type almost all data using only lower case " & _
                        "letters and it will automatically be capitalized if " & _
                        "appropriate."
                s_Link = "User Settings"
                ms_Topic = "SysUserSettings"

            Case 44
                s_Tip = "You can reconcile checks written in RenbeTix " & _
                        "Payroll Plus your bank statement using the " & _
                        "Reconcile Check Account function."
                s_Link = "Reconciling Checking Accounts"
                ms_Topic = "CkReconcile"

            Case 45
                s_Tip = "It is often useful to have a printed a copy of the " & _
                        "Employee Setup report for each employee."
                s_Link = "Employee Setup Report"
                ms_Topic = "RpOT_EmSetup"

            Case 46
                s_Tip = "You can add more columns to a management report than " & _
                        "will fit on a page but still send all of the data to a " & _
                        "file for use in another program."
                s_Link = "Management Report Setup"
                ms_Topic = "RpMN_Setup"

            Case 47
                s_Tip = "You can sort management reports on fields that are " & _
                        "not included in the report."
                s_Link = "Management Report Setup"
                ms_Topic = "RpMN_Setup"

            Case 48
                s_Tip = "Employee numbers can be assigned automatically when " & _
                        "a new employee is added."
                s_Link = "Employee Settings"
                ms_Topic = "EmSettings"

            Case 49
                s_Tip = "You can mark the default employee so it can easily be " & _
                        "found in the list of employees"
                s_Link = "Employee Settings"
                ms_Topic = "EmSettings"

            Case 50
                s_Tip = "You can include a date/time stamp when a report is printed."
                s_Link = "Report Layout"
                ms_Topic = "RpLayout"

            Case 51
                s_Tip = "You can set the layout of all reports at once with the " & _
                        "global report layout funcion."
                s_Link = "Report Layout"
                ms_Topic = "RpLayout"

            ' Reached for week 52, and for a starting week of 53 taken from the date. For example,
            ' opening the form on a day DatePart counts as week 53 shows this tip; pressing Next
            ' from there goes to 1.
            Case Else
                s_Tip = "You can include both employee and company matching " & _
                        "contributions in the Retirement Summary Report"
                s_Link = "Retirement Plan Summary Report"
                ms_Topic = "RpDN_Retirement"


        End Select

        ' The caption is assigned even when empty, so the link never keeps the text from the
        ' previous tip.
        lblData.Text = s_Tip
        lnk.Text = s_Link

        ' Visibility is set in both directions because the same controls are reused on every Next
        ' or Previous. Without the Else branch, the link hidden on week 17 for a Personal edition
        ' would stay hidden on every later tip.
        If s_Link = "" Then
            lblSeeAlso.Visible = False
            lnk.Visible = False
        Else
            lblSeeAlso.Visible = True
            lnk.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Moves forward one tip and redraws it. For example, 51 becomes 52, and 52 wraps to 1.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As Object, _
                              ByVal e As System.EventArgs) _
                        Handles btnNext.Click

        ' A week of 53 from the date also goes to 1 here, because 53 < 52 is false.
        If mi_Week < TOPWEEK Then
            mi_Week = mi_Week + 1
        Else
            mi_Week = 1
        End If

        ' Redraws the label, link and ms_Topic from the new week number.
        Call Show_Tip()

    End Sub

    ''' <summary>
    ''' Moves back one tip and redraws it. For example, 2 becomes 1, and 1 wraps to TOPWEEK (52). A
    ''' starting week of 53 becomes 52.
    ''' </summary>
    Private Sub btnPrevious_Click(ByVal sender As Object, _
                               ByVal e As System.EventArgs) _
                         Handles btnPrevious.Click


        If mi_Week > 1 Then
            mi_Week = mi_Week - 1
        Else
            mi_Week = TOPWEEK
        End If

        Call Show_Tip()

    End Sub
    ''' <summary>
    ''' Opens help for the tip on screen. The link is only visible when the caption is non-empty, so
    ''' this runs only for tips that set a topic.
    ''' </summary>
    Private Sub lnk_LinkClicked(ByVal sender As System.Object, _
                                ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) _
                        Handles lnk.LinkClicked

        ' Passes the form as the first argument along with the topic key stored by the last
        ' Show_Tip call.
        Call cGenB.ShowHelpTopic(Me, ms_Topic)

    End Sub

    ''' <summary>
    ''' Close raises the Closing event, so the checkbox-to-DialogResult mapping below applies to
    ''' this button as well.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, _
                            ByVal e As System.EventArgs) _
                      Handles btnOK.Click

        Call Close()

    End Sub

    ''' <summary>
    ''' Runs on every close path, including the title bar close box, so the result always reflects
    ''' the checkbox: Yes when checked and No when not. When the form is shown with ShowDialog, that
    ''' call returns this value.
    ''' </summary>
    Private Sub frmTipOfWeek_Closing(ByVal sender As Object, _
                                     ByVal e As System.ComponentModel.CancelEventArgs) _
                                Handles MyBase.Closing


        If chk.Checked Then
            Me.DialogResult = Windows.Forms.DialogResult.Yes
        Else
            Me.DialogResult = Windows.Forms.DialogResult.No
        End If

    End Sub


End Class
