' Loads the saved inputs for the selected state unemployment report into this setup form, then
' sizes the form to fit only the sections that report needs. The Load handler branches on
' go_RpController.Identifier and reads each value from go_Company settings. Most values are scoped
' to the current quarter and stored under a section named after go_RpController.Tag. Each branch
' fills either the shared lbl0–lbl4/txt0–txt4 slots or report-specific controls, and raises
' Boolean flags. After the branch, those flags drive an employee-count lookup, the option
' checkboxes, and a top-to-bottom pass that stacks each flagged group box and accumulates the form
' height, so the layout pass must stay after the branch.
Imports System.Data.OleDb
Imports RenbeTix.Support

Partial Public Class frmRpTX_StateUI_Setup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Work happens in three phases in a fixed order. First, controls are filled for the one
    ''' matching report. Second, employee counts and options are read when flagged. Third, the
    ''' visible groups are stacked and Me.Height is set from the running total. An identifier with
    ''' no matching Case raises no flags, so the form shows only the title and period at a base
    ''' height of 148 or 176.
    ''' </summary>
    Private Sub frmRpTX_StateUI_Setup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Purpose:   Initialize

        Dim lo_Cmd As OleDbCommand

        ' Each lb_ flag marks one group box, or a pair of boxes, to be placed and shown in the
        ' layout pass. All start False, so a report shows only what its own Case turns on. Every
        ' Case that fills the generic lbl/txt slots also raises lb_Adjustments, so that flag is
        ' shared by nearly all reports.
        Dim lb_DueDate As Boolean = False
        Dim lb_Adjustments As Boolean = False
        Dim lb_CA_DE6 As Boolean = False
        Dim lb_CA_DE7 As Boolean = False
        Dim lb_CA_DE88 As Boolean = False
        Dim lb_DC_UC30 As Boolean = False
        Dim lb_EmployeeCount As Boolean = False
        Dim lb_IA_655300 As Boolean = False
        Dim lb_IL_UI340 As Boolean = False
        Dim lb_MA_1700HI As Boolean = False
        Dim lb_MA_Form1 As Boolean = False
        Dim lb_MO_Modes As Boolean = False
        Dim lb_NJ927_Test As Boolean = False
        Dim lb_NY_NYS45 As Boolean = False
        Dim lb_OK_OES3 As Boolean = False
        Dim lb_Options As Boolean = False
        Dim lb_OROQ As Boolean = False
        Dim lb_PAUC2A As Boolean = False
        Dim lb_TXC3 As Boolean = False
        Dim lb_WA_5208 As Boolean = False
        Dim lb_WAIIF As Boolean = False
        Dim lb_WA_IIF As Boolean = False

        ' A Label treats a single & as a mnemonic marker and hides it. Doubling every & makes the
        ' title show literally: "A&B" is displayed as typed rather than as "AB" with the B
        ' underlined.
        lblTitle.Text = go_RpController.Title.Replace("&", "&&")
        lblPeriod.Text = go_RpController.DateString

        Dim ldt_Date As Date
        Dim li_Height, li_Quarter, li_Top As Integer
        Dim lo_Graphics As System.Drawing.Graphics
        ' Section suffix used only by the combined Metro B / TX state UI branch, the monthly
        ' employee counts and the option checkboxes; every other read uses go_RpController.Tag.
        ' For example, State "CA" gives "TX_CA_StateUI", so those keys live in section
        ' "Report:TX_CA_StateUI".
        Dim ls_RpID As String = "TX_" & go_RpController.State & "_StateUI"
        ' Quarter of the period's end date, as cGen.Quarter numbers it. The month-name Select
        ' further down maps 0 to January–March, so the value is zero-based here. The MA Form 1
        ' branch enables its deferral fields by these same 0–3 values.
        li_Quarter = cGen.Quarter(go_RpController.DateEnd)
        ' Prefix that scopes most keys to one quarter. A quarter value of 2 gives "Qtr 2 ", so the
        ' Credit key becomes "Qtr 2 Credit". Keys read without this prefix, such as CA DE 7's
        ' "Final" or OR OROQ's "Offset", hold a single value whatever the quarter.
        Dim ls_RpID0 As String = "Qtr " & li_Quarter & " "
        Dim ls_Value As String
        Dim lo_Size As SizeF
        Dim ls_Org, ls_Refund, ls_DIPlan, ls_Organization, ls_PaymentType As String

        ' The lbl0–lbl4/txt0–txt4 slots are shared across reports, so one box means Credit in one
        ' report and Interest in another; the label text set beside each value is what tells the
        ' user which key it holds. Amounts go through CDec and Format "0.00", so a stored "12.5"
        ' shows as "12.50" and a missing key shows "0.00". A stored value that CDec cannot convert
        ' raises an exception and ends the load.
        Select Case go_RpController.Identifier

            ' The two identifiers share this branch. It reads under the "Report:" & ls_RpID
            ' section rather than the Tag, and it is the only branch that raises lb_Options, so
            ' only these reports show the FEIN, account number and rounding checkboxes.
            Case cEnumR.RpIdentifier.ReportMetroB, cEnumR.RpIdentifier.ReportTX_StateUI
                lbl0.Text = "Credit"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & ls_RpID, ls_RpID0 & "Credit", "0")), "0.00")

                lbl1.Text = "Interest"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & ls_RpID, ls_RpID0 & "Interest", "0")), "0.00")

                lbl2.Text = "Penalty"
                lbl2.Enabled = True
                txt2.Enabled = True
                txt2.Text = Format(CDec(go_Company.GetSettingYear("Report:" & ls_RpID, ls_RpID0 & "Penalty", "0")), "0.00")

                ' This branch turns on three groups: employee counts, adjustments and options.
                ' With a single-line title the form height therefore becomes 148 + (80+8) +
                ' (112+8) + (88+8) = 452.
                lb_EmployeeCount = True
                lb_Adjustments = True
                lb_Options = True

            ' Uses the same three keys in the same slot order as the branch above, but reads them
            ' under the Tag section. Only the adjustments group is added here, with no employee
            ' counts or options.
            Case cEnumR.RpIdentifier.ReportMetroD_2
                ' Metro D-2
                lbl0.Text = "Credit"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Credit", "0")), "0.00")

                lbl1.Text = "Interest"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lbl2.Text = "Penalty"
                lbl2.Enabled = True
                txt2.Enabled = True
                txt2.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty", "0")), "0.00")

                lb_Adjustments = True

            ' Uses the same keys as Metro D-2 in a different slot order: Interest goes in slot 0,
            ' Penalty in slot 1 and Credit in slot 2. Anything that reads these boxes back must
            ' follow this order, not the Metro D-2 one.
            Case cEnumR.RpIdentifier.ReportMetroF
                ' Metro F
                lbl0.Text = "Interest"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lbl1.Text = "Penalty"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty", "0")), "0.00")

                lbl2.Text = "Credit"
                lbl2.Enabled = True
                txt2.Enabled = True
                txt2.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Credit", "0")), "0.00")

                lb_Adjustments = True

            ' The six quarter-scoped flags are stored as text and converted with CBool, so "1"
            ' checks a box and the default "0" leaves it unchecked. This branch fills none of the
            ' generic slots, so the adjustments group stays hidden and only grp_CA_DE6 is added.
            Case cEnumR.RpIdentifier.ReportCA_DE6
                chk_CA_DE6_Religious.Checked = CBool(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Exemption: Religious", "0"))
                chk_CA_DE6_Stockholder.Checked = CBool(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Exemption: Stock Holder", "0"))
                chk_CA_DE6_Sickpay.Checked = CBool(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Exemption: Sick Pay", "0"))

                chk_CA_DE6_VoluntaryDI.Checked = CBool(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Voluntary DI", "0"))

                chk_CA_DE6_NoPayroll.Checked = CBool(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "No Payroll", "0"))
                chk_CA_DE6_Final.Checked = CBool(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Final", "0"))

                ' The default is the earliest date a DateTimePicker accepts, passed as text
                ' because settings are strings; CDate turns it back under the same culture. An
                ' unset final date therefore lands on the picker's minimum, which Value accepts.
                dtp_CA_DE6_FinalDate.Value = CDate(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Final Date", CStr(#1/1/1753#)))

                lb_CA_DE6 = True

            ' Unlike DE 6, these keys carry no quarter prefix, so No Payroll, Final and Final Date
            ' read the same entry in every quarter. Only grp_CA_DE7 is added for this report.
            Case cEnumR.RpIdentifier.ReportCA_DE7
                chk_CA_DE7_NoPayroll.Checked = CBool(go_Company.GetSettingYear("Report:" & go_RpController.Tag, "No Payroll", "0"))
                chk_CA_DE7_Final.Checked = CBool(go_Company.GetSettingYear("Report:" & go_RpController.Tag, "Final", "0"))

                dtp_CA_DE7_FinalDate.Value = CDate(go_Company.GetSettingYear("Report:" & go_RpController.Tag, "Final Date", CStr(#1/1/1753#)))

                lb_CA_DE7 = True

            Case cEnumR.RpIdentifier.ReportCA_DE88
                ' CA DE 88
                ls_PaymentType = go_Company.GetSetting("Report:" & go_RpController.Tag, "Payment Type", "Monthly")
                Select Case ls_PaymentType
                    Case "Next Banking Day"
                        rdoCADE88_NextDay.Checked = True
                    Case "Semiweekly"
                        rdoCADE88_SemiWeekly.Checked = True
                    Case "Monthly"
                        rdoCADE88_Monthly.Checked = True
                    Case Else
                        rdoCADE88_Quarterly.Checked = True
                End Select

                ' For this report Penalty takes slot 0 and Interest slot 1. Slots 2 to 4 keep
                ' whatever the designer set, and lb_CA_DE88 adds grpCADE88, which is stacked first
                ' of all the groups.
                lbl0.Text = "Penalty"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty", "0")), "0.00")

                lbl1.Text = "Interest"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lb_CA_DE88 = True
                lb_Adjustments = True

            Case cEnumR.RpIdentifier.ReportFL_UCT6R
                ' FL UCT-6R
                lbl0.Text = "Interest"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lbl1.Text = "Penalty"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty", "0")), "0.00")

                lbl2.Text = "Debit/Credit"
                lbl2.Enabled = True
                txt2.Enabled = True
                txt2.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Debit or Credit", "0")), "0.00")

                ' The default due date comes from cGenB.DueDateOfQuarter for this quarter, and a
                ' stored quarter-scoped "Due Date" overrides it. The default is turned into text
                ' with CStr and read back with CDate, both under the current culture, so it
                ' round-trips. The same two-step pattern appears in every branch that raises
                ' lb_DueDate.
                ldt_Date = cGenB.DueDateOfQuarter(CInt(cGen.Quarter(go_RpController.DateEnd)))
                ldt_Date = CDate(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Due Date", CStr(ldt_Date)))
                dtpDateDue.Value = ldt_Date

                lb_EmployeeCount = True
                lb_Adjustments = True
                ' The FL branch shows three groups: employee counts, adjustments, and the due-date
                ' box grpAdditional. grpAdditional is stacked after the adjustments and options
                ' groups.
                lb_DueDate = True

            Case cEnumR.RpIdentifier.ReportIL_UI1263
                ' IL UI-1263
                lbl0.Text = "8a. Penalty"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty", "0")), "0.00")

                lbl1.Text = "8b. Interest"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lbl3.Text = "9. Applied Next Quarter"
                lbl3.Enabled = True
                txt3.Enabled = True
                txt3.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Applied", "0")), "0.00")

                lbl4.Text = "10. To be Refunded"
                lbl4.Enabled = True
                txt4.Enabled = True
                txt4.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Refunded", "0")), "0.00")

                lb_Adjustments = True

            Case cEnumR.RpIdentifier.ReportIN_UI01_1
                ' IN UI-0.1-1

                lbl0.Text = "Interest"
                lbl0.Enabled = True
                txt0.Enabled = True
                ' The three amounts are year- and quarter-scoped. Below, Mag Media and Self
                ' Insured are read with GetSetting but still carry the quarter prefix. This branch
                ' raises lb_DC_UC30, so it shows grpDC_UC30, where those two checkboxes are
                ' filled.
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lbl1.Text = "Penalty"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty", "0")), "0.00")

                lbl2.Text = "Credit"
                lbl2.Enabled = True
                txt2.Enabled = True
                txt2.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Credit", "0")), "0.00")

                chkDC_MagMedia.Checked = CBool(go_Company.GetSetting("Report:" & go_RpController.Tag, ls_RpID0 & "Mag Media", "0"))
                chkDC_SelfInsured.Checked = CBool(go_Company.GetSetting("Report:" & go_RpController.Tag, ls_RpID0 & "Self Insured", "0"))

                lb_Adjustments = True
                lb_DC_UC30 = True

            Case cEnumR.RpIdentifier.ReportMI_UIA1316_2
                ' MI UIA-1316-2
                lbl0.Text = "Penalty"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty", "0")), "0.00")

                lbl1.Text = "Interest"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                ldt_Date = cGenB.DueDateOfQuarter(CInt(cGen.Quarter(go_RpController.DateEnd)))
                ldt_Date = CDate(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Due Date", CStr(ldt_Date)))
                dtpDateDue.Value = ldt_Date

                lb_EmployeeCount = True
                lb_Adjustments = True
                lb_DueDate = True

            Case cEnumR.RpIdentifier.ReportGA_DOL4N
                ' GA DOL-4N
                lbl0.Text = "Interest"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lbl1.Text = "Penalty"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty", "0")), "0.00")

                lbl2.Text = "Balance"
                lbl2.Enabled = True
                txt2.Enabled = True
                txt2.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Balance", "0")), "0.00")

                ldt_Date = cGenB.DueDateOfQuarter(CInt(cGen.Quarter(go_RpController.DateEnd)))
                ldt_Date = CDate(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Due Date", CStr(ldt_Date)))
                dtpDateDue.Value = ldt_Date

                lb_EmployeeCount = True
                lb_Adjustments = True
                lb_DueDate = True

            Case cEnumR.RpIdentifier.ReportHI_UCB6
                ' HI UC-B6
                lbl0.Text = "Penalty"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty", "0")), "0.00")

                lbl1.Text = "Interest"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lb_EmployeeCount = True
                lb_Adjustments = True

            Case cEnumR.RpIdentifier.ReportIA_655300
                ' IA 65-5300
                lbl0.Text = "Interest"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lbl1.Text = "Penalty"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty", "0")), "0.00")

                lbl2.Text = "Amount Due"
                lbl2.Enabled = True
                txt2.Enabled = True
                txt2.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "AmountDue", "0")), "0.00")

                lbl3.Text = "Credit Due"
                lbl3.Enabled = True
                txt3.Enabled = True
                txt3.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "CreditDue", "0")), "0.00")

                ' The six reason checkboxes are packed into one setting as a string of '0'/'1'
                ' characters, where position i controls chkIAReason(i+1). For example, "100010"
                ' checks reasons 1 and 5 only, and the default "000000" clears all six. A stored
                ' string shorter than six characters makes Substring throw at the first missing
                ' position.
                ls_Value = go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Reasons", "000000")
                If ls_Value.Substring(0, 1) = "1" Then
                    chkIAReason1.Checked = True
                Else
                    chkIAReason1.Checked = False
                End If
                If ls_Value.Substring(1, 1) = "1" Then
                    chkIAReason2.Checked = True
                Else
                    chkIAReason2.Checked = False
                End If
                If ls_Value.Substring(2, 1) = "1" Then
                    chkIAReason3.Checked = True
                Else
                    chkIAReason3.Checked = False
                End If
                If ls_Value.Substring(3, 1) = "1" Then
                    chkIAReason4.Checked = True
                Else
                    chkIAReason4.Checked = False
                End If
                If ls_Value.Substring(4, 1) = "1" Then
                    chkIAReason5.Checked = True
                Else
                    chkIAReason5.Checked = False
                End If
                If ls_Value.Substring(5, 1) = "1" Then
                    chkIAReason6.Checked = True
                Else
                    chkIAReason6.Checked = False
                End If

                ' Diskette uses GetSetting with the quarter prefix. County has neither year nor
                ' quarter scope. Exceed is year- and quarter-scoped and formatted as an amount.
                ' lb_IA_655300 adds two stacked boxes, Reasons and Other, below the due-date
                ' position.
                chkIADiskette.Checked = CBool(go_Company.GetSetting("Report:" & go_RpController.Tag, ls_RpID0 & "Diskette", "0"))
                txtIACounty.Text = go_Company.GetSetting("Report:" & go_RpController.Tag, "County", "")
                txtIAExceed.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Exceed", "0")), "0.00")

                lb_IA_655300 = True
                lb_Adjustments = True

            Case cEnumR.RpIdentifier.ReportIL_UI340
                ' IL UI-3/40
                txt_IL_UI340_Doc.Text = go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Document Control Number", "1")

                lbl0.Text = "Interest"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lbl1.Text = "Penalty"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty", "0")), "0.00")

                lbl2.Text = "Underpayment"
                lbl2.Enabled = True
                txt2.Enabled = True
                txt2.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Underpayment", "0")), "0.00")

                lbl3.Text = "Overpayment"
                lbl3.Enabled = True
                txt3.Enabled = True
                txt3.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Overpayment", "0")), "0.00")

                lb_IL_UI340 = True
                lb_Adjustments = True

            Case cEnumR.RpIdentifier.ReportIN_UC1
                ' IN UC-1
                lbl0.Text = "Interest"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lbl1.Text = "Penalty"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty", "0")), "0.00")

                lbl2.Text = "Prior Amount"
                lbl2.Enabled = True
                txt2.Enabled = True
                txt2.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Prior Amount", "0")), "0.00")

                lb_Adjustments = True

            Case cEnumR.RpIdentifier.ReportKS_KCNS100
                ' KS K-CNS 100
                lbl0.Text = "Overpayment"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Overpayment", "0")), "0.00")

                lbl1.Text = "Delinquency"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Delinquency", "0")), "0.00")

                lbl2.Text = "Interest"
                lbl2.Enabled = True
                txt2.Enabled = True
                txt2.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lbl3.Text = "Penalty"
                lbl3.Enabled = True
                txt3.Enabled = True
                txt3.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty", "0")), "0.00")

                lb_Adjustments = True

            Case cEnumR.RpIdentifier.ReportKY_UI3
                ' KY UI-3
                lbl0.Text = "15) Interest"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lbl1.Text = "16) Penalty"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty", "0")), "0.00")

                lbl2.Text = "17) Balance"
                lbl2.Enabled = True
                txt2.Enabled = True
                txt2.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Balance", "0")), "0.00")

                lbl3.Text = "18) Credit"
                lbl3.Enabled = True
                txt3.Enabled = True
                txt3.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Credit", "0")), "0.00")

                lb_Adjustments = True

            Case cEnumR.RpIdentifier.ReportMA_Form1
                ' MA Form 1
                lbl0.Text = "F. Previous Deferral"
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Previous Deferral", "0")), "0.00")

                lbl1.Text = "G. Max Deferral"
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Max Deferral", "0")), "0.00")

                lbl2.Text = "I. Credit"
                lbl2.Enabled = True
                txt2.Enabled = True
                txt2.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Credit", "0")), "0.00")

                ' Previous Deferral (slot 0) is enabled in quarters 1 and 2; Max Deferral (slot 1)
                ' is enabled in quarters 0 and 1. Quarter 3 disables both. A quarter value outside
                ' 0–3 matches no Case and leaves both as the designer set them.
                Select Case li_Quarter
                    Case 0
                        lbl0.Enabled = False
                        txt0.Enabled = False
                        lbl1.Enabled = True
                        txt1.Enabled = True
                    Case 1
                        lbl0.Enabled = True
                        txt0.Enabled = True
                        lbl1.Enabled = True
                        txt1.Enabled = True
                    Case 2
                        lbl0.Enabled = True
                        txt0.Enabled = True
                        lbl1.Enabled = False
                        txt1.Enabled = False
                    Case 3
                        lbl0.Enabled = False
                        txt0.Enabled = False
                        lbl1.Enabled = False
                        txt1.Enabled = False
                End Select

                ' Organization is read without year or quarter scope and defaults to
                ' "Corporation". Stored text that matches none of the five names selects Other,
                ' and txt_MA_Form1 shows the separately stored "Other" description.
                ls_Organization = go_Company.GetSetting("Report:" & go_RpController.Tag, "Organization", "Corporation")
                Select Case ls_Organization
                    Case "Individual"
                        rdo_MA_Form1_Individual.Checked = True
                    Case "Corporation"
                        rdo_MA_Form1_Corporation.Checked = True
                    Case "Estate"
                        rdo_MA_Form1_Estate.Checked = True
                    Case "Partnership"
                        rdo_MA_Form1_Partnership.Checked = True
                    Case "Trust"
                        rdo_MA_Form1_Trust.Checked = True
                    Case Else
                        rdo_MA_Form1_Other.Checked = True
                End Select
                txt_MA_Form1.Text = go_Company.GetSetting("Report:" & go_RpController.Tag, "Other", "")

                lb_MA_Form1 = True
                lb_Adjustments = True

            Case cEnumR.RpIdentifier.ReportMA_1700HI
                ' MA 1700 HI
                If go_Company.GetSetting("Report:" & go_RpController.Tag, "Future Employees", "Yes") = "Yes" Then
                    rdo_MA_1700HI_Yes.Checked = True
                Else
                    rdo_MA_1700HI_No.Checked = True
                End If

                lbl0.Text = "Credit"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Credit", "0")), "0.00")

                lb_Adjustments = True
                lb_MA_1700HI = True

            Case cEnumR.RpIdentifier.ReportTX_C3
                ' TX C3
                lbl0.Text = "Interest"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lbl1.Text = "Penalty"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty", "0")), "0.00")

                lbl2.Text = "Due on Prior Quarters"
                lbl2.Enabled = True
                txt2.Enabled = True
                txt2.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Prior Quarters", "0")), "0.00")

                lb_Adjustments = True

            Case cEnumR.RpIdentifier.ReportTX_UI_Form27
                ' TX 27

                ldt_Date = cGenB.DueDateOfQuarter(CInt(cGen.Quarter(go_RpController.DateEnd)))
                ldt_Date = CDate(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Due Date", CStr(ldt_Date)))
                dtpDateDue.Value = ldt_Date

                lb_DueDate = True

            Case cEnumR.RpIdentifier.ReportMO_4102
                ' MO 4102
                chk_MO_Sold.Checked = CBool(go_Company.GetSetting("Report:" & go_RpController.Tag, "Sold", "0"))

                lbl0.Text = "8. Assessment Due"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Assessment", "0")), "0.00")

                lbl1.Text = "9. Interest"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lbl2.Text = "10. Penalty"
                lbl2.Enabled = True
                txt2.Enabled = True
                txt2.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty", "0")), "0.00")

                lbl3.Text = "11. Outstanding Amt"
                lbl3.Enabled = True
                txt3.Enabled = True
                txt3.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Outstanding", "0")), "0.00")

                lbl4.Text = "12. Adjustment"
                lbl4.Enabled = True
                txt4.Enabled = True
                txt4.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Adjustment", "0")), "0.00")

                lb_MO_Modes = True
                lb_Adjustments = True

            Case cEnumR.RpIdentifier.ReportMO_UC800c_adjustments
                ' MO UC800C - adjustments
                lbl0.Text = "8a Adjustments"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "8a Adjustment", "0")), "0.00")

                lbl1.Text = "10a Penalty/Interest"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "10a Penalty/Interest", "0")), "0.00")

                lbl3.Text = "8b Adjustments"
                lbl3.Enabled = True
                txt3.Enabled = True
                txt3.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "8b Adjustment", "0")), "0.00")

                lbl4.Text = "10b Penalty/Interest"
                lbl4.Enabled = True
                txt4.Enabled = True
                txt4.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "10b Penalty/Interest", "0")), "0.00")

                lb_EmployeeCount = True
                lb_Adjustments = True

            Case cEnumR.RpIdentifier.ReportMT_MW990
                ' MT MW990
                lbl0.Text = "14. Late Payment"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Late Payment", "0")), "0.00")

                lbl1.Text = "15. Late Report"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Late Report", "0")), "0.00")

                lb_EmployeeCount = True
                lb_Adjustments = True

            Case cEnumR.RpIdentifier.ReportNJ_UIDI8_18
                ' NJ UI/DI 8-18
                ls_DIPlan = go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "DI Plan", "S")
                Select Case ls_DIPlan
                    Case "P"
                        rdoNJ_Private.Checked = True
                    Case "C"
                        rdoNJ_Combination.Checked = True
                    Case Else
                        rdoNJ_State.Checked = True
                End Select
                txtNJ_Workers.Text = CStr(CInt(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Private Plan", "0")))

                ' Only the exact text "Credit" selects the credit button; the default "Refund" and
                ' any other value select refund. This branch fills no slot and raises only
                ' lb_NJ927_Test, whose box is 196 high.
                ls_Refund = go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Overpayment", "Refund")
                Select Case ls_Refund
                    Case "Credit"
                        rdoNJ_Credit.Checked = True
                    Case Else
                        rdoNJ_Refund.Checked = True
                End Select
                lb_NJ927_Test = True

            Case cEnumR.RpIdentifier.ReportNY_NYS45
                ' NY NY-45
                chk_NY_NYS45_Seasonal.Checked = CBool(go_Company.GetSetting("Report:" & go_RpController.Tag, "Seasonal", "0"))
                chk_NY_NYS45_Amended.Checked = CBool(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Amended", "0"))
                chk_NY_NYS45_UIRefund.Checked = CBool(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "UI Refund", "1"))
                chk_NY_NYS45_WTRefund.Checked = CBool(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "WT Refund", "1"))
                txt_NY_NYS45_Underpaid.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Underpaid", "0")), "0.00")

                lb_NY_NYS45 = True

            Case cEnumR.RpIdentifier.ReportOH_IT725
                ' OH IT725

                lbl0.Text = "Charge, Late Filing"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Charge", "0")), "0.00")

                lbl1.Text = "Additional Charge"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Additional Charge", "0")), "0.00")

                lbl2.Text = "Interest"
                lbl2.Enabled = True
                txt2.Enabled = True
                txt2.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lb_EmployeeCount = True
                lb_Adjustments = True

            Case cEnumR.RpIdentifier.ReportOR_OUTQ
                ' The two penalty keys here are "Penalty Late Filing" and "Penalty Late Payment",
                ' written without the commas that SC UCE-120 uses for similar keys.
                lbl0.Text = "Interest"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lbl1.Text = "Penalty, Late Filing"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty Late Filing", "0")), "0.00")

                lbl2.Text = "Penalty, Late Payment"
                lbl2.Enabled = True
                txt2.Enabled = True
                txt2.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty Late Payment", "0")), "0.00")

                lb_Adjustments = True

            Case cEnumR.RpIdentifier.ReportPA_UC2
                ' PA UC-2
                lbl0.Text = "Forfeiture"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Forfeiture", "0")), "0.00")

                lbl1.Text = "Interest"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lb_Adjustments = True

            Case cEnumR.RpIdentifier.ReportOK_OES3
                ' OK OES3
                chk_OK_Disk.Checked = CBool(go_Company.GetSetting("Report:" & go_RpController.Tag, "Disk", "0"))

                lbl0.Text = "Interest"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lbl1.Text = "Penalty"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty", "0")), "0.00")

                lbl2.Text = "Debit"
                lbl2.Enabled = True
                txt2.Enabled = True
                txt2.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Debit", "0")), "0.00")

                lbl3.Text = "Credit"
                lbl3.Enabled = True
                txt3.Enabled = True
                txt3.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Credit", "0")), "0.00")

                lb_Adjustments = True
                lb_OK_OES3 = True

            Case cEnumR.RpIdentifier.ReportOR_OROQ
                ' OR OROQ
                ls_Value = "0"
                chkOROQ_Monthly.Checked = CBool(go_Company.GetSetting("Report:" & go_RpController.Tag, "Monthly", "1"))
                chkOROQ_Offset.Checked = CBool(go_Company.GetSettingYear("Report:" & go_RpController.Tag, "Offset", ls_Value))
                chkOROQ_TriMet.Checked = CBool(go_Company.GetSetting("Report:" & go_RpController.Tag, "TriMet", "0"))
                chkOROQ_Lane.Checked = CBool(go_Company.GetSetting("Report:" & go_RpController.Tag, "Lane", "0"))

                ' Only slot 0 (Penalty) is used. This branch adds four groups: OROQ, employee
                ' counts, adjustments and the due date.
                lbl0.Text = "Penalty"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty", "0")), "0.00")

                ldt_Date = cGenB.DueDateOfQuarter(CInt(cGen.Quarter(go_RpController.DateEnd)))
                ldt_Date = CDate(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Due Date", CStr(ldt_Date)))
                dtpDateDue.Value = ldt_Date

                lb_EmployeeCount = True
                lb_OROQ = True
                lb_Adjustments = True
                lb_DueDate = True

            Case cEnumR.RpIdentifier.ReportRI_TX17
                ' RI TX-17
                lbl0.Text = "Interest"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lbl1.Text = "Penalty"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty", "0")), "0.00")

                lb_Adjustments = True

            Case cEnumR.RpIdentifier.ReportPA_UC2A
                ' PA UC2-A

                txtPAUC2A_Name.Text = go_Company.GetSetting("Report:" & go_RpController.Tag, "Name", "")
                txtPAUC2A_Telephone.Text = go_Company.GetSetting("Report:" & go_RpController.Tag, "Telephone", "")

                lb_PAUC2A = True

            Case cEnumR.RpIdentifier.ReportMI_UIA1216_2
                ' MI UIA-1216-2
                lb_EmployeeCount = True

            Case cEnumR.RpIdentifier.ReportMI_UIA1316_4
                ' MI UIA-1316-4
                lbl0.Text = "Interest"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lbl1.Text = "Penalty"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty", "0")), "0.00")

                lbl2.Text = "Credit"
                lbl2.Enabled = True
                txt2.Enabled = True
                txt2.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Credit", "0")), "0.00")

                lb_Adjustments = True

            Case cEnumR.RpIdentifier.ReportSC_UCE120
                ' SC UCE-120
                lbl0.Text = "Adjustments"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Adjustment", "0")), "0.00")

                lbl1.Text = "Interest"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lbl3.Text = "Penalty, Late Filing"
                lbl3.Enabled = True
                txt3.Enabled = True
                txt3.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty, Late Filing", "0")), "0.00")

                lbl4.Text = "Penalty, Late Payment"
                lbl4.Enabled = True
                txt4.Enabled = True
                txt4.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty, Late Payment", "0")), "0.00")

                ldt_Date = cGenB.DueDateOfQuarter(CInt(cGen.Quarter(go_RpController.DateEnd)))
                ldt_Date = CDate(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Due Date", CStr(ldt_Date)))
                dtpDateDue.Value = ldt_Date

                lb_EmployeeCount = True
                lb_Adjustments = True
                lb_DueDate = True

            Case cEnumR.RpIdentifier.ReportTN_LB0456
                ' TN LB-0456
                lbl0.Text = "Interest"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lbl1.Text = "JSF Interest"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "JSF Interest", "0")), "0.00")

                lbl3.Text = "Penalty"
                lbl3.Enabled = True
                txt3.Enabled = True
                txt3.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty", "0")), "0.00")

                lbl4.Text = "Outstanding Debit"
                lbl4.Enabled = True
                txt4.Enabled = True
                txt4.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Outstanding Debit", "0")), "0.00")

                ldt_Date = cGenB.DueDateOfQuarter(CInt(cGen.Quarter(go_RpController.DateEnd)))
                ldt_Date = CDate(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Due Date", CStr(ldt_Date)))
                dtpDateDue.Value = ldt_Date

                lb_EmployeeCount = True
                lb_Adjustments = True
                lb_DueDate = True

            Case cEnumR.RpIdentifier.ReportTN_LB0456_2
                ' TN LB-0456 (2)
                lbl0.Text = "Interest"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lbl1.Text = "JSF Interest"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "JSF Interest", "0")), "0.00")

                lbl2.Text = "Penalty"
                lbl2.Enabled = True
                txt2.Enabled = True
                txt2.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty", "0")), "0.00")

                lbl3.Text = "Outstanding Debit"
                lbl3.Enabled = True
                txt3.Enabled = True
                txt3.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Outstanding Debit", "0")), "0.00")

                lbl4.Text = "Outstanding Credit"
                lbl4.Enabled = True
                txt4.Enabled = True
                txt4.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Outstanding Credit", "0")), "0.00")

                lb_Adjustments = True

            Case cEnumR.RpIdentifier.ReportTX_UI_Form30
                ' TX 30
                lbl0.Text = "Interest"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lbl1.Text = "Penalty"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty", "0")), "0.00")

                lbl2.Text = "Balance Due"
                lbl2.Enabled = True
                txt2.Enabled = True
                txt2.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Balance", "0")), "0.00")

                ldt_Date = cGenB.DueDateOfQuarter(CInt(cGen.Quarter(go_RpController.DateEnd)))
                ldt_Date = CDate(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Due Date", CStr(ldt_Date)))
                dtpDateDue.Value = ldt_Date

                txtTX_OutsideCounty.Text = go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Outside County", "0")
                chkTX_OtherState.Checked = CBool(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Other State", "0"))

                lb_Adjustments = True
                lb_DueDate = True
                lb_TXC3 = True

            Case cEnumR.RpIdentifier.ReportUT_UnempReport_Trans
                ' UT 
                lbl0.Text = "Balance"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Balance", "0")), "0.00")

                lbl1.Text = "Interest"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lbl2.Text = "Penalty"
                lbl2.Enabled = True
                txt2.Enabled = True
                txt2.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty", "0")), "0.00")

                lbl3.Text = "Enclosed"
                lbl3.Enabled = True
                txt3.Enabled = True
                txt3.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Enclosed", "0")), "0.00")

                lb_Adjustments = True

            Case cEnumR.RpIdentifier.ReportWA_5208
                ' WA 5208
                txt_WA_5208_ExemptAmount.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Exempt Amount", "0")), "0.00")
                txt_WA_5208_ExemptCount.Text = CStr(CInt(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Exempt Count", "0")))

                lbl0.Text = "18) Late Payment:"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Late Payment Penalty", "0")), "0.00")

                lbl1.Text = "19) Interest:"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lbl2.Text = "20) Late Report:"
                lbl2.Enabled = True
                txt2.Enabled = True
                txt2.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Late Report Penalty", "0")), "0.00")

                lbl3.Text = "21) Balance:"
                lbl3.Enabled = True
                txt3.Enabled = True
                txt3.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Balance", "0")), "0.00")

                ' Amount Remitted is trimmed and formatted only when IsNumeric accepts it, so " 25
                ' " shows as "25.00". The empty default and any non-numeric text are shown
                ' unchanged, which leaves this field blank rather than "0.00" when nothing was
                ' saved.
                ls_Value = go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Amount Remitted", "").Trim
                If IsNumeric(ls_Value) Then ls_Value = Format(CDec(ls_Value), "0.00")
                txt_WA_5208_Remit.Text = ls_Value

                ' lb_WA_5208 places two boxes: part A is stacked above the adjustments group and
                ' part B is stacked last of all.
                lb_Adjustments = True
                lb_WA_5208 = True

            Case cEnumR.RpIdentifier.ReportWA_IIF
                ' WA IIF
                lbl0.Text = "Penalty"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Penalty", "0")), "0.00")

                lbl1.Text = "Interest"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Interest", "0")), "0.00")

                lbl2.Text = "Previous Balance"
                lbl2.Enabled = True
                txt2.Enabled = True
                txt2.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Balance", "0")), "0.00")

                ' The rate option is stored as a combo-box index and defaults to 0, the first
                ' item. A stored index outside -1 through the item count minus one makes
                ' SelectedIndex throw ArgumentOutOfRangeException.
                cbo_WA_IIF_Base.SelectedIndex = CInt(go_Company.GetSetting("Report:" & go_RpController.Tag, "Rate Option", CStr(0)))
                txt_WA_IIF_Account.Text = go_Company.GetSetting("Report:" & go_RpController.Tag, "IIF Account Id", "")

                ' Organization is read under this report's own Tag section and matched against
                ' "Corp", "LLC", "Individual" and "Partnership". The empty default, or any other
                ' text, selects Other. These codes differ from the MA Form 1 names even though the
                ' key name is the same.
                ls_Org = go_Company.GetSetting("Report:" & go_RpController.Tag, "Organization", "")
                Select Case ls_Org
                    Case "Corp"
                        rdo_WA_Corp.Checked = True
                    Case "LLC"
                        rdo_WA_LLC.Checked = True
                    Case "Individual"
                        rdo_WA_Individual.Checked = True
                    Case "Partnership"
                        rdo_WA_Partnership.Checked = True
                    Case Else
                        rdo_WA_Other.Checked = True
                End Select
                txt_WA_IIF_Class.Text = go_Company.GetSetting("Report:" & go_RpController.Tag, "IIF Class", "")
                txt_WA_IIF_SubClass.Text = go_Company.GetSetting("Report:" & go_RpController.Tag, "IIF SubClass", "")
                txt_WA_IIF_Work.Text = go_Company.GetSetting("Report:" & go_RpController.Tag, "IIF Work", "")
                chk_WA_Zero.Checked = CBool(go_Company.GetSetting("Report:" & go_RpController.Tag, "IIF Zero", "0"))

                ' lb_WA_IIF adds grp_WA_IIF, which at 208 high is the tallest group placed by this
                ' form.
                lb_WA_IIF = True
                lb_Adjustments = True

            Case cEnumR.RpIdentifier.ReportWI_UCF101, cEnumR.RpIdentifier.ReportWI_UCF102
                ' WI UC-101, UC-102
                lbl0.Text = "Filed after Due Date:"
                lbl0.Enabled = True
                txt0.Enabled = True
                txt0.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Late Filing", "0")), "0.00")

                lbl1.Text = "Wage Rpt Late"
                lbl1.Enabled = True
                txt1.Enabled = True
                txt1.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Late Wage Report", "0")), "0.00")

                lbl2.Text = "EFT Payment"
                lbl2.Enabled = True
                txt2.Enabled = True
                txt2.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "EFT Payment", "0")), "0.00")

                lbl3.Text = "Credit"
                lbl3.Enabled = True
                txt3.Enabled = True
                txt3.Text = Format(CDec(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Credit", "0")), "0.00")

                ldt_Date = cGenB.DueDateOfQuarter(CInt(cGen.Quarter(go_RpController.DateEnd)))
                ldt_Date = CDate(go_Company.GetSettingYear("Report:" & go_RpController.Tag, ls_RpID0 & "Due Date", CStr(ldt_Date)))
                dtpDateDue.Value = ldt_Date

                lb_EmployeeCount = True
                lb_Adjustments = True
                lb_DueDate = True

        End Select

        ' Month labels name the three months of the zero-based quarter, so a quarter value of 1
        ' gives April, May and June. A value outside 0–3 leaves the designer text.
        If lb_EmployeeCount Then
            Select Case cGen.Quarter(go_RpController.DateEnd)
                Case 0
                    lblMonth1.Text = "January"
                    lblMonth2.Text = "February"
                    lblMonth3.Text = "March"
                Case 1
                    lblMonth1.Text = "April"
                    lblMonth2.Text = "May"
                    lblMonth3.Text = "June"
                Case 2
                    lblMonth1.Text = "July"
                    lblMonth2.Text = "August"
                    lblMonth3.Text = "September"
                Case 3
                    lblMonth1.Text = "October"
                    lblMonth2.Text = "November"
                    lblMonth3.Text = "December"
            End Select

            ' Counts aEm rows with Status 1 through the company's connection;
            ' OleDbCommand.ExecuteScalar needs that connection to be open already. The command is
            ' disposed in Finally whether or not the query throws, and the connection itself is
            ' left as it was.
            lo_Cmd = New OleDbCommand
            Try
            lo_Cmd.Connection = go_Company.Connection
            lo_Cmd.CommandText = "SELECT Count(*) FROM aEm WHERE Status = " & CStr(1)
            If IsNumeric(CInt(lo_Cmd.ExecuteScalar)) Then
                ' Each ExecuteScalar call here issues the query again. A count of 0 or 1 gets its
                ' own wording; any other count is inserted into the text, so 5 gives "(There are
                ' currently 5 active employees.)".
                Select Case CInt(lo_Cmd.ExecuteScalar)
                    Case 0
                        lblCount.Text = "(There are currently no active employees.)"
                    Case 1
                        lblCount.Text = "(There is currently one active employee.)"
                    Case Else
                        lblCount.Text = "(There are currently " & CInt(lo_Cmd.ExecuteScalar) & " active employees.)"
                End Select
            Else
                lblCount.Text = ""
            End If
            Finally
                lo_Cmd.Dispose()
            End Try

            ' For every report that shows counts, the three monthly counts are read under the
            ' ls_RpID section, not go_RpController.Tag. They are shown as stored text with a
            ' default of "0".
            txtMonth1.Text = go_Company.GetSettingYear("Report:" & ls_RpID, ls_RpID0 & "Month 1 Employee Count", "0")
            txtMonth2.Text = go_Company.GetSettingYear("Report:" & ls_RpID, ls_RpID0 & "Month 2 Employee Count", "0")
            txtMonth3.Text = go_Company.GetSettingYear("Report:" & ls_RpID, ls_RpID0 & "Month 3 Employee Count", "0")
        End If

        If lb_Options Then
            ' The options are read without year or quarter scope under the ls_RpID section.
            ' Include Account Number defaults to checked; FEIN and rounding default to unchecked.
            chkIncludeFEIN.Checked = CBool(go_Company.GetSetting("Report:" & ls_RpID, "Include FEIN", "0"))
            chkIncludeAccountNumber.Checked = CBool(go_Company.GetSetting("Report:" & ls_RpID, "Include Account Number", "1"))
            chkRound.Checked = CBool(go_Company.GetSetting("Report:" & ls_RpID, "Rounding", "0"))
        End If

        ' The title is measured in the label's font using a temporary Graphics object that is
        ' disposed at once. If the title is wider than the label, it gets two lines' height (52
        ' instead of 24), and the base form height rises from 148 to 176, adding the same 28
        ' pixels.
        lo_Graphics = lblTitle.CreateGraphics
        lo_Size = lo_Graphics.MeasureString(lblTitle.Text, lblTitle.Font)
        lo_Graphics.Dispose()
        If lo_Size.Width > lblTitle.Width Then
            lblTitle.Height = 52
            li_Height = 176
        Else
            lblTitle.Height = 24
            li_Height = 148
        End If
        ' li_Top tracks the next free y position. The period sits 4 pixels below the title, and
        ' the first group starts 8 pixels below the period.
        li_Top = lblTitle.Top + lblTitle.Height + 4
        lblPeriod.Top = li_Top
        li_Top = li_Top + lblPeriod.Height + 8

        If lb_CA_DE88 Then
            ' Every flagged group uses the same pattern. It is reparented to the form so Location
            ' is in form coordinates, placed at x 16 with width 500 and its own fixed height, and
            ' shown. Then li_Top and li_Height both advance by height + 8. The order of these If
            ' blocks is the on-screen order.
            grpCADE88.Parent = Me
            grpCADE88.Location = New Point(16, li_Top)
            grpCADE88.Size = New Size(500, 56)
            grpCADE88.Visible = True
            li_Top = li_Top + grpCADE88.Height + 8
            li_Height = li_Height + grpCADE88.Height + 8
        End If

        If lb_PAUC2A Then
            grpPAUC2A.Parent = Me
            grpPAUC2A.Location = New Point(16, li_Top)
            grpPAUC2A.Size = New Size(500, 88)
            grpPAUC2A.Visible = True
            li_Top = li_Top + grpPAUC2A.Height + 8
            li_Height = li_Height + grpPAUC2A.Height + 8
        End If

        If lb_IL_UI340 Then
            grp_IL_UI340.Parent = Me
            grp_IL_UI340.Location = New Point(16, li_Top)
            grp_IL_UI340.Size = New Size(500, 64)
            grp_IL_UI340.Visible = True
            li_Top = li_Top + grp_IL_UI340.Height + 8
            li_Height = li_Height + grp_IL_UI340.Height + 8
        End If

        If lb_WAIIF Then
            grpWAIIF.Top = li_Top
            grpWAIIF.Left = 16
            grpWAIIF.Visible = True
            li_Top = li_Top + grpWAIIF.Height + 8
            li_Height = li_Height + grpWAIIF.Height + 8

        End If

        If lb_WA_IIF Then
            grp_WA_IIF.Parent = Me
            grp_WA_IIF.Location = New Point(16, li_Top)
            grp_WA_IIF.Size = New Size(500, 208)
            grp_WA_IIF.Visible = True
            li_Top = li_Top + grp_WA_IIF.Height + 8
            li_Height = li_Height + grp_WA_IIF.Height + 8
        End If

        If lb_EmployeeCount Then
            ' The employee-count box is 80 high, so it adds 88 to both the next top position and
            ' the form height.
            grpEmCount.Parent = Me
            grpEmCount.Location = New Point(16, li_Top)
            grpEmCount.Size = New Size(500, 80)
            grpEmCount.Visible = True
            li_Top = li_Top + grpEmCount.Height + 8
            li_Height = li_Height + grpEmCount.Height + 8
        End If

        If lb_CA_DE6 Then
            grp_CA_DE6.Parent = Me
            grp_CA_DE6.Location = New Point(16, li_Top)
            grp_CA_DE6.Size = New Size(500, 132)
            grp_CA_DE6.Visible = True
            li_Top = li_Top + grp_CA_DE6.Height + 8
            li_Height = li_Height + grp_CA_DE6.Height + 8
        End If

        If lb_CA_DE7 Then
            grp_CA_DE7.Parent = Me
            grp_CA_DE7.Location = New Point(16, li_Top)
            grp_CA_DE7.Size = New Size(500, 108)
            grp_CA_DE7.Visible = True
            li_Top = li_Top + grp_CA_DE7.Height + 8
            li_Height = li_Height + grp_CA_DE7.Height + 8
        End If

        If lb_DC_UC30 Then
            grpDC_UC30.Parent = Me
            grpDC_UC30.Location = New Point(16, li_Top)
            grpDC_UC30.Size = New Size(500, 72)
            grpDC_UC30.Visible = True
            li_Top = li_Top + grpDC_UC30.Height + 8
            li_Height = li_Height + grpDC_UC30.Height + 8
        End If

        If lb_MA_Form1 Then
            grp_MA_Form1.Parent = Me
            grp_MA_Form1.Location = New Point(16, li_Top)
            grp_MA_Form1.Size = New Size(500, 80)
            grp_MA_Form1.Visible = True
            li_Top = li_Top + grp_MA_Form1.Height + 8
            li_Height = li_Height + grp_MA_Form1.Height + 8
        End If

        If lb_MA_1700HI Then
            grp_MA_1700HI.Parent = Me
            grp_MA_1700HI.Location = New Point(16, li_Top)
            grp_MA_1700HI.Size = New Size(500, 80)
            grp_MA_1700HI.Visible = True
            li_Top = li_Top + grp_MA_1700HI.Height + 8
            li_Height = li_Height + grp_MA_1700HI.Height + 8
        End If

        If lb_MO_Modes Then
            grp_MO_MODES47.Parent = Me
            grp_MO_MODES47.Location = New Point(16, li_Top)
            grp_MO_MODES47.Size = New Size(500, 56)
            grp_MO_MODES47.Visible = True
            li_Top = li_Top + grp_MO_MODES47.Height + 8
            li_Height = li_Height + grp_MO_MODES47.Height + 8
        End If

        If lb_NJ927_Test Then
            ' The NJ box is 196 high and adds 204 to the form height.
            grpNJ927_Test.Parent = Me
            grpNJ927_Test.Location = New Point(16, li_Top)
            grpNJ927_Test.Size = New Size(500, 196)
            grpNJ927_Test.Visible = True
            li_Top = li_Top + grpNJ927_Test.Height + 8
            li_Height = li_Height + grpNJ927_Test.Height + 8
        End If

        If lb_NY_NYS45 Then
            grp_NY_NYS45.Parent = Me
            grp_NY_NYS45.Location = New Point(16, li_Top)
            grp_NY_NYS45.Size = New Size(500, 132)
            grp_NY_NYS45.Visible = True
            li_Top = li_Top + grp_NY_NYS45.Height + 8
            li_Height = li_Height + grp_NY_NYS45.Height + 8
        End If

        If lb_OK_OES3 Then
            grp_OK_OES3.Parent = Me
            grp_OK_OES3.Location = New Point(16, li_Top)
            grp_OK_OES3.Size = New Size(500, 56)
            grp_OK_OES3.Visible = True
            li_Top = li_Top + grp_OK_OES3.Height + 8
            li_Height = li_Height + grp_OK_OES3.Height + 8
        End If

        If lb_OROQ Then
            grpOROQ.Parent = Me
            grpOROQ.Location = New Point(16, li_Top)
            grpOROQ.Size = New Size(500, 72)
            grpOROQ.Visible = True
            li_Top = li_Top + grpOROQ.Height + 8
            li_Height = li_Height + grpOROQ.Height + 8
        End If

        If lb_WA_5208 Then
            grp_WA_5208_A.Parent = Me
            grp_WA_5208_A.Location = New Point(16, li_Top)
            grp_WA_5208_A.Size = New Size(500, 64)
            grp_WA_5208_A.Visible = True
            li_Top = li_Top + grp_WA_5208_A.Height + 8
            li_Height = li_Height + grp_WA_5208_A.Height + 8
        End If

        If lb_Adjustments Then
            ' Adjustments is stacked after all the report-specific boxes above and before options
            ' and the due date. For a report with only this group and a single-line title, the
            ' form is 148 + 120 = 268 high.
            grpAdjustments.Parent = Me
            grpAdjustments.Location = New Point(16, li_Top)
            grpAdjustments.Size = New Size(500, 112)
            grpAdjustments.Visible = True
            li_Top = li_Top + grpAdjustments.Height + 8
            li_Height = li_Height + grpAdjustments.Height + 8
        End If

        If lb_Options Then
            grpOptions.Parent = Me
            grpOptions.Location = New Point(16, li_Top)
            grpOptions.Size = New Size(500, 88)
            grpOptions.Visible = True
            li_Top = li_Top + grpOptions.Height + 8
            li_Height = li_Height + grpOptions.Height + 8
        End If

        If lb_DueDate Then
            grpAdditional.Parent = Me
            grpAdditional.Location = New Point(16, li_Top)
            grpAdditional.Size = New Size(500, 56)
            grpAdditional.Visible = True
            li_Top = li_Top + grpAdditional.Height + 8
            li_Height = li_Height + grpAdditional.Height + 8
        End If

        If lb_IA_655300 Then
            ' The IA report places two boxes back to back, Reasons then Other, adding (72+8) +
            ' (80+8) = 168 to both li_Top and li_Height.
            grpIA655300_Reasons.Parent = Me
            grpIA655300_Reasons.Location = New Point(16, li_Top)
            grpIA655300_Reasons.Size = New Size(500, 72)
            grpIA655300_Reasons.Visible = True
            li_Top = li_Top + grpIA655300_Reasons.Height + 8
            li_Height = li_Height + grpIA655300_Reasons.Height + 8

            grpIA655300_Other.Parent = Me
            grpIA655300_Other.Location = New Point(16, li_Top)
            grpIA655300_Other.Size = New Size(500, 80)
            grpIA655300_Other.Visible = True
            li_Top = li_Top + grpIA655300_Other.Height + 8
            li_Height = li_Height + grpIA655300_Other.Height + 8
        End If

        If lb_TXC3 Then
            grpTXC3.Parent = Me
            grpTXC3.Location = New Point(16, li_Top)
            grpTXC3.Size = New Size(500, 72)
            grpTXC3.Visible = True
            li_Top = li_Top + grpTXC3.Height + 8
            li_Height = li_Height + grpTXC3.Height + 8
        End If

        If lb_WA_5208 Then
            ' Part B of WA 5208 is the last group placed, so it always sits at the bottom of the
            ' form.
            grp_WA_5208_B.Parent = Me
            grp_WA_5208_B.Location = New Point(16, li_Top)
            grp_WA_5208_B.Size = New Size(500, 64)
            grp_WA_5208_B.Visible = True
            li_Top = li_Top + grp_WA_5208_B.Height + 8
            li_Height = li_Height + grp_WA_5208_B.Height + 8
        End If

        ' Properties
        Me.Height = li_Height

        ' Me.Height has just been set from the accumulated li_Height, so it must stay after every
        ' group block. The font button is visible only when go_Program.TechSupport is True.
        btnFont.Visible = go_Program.TechSupport

    End Sub

End Class
